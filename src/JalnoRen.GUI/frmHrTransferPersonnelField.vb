' Copies the values of an employee custom field into a fixed personnel field for the selected
' employees. ReferenceTable builds the two lookups: an in-memory list of destination fields and
' the custom fields from the search procedure. Validating either lookup filters the other by
' FieldType and calls SelectionChanged(False), which checks that the types are compatible, sets
' the subtract check boxes and rebuilds the reference grid through ReferencedField. Display calls
' SelectionChanged(True) to load the employee grid, and Execute sends the selected employee
' numbers to TransferCustomFieldExecute. The state they share is each lookup's SearchDataRow and
' the two split panels: splTop.Panel2 holds the reference grid, and splMain.Panel2 holds the
' employees, and its collapsed state also gates Execute. Option Compare Text makes the "Date" and
' "" string tests below case-insensitive.
Option Compare Text

Option Strict On
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports Infragistics.Win.UltraWinGrid

<CLSCompliant(False)> Public Class frmHrTransferPersonnelField
	Inherits frmHrMaint

    'Events
    '-------------------------------------------------------------------------------
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Stops the business layer from being bound while the form is open in the designer.
        If Me.DesignMode = True Then Exit Sub

        Call Me.SetBusinessLayer(Me.splMain) 'Pass in the Highest Level Control

    End Sub


    'Properties
    '-------------------------------------------------------------------------------
    Public Overrides Function FormCancelClosing() As Boolean

        ' Always returns False, whatever the form's state.
        Return False

    End Function

    ''' <summary>
    ''' The Finally block records the loaded flag and clears the busy state even if building the
    ''' lookups throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try

            Call ReferenceTable()

        Catch ex As Exception

            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally

            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")

        End Try

    End Sub

    ''' <summary>
    ''' A new record collapses the employee panel, which also disables Execute, and the reference
    ''' panel before the base class runs, so no grid is left over from the previous selection.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)

        Me.HideEmployees(True)
        Me.splTop.Panel2Collapsed = True

        MyBase.AddNewAdditional(e)

    End Sub

    ''' <summary>
    ''' Destination rows hold the display name, the target field, the target table, the FieldType, a
    ''' Referenced flag and a length. Referenced rows are mapped through grdReference rather than
    ''' copied. Length is 0 on every date, decimal and reference row and holds a value (40, 15, 100,
    ''' 25) only on text rows.
    ''' </summary>
    Private Sub ReferenceTable()

        Dim ddReference As DataTable
        Dim dvCustomField As DataView

        Try

            ' Loads the candidate source fields. The view is filtered below and filtered again by
            ' the destination choice.
            dvCustomField = Me.BusLayer.GetDataView(SU.Procedures.Search.spprEmployeeTransferCustomFieldsSearch.ToString)

            ddReference = New DataTable("Destination")
            ddReference.Columns.Add(New DataColumn("DestinationFieldName", GetType(System.String)))
            ddReference.Columns.Add(New DataColumn("DestinationField", GetType(System.String)))
            ddReference.Columns.Add(New DataColumn("DestinationTable", GetType(System.String)))
            ' The type column uses the same name as the custom-field view's column, so one name
            ' drives ColumnFilterAdd on both lookups and StringValue in SelectionChanged.
            ddReference.Columns.Add(New DataColumn(SU.Fields.FieldType.ToString, GetType(System.String)))
            ddReference.Columns.Add(New DataColumn("Referenced", GetType(System.Boolean)))
            ddReference.Columns.Add(New DataColumn("FieldLength", GetType(System.Int32)))
            ddReference.Rows.Add(New Object() {"Birth Date", SU.Fields.BirthDate.ToString, SU.Tables.Personnel.ToString, "Date", False, 0})
            ddReference.Rows.Add(New Object() {"Hire Date", SU.Fields.HireDate.ToString, SU.Tables.PersonnelStatus.ToString, "Date", False, 0})
            ddReference.Rows.Add(New Object() {"Termination Date", SU.Fields.TerminationDate.ToString, SU.Tables.PersonnelStatus.ToString, "Date", False, 0})
            ddReference.Rows.Add(New Object() {"Years of Service (Internal)", SU.Fields.NetYosInternal.ToString, SU.Tables.Personnel.ToString, "Decimal", False, 0})
            ddReference.Rows.Add(New Object() {SU.Fields.AcademicCollegeID.ToString, SU.Fields.AcademicCollegeDescription.ToString, SU.Tables.Personnel.ToString, "Reference", True, 0})
            ddReference.Rows.Add(New Object() {SU.Fields.PayrollCode.ToString, SU.Fields.PayrollCodeDescription.ToString, SU.Tables.GroupCode.ToString, "Reference", True, 0})
            ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.LastDayOfEmployment.ToString), SU.Fields.LastDayOfEmployment.ToString, SU.Tables.Personnel.ToString, "Date", False, 0})
            ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.ContributionBTD.ToString), SU.Fields.ContributionBTD.ToString, SU.Tables.Personnel.ToString, "Text", False, 40})
            ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.SeparationDate.ToString), SU.Fields.SeparationDate.ToString, SU.Tables.PersonnelStatus.ToString, "Date", False, 0})
            ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.EmploymentBreakBegin.ToString), SU.Fields.EmploymentBreakBegin.ToString, SU.Tables.Personnel.ToString, "Date", False, 0})
            ddReference.Rows.Add(New Object() {"Years of Service (External In State)", SU.Fields.NetYosExternalInState.ToString, SU.Tables.Personnel.ToString, "Decimal", False, 0})
            ddReference.Rows.Add(New Object() {"Years of Service (External Out of State)", SU.Fields.NetYosExternalOutOfState.ToString, SU.Tables.Personnel.ToString, "Decimal", False, 0})
            ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.BudgetPeriodID.ToString), SU.Fields.BudgetPeriodAbbreviation.ToString, SU.Tables.Personnel.ToString, "Reference", True, 0})
            ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.BankCreditBank.ToString), SU.Fields.BankCreditAccount.ToString, SU.Tables.PersonnelBankCredit.ToString, "Reference", True, 0})
            ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.PositionControlID.ToString), SU.Fields.PositionControlDescription.ToString, SU.Tables.Personnel.ToString, "Reference", True, 0})
            ' These extra destinations appear only when the module permission equals
            ' Custom_Permissions. WorksiteID, AdHocSync and RecordChanged are typed "Date" here,
            ' so the filters pair them only with Date custom fields.
            If CInt(SystemSettings.ModulePermission(SU.LookUpValues.Modules.NWRS_Sync.ToString, FormType.ToString)) = SU.LookUpValues.ModulePermission.Custom_Permissions Then
                ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.WorksiteID.ToString), SU.Fields.WorksiteID.ToString, SU.Tables.Personnel.ToString, "Date", False, 0})
                ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.AdHocSync.ToString), SU.Fields.AdHocSync.ToString, SU.Tables.Personnel.ToString, "Date", False, 0})
                ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.RecordChanged.ToString), SU.Fields.RecordChanged.ToString, SU.Tables.Personnel.ToString, "Date", False, 0})

                'Driver's License Tracking
                ddReference.Rows.Add(New Object() {"Driver's License Number", SU.Fields.DriversLicense.ToString, SU.Tables.Personnel.ToString, "Text", False, 15})
                ddReference.Rows.Add(New Object() {"Driver's License Expiration Date", SU.Fields.DriversLicenseExpires.ToString, SU.Tables.Personnel.ToString, "Date", False, 0})

                'WorkDay Fields
                ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.WorkDayID.ToString), SU.Fields.WorkDayID.ToString, SU.Tables.Personnel.ToString, "Text", False, 100})
                ddReference.Rows.Add(New Object() {EVDERELStrings.FriendlyName(SU.Fields.WorkDayInstance.ToString), SU.Fields.WorkDayInstance.ToString, SU.Tables.Personnel.ToString, "Text", False, 25})
            End If

            ' Marks every built row unchanged, since the table only serves as a lookup source.
            ddReference.AcceptChanges()
            Me.txtDestination.ValueMember = "DestinationField"
            Me.txtDestination.DisplayMember = "DestinationFieldName"
            Me.txtDestination.SearchDataView = ddReference.DefaultView
            ' Hidden columns stay readable through SearchDataRow. SelectionChanged and Execute
            ' read DestinationField, DestinationTable and FieldLength from them.
            Me.txtDestination.ColumnHide("DestinationField", True)
            Me.txtDestination.ColumnHide("DestinationTable", True)
            Me.txtDestination.ColumnHide("FieldLength", True)

            Me.txtCustomField.ValueMember = SU.Fields.PersonnelField.ToString
            Me.txtCustomField.DisplayMember = SU.Fields.FieldDescription.ToString
            'Allow only Text and Date
            dvCustomField.RowFilter = SU.Fields.FieldType.ToString + " in ('Text','Date')"
            Me.txtCustomField.SearchDataView = dvCustomField
            Me.txtCustomField.ColumnHide(SU.Fields.TableName.ToString, True)

        Catch ex As Exception

            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Clearing the destination removes the type filter on the custom field list and hides both
    ''' panels, so Execute exits at its first guard.
    ''' </summary>
    Private Sub txtDestination_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtDestination.TextBoxTextChanged

        If Me.txtDestination.TextBoxText = "" Then
            Me.txtCustomField.ColumnFilterClear(SU.Fields.FieldType.ToString)
            Me.HideEmployees(True)
            Me.splTop.Panel2Collapsed = True
        End If

    End Sub

    Private Sub txtDestination_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtDestination.TextBoxValidated

        Dim strFieldType As String

        'Filter on referenced values by Field Type
        'Text field is selected to allow All
        strFieldType = EVDERELStrings.ToString(Me.txtDestination.SearchDataRowField(SU.Fields.FieldType.ToString, False))
        ' A Date destination shows only Date custom fields. Any other type (Text, Decimal,
        ' Reference) shows the non-Date ones, and an empty type clears the filter. For example,
        ' "Years of Service (Internal)" has type Decimal, so the NotEquals "Date" branch runs and
        ' only Text custom fields remain.
        Select Case strFieldType
            Case ""
                Me.txtCustomField.ColumnFilterClear(SU.Fields.FieldType.ToString)
            Case "Date"
                Me.txtCustomField.ColumnFilterAdd(SU.Fields.FieldType.ToString, FilterComparisionOperator.Equals, "Date", True)
            Case Else
                Me.txtCustomField.ColumnFilterAdd(SU.Fields.FieldType.ToString, FilterComparisionOperator.NotEquals, "Date", True)
        End Select

        ' Passing False rechecks the types, the check boxes and the reference grid without loading
        ' employees; employees load only through Display.
        Me.SelectionChanged(False)

    End Sub

    Private Sub txtPersonnelField_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtCustomField.TextBoxTextChanged

        ' Clearing the source also lifts its filter on the destination list, so every destination
        ' becomes selectable again.
        If Me.txtCustomField.TextBoxText = "" Then
            Me.txtDestination.ColumnFilterClear(SU.Fields.FieldType.ToString)
            If BooleanValue(Me.txtDestination.SearchDataRow, "Referenced") = False Then
                Me.HideEmployees(True)
                Me.splTop.Panel2Collapsed = True
            Else
                'Since this field doesn't have any reference data it won't be triggered off the reference grid.
                'We need to update the grid now to hide the Sub Controls and Grid or all selected items 
                Me.SelectionChanged(False)
            End If
        End If

    End Sub

    Private Sub txtPersonnelField_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtCustomField.TextBoxValidated

        Dim strFieldType As String

        'Filter on referenced values by Field Type
        'Text field is selected to allow All
        strFieldType = EVDERELStrings.ToString(Me.txtCustomField.SearchDataRowField(SU.Fields.FieldType.ToString, False))
        ' Mirrors the destination handler: a Date custom field limits the destinations to
        ' Date-typed rows, and a Text custom field limits them to the Text, Decimal and Reference
        ' rows.
        Select Case strFieldType
            Case ""
                Me.txtDestination.ColumnFilterClear(SU.Fields.FieldType.ToString)
            Case "Date"
                Me.txtDestination.ColumnFilterAdd(SU.Fields.FieldType.ToString, FilterComparisionOperator.Equals, "Date", True)
            Case Else
                Me.txtDestination.ColumnFilterAdd(SU.Fields.FieldType.ToString, FilterComparisionOperator.NotEquals, "Date", True)
        End Select

        Me.SelectionChanged(False)

    End Sub

    ''' <summary>
    ''' For referenced destinations the business layer fills grdReference with the source field's
    ''' values against the destination's reference values, and the top panel is shown. For any other
    ''' destination the panel is collapsed. Only the SelectionChanged(False) path calls this, so
    ''' Display keeps the mappings the user has already entered.
    ''' </summary>
    Private Sub ReferencedField()

        Try

            If BooleanValue(Me.txtDestination.SearchDataRow, "Referenced") = True Then

                CType(Me.BusLayer, HumanResources).TransferCustomFieldReferences(IntegerValue(Me.txtCustomField.SearchDataRow, SU.Fields.PersonnelField.ToString), Me.txtCustomField.TextBoxText, StringValue(Me.txtDestination.SearchDataRow, "DestinationField"), StringValue(Me.txtDestination.SearchDataRow, "DestinationFieldName"), Me.grdReference)
                Me.splTop.Panel2Collapsed = False
            Else
                Me.splTop.Panel2Collapsed = True
            End If

        Catch ex As Exception

            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' The subtract flags are passed when the employee grid loads, so changing either box hides the
    ''' loaded grid and disables Execute until Display is run again.
    ''' </summary>
    Private Sub SubtractCheckChanged(ByVal Sender As Object, ByVal e As System.EventArgs) _
    Handles chkSubtractInternal.CheckStateChangedByUser, chkSubtractExternal.CheckStateChangedByUser

        Call Me.HideEmployees(True)

    End Sub

    ''' <summary>
    ''' Display is the only path that loads the employee grid.
    ''' </summary>
    Protected Overrides Sub Display()

        Me.SelectionChanged(True)

    End Sub

    ''' <summary>
    ''' Recomputes how the form reflects the two lookups. DisplayEmployees True loads the employee
    ''' grid; False only refreshes the validation, the check boxes and the reference grid.
    ''' </summary>
    Private Sub SelectionChanged(ByVal DisplayEmployees As Boolean)

        Dim strTransferFieldType As String '(Date or Decimal)
        Dim strCustomFieldType As String '(Date or numeric or text)
        Dim bolSameTypes As Boolean

        Try

            strTransferFieldType = StringValue(Me.txtDestination.SearchDataRow, SU.Fields.FieldType.ToString)
            strCustomFieldType = StringValue(Me.txtCustomField.SearchDataRow, SU.Fields.FieldType.ToString)

            bolSameTypes = False
            ' Types match when both are Date or neither is. For example, a Decimal destination
            ' with a Text source matches, while a Date destination with a Text source does not. A
            ' blank type counts as non-Date.
            If strTransferFieldType = "Date" And strCustomFieldType = "Date" Then
                bolSameTypes = True
            ElseIf strTransferFieldType <> "Date" And strCustomFieldType <> "Date" Then
                bolSameTypes = True
            End If

            'Disable check boxes if destination field is not Years of Service (x)

            Select Case StringValue(Me.txtDestination.SearchDataRow, "DestinationField")
                ' Only the years-of-service destinations enable subtraction. External In State
                ' allows only the internal subtraction, Out of State allows both, and every other
                ' destination disables both boxes.
                Case SU.Fields.NetYosExternalInState.ToString
                    Me.ControlEditable(Me.chkSubtractExternal, False, False, True)
                    Me.ControlEditable(Me.chkSubtractInternal, True, False, False)
                Case SU.Fields.NetYosExternalOutOfState.ToString
                    Me.ControlEditable(Me.chkSubtractExternal, True, False, False)
                    Me.ControlEditable(Me.chkSubtractInternal, True, False, False)
                Case Else
                    Me.ControlEditable(Me.chkSubtractExternal, False, False, True)
                    Me.ControlEditable(Me.chkSubtractInternal, False, False, True)
            End Select

            ' And binds tighter than Or, so this is: destination blank, or (source blank and
            ' destination not referenced). A referenced destination with a blank source therefore
            ' reaches the Else branch.
            If Me.txtDestination.TextBoxText = "" Or Me.txtCustomField.TextBoxText = "" And BooleanValue(Me.txtDestination.SearchDataRow, "Referenced") = False Then

                Call Me.HideEmployees(True)
                Me.splTop.Panel2Collapsed = True

            Else

                ' The type error is raised only once a source field is entered; with Option
                ' Compare Text, > "" is true for any non-empty text.
                If bolSameTypes = False And Me.txtCustomField.TextBoxText > "" Then

                    Me.txtDestination.ValidationChange("Date fields must convert to date fields.", "", ValidationCodes.DisplayError, True)
                    Call Me.HideEmployees(True)

                Else

                    ' Clears any earlier type error on the destination lookup before going on.
                    Me.txtDestination.ValidationChange("", "", ValidationCodes.Valid, True)

                    If DisplayEmployees = True Then
                        ' Loads the candidate employees into grdEmployeeSelection using the
                        ' destination type, the source field, the length limit, the names, the
                        ' target table and the subtract flags, then shows the panel and enables
                        ' Execute.
                        CType(Me.BusLayer, HumanResources).TransferPersonnelFieldEmployees( _
                            StringValue( _
                                Me.txtDestination.SearchDataRow, SU.Fields.FieldType.ToString), _
                            IntegerValue(Me.txtCustomField.SearchDataRow, SU.Fields.PersonnelField.ToString), _
                            IntegerValue(Me.txtDestination.SearchDataRow, "FieldLength"), _
                                Me.txtCustomField.TextBoxText, _
                                Me.txtDestination.TextBoxText, _
                                StringValue(Me.txtDestination.SearchDataRow, "DestinationField"), _
                                StringValue(Me.txtDestination.SearchDataRow, "DestinationTable"), _
                                Me.chkSubtractInternal.Checked, _
                                Me.chkSubtractExternal.Checked, _
                                Me.grdEmployeeSelection)
                        Me.HideEmployees(False)
                        Me.grdEmployeeSelection.FixPosition()
                    Else
                        Call Me.HideEmployees(True)
                    End If

                End If

            End If

            ' The reference grid is rebuilt only on the selection path, so a Display call does not
            ' discard values already chosen in grdReference.
            If DisplayEmployees = False Then

                Call Me.ReferencedField()

            End If

        Catch ex As Exception

            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the employee panel and the Execute tool in step: a hidden grid always means Execute is
    ''' disabled.
    ''' </summary>
    Private Sub HideEmployees(ByVal Hide As Boolean)

        Me.splMain.Panel2Collapsed = Hide
        Me.barMenu.Tools(Tools.Execute.ToString).SharedProps.Enabled = Not Hide

    End Sub

    ''' <summary>
    ''' Runs the transfer for the checked employees, either through the reference mappings or as a
    ''' direct copy, then resets the form on success.
    ''' </summary>
    Protected Overrides Sub Execute()

        Dim strSelectedNumbers As String
        Dim dvReferenceValues As DataView
        Dim udResult As UpdateResults
        Dim bolNumeric As Boolean
        Dim ugrRow As UltraGridRow

        Try

            ' Nothing to run unless an employee grid is on screen.
            If Me.splMain.Panel2Collapsed = True Then Exit Sub

            ' Builds the list of checked employees' numbers; an empty string means none are
            ' checked.
            strSelectedNumbers = Me.grdEmployeeSelection.SelectedList(SU.Fields.IncludeInSelection.ToString, True, False, SU.Fields.EmployeeNumber.ToString, False)
            If strSelectedNumbers = "" Then
                MessageBox.Show("There are no employees selected.", SystemSettings.ApplicationTitle)
            Else

                If BooleanValue(Me.txtDestination.SearchDataRow, "Referenced") = True Then

                    'Check that values have been selected
                    dvReferenceValues = New DataView(Me.grdReference.DataView.Table)
                    ' Only reference rows where the user filled the column named after the
                    ' destination field are sent. For example, PayrollCodeDescription gives the
                    ' filter "PayrollCodeDescription Is not Null", and zero matching rows stops
                    ' the run.
                    dvReferenceValues.RowFilter = StringValue(Me.txtDestination.SearchDataRow, "DestinationField") + " Is not Null"
                    If dvReferenceValues.Count = 0 Then
                        MessageBox.Show("There are no referenced values selected.", SystemSettings.ApplicationTitle)
                        Exit Sub
                    Else
                        'Execute
                        udResult = CType(Me.BusLayer, HumanResources).TransferCustomFieldExecute( _
                            IntegerValue(Me.txtCustomField.SearchDataRow, SU.Fields.PersonnelField.ToString), _
                                    StringValue(Me.txtDestination.SearchDataRow, "DestinationField"), _
                                    StringValue(Me.txtDestination.SearchDataRow, "DestinationTable"), _
                                    Me.chkDelete.Checked, _
                                    strSelectedNumbers, _
                                    dvReferenceValues)

                    End If

                Else

                    bolNumeric = True
                    ' Decimal destinations (the years-of-service rows) need numeric NumberOfYears
                    ' values. The loop checks every row without stopping, so all bad included
                    ' cells are flagged, and valid or excluded cells are cleared of earlier
                    ' errors.
                    If EVDERELStrings.ToString(Me.txtDestination.SearchDataRowField(SU.Fields.FieldType.ToString, False)) = "Decimal" Then

                        For Each ugrRow In Me.grdEmployeeSelection.Rows

                            If ToBoolean(ugrRow.Cells(SU.Fields.IncludeInSelection.ToString).Value) = True AndAlso EVDERELNumbers.IsNumeric(ugrRow.Cells(SU.Fields.NumberOfYears.ToString).Value) = False Then

                                Me.grdEmployeeSelection.ValidationChange(ugrRow.Cells(SU.Fields.NumberOfYears.ToString), "Data is not numeric.", ValidationCodes.DisplayError)
                                bolNumeric = False
                            Else

                                Me.grdEmployeeSelection.CellIsValidated(ugrRow.Cells(SU.Fields.NumberOfYears.ToString))

                            End If

                        Next

                    End If

                    ' The direct-copy overload takes the source type and the subtract flags
                    ' instead of a reference view.
                    If bolNumeric = True Then
                        'Execute
                        udResult = CType(Me.BusLayer, HumanResources).TransferCustomFieldExecute( _
                                StringValue(Me.txtCustomField.SearchDataRow, SU.Fields.FieldType.ToString), _
                                IntegerValue(Me.txtCustomField.SearchDataRow, SU.Fields.PersonnelField.ToString), _
                                StringValue(Me.txtDestination.SearchDataRow, "DestinationField"), _
                                StringValue(Me.txtDestination.SearchDataRow, "DestinationTable"), _
                                Me.chkDelete.Checked, _
                                Me.chkSubtractInternal.Checked, _
                                Me.chkSubtractExternal.Checked, _
                                strSelectedNumbers)
                    Else
                        Me.StatusMessage("Data failed validation.", True)
                        Exit Sub
                    End If

                End If

                ' Both execute paths assign udResult before this point. An ErrorNumber of 0 starts
                ' a new record, and any other value reports the result message.
                If udResult.ErrorNumber = 0 Then
                    Me.dcMainDataControl.DataNew()
                    Me.StatusMessage("Custom field has been transferred.")
                Else
                    Me.StatusMessage("Error transferring custom field.", True, udResult.ResultMessage)
                End If

            End If

        Catch ex As Exception

            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub
End Class
