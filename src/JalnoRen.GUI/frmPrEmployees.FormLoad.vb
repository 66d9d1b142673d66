' Prepares the employee maintenance screen when it opens and when its data view is first shown,
' and fills in defaults for a new record. The Load handler links controls to partner controls
' through ValidationInformation, sets up grid grouping and the shared picture boxes, and reads the
' payroll last month end into mintCurrentFiscalYearEnd. It also shows the Illinois wage tab only
' when the customer's state is IL. FormLoadedDataView applies screen preferences and rights,
' closes the form when there is no usable tab, and then defers to the base class. Exceptions in
' both load steps are logged, not rethrown.
Option Compare Text
Option Strict On

Imports EVDEREL
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports SasBaseClasses
Imports JalnoRen.UpdateInformation
Imports System.Reflection
Imports NortaNix

#Region " Class Information "
''' <summary>
''' Employee maintenance screen
''' </summary>
#End Region
Partial Public Class frmPrEmployees
    Inherits frmPrMaint

    ''' <summary>
    ''' Declared WithEvents so handlers in the class can bind to these toolstrip items through
    ''' Handles clauses.
    ''' </summary>
    Protected WithEvents tsIllinoisEIS As System.Windows.Forms.ToolStrip
    Protected WithEvents tsbIllinoisEISCopyToPayCodes As System.Windows.Forms.ToolStripButton
    Protected WithEvents tsbIllinoisEISCopyToPPE As System.Windows.Forms.ToolStripButton

#Region " Data Events "
    Private Sub frmPrEmployees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips all setup when the designer hosts the form, because the steps below read from the
        ' business layer and from resources.
        If Me.DesignMode Then Exit Sub

        Try
            SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EmployeesOnly", 0)}

            Dim dic As Dictionary(Of SU.Fields, SuControlParent)

#Region "Setup Screen"
            ' Country and state each point at the other, so either control can reach its partner's
            ' value.
            Me.txtCountry.ValidationInformation = Me.txtState
            Me.txtState.ValidationInformation = Me.txtCountry

            Me.txtLastName.ValidationInformation = Me.txtLegalBusinessName
            Me.txtLegalBusinessName.ValidationInformation = Me.txtLastName

            ' Binds the name/address tab to the business layer using that tab's own key.
            Me.SetBusinessLayer(Me.tpNameAddress, tpNameAddress.Tab.Key)

            ' A depth of 1 keeps the grid to its top band, so no child bands are shown.
            Me.grdBenefits.DisplayLayout.MaxBandDepth = 1
            Me.txtBirthDate.ValidationInformation = Me.txtAge

            'grids
            Me.grdDeductXref.GroupByInitialize("[value]", True, True)
            ' Group-by rows are built through the checkbox creation filter, and only one group-by
            ' row can be selected at a time.
            Me.grdDeductXref.CreationFilter = Me.chkDeductionsSelectedGroupBy
            Me.grdDeductXref.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.Single
            Me.grdDeductXref.ValidationInformation = "Deductions"

            Me.grdTaxesXref.GroupByInitialize("[value]", True, True)
            Me.grdTaxesXref.CreationFilter = Me.chkTaxesSelectedGroupBy
            Me.grdTaxesXref.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.Single

            Me.grdExpenseAccounts.ValidationInformation = Me.txtPayRate
            ' The Tag carries the field name as a string rather than the enum value.
            Me.grdExpenseAccounts.Tag = SU.Fields.ExpenseAcctSplitVariable.ToString

            Me.grdWagesXref.GroupByInitialize("[value]", True, True)
            Me.grdWagesXref.CreationFilter = Me.chkWagesSelectedGroupBy
            Me.grdWagesXref.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.Single
            Me.grdWages.GroupByInitialize("[value]", True, True)

            ' Each group of related controls shares one dictionary keyed by field, so every member
            ' can find its siblings. A new dictionary is made per group because keys such as
            ' EntryDate repeat across groups, and Add would throw on a duplicate key.
            dic = New Dictionary(Of SU.Fields, SuControlParent)
            dic.Add(SU.Fields.PayCodeKey, Me.txtPayCodeKey)
            dic.Add(SU.Fields.FiscalYearEnd, Me.txtFiscalYearEnd)
            Me.txtPayCodeKey.ValidationInformation = dic
            Me.txtFiscalYearEnd.ValidationInformation = dic

            Me.txtPackageKey.ValidationInformation = Me.txtFiscalYearEnd

            ' Without the position control module, the position employee key cannot be edited.
            If Not NortaNix.SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.PositionControl.ToString, True) Then
                ControlEditable(Me.txtPositionEmployeeKey, False, False, True)
            End If

            ' Leave type, start and end share one dictionary, so a date check can see the leave
            ' type as well.
            dic = New Dictionary(Of SU.Fields, SuControlParent)
            dic.Add(SU.Fields.LvTypeKey, Me.txtLeaveKey)
            dic.Add(SU.Fields.EntryDate, Me.txtLeaveStartDate)
            dic.Add(SU.Fields.EndDate, Me.txtLeaveEndDate)
            Me.txtLeaveKey.ValidationInformation = dic
            Me.txtLeaveStartDate.ValidationInformation = dic
            Me.txtLeaveEndDate.ValidationInformation = dic
            Me.grdLeaves.GroupByInitialize("[caption]: [value]", True, True)

            dic = New Dictionary(Of SU.Fields, SuControlParent)
            dic.Add(SU.Fields.LicenseIssueDate, Me.txtIssueDate)
            dic.Add(SU.Fields.LicenseRenewalDate, Me.txtRenewalDate)
            dic.Add(SU.Fields.LicenseExpirationDate, Me.txtExpirationDate)
            Me.txtIssueDate.ValidationInformation = dic
            Me.txtRenewalDate.ValidationInformation = dic
            Me.txtExpirationDate.ValidationInformation = dic

            dic = New Dictionary(Of SU.Fields, SuControlParent)
            dic.Add(SU.Fields.EntryDate, Me.txtDedEmpleeStartDate)
            dic.Add(SU.Fields.EndDate, Me.txtDedEmpleeEndDate)
            Me.txtDedEmpleeStartDate.ValidationInformation = dic
            Me.txtDedEmpleeEndDate.ValidationInformation = dic

            dic = New Dictionary(Of SU.Fields, SuControlParent)
            dic.Add(SU.Fields.EntryDate, Me.txtDedEmplrStartDate)
            dic.Add(SU.Fields.EndDate, Me.txtDedEmplrEndDate)
            Me.txtDedEmplrStartDate.ValidationInformation = dic
            Me.txtDedEmplrEndDate.ValidationInformation = dic

            dic = New Dictionary(Of SU.Fields, SuControlParent)
            dic.Add(SU.Fields.EntryDate, Me.txtDirDepStartDate)
            dic.Add(SU.Fields.EndDate, Me.txtDirDepEndDate)
            Me.txtDirDepStartDate.ValidationInformation = dic
            Me.txtDirDepEndDate.ValidationInformation = dic

            ' The FMLA dates form a simple two-way pair, without a dictionary.
            Me.txtFMLAStartDate.ValidationInformation = Me.txtFMLAEndDate
            Me.txtFMLAEndDate.ValidationInformation = Me.txtFMLAStartDate

            Me.txtPreviousClaimKey.ValidationInformation = Me.txtClaimNumber

            Me.grdWorkCompLostWork.ValidationInformation = Me.txtInjuryDateTime

            'Set the value to check for a minimum fiscal year end when inserting new fiscal year info
            mintCurrentFiscalYearEnd = EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SU.SystemFields.PR.LastMonthEnd.ToString, SU.LookUpValues.Modules.Payroll))

            Me.grdCertificateDetails.ValidationInformation = Me.txtCertState

            Me.grdContinuingEducation.DisplayLayout.MaxBandDepth = 1

            Me.grdDependents.DisplayLayout.MaxBandDepth = 1

            Me.grdPositions.DisplayLayout.MaxBandDepth = 1

            ' A one-way chain: room points at building and building points at site, unlike the
            ' symmetric date pairs.
            Me.txtBuildingKey.ValidationInformation = Me.txtSiteKey
            Me.txtRoomKey.ValidationInformation = Me.txtBuildingKey

            Me.txtVerificationSentDate.ValidationInformation = Me.txtVerificationReceivedDate
            Me.txtVerificationReceivedDate.ValidationInformation = Me.txtVerificationSentDate

            Me.txtEmpHistHireDate.ValidationInformation = Me.txtEmpHistTerminationDate
            Me.txtEmpHistTerminationDate.ValidationInformation = Me.txtEmpHistHireDate

#End Region

            'Picture Boxes
            Dim objPic As Bitmap

            objPic = My.Resources.hr
            ' White pixels become transparent, so the icon shows the panel colour behind it. The
            ' same bitmap serves both HR picture boxes.
            objPic.MakeTransparent(Color.White)
            Me.picSharedHr1.BackgroundImage = objPic
            Me.picSharedHr2.BackgroundImage = objPic

            objPic = My.Resources.pr
            objPic.MakeTransparent(Color.White)
            Me.picSharedPr.BackgroundImage = objPic

            ' Reads the current customer's row to decide which state-specific tabs apply.
            Dim dr As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.CustomerRead.ToString, "@Key", SystemSettings.CustomerKey)

            ' Option Compare Text makes this comparison case-insensitive, so a stored "il" also
            ' shows the tab. A missing or empty state hides it.
            Me.tpWageIllinois.Tab.Visible = EVDERELStrings.StringValue(dr, SU.Fields.State.ToString) = "IL"

        Catch ex As Exception
            ' An exception skips the remaining setup steps, but the form stays open.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Additional changes that are required to be made to the form when the form is initially loading
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.DesignMode Then Exit Sub
        Try
            ' Preferences run first because they decide which tabs are visible before the check
            ' below.
            ScreenPreferencesSetupScreen(Me.tcEmployees)

            ' Closes the form when the name/address tab is hidden or no tab is selected, since
            ' there is nothing to edit.
            If Not Me.tpNameAddress.Tab.Visible _
            Or Me.tcEmployees.SelectedTab Is Nothing Then
                Me.FormClose(False)     'There are no tabs - This is probably not the correct button setup for this form.  If this is causing a problem, then override and set the buttons correctly
                Exit Sub
            End If

            ' Applies the user's rights for the name/address tab, which drives the menu tools'
            ' visibility.
            Me.TabRights(Me.tpNameAddress.Tab)

            ' Each tool is enabled exactly when it is visible, so a hidden Save, Save and Clear or
            ' Delete also stays disabled.
            Me.barMenu.Tools(Tools.Save.ToString).SharedProps.Enabled = Me.barMenu.Tools(Tools.Save.ToString).SharedProps.Visible
            Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Enabled = Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible
            Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Enabled = Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible
            ' Options is only ever shown here, never hidden, and only for users without read-only
            ' rights.
            If Not Me.ReadOnlyRights Then Me.mainMenuBar.Tools(Tools.Options.ToString).SharedProps.Visible = True       '1717

            ' The base view setup runs after the rights and menu changes. The shared label and
            ' icons are then raised so they sit above the other controls.
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            Me.lblSharedAppliesTo.BringToFront()
            Me.picSharedHr1.BringToFront()
            Me.picSharedHr2.BringToFront()
            Me.picSharedPr.BringToFront()
            ' Puts focus on the form's top control once loading is complete.
            Me.TopControl.ControlFocus()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Additional before/after frmMaint events"

    ''' <summary>
    ''' set the default value for active to be checked on add new
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        ' The base runs first so the defaults below override whatever it sets.
        MyBase.AddNewAdditional(e)
        Me.chkActive.Checked = True
        Me.txtEmployeeStatus.TextBoxText = "Hired"

        Me.txtEntityRoles.TextBoxText = "Employee"

        ' Clears the changed flag after the defaults are filled, so a new record holding only
        ' defaults is not counted as edited.
        Me.dcMainDataControl.DataIsChanged = False

        ' Country is made editable and the state list is filtered to match it, so a state can be
        ' chosen for the new record.
        Me.txtCountry.Editable = True
        Me.StateFilters(Me.txtState, Me.txtCountry)
    End Sub

#End Region

End Class
