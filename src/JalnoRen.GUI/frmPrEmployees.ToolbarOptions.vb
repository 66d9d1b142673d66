' Routes the employee maintenance screen's toolbar clicks to their actions. These open payroll and
' HR helper forms, look up an employee by Social Security Number, combine or convert IDs, and
' build import specifications for certifications, contracts, unit pay and custom fields.
' ModuleSpecificOptions first saves pending edits and, for most tools, starts a new record before
' it dispatches on the tool key. Each import routine fills a dsImport with a header row and
' ordered field rows and passes it to ImportShowForm. Its Finally block then clears the busy state
' and cancels the record when the related tab's data group is active. Option Compare Text makes
' every string comparison here case-insensitive, including the Select Case on tool keys and on
' custom field types.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports System.Reflection

Imports Infragistics.Win.UltraWinToolbars

Imports NortaNix
Imports EVDEREL
Imports JalnoRen
Imports JalnoRen.Business
Imports JalnoRen.SasControls

#End Region

Partial Public Class frmPrEmployees
    Inherits frmPrMaint

#Region " Declarations "

#End Region 'declarations

#Region " Overridden Methods "

#Region " Toolbar Events "

    ' Override the maint options to implement specific tool clicks to this maintenance screen.
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)

        Try

            ' Save any pending changes.
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                ' When the save of pending changes returns Cancel, the tool is abandoned before
                ' any record reset or form is opened.
                Exit Sub
            End If

            ' Employee/payee inquiry and search skip the reset: the inquiry reads the current
            ' record's primary key and the search loads its own record. Every other key, including
            ' keys with no case below, gets RecordNew with that key first.
            Select Case e.Tool.Key

                Case Tools.EmployeePayeeInquiry.ToString
                Case Tools.Search.ToString
                Case Else
                    RecordNew(e.Tool.Key)

            End Select

            ' Second dispatch runs the tool's action; a key with no case here has only had the
            ' RecordNew above.
            Select Case e.Tool.Key

                Case Tools.AddBenefitsToEmployees.ToString
                    ' Repeated pattern: ShowLoadedForm is asked first with the form's name, and
                    ' only when it returns False is a new instance created, given permissions
                    ' through SubFormPermission and shown modeless.
                    If Not ShowLoadedForm(SU.Forms.frmHrAddBenefitsToEmployees.ToString) Then
                        Dim lFrmBenefits As New frmHrAddBenefitsToEmployees
                        SubFormPermission(lFrmBenefits)
                        lFrmBenefits.Show()
                    End If

                Case Tools.AddDeductionsToEmployees.ToString
                    If Not ShowLoadedForm(SU.Forms.frmPrAddDeductToEmployee.ToString) Then
                        Dim lFrmPrViewDeductions As New frmPrAddDeductToEmployee
                        SubFormPermission(lFrmPrViewDeductions)
                        lFrmPrViewDeductions.Show()
                    End If

                Case Tools.AdjustCustomFields.ToString
                    If Not ShowLoadedForm(SU.Forms.frmPrAdjustCustomFields.ToString) Then
                        Dim lFrmPRAdjustCustomFields As New frmPrAdjustCustomFields
                        ' Unlike some helper forms, this one also receives the current module and
                        ' the window icon before permissions are applied.
                        lFrmPRAdjustCustomFields.Module = [Module]
                        lFrmPRAdjustCustomFields.Icon = Icon
                        SubFormPermission(lFrmPRAdjustCustomFields)
                        lFrmPRAdjustCustomFields.Show()
                    End If

                Case Tools.AdjustDeductionBalances.ToString
                    If Not ShowLoadedForm(SU.Forms.frmPrAdjustDeductionBalance.ToString) Then
                        Dim lFrmPRAdjustDeductionBalance As New frmPrAdjustDeductionBalance
                        SubFormPermission(lFrmPRAdjustDeductionBalance)
                        lFrmPRAdjustDeductionBalance.Show()
                    End If

                Case Tools.AdjustEmailAddresses.ToString
                    If Not ShowLoadedForm(SU.Forms.frmPrAdjustEmail.ToString) Then
                        Dim lFrmPRAdjustEmail As New frmPrAdjustEmail
                        SubFormPermission(lFrmPRAdjustEmail)
                        lFrmPRAdjustEmail.Show()
                    End If

                Case Tools.AdjustLeaveBalances.ToString
                    If Not ShowLoadedForm(SU.Forms.frmPrAdjustLeaves.ToString) Then
                        Dim lFrmPRAdjustLeaves As New frmPrAdjustLeaves
                        lFrmPRAdjustLeaves.Module = [Module]
                        lFrmPRAdjustLeaves.Icon = Icon
                        SubFormPermission(lFrmPRAdjustLeaves)
                        lFrmPRAdjustLeaves.Show()
                    End If

                Case Tools.Combine.ToString
                    ' Combine and convert run after RecordNew has already been called with the
                    ' same tool key.
                    CombineIDs(txtEntityID, e.Tool.Key)

                Case Tools.Convert.ToString
                    ConvertIDsToAlpha(e.Tool.Key)

                Case Tools.CreatePayrollWagesForNewYear.ToString
                    ' The search view is cleared and RecordNew runs a second time before the modal
                    ' wage-creation dialog. The dialog is disposed once it closes, because
                    ' ShowDialog leaves disposal to the caller.
                    dcMainDataControl.SearchDataView = Nothing
                    RecordNew(e.Tool.Key)
                    Dim lFrmPrCreateNewWages As New frmPrCreateNewWages
                    SubFormPermission(lFrmPrCreateNewWages)
                    lFrmPrCreateNewWages.ShowDialog(Me)
                    lFrmPrCreateNewWages.Dispose()

                Case Tools.EmployeePayeeInquiry.ToString
                    If Not ShowLoadedForm(SU.Forms.frmPrInquiry.ToString) Then
                        Dim lFrmPrInquiry As New frmPrInquiry
                        lFrmPrInquiry.Module = [Module]
                        lFrmPrInquiry.Icon = Icon
                        ' Passes the key of the record that stayed loaded because this tool
                        ' skipped RecordNew.
                        lFrmPrInquiry.EntityKey = dcMainDataControl.PrimaryKey
                        SubFormPermission(lFrmPrInquiry)
                        lFrmPrInquiry.Show()
                    End If

                Case Tools.Increment.ToString
                    If Not ShowLoadedForm(SU.Forms.frmPrIncrementYearsOfService.ToString) Then
                        Dim lFrmPRIncrementYearsOfService As New frmPrIncrementYearsOfService
                        lFrmPRIncrementYearsOfService.Module = [Module]
                        lFrmPRIncrementYearsOfService.Icon = Icon
                        SubFormPermission(lFrmPRIncrementYearsOfService)
                        lFrmPRIncrementYearsOfService.Show()
                    End If

                Case Tools.ImportContracts.ToString
                    ' Contracts and unit pay share ImportContracts; only the pay code type passed
                    ' in differs.
                    ImportContracts(e, SU.LookUpValues.PayCodeTypes.Contract)

                Case Tools.ImportCustomFields.ToString
                    ImportCustomFields(e)

                Case Tools.SetScreenPreferences.ToString
                    ScreenPreferences()

                Case Tools.ImportCertifications.ToString
                    ImportCertifications(e)

                Case Tools.ImportDeductions.ToString
                    ImportDeductions(e)

                Case Tools.ImportDemographics.ToString
                    ImportDemographics(e)

                Case Tools.ImportDependents.ToString
                    ImportDependents(e)

                Case Tools.ImportEmployment.ToString
                    ImportEmployment(e)

                Case Tools.ImportNameAddress.ToString
                    ImportNameAddress(e)

                Case Tools.ImportUnitPay.ToString
                    ImportContracts(e, SU.LookUpValues.PayCodeTypes.UnitPay)

                Case Tools.Search.ToString
                    ' Search also skipped RecordNew, so the SSN lookup starts from whatever record
                    ' is loaded.
                    SSNSearch()

                Case Tools.Transfer.ToString
                    If Not ShowLoadedForm(SU.Forms.frmHrTransferPersonnelField.ToString) Then
                        Dim lFrmHRPersonnelTransferField As New frmHrTransferPersonnelField
                        lFrmHRPersonnelTransferField.Module = [Module]
                        lFrmHRPersonnelTransferField.Icon = Icon
                        SubFormPermission(lFrmHRPersonnelTransferField)
                        lFrmHRPersonnelTransferField.Show()
                    End If

            End Select

        Catch ex As Exception

            ' Log the error
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region 'toolbar events

#End Region 'overridden methods

#Region " Private Methods "

    ''' <summary>
    ''' Prompts for a Social Security Number until a lookup resolves or the user gives up.
    ''' Non-digits are stripped, and only a 9-digit result is queried; any other digit count
    ''' silently prompts again. Zero matches offer Retry/Cancel, one match loads that employee, and
    ''' several matches open a search screen where Ok loads the chosen row and Cancel starts a new
    ''' record.
    ''' </summary>
    Private Sub SSNSearch()

        Dim lRegex As Text.RegularExpressions.Regex

        Try
            ' Get the user input text
            Dim lstrSearch As String = ""
            ' Matches every non-digit character, so dashes, spaces and letters are removed before
            ' the digits are counted.
            lRegex = New Text.RegularExpressions.Regex("[^\d]")
            Do
                ' The previous entry, possibly reformatted, is offered as the default on each
                ' retry.
                lstrSearch = InputBox("Social Security Number to Search:", SystemSettings.ApplicationTitle, lstrSearch)
                ' A blank entry, which is also what InputBox returns when cancelled, ends the
                ' search.
                If lstrSearch.Trim = "" Then
                    Exit Sub
                End If
                ' Remove general formatting
                Dim lstrText As String = lRegex.Replace(lstrSearch, "")
                ' Format SearchNumber to SSN
                If lstrSearch.Length = 9 Then
                    ' Only the display text is reformatted, and only when the raw entry is exactly
                    ' 9 characters: "123456789" becomes "123-45-6789" for the message and the next
                    ' prompt. An entry such as "123-45-6789" (11 characters) is left as typed.
                    lstrSearch = lstrSearch.Substring(0, 3) & "-" & lstrSearch.Substring(3, 2) & "-" & lstrSearch.Substring(5, 4)
                End If
                If lstrText.Length = 9 Then
                    ' The lookup receives the digits only, e.g. "123456789" for either input form
                    ' above.
                    Dim ldsDataSet As DataSet = BusLayer.GetDataSet(SU.Procedures.LookUp.PrEmployeesBySSN.ToString, "@" & SU.Fields.SSN.ToString, lstrText)
                    Select Case RowCount(ldsDataSet)
                        Case 0
                            ' Retry falls out of the Select and the loop prompts again with the
                            ' same text.
                            If MessageBox.Show("No employees match " & lstrSearch & ".", SystemSettings.ApplicationTitle, MessageBoxButtons.RetryCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                                Exit Sub
                            End If
                        Case 1
                            ' A single match loads that employee directly by its EmployeeID.
                            dcMainDataControl.DataFind(LongValue(ldsDataSet, SU.Fields.EmployeeID.ToString))
                            Exit Sub
                        Case Else
                            Dim ldrSearchRow As DataRow = Nothing
                            ' Several employees share the digits, so the same lookup procedure is
                            ' rerun in a search screen for the user to pick from. Any result other
                            ' than Ok or Cancel loops back to the prompt.
                            Select Case SearchScreen(SystemSettings.ApplicationTitle, False, SU.Procedures.LookUp.PrEmployeesBySSN.ToString, _
                                New SqlParameter() {New SqlParameter("@" & SU.Fields.SSN.ToString, lstrText)}, ldrSearchRow)
                                Case SearchSelection.Ok
                                    dcMainDataControl.DataFind(LongValue(ldrSearchRow, SU.Fields.EmployeeID.ToString))
                                    Exit Sub
                                Case SearchSelection.Cancel
                                    ' Cancel here leaves a blank new record instead of prompting
                                    ' again.
                                    dcMainDataControl.DataNew()
                                    Exit Sub
                            End Select
                    End Select
                End If
            Loop
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region 'private methods

#Region " Imports "

#Region " Import Methods "

    ''' <summary>
    ''' Builds a certificate import for one state. It asks for a two-letter state and pins that
    ''' state's key as a fixed-value State field, then adds the employee ID fields. It then adds one
    ''' field for each certificate definition of that state that has a matching control on the
    ''' certificates panel. Leaving at the prompt with Exit Sub still runs the Finally block, so the
    ''' busy state is reset and the certification record may be cancelled.
    ''' </summary>
    Private Sub ImportCertifications(ByVal e As ToolClickEventArgs)

        Dim lctlControl As Control
        Try
            Dim lintSequence As Integer

            ' Get the state abbreviation for the import form.
            Dim lstrStateAbbrev As String = BusLayer.SystemDataRead(SU.SystemFields.SU.AnswerText.ToString, SU.LookUpValues.Modules.PayrollModule)
            ' Stays 0 until a lookup yields a positive key, and the loop exits only then.
            Dim lintStateKey As Integer = 0
            ' The first default comes from the payroll module's system data. An entry that is not
            ' exactly 2 characters keeps the key at its last value, so the prompt repeats; an
            ' empty entry or cancel exits.
            Do
                lstrStateAbbrev = InputBox("Enter state for certificate import:", SystemSettings.ApplicationTitle, lstrStateAbbrev)
                If lstrStateAbbrev = "" Then
                    Exit Sub
                End If
                If lstrStateAbbrev.Length = 2 Then
                    ' A two-character entry is looked up by abbreviation, and its StateProvinceKey
                    ' is read into lintStateKey.
                    Dim lrowState As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.ScrStatesByAbbreviation.ToString, "@ID", lstrStateAbbrev)
                    lintStateKey = IntegerValue(lrowState, SU.Fields.StateProvinceKey.ToString)
                End If
            Loop Until lintStateKey > 0

            Dim ldsImport As New dsImport
            '   Add a row to the import specifications table.
            ldsImport.ImportSpecificationsAddRow(140, True, "Certificates", SU.Tables.PrCertification.ToString)
            '   Add the passed-in key field typed export to the import specifications.
            ldsImport.ImportSpecificationFieldsAddRow(False, SU.Tables.PrCertification.ToString, SU.Fields.StateProvinceKey.ToString, SU.Fields.Abbreviation.ToString, "State", txtCertState.Name, EditTypes.SuComboEntry, -10, 2, lintStateKey.ToString, True)

            ' The State field sits at sequence -10 and the employee ID fields at -9, ahead of the
            ' certificate fields numbered from 5 onward.
            ImportEmployeeIDFields(ldsImport, -9)

            ' Create the entity key to name data view.
            Dim ldsEntities As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.ScrStateProvinceFieldsByState.ToString, "@StateProvinceKey", lintStateKey)
            ' When the state has no field definitions of its own, the query is repeated with
            ' DBNull as the state key as a fallback.
            If ldsEntities.Tables(0).Rows.Count = 0 Then
                ldsEntities = BusLayer.GetDataSet(SU.Procedures.Select.ScrStateProvinceFieldsByState.ToString, "@StateProvinceKey", DBNull.Value)
            End If

            Dim ldvEntities As DataView = New DataView
            ldvEntities.Table = ldsEntities.Tables(0)
            ' Keeps only non-system certificate definitions with a positive field key, sorted by
            ' field key, so import sequences follow that order.
            ldvEntities.RowFilter = SU.Fields.DataTableName.ToString & "='Certificates' And " & SU.Fields.DataFieldKey.ToString & " >0 And " & SU.Fields.System.ToString & " =0"
            lctlControl = Nothing
            ldvEntities.Sort = SU.Fields.DataFieldKey.ToString

            '   Get information for each certificate field.

            ' Retrieve any custom certificate fields.
            lintSequence = 4

            For lintRow As Integer = 0 To ldvEntities.Count - 1
                ' Each definition names a control by its ValueFieldName. A definition whose
                ' control isn't on panCertificates, or is neither a SuControlParent nor an
                ' SuCheckBox, adds nothing and uses no sequence number.
                lctlControl = GetControl(panCertificates, ldvEntities(lintRow).Row.Item(SU.Fields.ValueFieldName.ToString).ToString)
                If Not lctlControl Is Nothing Then
                    If TypeOf lctlControl Is SuControlParent Then
                        Dim lsuComboEntry As SuControlParent = CType(lctlControl, SuControlParent)

                        Dim lblnPrimary As Boolean = False
                        ' The certificate number control is the only field flagged primary.
                        If lsuComboEntry Is txtCertificateNumber Then
                            lblnPrimary = True
                        End If

                        ' The counter starts at 4 and is incremented before each add, so the first
                        ' matched definition gets 5, the next 6, and so on.
                        lintSequence += 1
                        ImportSpecificationFieldsAddRow(ldsImport, lblnPrimary, lintSequence, StringValue(ldvEntities(lintRow).Row, SU.Fields.UseDescription.ToString), lsuComboEntry)

                    ElseIf TypeOf lctlControl Is SuCheckBox Then
                        lintSequence += 1
                        ' Retrieve a checkbox field.
                        Dim lsuCheckBoxControl As SuCheckBox = CType(lctlControl, SuCheckBox)
                        '   Add a row to the import specifications table.
                        ldsImport.ImportSpecificationFieldsAddRow(lsuCheckBoxControl.Required, lsuCheckBoxControl.DataTableName.ToString, lsuCheckBoxControl.DataFieldName.ToString, lsuCheckBoxControl.TextFieldName.ToString, StringValue(ldvEntities(lintRow).Row, SU.Fields.UseDescription.ToString), lsuCheckBoxControl.Name, EditTypes.String, lintSequence, 0, "", False)
                        lsuCheckBoxControl = Nothing
                    End If
                End If
            Next

            ' Show the import form.
            FormBusy(True, "Importing...")
            ' The specification goes to ImportShowForm with the certification import procedure,
            ' the human resources business object and the current batch row.
            ImportShowForm(ldsImport, SU.Procedures.Select.PrCertificationsForImport, Nothing, SU.Tables.PrCertification, "", e, mbusHumanResources, True, BatchDataRow, Nothing)

        Catch ex As Exception
            ' Log the error
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs on every exit, including cancel at the state prompt and errors, so the busy
            ' indicator is always cleared.
            FormBusy(False, "")
            ' RecordCancel is called only when the certification tab is the active data group,
            ' leaving other tabs untouched.
            If dcMainDataControl.DataGroup = tpCertification.Tab.Key Then
                RecordCancel()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds a pay-type import for contracts or unit pay, chosen by PayCodeTypeLkupKey. Fields
    ''' come from the wages, wages expensed and wage negotiations panels in consecutive sequence
    ''' blocks, followed by five expense account triples. Every row still marked Import is then
    ''' unmarked, and each loses its Key flag unless it is the pay code type field. The pay code
    ''' type is stored in mintPayCodeTypeLkUpKey, written to the additional values row and passed to
    ''' ImportShowForm.
    ''' </summary>
    Private Sub ImportContracts(ByVal e As ToolClickEventArgs, ByVal PayCodeTypeLkupKey As SU.LookUpValues.PayCodeTypes)

        Try
            ' When the wages tab is active, a new wage entry is started before the panels are
            ' read.
            If dcMainDataControl.DataGroup = tpWages.Tab.Key Then
                dcWages.DataNew()
            End If

            ' Form-level copy of the type, which stays set after this import returns.
            mintPayCodeTypeLkUpKey = PayCodeTypeLkupKey ' Store this value 

            Dim lClass As String
            Dim lintSequence As Integer


            Dim ldsImport As New dsImport
            ' The additional values row carries the batch key, today's date and the pay code type.
            ldsImport.AdditionalValues.Rows.Add(ldsImport.AdditionalValuesNewRow(BatchKey, Date.Today, PayCodeTypeLkupKey))

            lClass = ""

            ' Contracts make the wage fields required through WageFieldsRequired(True, ...). Unit
            ' pay passes False and sets lClass to "UnitPay", which is handed on to ImportShowForm.
            If PayCodeTypeLkupKey = SU.LookUpValues.PayCodeTypes.Contract Then
                WageFieldsRequired(True, ValidationCodes.None)
                '   Add a row to the import specifications table.
                ldsImport.ImportSpecificationsAddRow(140, True, "Contracts", SU.Tables.PrPayTypes.ToString)
            Else ' This is unit pay
                WageFieldsRequired(False, ValidationCodes.None)
                '   Add a row to the import specifications table.
                ldsImport.ImportSpecificationsAddRow(140, True, "Unit Pay", SU.Tables.PrPayTypes.ToString)
                lClass = "UnitPay"
            End If
            ' Employee ID fields sit at -9, ahead of the wages panel fields that start from
            ' sequence 0.
            ImportEmployeeIDFields(ldsImport, -9)
            ' Create the file import fields.
            FileImportFields(panWages, ldsImport, 0)

            ' Create the file import expense account fields.
            Dim ldvEntities As DataView = New DataView(ldsImport.ImportSpecificationFields)

            ' Sorting descending on Sequence keeps the highest sequence at index 0. Because a
            ' DataView tracks its table, rereading index 0 after each FileImportFields call gives
            ' the new maximum.
            ldvEntities.Sort = dsImport.Fields.Sequence.ToString & " Desc"
            lintSequence = IntegerValue(ldvEntities(0).Row, dsImport.Fields.Sequence.ToString)
            ' Create the file import fields.

            FileImportFields(panWagesExpensed, ldsImport, lintSequence + 1)
            ' Example: if the wages panel ends at 20, expensed fields start at 21; if those end at
            ' 28, negotiation fields start at 29.
            lintSequence = IntegerValue(ldvEntities(0).Row, dsImport.Fields.Sequence.ToString)

            FileImportFields(panWageNegotiations, ldsImport, lintSequence + 1)

            lintSequence = IntegerValue(ldvEntities(0).Row, dsImport.Fields.Sequence.ToString)

            ' Create the file import expense account fields.
            For lintTempRow As Integer = 1 To 5
                ' Account fields.
                ldsImport.ImportSpecificationFieldsAddRow(False, grdExpenseAccounts.DataTableName.ToString, SU.Fields.GLAccountKey.ToString & lintTempRow.ToString, SU.Fields.FullName.ToString, "Chart of Account Number " & lintTempRow.ToString, SU.Fields.GLAccountKey.ToString & lintTempRow.ToString, EditTypes.String, lintSequence + 1, 0, "", False)
                ' Split fields.
                ldsImport.ImportSpecificationFieldsAddRow(False, grdExpenseAccounts.DataTableName.ToString, SU.Fields.SplitPercent.ToString & lintTempRow.ToString, "", "Split Percent " & lintTempRow.ToString, SU.Fields.SplitPercent.ToString & lintTempRow.ToString, EditTypes.Number, lintSequence + 2, 0, "", False)
                ldsImport.ImportSpecificationFieldsAddRow(False, grdExpenseAccounts.DataTableName.ToString, SU.Fields.SplitDollars.ToString & lintTempRow.ToString, "", "Split Dollars " & lintTempRow.ToString, SU.Fields.SplitDollars.ToString & lintTempRow.ToString, EditTypes.Number, lintSequence + 3, 0, "", False)
                ' Each account N takes three consecutive sequences. With a starting maximum of 40,
                ' account 1 uses 41 to 43 and account 5 uses 53 to 55.
                lintSequence += 3
            Next

            ' Clearing Import on row 0 drops that row from this filtered view, so the While loop
            ' visits every marked row and ends when none remain.
            ldvEntities.RowFilter = dsImport.Fields.Import.ToString & " = True"
            While ldvEntities.Count > 0
                ' Only the PayCodeTypeLkupKey field keeps its Key flag; every other visited row
                ' has Key set to False.
                If ldvEntities(0).Item(dsImport.Fields.DataFieldName.ToString).ToString <> SU.Fields.PayCodeTypeLkupKey.ToString Then
                    ldvEntities(0).Item(dsImport.Fields.Key.ToString) = False
                End If

                ldvEntities(0).Item(dsImport.Fields.Import.ToString) = False
            End While

            FormBusy(True, "Importing...")
            ' Unlike the certificate import, this uses BusLayer and passes lClass and the pay code
            ' type.
            ImportShowForm(ldsImport, SU.Procedures.Select.PrPayTypesForImport, Nothing, SU.Tables.PrPayTypes, lClass, e, BusLayer, True, BatchDataRow, PayCodeTypeLkupKey)

        Catch lExcpt As Exception
            ' Log the error
            LogError(lExcpt, MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
            ' Same cleanup as the other imports, keyed to the wages tab.
            If dcMainDataControl.DataGroup = tpWages.Tab.Key Then
                RecordCancel()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick one payroll custom field, then builds a single-value import for the table
    ''' that matches its CustomFieldType: Date, Decimal, Reference or Text. A cancelled search, a
    ''' null selection or any other type shows no import form.
    ''' </summary>
    Private Sub ImportCustomFields(ByVal e As ToolClickEventArgs)

        Try
            ' Get the field to import.
            Dim lschCustomFields As New Search
            Select Case lschCustomFields.SearchShow(SU.Procedures.Search.PayrollMasterCustomFields.ToString, "Select Custom Field to Import", Nothing, False, False, False, SU.Fields.Description, "", Nothing, Nothing, Nothing, BusLayer, Nothing, HelpNamespace, "", "")
                Case SearchSelection.Ok
                    Dim lldrCustomField As DataRow = lschCustomFields.SearchDataRow
                    Dim ldrImportSpecsData As DataRow
                    If Not lldrCustomField Is Nothing Then
                        Dim ldsImport As New dsImport
                        ' Add the CustomFieldKey to the additional values table.
                        ldrImportSpecsData = ldsImport.AdditionalValuesNewRow(IntegerValue(lldrCustomField, SU.Fields.CustomFieldKey.ToString), Date.Today, 0)
                        ' The custom field key, today's date and 0 form the additional values row,
                        ' which the Reference case also passes to ImportShowForm.
                        ldsImport.AdditionalValues.Rows.Add(ldrImportSpecsData)

                        ' Employee ID fields start at sequence 0 here, and each value field below
                        ' is placed at 5.
                        ImportEmployeeIDFields(ldsImport, 0, "")
                        ' Add specifications based on custom field type.
                        Select Case StringValue(lldrCustomField, "CustomFieldType")
                            ' Type names match case-insensitively under Option Compare Text. Each
                            ' case adds one value field with its own edit type and length: 10 for
                            ' dates, 14 for numbers and references, 50 for text.
                            Case "Date"
                                '   Add a row to the import specifications table.
                                ldsImport.ImportSpecificationsAddRow(140, True, "Custom Date Field", SU.Tables.PrCustomDateValues.ToString)
                                '   Add the passed-in key field typed export to the import specifications.
                                ldsImport.ImportSpecificationFieldsAddRow(True, SU.Tables.PrCustomDateValues.ToString, SU.Fields.CustomValue.ToString, SU.Fields.PrEmployeeKey.ToString, "Date Value", "", EditTypes.Date, 5, 10, "", False)

                                ' Show the import form.
                                FormBusy(True, "Importing...")
                                ImportShowForm(ldsImport, SU.Procedures.Select.PrCustomDateValuesForImport, Nothing, SU.Tables.PrCustomDateValues, "", e, BusLayer, True, BatchDataRow, Nothing)

                            Case "Decimal"
                                '   Add a row to the import specifications table.
                                ldsImport.ImportSpecificationsAddRow(140, True, "Custom Numeric Field", SU.Tables.PrCustomNumericValues.ToString)
                                '   Add the passed-in key field typed export to the import specifications.
                                ldsImport.ImportSpecificationFieldsAddRow(True, SU.Tables.PrCustomNumericValues.ToString, SU.Fields.CustomValue.ToString, SU.Fields.PrEmployeeKey.ToString, "Numeric Value", "", EditTypes.Number, 5, 14, "", False)

                                ' Show the import form.
                                FormBusy(True, "Importing...")
                                ImportShowForm(ldsImport, SU.Procedures.Select.PrCustomNumericValuesForImport, Nothing, SU.Tables.PrCustomNumericValues, "", e, BusLayer, True, BatchDataRow, Nothing)

                            Case "Reference"
                                '   Add a row to the import specifications table.
                                ldsImport.ImportSpecificationsAddRow(140, True, "Custom Reference Field", SU.Tables.PrCustomReferenceValues.ToString)
                                '   Add the passed-in key field typed export to the import specifications.
                                ldsImport.ImportSpecificationFieldsAddRow(True, SU.Tables.PrCustomReferenceValues.ToString, SU.Fields.CustomReferenceKey.ToString, SU.Fields.PrEmployeeKey.ToString, "Reference Value", "", EditTypes.SuComboEntry, 5, 14, "", False)

                                ' Show the import form.
                                FormBusy(True, "Importing...")
                                ' The Reference case passes the additional values row that holds
                                ' the custom field key, where the other three types pass
                                ' BatchDataRow.
                                ImportShowForm(ldsImport, SU.Procedures.Select.PrCustomReferenceValuesForImport, Nothing, SU.Tables.PrCustomReferenceValues, "", e, BusLayer, True, ldrImportSpecsData, Nothing)

                            Case "Text"
                                '   Add a row to the import specifications table.
                                ldsImport.ImportSpecificationsAddRow(140, True, "Custom Text Field", SU.Tables.PrCustomTextValues.ToString)
                                '   Add the passed-in key field typed export to the import specifications.
                                ldsImport.ImportSpecificationFieldsAddRow(True, SU.Tables.PrCustomTextValues.ToString, SU.Fields.CustomValue.ToString, SU.Fields.PrEmployeeKey.ToString, "Text Value", "", EditTypes.String, 5, 50, "", False)

                                ' Show the import form.
                                FormBusy(True, "Importing...")
                                ImportShowForm(ldsImport, SU.Procedures.Select.PrCustomTextValuesForImport, Nothing, SU.Tables.PrCustomTextValues, "", e, BusLayer, True, BatchDataRow, Nothing)

                        End Select
                    End If
            End Select
        Catch ex As Exception
            ' Log the error
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Also runs when the field search is cancelled, clearing the busy state and cancelling
            ' the custom fields record if that tab is active.
            FormBusy(False, "")
            If dcMainDataControl.DataGroup = tpCustomFields.Tab.Key Then
                RecordCancel()
            End If
        End Try

    End Sub

#End Region 'import methods

#End Region 'imports

#Region " Designer Generated Code "

#End Region 'designer generated code

End Class 'frmPrEmployees
