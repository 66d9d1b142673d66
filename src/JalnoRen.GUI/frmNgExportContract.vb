' Exports pay codes to a file for the employees, pay codes and custom fields chosen in three
' grids. On load, the form stores the select parameters and binds the business layer.
' FormLoadedDataView then reads the fiscal year end and fills the edit data using those
' parameters. Execute validates the data, gathers the selections, saves pending events and calls
' the Negotiations export.
Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports JalnoRen.Business
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.CalleRix
Imports NortaNix


<CLSCompliant(False)> Partial Public Class frmNgExportContract
    Inherits frmNgMaint

#Region "Form Initialize and Load"

    Private Sub frmNgExportContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These parameters are kept for FormLoadedDataView, which passes them with ProcedureSelect
        ' to GetDataSet.
        SelectParameters = New SqlParameter() {New SqlParameter("@FormKey", FormKey), _
                                               New SqlParameter("@Import", False), _
                                            New SqlParameter("@TableName", SU.Tables.ContractEmployees.ToString)}

        Call SetBusinessLayer(splMain)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' The fiscal year end comes from Negotiations system data. Execute later converts it
            ' to Int32 for the export.
            txtFiscalYearEnd.TextBoxText = BusLayer.SystemDataRead(SU.SystemFields.NG.FiscalYearEnd.ToString, SU.LookUpValues.Modules.Negotiations)

            'Fill the edit data 
            Call dcMainDataControl.DataEdit(BusLayer.GetDataSet(ProcedureSelect.ToString, SelectParameters))
        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' Runs even when loading failed, so the loaded flag is always recorded and the busy
            ' state always cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            Call FormBusy(False)
        End Try
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        ' Always returns False, so this form never cancels a close.
        FormCancelClosing = False
    End Function

    Private Sub txtFileName_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtFileName.SearchClick
        ' Seeding the dialog with the current text makes it open on the existing name.
        dlgExportFileName.FileName = txtFileName.TextBoxText()
        dlgExportFileName.ShowDialog()
    End Sub

    Private Sub dlgExportFileName_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgExportFileName.FileOk
        ' Fires only when the user confirms the dialog, so cancelling leaves the text box
        ' unchanged.
        txtFileName.TextBoxText = dlgExportFileName.FileName
    End Sub

    Protected Overrides Sub Execute()
        Dim objResults As UpdateResults
        Dim strEventKeys As String
        Dim strEmployeeKeys As String
        Dim strPayCodeKeys As String

        Try
            ' Exit Try jumps to Finally, which clears the busy state only if it was set.
            If Not dcMainDataControl.DataValidate() Then
                StatusMessage("Data failed validation.", True)
                Exit Try
            End If

            ' An empty string from SelectedList means nothing was chosen, which stops the export.
            strEmployeeKeys = grdEmployeeSelection.SelectedList(SU.Fields.EventKey.ToString, True, False,
                                                                SU.Fields.EmployeeKey.ToString, False)
            If strEmployeeKeys = "" Then
                StatusMessage("No Employees selected.", True)
                Exit Try
            End If

            strPayCodeKeys = grdPayCodeSelection.SelectedList(SU.Fields.EventKey.ToString, True, False,
                                                              SU.Fields.PayCodeKey.ToString, False)
            If strPayCodeKeys = "" Then
                StatusMessage("No Pay Codes selected.", True)
                Exit Try
            End If

            ' Unlike employees and pay codes, an empty custom field list is not rejected, and the
            ' export still runs.
            strEventKeys = grdCustomFields.SelectedList(SU.Fields.EventKey.ToString, True, False,
                                                        SU.Fields.CustomFieldKey.ToString, False)

            Call FormBusy(True, "Exporting Pay Codes...")
            ' Pending edits are saved in one batch transaction before the export, which also
            ' receives the edit data set.
            Call dcMainDataControl.SaveEvents(UpdateOptions.BatchTransaction)

            objResults = DirectCast(BusLayer, Negotiations).ExportPayCodes(strEmployeeKeys,
                                                                           strPayCodeKeys,
                                                                           strEventKeys,
                                                                           Convert.ToInt32(txtMaxPayCodes.TextBoxValue),
                                                                           Convert.ToInt32(txtFiscalYearEnd.TextBoxValue),
                                                                           FormKey,
                                                                           dcMainDataControl.EditDataSet())
            Call FormBusy(False)

            ' An ErrorNumber of 0 counts as success; any other value shows ResultMessage.
            If objResults.ErrorNumber = 0 Then
                StatusMessage(txtFileName.TextBoxText & " has been created.")
            Else
                StatusMessage("Error Exporting Pay Codes.", True, objResults.ResultMessage)
            End If
        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' Clears the busy state if an exception struck between FormBusy(True) and
            ' FormBusy(False).
            If FormIsBusy() Then
                Call FormBusy(False)
            End If
        End Try
    End Sub
#End Region

End Class
