' Opens the lookup maintenance form that matches the field being edited, shows it as a modal
' dialog and sends the row the user picks back to a grid cell or an entry control. The grid path
' chooses a form by column key, then reads the dialog's SelectedDataRow into the ByRef row and
' hands it to the three-argument overload, which drops null or deleted rows before
' SearchDataRowReturned passes the row to the grid. The entry-control path chooses by
' DataFieldName and hands the result to the control's own SearchDataRowReturned. Some choices also
' depend on the form's Name or its Module. Option Compare Text makes the = and Select Case string
' tests here case-insensitive, but String.StartsWith calls stay case-sensitive.
Option Compare Text
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmMaint
    Inherits SasBaseClasses.SasBaseForm

#Region " DataControl "

#End Region

#Region " Search Screens "

    ''' <summary>
    ''' Search screens
    ''' </summary>
    Protected Overloads Sub SearchMaintenanceScreens(ByVal suGrid1 As SuGrid, ByRef dr As DataRow, ByVal selection As NortaNix.SearchSelection, ByVal cell As UltraGridCell)
        ' Any exception, such as a failed cast or conversion below, is logged through LogError and
        ' not rethrown, so the caller gets no dialog and no row change.
        Try
            Dim FormToSearch As frmMaint

            ' Stays Nothing when no Case matches, or when a branch such as ReceivedFromKey or
            ' CustomFieldsKey has no matching form name; the sub then exits with no dialog.
            FormToSearch = Nothing

            ' The column key is compared with the ToString names of SU.Fields members, so under
            ' Option Compare Text a key such as "benefitkey" still matches BenefitKey.
            Select Case cell.Column.Key
                Case SU.Fields.GLAccountGroupKey.ToString, SU.Fields.APAccountGroupKey.ToString
                    FormToSearch = New frmGLAccountGroups
                Case SU.Fields.BenefitKey.ToString
                    FormToSearch = New frmHrBenefits
                ' Employee benefit keys open the benefits form on its child table and pass it the
                ' data row behind this grid row.
                Case SU.Fields.EmployeeDependentBenefitsKey.ToString, SU.Fields.EmployeeBenefitsKey.ToString
                    FormToSearch = New frmHrBenefits

                    FormToSearch.SelectChildTable = True

                    ' Because dr is ByRef, the caller's variable now holds the grid's own DataRow.
                    ' If the row's ListObject is not a DataRowView, DirectCast throws and the
                    ' Catch logs it.
                    dr = DirectCast(cell.Row.ListObject, DataRowView).Row

                    ' selection is ByVal, so this change only steers the SearchDataRow assignment
                    ' further down in this call.
                    selection = SearchSelection.Row
                Case SU.Fields.BenefitTypeKey.ToString
                    FormToSearch = New frmHrBenefitTypes
                Case SU.Fields.BuildingKey.ToString
                    ' The form's own Name prefix picks the HR or the fixed-asset building form.
                    ' StartsWith is case-sensitive here, so "FRMHR..." would fall to the
                    ' fixed-asset form.
                    If Name.StartsWith("frmHr") Then
                        FormToSearch = New frmHrBuildings
                    Else
                        FormToSearch = New frmFaBuilding
                    End If
                Case SU.Fields.CertificateTypeKey.ToString
                    FormToSearch = New frmHrCertificateTypes
                Case SU.Fields.ChartOfAccountsKey.ToString, SU.Fields.ChartAccountsKey.ToString, SU.Fields.ChartOfAccountKey.ToString
                    FormToSearch = New frmGlChartOfAccounts
                Case SU.Fields.CheckingAccountKey.ToString, SU.Fields.PayrollCheckingAccountKey.ToString
                    ' Accounts Payable and Payroll get their own checking account forms, and every
                    ' other module falls back to the GL form.
                    Select Case [Module]
                        Case SU.LookUpValues.Modules.ACCOUNTS_PAYABLE
                            FormToSearch = New frmApCheckingAccounts
                        Case SU.LookUpValues.Modules.Payroll
                            FormToSearch = New frmPrCheckingAccounts
                        Case Else
                            FormToSearch = New frmGLCheckingAccounts
                    End Select
                Case SU.Fields.CostCenterKey.ToString, SU.Fields.APCostCenterKey.ToString
                    FormToSearch = New frmApCostCenters
                Case SU.Fields.CourseTypeKey.ToString
                    FormToSearch = New frmHrCourseTypes

                    FormToSearch.SelectChildTable = True
                Case SU.Fields.CourseType.ToString, SU.Fields.CourseName.ToString, SU.Fields.CourseTitle.ToString
                    FormToSearch = New frmHrCourseTypes
                Case SU.Fields.CustomFieldsKey.ToString, SU.Fields.FaCustomFieldsKey.ToString
                    ' Custom fields open a different form for the Maintenance forms and for the
                    ' Depreciation forms. Any other form name leaves FormToSearch as Nothing.
                    If Name = SU.Forms.Maintenance.ToString OrElse Name = SU.Forms.Maintenance1.ToString Then
                        ' The grid's DataGroup picks between the employee sort groups form and the
                        ' payroll custom fields form. Under Option Compare Text, "employment" also
                        ' matches.
                        If suGrid1.DataGroup = "Employment" Then
                            FormToSearch = New frmPrEmployeeSortGroups

                            FormToSearch.SelectChildTable = True

                            dr = DirectCast(cell.Row.ListObject, DataRowView).Row

                            selection = SearchSelection.Row
                        Else
                            FormToSearch = New frmPrCustomFields

                            FormToSearch.SelectChildTable = True
                            ' This branch passes a fixed BatchKey, while the Depreciation branch
                            ' below derives one from the grid.
                            FormToSearch.BatchKey = 14708

                            dr = DirectCast(cell.Row.ListObject, DataRowView).Row

                            selection = SearchSelection.Row
                        End If
                    ElseIf Name = SU.Forms.Depreciation.ToString OrElse Name = SU.Forms.Depreciation1.ToString Then
                        FormToSearch = New frmFaCustomFields

                        FormToSearch.SelectChildTable = True
                        ' The batch key comes from the grid's Tag, converted through
                        ' EVDEREL.EVDERELNumbers.IntegerValue.
                        FormToSearch.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(suGrid1.Tag)

                        dr = DirectCast(cell.Row.ListObject, DataRowView).Row

                        selection = SearchSelection.Row
                    End If
                Case SU.Fields.DepartmentKey.ToString
                    If Name.StartsWith("frmHr") Then
                        FormToSearch = New frmHrDepartments
                    Else
                        FormToSearch = New frmFaDepartments
                    End If
                Case SU.Fields.EndorsementTypeKey.ToString
                    FormToSearch = New frmHrEndorsementTypes

                    FormToSearch.SelectChildTable = True
                Case SU.Fields.EndorsmentTypeKey.ToString
                    FormToSearch = New frmHrEndorsementTypes
                Case SU.Fields.EmployerHistoryKey.ToString
                    FormToSearch = New frmHrEmployerHistory
                Case SU.Fields.ReceivedFromKey.ToString
                    ' The received-from lookup opens only on the cashiers receipts journal form.
                    ' On any other form nothing is shown.
                    Select Case Name
                        Case SU.Forms.CashiersReceiptsJournal.ToString
                            FormToSearch = New frmGlReceivedFrom
                    End Select
                Case SU.Fields.EvaluationTypeKey.ToString, SU.Fields.PerformanceEvaluationTypeKey.ToString, SU.Fields.PositionEvaluationTypeKey.ToString
                    FormToSearch = New frmHrEvaluationTypes
                Case SU.Fields.EvaluationRatingKey.ToString
                    FormToSearch = New frmHrEvaluationRatings
                    FormToSearch.SelectChildTable = True
                Case SU.Fields.PerformanceRatingKey.ToString
                    FormToSearch = New frmHrEvaluationRatings
                Case SU.Fields.GradeLevelsKey.ToString
                    FormToSearch = New frmHrGradeLevels
                Case SU.Fields.SickBankKey.ToString
                    If Name.StartsWith("frmHrSick") Then
                        FormToSearch = New frmHrSickBanks
                    Else
                        FormToSearch = New frmPrLeaveType
                    End If
                Case SU.Fields.PayRateKey.ToString
                    FormToSearch = New frmPrPayCodes
                Case SU.Fields.PositionKey.ToString
                    FormToSearch = New frmHrPositions
                Case SU.Fields.PositionTypeKey.ToString
                    FormToSearch = New frmHrPositionTypes

                    FormToSearch.SelectChildTable = True
                Case SU.Fields.PositionTypes.ToString
                    FormToSearch = New frmHrPositionTypes
                Case SU.Fields.ReferenceKey.ToString, SU.Fields.SourceReference.ToString
                    FormToSearch = New frmGlReferences
                    ' The caption comes from the row's ReferenceName text with any "..." removed,
                    ' so "Vendor..." becomes "Vendor".
                    FormToSearch.FormText = cell.Row.Cells(SU.Fields.ReferenceName.ToString).Text.Replace("...", "")
                    ' CInt throws if the SourceReferenceKey cell holds DBNull or text that is not
                    ' numeric, and the Catch then logs it with no dialog shown.
                    FormToSearch.BatchKey = CInt(cell.Row.Cells(SU.Fields.SourceReferenceKey.ToString).Value)
                Case SU.Fields.RoomKey.ToString
                    If Name.StartsWith("frmHr") Then
                        FormToSearch = New frmHrBuildings

                        FormToSearch.SelectChildTable = True
                    Else
                        FormToSearch = New frmFaRooms
                    End If
                Case SU.Fields.SchoolTypeKey.ToString
                    FormToSearch = New frmHrSchoolTypes

                    FormToSearch.SelectChildTable = True
                Case SU.Fields.SchoolType.ToString
                    FormToSearch = New frmHrSchoolTypes
                Case SU.Fields.ApShipToKey.ToString
                    FormToSearch = New frmApShipTo
                Case SU.Fields.SiteKey.ToString
                    If Name.StartsWith("frmHr") Then
                        FormToSearch = New frmHrSites
                    Else
                        FormToSearch = New frmFaSites
                    End If
                Case SU.Fields.TrainingTypeKey.ToString
                    FormToSearch = New frmHrTrainingTypes

                    FormToSearch.SelectChildTable = True
                Case SU.Fields.TrainingTypes.ToString
                    FormToSearch = New frmHrTrainingTypes
                Case SU.Fields.VendorGroupKey.ToString, SU.Fields.ApVendorGroupKey.ToString
                    FormToSearch = New frmApVendorGroups
            End Select

            ' An unmatched key ends the call here, so the block below always has a form.
            If FormToSearch Is Nothing Then
                Exit Sub
            End If

            If FormToSearch IsNot Nothing Then
                ' Only row-level searches preload the dialog with the current row. Other
                ' selections open it without one.
                If selection = SearchSelection.Row Then
                    FormToSearch.SearchDataRow = dr
                End If
                ' The dialog's SearchEditScreen flag is set before it is shown modally over this
                ' form.
                FormToSearch.SearchEditScreen = True
                FormToSearch.ShowDialog(Me)
                ' Reads the pick before disposing the dialog. It may be Nothing, which the next
                ' overload ignores.
                dr = FormToSearch.SelectedDataRow
                FormToSearch.Dispose()

                ' Resolves to the three-argument overload by its parameter count, so this is not a
                ' recursive call.
                SearchMaintenanceScreens(suGrid1, dr, cell)
            End If
        Catch ex As Exception
            ' The current method name is passed to LogError so the log shows where the failure
            ' happened.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Search datarow returned
    ''' </summary>
    Protected Overridable Overloads Sub SearchMaintenanceScreens(ByVal suGrid1 As SuGrid, ByRef dr As DataRow, ByVal cell As UltraGridCell)
        Try
            ' A cancelled dialog (Nothing) or a deleted row is dropped. Reading fields from a
            ' deleted DataRow would throw.
            If dr IsNot Nothing Then
                If dr.RowState <> DataRowState.Deleted Then
                    SearchDataRowReturned(suGrid1, cell, dr)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Set user selected data to the current grid row
    ''' </summary>
    Protected Overridable Sub SearchDataRowReturned(ByVal suGrid1 As SuGrid, ByVal cell As UltraGridCell, ByRef dr As DataRow)
        ' The grid itself applies the chosen row to the cell. Derived forms can override this to
        ' change how the row is applied.
        suGrid1.SearchMaintenanceReturned(cell, dr)
    End Sub

    ''' <summary>
    ''' Search screens
    ''' </summary>
    Protected Overloads Sub SearchMaintenanceScreens(ByVal suEntry1 As SuControlParent, ByRef dr As DataRow, ByVal selection As NortaNix.SearchSelection)
        Try
            Dim FormToSearch As frmMaint

            FormToSearch = Nothing

            ' DataFieldName is matched against SU.Fields members directly, with no ToString as in
            ' the grid overload.
            Select Case suEntry1.DataFieldName
                Case SU.Fields.GLAccountGroupKey, SU.Fields.APAccountGroupKey
                    FormToSearch = New frmGLAccountGroups
                Case SU.Fields.APCheckSetupKey, SU.Fields.APCheckSetupKey2
                    FormToSearch = New frmApCheckSetup
                    ' The check setup dialog is given a new AccountsPayable business layer before
                    ' it opens.
                    FormToSearch.BusLayer = New AccountsPayable
                Case SU.Fields.ChartAccountsKey, SU.Fields.ChartOfAccountKey
                    FormToSearch = New frmGlChartOfAccounts
                Case SU.Fields.NGBudgetBatch
                    FormToSearch = New frmNgBudgetBatch

                    ' For a top-level search, the budget batch form is opened with DontSearch set,
                    ' through a cast to its concrete type.
                    If selection = SearchSelection.TopLevel Then
                        CType(FormToSearch, frmNgBudgetBatch).DontSearch = True
                    End If
                Case SU.Fields.BenefitKey
                    FormToSearch = New frmHrBenefits
                Case SU.Fields.EmployeeBenefitsKey
                    ' If ShowLoadedForm returns True, no new form is made. FormToSearch stays
                    ' Nothing and the sub ends without touching the control.
                    If ShowLoadedForm(frmHrBenefits.Name) = False Then
                        FormToSearch = New frmHrBenefits

                        FormToSearch.SelectChildTable = True
                    End If
                Case SU.Fields.BenefitTypeKey
                    FormToSearch = New frmHrBenefitTypes
                Case SU.Fields.BuildingKey
                    ' Unlike the grid overload, this path chooses the fixed-asset or HR form by
                    ' Module, not by the form's Name.
                    If [Module] = SU.LookUpValues.Modules.FIXED_ASSETS Then
                        FormToSearch = New frmFaBuilding
                    Else
                        FormToSearch = New frmHrBuildings
                    End If
                Case SU.Fields.CertificateTypeKey
                    FormToSearch = New frmHrCertificateTypes
                Case SU.Fields.CheckListKey
                    FormToSearch = New frmHrCheckLists
                Case SU.Fields.PayrollCheckingAccountKey
                    Select Case [Module]
                        Case SU.LookUpValues.Modules.ACCOUNTS_PAYABLE
                            FormToSearch = New frmApCheckingAccounts
                        Case SU.LookUpValues.Modules.Payroll
                            FormToSearch = New frmPrCheckingAccounts
                        Case Else
                            FormToSearch = New frmGLCheckingAccounts
                    End Select
                Case SU.Fields.ClassKey
                    FormToSearch = New frmFaClasses
                Case SU.Fields.ConditionsKey
                    FormToSearch = New frmFaConditions
                Case SU.Fields.APCostCenterKey
                    FormToSearch = New frmApCostCenters
                Case SU.Fields.CourseTypeKey
                    FormToSearch = New frmHrCourseTypes
                    FormToSearch.SelectChildTable = True
                Case SU.Fields.CourseType
                    FormToSearch = New frmHrCourseTypes
                Case SU.Fields.DeductionsKey
                    FormToSearch = New frmPrDeductions
                Case SU.Fields.DepartmentKey
                    If [Module] = SU.LookUpValues.Modules.FIXED_ASSETS Then
                        FormToSearch = New frmFaDepartments
                    Else
                        FormToSearch = New frmHrDepartments
                    End If
                Case SU.Fields.DisposalTypeKey
                    FormToSearch = New frmFaDisposalTypes
                Case SU.Fields.DirectDepositBankKey
                    Select Case [Module]
                        Case SU.LookUpValues.Modules.ACCOUNTS_PAYABLE
                            FormToSearch = New frmApDirectDepositBanks
                        Case SU.LookUpValues.Modules.Payroll
                            FormToSearch = New frmPrDirectDepositBanks
                        Case Else
                            FormToSearch = New frmGlDirectDepositBanks
                    End Select
                Case SU.Fields.ApDirectDepositDebitRecordidKey
                    Select Case [Module]
                        Case SU.LookUpValues.Modules.ACCOUNTS_PAYABLE
                            FormToSearch = New frmApDirectDepositDebitRecords
                        Case SU.LookUpValues.Modules.Payroll
                            FormToSearch = New frmPrDirectDepositDebitRecords
                        Case Else
                            FormToSearch = New frmGlDirectDepositDebitRecords
                    End Select
                Case SU.Fields.EndorsmentTypeKey
                    FormToSearch = New frmHrEndorsementTypes
                Case SU.Fields.EndorsementTypeKey
                    FormToSearch = New frmHrEndorsementTypes

                    FormToSearch.SelectChildTable = True
                ' Outside the cashiers receipts journal, the row is handed straight to the control
                ' and no dialog opens.
                Case SU.Fields.ReceivedFromKey
                    Select Case Name
                        Case SU.Forms.CashiersReceiptsJournal.ToString
                            FormToSearch = New frmGlReceivedFrom
                        Case Else
                            suEntry1.SearchDataRow = dr
                            Exit Sub
                    End Select
                Case SU.Fields.EmployeeKey
                    FormToSearch = New frmPrEmployees
                Case SU.Fields.EmployerHistoryKey
                    FormToSearch = New frmHrEmployerHistory
                Case SU.Fields.GradeLevelsKey
                    FormToSearch = New frmHrGradeLevels
                Case SU.Fields.SickBankKey
                    If Name.StartsWith("frmHrSick") Then
                        FormToSearch = New frmHrSickBanks
                    Else
                        FormToSearch = New frmPrLeaveType
                    End If
                Case SU.Fields.OwnersKey
                    FormToSearch = New frmFaOwners
                Case SU.Fields.PackageKey
                    FormToSearch = New frmNgPackage
                Case SU.Fields.PayRateKey
                    FormToSearch = New frmPrPayCodes
                Case SU.Fields.PayeeKey
                    FormToSearch = New frmPrPayees
                Case SU.Fields.PayGroupKey
                    FormToSearch = New frmPrPayGroups
                ' These supervisor and manager fields match but create no form. Because they
                ' match, Case Else is skipped too, so the control's SearchDataRow is left
                ' unchanged.
                Case SU.Fields.HiringManager, SU.Fields.Manager, SU.Fields.PerformanceSupervisorKey, SU.Fields.DisciplinarySupervisorKey, SU.Fields.DisciplinaryTrainerKey
                Case SU.Fields.PositionTypeKey
                    If ShowLoadedForm(frmHrPositionTypes.Name) = False Then
                        FormToSearch = New frmHrPositionTypes
                        FormToSearch.SelectChildTable = True
                    End If
                Case SU.Fields.PositionTypes
                    If ShowLoadedForm(frmHrPositionTypes.Name) = False Then
                        FormToSearch = New frmHrPositionTypes
                    End If
                Case SU.Fields.SourceReference
                    FormToSearch = New frmGlReferences
                    ' The caption is the control's label without "Old " or "New ", so "Old Source
                    ' Reference" becomes "Source Reference".
                    FormToSearch.FormText = suEntry1.LabelText.Replace("Old ", "").Replace("New ", "")
                    ' CInt throws if ValidationInformation is not numeric, and the exception is
                    ' logged.
                    FormToSearch.BatchKey = CInt(suEntry1.ValidationInformation)
                Case SU.Fields.RoomKey
                    If [Module] = SU.LookUpValues.Modules.FIXED_ASSETS Then
                        FormToSearch = New frmFaRooms
                    Else
                        FormToSearch = New frmHrBuildings

                        FormToSearch.SelectChildTable = True
                    End If
                Case SU.Fields.SchoolTypeKey
                    If ShowLoadedForm(frmHrSchoolTypes.Name) = False Then
                        FormToSearch = New frmHrSchoolTypes

                        FormToSearch.SelectChildTable = True
                    End If
                Case SU.Fields.SchoolType
                    FormToSearch = New frmHrSchoolTypes
                Case SU.Fields.ApShipToKey
                    FormToSearch = New frmApShipTo
                Case SU.Fields.SiteKey
                    If [Module] = SU.LookUpValues.Modules.FIXED_ASSETS Then
                        FormToSearch = New frmFaSites
                    Else
                        FormToSearch = New frmHrSites
                    End If
                Case SU.Fields.SubClassesKey
                    FormToSearch = New frmFaSubClasses
                Case SU.Fields.TaxesKey
                    FormToSearch = New frmPrTaxes
                Case SU.Fields.TrainingEventsKey
                    FormToSearch = New frmHrTrainingEvents
                Case SU.Fields.TrainingTypeKey
                    FormToSearch = New frmHrTrainingTypes

                    FormToSearch.SelectChildTable = True
                Case SU.Fields.TrainingTypes
                    FormToSearch = New frmHrTrainingTypes
                Case SU.Fields.ApVendorKey, SU.Fields.VendorKey
                    FormToSearch = New frmApVendors
                Case SU.Fields.APVendorGroupKey, SU.Fields.VendorGroupKey
                    FormToSearch = New frmApVendorGroups
                Case SU.Fields.WArsCompKey
                    FormToSearch = New frmPrWorkersComp
                ' Any field not listed only passes the incoming row to the control's SearchDataRow
                ' and opens nothing.
                Case Else
                    suEntry1.SearchDataRow = dr
                    Exit Sub
            End Select

            If FormToSearch IsNot Nothing Then
                FormToSearch.SearchEditScreen = True

                ' As in the grid path, only row-level searches preload the dialog with dr.
                If selection = SearchSelection.Row Then
                    FormToSearch.SearchDataRow = dr
                End If

                FormToSearch.ShowDialog(Me)

                ' The test reads the dialog's SearchDataRow, but the row passed on is its
                ' SelectedDataRow, which may still be Nothing. No deleted-row check is made on
                ' this path.
                If FormToSearch.SearchDataRow IsNot Nothing Then
                    SearchDataRowReturned(suEntry1, FormToSearch.SelectedDataRow)
                End If
                ' The dialog is disposed only after its selection has been read.
                FormToSearch.Dispose()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Return the selected data row to the entry control
    ''' </summary>
    Protected Overridable Sub SearchDataRowReturned(ByVal suEntry1 As SuControlParent, ByVal SelectedDataRow As DataRow)
        Try
            ' The control applies the selected row itself. Derived forms can override this hook.
            suEntry1.SearchDataRowReturned(SelectedDataRow, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Support Routines "

    ''' <summary>
    ''' Search for selected records
    ''' </summary>
    Protected Overridable Sub MainSearch()
        ' A search started while the form is closing is ignored.
        If FormIsClosing = True Then
            Exit Sub
        End If

        ' The prior busy state is recorded so a nested call does not clear a busy indicator that
        ' its caller set.
        Dim FormWasBusy As Boolean = FormIsBusy()

        Try
            FormBusy(True, "Search loading...")

            ' The main data control runs the actual search while the busy message is shown.
            dcMainDataControl.Search()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears busy only when this call turned it on. If the caller had already set busy,
            ' FormWasBusy is True and the form stays busy. With And, FormIsBusy() is evaluated
            ' even when the first test is False.
            If FormWasBusy = False And FormIsBusy() = True Then
                FormBusy(False, "")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Get child control bound to a specific field
    ''' </summary>
    Protected Overridable Function GetControl(ParentControl As Control, FieldName As String) As Control
        ' Depth-first search in Controls order that returns the first match, or Nothing when no
        ' control is bound to FieldName.
        Dim ctl As Control

        For Each ctlChild As Control In ParentControl.Controls
            ' A control that implements ISasControls is only tested and never searched inside.
            ' Only non-bound containers are searched recursively.
            If TypeOf (ctlChild) Is Interfaces.ISasControls _
            Then
                ' The field name comparison is case-insensitive under Option Compare Text, so
                ' "sitekey" matches SiteKey.
                If DirectCast(ctlChild, Interfaces.ISasControls).DataFieldName.ToString = FieldName Then
                    Return ctlChild
                End If
            ElseIf ctlChild.HasChildren Then
                ' The nested result is returned only if it was found. Otherwise the loop goes on
                ' to the next sibling.
                ctl = GetControl(ctlChild, FieldName)
                If ctl IsNot Nothing Then
                    Return ctl
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Setup parameters for ScreenPreferences/ScreenSettings
    ''' </summary>
    Protected Overridable Function ScreenPreferencesParameters(ByVal Header As Boolean) As SqlParameter()
        Try
            ' The VB upper bound 2 gives three slots, one for each parameter named below.
            Dim parms(2) As SqlParameter

            ' The current user and this form's FormKey identify the preference record. Header
            ' chooses which kind of preference record to read.
            parms(0) = New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
            parms(1) = New SqlParameter("@FormKey", FormKey)
            parms(2) = New SqlParameter("@Header", Header)

            Return parms
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Callers get Nothing instead of an exception when building the parameters fails, so
            ' they must check the result before using it.
            Return Nothing
        End Try
    End Function

#End Region

End Class
