' Loads one depreciation batch, computes its summary through a stored procedure, shows the results
' in two grids, and then posts the batch. The Load handler limits batch searches to unposted
' batches of this BatchType. Each time the data view loads, the overridable BatchFound runs; a
' subclass routes it to the loader overload with its own process and select procedures. The loader
' sets dcMainDataControl.DataValid, and Execute checks that flag before it asks for confirmation
' and runs the posting procedure.
<CLSCompliant(False)> _
Partial Public Class frmFaProcessDepreciationBaseForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmFaProcessDepreciationBaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Posted is passed as False, so only batches that are not yet posted match the search.
        Me.SearchParameters = New System.Data.IDbDataParameter() _
            {New System.Data.SqlClient.SqlParameter("@BatchType", Me.BatchType.ToString) _
             , New System.Data.SqlClient.SqlParameter("@Posted", False)}

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Here BatchFound is empty, so nothing loads unless a subclass overrides it.
        Me.BatchFound()

        Me.bolFormDataIsLoaded = FormDataIsLoaded

    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Me.BatchDataRow = Me.dcMainDataControl.EditDataRow

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        Finally
            ' This runs in Finally, so the form is never left marked as changed just because the
            ' batch row was fetched for editing, even when that fetch throws.
            Me.dcMainDataControl.DataIsChanged = False

        End Try

    End Sub


    Friend Overridable Sub BatchFound()
    End Sub

    Friend Sub BatchFound(ByVal ProcessProc As NortaNix.SU.Procedures.Process, _
                          ByVal SelectProc As NortaNix.SU.Procedures.Select)
        Try
            Dim ds As DataSet
            Dim urResult As NortaNix.UpdateResults

            Me.FormBusy(True, "Loading...")

            'get an instance of the batch record
            Me.BatchDataRow = Me.BusLayer.GetDataRow(NortaNix.SU.Procedures.Select.Batch.ToString _
                                                     , "@Key", Me.BatchKey)


            ' Grouping and summaries are set up only while band 0 has no summaries, so later
            ' reloads skip this setup.
            If Me.grdTotals.DisplayLayout.Bands(0).Summaries.Count = 0 Then
                Me.grdTotals.GroupByInitialize("[caption] : [value]", True, False)
                Me.grdTotals.GroupBySummariesInitialize()

            End If

            Me.dcMainDataControl.EditDataRow = Me.BatchDataRow
            Me.dcMainDataControl.EditDataSet = Me.BatchDataRow.Table.DataSet

            Me.dcMainDataControl.DataIsNew = False
            Me.Text = Me.FormText & " - " & Me.BatchDataRow(NortaNix.SU.Fields.BatchDescription.ToString).ToString

            Me.dcMainDataControl.BatchKey = Me.BatchKey
            Me.dcMainDataControl.BatchKeyName = NortaNix.SU.Fields.BatchKey

            Me.SetBusinessLayer(Me.grdDepreciation)
            Me.SetBusinessLayer(Me.grdTotals)

            Me.AddSplitterToCollection(Me.splDepr)

            ' The process procedure receives the batch's period and key. The select below runs
            ' only when it returns ErrorNumber 0; otherwise the status bar shows its ResultMessage
            ' and the grids keep their earlier views.
            urResult = Me.BusLayer.AsyncExecuteStoredProcedure(ProcessProc.ToString _
                , New SqlClient.SqlParameter("@ProcessingMonth", Me.BatchDataRow(NortaNix.SU.Fields.PeriodOfBatch.ToString)) _
                , New SqlClient.SqlParameter("@BatchKey", Me.BatchDataRow(NortaNix.SU.Fields.BatchKey.ToString)))

            If urResult.ErrorNumber = 0 Then
                ds = Me.BusLayer.GetDataSet(SelectProc.ToString)
                Me.grdDepreciation.Initialized = False
                Me.grdTotals.Initialized = False

                ' The select must return at least two tables: table 0 feeds the detail grid and
                ' table 1 feeds the totals grid. With fewer tables, the exception is caught and
                ' logged.
                Me.grdDepreciation.DataView = ds.Tables(0).DefaultView
                Me.grdTotals.DataView = ds.Tables(1).DefaultView
                Me.dcMainDataControl.DataValid = Me.ValidateGrid

            Else
                Me.StatusMessage("Error loading data.", True, urResult.ResultMessage)

            End If

            Me.Activate()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        Finally
            Me.FormBusy(False, "")

        End Try

    End Sub

    Protected Overloads Sub Execute(ByVal ProcessProc As NortaNix.SU.Procedures.Process)

        Try
            Dim sqlParams() As SqlClient.SqlParameter
            Dim urResult As NortaNix.UpdateResults

            ' DataValid comes from ValidateGrid during loading, so posting is refused until a load
            ' has produced a valid totals grid.
            If Not Me.dcMainDataControl.DataValid Then
                Me.StatusMessage("Data failed validation", True)
                Return
            End If

            If MessageBox.Show("Would you like to continue to post depreciation?", _
                    NortaNix.SystemSettings.ApplicationTitle, _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return

            Me.FormBusy(True, "Processing...")

            sqlParams = New SqlClient.SqlParameter() _
                            {New SqlClient.SqlParameter("@BatchKey", Me.BatchKey) _
                            , New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}


            urResult = Me.BusLayer.ExecuteStoredProcedure(ProcessProc.ToString, sqlParams)
            If urResult.ErrorNumber <> 0 Then
                Me.StatusMessage("Error updating records.", True, urResult.ResultMessage)
                Return

            End If

            Me.FormBusy(False, "Process completed.", True)

            'tell the ui form that it can leave now
            Me.FormIsClosing = True
            Me.Close()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        Finally
            ' This also runs on the early returns, so the busy state is always cleared, including
            ' on the validation path that never set it.
            Me.FormBusy(False)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when grdTotals.Tag is Nothing; a Tag holding any object counts as a
    ''' failure.
    ''' </summary>
    Private Function ValidateGrid() As Boolean
        If Me.grdTotals.Tag Is Nothing Then Return True

        Return False

    End Function

    Protected Overrides Sub PrintGrid()
        ' Prints the detail grid first and then the totals grid.
        PrintGrid(New JalnoRen.SasControls.SuGrid() _
                         {Me.grdDepreciation, Me.grdTotals})
    End Sub

End Class
