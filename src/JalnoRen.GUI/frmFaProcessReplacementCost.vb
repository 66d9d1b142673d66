' Lets the user review and post replacement cost for one batch. When the form's data loads,
' BatchFound reads the batch row, runs a stored procedure that fills a work table for the batch's
' processing month, and binds the grid to that table. Execute asks for confirmation, then posts
' the batch with the batch key and current user key, and closes the form on success. Cancelling
' the form truncates the work table, so the table only holds rows while a batch is open here.
Option Explicit On 

Imports NortaNix
Imports JalnoRen.SasControls

Public Class frmFaProcessReplacementCost
    Inherits frmFaMaint

#Region "FORM CONTROL CODE"
#Region " Form Load Event "
    Private Sub frmFaProcessReplacementCost_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set any search parameter
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() _
                                {New System.Data.SqlClient.SqlParameter("@BatchType", Me.BatchType.ToString), _
                                New System.Data.SqlClient.SqlParameter("@Posted", False)}
    End Sub
#End Region

    ''' <summary>
    ''' Returns False once the work table is truncated; if the truncate throws, the error is logged
    ''' and the function still ends with the default Boolean value, False.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        Try
            Me.FormBusy(True, "Deleting work tables...")
            Me.mBusLayer.ExecuteStoredProcedure(SU.Procedures.Truncate.tmpFaProcessReplacementCost.ToString, Nothing)
            Return False
        Catch exp As Exception
            Me.LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            Me.FormBusy(False)
        End Try
    End Function
#End Region

#Region "FORM VIEW CODE"
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        'Initialize batch
        Me.BatchFound()
        'Must be last
        Me.bolFormDataIsLoaded = FormDataIsLoaded
    End Sub

    ''' <summary>
    ''' The Finally block clears DataIsChanged even when reading EditDataRow fails, so the form
    ''' never starts an edit marked as changed.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Try to find define the batch row.
            Me.BatchDataRow = Me.dcMainDataControl.EditDataRow
        Catch exp As Exception
            Me.LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'No changes yet in the form.
            Me.dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

    Private Sub BatchFound()
        Try
            Dim lResults As UpdateResults
            'Display the batch status information
            Me.BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.FA_ProcessReplacementCostGET.ToString, "@Key", Me.BatchKey)
            'Display busy notice
            Me.FormBusy(True, "Loading...")

            Me.Text = "Process Replacement Cost - " & Me.BatchDataRow(SU.Fields.DataRowBatchNumber.ToString()).ToString()
            Me.dcMainDataControl.BatchKey = Me.BatchKey
            Me.dcMainDataControl.BatchKeyName = SU.Fields.Kj

            'Execute stored procedures to insert data to temp table.
            lResults = BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.FA_ProcessReplacementCostInsertTmp.ToString, _
                                                            New System.Data.SqlClient.SqlParameter() _
                                                            {New System.Data.SqlClient.SqlParameter("@ProcessingMonth", Me.BatchDataRow(SU.Fields.FaProcessingMonth.ToString()))})
            ' The grid gets its BusLayer whether or not the insert succeeded.
            Me.grdReplacementCost.BusLayer = Me.BusLayer
            ' A nonzero ErrorNumber from the insert leaves the grid without a new DataView and
            ' only shows the status message.
            If lResults.ErrorNumber <> 0 Then
                Me.StatusMessage("Error loading data.", True, lResults.ResultMessage)
            Else
                ' The grid shows whatever the insert procedure just wrote to the work table.
                Me.grdReplacementCost.DataView = Me.BusLayer.GetDataView(SU.Procedures.Select.tmpFaProcessReplacementCostGET.ToString)
            End If
            'Put form back on top
            Me.Activate()
        Catch exp As Exception
            Me.LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Remove the Form Busy State.
            Me.FormBusy(False)
        End Try
    End Sub
#End Region

#Region "FORM BATCH CODE"
    Protected Overrides Sub BatchEdit()
        MyBase.BatchEdit(New frmFaBatchReplacementCost)
    End Sub

    Protected Overrides Sub Execute()
        Try
            Dim lParameters() As System.Data.SqlClient.SqlParameter
            Dim lResults As UpdateResults
            ' Answering No leaves before the busy state is set; the Finally block still runs
            ' FormBusy(False) on this exit.
            If MessageBox.Show("Would you like to continue to post replacement cost?", SystemSettings.ApplicationTitle, _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
            'Display busy notice
            Me.FormBusy(True, "Processing...")

            lParameters = New System.Data.SqlClient.SqlParameter() _
                                {New System.Data.SqlClient.SqlParameter("@BatchKey", Me.BatchKey), _
                                New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            ' The post procedure receives only the batch key and user key; the rows shown in the
            ' grid are not sent from the form.
            lResults = Me.BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.FA_ProcessReplacementCostPost.ToString, lParameters)

            If lResults.ErrorNumber <> 0 Then
                Me.StatusMessage("Error updating records.", True, lResults.ResultMessage)
            Else
                Me.FormBusy(False, "Process completed.", True)
                'Close this form first, just in case new one pops a message in the middle of something.
                'Set form closing so that message isn't displayed
                Me.FormIsClosing = True
                Me.Close()
            End If

        Catch exp As Exception
            Me.LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Runs after a successful Close as well, so the busy state is always cleared.
            Me.FormBusy(False)
        End Try
    End Sub
#End Region

End Class
