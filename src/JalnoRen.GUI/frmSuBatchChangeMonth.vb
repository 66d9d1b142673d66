'Form to change the processing month on entries in SAS.

#Region "Imports"
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports NortaNix
Imports JalnoRen.Business
Imports System.Data.SqlClient
#End Region

''' <summary>
''' Form that lets the user pick an already posted batch and move it to a new processing month
''' through a stored procedure, instead of saving through the normal maintenance path.
''' </summary>
<CLSCompliant(False)>
Public Class frmSuBatchChangeMonth

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        SearchButtonProperties(cmdSearch)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Select Case [Module]
            Case SU.LookUpValues.Modules.Entry
                ProcedureSearch = SU.Procedures.Search.BatchSearchGet
                SearchParameters = New SqlParameter() _
                                       {New SqlParameter("@BatchType", System.DBNull.Value), _
                                        New SqlParameter("@BatchTypeLkUpKey", System.DBNull.Value), _
                                        New SqlParameter("@Posted", 1)}
            Case SU.LookUpValues.Modules.Invoices
                ProcedureSearch = SU.Procedures.Search.BatchInvoiceEntrySearchGet
                SearchParameters = New SqlParameter() _
                                       {New SqlParameter("@BatchType", System.DBNull.Value), _
                                        New SqlParameter("@BatchTypeLkUpKey", System.DBNull.Value), _
                                        New SqlParameter("@Posted", 1)}
            Case SU.LookUpValues.Modules.Funds
                ProcedureSearch = SU.Procedures.Search.BatchFundEntrySearchGet
                SearchParameters = New SqlParameter() _
                                       {New SqlParameter("@BatchType", System.DBNull.Value), _
                                        New SqlParameter("@Posted", 1)}
            Case SU.LookUpValues.Modules.Payroll
                ProcedureSearch = SU.Procedures.Search.BatchPayrollSearchGet
                SearchParameters = New SqlParameter() _
                                       {New SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.Payroll.ToString), _
                                        New SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.Payroll), _
                                        New SqlParameter("@ChecksOnly", 0), _
                                        New SqlParameter("@AllowTestPayroll", 0), _
                                        New SqlParameter("@ExcludeErrors", 0), _
                                        New SqlParameter("@Posted", 1)}
        End Select

        ' The base call comes after the settings so that it runs with this module's search
        ' procedure and parameters.
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ' The new-month box is put into a new-data state each time a batch is opened for editing,
        ' before the base edit handling runs.
        txtNewProcessingMonth.NewData()
        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' Cancel closes the form outright rather than just discarding edits.
    ''' </summary>
    Protected Overrides Sub ProcessCancel()
        Me.Close()
    End Sub

    Protected Overrides Sub Execute()
        Try

            ' Nothing is sent unless the main data control validates.
            If dcMainDataControl.DataValidate Then
                ' data is valid, save now
                Dim Results As UpdateResults = mBusLayer.ExecuteStoredProcedure(SU.Procedures.Process.BatchChangeMonth.ToString, _
                    New SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey), _
                    New SqlParameter("@NewProcessingMonth", txtNewProcessingMonth.DateValue), _
                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                ' An ErrorNumber of 0 means success; any other value shows the procedure's own
                ' ResultMessage to the user.
                If Results.ErrorNumber = 0 Then
                    ' The batch is reloaded by its key so that the form shows the month as stored
                    ' after the change.
                    dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)
                    StatusMessage("Update successful.")
                Else
                    StatusMessage("Error saving record.", , Results.ResultMessage)
                End If
            End If

        Catch ex As Exception
            ' Exceptions are logged with this method's name and are not rethrown, so the form
            ' stays open.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Always returns None without saving, so the standard save path writes nothing and Execute is
    ''' the only place a change is made.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return System.Windows.Forms.DialogResult.None
    End Function

    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Runs the search with the procedure and parameters chosen in FormLoadedDataView.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        MainSearch()
    End Sub

End Class
