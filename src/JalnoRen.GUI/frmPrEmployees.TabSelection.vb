' Customizes the employee maintenance form's toolbar and tabs on top of the frmPrMaint base
' behaviour. It builds the screen-preference query parameters for this user and form, and shows
' import menu items according to Human Resources and Payroll permissions. It also records rights
' for the federal ID and active controls, and connects each tab's data control to a business layer
' the first time that tab is selected. When a tab has changed, toolbar buttons are shown or
' hidden, Enabled is set to match visibility, the base handler runs and the changed-data flag is
' cleared. Option Compare Text makes the tab-key and control-name comparisons below
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class frmPrEmployees
    Inherits frmPrMaint

    ''' <summary>
    ''' Returns three parameters: the current user key, this form's key and the caller's Header
    ''' flag. If building them throws, the error is logged and Nothing is returned, so callers must
    ''' handle a Nothing array.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesParameters(ByVal Header As Boolean) As SqlParameter()
        Dim params As SqlParameter()

        Try
            ' A VB array bound is the upper index, so (2) gives the three slots 0 to 2 filled
            ' below.
            params = New SqlParameter(2) {}
            params(0) = New SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey)
            params(1) = New SqlParameter("@FormKey", SU.Forms.HREmployees)
            params(2) = New SqlParameter("@Header", Header)
        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return Nothing
        End Try

        Return params

    End Function

    ''' <summary>
    ''' Only the imports manager child form is handled here. Every other name is passed to the base
    ''' class, and Exit Sub skips the Options logic at the end. When OptionVisible is False, only
    ''' the top-level ImportMenu is hidden; its sub-items are left as they were.
    ''' </summary>
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)
        Dim prPermission As SU.LookUpValues.PermissionTypes
        Dim poPermission As SU.LookUpValues.PermissionTypes

        Try
            Select Case FormName
                Case SU.Forms.HRImportsManager.ToString()
                    barMenu.Tools(Tools.ImportMenu.ToString()).SharedProps.Visible = OptionVisible
                    If OptionVisible Then
                        ' Permissions are read per module for this form type and cast to
                        ' PermissionTypes. HR rights gate the HR-only imports, Payroll rights gate
                        ' the payroll-only imports, and either gates the shared ones.
                        prPermission = CType(SystemSettings.ModulePermission(SU.LookUpValues.Modules.HumanResources.ToString(), FormType.ToString()), SU.LookUpValues.PermissionTypes)
                        poPermission = CType(SystemSettings.ModulePermission(SU.LookUpValues.Modules.Payroll.ToString(), FormType.ToString()), SU.LookUpValues.PermissionTypes)
                        If prPermission = SU.LookUpValues.PermissionTypes.Full Then
                            barMenu.Tools(Tools.ImportCertifications.ToString()).SharedProps.Visible = OptionVisible
                            barMenu.Tools(Tools.ImportDemographics.ToString()).SharedProps.Visible = OptionVisible
                            barMenu.Tools(Tools.ImportDependents.ToString()).SharedProps.Visible = OptionVisible
                        End If
                        If poPermission = SU.LookUpValues.PermissionTypes.Full Then
                            barMenu.Tools(Tools.ImportContracts.ToString()).SharedProps.Visible = OptionVisible
                            barMenu.Tools(Tools.ImportDeductions.ToString()).SharedProps.Visible = OptionVisible
                            barMenu.Tools(Tools.ImportUnitPay.ToString()).SharedProps.Visible = OptionVisible
                        End If
                        ' Example: HR Full and Payroll not Full shows certifications,
                        ' demographics, dependents, custom fields, employment and name/address,
                        ' but not contracts, deductions or unit pay.
                        If poPermission = SU.LookUpValues.PermissionTypes.Full Or prPermission = SU.LookUpValues.PermissionTypes.Full Then
                            barMenu.Tools(Tools.ImportCustomFields.ToString()).SharedProps.Visible = OptionVisible
                            barMenu.Tools(Tools.ImportEmployment.ToString()).SharedProps.Visible = OptionVisible
                            barMenu.Tools(Tools.ImportNameAddress.ToString()).SharedProps.Visible = OptionVisible
                        End If
                    End If
                Case Else
                    MyBase.ChildFormVisible(FormName, OptionVisible)
                    Exit Sub
            End Select

            ' Reached only for the imports manager. Options is shown when it becomes visible and
            ' the form is not read-only; this code never hides it.
            If OptionVisible Then
                If Not ReadOnlyRights Then
                    barMenu.Tools(Tools.Options.ToString()).SharedProps.Visible = True
                End If
            End If
        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Stores the rights for the federal ID box in _SSRights and for the Active check box in
    ''' _ActiveRights, then always passes every control on to the base class last. Federal ID and
    ''' the Search tool are only ever made visible here, and only with Full rights. Active is
    ''' visible unless rights are Hide, and enabled only with Full. For example, ReadOnly shows it
    ''' disabled.
    ''' </summary>
    Protected Overrides Sub ControlRights(ByVal ctl As Control, ByVal Rights As SU.LookUpValues.PermissionTypes)
        Try
            If Not ctl Is Nothing AndAlso ctl.Name = txtFederalID.Name Then
                _SSRights = Rights
                If _SSRights = SU.LookUpValues.PermissionTypes.Full Then
                    txtFederalID.Visible = True
                    barMenu.Tools(Tools.[Search].ToString()).SharedProps.Visible = True
                End If
            ElseIf Not ctl Is Nothing AndAlso ctl.Name = chkActive.Name Then
                _ActiveRights = Rights
                chkActive.Visible = _ActiveRights <> SU.LookUpValues.PermissionTypes.Hide
                chkActive.Enabled = _ActiveRights = SU.LookUpValues.PermissionTypes.Full
            End If

            ' The base class runs after the special cases, so its handling applies on top of the
            ' settings made above.
            MyBase.ControlRights(ctl, Rights)
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets up each tab on first selection. A data control whose BusLayer is still Nothing has not
    ''' been wired yet, so setup happens once per tab for the life of the form. InDataEditEvents is
    ''' raised while the business layer is assigned and lowered afterwards. Some tabs use the form's
    ''' BusLayer, and others use mbusHumanResources, passed through the three-argument
    ''' SetBusinessLayer. Tabs with no case here, such as name/address, get no setup. The base
    ''' handler runs after the wiring.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Dim year As Integer

        Try
            Select Case e.Tab.Key
                Case tpBenefits.Tab.Key
                    If dcBenefits.BusLayer Is Nothing Then
                        dcBenefits.InDataEditEvents = True
                        dcBenefits.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpBenefits, tpBenefits.Tab.Key, mbusHumanResources)
                        dcBenefits.InDataEditEvents = False
                    End If
                Case tpCertification.Tab.Key
                    If dcCertificates.BusLayer Is Nothing Then
                        dcCertificates.InDataEditEvents = True
                        dcCertificates.BusLayer = mbusHumanResources
                        ' The endorsements control is bound together with certificates, and the
                        ' check on dcCertificates alone decides whether both are set up.
                        dcCertificateEndorsements.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpCertification, tpCertification.Tab.Key, mbusHumanResources)
                        dcCertificates.InDataEditEvents = False
                    End If
                Case tpCustomFields.Tab.Key
                    If dcCustomFields.BusLayer Is Nothing Then
                        dcCustomFields.InDataEditEvents = True
                        dcCustomFields.BusLayer = BusLayer
                        SetBusinessLayer(tpCustomFields, tpCustomFields.Tab.Key)
                        dcCustomFields.InDataEditEvents = False
                    End If
                Case tpDeductions.Tab.Key
                    If dcDeductions.BusLayer Is Nothing Then
                        dcDeductions.InDataEditEvents = True
                        dcDeductions.BusLayer = BusLayer
                        SetBusinessLayer(tpDeductions, tpDeductions.Tab.Key)
                        dcDeductions.InDataEditEvents = False
                    End If
                Case tpDemographics.Tab.Key
                    If dcDemographics.BusLayer Is Nothing Then
                        dcDemographics.InDataEditEvents = True
                        dcDemographics.BusLayer = BusLayer
                        SetBusinessLayer(tpDemographics, tpDemographics.Tab.Key)
                        ' Limits the driver's-license state/province lookup to rows whose country
                        ' key equals "US". It is added once, together with the tab's first
                        ' binding.
                        txtDriversLicenseStateProvinceKey.ColumnFilterAdd(SU.Fields.CountryKey.ToString(), Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "US")
                        dcDemographics.InDataEditEvents = False
                    End If
                Case tpDependents.Tab.Key
                    If dcDependents.BusLayer Is Nothing Then
                        dcDependents.InDataEditEvents = True
                        dcDependents.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpDependents, tpDependents.Tab.Key, mbusHumanResources)
                        dcDependents.InDataEditEvents = False
                    End If
                Case tpDirectDeposit.Tab.Key
                    If dcDirectDeposits.BusLayer Is Nothing Then
                        dcDirectDeposits.InDataEditEvents = True
                        dcDirectDeposits.BusLayer = BusLayer
                        SetBusinessLayer(tpDirectDeposit, tpDirectDeposit.Tab.Key)
                        dcDirectDeposits.InDataEditEvents = False
                    End If
                Case tpEducation.Tab.Key
                    If dcEducation.BusLayer Is Nothing Then
                        dcEducation.InDataEditEvents = True
                        dcEducation.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpEducation, tpEducation.Tab.Key, mbusHumanResources)
                        dcEducation.InDataEditEvents = False
                    End If
                Case tpEmployment.Tab.Key
                    If dcEmployment.BusLayer Is Nothing Then
                        dcEmployment.InDataEditEvents = True
                        dcEmployment.BusLayer = BusLayer
                        SetBusinessLayer(tpEmployment, tpEmployment.Tab.Key)
                        ' Loads the race lookup list into grdRace's extra dataset by searching
                        ' lookup list descriptions for Race.
                        grdRace.ExtraDataSet = BusLayer.GetDataSet(SU.Procedures.Search.LookupListDescriptions.ToString(), "@Description", SU.LookUpValues.LookUpListDescriptions.Race.ToString())
                        dcEmployment.InDataEditEvents = False
                    End If
                Case tpEmploymentHistory.Tab.Key
                    If dcEmploymentHistory.BusLayer Is Nothing Then
                        dcEmploymentHistory.InDataEditEvents = True
                        dcEmploymentHistory.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpEmploymentHistory, tpEmploymentHistory.Tab.Key, mbusHumanResources)
                        dcEmploymentHistory.InDataEditEvents = False
                    End If
                Case tpFMLA.Tab.Key
                    If dcFMLA.BusLayer Is Nothing Then
                        dcFMLA.InDataEditEvents = True
                        dcFMLA.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpFMLA, tpFMLA.Tab.Key, mbusHumanResources)
                        dcFMLA.InDataEditEvents = False
                    End If
                Case tpLeaves.Tab.Key
                    If dcLeaves.BusLayer Is Nothing Then
                        dcLeaves.InDataEditEvents = True
                        dcLeaves.BusLayer = BusLayer
                        SetBusinessLayer(tpLeaves, tpLeaves.Tab.Key)
                        ' Ties the leave start date and sequence number level fields to their text
                        ' boxes, so dcLeaves can identify a leave row from those controls.
                        dcLeaves.IdentityControl(SU.LevelsEmployee.DateStartedLeave) = txtLeaveStartDate
                        dcLeaves.IdentityControl(SU.LevelsEmployee.LeaveSequenceNumber) = txtLeaveKey
                        ' Reads the HR first-month-of-fiscal-year system value as an integer. It
                        ' is combined with mintCurrentFiscalYearEnd to set the default leave start
                        ' date to the first day of that fiscal year.
                        year = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SU.SystemFields.FirstMonthOfFiscalYearKey.ToString(), SU.LookUpValues.Modules.HumanResources))
                        txtLeaveStartDate.DefaultText = EVDEREL.EVDERELDates.FirstOfFiscalYear(year, mintCurrentFiscalYearEnd).ToShortDateString
                        dcLeaves.InDataEditEvents = False
                    End If
                Case tpMilitaryService.Tab.Key
                    If dcMilitaryService.BusLayer Is Nothing Then
                        dcMilitaryService.InDataEditEvents = True
                        dcMilitaryService.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpMilitaryService, tpMilitaryService.Tab.Key, mbusHumanResources)
                        dcMilitaryService.InDataEditEvents = False
                    End If
                Case tpPositions.Tab.Key
                    If dcPositions.BusLayer Is Nothing Then
                        dcPositions.InDataEditEvents = True
                        dcPositions.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpPositions, tpPositions.Tab.Key, mbusHumanResources)
                        dcPositions.InDataEditEvents = False
                    End If
                Case tpTaxes.Tab.Key
                    If dcTaxes.BusLayer Is Nothing Then
                        dcTaxes.InDataEditEvents = True
                        dcTaxes.BusLayer = BusLayer
                        SetBusinessLayer(tpTaxes, tpTaxes.Tab.Key)
                        ' Fills grdTaxFrequency's extra dataset from the lookup list descriptions
                        ' for tax frequency, in the same way as the race list.
                        grdTaxFrequency.ExtraDataSet = BusLayer.GetDataSet(SU.Procedures.Search.LookupListDescriptions.ToString(), "@Description", SU.LookUpValues.LookUpListDescriptions.TaxFrequency.ToString())
                        dcTaxes.InDataEditEvents = False
                    End If
                Case tpTraining.Tab.Key
                    If dcTraining.BusLayer Is Nothing Then
                        dcTraining.InDataEditEvents = True
                        dcTraining.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpTraining, tpTraining.Tab.Key, mbusHumanResources)
                        dcTraining.InDataEditEvents = False
                    End If
                Case tpWages.Tab.Key
                    If dcWages.BusLayer Is Nothing Then
                        dcWages.InDataEditEvents = True
                        dcWages.BusLayer = BusLayer
                        SetBusinessLayer(tpWages, tpWages.Tab.Key)
                        dcWages.InDataEditEvents = False
                        ' The default fiscal year end is set after InDataEditEvents is lowered,
                        ' unlike the defaults on the other tabs.
                        txtFiscalYearEnd.DefaultText = mintCurrentFiscalYearEnd.ToString()
                    End If
                Case tpWorkComp.Tab.Key
                    If dcWorkComp.BusLayer Is Nothing Then
                        dcWorkComp.InDataEditEvents = True
                        dcWorkComp.BusLayer = mbusHumanResources
                        SetBusinessLayer(tpWorkComp, tpWorkComp.Tab.Key, mbusHumanResources)
                        dcWorkComp.InDataEditEvents = False
                    End If
            End Select

            MyBase.SelectedTabChanging(sender, e)
        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Adjusts the toolbar for the tab now shown. Leaving Positions hides grdEvaluations. The
    ''' listed tabs hide New, SaveAndClear and Delete. Other tabs show New and PrintGrid, and show
    ''' SaveAndClear and Delete only when the form is not read-only. When e.Tab is Nothing, these
    ''' visibility changes are skipped, but the enabling and the base call below still run.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)

        Try
            If e.PreviousSelectedTab IsNot Nothing Then
                Select Case e.PreviousSelectedTab.Key
                    Case tpPositions.Tab.Key
                        grdEvaluations.Visible = False
                End Select
            End If

            If e.Tab IsNot Nothing Then
                Select Case e.Tab.Key
                    Case tpBenefits.Tab.Key, tpCustomFields.Tab.Key, tpDemographics.Tab.Key, tpDependents.Tab.Key, tpEmployment.Tab.Key, _
                            tpEducation.Tab.Key, tpMilitaryService.Tab.Key, tpPositions.Tab.Key
                        barMenu.Tools(Tools.[New].ToString()).SharedProps.Visible = False
                        barMenu.Tools(Tools.SaveAndClear.ToString()).SharedProps.Visible = False
                        barMenu.Tools(Tools.Delete.ToString()).SharedProps.Visible = False
                        ' PrintGrid stays available on these tabs except Demographics, which has
                        ' no grids listed in PrintGrid below.
                        barMenu.Tools(Tools.PrintGrid.ToString()).SharedProps.Visible = e.Tab.Key <> tpDemographics.Tab.Key
                    Case Else
                        barMenu.Tools(Tools.[New].ToString()).SharedProps.Visible = True
                        barMenu.Tools(Tools.SaveAndClear.ToString()).SharedProps.Visible = Not ReadOnlyRights
                        barMenu.Tools(Tools.Delete.ToString()).SharedProps.Visible = Not ReadOnlyRights
                        barMenu.Tools(Tools.PrintGrid.ToString()).SharedProps.Visible = True
                End Select
            End If

            If e.Tab IsNot Nothing Then
                Select Case e.Tab.Key
                    Case tpDeductions.Tab.Key
                        ' The deduction comments box is repositioned each time the Deductions tab
                        ' is entered, not only on first setup.
                        txtDeductionComments.FixPosition()
                End Select
            End If

            ' Brings the shared applies-to label and the HR and Payroll indicator pictures forward
            ' in z-order, so they stay above the controls of the newly shown tab.
            lblSharedAppliesTo.BringToFront()
            picSharedHr1.BringToFront()
            picSharedHr2.BringToFront()
            picSharedPr.BringToFront()

            ' Enabled is copied from Visible, so this must follow the visibility changes above.
            ' Save's visibility is not set in this file, so its Enabled state follows whatever set
            ' it earlier.
            barMenu.Tools(Tools.Save.ToString()).SharedProps.Enabled = barMenu.Tools(Tools.Save.ToString()).SharedProps.Visible
            barMenu.Tools(Tools.SaveAndClear.ToString()).SharedProps.Enabled = barMenu.Tools(Tools.SaveAndClear.ToString()).SharedProps.Visible
            barMenu.Tools(Tools.Delete.ToString()).SharedProps.Enabled = barMenu.Tools(Tools.Delete.ToString()).SharedProps.Visible
            MyBase.SelectedTabChanged(sender, e)
            ' DoEvents lets queued window messages run first, so any DataIsChanged set while they
            ' are handled is cleared by the next line, and the tab switch itself is not left
            ' marked as an edit.
            System.Windows.Forms.Application.DoEvents()
            dcMainDataControl.DataIsChanged = False
        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds nothing to the base class; tab rights are applied entirely by frmPrMaint.
    ''' </summary>
    Protected Overrides Sub TabRights(ByVal tab As Infragistics.Win.UltraWinTabControl.UltraTab)
        MyBase.TabRights(tab)
    End Sub

    ''' <summary>
    ''' Chooses the grids to print by matching the main data control's DataGroup against tab keys.
    ''' Array bounds are upper indexes, so (3) holds four grids. There is no Try block here, so
    ''' errors reach the caller.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim grd As SasControls.SuGrid() = Nothing

        Select Case dcMainDataControl.DataGroup
            Case tpBenefits.Tab.Key
                grd = New SasControls.SuGrid(2) {grdBenefits, grdBenefitPayments, grdCobraPayments}
            Case tpCertification.Tab.Key
                grd = New SasControls.SuGrid(1) {grdCertificates, grdCertificateDetails}
            Case tpCustomFields.Tab.Key
                grd = New SasControls.SuGrid(3) {grdCustomDates, grdCustomNumeric, grdCustomReferenced, grdCustomText}
            Case tpDeductions.Tab.Key
                grd = New SasControls.SuGrid(3) {grdDeductionList, grdDedEmpleeFreq, grdDedEmplrFreq, grdDeductXref}
            Case tpDependents.Tab.Key
                grd = New SasControls.SuGrid(1) {grdDependents, grdDependentsBenefits}
            Case tpDirectDeposit.Tab.Key
                grd = New SasControls.SuGrid(1) {grdDirectDeposits, grdDirectDepositAmounts}
            Case tpEducation.Tab.Key
                grd = New SasControls.SuGrid(1) {grdEducationHistory, grdContinuingEducation}
            Case tpEmployment.Tab.Key
                grd = New SasControls.SuGrid(2) {grdEmployeeDates, grdEmployeeSorts, grdRace}
            Case tpEmploymentHistory.Tab.Key
                grd = New SasControls.SuGrid(0) {grdEmploymentHistory}
            Case tpFMLA.Tab.Key
                grd = New SasControls.SuGrid(1) {grdFMLA, grdFmlaPayments}
            Case tpLeaves.Tab.Key
                grd = New SasControls.SuGrid(1) {grdLeaveDetail, grdLeaves}
            Case tpMilitaryService.Tab.Key
                grd = New SasControls.SuGrid(0) {grdMilitaryService}
            Case tpNameAddress.Tab.Key
                grd = New SasControls.SuGrid(0) {grdEmail}
            Case tpPositions.Tab.Key
                grd = New SasControls.SuGrid(1) {grdPositions, grdEvaluations}
            Case tpTaxes.Tab.Key
                grd = New SasControls.SuGrid(2) {grdTaxes, grdTaxFrequency, grdTaxesXref}
            Case tpTraining.Tab.Key
                grd = New SasControls.SuGrid(0) {grdTrainingEvents}
            Case tpWages.Tab.Key
                grd = New SasControls.SuGrid(2) {grdWages, grdExpenseAccounts, grdWagesXref}
            Case tpWorkComp.Tab.Key
                grd = New SasControls.SuGrid(3) {grdWorkCompInjuries, grdWorkCompLostWork, grdWorkCompPayments, grdWorkCompTreatments}
        End Select

        ' If DataGroup matches no case, for example the Demographics tab, grd is still Nothing
        ' when it is passed to the overload.
        PrintGrid(grd)
    End Sub

End Class
