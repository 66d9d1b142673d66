' Edits the Accounts Payable system settings, which are stored as rows keyed by a SystemType
' value, each holding one SystemValue. On load, the form filters its query by the current login
' and the Accounts Payable module, then cross-links the prefix and length controls. ScreenSaveEdit
' maps each setting row to one screen control. Entering edit copies the rows into the controls and
' saving copies the controls back. The direct-deposit email checkbox decides whether the four
' email fields are editable. The test button saves first and then opens the email form.
Option Compare Text

Imports System
Imports JalnoRen.Data
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix
Imports SasBaseClasses
Imports System.Data.SqlClient

<CLSCompliant(False)> Public Class frmApSystem
    Inherits frmApMaint

#Region " Windows Form Designer generated code "

    Private Sub frmApSystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SelectParameters = New SqlParameter() {New SqlParameter("@SystemLogin", SystemSettings.SystemLogin), _
                                                  New SqlParameter("@Module", SU.LookUpValues.Modules.AccountsPayable.ToString)}
        ' Each prefix control and its length control name each other as ValidationInformation, so
        ' either one can be validated against its partner in both the purchase order and
        ' requisition pairs.
        txtPurchaseOrderLength.ValidationInformation = txtPurchaseOrderPrefix
        txtPurchaseOrderPrefix.ValidationInformation = txtPurchaseOrderLength
        txtRequisitionLength.ValidationInformation = txtRequisitionPrefix
        txtRequisitionPrefix.ValidationInformation = txtRequisitionLength
        SetBusinessLayer(panInner)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' DataFind loads the setting rows before the search view is bound to the columns table
            ' in the same EditDataSet.
            dcMainDataControl.DataFind()
            dcMainDataControl.SearchDataView = dcMainDataControl.EditDataSet.Tables(SU.Fields.SuColumns_tblSuColumns.ToString).DefaultView
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' In Finally, the loaded flag is recorded even when the find or binding fails, so the
            ' caller's state is set either way.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

#End Region
    Protected Overloads Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ScreenSaveEdit(False)
            ' Runs the checkbox handler directly after the stored values are in the controls, so
            ' the email fields' editable state matches the loaded checkbox rather than whatever
            ' state it had before.
            chkEmailDirectDepositStubs_CheckStateChanged(chkEmailDirectDepositStubs, Nothing)
            ' Cleared again after the handler call, so filling and enabling the controls does not
            ' leave the form marked as changed.
            dcMainDataControl.DataIsChanged = False
            txtInventoryAmount.Focus()
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overloads Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            ' Passing True copies control values into the setting rows, the reverse of the False
            ' call in EditAdditional.
            ScreenSaveEdit(True)
            dcMainDataControl.DataIsChanged = False
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Try
            'Iterate through the system file rows and move each value to or from its screen field
            Dim dvDetail As New DataView
            Dim drvDetail As DataRowView
            ' Only the first table of the edit data set is walked. Rows whose SystemType matches
            ' no case below are skipped. A setting with no row leaves its control untouched in
            ' both directions.
            dvDetail.Table = dcMainDataControl.EditDataSet.Tables(0)
            For Each drvDetail In dvDetail
                ' Because Option Compare Text is set, these string matches ignore case, so for
                ' example a stored "calc_total" still selects the Calc_Total case.
                Select Case drvDetail.Item(SU.Fields.ApSystemFiles_SystemType.ToString).ToString
                    Case SU.SystemFields.AP.Calc_Total.ToString
                        'Automatically Calculate Total on Data Entry
                        chkAutocalculateTotal.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.AutoCreatePO.ToString
                        'Automatically Create a Purchase Order in Invoice Entry
                        chkAutoCreatePo.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.EmailDirectDepositStubs.ToString
                        chkEmailDirectDepositStubs.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.FromEmailAddress.ToString
                        txtFromEmailAddress.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.FromDisplayName.ToString
                        txtFromDisplayName.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.EmailSubject.ToString
                        txtEmailSubject.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.EmailMessage.ToString
                        txtEmailMessage.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.MInInventoryAmount.ToString
                        txtInventoryAmount.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.PurchaseOrderPrefix.ToString
                        txtPurchaseOrderPrefix.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.PurchaseOrderLength.ToString
                        txtPurchaseOrderLength.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.RequisitionPrefix.ToString
                        txtRequisitionPrefix.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.RequisitionLength.ToString
                        txtRequisitionLength.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.WarnPOOverBudget.ToString
                        chkPosOverBudget.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                    Case SU.SystemFields.AP.PurchaseSameAsRequisition.ToString
                        chkPoSameAsReq.FieldSaveEdit(bolSave, SU.Fields.ApSystemFiles_SystemValue.ToString, drvDetail)
                End Select
            Next
            dvDetail.Dispose()
            dcMainDataControl.DataIsChanged = False
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Also called directly from EditAdditional with a Nothing event argument. The handler reads
    ''' only the checkbox, so that argument is never used.
    ''' </summary>
    Private Sub chkEmailDirectDepositStubs_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmailDirectDepositStubs.CheckStateChanged
        Try
            ' When checked, all four email fields become editable. When unchecked, each field gets
            ' the opposite flag as its last argument.
            Dim bolEnabled As Boolean = chkEmailDirectDepositStubs.Checked
            'From Email Address
            ControlEditable(txtFromEmailAddress, bolEnabled, False, Not bolEnabled)
            'From Display Name
            ControlEditable(txtFromDisplayName, bolEnabled, False, Not bolEnabled)
            'Email Subject
            ControlEditable(txtEmailSubject, bolEnabled, False, Not bolEnabled)
            'Email Message
            ControlEditable(txtEmailMessage, bolEnabled, False, Not bolEnabled)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' The settings are saved before the test, so the email form works with the stored values.
        ' A Cancel result from the save stops the test.
        If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim dsEmailOptions As New dsEmailOptions
        ' The recipient row is built from the current From display name and address, so the test
        ' message is addressed to the configured sender.
        dsEmailOptions.RecipientsAddRow(String.Empty, txtFromDisplayName.TextBoxText, txtFromEmailAddress.TextBoxText, String.Empty)
        Dim frmMail As New frmSuEmail
        frmMail.EmailOptionsDataSet = dsEmailOptions
        SubFormPermission(frmMail)
        ' Attachments are kept after the email form is used, and the form inherits this screen's
        ' permissions and module before it is shown without blocking.
        frmMail.DeleteAttachments = False
        frmMail.Module = Me.[Module]
        frmMail.Show()
    End Sub
End Class
