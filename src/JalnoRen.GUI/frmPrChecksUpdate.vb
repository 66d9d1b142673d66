' Drives posting of an unposted check batch: on load it limits the batch search to unposted check
' batches, and once data is loaded it locates the selected batch by its key. Editing first looks
' for unprinted checks, then direct deposit prenote stubs, then autopay stubs; the first type with
' unprinted items opens its print form on the same batch and cancels the process. Execute runs an
' audit procedure and then the processing procedure, closing the form only when both succeed.
' Adding new batches and saving are both turned off.
Option Compare Text
Option Explicit On 

Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports NortaNix

Public Class frmPrChecksUpdate
    Inherits frmPrMaint

#Region " Windows Form Designer generated code "

#End Region

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both the batch type name and its lookup key are passed, with Posted set to False, so
        ' only unposted check batches are searched.
        SearchParameters = New System.Data.SqlClient.SqlParameter() _
                {New System.Data.SqlClient.SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.Checks.ToString), _
                 New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.Checks), _
                 New System.Data.SqlClient.SqlParameter("@Posted", False)}
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            bolFormDataIsLoaded = FormDataIsLoaded
            ' The batch key is read from BatchDataRow, so BatchDataRow must be set before the
            ' loaded data is shown.
            dcMainDataControl.DataFind(EVDEREL.EVDERELNumbers.LongValue(BatchDataRow, SU.Fields.BatchKey.ToString))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Adding is never allowed here: the add is cancelled and the form closes after the
            ' message.
            MessageBox.Show("There are no check batches to update.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            e.Cancel = True
            FormClose(False)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' The same parameter array is reused below; only the check type value at index 1 is
            ' replaced for each later count.
            Dim paParams As System.Data.SqlClient.SqlParameter() = New System.Data.SqlClient.SqlParameter() _
                {New System.Data.SqlClient.SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey), _
                 New System.Data.SqlClient.SqlParameter("@CheckTypeLkUpKey", SU.LookUpValues.CheckTypes.Checks)}
            Dim dvData As DataView = BusLayer.GetDataView(SU.Procedures.Count.Checks.ToString, paParams)
            ' Keeps only rows whose Unprinted count is nonzero; an empty view means nothing of
            ' this type is left to print.
            dvData.RowFilter = "Unprinted <>0"
            If dvData.Count > 0 Then
                ' A new print form is created only when no loaded one can be shown.
                If Not frmMaint.ShowLoadedForm(SU.Forms.frmPrCheckPrint.ToString) Then
                    UnprintedChecks(New frmPrCheckPrint(), dvData, "checks")
                End If
            Else
                ' Reached only when no checks are unprinted, so prenote stubs and then autopay
                ' stubs are checked in turn, and at most one print form is opened.
                paParams(1).Value = SU.LookUpValues.CheckTypes.Direct_Deposit_Prenotes
                dvData = BusLayer.GetDataView(SU.Procedures.Count.Checks.ToString, paParams)
                dvData.RowFilter = "Unprinted <>0"
                If dvData.Count > 0 Then
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPrDirectDepositStubs.ToString) Then
                        UnprintedChecks(New frmPrDirectDepositStubs(), dvData, "direct deposit stubs")
                    End If
                Else
                    paParams(1).Value = SU.LookUpValues.CheckTypes.Autopays
                    dvData = BusLayer.GetDataView(SU.Procedures.Count.Checks.ToString, paParams)
                    dvData.RowFilter = "Unprinted <>0"
                    If dvData.Count > 0 Then
                        If Not frmMaint.ShowLoadedForm(SU.Forms.frmPrAutopayStubs.ToString) Then
                            UnprintedChecks(New frmPrAutopayStubs(), dvData, "automatic payment stubs")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the SortOrder value of each unprinted row in ascending order; for example, rows with
    ''' SortOrder 3 and 1 give "1, 3". The Finally block cancels the process whether or not the form
    ''' opened.
    ''' </summary>
    Private Sub UnprintedChecks(ByVal frm As frmMaint, ByVal dv As System.Data.DataView, ByVal CheckType As String)
        Try
            dv.Sort = SU.Fields.SortOrder.ToString
            Dim sChecks As String = ""
            For Each drvRow As DataRowView In dv
                If sChecks <> "" Then
                    sChecks &= ", "
                End If
                sChecks &= drvRow(SU.Fields.SortOrder.ToString).ToString
            Next
            MessageBox.Show("There are unprinted " & CheckType & " in checking account(s): " & sChecks, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ' Hands over the current batch so the print form works on the same batch.
            frm.BatchDataRow = BatchDataRow
            frm.Show()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ProcessCancel()
        End Try
    End Sub

    Protected Overrides Sub Execute()
        Try
            FormBusy(True, "Processing...")
            ' The processing procedure runs only if the audit returns ErrorNumber 0, so either
            ' failure reaches the same error message with its result text.
            Dim udrResult As NortaNix.UpdateResults = BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.Checks_Audit_New.ToString, _
                New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey)})
            If udrResult.ErrorNumber = 0 Then
                udrResult = BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.Process_Checks.ToString, _
                    New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey), _
                   New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
            End If
            If udrResult.ErrorNumber <> 0 Then
                StatusMessage("Error posting checks.", True, udrResult.ResultMessage)
            Else
                ' The form closes only after both procedures succeed; on error it stays open.
                FormBusy(False, "Process completed.", True)
                FormClose(False)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state on every path, including after an exception.
            FormBusy(False)
        End Try
    End Sub

    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        ' Nothing is saved from this form; it always returns None.
        Return Windows.Forms.DialogResult.None
    End Function

    Protected Overrides Sub MainSearchCanceled()
        ' Cancelling the batch search cancels the whole process.
        ProcessCancel()
    End Sub

End Class
