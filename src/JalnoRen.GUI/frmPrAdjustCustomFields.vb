' Runs a payroll form that applies one bulk adjustment to a chosen custom field across employees:
' convert it to numeric or referenced, create a value, increment it, or replace it. Picking a
' field records its type key, loads that field's reference list when the type key is 14708, and
' filters the adjustment options. Picking an option sets which value control is editable. Display
' then builds the stored-procedure parameters and shows the employee grid, and Execute sends that
' grid's table to the payroll business layer. Any later edit to a value collapses the grid, so
' Display must run again before Execute.
Option Compare Text
Option Explicit On

Imports JalnoRen
Imports NortaNix
Imports JalnoRen.SUBL
Imports System.Windows.Forms
Imports System.Diagnostics
Imports JalnoRen.SasControls

<CLSCompliant(False)> _
Partial Public Class frmPrAdjustCustomFields
    ''' <summary>
    ''' Type key of the selected custom field, read from its search row; the Select Case blocks
    ''' compare it with 14703, 14704, 14708 and 14709.
    ''' </summary>
    Private _CustomFieldLkUpKey As Integer = 0
    ''' <summary>
    ''' Selected AdjustOptions value, taken from the option combo's key; 0 (_None) means no option
    ''' is chosen yet.
    ''' </summary>
    Private _AdjustOption As Integer = 0
    ''' <summary>
    ''' Guards Display against running again while it is already running; its Finally always resets
    ''' it, even when the code exits early.
    ''' </summary>
    Private InProgress As Boolean

    ''' <summary>
    ''' Members get 0 to 5 in order, so _None is 0, and the others match the Code values stored in
    ''' the option table rows.
    ''' </summary>
    Private Enum AdjustOptions
        _None
        ConvertToNumeric
        ConvertToReferenced
        CreateNew
        Increment
        Replace
    End Enum

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Skips business-layer setup when the form is hosted by the designer.
        If Me.DesignMode Then Exit Sub
        SetBusinessLayer(splMain)
    End Sub

#Region "Set things up before the form is ready"
    Public Overrides Function FormCancelClosing() As Boolean
        ' Always returns False, so this form never asks to cancel a close.
        Return False
    End Function

    ''' <summary>
    ''' Builds the option list and disables Execute until Display has shown employees; the Finally
    ''' records the load flag and clears the busy state even if setup fails.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            SetReferenceTables()
            barMenu.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = False
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub
    Private Sub SetReferenceTables()
        Dim dtAdjustOptions As DataTable
        Try

            txtCustomFieldKey.ColumnHide(SU.Fields.F_1294_PRX_FieldDescription.ToString, True)

            dtAdjustOptions = New DataTable
            dtAdjustOptions = New DataTable("AdjustOptions")
            ' Code holds the AdjustOptions value and AdjustOption holds the display text; the four
            ' Boolean columns mark which field types each option is offered for.
            dtAdjustOptions.Columns.Add(New DataColumn("Code", GetType(Int32)))
            dtAdjustOptions.Columns.Add(New DataColumn("AdjustOption", GetType(String)))
            dtAdjustOptions.Columns.Add("EmplText", GetType(Boolean))
            dtAdjustOptions.Columns.Add("EmplDate", GetType(Boolean))
            dtAdjustOptions.Columns.Add("EmplDec", GetType(Boolean))
            dtAdjustOptions.Columns.Add("EmplRef", GetType(Boolean))

            ' Both convert options are flagged True only in EmplText, Increment only in EmplDate
            ' and EmplDec, and Create New and Replace in all four.
            dtAdjustOptions.Rows.Add(New Object() {AdjustOptions.ConvertToNumeric, "Convert to Numeric", True, False, False, False})
            dtAdjustOptions.Rows.Add(New Object() {AdjustOptions.ConvertToReferenced, "Convert to Referenced", True, False, False, False})
            dtAdjustOptions.Rows.Add(New Object() {AdjustOptions.CreateNew, "Create New", True, True, True, True})
            dtAdjustOptions.Rows.Add(New Object() {AdjustOptions.Increment, "Increment", False, True, True, False})
            dtAdjustOptions.Rows.Add(New Object() {AdjustOptions.Replace, "Replace", True, True, True, True})
            dtAdjustOptions.AcceptChanges()

            'Set up the location of combo's data for both the drop down list as well as the search form. 
            With txtAdjustOption
                ' The combo's key is its own data field, and ValueMember is Code, so
                ' PrimaryKeyValue returns the enum number that txtAdjustOption_TextBoxValidated
                ' reads.
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "AdjustOption"
                'does not need to be sorted by the U/I when the enumeration is built.
                .SearchDataView = dtAdjustOptions.DefaultView
                ' Hides every column except the display text, so the flag columns stay usable for
                ' filtering but are never shown.
                .ColumnHide("Code", True)
                .ColumnHide("EmplText", True)
                .ColumnHide("EmplDate", True)
                .ColumnHide("EmplDec", True)
                .ColumnHide("EmplRef", True)
            End With

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region "Adjust Custom Fields"
    Private Sub TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtDateFieldValue.TextBoxTextChanged, txtCustomFieldReferenceKey.TextBoxTextChanged, txtNumericFieldValue.TextBoxTextChanged, txtTextFieldValue.TextBoxTextChanged
        ' Changing any value collapses the employee grid and disables Execute, so a list built
        ' from old values cannot be executed.
        HideEmployees()
    End Sub
    Private Sub txtAdjustOption_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtAdjustOption.TextBoxValidated
        ' Runs SetAdjustOption only when the combo yields a non-zero option.
        _AdjustOption = EVDEREL.EVDERELNumbers.IntegerValue(txtAdjustOption.PrimaryKeyValue)
        If _AdjustOption <> 0 Then SetAdjustOption()
        HideEmployees()
    End Sub

    Private Sub txtCustomFieldKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCustomFieldKey.TextBoxValidated
        Try
            'Get the data type
            _CustomFieldLkUpKey = EVDEREL.EVDERELNumbers.IntegerValue(txtCustomFieldKey.SearchDataRow, SU.Fields.F_595_CustomFieldLkUpKey.ToString)

            'Clear out any column filters
            txtAdjustOption.ColumnFilterClear()

            'If the custom field is valid, then filter out any invalid adjust options.
            If txtCustomFieldKey.IsValid Then
                'Set the reference values 
                If _CustomFieldLkUpKey = 14708 Then
                    ' The selected field's primary key, as opposed to its type key, is what the
                    ' reference list procedure takes as @Key.
                    Dim intCustomFieldLkUpKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(txtCustomFieldKey.PrimaryKeyValue)
                    ' The control's Tag caches the key whose list is loaded, so picking the same
                    ' field again skips the database call; the current selection is cleared before
                    ' the new list is bound.
                    If EVDEREL.EVDERELNumbers.IntegerValue(txtCustomFieldReferenceKey.Tag) <> intCustomFieldLkUpKey Then
                        Dim dvReferenceKeys As DataView
                        txtCustomFieldReferenceKey.Tag = intCustomFieldLkUpKey
                        txtCustomFieldReferenceKey.NewData(DBNull.Value, DBNull.Value)
                        dvReferenceKeys = BusLayer.GetDataView(SU.Procedures.Search.PRX_GetCustomFieldDetailList.ToString, "@Key", intCustomFieldLkUpKey)
                        ' Sorting by the field's sort order keeps the drop-down in the order the
                        ' field defines instead of the query's order.
                        dvReferenceKeys.Sort = SU.Fields.F_1797_PRX_FieldSortOrder.ToString
                        txtCustomFieldReferenceKey.SearchDataView = dvReferenceKeys
                    End If
                End If

                'Filter the adjust options
                txtAdjustOption.ColumnFilterAdd(txtCustomFieldKey.SearchDataRow()(SU.Fields.F_1294_PRX_FieldDescription.ToString).ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True)
            End If

            ' The new field may have a different type, so the chosen option is checked again
            ' against it.
            If _AdjustOption <> 0 Then SetAdjustOption()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' In the Finally block, so even a failed lookup leaves the grid collapsed and Execute
            ' disabled.
            HideEmployees()
        End Try
    End Sub

    Private Sub HideEmployees()
        ' Collapsing Panel2 does more than hide the grid: Execute returns early while it is
        ' collapsed.
        splMain.Panel2Collapsed = True
        barMenu.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = False
    End Sub

    Private Sub SetAdjustOption()
        Try
            'Get the data type
            _CustomFieldLkUpKey = EVDEREL.EVDERELNumbers.IntegerValue(txtCustomFieldKey.SearchDataRow, SU.Fields.F_595_CustomFieldLkUpKey.ToString)

            ' Stays True unless the option/type pair is not allowed; it only decides which
            ' validation message is set at the end.
            Dim EnableEmployeeList As Boolean = True

            tsEmployeeSelection.Enabled = True
            Select Case _AdjustOption
                ' Both convert options need no new value, so every value control is locked, and so
                ' is the employee selection; they are allowed only for type key 14703.
                Case AdjustOptions.ConvertToNumeric, AdjustOptions.ConvertToReferenced
                    'convert to numeric or convert to reference
                    If _CustomFieldLkUpKey <> 14703 Then EnableEmployeeList = False

                    'Disable all fields.
                    DisableControls()
                    tsEmployeeSelection.Enabled = False

                ' Clears any row filter on the custom field search view, then sets decimal mode
                ' and unlocks only the value control that matches the field type.
                Case AdjustOptions.CreateNew, AdjustOptions.Replace
                    'create a new value or replace a value
                    txtCustomFieldKey.SearchDataView.RowFilter = ""

                    'Set data field properties based on the data type
                    SetNumericType(True)

                    'Enable data control based on data type.
                    EnableValue()

                ' Only txtNumericFieldValue is editable; for type 14704 it switches to whole
                ' numbers limited to -99..99, for 14709 to decimal mode.
                Case AdjustOptions.Increment
                    'increment
                    'set numeric types
                    Select Case _CustomFieldLkUpKey
                        Case 14709
                            'numeric field
                            SetNumericType(True)
                        Case 14704
                            'date field
                            SetNumericType(False)
                        Case Else
                            'cannot increment any other type of field.
                            EnableEmployeeList = False
                    End Select

                    DisableControls(txtNumericFieldValue)

                ' An option outside the enum is flagged and the method exits before the pairing
                ' check below.
                Case Else
                    'Invalid option
                    txtAdjustOption.ValidationChange("Invalid Data")
                    Exit Sub
            End Select

            If Not EnableEmployeeList Then
                ' Marks the option combo invalid so Display's IsValid check hides the grid instead
                ' of loading employees for a pair that is not allowed.
                txtAdjustOption.ValidationChange("Adjust option is not valid for this custom field type.", , , True)
            ElseIf Not txtAdjustOption.IsValid Then
                ' Clears an error left by an earlier, invalid pairing once the current pair is
                ' allowed.
                txtAdjustOption.ValidationChange(, , ValidationCodes.None)
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub SetNumericType(ByVal SetDecimal As Boolean)
        'Set decimal, min and max values depending on if a decimal or integer field 
        txtNumericFieldValue.AllowDecimals = SetDecimal
        ' Decimal mode allows 14 characters; whole-number mode allows 3, enough for "-99".
        If SetDecimal Then
            txtNumericFieldValue.MaxLength = 14
            txtNumericFieldValue.Minimum = 0
            txtNumericFieldValue.Maximum = 0
        Else
            txtNumericFieldValue.MaxLength = 3
            txtNumericFieldValue.Minimum = -99
            txtNumericFieldValue.Maximum = 99
        End If

    End Sub

    Private Sub EnableValue()
        'enable a specific value tt either have a default value or to create a value.
        Select Case _CustomFieldLkUpKey
            Case 14704
                'Enable date values.
                DisableControls(txtDateFieldValue)
            Case 14709
                'Enable numeric values. 
                DisableControls(txtNumericFieldValue)
            Case 14708
                'Enable reference dropdown list
                DisableControls(txtCustomFieldReferenceKey)
            Case 14703
                'Enable reference text value
                DisableControls(txtTextFieldValue)
        End Select
    End Sub

    ''' <summary>
    ''' Applies the two-argument overload to all four value controls; passing Nothing locks all of
    ''' them.
    ''' </summary>
    Private Sub DisableControls(Optional ByVal EditableControl As SasControls.SuControlParent = Nothing)
        Try
            DisableControls(txtCustomFieldReferenceKey, EditableControl)
            DisableControls(txtDateFieldValue, EditableControl)
            DisableControls(txtNumericFieldValue, EditableControl)
            DisableControls(txtTextFieldValue, EditableControl)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub DisableControls(ByVal ControlToTest As SasControls.SuControlParent, ByVal EditableControl As SasControls.SuControlParent)
        Try
            ' Controls are matched by Name, not by reference; only the match gets
            ' ControlEditable's first flag set, and the rest get the other flag pattern.
            If Not EditableControl Is Nothing AndAlso ControlToTest.Name = EditableControl.Name Then
                ControlEditable(ControlToTest, True, False, False)
            Else
                ControlEditable(ControlToTest, False, False, True)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region "Display or execute the form"
    Protected Overrides Sub Display()
        ' Status is cleared before loading so an old error or success message is not left beside
        ' the new list.
        ToolClickValidation()
        StatusMessage("")

        'display employees only when all validation are passed.
        If txtAdjustOption.IsValid AndAlso txtCustomFieldKey.IsValid Then
            ' A second call arriving while a load is underway returns at once.
            If InProgress Then Exit Sub
            Try
                Dim dvEmployees As DataView
                Dim scParameters() As SqlClient.SqlParameter = Nothing
                InProgress = True
                Select Case _AdjustOption
                    Case AdjustOptions.ConvertToNumeric
                        ' ReDim(1) creates two slots, the field key and a flag of 1 that selects
                        ' the conversion query.
                        ReDim scParameters(1)
                        scParameters(0) = New SqlClient.SqlParameter("@CustomFieldKey", txtCustomFieldKey.PrimaryKeyValue)
                        scParameters(1) = New SqlClient.SqlParameter("@ConvertToNumeric", 1)
                    Case AdjustOptions.ConvertToReferenced
                        ReDim scParameters(1)
                        scParameters(0) = New SqlClient.SqlParameter("@CustomFieldKey", txtCustomFieldKey.PrimaryKeyValue)
                        scParameters(1) = New SqlClient.SqlParameter("@ConvertToReferenced", 1)
                    Case AdjustOptions.CreateNew, AdjustOptions.Replace
                        ' Five slots: the field key, then one slot for each value kind, all
                        ' DBNull; only the slot that matches the field type is filled, and only
                        ' when its control has text.
                        ReDim scParameters(4)
                        scParameters(0) = New SqlClient.SqlParameter("@CustomFieldKey", txtCustomFieldKey.PrimaryKeyValue)
                        scParameters(1) = New SqlClient.SqlParameter("@NewDateValue", DBNull.Value)
                        scParameters(2) = New SqlClient.SqlParameter("@NewDecimalValue", DBNull.Value)
                        scParameters(3) = New SqlClient.SqlParameter("@NewCustemFieldReferenceKey", DBNull.Value)
                        scParameters(4) = New SqlClient.SqlParameter("@NewTextValue", DBNull.Value)
                        Select Case _CustomFieldLkUpKey
                            Case 14704
                                If Not txtDateFieldValue.TextBoxText = "" Then scParameters(1).Value = txtDateFieldValue.DateValue
                            Case 14709
                                If Not txtNumericFieldValue.TextBoxText = "" Then scParameters(2).Value = txtNumericFieldValue.TextBoxValue
                            Case 14708
                                If Not txtCustomFieldReferenceKey.TextBoxText = "" Then scParameters(3).Value = txtCustomFieldReferenceKey.PrimaryKeyValue
                            Case 14703
                                If Not txtTextFieldValue.TextBoxText = "" Then scParameters(4).Value = txtTextFieldValue.TextBoxText
                        End Select
                    Case AdjustOptions.Increment
                        Select Case _CustomFieldLkUpKey
                            Case 14704
                                ' For a date field the increment is sent as a whole number, e.g.
                                ' text "-5" becomes @DateIncrementValue -5; a numeric field sends
                                ' the value as entered.
                                ReDim scParameters(1)
                                scParameters(0) = New SqlClient.SqlParameter("@CustomFieldKey", txtCustomFieldKey.PrimaryKeyValue)
                                scParameters(1) = New SqlClient.SqlParameter("@DateIncrementValue", EVDEREL.EVDERELNumbers.IntegerValue(txtNumericFieldValue.TextBoxValue))
                            Case 14709
                                ReDim scParameters(1)
                                scParameters(0) = New SqlClient.SqlParameter("@CustomFieldKey", txtCustomFieldKey.PrimaryKeyValue)
                                scParameters(1) = New SqlClient.SqlParameter("@DecimalIncrementValue", txtNumericFieldValue.TextBoxValue)
                        End Select
                    Case Else
                        ' No valid option means nothing to list, so the grid stays collapsed;
                        ' Finally still resets InProgress.
                        HideEmployees()
                        Exit Sub
                End Select

                'get the employee list based on the scParameters
                dvEmployees = BusLayer.GetDataView(SU.Procedures.Search.PRX_GetEmployeesForCustomFieldAdjust.ToString, scParameters)

                ' Showing the panel and enabling Execute is what lets Execute proceed.
                splMain.Panel2Collapsed = False
                barMenu.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = True

                grdEmployeeSelection.FixPosition()
                ' Stores the field type on the grid along with its data.
                grdEmployeeSelection.Tag = _CustomFieldLkUpKey
                grdEmployeeSelection.DataView(True) = dvEmployees
                Select Case _AdjustOption
                    Case AdjustOptions.CreateNew
                        ' Create New lists only employees with no current value; Increment and
                        ' Replace list only those that have one. Any NewValue filter left from an
                        ' earlier load is removed.
                        grdEmployeeSelection.ColumnFilterAdd("CurrentValue", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, DBNull.Value, True)
                        grdEmployeeSelection.ColumnFilterClear("NewValue", 0)
                    Case AdjustOptions.Increment, AdjustOptions.Replace
                        grdEmployeeSelection.ColumnFilterAdd("CurrentValue", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, DBNull.Value, True)
                        grdEmployeeSelection.ColumnFilterClear("NewValue", 0)
                    Case AdjustOptions.ConvertToNumeric, AdjustOptions.ConvertToReferenced
                        ' The convert options show every row and hide the lookup column.
                        grdEmployeeSelection.ColumnFiltersClear(0)
                        grdEmployeeSelection.ColumnHide(SU.Fields.F_1939_PRX_FieldLookup.ToString, True)
                    Case Else
                        'do nothing.
                End Select

                If _CustomFieldLkUpKey = 14708 Then
                    Dim dvDropDownList As DataView
                    ' A separate view over the reference table, so sorting it does not change the
                    ' view bound to txtCustomFieldReferenceKey.
                    dvDropDownList = New DataView(txtCustomFieldReferenceKey.SearchDataView.Table)
                    dvDropDownList.Sort = SU.Fields.F_1797_PRX_FieldSortOrder.ToString
                    grdEmployeeSelection.DropDownList(0, "CurrentValue", SU.Fields.F_596_CustomFieldLstKey.ToString, SU.Fields.F_1797_PRX_FieldSortOrder.ToString, "", "", "Current Value", EditTypes.Text, 10, True, dvDropDownList, False, SU.Fields.F_1796_PRX_FieldLookupSortOrder.ToString)
                    grdEmployeeSelection.DropDownList(0, "NewValue", SU.Fields.F_596_CustomFieldLstKey.ToString, SU.Fields.F_1797_PRX_FieldSortOrder.ToString, "", "", "New Value", EditTypes.Text, 10, True, dvDropDownList, False, SU.Fields.F_1796_PRX_FieldLookupSortOrder.ToString)

                    Select Case _AdjustOption
                        Case AdjustOptions.CreateNew
                            ' For referenced fields the Equals or NotEquals filter is applied
                            ' again with an empty string instead of DBNull.
                            grdEmployeeSelection.ColumnFilterAdd("CurrentValue", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "", True)
                        Case AdjustOptions.Replace
                            grdEmployeeSelection.ColumnFilterAdd("CurrentValue", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, "", True)
                    End Select

                End If

            Catch ex As Exception
                LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
            Finally
                InProgress = False
            End Try
        Else
            HideEmployees()
        End If
    End Sub

    Protected Overrides Sub Execute()
        Dim intResult As Int32

        ' Both combos must be valid and the grid must be visible, so Execute acts only on a list
        ' Display has built and no later edit has cleared.
        If txtAdjustOption.IsValid AndAlso txtCustomFieldKey.IsValid Then
            intResult = 0
        Else
            intResult = 1
        End If
        If intResult = 1 Or splMain.Panel2Collapsed Then Exit Sub

        Try
            'Validate selected employees
            If Not (_AdjustOption = AdjustOptions.ConvertToNumeric Or _AdjustOption = AdjustOptions.ConvertToReferenced) AndAlso grdEmployeeSelection.SelectedList() = "" Then
                StatusMessage("No employees are selected.", True)
                Exit Sub
            End If

            'Set the result message to a message indicating the process is running.
            FormBusy(True, "Processing...")
            ' A new view over the grid's whole table is passed, not the filtered view, along with
            ' the field key, the type key and one Boolean for each convert option.
            Dim urUpdateResults As UpdateResults = CType(BusLayer, Business.Payroll).AdjustCustomFields(New DataView(grdEmployeeSelection.DataView.Table), EVDEREL.EVDERELNumbers.IntegerValue(txtCustomFieldKey.PrimaryKeyValue), _CustomFieldLkUpKey, _AdjustOption = AdjustOptions.ConvertToNumeric, _AdjustOption = AdjustOptions.ConvertToReferenced)

            FormBusy(False)
            If urUpdateResults.ErrorNumber = 0 Then
                ' Reloads the custom field list, since a conversion can change a field's type,
                ' then resets the form and collapses the grid.
                txtCustomFieldKey.SearchDataView = BusLayer.GetDataView(SU.Procedures.Search.PRX_GetCustomFields.ToString)
                dcMainDataControl.DataNew()
                HideEmployees()
                StatusMessage("Update successful.")
            Else
                ' A failure keeps the grid and its selections so the user can retry; the business
                ' layer's message is passed along with the status text.
                StatusMessage("Error updating custom fields.", True, urUpdateResults.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Clears the busy state if an exception skipped the FormBusy(False) call above.
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub
#End Region

End Class
