Option Compare Text

Public Class frmPrAddDeductToEmployee
    Inherits frmPrMaint

#Region " Private Structures "
    ''' <summary>
    ''' The numeric values double as the Code column of the lookup built in SetAddOptions, so the
    ''' number read back from txtAddOption's key maps straight onto a member; _None means no option
    ''' has been chosen.
    ''' </summary>
    Private Enum AddOptions
        _None = 0
        CreateNew = 1
        CopyExisting = 2
        UpdateExisting = 3
    End Enum

#End Region

#Region " Private Variables "
    ''' <summary>
    ''' Current mode. It is reset to _None for each new record and whenever the option box is
    ''' emptied, and every CheckStateChangedByUser handler below acts only when it is CreateNew.
    ''' </summary>
    Dim _AddOption As AddOptions = AddOptions._None
    ''' <summary>
    ''' Deduction type lookup key for the deduction the mode is based on: taken from the new key in
    ''' create mode and from the old key whenever the old key validates. SetFieldsToEdit,
    ''' DeductionDisplayOptions and ValidateDeductionTypes branch on it or compare against it; it
    ''' returns to 0 on each new record.
    ''' </summary>
    Dim mintDeductionTypeLkUpKey As Integer = 0
#End Region

#Region " Form Setup Code "

    ''' <summary>
    ''' Runs on the form's Load event, before any data is shown, to attach the business layer to
    ''' splMain and to give each start/end date pair its validation map.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(Me.splMain)
        ' Both date controls of a pair receive the same dictionary, which maps the start and end
        ' date fields to that pair's controls.
        Dim ValidationInfo As Dictionary(Of NortaNix.SU.Fields, SasControls.SuControlParent) = New Dictionary(Of NortaNix.SU.Fields, SasControls.SuControlParent)
        ValidationInfo.Add(NortaNix.SU.Fields.StartDeducDate, Me.txtDedEmpleeStartDate)
        ValidationInfo.Add(NortaNix.SU.Fields.EndDeducDate, Me.txtDedEmpleeEndDate)
        Me.txtDedEmpleeStartDate.ValidationInformation = ValidationInfo
        Me.txtDedEmpleeEndDate.ValidationInformation = ValidationInfo
        ' Rebinding the variable to a new dictionary, rather than clearing the first one, keeps
        ' the map already held by the employee date controls intact.
        ValidationInfo = New Dictionary(Of NortaNix.SU.Fields, SasControls.SuControlParent)
        ValidationInfo.Add(NortaNix.SU.Fields.StartDeducDate, Me.txtDedEmplrStartDate)
        ValidationInfo.Add(NortaNix.SU.Fields.EndDeducDate, Me.txtDedEmplrEndDate)
        Me.txtDedEmplrStartDate.ValidationInformation = ValidationInfo
        Me.txtDedEmplrEndDate.ValidationInformation = ValidationInfo
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        'Add code to prevent form from closing
        Return False
    End Function

    ''' <summary>
    ''' Override of the base form's data-view hook: prepares the add-option lookup, starts a blank
    ''' record and applies the current option. The outer Finally records FormDataIsLoaded and clears
    ''' the busy state even if setup throws, while the inner Catch only logs, so a setup failure
    ''' leaves the form usable but only partly configured.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            'First make sure the form and all controls are properly setup before any data is loaded.
            Dim dtAddOption As DataTable
            Try
                dtAddOption = New DataTable
                ' SetAddOptions takes the table ByRef and replaces it with a new populated table,
                ' so the empty table created on the line above is discarded.
                SetAddOptions(dtAddOption)
                ' The option box stores the numeric Code and shows the AddOption text; Code is
                ' hidden from the dropdown so the user sees only the three labels.
                With Me.txtAddOption
                    .KeyFieldName = .DataFieldName
                    .ValueMember = "Code"
                    .DisplayMember = "AddOption" 'Description field name
                    .SearchDataView = dtAddOption.DefaultView
                    .ColumnHide("Code", True)
                End With
                ' AddOption is called after DataNew so the editable state of the key and detail
                ' controls is applied to the fresh record.
                Me.dcMainDataControl.DataNew()
                Me.AddOption()
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End Try
        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            'Places the form in a NOT busy state and empties the status bar
            'No need to call StatusMessage if using this function
            Me.FormBusy(False)
        End Try
    End Sub

#End Region

#Region " Page Specific Code "

#Region " Add Specific Code "

    ''' <summary>
    ''' Runs as part of adding a new record: reloads both frequency grids, forgets the previous mode
    ''' and deduction type, then runs EmployeeSearch, which with _None matches no case and so
    ''' empties and disables the employee grid. The base call comes last, after this form's state is
    ''' reset.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Me.DeductionFrequencies()
        _AddOption = AddOptions._None
        Me.mintDeductionTypeLkUpKey = 0
        Me.EmployeeSearch()
        MyBase.AddNewAdditional(e)
    End Sub

#End Region

#Region " General Display Code "

    ''' <summary>
    ''' Loads the deduction frequency list once and copies the same first table into both the
    ''' employee and employer grids, each sorted by DeductionFrequencyNumber; any failure is only
    ''' logged.
    ''' </summary>
    Private Sub DeductionFrequencies()
        Try
            Dim dstDeductionFrequency As DataSet = BusLayer.GetDataSet(NortaNix.SU.Procedures.Search.Deduction_Frequency.ToString)
            Me.grdDedEmpleeFreq.DataCopyFromTable(dstDeductionFrequency.Tables(0))
            Me.grdDedEmpleeFreq.DataView.Sort = "DeductionFrequencyNumber"
            Me.grdDedEmplrFreq.DataCopyFromTable(dstDeductionFrequency.Tables(0))
            Me.grdDedEmplrFreq.DataView.Sort = "DeductionFrequencyNumber"
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the three-row lookup behind txtAddOption: Code holds the AddOptions value (1, 2 or 3)
    ''' and AddOption holds the label. _None gets no row, so it cannot be chosen from the list.
    ''' AcceptChanges marks the rows unchanged so they look like loaded data rather than pending
    ''' inserts.
    ''' </summary>
    Protected Sub SetAddOptions(ByRef dtAddOption As DataTable)
        Try
            dtAddOption = New DataTable("AddOptions")
            dtAddOption.Columns.Add(New DataColumn("Code", GetType(Integer)))
            dtAddOption.Columns.Add(New DataColumn("AddOption", GetType(String)))
            dtAddOption.Rows.Add(AddOptions.CreateNew, "Create New")
            dtAddOption.Rows.Add(AddOptions.CopyExisting, "Copy Existing")
            dtAddOption.Rows.Add(AddOptions.UpdateExisting, "Update Existing")
            dtAddOption.AcceptChanges()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the field-selection grid for the current deduction type. Rows are ordered by each
    ''' control's FieldSequence through the Sequence sort, and every row starts unselected.
    ''' </summary>
    Protected Sub ShowFields()
        'Display Fields to Add/Edit
        Dim dtFieldsToEdit As New DataTable
        SetFieldsToEdit(dtFieldsToEdit)
        Dim dvwFieldsToEdit As DataView = New DataView(dtFieldsToEdit)
        dvwFieldsToEdit.Sort = "Sequence"
        Me.grdFieldSelect.Initialized = False
        Me.grdFieldSelect.DataView = dvwFieldsToEdit
    End Sub

    ''' <summary>
    ''' Fills the field-selection table. Member number and comments are always listed as applying to
    ''' Both; which panels are added then depends on mintDeductionTypeLkUpKey. For example,
    ''' EmployerContribution lists the controls of both the employee and employer panels,
    ''' EmployeeContribution only the employee panel, and EmployerPayable only the employer panel. A
    ''' type matching no case yields just the two common rows.
    ''' </summary>
    Protected Sub SetFieldsToEdit(ByRef dtFieldsToEdit As DataTable)
        Try
            dtFieldsToEdit = New DataTable("FieldsToEdit")
            dtFieldsToEdit.Columns.Add(New DataColumn("Selected", GetType(Boolean)))
            dtFieldsToEdit.Columns.Add(New DataColumn("Sequence", GetType(Integer)))
            dtFieldsToEdit.Columns.Add(New DataColumn("ControlName", GetType(String)))
            dtFieldsToEdit.Columns.Add(New DataColumn("FieldName", GetType(String)))
            dtFieldsToEdit.Columns.Add(New DataColumn("AppliesTo", GetType(String)))
            dtFieldsToEdit.Columns.Add(New DataColumn("DataFieldName", GetType(String)))
            dtFieldsToEdit.Columns.Add(New DataColumn("DataTableName", GetType(String)))
            dtFieldsToEdit.Rows.Add(False, Me.txtDeductMemberNumber.FieldSequence, Me.txtDeductMemberNumber.ControlName, Me.txtDeductMemberNumber.LabelText, "Both", Me.txtDeductMemberNumber.DataFieldName.ToString, Me.txtDeductMemberNumber.DataTableName.ToString)
            dtFieldsToEdit.Rows.Add(False, Me.txtDeductionComments.FieldSequence, Me.txtDeductionComments.ControlName, Me.txtDeductionComments.LabelText, "Both", Me.txtDeductionComments.DataFieldName.ToString, Me.txtDeductionComments.DataTableName.ToString)
            Select Case Me.mintDeductionTypeLkUpKey
                Case NortaNix.SU.LookupKeys.DeductionTypeK.EmployeeContribution
                    Me.SetFieldsToEdit(dtFieldsToEdit, Me.panDedEmplee, "Employee", NortaNix.SU.Tables.DeductionEmployee.ToString)
                Case NortaNix.SU.LookupKeys.DeductionTypeK.EmployerContribution, NortaNix.SU.LookupKeys.DeductionTypeK.EmployerOnly
                    Me.SetFieldsToEdit(dtFieldsToEdit, Me.panDedEmplee, "Employee", NortaNix.SU.Tables.DeductionEmployee.ToString)
                    ' Employer rows get the DeductionEmployee table name with the _Expense suffix,
                    ' so employee and employer fields from the same table stay distinguishable by
                    ' DataTableName.
                    Me.SetFieldsToEdit(dtFieldsToEdit, Me.panDedEmplr, "Employer", NortaNix.SU.Tables.DeductionEmployee.ToString + NortaNix.SU.AdditionalSelectInfo._Expense.ToString)
                Case NortaNix.SU.LookupKeys.DeductionTypeK.EmployerPayable, NortaNix.SU.LookupKeys.DeductionTypeK.EmployerExpense
                    Me.SetFieldsToEdit(dtFieldsToEdit, Me.panDedEmplr, "Employer", NortaNix.SU.Tables.DeductionEmployee.ToString + NortaNix.SU.AdditionalSelectInfo._Expense.ToString)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row per control sitting directly in the panel; nested containers are not walked.
    ''' Grids are tested before ISasControls, get a blank DataFieldName and a label ending " for
    ''' selected Rate Type", and keep their own table name. Other data controls get the
    ''' DataTableName passed in.
    ''' </summary>
    Protected Sub SetFieldsToEdit(ByRef dtFieldsToEdit As DataTable, ByVal pan As Panel, ByVal AppliesTo As String, ByVal DataTableName As String)
        For Each ctl As Control In pan.Controls
            If TypeOf (ctl) Is SasControls.SuGrid Then
                Dim grd As SasControls.SuGrid = CType(ctl, SasControls.SuGrid)
                ' A grid whose AdditionalSelectInfo is _BlankLine uses its table name as is; any
                ' other value is appended to the table name, like the _Expense suffix used for
                ' employer fields.
                If grd.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine Then
                    dtFieldsToEdit.Rows.Add(False, grd.FieldSequence, grd.ControlName, grd.LabelText + " for selected Rate Type", AppliesTo, "", grd.DataTableName.ToString)
                Else
                    dtFieldsToEdit.Rows.Add(False, grd.FieldSequence, grd.ControlName, grd.LabelText + " for selected Rate Type", AppliesTo, "", grd.DataTableName.ToString + grd.AdditionalSelectInfo.ToString)
                End If
                grd = Nothing
            ElseIf TypeOf (ctl) Is Interfaces.ISasControls Then
                Dim sasctl As Interfaces.ISasControls = CType(ctl, Interfaces.ISasControls)
                ' The rate type row also switches the amounts grid in FieldEditableSelected, so
                ' its label names both; a label of "Rate Type" with AppliesTo "Employer" becomes
                ' "Rate Type and Employer Amounts".
                If sasctl.DataFieldName = NortaNix.SU.Fields.RateTypeLkUpKey Then
                    dtFieldsToEdit.Rows.Add(False, sasctl.FieldSequence, sasctl.ControlName, sasctl.LabelText + " and " + AppliesTo + " Amounts", AppliesTo, sasctl.DataFieldName.ToString, DataTableName)
                Else
                    dtFieldsToEdit.Rows.Add(False, sasctl.FieldSequence, sasctl.ControlName, sasctl.LabelText, AppliesTo, sasctl.DataFieldName.ToString, DataTableName)
                End If
                sasctl = Nothing
            End If
        Next
    End Sub
#End Region

#Region " Employee Add Options "
    ''' <summary>
    ''' Only in create mode does ticking Active change the layout: it opens or locks the employee
    ''' group and then loads the rate type and declining flag from the new deduction's defaults. In
    ''' copy and update modes the groups are driven by the field-selection grid instead.
    ''' </summary>
    Private Sub chkDedEmpleeActive_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkDedEmpleeActive.CheckStateChangedByUser
        If _AddOption = AddOptions.CreateNew Then
            Me.DeductionDisplayActive(Me.chkDedEmpleeActive, Me.grpEmployeeDeducts, Me.txtDedEmpleeRateType, Me.chkDedEmpleeDeclining, Me.txtDedEmpleeBalance, "")
            Me.DeductionDisplayDefault(Me.chkDedEmpleeActive, Me.txtDedEmpleeRateType, Me.chkDedEmpleeDeclining, Me.txtDedEmpleeBalance, Me.grdDedEmpleeFreq)
        End If
    End Sub

    Private Sub chkDedEmplrActive_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkDedEmplrActive.CheckStateChangedByUser
        If _AddOption = AddOptions.CreateNew Then
            Me.DeductionDisplayActive(Me.chkDedEmplrActive, Me.grpEmployerDeducts, Me.txtDedEmplrRateType, Me.chkDedEmplrDeclining, Me.txtDedEmplrBalance, "Expense")
            Me.DeductionDisplayDefault(Me.chkDedEmplrActive, Me.txtDedEmplrRateType, Me.chkDedEmplrDeclining, Me.txtDedEmplrBalance, Me.grdDedEmplrFreq)
        End If
    End Sub

    ''' <summary>
    ''' In create mode the balance field's editability tracks the declining checkbox, using the same
    ''' flag pattern as DeductionSetup and DeductionDisplayDefault.
    ''' </summary>
    Private Sub chkDedEmpleeDeclining_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkDedEmpleeDeclining.CheckStateChangedByUser
        If _AddOption = AddOptions.CreateNew Then
            Me.ControlEditable(Me.txtDedEmpleeBalance, Me.chkDedEmpleeDeclining.Checked, Me.chkDedEmpleeDeclining.Checked, Not (Me.chkDedEmpleeDeclining.Checked))
        End If
    End Sub

    Private Sub chkDedEmplrDeclining_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkDedEmplrDeclining.CheckStateChangedByUser
        If _AddOption = AddOptions.CreateNew Then
            Me.ControlEditable(Me.txtDedEmplrBalance, Me.chkDedEmplrDeclining.Checked, Me.chkDedEmplrDeclining.Checked, Not (Me.chkDedEmplrDeclining.Checked))
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the column rules of the matching frequency grid whenever the rate type is
    ''' validated, which also blanks values in any column that becomes disabled.
    ''' </summary>
    Private Sub txtDedEmpleeRateType_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDedEmpleeRateType.TextBoxValidated
        Me.DeductionRatesActivate(Me.grdDedEmpleeFreq, Me.txtDedEmpleeRateType)
    End Sub

    Private Sub txtDedEmplrRateType_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDedEmplrRateType.TextBoxValidated
        Me.DeductionRatesActivate(Me.grdDedEmplrFreq, Me.txtDedEmplrRateType)
    End Sub

    ''' <summary>
    ''' Chooses which frequency-grid column is editable from the rate type key. Flat_Amount,
    ''' Hourly_Amount and Limit allow Frequency and disable DeductionGoalOrAmount; key 0 disables
    ''' both; any other key allows DeductionGoalOrAmount and disables Frequency. The grid is then
    ''' made visible unless an exception was thrown.
    ''' </summary>
    Private Sub DeductionRatesActivate(ByVal FreqGrid As SasControls.SuGrid, ByVal RateTextBox As SasControls.SuControlParent)
        Try
            Select Case EVDEREL.EVDERELNumbers.IntegerValue(RateTextBox.PrimaryKeyValue)
                Case NortaNix.SU.LookupKeys.DeductionRateK.Flat_Amount, NortaNix.SU.LookupKeys.DeductionRateK.Hourly_Amount, NortaNix.SU.LookupKeys.DeductionRateK.Limit
                    Me.DeductionRatesActivate(FreqGrid, NortaNix.SU.Fields.DeductionGoalOrAmount, Infragistics.Win.UltraWinGrid.Activation.Disabled)
                    Me.DeductionRatesActivate(FreqGrid, NortaNix.SU.Fields.Frequency, Infragistics.Win.UltraWinGrid.Activation.AllowEdit)
                Case 0
                    Me.DeductionRatesActivate(FreqGrid, NortaNix.SU.Fields.DeductionGoalOrAmount, Infragistics.Win.UltraWinGrid.Activation.Disabled)
                    Me.DeductionRatesActivate(FreqGrid, NortaNix.SU.Fields.Frequency, Infragistics.Win.UltraWinGrid.Activation.Disabled)
                Case Else
                    Me.DeductionRatesActivate(FreqGrid, NortaNix.SU.Fields.DeductionGoalOrAmount, Infragistics.Win.UltraWinGrid.Activation.AllowEdit)
                    Me.DeductionRatesActivate(FreqGrid, NortaNix.SU.Fields.Frequency, Infragistics.Win.UltraWinGrid.Activation.Disabled)
            End Select
            FreqGrid.Visible = True
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the activation of one column. When disabling, it also walks every row and writes DBNull
    ''' into that column, so a value entered under an earlier rate type cannot be counted by
    ''' ValidateGrid's non-null test.
    ''' </summary>
    Private Sub DeductionRatesActivate(ByVal FreqGrid As SasControls.SuGrid, ByVal ColumnKey As NortaNix.SU.Fields, ByVal Activation As Infragistics.Win.UltraWinGrid.Activation)
        Try
            FreqGrid.ColumnCellActivation(ColumnKey.ToString, Activation, 0)
            If Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled Then
                Dim RowEnum As Infragistics.Win.UltraWinGrid.RowEnumerator = FreqGrid.Rows.GetEnumerator
                Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow
                While RowEnum.MoveNext()
                    Row = RowEnum.Current
                    ' Only non-null cells are written, which skips updating rows that are already
                    ' empty.
                    If Row.Cells(ColumnKey.ToString).Value IsNot System.DBNull.Value Then
                        Row.Cells(ColumnKey.ToString).SetValue(System.DBNull.Value, False)
                    End If
                End While
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Keys of 0 or less are ignored, which is how DeductionSetup(-1) skips this step. Otherwise
    ''' the Frequency dropdown in both grids is reloaded with the frequencies the search returns for
    ''' that deduction key.
    ''' </summary>
    Private Sub DeductionRatesDropdown(ByVal intDeductionKey As Integer)
        If intDeductionKey > 0 Then
            Dim frequencyDataView As DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.Deduction_Frequency_By_DeductionKey.ToString, "@Key", intDeductionKey)
            Me.grdDedEmpleeFreq.DropDownDataViewRefresh(NortaNix.SU.Fields.Frequency.ToString, 0, frequencyDataView)
            Me.grdDedEmplrFreq.DropDownDataViewRefresh(NortaNix.SU.Fields.Frequency.ToString, 0, frequencyDataView)
        End If
    End Sub

    ''' <summary>
    ''' Applies the whole display setup for a deduction in order: group editability first, then the
    ''' two balance fields from their declining checkboxes, then each frequency grid's column rules
    ''' from its rate type, and finally the frequency dropdowns. Passing -1 locks the groups and
    ''' skips the dropdown refresh.
    ''' </summary>
    Private Sub DeductionSetup(ByVal DeductionKey As Integer)
        Try
            Me.DeductionDisplayOptions(DeductionKey)
            Me.ControlEditable(Me.txtDedEmpleeBalance, Me.chkDedEmpleeDeclining.Checked, Me.chkDedEmpleeDeclining.Checked, Not (Me.chkDedEmpleeDeclining.Checked))
            Me.ControlEditable(Me.txtDedEmplrBalance, Me.chkDedEmplrDeclining.Checked, Me.chkDedEmplrDeclining.Checked, Not (Me.chkDedEmplrDeclining.Checked))
            Me.DeductionRatesActivate(Me.grdDedEmpleeFreq, Me.txtDedEmpleeRateType)
            Me.DeductionRatesActivate(Me.grdDedEmplrFreq, Me.txtDedEmplrRateType)
            Me.DeductionRatesDropdown(DeductionKey)
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' A key of 0 or less locks the options panel and both deduction groups. Otherwise the options
    ''' panel opens and the employer group follows its Active checkbox. The employee group follows
    ''' its own checkbox for EmployerContribution or EmployerOnly, is locked for EmployerPayable or
    ''' EmployerExpense, and is left unchanged for any other type.
    ''' </summary>
    Private Sub DeductionDisplayOptions(ByVal DeductionKey As Integer)
        Try
            If DeductionKey <= 0 Then
                Me.GroupControlsEditable(Me.splTop.Panel2, False, False, True)
                Me.GroupControlsEditable(Me.grpEmployeeDeducts, False, False, True)
                Me.GroupControlsEditable(Me.grpEmployerDeducts, False, False, True)
            Else
                Me.GroupControlsEditable(Me.splTop.Panel2, True, False, False)
                Me.DeductionDisplayActive(Me.chkDedEmplrActive, Me.grpEmployerDeducts, Me.txtDedEmplrRateType, Me.chkDedEmplrDeclining, Me.txtDedEmplrBalance, "Expense")
                Select Case Me.mintDeductionTypeLkUpKey
                    Case NortaNix.SU.LookupKeys.DeductionTypeK.EmployerContribution, NortaNix.SU.LookupKeys.DeductionTypeK.EmployerOnly
                        Me.DeductionDisplayActive(Me.chkDedEmpleeActive, Me.grpEmployeeDeducts, Me.txtDedEmpleeRateType, Me.chkDedEmpleeDeclining, Me.txtDedEmpleeBalance, "")
                    Case NortaNix.SU.LookupKeys.DeductionTypeK.EmployerPayable, NortaNix.SU.LookupKeys.DeductionTypeK.EmployerExpense
                        Me.GroupControlsEditable(Me.grpEmployeeDeducts, False, False, True)
                End Select
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' When the Active box is ticked, reads the deduction row for the new key and copies its
    ''' declining flag, and its rate type when that is not null, into this side's controls. It then
    ''' re-runs the grid column rules and the balance editability so they match the copied values.
    ''' An unticked box leaves everything untouched.
    ''' </summary>
    Private Sub DeductionDisplayDefault(ByVal ActiveChk As SasControls.SuCheckBox, ByVal RateType As SasControls.SuComboEntry, ByVal DecliningChk As SasControls.SuCheckBox, ByVal DecliningBal As SasControls.SUEntry, ByVal FreqGrid As SasControls.SuGrid)
        Try
            If ActiveChk.Checked Then
                Dim drwProcessInformation As DataRow = BusLayer.GetDataRow(NortaNix.SU.Procedures.Select.Deduction.ToString, "@Key", Me.txtNewDeductionKey.PrimaryKeyValue)
                'Setting the checkboxes here keeps the other controls from displaying incorrectly
                If drwProcessInformation(NortaNix.SU.Fields.RateTypeLkUpKey.ToString) IsNot System.DBNull.Value Then
                    RateType.NewData(Nothing, drwProcessInformation(NortaNix.SU.Fields.RateTypeLkUpKey.ToString), "", SasControls.ValidationCodes.ValidationChanged)
                    Me.DeductionRatesActivate(FreqGrid, RateType)
                End If
                DecliningChk.NewData(drwProcessInformation(NortaNix.SU.Fields.DecliningBalance.ToString), SasControls.ValidationCodes.ValidationChanged)
                Me.ControlEditable(DecliningBal, DecliningChk.Checked, DecliningChk.Checked, Not (DecliningChk.Checked))
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Walks a group and its nested panels. The Active box itself stays editable, the balance
    ''' follows the declining box while Active is ticked, grids are enabled with Active, and every
    ''' other data control is opened or locked with Active. Afterwards the rate type is required
    ''' exactly when Active is ticked: when ticked its code is reset to Unknown, and when unticked
    ''' an invalid rate type is cleared with NewData.
    ''' </summary>
    Private Sub DeductionDisplayActive(ByVal ActiveChk As SasControls.SuCheckBox, ByVal GroupBox1 As Control, ByVal RateType As SasControls.SuComboEntry, ByVal DecliningChk As SasControls.SuCheckBox, ByVal DecliningBal As SasControls.SUEntry, ByVal Expense As String)
        Try
            Dim ctl As Control
            For Each ctl In GroupBox1.Controls
                If ctl Is ActiveChk Then
                    CType(ctl, Interfaces.ISasControls).Editable = True
                ElseIf ctl Is DecliningBal And ActiveChk.Checked Then
                    Me.ControlEditable(CType(ctl, Interfaces.ISasControls), DecliningChk.Checked, DecliningChk.Checked, Not (DecliningChk.Checked))
                ElseIf TypeOf (ctl) Is SasControls.SuGrid Then
                    ctl.Enabled = ActiveChk.Checked
                ElseIf TypeOf (ctl) Is Interfaces.ISasControls Then
                    Me.ControlEditable(CType(ctl, Interfaces.ISasControls), ActiveChk.Checked, False, True)
                ElseIf TypeOf (ctl) Is Panel Then
                    ' The recursion passes the same controls down, so the Active box, rate type
                    ' and balance are still recognised when they sit inside a nested panel.
                    Me.DeductionDisplayActive(ActiveChk, ctl, RateType, DecliningChk, DecliningBal, Expense)
                End If
            Next
            RateType.Required = ActiveChk.Checked
            If ActiveChk.Checked Then
                RateType.ValidCode = SasControls.ValidationCodes.Unknown
            Else
                If Not (RateType.IsValid) Then
                    RateType.NewData()
                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region " Add Options "

    ''' <summary>
    ''' Any change to the option collapses the result panels so an earlier Display cannot be
    ''' executed under the new mode. An emptied box resets the mode to _None without reconfiguring
    ''' any controls.
    ''' </summary>
    Private Sub txtAddOption_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtAddOption.TextBoxTextChanged
        Me.Collapse(True)
        If txtAddOption.PrimaryKeyValue IsNot DBNull.Value Then
            Me.AddOption()
        Else
            _AddOption = AddOptions._None
        End If
    End Sub

    ''' <summary>
    ''' Applies the chosen option to the key controls. Copy opens both keys and the inactivate-old
    ''' box, create opens only the new key, and update opens only the old key. Copy and any unlisted
    ''' value lock the deduction groups through DeductionSetup(-1), while create and update set them
    ''' up from the new key. The field grid is enabled only in update mode.
    ''' </summary>
    Private Sub AddOption()
        Try
            ' Non-short-circuit Or. Switching from CopyExisting (2) to UpdateExisting (3) gives 2
            ' <> 3, so the panels collapse, while re-selecting the same option keeps an expanded
            ' display; _None always collapses.
            If _AddOption <> EVDEREL.EVDERELNumbers.IntegerValue(Me.txtAddOption.PrimaryKeyValue) Or _AddOption = AddOptions._None Then
                Me.Collapse(True)
            End If
            _AddOption = EVDEREL.EVDERELNumbers.IntegerValue(Me.txtAddOption.PrimaryKeyValue)
            Select Case _AddOption
                Case AddOptions.CopyExisting
                    Me.grdFieldSelect.Enabled = False
                    Me.DeductionSetup(-1)
                    Me.ControlEditable(Me.txtOldDeductionKey, True, True, False)
                    Me.ControlEditable(Me.txtNewDeductionKey, True, True, False)
                    Me.ControlEditable(Me.chkInactivateOld, True, False, False)
                    ' If both keys are already filled, a type mismatch is reported on the option
                    ' box straight away.
                    Me.ValidateDeductionTypes()
                Case AddOptions.CreateNew
                    Me.DeductionSetup(EVDEREL.EVDERELNumbers.IntegerValue(Me.txtNewDeductionKey.PrimaryKeyValue))
                    Me.grdFieldSelect.Enabled = False
                    Me.ControlEditable(Me.txtOldDeductionKey, False, False, True)
                    Me.ControlEditable(Me.txtNewDeductionKey, True, True, False)
                    Me.ControlEditable(Me.chkInactivateOld, False, False, True)
                Case AddOptions.UpdateExisting
                    Me.DeductionSetup(EVDEREL.EVDERELNumbers.IntegerValue(Me.txtNewDeductionKey.PrimaryKeyValue))
                    Me.grdFieldSelect.Enabled = True
                    Me.ControlEditable(Me.txtOldDeductionKey, True, True, False)
                    Me.ControlEditable(Me.txtNewDeductionKey, False, False, True)
                    Me.ControlEditable(Me.chkInactivateOld, False, False, True)
                Case Else
                    Me.DeductionSetup(-1)
                    Me.grdFieldSelect.Enabled = False
                    Me.ControlEditable(Me.chkInactivateOld, False, False, True)
            End Select
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Compares mintDeductionTypeLkUpKey with the type in the new key's search row and reports the
    ''' outcome on txtAddOption. An old deduction of type EmployerOnly with a new one of type
    ''' EmployerPayable gives BadData with "Deductions are not the same type." and returns False;
    ''' matching types clear the message and return True. If either key is empty the code becomes
    ''' Unknown and the result is False.
    ''' </summary>
    Private Function ValidateDeductionTypes() As Boolean
        If Me.txtOldDeductionKey.PrimaryKeyValue IsNot DBNull.Value AndAlso Me.txtNewDeductionKey.PrimaryKeyValue IsNot DBNull.Value Then
            If Me.mintDeductionTypeLkUpKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.txtNewDeductionKey.SearchDataRow, NortaNix.SU.Fields.DeductionTypeLkUpKey.ToString) Then
                Me.txtAddOption.ValidationChange("", "", SasControls.ValidationCodes.ValidationChanged, True)
                Return True
            Else
                Me.txtAddOption.ValidationChange("Deductions are not the same type.", "", SasControls.ValidationCodes.BadData, True)
                Return False
            End If
        Else
            Me.txtAddOption.ValidationChange("", "", SasControls.ValidationCodes.Unknown, True)
            Return False
        End If
    End Function

    ''' <summary>
    ''' The rate type box and its frequency grid appear as two rows that switch the same controls,
    ''' so selecting one clears the Selected flag on its partner's row. The Select Case swaps the
    ''' name for the partner's; this method is only called for those four names.
    ''' </summary>
    Private Sub UnselectFieldToEdit(ByVal ControlName As String)
        Try
            Select Case ControlName
                Case Me.txtDedEmpleeRateType.Name
                    ControlName = Me.grdDedEmpleeFreq.Name
                Case Me.grdDedEmpleeFreq.Name
                    ControlName = Me.txtDedEmpleeRateType.Name
                Case Me.txtDedEmplrRateType.Name
                    ControlName = Me.grdDedEmplrFreq.Name
                Case Me.grdDedEmplrFreq.Name
                    ControlName = Me.txtDedEmplrRateType.Name
            End Select
            ' A separate view over the grid's table is filtered, so the grid's own view and sort
            ' stay untouched; only the first matching row is cleared.
            Dim vwCheck As DataView = New DataView(Me.grdFieldSelect.DataView.Table)
            vwCheck.RowFilter = "ControlName ='" + ControlName + "' And Selected = True"
            If vwCheck.Count > 0 Then
                vwCheck(0)("Selected") = False
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub grdFieldSelect_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdFieldSelect.CellValidated
        ' Only edits to the Selected column change field editability.
        If e.Cell.Column.Key = "Selected" Then
            Me.FieldEditableSelected(e.Cell.Row, EVDEREL.EVDERELMisc.ToBoolean(e.Cell.Value))
        End If
    End Sub

    ''' <summary>
    ''' Opens or locks the form controls that a field-selection row stands for. Rate type rows
    ''' switch both the rate box and the frequency grid, re-apply the column rules and reload the
    ''' frequency dropdown from the old deduction key. Comments and member number rows switch just
    ''' their own control. Any other row is matched by control name among the direct children of the
    ''' employee or employer panel, chosen by AppliesTo.
    ''' </summary>
    Private Sub FieldEditableSelected(ByVal GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal bolSelected As Boolean)
        Try
            Dim Control As Control
            Select Case CType(GridRow.Cells("ControlName").Text, String)
                Case Me.txtDedEmpleeRateType.Name, Me.grdDedEmpleeFreq.Name
                    Me.ControlEditable(Me.txtDedEmpleeRateType, bolSelected, bolSelected, Not (bolSelected))
                    Me.grdDedEmpleeFreq.Enabled = bolSelected
                    Me.DeductionRatesActivate(Me.grdDedEmpleeFreq, txtDedEmpleeRateType)
                    Me.DeductionRatesDropdown(EVDEREL.EVDERELNumbers.IntegerValue(txtOldDeductionKey.PrimaryKeyValue))
                    If bolSelected Then
                        UnselectFieldToEdit(CType(GridRow.Cells("ControlName").Text, String))
                    End If
                Case Me.txtDedEmplrRateType.Name, Me.grdDedEmplrFreq.Name
                    Me.ControlEditable(Me.txtDedEmplrRateType, bolSelected, bolSelected, Not (bolSelected))
                    Me.grdDedEmplrFreq.Enabled = bolSelected
                    Me.DeductionRatesActivate(Me.grdDedEmplrFreq, txtDedEmplrRateType)
                    Me.DeductionRatesDropdown(EVDEREL.EVDERELNumbers.IntegerValue(txtOldDeductionKey.PrimaryKeyValue))
                    If bolSelected Then
                        UnselectFieldToEdit(CType(GridRow.Cells("ControlName").Text, String))
                    End If
                Case Me.txtDeductionComments.Name
                    Me.ControlEditable(Me.txtDeductionComments, bolSelected, False, Not (bolSelected))
                Case Me.txtDeductMemberNumber.Name
                    Me.ControlEditable(Me.txtDeductMemberNumber, bolSelected, False, Not (bolSelected))
                Case Else
                    Select Case CType(GridRow.Cells("AppliesTo").Text, String)
                        Case "Employee"
                            For Each Control In Me.panDedEmplee.Controls
                                If Control.Name = CType(GridRow.Cells("ControlName").Text, String) Then
                                    Me.ControlEditable(CType(Control, Interfaces.ISasControls), bolSelected, False, Not (bolSelected))
                                End If
                            Next
                        Case "Employer"
                            For Each Control In Me.panDedEmplr.Controls
                                If Control.Name = CType(GridRow.Cells("ControlName").Text, String) Then
                                    Me.ControlEditable(CType(Control, Interfaces.ISasControls), bolSelected, False, Not (bolSelected))
                                End If
                            Next
                    End Select
            End Select
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Editing either key collapses the result panels. Because Execute stops while splMain's second
    ''' panel is collapsed, the user has to Display again before processing with the changed keys.
    ''' </summary>
    Private Sub DeductionKey_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtOldDeductionKey.TextBoxTextChanged, txtNewDeductionKey.TextBoxTextChanged
        Me.Collapse(True)
    End Sub

    ''' <summary>
    ''' Rejects a new key whose text equals the old key's text. In create mode a valid new key
    ''' supplies the deduction type and sets up the groups from it; in copy mode the two keys' types
    ''' are compared. Update mode does nothing further here.
    ''' </summary>
    Private Sub txtNewDeductionKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtNewDeductionKey.TextBoxValidated
        Try
            If Me.txtOldDeductionKey.TextBoxText <> "" Then
                If Me.txtNewDeductionKey.TextBoxText = Me.txtOldDeductionKey.TextBoxText Then
                    Me.txtNewDeductionKey.ValidationChange("Invalid Data.", SasControls.ValidationCodes.BadData)
                    Exit Sub
                End If
            End If
            If Me.txtNewDeductionKey.IsValid Then
                If _AddOption = AddOptions.CreateNew Then
                    Me.mintDeductionTypeLkUpKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.txtNewDeductionKey.SearchDataRow, NortaNix.SU.Fields.DeductionTypeLkUpKey.ToString)
                    Me.DeductionSetup(EVDEREL.EVDERELNumbers.IntegerValue(Me.txtNewDeductionKey.PrimaryKeyValue))
                    Me.grdFieldSelect.Enabled = False
                    Exit Sub
                End If
            End If
            If _AddOption = AddOptions.CopyExisting Then
                Me.ValidateDeductionTypes()
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the equality check from the old-key side. When the keys now differ, a BadData flag
    ''' on a filled new key is reset to Unknown. A valid old key supplies the deduction type and
    ''' locks the groups, then either re-checks the types (copy) or rebuilds and enables the field
    ''' grid (update).
    ''' </summary>
    Private Sub txtOldDeductionKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtOldDeductionKey.TextBoxValidated
        Try
            If Me.txtOldDeductionKey.TextBoxText <> "" AndAlso Me.txtNewDeductionKey.TextBoxText = Me.txtOldDeductionKey.TextBoxText Then
                Me.txtNewDeductionKey.ValidationChange("Invalid Data.", SasControls.ValidationCodes.BadData)
            ElseIf Me.txtNewDeductionKey.PrimaryKeyValue IsNot DBNull.Value AndAlso Me.txtNewDeductionKey.ValidCode = SasControls.ValidationCodes.BadData Then
                Me.txtNewDeductionKey.ValidationChange("", SasControls.ValidationCodes.Unknown)
            End If
            If Me.txtOldDeductionKey.IsValid Then
                Me.mintDeductionTypeLkUpKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.txtOldDeductionKey.SearchDataRow, NortaNix.SU.Fields.DeductionTypeLkUpKey.ToString)
                Me.DeductionSetup(-1)
                Select Case _AddOption
                    Case AddOptions.CopyExisting
                        Me.grdFieldSelect.Enabled = False
                        Me.ValidateDeductionTypes()
                    Case AddOptions.UpdateExisting
                        Me.ShowFields()
                        Me.grdFieldSelect.Enabled = True
                End Select
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub EmployeeSearch()
        Try
            Dim NeedToSearch As Boolean = True
            ' Existing filters are cleared first so the EmployeeActive filter added below is not
            ' added again on each search.
            Me.grdEmployeeSelection.ColumnFiltersClear(0)
            Me.grdEmployeeSelection.Initialized = False
            Select Case _AddOption
                Case AddOptions.CopyExisting
                    If Me.txtOldDeductionKey.PrimaryKeyValue IsNot DBNull.Value And Me.txtNewDeductionKey.PrimaryKeyValue IsNot DBNull.Value Then
                        Me.grdEmployeeSelection.DataView = Me.BusLayer.GetDataView(NortaNix.SU.Procedures.Search.Employee_Deduction.ToString, _
                                                                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@DeductionKey", Me.txtOldDeductionKey.PrimaryKeyValue), _
                                                                        New SqlClient.SqlParameter("@NoDeductionKey", Me.txtNewDeductionKey.PrimaryKeyValue)})
                        NeedToSearch = False
                    End If
                Case AddOptions.CreateNew
                    If Me.txtNewDeductionKey.PrimaryKeyValue IsNot DBNull.Value Then
                        Me.grdEmployeeSelection.DataView = Me.BusLayer.GetDataView(NortaNix.SU.Procedures.Search.Employee_Deduction.ToString, _
                                                                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@NoDeductionKey", Me.txtNewDeductionKey.PrimaryKeyValue)})
                        NeedToSearch = False
                    End If
                Case AddOptions.UpdateExisting
                    If Me.txtOldDeductionKey.PrimaryKeyValue IsNot DBNull.Value Then
                        Me.grdEmployeeSelection.DataView = Me.BusLayer.GetDataView(NortaNix.SU.Procedures.Search.Employee_Deduction.ToString, _
                                                                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@DeductionKey", Me.txtOldDeductionKey.PrimaryKeyValue)})
                        NeedToSearch = False
                    End If
            End Select
            If NeedToSearch Then
                Me.grdEmployeeSelection.DataView = Nothing
                Me.grdEmployeeSelection.Enabled = False
            Else
                Me.grdEmployeeSelection.Enabled = True
                Me.grdEmployeeSelection.ColumnFilterAdd("EmployeeActive", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, False)
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#End Region

#Region " Execute Menu Functions "

    ''' <summary>
    ''' Runs the chosen operation for the selected employees after a chain of checks; any failure
    ''' reports through the status bar and stops. The checks are base data validation, an expanded
    ''' result panel, at least one selected employee, then mode-specific tests. Create needs an
    ''' Active side and update needs a selected field; both need SaveEvents to succeed and each
    ''' enabled amount grid to hold a value. Copy relies on the payroll layer's
    ''' TestDeductionRateTable. The business call runs only after a Yes confirmation.
    ''' </summary>
    Protected Overrides Sub Execute()
        Try
            Dim HeaderMessage As String = "Data failed validation."
            Dim DetailMessage As String = ""
            'Although not necessary every page should evaluate the DataValid result from the
            'MainDataControl.  If this is false then don't need to call additional data tests since
            'things are not good.  Also errors will be report rom this central location
            If Me.DataIsValid(DetailMessage, HeaderMessage) = False Then
                Me.StatusMessage(HeaderMessage, True, DetailMessage)
                Exit Sub
            End If
            If Me.splMain.Panel2Collapsed Then
                Exit Sub
            End If
            'Exit if no selected employees
            Dim vwEmployeesSelected As DataView = New DataView(Me.grdEmployeeSelection.DataView.Table)
            vwEmployeesSelected.RowFilter = NortaNix.SU.Fields.Selected.ToString & " = True"
            If vwEmployeesSelected.Count = 0 Then
                Me.StatusMessage("There are no employees selected.", True)
                Exit Sub
            End If

            Select Case _AddOption
                ' Create and update share the save and amount-grid checks below; only their first
                ' test differs.
                Case AddOptions.CreateNew, AddOptions.UpdateExisting
                    If _AddOption = AddOptions.CreateNew Then
                        'Test if valid rate type has been supplied
                        If Me.chkDedEmpleeActive.checked = False And Me.chkDedEmplrActive.Checked = False Then
                            Me.StatusMessage("There is no active deduction information to add.", True)
                            Exit Sub
                        End If
                    Else
                        Dim vwFieldsSelected As DataView = New DataView(Me.grdFieldSelect.DataView.Table, NortaNix.SU.Fields.Selected.ToString & "=True", "", DataViewRowState.CurrentRows)
                        If vwFieldsSelected.Count = 0 Then
                            Me.StatusMessage("There are no fields selected to edit.", True)
                            Exit Sub
                        End If
                    End If
                    ' SaveEvents must succeed before the amount grids are checked and before
                    ' EditDataSet is handed to the business layer.
                    If Me.dcMainDataControl.SaveEvents(SasControls.UpdateOptions.SearchAndEvents) = False Then
                        Me.StatusMessage("Data failed to save.", True)
                        Exit Sub
                    End If
                    ' ValidateGrid passes a disabled grid, and DeductionDisplayActive disables a
                    ' side's grid when its Active box is unticked, so an inactive side needs no
                    ' amounts.
                    If Me.ValidateGrid(Me.grdDedEmpleeFreq) = False Then
                        Me.StatusMessage("There are no Employee Amounts entered.", True)
                        Exit Sub
                    End If
                    If Me.ValidateGrid(Me.grdDedEmplrFreq) = False Then
                        Me.StatusMessage("There are no Employer Amounts entered.", True)
                        Exit Sub
                    End If
                ' Copy mode skips the local grid checks and asks the payroll layer to test the
                ' rate tables for the employee grid against both keys.
                Case AddOptions.CopyExisting
                    If CType(Me.BusLayer, JalnoRen.Business.Payroll).TestDeductionRateTable(Me.grdEmployeeSelection, EVDEREL.EVDERELNumbers.IntegerValue(txtOldDeductionKey.PrimaryKeyValue), EVDEREL.EVDERELNumbers.IntegerValue(txtNewDeductionKey.PrimaryKeyValue), txtNewDeductionKey.TextBoxText) = False Then
                        Me.StatusMessage("Data failed validation.", True)
                        Exit Sub
                    End If
            End Select
            'Get user input after all errors have been checked.
            If MessageBox.Show("Do you want to update these employees?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.FormBusy(True, "Processing...")
                ' The -999 placeholder stays if no case runs. Any ErrorNumber other than 0 is
                ' reported as a failure, together with ResultMessage.
                Dim updateResults As New NortaNix.UpdateResults(-999, "Nothing to do.")
                Select Case _AddOption
                    Case AddOptions.CopyExisting
                        updateResults = CType(Me.BusLayer, JalnoRen.Business.Payroll).CopyExistingDeduction(vwEmployeesSelected, EVDEREL.EVDERELNumbers.IntegerValue(txtOldDeductionKey.PrimaryKeyValue), EVDEREL.EVDERELNumbers.IntegerValue(txtNewDeductionKey.PrimaryKeyValue), chkInactivateOld.Checked)
                    Case AddOptions.CreateNew
                        updateResults = CType(Me.BusLayer, JalnoRen.Business.Payroll).CreateNewDeduction(vwEmployeesSelected, EVDEREL.EVDERELNumbers.IntegerValue(txtNewDeductionKey.PrimaryKeyValue), Me.dcMainDataControl.EditDataSet)
                    Case AddOptions.UpdateExisting
                        updateResults = CType(Me.BusLayer, JalnoRen.Business.Payroll).UpdateExistingDeduction(vwEmployeesSelected, EVDEREL.EVDERELNumbers.IntegerValue(txtOldDeductionKey.PrimaryKeyValue), Me.dcMainDataControl.EditDataSet, Me.grdFieldSelect.DataView.Table)
                End Select
                Me.FormBusy(False)
                ' On success the form starts a fresh record and collapses the panels, so the
                ' processed list cannot be run again without a new Display.
                If updateResults.ErrorNumber = 0 Then
                    Me.dcMainDataControl.DataNew()
                    StatusMessage("Update successful.")
                    Me.Collapse(True)
                Else
                    StatusMessage("Error adding deductions.", True, updateResults.ResultMessage)
                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Clears the busy state if an exception escaped between FormBusy(True) and
            ' FormBusy(False).
            If Me.FormIsBusy Then
                Me.FormBusy(False)
            End If
        End Try
    End Sub

#Region " Validation Functions "

    'This is called after the program has performed the standard field required, max length, valid response programing
    Protected Overrides Sub ValidateDone(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Adds mode-specific checks only when the base validation left DataValid True. Copy
        ' requires matching deduction types, and update requires every selected employee's rate
        ' types and declining flags to fit the chosen fields. Create adds nothing here.
        Try
            MyBase.ValidateDone(e)
            If Me.dcMainDataControl.DataValid Then
                Select Case _AddOption
                    Case AddOptions.CopyExisting
                        Me.dcMainDataControl.DataValid = Me.ValidateDeductionTypes()
                    Case AddOptions.UpdateExisting
                        Me.dcMainDataControl.DataValid = Me.ValidateDeductionRateTable
                End Select
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for a disabled grid, or when at least one row has an amount or a frequency;
    ''' otherwise it falls through and returns the Boolean default, False. Exceptions are rethrown
    ''' to the caller rather than logged here.
    ''' </summary>
    Private Function ValidateGrid(ByVal grid As SasControls.SuGrid) As Boolean
        Try
            If grid.Enabled = False Then
                Return True
            End If
            Dim dvwDeducAmount As DataView = New DataView(grid.DataView.Table)
            dvwDeducAmount.RowFilter = NortaNix.SU.Fields.DeductionGoalOrAmount.ToString + " Is Not Null or " + NortaNix.SU.Fields.Frequency.ToString + " Is Not Null"
            If dvwDeducAmount.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks every row of the employee grid against the update fields, marking cells as it goes. A
    ''' side's rate type test applies only when that side's frequency grid row is selected in the
    ''' field grid, and then requires the employee's rate type text to equal the form's. The
    ''' declining test applies when the form's declining box is unticked with a non-zero balance,
    ''' and then requires the employee's declining column to be True.
    ''' </summary>
    Private Function ValidateDeductionRateTable() As Boolean
        Dim Val As Boolean = True
        Try
            ' Checked = 0 compares a Boolean with 0, which is True when the box is unticked.
            ' Unticked with a balance of 150 gives True; a ticked box, or a balance of 0, gives
            ' False.
            Dim blnEmployeeDecliningZeroBalance As Boolean = (chkDedEmpleeDeclining.Checked = 0 AndAlso txtDedEmpleeBalance.TextBoxValue <> 0)
            Dim blnEmployeeOK As Boolean

            Dim blnEmployerDecliningZeroBalance As Boolean = (chkDedEmplrDeclining.Checked = 0 AndAlso txtDedEmplrBalance.TextBoxValue <> 0)
            Dim blnEmployerOK As Boolean

            Dim vwCheck As DataView = New DataView(Me.grdFieldSelect.DataView.Table)
            vwCheck.RowFilter = "ControlName ='" + Me.grdDedEmpleeFreq.Name + "' And Selected = True"
            blnEmployeeOK = vwCheck.Count > 0
            vwCheck.RowFilter = "ControlName ='" + Me.grdDedEmplrFreq.Name + "' And Selected = True"
            blnEmployerOK = vwCheck.Count > 0

            With Me.grdEmployeeSelection
                ' The two validation columns are added only the first time, so repeated validation
                ' reuses them.
                If Not .ColumnExists("EmployeeRateTypeValidation") Then
                    'Dealing with only sql data, does not change defaults
                    .ColumnAdd("EmployeeRateTypeValidation", True)
                    .ColumnAdd("EmployerRateTypeValidation", True)
                Else
                    'Do nothing since this grid was already set up for selection of rows
                End If
            End With
            Dim RowEnum As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.grdEmployeeSelection.Rows.GetEnumerator
            Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow
            While RowEnum.MoveNext()
                Row = RowEnum.Current
                ' Non-short-circuit And: all four tests run for every row even after a failure, so
                ' every offending cell is flagged, not just the first. Unselected rows pass and
                ' have their marks reset.
                Val = Val And Me.TestDeductionRateTable(Row, "EmployeeRateType", blnEmployeeOK, Me.txtDedEmpleeRateType.TextBoxText) And _
                 Me.TestDeductionRateTable(Row, "EmployerRateType", blnEmployerOK, Me.txtDedEmplrRateType.TextBoxText) And _
                 Me.TestDeclining(Row, "EmployeeDeclining", blnEmployeeDecliningZeroBalance) And _
                 Me.TestDeclining(Row, "EmployerDeclining", blnEmployerDecliningZeroBalance)

            End While

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return Val
    End Function

    ''' <summary>
    ''' Passes and clears the cell's mark when the row is not selected, when the declining rule is
    ''' off, or when the row's declining value is True. Otherwise it marks the cell "Invalid Data"
    ''' and returns False.
    ''' </summary>
    Private Function TestDeclining(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal ColumnKey As String, ByVal Declining As Boolean) As Boolean
        TestDeclining = True
        Try
            'Test Declining
            If Not EVDEREL.EVDERELMisc.ToBoolean(row.Cells(NortaNix.SU.Fields.Selected.ToString).Value) OrElse Declining = False OrElse EVDEREL.EVDERELMisc.ToBoolean(row.Cells(ColumnKey).Value) Then
                Me.grdEmployeeSelection.ValidationChange(row.Cells(ColumnKey), "", SasControls.ValidationCodes.ValidationChanged)
            Else
                Me.grdEmployeeSelection.ValidationChange(row.Cells(ColumnKey), "Invalid Data", SasControls.ValidationCodes.BadData)
                TestDeclining = False
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern for rate types. An unselected row, a side not being updated, or
    ''' cell text equal to the form's rate type text passes. Otherwise the cell shows "Rate Type
    ''' does not match" and the function returns False; the text comparison is case-insensitive.
    ''' </summary>
    Private Function TestDeductionRateTable(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal ColumnKey As String, ByVal MatchRateType As Boolean, ByVal RateType As String) As Boolean
        TestDeductionRateTable = True
        Try
            If Not EVDEREL.EVDERELMisc.ToBoolean(row.Cells(NortaNix.SU.Fields.Selected.ToString).Value) OrElse MatchRateType = False OrElse row.Cells(ColumnKey).Text = RateType Then
                Me.grdEmployeeSelection.ValidationChange(row.Cells(ColumnKey), "", SasControls.ValidationCodes.ValidationChanged)
            Else
                Me.grdEmployeeSelection.ValidationChange(row.Cells(ColumnKey), "Rate Type does not match", SasControls.ValidationCodes.BadData)
                TestDeductionRateTable = False
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

#End Region

#End Region

#Region " Create Menu Functions "

    ''' <summary>
    ''' Validates the option and both keys with non-short-circuit And, so all three show their
    ''' errors. It then builds the field grid, expands the panels and loads employees. Each field
    ''' row is then applied as selected in create mode and as unselected otherwise, so create starts
    ''' fully open while copy and update start locked. This only sets control states; the Selected
    ''' cells themselves stay False.
    ''' </summary>
    Protected Overrides Sub Display()
        Try
            If Me.txtAddOption.ValidateControl And Me.txtOldDeductionKey.ValidateControl And Me.txtNewDeductionKey.ValidateControl Then
                Me.ShowFields()
                Me.Collapse(False)
                Me.EmployeeSearch()
                Dim ChkState As Boolean = _AddOption = AddOptions.CreateNew
                Dim RowEnum As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.grdFieldSelect.Rows.GetEnumerator
                While RowEnum.MoveNext()
                    Me.FieldEditableSelected(RowEnum.Current, ChkState)
                End While
                ' The Active handlers are called directly so each group matches its Active box;
                ' the handlers themselves act only in create mode, which this check mirrors.
                If _AddOption = AddOptions.CreateNew Then
                    'Display coresponding fields active and not active
                    Me.chkDedEmpleeActive_CheckStateChangedByUser(chkDedEmpleeActive, Nothing)
                    Me.chkDedEmplrActive_CheckStateChangedByUser(chkDedEmplrActive, Nothing)
                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the lower panes of all three splitters together; Execute treats a collapsed
    ''' splMain as meaning nothing has been displayed yet.
    ''' </summary>
    Private Sub Collapse(ByVal Collapsed As Boolean)
        Me.splMain.Panel2Collapsed = Collapsed
        Me.splTop.Panel2Collapsed = Collapsed
        Me.splAddOptions.Panel2Collapsed = Collapsed
    End Sub

#End Region

End Class
