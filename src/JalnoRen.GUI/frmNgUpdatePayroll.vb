' Lets the user apply a selected negotiated package to payroll. `_PackageKey` is the shared state:
' package-key validation sets it, and that step also enables or locks each update option from
' counts returned for that package. It also fills or clears the pay code grid. `Execute` runs the
' update in order: validate the form, confirm, block retroactive pay while payrolls are active,
' ask how to treat existing wages, pick a batch, then call `UpdatePayrollWithPackage`.
Option Compare Text
Option Strict On
Option Explicit On

Imports JalnoRen
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports System.Reflection
Imports System.Windows.Forms

<CLSCompliant(False)> _
Public Class frmNgUpdatePayroll
    Inherits frmNgMaint

    ''' <summary>
    ''' The member names are both the button captions in `CustomDialog` and the strings `Execute`
    ''' compares its result against, so renaming a member changes both together.
    ''' </summary>
    Private Enum DialogOptions
        Skip
        Overwrite
        Cancel
    End Enum

    Private Sub frmNgUpdatePayroll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(splMain)
        ' Zero means no package is selected. Starting at zero makes the first validation of a real
        ' key count as a change, so the option queries run.
        _PackageKey = 0
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Private Sub txtPackageKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPackageKey.TextBoxValidated
        Try
            Dim dsData As DataSet
            ' Queries run only when the key changes, so re-validating the same key keeps the
            ' user's ticks. For example, moving from 0 to 15 reloads everything, while validating
            ' 15 again does nothing.
            If _PackageKey <> EVDERELNumbers.IntegerValue(txtPackageKey.PrimaryKeyValue) Then
                _PackageKey = EVDERELNumbers.IntegerValue(txtPackageKey.PrimaryKeyValue)
                dsData = BusLayer.GetDataSet(Procedures.Count.NgPackageUpdateOptions.ToString, "@PackageKey", _PackageKey)
                ' Each option is editable only when its count is above zero. For example, an
                ' `OverTimeCount` of 0 locks `chkUpdateOvertimePayCodes`. The first two counts
                ' both come from the `UnitPayCode` table of the result.
                CheckBoxEditable(chkUpdateOvertimePayCodes, EVDERELNumbers.IntegerValue(dsData, Tables.UnitPayCode.ToString, "OverTimeCount") > 0)
                CheckBoxEditable(chkCreateContractsFromUnits, EVDERELNumbers.IntegerValue(dsData, Tables.UnitPayCode.ToString, "UnitCount") > 0)
                CheckBoxEditable(chkUpdateDeductions, EVDERELNumbers.IntegerValue(dsData, Tables.PackageDeduction.ToString, "DeductionCount") > 0)
                ' A locked deductions option also locks its start date, so no date is entered for
                ' an update that cannot happen.
                If chkUpdateDeductions.Editable = False Then
                    ControlEditable(txtDeductionStartDate, False, False, True)
                End If
                ' The grid holds pay codes only when a package exists and contracts will be
                ' created from units.
                If _PackageKey = 0 Or chkCreateContractsFromUnits.Checked = False Then
                    grdPayCodes.DataView = Nothing
                    grdPayCodes.Enabled = False
                Else
                    PayCodeListing()
                End If
            End If

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub CheckBoxEditable(ByVal CheckBox As SuCheckBox, ByVal Editable As Boolean)
        ControlEditable(CheckBox, Editable, False, Not Editable)
    End Sub

    ''' <summary>
    ''' Keeps the deduction start date editable only while deductions are to be updated.
    ''' </summary>
    Private Sub chkUpdateDeductions_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As EventArgs) Handles chkUpdateDeductions.CheckStateChangedByUser
        Try
            If chkUpdateDeductions.Checked Then
                ControlEditable(txtDeductionStartDate, True, False, False)
            Else
                ControlEditable(txtDeductionStartDate, False, False, True)
            End If
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub chkCreateContractsFromUnits_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As EventArgs) Handles chkCreateContractsFromUnits.CheckStateChangedByUser
        If chkCreateContractsFromUnits.Checked Then
            PayCodeListing()
        Else
            grdPayCodes.DataView = Nothing
            grdPayCodes.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Binds the grid to the current package's pay codes, or empties and disables it when no
    ''' package is set. The grid's view is later passed to the payroll update.
    ''' </summary>
    Private Sub PayCodeListing()
        If _PackageKey = 0 Then
            grdPayCodes.DataView = Nothing
            grdPayCodes.Enabled = False
        Else
            grdPayCodes.DataView = BusLayer.GetDataView(Procedures.Select.NgPackagePayCodes.ToString, "@PackageKey", _PackageKey)
            grdPayCodes.Enabled = True
        End If
    End Sub

    Protected Overrides Sub Execute()
        Try
            ' Form validation runs before the confirmation prompt, so the user is never asked to
            ' confirm invalid input.
            If Not (dcMainDataControl.DataValidate(NortaNix.SearchSelection.All)) Then
                StatusMessage("Data failed validation.", True)

            ElseIf MessageBox.Show("Do you want to update payroll with this package?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim drCount As DataRow
                Dim drBatchInfo As DataRow
                Dim intCount As Integer
                Dim blnOverwrite As Boolean
                Dim strDialogResult As String
                Dim udrResult As UpdateResults

                ' Retroactive pay is refused while the active payroll count is above zero.
                If chkCalculateRetroactivePay.Checked Then
                    drCount = BusLayer.GetDataRow(Procedures.Count.ActivePayrolls.ToString)
                    If EVDERELNumbers.IntegerValue(drCount, "Count") > 0 Then
                        StatusMessage("Data failed validation.", True, "Cannot create retroactive pay until active payroll(s) are posted.")
                        Exit Sub
                    End If
                End If

                drCount = BusLayer.GetDataRow(Procedures.Count.NgPackageExistingWages.ToString, "@PackageKey", _PackageKey)
                intCount = EVDERELNumbers.IntegerValue(drCount, "Count")
                ' With no existing wages the flag stays `True`. Otherwise Overwrite keeps it
                ' `True`, Skip sets it `False`, and Cancel leaves before anything changes.
                blnOverwrite = True
                If intCount > 0 Then
                    strDialogResult = CustomDialog(intCount)
                    If strDialogResult = DialogOptions.Cancel.ToString Then
                        Exit Sub
                    End If
                    If strDialogResult = DialogOptions.Skip.ToString Then
                        blnOverwrite = False
                    End If
                End If
                ' Without retroactive pay the row stays `Nothing`, yet it is still handed to
                ' `IntegerValue` for the batch key argument below.
                drBatchInfo = Nothing
                If chkCalculateRetroactivePay.Checked Then
                    Dim frmBatches As frmNgBatches = New frmNgBatches
                    frmBatches.FormPermission = FormPermission
                    frmBatches.ShowDialog(Me)
                    drBatchInfo = frmBatches.SelectedDataRow
                    frmBatches.Dispose()
                    ' Closing the batch picker without a selection aborts before any update is
                    ' made.
                    If drBatchInfo Is Nothing Then
                        Exit Sub
                    End If
                End If
                ' From here the form shows busy. The `Finally` block clears that state if the
                ' update throws.
                FormBusy(True, "Updating payroll...")
                udrResult = CType(Me.BusLayer, JalnoRen.Business.Negotiations).UpdatePayrollWithPackage(_PackageKey, _
                        chkUpdateStepLane.Checked, chkUpdateOvertimePayCodes.Checked, chkUpdateDeductions.Checked, _
                        chkCreateContractsFromUnits.Checked, txtDeductionStartDate.TextBoxText, txtWagesStartDate.TextBoxText, _
                        blnOverwrite, grdPayCodes.DataView, EVDERELNumbers.IntegerValue(drBatchInfo, Fields.BatchKey.ToString))

                FormBusy(False)
                ' An `ErrorNumber` of 0 is treated as success. Any other value shows the returned
                ' `ResultMessage`.
                If udrResult.ErrorNumber = 0 Then
                    StatusMessage("Update successful.")
                Else
                    StatusMessage("Error updating payroll.", True, udrResult.ResultMessage)
                End If
            End If

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' The `Finally` block also runs on the early `Exit Sub` paths, where busy was never
            ' set. The check means `FormBusy(False)` is only called when the form is actually
            ' busy.
            If FormIsBusy() Then
                FormBusy(False)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns the caption of the button the user picked, which `Execute` compares with the
    ''' `DialogOptions` names.
    ''' </summary>
    Private Function CustomDialog(ByVal intCount As Integer) As String
        Dim evderelNgDialog As suCustomDialog2
        Try
            evderelNgDialog = New suCustomDialog2
            evderelNgDialog.FormMessage = intCount.ToString & " wage(s) already exist in the employee file." & Environment.NewLine & "Do you want to skip or overwrite these?"
            evderelNgDialog.FormButtons = New String() {DialogOptions.Skip.ToString, DialogOptions.Overwrite.ToString, DialogOptions.Cancel.ToString}
            evderelNgDialog.FormText = SystemSettings.ApplicationTitle.ToString
            evderelNgDialog.ShowDialog()
            CustomDialog = evderelNgDialog.OptionSelected
            evderelNgDialog.Dispose()
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
            ' On error Cancel is returned, so no existing wages are overwritten without a choice.
            CustomDialog = DialogOptions.Cancel.ToString
        End Try
    End Function
End Class
