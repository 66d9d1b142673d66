Option Compare Text
Option Explicit On
Option Strict On

Imports System.Reflection.MethodBase
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen
Imports JalnoRen.SasControls
Imports NortaNix.SU
Imports JalnoRen.SUConstants
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.EVDERELControls

Partial Public Class frmPrEmployees
    Inherits frmPrMaint

#Region "Overrides"

    ' See if this is a newly flagged employee. Halt edit setup until a Save is done. Return to the last sheet
    ' that the user was on. Have to watch when EditAdditional is fired and if you are doing a New Record.
    Protected Overrides Sub EditAdditional( _
        ByVal e As DataEventArgs)

        ' Any error in edit setup is logged by the Catch and not rethrown, so the tab can be left
        ' partly set up.
        Try
            ' The payroll-in-progress warning and the wage percent check run only for the
            ' Payroll_Group_Division selection.
            If e.Selection = SearchSelection.Payroll_Group_Division Then
                ' Check if there's a payroll in progress.
                EmployeePayrollTest()

                WagesTestPercentTotals()
            End If

            Dim bolTest As Boolean
            ' For a person not flagged as an employee, e.Cancel is always set, whatever the
            ' answer, so edit setup never goes past this block on this call.
            If Not EntityRoles(txtEntityRoles, SU.EntityRoles.Employee) Then
                ' This person is not already flagged as an employee. Ask if they want to be.
                bolTest = False
                Dim ck As DialogResult = MessageBox.Show("This ID is not currently flagged as an ""Employee"".  Would you like to make it one?", _
                SystemSettings.ApplicationTitle.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If ck = DialogResult.Yes Then
                    ' The person becomes an employee only when the status search screen returns
                    ' New_Record. Answering No, or any other return, falls through to the reset
                    ' below.
                    If txtEmployeeStatus.SearchScreen() = SearchSelection.New_Record Then
                        ' Make the employee active.
                        chkActive.Checked = True

                        ' The main record is marked as changed and DataGroup points at the main
                        ' group so MaintSave writes the main record. Both are then set back to the
                        ' selected tab's key.
                        dcMainDataControl.DataIsChanged(False) = True
                        dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

                        MaintSave(False, True, False)

                        e.DataGroup = tcEmployees.SelectedTab.Key
                        dcMainDataControl.DataGroup = tcEmployees.SelectedTab.Key
                        bolTest = True
                    End If
                End If

                e.Cancel = True

                ' This reset runs only when the person was not flagged. It returns to the main
                ' group, selects the Name/Address tab and starts a new record.
                If bolTest = False Then
                    ' Goto the last spot the user was on.
                    dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

                    ' Let the user see the tool bar so they can save the employee.
                    e.DataGroup = dcMainDataControl.MainDataGroup
                    ' DoEvents lets the toolbar change show before the tab is switched.
                    Application.DoEvents()

                    ' Have to watch when you are in a New Record condition.  When you set the DataIsChanged to
                    ' False you will get an infinite loop.
                    tcEmployees.SelectedTab = tpNameAddress.Tab
                    dcMainDataControl.DataIsChanged = False
                    ' DataGroup is the main group here, so RecordNew runs the base class branch.
                    RecordNew(Tools.New.ToString)

                    Exit Sub
                End If
            End If

            Select Case e.DataGroup
                Case tpNameAddress.Tab.Key
                    ' Only allow editing of the Country when no State exists.
                    If txtState.TextBoxText = "" Then
                        txtCountry.Editable = True
                    Else
                        txtCountry.Editable = False
                    End If

                    ' Make sure only States that belong to the US can be used.
                    txtState.ColumnFilterAdd(Fields.Country_TLkup_Key.ToString, FilterComparisionOperator.Equals, "US", True)

                Case tpCertification.Tab.Key
                    ' Education type categories are loaded for this employee before the blank
                    ' certificate row is started.
                    grdCertificatesEducationHistory.ExtraDataSet = BusLayer.GetDataSet(Procedures.Search.HIEduTypeCategories.ToString, _
                    "@EmployeeKey", dcMainDataControl.PrimaryKey)
                    dcCertificates.DataNew()
                    dcCertificates.SearchDataViewRefresh()
                    ' Both detail panels start collapsed for a new certificate. RecordNew does the
                    ' same.
                    splCertificates.Panel2Collapsed = True
                    splCertificateHeader.Panel2Collapsed = True

                    txtCertState.Focus()

                Case tpDeductions.Tab.Key
                    dcDeductions.DataNew()
                    dcDeductions.SearchDataViewRefresh()
                    txtDeductionKey.ControlFocus()

                Case tpDependents.Tab.Key
                    ' The dependent status column is hidden for read-only rights. With edit rights
                    ' it is shown but ActivateOnly, so it can be selected and not edited.
                    grdDependents.ColumnHide(Fields.Dependant_Status_TLkup_Key.ToString, _SSRights = SU.LookUpValues.PermissionTypes.[ReadOnly])
                    If _SSRights = SU.LookUpValues.PermissionTypes.Full Then
                        grdDependents.ColumnCellActivation(Fields.Dependant_Status_TLkup_Key.ToString, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)
                    End If

                Case tpDirectDeposit.Tab.Key
                    dcDirectDeposits.DataNew()
                    dcDirectDeposits.SearchDataViewRefresh()
                    txtDirDepRateTypeLkupKey.ControlFocus()

                Case tpEducation.Tab.Key
                    EducationHistoryValueList()

                Case tpEmployment.Tab.Key
                    ' AgeInYears yields DBNull when the birth date gives no age, and the box is
                    ' then blanked.
                    Dim objAge As Object = EVDERELDates.AgeInYears(txtBirthDate.TextBoxText)
                    If objAge Is DBNull.Value Then
                        txtAge.TextBoxText = ""
                    Else
                        txtAge.TextBoxText = objAge.ToString
                    End If
                    ' The computed age is written to a control, so the change flag is cleared and
                    ' the age does not count as a user edit.
                    dcEmployment.DataIsChanged(False) = False

                Case tpEmploymentHistory.Tab.Key
                    dcEmploymentHistory.DataNew()
                    ' The employee key is converted with CInt. A key that cannot convert throws,
                    ' and the Catch logs it.
                    dcEmploymentHistory.BatchKey = CInt(dcMainDataControl.PrimaryKey)

                Case tpFMLA.Tab.Key
                    dcFMLA.DataNew()
                    dcFMLA.BatchKey = CInt(dcMainDataControl.PrimaryKey)
                    Dim dvClaims As DataView = txtClaimKey.SearchDataView(True, True)

                Case tpLeaves.Tab.Key
                    dcLeaves.DataNew()
                    dcLeaves.SearchDataViewRefresh()
                    txtLeaveKey.ControlFocus()

                Case tpTaxes.Tab.Key
                    dcTaxes.DataNew()
                    dcTaxes.SearchDataViewRefresh()
                    txtTaxKey.ControlFocus()

                Case tpTraining.Tab.Key
                    dcTraining.DataNew()
                    dcTraining.BatchKey = CInt(dcMainDataControl.PrimaryKey)

                Case tpWages.Tab.Key
                    ' The position list is loaded only when the field is editable.
                    If txtPositionEmployeeKey.Editable Then
                        txtPositionEmployeeKey.SearchDataView = BusLayer.GetDataView(Procedures.Search.HuPositionsByEmployeeKey.ToString, _
                        "@EmployeeKey", dcMainDataControl.PrimaryKey)
                    End If
                    ' For wages the BatchKey is set before DataNew. Employment history, FMLA,
                    ' training and work comp set it after.
                    dcWages.BatchKey = CInt(dcMainDataControl.PrimaryKey)

                    dcWages.DataNew()
                    dcWages.SearchDataViewRefresh()
                    txtPayCodeKey.ControlFocus()

                Case tpWorkComp.Tab.Key
                    dcWorkComp.DataNew()
                    dcWorkComp.BatchKey = CInt(dcMainDataControl.PrimaryKey)

            End Select

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        End Try

    End Sub

    ' Record Cancel routine of Employee.
    Protected Overrides Sub RecordCancel()

        ' Tabs not listed here, such as Name/Address and Positions, use the base cancel.
        Select Case dcMainDataControl.DataGroup
            Case tpBenefits.Tab.Key
                dcBenefits.DataCancelChanges()

            Case tpCertification.Tab.Key
                dcCertificates.DataCancelChanges()

            Case tpCustomFields.Tab.Key
                ' Custom fields are cancelled by reloading them for the employee key, not by
                ' DataCancelChanges.
                dcCustomFields.DataFind(dcMainDataControl.PrimaryKey)

            Case tpDeductions.Tab.Key
                dcDeductions.DataCancelChanges()

            Case tpDemographics.Tab.Key
                dcDemographics.DataCancelChanges()

            Case tpDependents.Tab.Key
                dcDependents.DataCancelChanges()
                ' Edit setup for dependents runs again with Nothing as its arguments, so the
                ' status column rights are applied once more.
                dcDependents_EditAdditional(dcDependents, Nothing)

            Case tpDirectDeposit.Tab.Key
                dcDirectDeposits.DataCancelChanges()

            Case tpEducation.Tab.Key
                dcEducation.DataCancelChanges()
                EducationHistoryValueList()
                ' The flag is cleared after the value list is rebuilt, so the tab reads as
                ' unchanged after a cancel.
                dcEducation.DataIsChanged = False

            Case tpEmployment.Tab.Key
                dcEmployment.DataCancelChanges()

            Case tpEmploymentHistory.Tab.Key
                dcEmploymentHistory.DataCancelChanges()

            Case tpFMLA.Tab.Key
                dcFMLA.DataCancelChanges()

            Case tpLeaves.Tab.Key
                dcLeaves.DataCancelChanges()

            Case tpMilitaryService.Tab.Key
                ' Because the "Branch" header is a check box it will create an infinite loop
                ' when cancelling.  So set the grids Initialized flag to False before searching.
                grdMilitaryService.Initialized = False
                dcMilitaryService.SearchDataViewRefresh()

            Case tpTaxes.Tab.Key
                dcTaxes.DataCancelChanges()

            Case tpTraining.Tab.Key
                dcTraining.DataCancelChanges()

            Case tpWages.Tab.Key
                dcWages.DataCancelChanges()

            Case tpWorkComp.Tab.Key
                dcWorkComp.DataCancelChanges()

            Case Else
                MyBase.RecordCancel()

        End Select

    End Sub

    ' Initialize a new record.
    Protected Overrides Sub RecordNew( _
        ByVal ToolKey As String)

        ' Tabs not listed here start a new record through the base class.
        Select Case dcMainDataControl.DataGroup
            Case tpCertification.Tab.Key
                dcCertificates.DataNew()
                splCertificates.Panel2Collapsed = True
                splCertificateHeader.Panel2Collapsed = True

            Case tpDeductions.Tab.Key
                dcDeductions.DataNew()
                txtDeductionKey.ControlFocus()

            Case tpDirectDeposit.Tab.Key
                dcDirectDeposits.DataNew()
                txtDirDepRateTypeLkupKey.ControlFocus()

            Case tpEmploymentHistory.Tab.Key
                dcEmploymentHistory.DataNew()

            Case tpFMLA.Tab.Key
                dcFMLA.DataNew()

            Case tpLeaves.Tab.Key
                dcLeaves.DataNew()
                ' InDataEditEvents is True only while the focus moves to txtLeaveKey.
                dcLeaves.InDataEditEvents = True
                txtLeaveKey.ControlFocus()
                dcLeaves.InDataEditEvents = False

            Case tpTaxes.Tab.Key
                dcTaxes.DataNew()
                txtTaxKey.ControlFocus()

            Case tpTraining.Tab.Key
                dcTraining.DataNew()

            Case tpWages.Tab.Key
                dcWages.DataNew()
                txtPayCodeKey.ControlFocus()

            Case tpWorkComp.Tab.Key
                dcWorkComp.DataNew()

            Case Else
                MyBase.RecordNew(ToolKey)

        End Select

    End Sub

    ' Called from the SaveDone rutine of the datacontrols. If everthing saved ok then we must do a
    ' DataFind because of the Autonumber field.
    Private Sub ChildSaveDone( _
    ByVal Sender As Object, _
    ByVal e As UpdateEventArgs) _
    Handles dcCustomFields.SaveDone, _
    dcDemographics.SaveDone, dcEmployment.SaveDone

        ' The same handler serves the custom fields, demographics and employment SaveDone events.
        Try
            ' Let the current MaintForm save its complete name.
            SaveDone(e)

            ' The change flag is cleared before the reload, so the DataFind does not meet pending
            ' changes.
            dcMainDataControl.DataIsChanged = False
            dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        End Try

    End Sub

    ' Check if there's a payroll in progress.
    Private Sub EmployeePayrollTest()

        ' The flag is reset before the query, so a failed query leaves it False.
        bolPayrollInProgress = False
        Try

            Dim dtr As DataRow = BusLayer.GetDataRow(Procedures.Count.HuTestEmployeePayrollYTDActivity.ToString, _
            "@EmployeeKey", dcMainDataControl.PrimaryKey)
            ' A count above zero in the first column of the returned row counts as a payroll in
            ' progress.
            If EVDERELNumbers.IntegerValue(dtr, 0) > 0 Then
                bolPayrollInProgress = True
                MessageBox.Show("There is a payroll in progress.  Changes may not take effect unless you recalculate the payroll.", _
                SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        End Try

    End Sub

    ' Set the current Search Bar value.
    Protected Overrides Sub SearchBarUpdate()

        Try
            If dcMainDataControl.EditDataRow Is Nothing Then
                SearchBarClear()
            Else
                ' The caption has the form "<Last> <First>" followed by two spaces.
                mainMenuBar.Tools(Tools.Description.ToString).SharedProps.Caption = _
                EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, Fields.Last_Name.ToString) & _
                " " & EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, Fields.First_Name.ToString) & "  "

            End If
            ' So a KeyDown event can be fired if ! Editable.
            Focus()

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        End Try

    End Sub

    ' This is a very customized DeleteQuestion function because of the way individual Delete/InActive logic
    ' varies from field to field.
    Protected Overrides Function DeleteQuestion() As Boolean

        ' Checking SecurityRights for ReadOnly needs to be done here on this one so a Record inctive
        ' Question can be asked.
        If ReadOnlyRights Then
            MessageBox.Show("You don't have rights to delete.", SystemSettings.ApplicationTitle)
            Return False
        End If

        ' A result of 0 with an empty message means "go ahead" when nothing below replaces it.
        Dim ur As New UpdateResults(0, "")

        ' Tabs not listed here use the main data control's question.
        Select Case dcMainDataControl.DataGroup
            Case tpCertification.Tab.Key
                ur = dcCertificates.DeleteQuestion()

            Case tpCustomFields.Tab.Key
                ur = dcCustomFields.DeleteQuestion()

            Case tpDeductions.Tab.Key
                ur = dcDeductions.DeleteQuestion()

            Case tpDirectDeposit.Tab.Key
                ur = dcDirectDeposits.DeleteQuestion()

            Case tpEmploymentHistory.Tab.Key
                ur = dcEmploymentHistory.DeleteQuestion()

            Case tpFMLA.Tab.Key
                ur = dcFMLA.DeleteQuestion()

            Case tpLeaves.Tab.Key
                ur = dcLeaves.DeleteQuestion()

            Case tpTaxes.Tab.Key
                ur = dcTaxes.DeleteQuestion()

            Case tpTraining.Tab.Key
                ur = dcTraining.DeleteQuestion()

            Case tpWages.Tab.Key
                ur = dcWages.DeleteQuestion()

            Case tpWorkComp.Tab.Key
                ur = dcWorkComp.DeleteQuestion()

            Case Else
                ur = dcMainDataControl.DeleteQuestion()

        End Select

        ' Only ErrorNumber 0 lets the delete proceed. A non-zero error with an empty message
        ' returns False without a status message.
        If ur.ErrorNumber = 0 Then
            Return True

        Else
            If ur.ResultMessage <> "" Then
                StatusMessage("Error deleting record.", True, ur.ResultMessage)
            End If
            Return False

        End If

    End Function

    ' Delete the record.
    Protected Overrides Sub RecordDelete()

        Try
            Select Case dcMainDataControl.DataGroup
                Case tpCertification.Tab.Key
                    Dim ur As New UpdateResults(0, "")
                    ' The server delete runs only for a saved certificate (key > 0). For an
                    ' unsaved row, ur stays at error 0.
                    If dcCertificates.PrimaryKey > 0 Then
                        ur = mbusHumanResources.HrCertificatesDelete(dcCertificates.EditDataSet)
                    End If

                    ' The grid is refreshed and a blank certificate is started even when the
                    ' delete failed. The error is reported after that.
                    dcMainDataControl.DataIsChanged = False
                    grdCertificates.Initialized = False
                    dcCertificates.SearchDataViewRefresh()
                    dcCertificates.DataNew()

                    If ur.ErrorNumber <> 0 Then
                        If ur.ResultMessage <> "" Then
                            StatusMessage("Error deleting record.", True, ur.ResultMessage)
                        End If
                        Exit Try
                    End If

                Case tpCustomFields.Tab.Key
                    dcCustomFields.DataDelete(False)

                Case tpDeductions.Tab.Key
                    dcDeductions.DataDelete(False)

                Case tpDirectDeposit.Tab.Key
                    dcDirectDeposits.DataDelete(False)

                Case tpEmploymentHistory.Tab.Key
                    dcEmploymentHistory.DataDelete(False)

                Case tpFMLA.Tab.Key
                    dcFMLA.DataDelete(False)

                Case tpLeaves.Tab.Key
                    dcLeaves.DataDelete(False)

                Case tpTaxes.Tab.Key
                    dcTaxes.DataDelete(False)

                Case tpTraining.Tab.Key
                    dcTraining.DataDelete()

                Case tpWages.Tab.Key
                    dcWages.DataDelete(False)

                Case tpWorkComp.Tab.Key
                    dcWorkComp.DataDelete(False)

                Case Else
                    MyBase.RecordDelete()

            End Select

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        End Try

    End Sub

    ' Common procedure to save the individual forms.
    Protected Overrides Function DataSave( _
        ByVal Clear As Boolean) As DialogResult

        Try
            ' The inactive warning applies only to existing records and reads the stored
            ' Active_Employee value, not the checkbox. If the stored value is inactive and the
            ' user has just checked Active on Name/Address, there is no prompt. Any other tab
            ' prompts.
            If dcMainDataControl.DataIsNew = False Then
                If EVDERELMisc.BooleanValue(dcMainDataControl.EditDataSet, Tables.HuEmployees.ToString, Fields.Active_Employee.ToString) = False Then
                    If chkActive.Checked = False Or dcMainDataControl.DataGroup <> tpNameAddress.Tab.Key Then
                        If MessageBox.Show("You are making changes to an employee who is not active.", SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                            Return DialogResult.Cancel
                        End If
                    End If
                End If
            End If

            Select Case dcMainDataControl.DataGroup
                Case tpBenefits.Tab.Key
                    dcBenefits.DataSaveAll()

                Case tpCertification.Tab.Key
                    dcCertificates.DataSaveRow()

                Case tpCustomFields.Tab.Key
                    dcCustomFields.DataSaveAll()

                Case tpDeductions.Tab.Key
                    ' Have to see if changes were requested to the Deduction/Company Contributions/Tax Deduction
                    ' tables. This code has to be done before any changes to the Employee Deduction table.
                    If DeductionsTestXrefChange() = DialogResult.Cancel Then
                        Return DialogResult.Cancel
                    End If
                    dcDeductions.DataSaveRow()

                Case tpDemographics.Tab.Key
                    dcDemographics.DataSaveRow()

                Case tpDependents.Tab.Key
                    dcDependents.DataSaveAll()

                Case tpDirectDeposit.Tab.Key
                    dcDirectDeposits.DataSaveRow()

                Case tpEducation.Tab.Key
                    dcEducation.DataSaveAll()

                Case tpEmployment.Tab.Key
                    'Store the checking account number if changed is indicated.  When the data group changes
                    'and the employment data was changed the mstrEmployeeCheckingAccountID value will be tested
                    'and reset to Empty after it's been used.
                    mstrEmployeeCheckingAccountID = txtCheckingAccountKey.TextBoxText
                    dcEmployment.DataSaveRow()

                Case tpEmploymentHistory.Tab.Key
                    dcEmploymentHistory.DataSaveRow()

                Case tpFMLA.Tab.Key
                    dcFMLA.DataSaveRow()

                Case tpLeaves.Tab.Key
                    dcLeaves.DataSaveRow()

                Case tpPositions.Tab.Key
                    dcPositions.DataSaveAll()

                Case tpTaxes.Tab.Key
                    ' Have to see if changes were requested to the Tax/Company Contributions/Tax Deduction
                    ' tables. This code has to be done before any changes to the Employee Taxes table.
                    If TaxTestXrefChange() = DialogResult.Cancel Then
                        Return DialogResult.Cancel
                    End If

                    dcTaxes.DataSaveRow()

                Case tpTraining.Tab.Key
                    dcTraining.DataSaveRow()

                Case tpWages.Tab.Key
                    ' Have to test user input in the Wages form. This code has to be done before any changes
                    ' to the Employee Wages table.
                    If WagesTestChange() = DialogResult.Cancel Then
                        Return DialogResult.Cancel
                    End If

                    ' Only the wages save passes Clear on to the data control.
                    dcWages.DataSaveRow(Clear, True)

                Case tpWorkComp.Tab.Key
                    dcWorkComp.DataSaveRow()

                Case Else
                    ' Tabs not listed here save through the base class, and its result is
                    ' returned.
                    Return MyBase.DataSave(Clear)
            End Select

        Catch ex As Exception
            ' Save errors are logged and not rethrown.
            LogError(ex, GetCurrentMethod.Name, "")
        End Try

    End Function

#End Region

End Class
