' Runs the Human Resources menu by turning toolbar keys into child forms, keeping toolbar tools in
' step with those forms, and adding a checklist link to the alerts sheet. Each menu handler first
' asks ShowLoadedForm to bring forward an open form with the matching name. Only when that returns
' False does it build a new form and pass it to ShowForm. ChildFormVisible maps a child form's
' name back to its tool and the parent menus that hold it. AlertsLoad adds a link when the current
' user has checklist instances, and LinkClick sends that link through a filtered search before
' opening the instances form. Option Compare Text makes every string Select Case here (ToolKey,
' FormName, LinkTag) match without regard to case.
Option Compare Text

Imports JalnoRen.GUI.frmMenuParent
Imports NortaNix
Imports EVDEREL

''' <summary>
''' The Protected Overrides members below replace members of the base menu form, so their names and
''' signatures must match it; barMenu is this form's own toolbar and is the one every tool lookup
''' here acts on.
''' </summary>
<CLSCompliant(False)> Public Class frmHrMenu

#Region "Form Events"

    '************************************************************************************************
    'Description:  This event handles the loading of the Human Resources menu.
    'Parameters:   sender* = object that fired event, e* = event arguments
    'Returns:      *None
    'Modification History:
    'Date           Reason
    '11/28/06       Rewrite event.
    '************************************************************************************************
    Private Sub frmHrMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Publishes this form's toolbar through mainMenuBar when the form loads, so code that
        ' reads that variable reaches the HR toolbar and not whichever bar was assigned before.
        mainMenuBar = barMenu
    End Sub

    '************************************************************************************************
    'Description:  This event handles the closing of the Human Resources menu.
    'Parameters:   sender* = object that fired event, e* = event arguments
    'Returns:      *None
    'Modification History:
    'Date           Reason
    '11/28/06       Rewrite event.
    '************************************************************************************************
    Private Sub frmHrMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing the HR menu brings the master menu forward again, found by the Name of the
        ' frmSuMasterMenu instance; the Boolean that ShowLoadedForm returns is not used here.
        ShowLoadedForm(frmSuMasterMenu.Name)
    End Sub

#End Region

#Region "Form Menu Events"

    '************************************************************************************************
    'Description:  This event handles all the menu actions from within the maintenance menu.
    'Parameters:   ToolKey = Name of the menu action.
    'Returns:      *None
    'Modification History:
    'Date       Reason
    '11/29/06   Exception handling.
    '************************************************************************************************
    Protected Overrides Sub MaintenanceOpts(ByVal ToolKey As String)
        Try
            ' Starts as Nothing and is set only in a branch that finds no open instance, so after
            ' an open form is reused the value handed to ShowForm is still Nothing.
            Dim frmNew As frmMaint = Nothing

            ' Each branch pairs a Tools key with an SU.Forms name; a True from ShowLoadedForm is
            ' taken to mean the form is already open and now shown, so no second copy is built.
            Select Case ToolKey
                Case frmMenuParent.Tools.BenefitTypes.ToString
                    If Not ShowLoadedForm(SU.Forms.HrBenefitTypes.ToString) Then
                        frmNew = New frmHrBenefitTypes()
                    End If
                Case frmMenuParent.Tools.Benefits.ToString
                    If Not ShowLoadedForm(SU.Forms.HrBenefits.ToString) Then
                        frmNew = New frmHrBenefits()
                    End If
                Case frmMenuParent.Tools.Buildings.ToString
                    If Not ShowLoadedForm(SU.Forms.HrBuildings.ToString) Then
                        frmNew = New frmHrBuildings()
                    End If
                Case frmMenuParent.Tools.CheckLists.ToString
                    If Not ShowLoadedForm(SU.Forms.HrCheckLists.ToString) Then
                        frmNew = New frmHrCheckLists()
                    End If
                Case frmMenuParent.Tools.CertificateTypes.ToString
                    If Not ShowLoadedForm(SU.Forms.HrCertificateTypes.ToString) Then
                        frmNew = New frmHrCertificateTypes()
                    End If
                Case frmMenuParent.Tools.Courses.ToString
                    ' The key, the form name and the class do not always share a stem (Courses
                    ' opens frmHrCourseTypes under HrCourseTypes), so a new entry needs all three
                    ' kept in step with ChildFormVisible.
                    If Not ShowLoadedForm(SU.Forms.HrCourseTypes.ToString) Then
                        frmNew = New frmHrCourseTypes()
                    End If
                Case frmMenuParent.Tools.CustomFields.ToString
                    If Not ShowLoadedForm(SU.Forms.HrCustomFields.ToString) Then
                        frmNew = New frmHrCustomFields()
                    End If
                Case frmMenuParent.Tools.Departments.ToString
                    If Not ShowLoadedForm(SU.Forms.HrDepartments.ToString) Then
                        frmNew = New frmHrDepartments()
                    End If
                Case frmMenuParent.Tools.Employees.ToString
                    ' AndAlso stops after the first True, so the Payroll check runs only when no
                    ' HR employee form is open; if HR is closed but Payroll_Employees is open,
                    ' that second call shows it and no new form is made.
                    If Not ShowLoadedForm(SU.Forms.HrEmployees.ToString) _
                        AndAlso Not ShowLoadedForm(SU.Forms.Payroll_Employees.ToString) Then
                        frmNew = New frmHrEmployees()
                        ' Module is set before ShowForm runs, so the employee form is told it was
                        ' opened from HR.
                        frmNew.Module = SU.LookUpValues.Modules.HR
                    End If
                Case frmMenuParent.Tools.EmployerHistory.ToString
                    If Not ShowLoadedForm(SU.Forms.HrEmployerHistory.ToString) Then
                        frmNew = New frmHrEmployerHistory()
                    End If
                Case frmMenuParent.Tools.EvaluationRatings.ToString
                    If Not ShowLoadedForm(SU.Forms.HrEvaluationRatings.ToString) Then
                        frmNew = New frmHrEvaluationRatings()
                    End If
                Case frmMenuParent.Tools.Endorsements.ToString
                    If Not ShowLoadedForm(SU.Forms.HrEndorsementTypes.ToString) Then
                        frmNew = New frmHrEndorsementTypes()
                    End If
                Case frmMenuParent.Tools.EvaluationTypes.ToString
                    If Not ShowLoadedForm(SU.Forms.HrEvaluationTypes.ToString) Then
                        frmNew = New frmHrEvaluationTypes()
                    End If
                Case frmMenuParent.Tools.GradeLevels.ToString
                    If Not ShowLoadedForm(SU.Forms.HrGradeLevels.ToString) Then
                        frmNew = New frmHrGradeLevels()
                    End If
                Case frmMenuParent.Tools.NegotiationLanes.ToString
                    If Not ShowLoadedForm(SU.Forms.HrNegotiationLanes.ToString) Then
                        frmNew = New frmHrNegotiationLanes()
                    End If
                Case frmMenuParent.Tools.Positions.ToString
                    If Not ShowLoadedForm(SU.Forms.HrPositions.ToString) Then
                        frmNew = New frmHrPositions()
                    End If
                Case frmMenuParent.Tools.PositionTitles.ToString
                    If Not ShowLoadedForm(SU.Forms.HrPositionTitles.ToString) Then
                        ' PositionTitles opens frmHrPositionTypes and Schools below opens
                        ' frmHrSchoolTypes, while the loaded-form checks use the HrPositionTitles
                        ' and HrSchools names.
                        frmNew = New frmHrPositionTypes()
                    End If
                Case frmMenuParent.Tools.Schools.ToString
                    If Not ShowLoadedForm(SU.Forms.HrSchools.ToString) Then
                        frmNew = New frmHrSchoolTypes()
                    End If
                Case frmMenuParent.Tools.SickBanks.ToString
                    If Not ShowLoadedForm(SU.Forms.HrSickBanks.ToString) Then
                        frmNew = New frmHrSickBanks()
                    End If
                Case frmMenuParent.Tools.Sites.ToString
                    If Not ShowLoadedForm(SU.Forms.HrSites.ToString) Then
                        frmNew = New frmHrSites()
                    End If
                Case frmMenuParent.Tools.SystemFile.ToString
                    If Not ShowLoadedForm(SU.Forms.HrSystem.ToString) Then
                        frmNew = New frmHrSystem()
                    End If
                Case frmMenuParent.Tools.Training.ToString
                    If Not ShowLoadedForm(SU.Forms.HrTraining.ToString) Then
                        frmNew = New frmHrTrainingTypes()
                    End If
                Case Else
                    ' A key this menu does not handle leaves the method here, before ShowForm is
                    ' reached.
                    Return
            End Select

            ' Receives the form built above, or Nothing when an open instance was reused.
            ShowForm(frmNew)
        Catch ex As Exception
            ' GetCurrentMethod.ToString gives the full signature text, such as the return type and
            ' parameter types, while the other handlers in this file log only the method Name.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.ToString, "")
        End Try
    End Sub

    '************************************************************************************************
    'Description:  This event handles all the menu actions from within the options menu.
    'Parameters:   ToolKey = Name of the menu action.
    'Returns:      *None
    'Modification History:
    'Date       Reason
    '11/29/06   Exception Handling
    '************************************************************************************************
    Protected Overrides Sub Options(ByVal ToolKey As String)
        Try
            ' Uses the same reuse-or-create pattern as MaintenanceOpts, for the Options menu.
            Dim frmNew As frmMaint = Nothing

            Select Case ToolKey
                Case frmMenuParent.Tools.CheckListInstances.ToString
                    If Not ShowLoadedForm(SU.Forms.HrCheckListInstances.ToString) Then
                        frmNew = New frmHrCheckListInstances()
                    End If
                Case frmMenuParent.Tools.EEO5Report.ToString
                    If Not ShowLoadedForm(SU.Forms.HrEEO5Report.ToString) Then
                        frmNew = New frmHrEEO5Report()
                    End If
                Case frmMenuParent.Tools.SelectEmployeesForEmail.ToString
                    ' The email selection tool opens the form registered under HrSelect.
                    If Not ShowLoadedForm(SU.Forms.HrSelect.ToString) Then
                        frmNew = New frmHrSelect()
                    End If
                Case frmMenuParent.Tools.SickBankDeposits.ToString
                    If Not ShowLoadedForm(SU.Forms.HrSickBankDeposits.ToString) Then
                        frmNew = New frmHrSickBankDeposits()
                    End If
                Case frmMenuParent.Tools.SickBankWithdrawals.ToString
                    If Not ShowLoadedForm(SU.Forms.HrSickBankWithdrawals.ToString) Then
                        frmNew = New frmHrSickBankWithdrawals()
                    End If
                Case frmMenuParent.Tools.TrainingEventsClasses.ToString
                    If Not ShowLoadedForm(SU.Forms.HrTrainingEvents.ToString) Then
                        frmNew = New frmHrTrainingEvents()
                    End If
                Case Else
                    ' An unhandled key returns here, so ShowForm is not called.
                    Return
            End Select

            ShowForm(frmNew)
        Catch ex As Exception
            ' A failure while building or showing a form is logged and not rethrown, so the menu
            ' stays usable.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '************************************************************************************************
    'Description:  This event handles all the Tool object visibility from within the menu.
    'Parameters:   FormName = Name of the current form.
    '              OptionVisible = Whether the form is visible or not.
    'Returns:      OptionVisible, or False when the form does not belong to this menu.
    '************************************************************************************************
    Protected Overrides Function ChildFormVisible(ByVal FormName As String, _
                                                  ByVal OptionVisible As Boolean) As Boolean
        ' A child form is passed in by name. Its tool is shown or hidden through ToolShow,
        ' together with one parent menu (Maintenance or Options) and sometimes a second submenu
        ' key, and OptionVisible is passed through unchanged.
        Try
            Select Case FormName
                Case SU.Forms.HrBenefitTypes.ToString
                    ' The four-key call names the tool, then the top menu, then the submenu; the
                    ' three-key calls used below name only the tool and the top menu.
                    ToolShow(barMenu, frmMenuParent.Tools.BenefitTypes.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.BenefitMenu.ToString, OptionVisible)


                Case SU.Forms.HrBenefits.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Benefits.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.BenefitMenu.ToString, OptionVisible)

                Case SU.Forms.HrBuildings.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Buildings.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.PositionMenu.ToString, OptionVisible)

                    ' Buildings also makes the TrainingMenu submenu visible when it shows, even
                    ' though its own tool sits under PositionMenu. When OptionVisible is False,
                    ' this branch leaves TrainingMenu as it is.
                    If OptionVisible Then
                        barMenu.Tools(frmMenuParent.Tools.TrainingMenu.ToString).SharedProps.Visible = True
                    End If

                Case SU.Forms.HrCheckLists.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.CheckLists.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.HrCertificateTypes.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.CertificateTypes.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.Certification.ToString, OptionVisible)

                Case SU.Forms.HrCourseTypes.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Courses.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.Education.ToString, OptionVisible)

                Case SU.Forms.HrCustomFields.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.CustomFields.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.HrDepartments.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Departments.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.PositionMenu.ToString, OptionVisible)

                Case SU.Forms.HrEmployees.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Employees.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.HrEmployerHistory.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.EmployerHistory.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.HrEvaluationRatings.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.EvaluationRatings.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.Evaluations.ToString, OptionVisible)

                Case SU.Forms.HrEndorsementTypes.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Endorsements.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.Certification.ToString, OptionVisible)

                Case SU.Forms.HrEvaluationTypes.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.EvaluationTypes.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.Evaluations.ToString, OptionVisible)

                Case SU.Forms.HrGradeLevels.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.GradeLevels.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.Certification.ToString, OptionVisible)

                Case SU.Forms.HrNegotiationLanes.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.NegotiationLanes.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.HrPositions.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Positions.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.PositionMenu.ToString, OptionVisible)

                Case SU.Forms.HrPositionTitles.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.PositionTitles.ToString, _
                            frmMenuParent.Tools.Maintenance.ToString, _
                            frmMenuParent.Tools.PositionMenu.ToString, OptionVisible)

                Case SU.Forms.HrSchools.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Schools.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.Education.ToString, OptionVisible)

                Case SU.Forms.HrSickBanks.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.SickBanks.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.HrSites.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Sites.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.PositionMenu.ToString, OptionVisible)

                    ' Sites forces TrainingMenu visible on show in the same way as Buildings, and
                    ' also leaves it alone on hide.
                    If OptionVisible Then
                        barMenu.Tools(frmMenuParent.Tools.TrainingMenu.ToString).SharedProps.Visible = True
                    End If

                Case SU.Forms.HrSystem.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.SystemFile.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.HrTraining.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Training.ToString, _
                             frmMenuParent.Tools.Maintenance.ToString, _
                             frmMenuParent.Tools.TrainingMenu.ToString, OptionVisible)

                ' The forms from here down are listed under Options and not under Maintenance.
                Case SU.Forms.HrCheckListInstances.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.CheckListInstances.ToString, _
                             frmMenuParent.Tools.Options.ToString, OptionVisible)

                Case SU.Forms.HrSelect.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.SelectEmployeesForEmail.ToString, _
                             frmMenuParent.Tools.Options.ToString, OptionVisible)

                Case SU.Forms.HrSickBankDeposits.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.SickBankDeposits.ToString, _
                             frmMenuParent.Tools.Options.ToString, OptionVisible)

                Case SU.Forms.HrSickBankWithdrawals.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.SickBankWithdrawals.ToString, _
                             frmMenuParent.Tools.Options.ToString, OptionVisible)

                Case SU.Forms.HrTrainingEvents.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.TrainingEventsClasses.ToString, _
                             frmMenuParent.Tools.Options.ToString, OptionVisible)

                ' EEO5Report is matched so that it falls through to return OptionVisible, yet no
                ' tool is toggled for it.
                Case SU.Forms.HrEEO5Report.ToString
                    'This only appears on a certain screen.

                Case Else
                    ' Only names not listed above return False; every matched name, EEO5Report
                    ' included, returns OptionVisible.
                    Return False
            End Select
        Catch ex As Exception
            ' When ToolShow throws, the error is logged and the method still returns OptionVisible
            ' below.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' The caller gets back the same visibility it passed in for any form this menu recognises.
        Return OptionVisible
    End Function

#End Region

#Region "Alerts"

    '************************************************************************************************
    'Description:  This event handles adding items to the alerts spreadsheet.
    'Parameters:   LinksSpreadSheet = Spreadsheet holding the links, Row/Column = Next free cell.
    'Returns:      *None
    '************************************************************************************************
    Protected Overrides Sub AlertsLoad(ByVal LinksSpreadSheet As FarPoint.Win.Spread.FpSpread, _
                                       ByVal Row As Integer, ByVal Column As Integer)
        Try
            ' Runs the checklist-instance count procedure with @Employee_Key set to the current
            ' user's key, and gets back a single row.
            Dim drNotices As DataRow = _BusLayer.GetDataRow(SU.Procedures.Count.CheckListInstances.ToString, _
                            "@" & SU.Fields.Employee_Key.ToString, _
                            SystemSettings.CurrentUserKey)

            ' Column 0 of that row holds the count. A count of 0 adds no link, and so does a row
            ' that gives no value above 0 through IntegerValue.
            If EVDERELNumbers.IntegerValue(drNotices, 0) > 0 Then
                With LinksSpreadSheet.ActiveSheet
                    ' The link text goes into the next free cell that the caller passed in.
                    .Cells(Row, Column).Text = "View Checklist Instances"
                    ' This tag string has to match the "Checklist" case in LinkClick exactly,
                    ' apart from letter case, or clicking the link does nothing.
                    .Cells(Row, Column).Tag = "Checklist"
                    ' Row is ByVal, so this raises only the local copy handed to the base call;
                    ' with Row 3, the link goes in row 3 and the base class starts writing at row
                    ' 4.
                    Row += 1
                End With
            End If
        Catch ex As Exception
            'This function handles its own error logs.
        Finally
            ' Finally makes the base alerts load even when the count query throws. That exception
            ' is swallowed in the empty Catch, and Row is then left unchanged.
            MyBase.AlertsLoad(LinksSpreadSheet, Row, Column)
        End Try
    End Sub

    '************************************************************************************************
    'Description:  This event handles clicking the link.
    '************************************************************************************************
    Protected Overrides Sub LinkClick(ByVal LinkTag As String)
        ' Routes a clicked alert link by its Tag.
        Try
            Select Case LinkTag
                ' Only the "Checklist" tag is handled, and the selection that
                ' ChecklistSearchScreen returns is discarded; any other tag is ignored.
                Case "Checklist"
                    ' Any exception is swallowed by the empty Catch below, so a failed search does
                    ' not reach the caller.
                    ChecklistSearchScreen()
            End Select
        Catch ex As Exception
            'This function handles its own error logs.
        End Try
    End Sub

    '************************************************************************************************
    'Description:  This event handles show the overdue checklist tasks assigned to the user only.
    'Parameters:   *None
    'Returns:      The selection made in the search screen.
    '************************************************************************************************
    Protected Function ChecklistSearchScreen() As NortaNix.SearchSelection
        Try
            ' The Search object provides the dialog; SearchDataRow is read from it after the user
            ' chooses, so it is disposed only once that read is done.
            Dim srchMessage As New JalnoRen.Business.Search
            Dim selection As NortaNix.SearchSelection
            ' Filters are Complete equal to False, plus CurrentUser equal to this user's ID or
            ' null. The two user filters are joined with Or, so unassigned tasks also show.
            Dim colFilters() As NortaNix.ColumnFilter = {New NortaNix.ColumnFilter(SU.Fields.Complete.ToString, _
                            Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, False), _
                            New NortaNix.ColumnFilter(SU.Fields.CurrentUser.ToString, _
                            Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, _
                            SystemSettings.CurrentUserID, _
                            Infragistics.Win.UltraWinGrid.FilterLogicalOperator.Or), _
                            New NortaNix.ColumnFilter(SU.Fields.CurrentUser.ToString, _
                            Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, _
                            DBNull.Value, Infragistics.Win.UltraWinGrid.FilterLogicalOperator.Or)}

            ' Opens the search on the checklist-instances procedure with the filters above, keyed
            ' on CheckListInstanceTask_Key, and returns which kind of selection the user made.
            selection = srchMessage.SearchShow(SU.Procedures.Search.CheckListInstances.ToString, _
                            "Open Checklist Instance Tasks", Nothing, False, False, False, _
                            SU.Fields.CheckListInstanceTask_Key, "", Nothing, colFilters, _
                            Nothing, _BusLayer, Nothing, HelpNamespace, "", "")

            ' Only All, Multiple and Preview open the instances form; any other result, such as a
            ' cancel, skips straight to Dispose and is returned as it is.
            Select Case selection
                Case NortaNix.SearchSelection.All, NortaNix.SearchSelection.Multiple, _
                  NortaNix.SearchSelection.Preview
                    ' If an instances form is already open, it is brought forward and the new
                    ' choice is not applied to it.
                    If Not ShowLoadedForm(SU.Forms.HrCheckListInstances.ToString) Then
                        Dim frm As New frmHrCheckListInstances()
                        ' For All, no SearchDataRow is passed, so the form gets none; for Multiple
                        ' or Preview, the chosen row is handed over first.
                        If selection <> NortaNix.SearchSelection.All Then 'Show a filtered batch.
                            frm.SearchDataRow = srchMessage.SearchDataRow
                        End If
                        ' This form is shown with Show directly, not through ShowForm as the menu
                        ' handlers do.
                        frm.Show()
                    End If
            End Select

            ' Disposing after the copy into frm.SearchDataRow keeps the search object alive until
            ' its selection has been read.
            srchMessage.Dispose()

            ' The caller gets the raw selection, whether or not a form was opened.
            Return selection
        Catch ex As Exception
            ' After logging, the function ends with no Return, so Visual Basic hands back the
            ' default SearchSelection value.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

#End Region

End Class
