Option Compare Text
Option Explicit On
Option Strict On

Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports SasBaseClasses
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces

Public Class frmNgPackage

    'Contract Type and subtype will be part of the term and hidden in the header
    'Maint Category
    'Contract Category Relationship

    'everything visible in maint page must be added to contract and anything/everything added to contract will be added to package
    'mass update wil only make chagnes to the contract if the ending dates have not been filled out

    'unlike the package is changed (map top left) the contract is changed in (term, maint category)
    'if you change the contract nothing changes on the package except this... change is only on the header

    'mass updates affects the skeleton, skeleton affects contract with mass update
    'changes to skeleton tables alone should not affect the contract

    'select from each pay group that you want to update

#Region " Windows Form Designer generated code "

    Private Sub frmNgPackage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.DesignMode Then Exit Sub

        Try
            SetBusinessLayer(splMain)

            txtNegotiationYearEnd.DefaultText = BusLayer.SystemDataRead(SystemFields.NG.Next_Year.ToString, LookUpValues.Modules.Negotiations)

            Dim country As String
            country = BusLayer.SystemDataRead(SystemFields.SU.Country.ToString, LookUpValues.Modules.State_Local_Government)

            ' The Nebraska comparison checkbox can be edited only when the system country is "NE".
            chkNebraskaComparisonPackage.Editable = (country = "NE")

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Data Control "

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        chkActive.NewData(True, ValidationCodes.ValidationOK)

        ' A new package has no starting step yet, so the ending step minimum is reset to zero.
        txtEndingStep.Minimum = 0

        PackageType()

        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        PackageType()

        PackageChanged(dcMainDataControl.PrimaryKey)

        ' The ending step minimum follows the loaded starting step, so the ending step cannot be
        ' entered below it.
        txtEndingStep.Minimum = txtStartingStep.TextBoxValue

        MyBase.EditAdditional(e)
    End Sub
    Protected Overrides Sub ValidateDone(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Dim PayCodeDV As DataView
        Dim PayGroupDV As DataView

        Try
            'if data is good then found out if package should save
            If dcMainDataControl.DataValid Then

                ' A new view over the underlying table counts every selected row, including rows
                ' hidden by the pay code type filter that PackageType puts on the grid.
                PayCodeDV = New DataView(grdPayCodes.DataView.Table)
                PayCodeDV.RowFilter = Fields.Selected.ToString & "=1"

                PayGroupDV = New DataView(grdPayGroups.DataView.Table)
                PayGroupDV.RowFilter = Fields.Selected.ToString & "=1"

                ' An empty selection in either grid blocks the save before the size check or the
                ' rebuild prompt is reached.
                If PayCodeDV.Count = 0 Or PayGroupDV.Count = 0 Then
                    dcMainDataControl.ValidationMessageError = "You must select at least one Pay Code and Pay Group before continuing."
                    dcMainDataControl.DataValid = False
                    Exit Sub
                End If

                ' The grid holds one cell per lane per step, so its size is lanes times (ending
                ' step minus starting step plus one). For example, steps 1 to 100 with 65 lanes
                ' gives 6500 cells and passes, while 66 lanes gives 6600 and is rejected.
                If (txtEndingLane.TextBoxValue * ((txtEndingStep.TextBoxValue - txtStartingStep.TextBoxValue) + 1)) > 6500 Then
                    dcMainDataControl.ValidationMessageError = "Ending Step and Lane combination exceeds the maximum allowed of 6500."
                    dcMainDataControl.DataValid = False
                    Exit Sub
                End If

                ' For an existing package, the saved row is compared with the entries. Only when
                ' starting step, ending step, ending lane and the diagonal flag all match does the
                ' save go ahead with no prompt.
                If Not dcMainDataControl.DataIsNew Then
                    If IntegerValue(dcMainDataControl.EditDataRow, Fields.StartingStep.ToString) = txtStartingStep.TextBoxValue Then
                        If DecimalValue(dcMainDataControl.EditDataRow, Fields.EndingStep.ToString) = txtEndingStep.TextBoxValue Then
                            If IntegerValue(dcMainDataControl.EditDataRow, Fields.EndingLane.ToString) = txtEndingLane.TextBoxValue Then
                                If BooleanValue(dcMainDataControl.EditDataRow, Fields.DiagonalCheck.ToString) = chkDiagonal.Checked Then
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If

                    If MessageBox.Show("The package dimensions have changed so the salary schedule will be reconfigured. Do you want to continue?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        ' Answering No cancels the whole save, so the schedule is not
                        ' reconfigured.
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

    Private Sub txtPackageTypeLkupKey_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtPackageTypeLkupKey.TextBoxTextChanged

        ' Changing the package type updates the Main Package ID editability and the pay code
        ' filter right away.
        PackageType()

    End Sub

    Private Sub PackageType()

        'Main Package ID
        '--populated only if package type = New Hire or Separation
        '--derived from those packages with type = Contract

        'Pay Codes
        '--If Package Type = New Hire
        '--   Select All Pay Codes that have Pay Code Type = New Hire
        'Else
        '     Default to set of Contract Terms and Allow user to select additional Pay Codes to A) be able to adjust to the Contract Terms or B) Add Separate Terms

        Select Case IntegerValue(txtPackageTypeLkupKey.PrimaryKeyValue)
            Case LookUpValues.PackageTypes.Contract
                ControlEditable(txtMainPackageKey, True, False, False)
                grdPayCodes.ColumnFilterClear(Fields.PayCodeTypeLkupKey.ToString, 0) 'All Pay Codes available to package
            Case LookUpValues.PackageTypes.New_Hire
                ControlEditable(txtMainPackageKey, False, False, True)
                grdPayCodes.ColumnFilterAdd(Fields.PayCodeTypeLkupKey.ToString, 0, FilterComparisionOperator.Equals, "Contract", True)
            Case LookUpValues.PackageTypes.Separation
                ControlEditable(txtMainPackageKey, False, False, True)
                grdPayCodes.ColumnFilterAdd(Fields.PayCodeTypeLkupKey.ToString, 0, FilterComparisionOperator.Equals, LookUpValues.PayCodeTypes.Separation.ToString, True)
            Case Else
                ControlEditable(txtMainPackageKey, False, False, True)
                grdPayCodes.ColumnFilterClear(Fields.PayCodeTypeLkupKey.ToString, 0) 'All Pay Codes available to package
        End Select

    End Sub

    Private Sub txtStartingStep_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtStartingStep.TextBoxValidated

        Try
            If txtEndingStep.TextBoxText <> "" Then
                ' The ending step is checked again whenever the starting step changes. An error it
                ' had for being below the minimum is cleared only when the starting step is valid
                ' and no longer greater than the ending step. In every other case it is marked not
                ' validated.
                If txtStartingStep.TextBoxValue > txtEndingStep.TextBoxValue Then
                    txtEndingStep.ValidationChange("Ending Step cannot be less than Starting Step.", ValidationCodes.ErrorMinimum)
                ElseIf txtEndingStep.ValidCode = ValidationCodes.ErrorMinimum AndAlso txtStartingStep.ValidCode = ValidationCodes.ValidationOK AndAlso txtStartingStep.TextBoxValue <= txtEndingStep.TextBoxValue Then
                    txtEndingStep.ValidationChange("", ValidationCodes.ValidationOK)
                Else
                    txtEndingStep.ValidationChange("", ValidationCodes.NotValidated)
                End If
            End If

            txtEndingStep.Minimum = txtStartingStep.TextBoxValue

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case Tools.CopyAnotherPackage.ToString
                CopyAnotherPackage()
        End Select
    End Sub

    Private Sub CopyAnotherPackage()
        'This Sub is very similar to the code in the Package Change Group
        'Any changes made here, should be reviewed for PCG

        Dim frmCopy As frmNgCopyPackage = Nothing

        Try

            ' The current package is saved first, and cancelling that save also cancels the copy.
            If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub

            frmCopy = New frmNgCopyPackage

            SubFormPermission(frmCopy)

            frmCopy.ShowDialog(Me)

            _PackageKey = frmCopy.NewPackageKey

            ' A key above zero means the copy made a new package, so the search list is refreshed
            ' before that package is loaded.
            If _PackageKey > 0 Then
                dcMainDataControl.SearchDataViewRefresh(True)

                dcMainDataControl.DataFind(_PackageKey)

                'if coming from a module then close here
                If Modal Then
                    ' When the form is modal, the new package row is handed back to the caller and
                    ' the form closes.
                    drSearchDataRow = dcMainDataControl.EditDataRow
                    FormClose(False)
                End If

            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' The busy state is cleared even when the copy fails.
            If FormIsBusy() Then FormBusy(False, "")
            If frmCopy IsNot Nothing Then frmCopy.Dispose()
        End Try

    End Sub

End Class
