' Lists unposted accounts-payable check batches and posts the chosen one through a stored
' procedure. Load sets the search parameters, and the base form's data-loaded callback runs the
' main search with them. Editing a batch first stores its key as a saved setting, then checks for
' unprinted items by type and may open the matching print form. Adding is refused and closes the
' form, and saving returns no result, so posting happens only through Execute.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports System.Windows.Forms
Imports NortaNix
Imports EVDEREL
Imports System.Data.SqlClient

<CLSCompliant(False)> _
Public Class frmApChecksUpdate
    Inherits frmApMaint

#Region "Form Variables"

#End Region

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmApCheckPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The batch type is passed both as its name and as its lookup value, with Posted set to
        ' False, so the search returns only unposted check batches.
        SearchParameters = New SqlParameter() {New SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.ApUnPostedChecks.ToString), New SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.ApUnPostedChecks), New SqlParameter("@Posted", False)}
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            bolFormDataIsLoaded = FormDataIsLoaded
            ' The flag is stored before the search, and the search runs whether or not data was
            ' loaded.
            MainSearch()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region "Form Methods"

    'Do not allow adding 
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            MessageBox.Show("There are no check batches to update.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
            FormClose(False)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overloads Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            Dim SavedSettings As New dsSavedSettings
            ' The batch key is saved before the unprinted checks run, so it is stored even when
            ' the edit is then stopped.
            SavedSettings.SaveSetting(dsSavedSettings.Fields.ApCheckBatch, dcMainDataControl.PrimaryKey)
            SavedSettings.Dispose()

            'Check for unprinted checks in batch
            If IntegerValue(dcMainDataControl.SearchDataRow, "Unprinted") > 0 Then
                Dim CountCheckParams As SqlParameter() = _
                        New SqlParameter() {New SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey), _
                                            New SqlParameter("@CheckTypeLkUpKey", SU.LookUpValues.CheckTypes.RegularChecks)}
                Dim dv As DataView = BusLayer.GetDataView(SU.Procedures.Count.ApChecksUnprinted.ToString, CountCheckParams)

                ' The filter keeps only accounts with a non-zero unprinted count, so dv.Count is
                ' the number of accounts that still need printing.
                dv.RowFilter = "Unprinted <>0"

                If dv.Count > 0 Then
                    If Not ShowLoadedForm(SU.Forms.frmApCheckPrint.ToString) Then
                        UnprintedChecks(New frmApCheckPrint, dv, "checks")
                    End If
                Else
                    ' The same parameter array is reused, and only the check type changes. Types
                    ' are tried in order: regular, direct deposit, then VCR. Only the first type
                    ' that has unprinted rows gets a message and a form.
                    CountCheckParams(1).Value = SU.LookUpValues.CheckTypes.DirectDeposit
                    dv = BusLayer.GetDataView(SU.Procedures.Count.ApChecksUnprinted.ToString, CountCheckParams)
                    dv.RowFilter = "Unprinted <>0"

                    If dv.Count > 0 Then
                        If Not ShowLoadedForm(SU.Forms.frmApDirectDepositStubs.ToString) Then
                            UnprintedChecks(New frmApDirectDepositStubs, dv, "direct deposit stubs")
                        End If
                    Else
                        CountCheckParams(1).Value = SU.LookUpValues.CheckTypes.Vcr
                        dv = BusLayer.GetDataView(SU.Procedures.Count.ApChecksUnprinted.ToString, CountCheckParams)
                        dv.RowFilter = "Unprinted <>0"

                        If dv.Count > 0 Then
                            If Not ShowLoadedForm(SU.Forms.frmApAutoPayStubs.ToString) Then
                                UnprintedChecks(New frmApAutoPayStubs, dv, "automatic payment stubs")
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds a comma-separated list of account names sorted by name, shows it in an error message,
    ''' and then opens the given print form on the current batch.
    ''' </summary>
    Private Sub UnprintedChecks(ByVal frm As frmMaint, ByVal dv As DataView, ByVal CheckType As String)
        Try
            dv.Sort = SU.Fields.AcctName.ToString

            Dim accounts As String = ""

            For Each drvCountCheck As DataRowView In dv
                ' The separator goes only between names, so accounts "A" and "B" give "A, B" with
                ' no trailing comma.
                If accounts <> "" Then
                    accounts &= ", "
                End If
                accounts &= drvCountCheck.Item(SU.Fields.AcctName.ToString).ToString
            Next
            MessageBox.Show("There are unprinted " & CheckType & " in checking account(s): " & accounts, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' The edit row becomes the print form's search row, so that form opens on this batch.
            frm.SearchDataRow = dcMainDataControl.EditDataRow
            frm.Show()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' ProcessCancel runs even if building the message or showing the form throws.
            ProcessCancel()
        End Try
    End Sub
    Protected Overrides Sub Execute()
        Try
            Dim result As UpdateResults

            Try
                FormBusy(True, "Processing...")

                result = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.ApChecksUpdate.ToString, _
                            New SqlParameter() {New SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey), _
                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                ' A non-zero error number leaves the form open with a status message. The outer
                ' Finally still clears the busy state.
                If result.ErrorNumber <> 0 Then
                    StatusMessage("Error posting checks.", True, result.ResultMessage)
                    Return
                End If
                FormBusy(False, "Process completed.", True)
                FormClose(False)
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        Finally
            ' This runs on every path, including after a successful post and close.
            FormBusy(False)
        End Try
    End Sub
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        ' Returning None means the base form's save does nothing.
        Return System.Windows.Forms.DialogResult.None
    End Function
    Protected Overrides Sub MainSearchCanceled()
        ' A cancelled search cancels the whole process.
        ProcessCancel()
    End Sub
#End Region

End Class
