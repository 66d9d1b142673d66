' Builds import specifications for each employee data area (deductions, demographics, dependents,
' employment, name and address) and runs a shared file import dialog for them. Each Import routine
' fills a new dsImport with one specification row and ordered field rows, then hands it to
' ImportShowForm. ImportShowForm shows the dialog modally, disposes it and calls
' FileImportComplete to refresh the search view and start a new record. The overridden FileImport
' hooks decide which screen controls take part and which are required. The file also links the
' country and state boxes, runs the tab screen preferences dialog and looks up controls by name.
Option Compare Text
Option Explicit On

Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports SU = NortaNix.SU
Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinTabControl
Imports NortaNix
Imports System.Data
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars


Partial Public Class frmPrEmployees
    Inherits frmPrMaint

#Region "Variables"
#End Region

#Region "Procedures"
#End Region

#Region "File Import"

    'FileImportAddRow function to add value
    Private Function ImportSpecificationFieldsAddRow(ByVal dsNew As dsImport, ByVal Required As Boolean, ByVal Tabindex As Integer, ByVal LabelText As String, ByVal EntryControl As SuControlParent) As dsImport.ImportSpecificationFieldsRow
        ' Builds one field row from a screen control, taking table, field, text field, name, edit
        ' type and length from the control. The last argument is Not (Editable And Enabled), so a
        ' control that is read-only or disabled gets True there.
        Return dsNew.ImportSpecificationFieldsAddRow(Required, EntryControl.DataTableName.ToString, EntryControl.DataFieldName.ToString, EntryControl.TextFieldName.ToString, LabelText, EntryControl.Name, EntryControl.EditType, Tabindex, EntryControl.MaxLength, "", Not (EntryControl.Editable And EntryControl.Enabled))
    End Function

    Private Sub ImportShowForm(ByVal dsImportSpecs As dsImport, ByVal ProcedureSelect As SU.Procedures.Select, ByVal EmptyDataSetParameters() As SqlParameter, ByVal ImportDataTableName As SU.Tables, ByVal ImportDataTableAdditional As String, ByVal e As ToolClickEventArgs, ByVal iBusLayer As IBusiness, ByVal HasEntityColumns As Boolean, ByVal ImportBatchDateRow As DataRow, ByVal ValidationInformation As Object)
        Dim frmImport As New frmSuFileImport
        frmImport.BusLayer = iBusLayer
        frmImport.Module = [Module]
        frmImport.HasEntityColumns = HasEntityColumns
        ' Turns the tool caption into the dialog title, e.g. "Import &&Deductions..." becomes
        ' "Import &Deductions".
        frmImport.FormText = e.Tool.CaptionResolved.Replace("...", "").Replace("&&", "&")
        With frmImport
            .SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@FormKey", Forms.HumanResources), New SqlClient.SqlParameter("@Import", True), New SqlClient.SqlParameter("@TableName", ImportDataTableName.ToString + ImportDataTableAdditional)}
        End With
        frmImport.BatchDataRow = ImportBatchDateRow
        frmImport.ImportDataset = dsImportSpecs
        ' The empty dataset comes from the form's own BusLayer, not from the iBusLayer argument,
        ' which only goes to the dialog.
        frmImport.EmptyDataSet = BusLayer.GetDataSet(ProcedureSelect.ToString, EmptyDataSetParameters)
        frmImport.ImportDataTableName = ImportDataTableName
        frmImport.AdditionalTableName = ImportDataTableAdditional
        ' Every caller in this file passes Nothing, so this step is skipped for them.
        If Not ValidationInformation Is Nothing Then
            frmImport.SetValidationInformation(ValidationInformation)
        End If

        ' Permissions are applied before the dialog is shown. ShowDialog blocks until the user
        ' closes it, then the form is disposed.
        SubFormPermission(frmImport)
        frmImport.ShowDialog(Me)
        frmImport.Dispose()

        'Reload information
        FileImportComplete()

    End Sub

    ''' <summary>
    ''' Called after every import dialog closes, whether or not anything was imported, because
    ''' ImportShowForm does not check the dialog result.
    ''' </summary>
    Protected Overrides Sub FileImportComplete()
        'This is used to complete any tasks after an import is completed
        Try
            ' Skipped while the form is closing so no refresh or new record runs against a form
            ' being torn down.
            If FormIsClosing = False Then
                'DataControl.DataGroupControl is used to rebind search not data
                dcMainDataControl.SearchDataViewRefresh()
                ' Starts a fresh record with the New tool key. The import routines' Finally blocks
                ' may then cancel it if the matching tab is active.
                RecordNew(Tools.[New].ToString)
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so the calling import routine still reaches its
            ' Finally block normally.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' No extra specification values are added for this form; the hook exists only to satisfy the
    ''' base class.
    ''' </summary>
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As JalnoRen.Business.dsImport, ByVal ToolKey As String)
        'Add here for additional values

    End Sub

    ''' <summary>
    ''' The ElseIf order matters: the first matching branch wins, and anything unmatched falls to
    ''' the base class. Key controls return False; each import routine adds employee identifiers
    ''' separately through ImportEmployeeIDFields.
    ''' </summary>
    Protected Overrides Function FileImportControls(ByVal ctl As JalnoRen.Interfaces.ISasControls) As Boolean
        If ctl Is txtFederalID Or ctl Is txtEntityID Or ctl Is txtLastName Or ctl Is txtFirstName Then
            'Field is Key
            Return False

        ElseIf ctl Is txtCountry Then   'Set in Validated procedure
            ' Enabled here because txtState's validated handler can lock the country box when a
            ' state is present.
            txtCountry.Enabled = True
            Return True

        ElseIf ctl Is chkWagesExpensed Then
            Return False

        ElseIf ctl Is chkActive Or ctl Is chkPayRateSameAsPrimaryPayCode Then
            'Display but not Editable
            ctl.Editable = True
            Return True

        ElseIf ctl.DataGroup = dcDeductions.DataGroup Then
            '*************************************************************
            'Check to see if a deduction needs more help...
            '*************************************************************
            ctl.Editable = True
            Return True

        ElseIf ctl Is txtDedEmplrBalance Then
            '*************************************************************
            'Tell view employer balance needs to be alterable as it works like
            'a rate table and gets set in tables.
            '*************************************************************
            ctl.Editable = True
            Return True
        ElseIf ctl Is txtPositionEmployeeKey Then
            Return False
        ElseIf ctl Is chkWebLinkW2Consent Then 'Not used
            Return False

        End If
        ' Controls not handled above keep the base class decision.
        Return MyBase.FileImportControls(ctl)
    End Function
    Protected Overrides Function FileImportControlRequired(ByVal ctl As JalnoRen.Interfaces.ISasControls) As Boolean
        With ctl
            Try
                ' Everything inside panEmployment is treated as not required. The cast throws for
                ' an ISasControls that is not a Control; that error is swallowed and the name
                ' checks below still run.
                If CType(ctl, Control).Parent Is panEmployment Then Return False
            Catch ex As Exception
            End Try
            ' Select Case True takes the first case whose expression is True. Option Compare Text
            ' makes these name comparisons case-insensitive.
            Select Case True
                Case .ControlName = txtEmployeeStatus.Name
                    'Employee Status is required but not used.  Default will need to be looked at for when employee turns active
                    Return False
                Case .ControlName = txtCheckDescription.Name, .ControlName = txtContractBalance.Name, .ControlName = txtRemainingPayments.Name, .ControlName = txtPayRate.Name, .ControlName = txtWagePayGroupKey.Name, .ControlName = txtWageCheckingAccountKey.Name, .ControlName = txtWageCheckingAccountKey.Name, .ControlName = txtCheckSequence.Name
                    Return False
            End Select

        End With
        Return MyBase.FileImportControlRequired(ctl)
    End Function

    ''' <summary>
    ''' Grid overload of the required check. The AddressKey column is never required;
    ''' ImportNameAddress remaps the email address field to AddressKey.
    ''' </summary>
    Protected Overrides Function FileImportControlRequired(ByVal grd As JalnoRen.SasControls.SuGrid, ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn) As Boolean
        Select Case True
            Case col.Key = Fields.AddressKey.ToString
                Return False
        End Select
        Return MyBase.FileImportControlRequired(grd, col)
    End Function

    Private Sub ImportDeductions(ByVal e As ToolClickEventArgs)
        Try
            'Create Dataset
            Dim dsDeductions As New dsImport
            'create empty dataset
            dsDeductions.ImportSpecificationsAddRow(Forms.HumanResources, True, "Deductions", Tables.DeductionsEmployees.ToString)
            'Add ID fields
            ImportEmployeeIDFields(dsDeductions, -5, "Employee ")
            'Add fields for Main and HSA tab
            FileImportFields(splDeductionTop.Panel1, dsDeductions, 0)
            'end with HSA and last tabindex
            Dim dvImportSpecifications As New DataView(dsDeductions.ImportSpecificationFields)

            ' Sorting descending means Item(0) is always the highest tab index so far. The view
            ' tracks rows added later, so re-reading Item(0) after each FileImportFields call
            ' picks up the new maximum. Item(0) needs at least one row present.
            dvImportSpecifications.Sort = dsImport.Fields.TabIndex.ToString & " Desc"
            ' If the main deductions panel ends at tab index 12, HSA fields start at 13.
            Dim TabIndex As Integer = EVDEREL.EVDERELNumbers.IntegerValue(dvImportSpecifications.Item(0).Row, dsImport.Fields.TabIndex.ToString) + 1
            FileImportFields(grpHSA, dsDeductions, TabIndex)
            ' Re-read after the HSA fields so the employer share field follows them.
            TabIndex = EVDEREL.EVDERELNumbers.IntegerValue(dvImportSpecifications.Item(0).Row, dsImport.Fields.TabIndex.ToString) + 1
            'Send Employer Share
            dsDeductions.ImportSpecificationFieldsAddRow(False, Tables.DeductionsEmployersHistory.ToString, Fields.AmountEmployer.ToString, "", "Employee/Employer Share", Fields.AmountEmployer.ToString, SasControls.EditTypes.Text, TabIndex, 0, "", False)

            'Add fields for Empployer tab
            FileImportFields(panDedEmplr, dsDeductions, TabIndex + 1)
            ' Re-read again so the three rate fields below take the next three indexes, TabIndex
            ' through TabIndex + 2.
            TabIndex = EVDEREL.EVDERELNumbers.IntegerValue(dvImportSpecifications.Item(0).Row, dsImport.Fields.TabIndex.ToString) + 1

            dsDeductions.ImportSpecificationFieldsAddRow(False, Tables.DeductionsRates.ToString, Fields.FrequencyID.ToString, "", "Deduction Frequency", Fields.FrequencyID.ToString, SasControls.EditTypes.Text, TabIndex, 0, "", False)
            dsDeductions.ImportSpecificationFieldsAddRow(False, Tables.DeductionsRates.ToString, Fields.Amount1.ToString, "", "Rate", Fields.Amount1.ToString, SasControls.EditTypes.Currency, TabIndex + 1, 0, "", False)
            dsDeductions.ImportSpecificationFieldsAddRow(False, Tables.DeductionsRates.ToString, Fields.RateTableID.ToString, "", "Rate Table", Fields.RateTableID.ToString, SasControls.EditTypes.Auto, TabIndex + 2, 0, "", False)

            'Add Fields to import dataset
            FormBusy(True, "Importing...")
            ' No suffix is given, so @TableName is just the DeductionsEmployees name. No extra
            ' select parameters are passed.
            ImportShowForm(dsDeductions, Procedures.Select.rhspPrEmployeesDeductionsImport, Nothing, Tables.DeductionsEmployees, "", e, BusLayer, True, BatchDataRow, Nothing)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' By this point ImportShowForm has already run FileImportComplete and its RecordNew.
            ' The record is cancelled only when the main data control is on the deductions tab.
            FormBusy(False, "")
            If dcMainDataControl.DataGroup = tpDeductions.Tab.Key Then
                RecordCancel()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Demographics import passes mbusHumanResources to the dialog instead of BusLayer.
    ''' </summary>
    Private Sub ImportDemographics(ByVal e As ToolClickEventArgs)
        Try
            'Create Dataset
            Dim dsDemographic As New dsImport

            'create empty dataset
            dsDemographic.ImportSpecificationsAddRow(Forms.HumanResources, True, "Demographics", Tables.EmployeesDemographics.ToString)
            ' The ID fields start at -5, below the 0 used for the panel fields that follow.
            ImportEmployeeIDFields(dsDemographic, -5)
            '*************************************************************
            'Balance screen
            '*************************************************************
            FileImportFields(panDemographics, dsDemographic, 0)
            FormBusy(True, "Importing...")
            ImportShowForm(dsDemographic, Procedures.Select.rhspPrEmployeesDemographicsImport, Nothing, Tables.EmployeesDemographics, "Demographics", e, mbusHumanResources, True, BatchDataRow, Nothing)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            'Must execute if we created a new row.
            FormBusy(False, "")
            If dcMainDataControl.DataGroup = tpDemographics.Tab.Key Then
                RecordCancel()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Dependent fields are listed by hand rather than read from screen controls.
    ''' </summary>
    Private Sub ImportDependents(ByVal e As ToolClickEventArgs)
        Try
            'Create Dataset
            Dim dsDependentsImportSpecifications As New dsImport

            ' The specification row names the dependents table directly.
            dsDependentsImportSpecifications.ImportSpecificationsAddRow(Forms.HumanResources, True, "Dependents", Tables.EmployeesDependents.ToString)
            ' The ID fields start at 0 here with an "Employee " label prefix. The hand-listed
            ' fields below use fixed tab indexes 5 through 14.
            ImportEmployeeIDFields(dsDependentsImportSpecifications, 0, "Employee ")

            '*************************************************************
            'Balance screen
            '*************************************************************
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(True, Tables.EmployeesDependents.ToString, "Dependent" + Fields.FirstName.ToString, Fields.Text.ToString, "Dependent First Name", "", SasControls.EditTypes.Text, 5, 30, "", False)
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesDependents.ToString, Fields.MiddleName.ToString, Fields.Text.ToString, "Dependent Middle Name", "", SasControls.EditTypes.Text, 6, 30, "", False)
            ' First name, last name, relationship and student are the required dependent fields.
            ' Name and federal ID fields get a "Dependent" prefix, e.g. DependentLastName, while
            ' the others keep the plain field name.
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(True, Tables.EmployeesDependents.ToString, "Dependent" + Fields.LastName.ToString, Fields.Text.ToString, "Dependent Last Name", "", SasControls.EditTypes.Text, 7, 40, "", False)
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesDependents.ToString, Fields.Suffix.ToString, Fields.Text.ToString, "Dependent Suffix", "", SasControls.EditTypes.Text, 8, 10, "", False)
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(True, Tables.EmployeesDependents.ToString, Fields.DependentType.ToString, Fields.Text.ToString, "Dependent Relationship", "", SasControls.EditTypes.Text, 9, 10, "", False)
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesDependents.ToString, Fields.GenderID.ToString, Fields.Text.ToString, "Dependent Gender", "", SasControls.EditTypes.Text, 10, 10, "", False)
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesDependents.ToString, "Dependent" + Fields.FederalID.ToString, Fields.Text.ToString, "Dependent Federal ID", "", SasControls.EditTypes.PhoneNumber, 11, 11, "", False)
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesDependents.ToString, Fields.BirthDate.ToString, Fields.Text.ToString, "Dependent Birth Date", "", SasControls.EditTypes.Date, 12, 10, "", False)
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(True, Tables.EmployeesDependents.ToString, Fields.Student.ToString, Fields.Text.ToString, "Dependent Student", "", SasControls.EditTypes.Text, 13, 0, "", False)
            dsDependentsImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesDependents.ToString, Fields.OverrideValidDates.ToString, Fields.Text.ToString, "Benefits Never Expire", "", SasControls.EditTypes.Text, 14, 0, "", False)

            'Add Fields to import dataset
            FormBusy(True, "Importing...")


            ' Uses mbusHumanResources and no table suffix.
            ImportShowForm(dsDependentsImportSpecifications, Procedures.Select.rhspPrEmployeesDependentsImport, Nothing, Tables.EmployeesDependents, "", e, mbusHumanResources, True, BatchDataRow, Nothing)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            'Must execute if we created a new row.
            FormBusy(False, "")
            If dcMainDataControl.DataGroup = tpDependents.Tab.Key Then
                RecordCancel()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Employment import adds generated columns after the panel fields. One counter numbers races,
    ''' then dates, then custom fields.
    ''' </summary>
    Private Sub ImportEmployment(ByVal e As ToolClickEventArgs)
        Try
            'Create Dataset
            Dim dsEmploymentImportSpecifications As New dsImport

            ' Shares the demographics table, separated by the "Employment" suffix passed later.
            dsEmploymentImportSpecifications.ImportSpecificationsAddRow(Forms.HumanResources, True, "Employment", Tables.EmployeesDemographics.ToString)
            ImportEmployeeIDFields(dsEmploymentImportSpecifications, -5)

            '*************************************************************
            'Balance screen
            '*************************************************************
            FileImportFields(panEmployment, dsEmploymentImportSpecifications, 0)

            'Add race
            Dim RaceOrder As Integer = 100

            ' Race columns come from the Races lookup list, one column per code, sorted by code,
            ' starting at tab index 100.
            Dim dvRaces As DataView = BusLayer.GetDataView(Procedures.Search.rhspPrSearchByDescription.ToString, "@Description", LookUpValues.LookUpListDescriptions.Races.ToString)
            dvRaces.Sort = Fields.LookUpCode.ToString
            For Each drvCode As DataRowView In dvRaces
                ' The field name is the code with " or " capitalised and spaces removed, e.g.
                ' "Black or African American" becomes "BlackOrAfricanAmerican". The control name
                ' is grdRace's name plus the lookup key.
                dsEmploymentImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesRaces.ToString, drvCode(Fields.LookUpCode.ToString).ToString.Replace(" or ", " Or ").Replace(" ", ""), "", drvCode(Fields.LookUpCode.ToString).ToString, grdRace.Name & drvCode(Fields.LookUpCodeKey.ToString).ToString, EditTypes.Text, RaceOrder, 5, "", False)
                RaceOrder += 1
            Next

            '*************************************************************
            'create dates screen
            '*************************************************************
            Dim dvEmployeeDates As DataView = BusLayer.GetDataView(Procedures.Search.rhspPrSearchByDescription.ToString, "@Description", LookUpValues.LookUpListDescriptions.EmployeeDates.ToString)

            ' Date columns are keyed by lookup key, sorted by key, and continue the same counter.
            ' With three races at 100 to 102, dates start at 103.
            dvEmployeeDates.Sort = Fields.LookUpCodeKey.ToString
            For Each drvCode As DataRowView In dvEmployeeDates
                dsEmploymentImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesDates.ToString, drvCode(Fields.LookUpCodeKey.ToString).ToString, "", drvCode(Fields.LookUpCode.ToString).ToString, grdEmployeeDates.Name & drvCode(Fields.LookUpCodeKey.ToString).ToString, EditTypes.Date, RaceOrder, 10, "", False)
                RaceOrder += 1
            Next

            '*************************************************************
            'create custom screen
            '*************************************************************
            Dim dvCustomeFiled As DataView = BusLayer.GetDataView(Procedures.Search.rhspPrSearchByID.ToString, "@ID", LookUpValues.CustomFields.EmployeeCustomFields.ToString)
            ' Custom fields follow in Order1 order, after the dates.
            dvCustomeFiled.Sort = Fields.Order1.ToString
            Dim CustomSorts As String = ""
            For Each drvCustomField As DataRowView In dvCustomeFiled
                ' Builds a SQL column list fragment. A custom field with key 7 adds ",cast (Null
                ' AS Int) AS CustomField7 ", giving the empty dataset a matching column.
                CustomSorts &= ",cast (Null AS Int) AS CustomField" & drvCustomField(Fields.Key1.ToString).ToString & " "
                dsEmploymentImportSpecifications.ImportSpecificationFieldsAddRow(False, Tables.EmployeesCustomFields.ToString, "CustomField" & drvCustomField(Fields.Key1.ToString).ToString, "", drvCustomField(Fields.Description1.ToString).ToString, "CustomField" & drvCustomField(Fields.Key1.ToString).ToString, EditTypes.Auto, RaceOrder, 10, "", False)
                RaceOrder += 1
            Next
            'Add Fields to import dataset
            FormBusy(True, "Importing...")
            ' The accumulated custom columns reach the select procedure through @CustomSorts. If
            ' there are no custom fields it is an empty string.
            ImportShowForm(dsEmploymentImportSpecifications, Procedures.Select.rhspPrEmployeesEmploymentImport, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CustomSorts", CustomSorts)}, Tables.EmployeesDemographics, "Employment", e, BusLayer, True, BatchDataRow, Nothing)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            'Must execute if we created a new row.
            FormBusy(False, "")
            If dcMainDataControl.DataGroup = tpEmployment.Tab.Key Then
                RecordCancel()
            End If
        End Try
    End Sub

    Private Sub ImportNameAddress(ByVal e As ToolClickEventArgs)
        Try
            'Create Dataset
            Dim dsNameAddressImportSpecifications As New dsImport

            ' Name and address also share the demographics table, separated by the "NameAddress"
            ' suffix.
            dsNameAddressImportSpecifications.ImportSpecificationsAddRow(Forms.HumanResources, True, "NameAddress", Tables.EmployeesDemographics.ToString)
            ImportEmployeeIDFields(dsNameAddressImportSpecifications, -5)

            '*************************************************************
            'Use control to avoid long list
            '*************************************************************
            FileImportFields(panAddress, dsNameAddressImportSpecifications, 0)
            ' Email grid fields start one past the grid's own TabIndex rather than continuing from
            ' the panel fields.
            FileImportFields(grdEmail, dsNameAddressImportSpecifications, grdEmail.TabIndex + 1)

            Dim dvEmailFrom As New DataView(dsNameAddressImportSpecifications.Tables("ImportSpecificationFields"))
            ' Finds the field row whose DataFieldName is 'Address', which is expected to be the
            ' email grid's address column.
            dvEmailFrom.RowFilter = Fields.DataFieldName.ToString & "='" & Fields.Address.ToString & "'"
            ' If no row matches, Item(0) throws and the Catch logs it, so the dialog is never
            ' shown. The first match is made importable by code: it reads LookUpCode text and
            ' stores into AddressKey.
            dvEmailFrom.Item(0).Item("DisplayOnly") = False
            dvEmailFrom.Item(0).Item("TextFieldName") = Fields.LookUpCode.ToString
            dvEmailFrom.Item(0).Item(Fields.DataFieldName.ToString) = Fields.AddressKey.ToString

            'Add Fields to import dataset
            FormBusy(True, "Importing...")
            ImportShowForm(dsNameAddressImportSpecifications, Procedures.Select.rhspPrEmployeesNameAddressImport, Nothing, Tables.EmployeesDemographics, "NameAddress", e, BusLayer, True, BatchDataRow, Nothing)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            'Must execute if we created a new row.
            FormBusy(False, "")
            If dcMainDataControl.DataGroup = tpNameAddress.Tab.Key Then
                RecordCancel()
            End If
        End Try
    End Sub

#End Region

#Region "Text Box & Other Events"

    ''' <summary>
    ''' Runs StateFilters on txtState and txtCountry after every country validation.
    ''' </summary>
    Private Sub txtCountry_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtCountry.TextBoxValidated
        Try
            StateFilters(txtState, txtCountry)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txtState_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtState.TextBoxValidated
        Try
            ' An empty state leaves the country editable. Any state value locks the country box.
            If txtState.TextBoxText = "" Then
                txtCountry.Editable = True
            Else
                txtCountry.Editable = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    Private Sub ScreenPreferences()
        Try
            Dim dsScreenPreferences As New dsScreenPreferences
            Dim frmScreenPreferences As frmSuSetScreenPreferences

            ' Tabs.All is walked in its own order, adding one preference row per tab.
            For Each ctl As Infragistics.Win.UltraWinTabControl.UltraTab In tcEmployees.Tabs.All
                If ctl.Key = tpNameAddress.Tab.Key Then
                    ' The name and address tab always gets a row with a fixed label, the True flag
                    ' and index 0, whatever its Tag holds.
                    dsScreenPreferences.ScreenPreferencesAddRow(Forms.HumanResources, SystemSettings.CurrentUserKey, False, ctl.Key, "Name & Address", ctl.Key, True, 0, False, False)
                ElseIf ctl.Tag Is Nothing OrElse ctl.Tag.ToString <> "N" Then
                    ' Other tabs carry their caption, visible index as Short, and Not Visible, so
                    ' a hidden tab is marked True.
                    dsScreenPreferences.ScreenPreferencesAddRow(Forms.HumanResources, SystemSettings.CurrentUserKey, False, ctl.Key, ctl.Text, ctl.Key, False, CShort(ctl.VisibleIndex), Not ctl.Visible, False)
                End If
            Next

            '******************************************
            'Perferences for Details Tab
            '******************************************
            frmScreenPreferences = New frmSuSetScreenPreferences
            frmScreenPreferences.BusLayer = BusLayer
            frmScreenPreferences.Module = [Module]
            frmScreenPreferences.FormText = FormText
            frmScreenPreferences.SearchParameters = ScreenPreferencesParameters(False)
            frmScreenPreferences.ScreenPreferencesDataset = dsScreenPreferences
            ' FixedRows is set to 1 for this dialog.
            frmScreenPreferences.FixedRows = 1
            frmScreenPreferences.PreferenceType = frmSuSetScreenPreferences.PreferenceTypes.TabControl
            SubFormPermission(frmScreenPreferences)
            ' After the modal dialog closes, the saved preferences are applied back to
            ' tcEmployees.
            frmScreenPreferences.ShowDialog(Me)
            frmScreenPreferences.Dispose()

            'Reapply changes to screen
            ScreenPreferencesSetupScreen(tcEmployees)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a control by name. The two special controls are checked first, then each tab page
    ''' by page name. If nothing matches or an error is logged, the result is Nothing.
    ''' </summary>
    Protected Overrides Function GetControl(ByVal ControlName As String) As Control
        Try
            'Put all special control names here except for tabs
            'tabs are automatically searched
            Select Case ControlName
                Case txtFederalID.Name
                    Return txtFederalID
                Case chkActive.Name
                    Return chkActive
            End Select
            'cycle thru tabs to find control
            For Each tab As UltraTab In tcEmployees.Tabs
                ' Only TabPage names are compared here, not controls nested inside the pages.
                If tab.TabPage.Name = ControlName Then Return tab.TabPage
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

End Class
