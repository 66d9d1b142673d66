' Maintains the deduction and tax adjustment entries of one payroll batch, using the frmPrMaint
' base to drive loading, searching, validating and saving. Choosing an employee reloads that
' employee's active deductions and taxes. Choosing a deduction clears the tax, and choosing a tax
' clears the deduction. The chosen item decides which of three amount/action pairs (employee,
' employer, gross) are enabled, and validation then checks each enabled pair and requires at least
' one real action. Import builds a specification in which the six amount/action fields are added
' explicitly rather than through the generic panel scan.
Option Compare Text
Option Explicit On

Imports NortaNix
Imports EVDEREL

<CLSCompliant(False)> Public Class frmPrDeductionAdjustments
    Inherits JalnoRen.GUI.frmPrMaint

    ''' <summary>
    ''' Values index sbRef.Panels: Ref1 (0) holds the employee name and Ref2 (1) holds the deduction
    ''' or tax description.
    ''' </summary>
    Private Enum RefPanels
        Ref1
        Ref2
    End Enum

    ''' <summary>
    ''' Set only while txtEmployeeKey_TextBoxValidated runs. A nested validation exits at once, and
    ''' the got-focus handler does not prompt to save while the employee change is handled.
    ''' </summary>
    Private mbolValidationEmployeeKey As Boolean = False

#Region " Form Overrides "

    Private Sub frmPrDeductionAdjustments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.TopControl = Me.txtEmployeeKey
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Try
            ' Any failure while setting the toolbar group flag is swallowed so the rest of the
            ' load is unaffected.
            Me.barMenu.Tools(frmMaint.Tools.Import.ToString()).InstanceProps.IsFirstInGroup = True
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' BatchSet runs before the loaded flag is stored, so its ControlFocus calls see the previous
    ''' flag; while that is False, the got-focus save prompt stays silent.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Me.BatchSet()
        Me.bolFormDataIsLoaded = FormDataIsLoaded
    End Sub

    Private Sub BatchSet()
        Try
            ' The batch control row supplies the title comment here and is later handed to the
            ' import dialog.
            Me.BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.BatchControl.ToString, "@Key", Me.BatchKey)
            Me.Text = "Deduction/Tax Adjustments" & " - " & Me.BatchDataRow(SU.Fields.Comment.ToString).ToString
            ' Limits the main search to rows of this batch.
            Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchKey", Me.BatchKey)}
            Me.dcMainDataControl.BatchKey = Me.BatchKey
            Me.dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
            Me.SetBusinessLayer(Me.panMainEntry)
            ' EmployeeSearchDataView only builds lists once txtEmployeeKey has a business layer,
            ' so it must follow SetBusinessLayer on the panel.
            Me.EmployeeSearchDataView(Me.txtDeductionKey, Global.NortaNix.SU.Procedures.Search.Deductions)
            Me.EmployeeSearchDataView(Me.txtTaxKey, Global.NortaNix.SU.Procedures.Search.Taxes)
            ' Each grid key column shares the search list of its entry control, so grid and entry
            ' resolve keys the same way.
            Me.grdDetail.ColumnDataViewSet(SU.Fields.EmployeeKey2.ToString, txtEmployeeKey.SearchDataView)
            Me.grdDetail.ColumnDataViewSet(SU.Fields.CheckingAccountID.ToString, txtCheckingAccountKey.SearchDataView)
            Me.grdDetail.ColumnDataViewSet(SU.Fields.EmployeeActionLkUpKey.ToString, Me.txtEmployeeAction.SearchDataView)
            Me.grdDetail.ColumnDataViewSet(SU.Fields.EmployerActionLkUpKey.ToString, Me.txtEmployerAction.SearchDataView)
            Me.grdDetail.ColumnDataViewSet(SU.Fields.GrossActionLkUpKey.ToString, Me.txtGrossAction.SearchDataView)
            Me.SetBusinessLayer(Me.grdDetail)
            Me.Activate()
            Me.TopControl.ControlFocus()
            grdDetail.Initialized = False
            Me.dcMainDataControl.SearchDataViewRefresh()
            Me.dcMainDataControl.DataNew()
            ' Applies the user's saved Repeat settings to controls of panMainEntry; the grid and
            ' offset arguments are ignored by the override below.
            Me.ScreenPreferencesSetupScreen(Me.panMainEntry, Nothing, 0, 0, True)
            Me.TopControl.ControlFocus()
            Me.grdDetail.Visible = True
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmPrDeductionAdjustmentsBatch)
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Pending changes are offered for saving first; a Cancel answer abandons the tool click.
        If Me.MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Select Case e.Tool.Key
            Case frmMaint.Tools.SetScreenPreferences.ToString
                Me.ScreenPreferencesSet(Me.panMainEntry, Me.mBusLayer, e.Tool.CaptionResolved, Nothing, True, 0, 0, True)
        End Select
    End Sub

    ''' <summary>
    ''' Prepares a blank entry. The "1=2" filter matches no rows, so the deduction and tax lists
    ''' stay empty until employee validation replaces them with fresh views filtered on ActiveFlag.
    ''' All six adjustment fields are then disabled and cleared, and both status panels are
    ''' refreshed.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            MyBase.AddNewAdditional(e)
            grdDetail.ColumnFiltersClear(0)
            txtDeductionKey.SearchDataView.RowFilter = "1=2"
            txtTaxKey.SearchDataView.RowFilter = "1=2"
            Me.EnableControls(False, False, False)
            Me.EmployeeReference()
            Me.DeductionTaxReference()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the lists for the current employee, then loads the row's deduction, or its tax if
    ''' no deduction is set, and enables fields from it. A deduction enables the employee pair when
    ''' EmployeeRateType is set and the employer pair when EmployerRateType is set. For example,
    ''' employee rate set and employer null gives (True, False) and gross True. The base handler
    ''' runs last, after the enabled states are in place.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Me.EmployeeSearchDataView(Me.txtDeductionKey, Global.NortaNix.SU.Procedures.Search.Deductions)
            Me.EmployeeSearchDataView(Me.txtTaxKey, Global.NortaNix.SU.Procedures.Search.Taxes)
            If e.SelectedDataRow(SU.Fields.DeductionKey.ToString) IsNot DBNull.Value Then
                Me.txtDeductionKey.NewData(e.SelectedDataRow, CType(4, SasControls.ValidationCodes))
                Me.EnableControls((Me.txtDeductionKey.SearchDataRow()("EmployeeRateType") IsNot DBNull.Value), (Me.txtDeductionKey.SearchDataRow()("EmployerRateType") IsNot DBNull.Value))
            ElseIf e.SelectedDataRow(SU.Fields.TaxKey.ToString) IsNot DBNull.Value Then
                Me.txtTaxKey.NewData(e.SelectedDataRow, CType(4, SasControls.ValidationCodes))
                Me.EnableTaxControls()
            End If
            Me.EmployeeReference()
            Me.DeductionTaxReference()
            MyBase.EditAdditional(e)
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' On success the grid moves to the row whose primary key equals mlngLastSavedEntry. On failure
    ''' the search list is refreshed; an existing record (key &gt; 0) is reloaded, while a new one
    ''' stays flagged as changed.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)
        Try
            MyBase.SaveDone(errorNumber, Message, ErrorDetail)
            If errorNumber = 0 Then
                Me.grdDetail.ActiveRow = Me.grdDetail.SearchGrid(Me.dcMainDataControl.PrimaryKeyName.ToString, 0, Me.mlngLastSavedEntry)
            Else
                Me.dcMainDataControl.SearchDataViewRefresh()
                If Me.dcMainDataControl.PrimaryKey > 0 Then
                    Me.dcMainDataControl.DataFind(Me.dcMainDataControl.PrimaryKey)
                Else
                    Me.dcMainDataControl.DataIsChanged = True
                End If
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the first failing rule applies: no deduction or tax, then any pair mismatch, then no
    ''' pair enabled, then every enabled action None. The mismatch test uses Or, not OrElse, so all
    ''' three pairs are checked and every bad action gets its own invalid mark. For example, a tax
    ''' that enables employee and gross with both actions None fails the last rule.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            If txtTaxKey.PrimaryKeyValue Is DBNull.Value And _
              txtDeductionKey.PrimaryKeyValue Is DBNull.Value Then
                Me.dcMainDataControl.DataValid = False
                txtDeductionKey.ValidationChange("Must have Deduction ID or Tax ID", "", SasControls.ValidationCodes.Invalid, True)
                txtTaxKey.ValidationChange("Must have Deduction ID or Tax ID", "", SasControls.ValidationCodes.Invalid, True)
            ElseIf Not (Me.ActionMatchesAmount(txtEmployeeAmount, txtEmployeeAction)) Or _
              Not (Me.ActionMatchesAmount(txtEmployerAmount, txtEmployerAction)) Or _
              Not (Me.ActionMatchesAmount(txtGrossAmount, txtGrossAction)) Then
                Me.dcMainDataControl.DataValid = False
            ElseIf Not txtEmployeeAction.Enabled AndAlso _
              Not txtEmployerAction.Enabled AndAlso _
              Not txtGrossAction.Enabled Then
                Me.dcMainDataControl.ValidationMessageError = "No adjustment data to save."
                Me.dcMainDataControl.DataValid = False
            ElseIf (Not txtEmployeeAction.Enabled OrElse EVDERELNumbers.IntegerValue(txtEmployeeAction.PrimaryKeyValue) = SU.LookUpValues.AdjustmentAction.None) AndAlso _
              (Not txtEmployerAction.Enabled OrElse EVDERELNumbers.IntegerValue(txtEmployerAction.PrimaryKeyValue) = SU.LookUpValues.AdjustmentAction.None) AndAlso _
              (Not txtGrossAction.Enabled OrElse EVDERELNumbers.IntegerValue(txtGrossAction.PrimaryKeyValue) = SU.LookUpValues.AdjustmentAction.None) Then
                Me.dcMainDataControl.ValidationMessageError = "No adjustment data to save."
                Me.dcMainDataControl.DataValid = False
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " SearchDataViews "

    ''' <summary>
    ''' Loads SearchProc rows for the current employee key and keeps only rows with ActiveFlag = 1.
    ''' Each call assigns a new DataView, so filters set earlier on the old view (such as "1=2") no
    ''' longer apply.
    ''' </summary>
    Protected Sub EmployeeSearchDataView(ByVal suEntry1 As SasControls.SuComboEntry, _
      ByVal SearchProc As NortaNix.SU.Procedures.Search)
        Try
            If Me.txtEmployeeKey.BusLayer IsNot Nothing Then
                Dim dv As DataView
                dv = Me.BusLayer.GetDataView(SearchProc.ToString, "@EmployeeKey", EVDERELNumbers.IntegerValue(Me.txtEmployeeKey.PrimaryKeyValue))
                dv.RowFilter = SU.Fields.ActiveFlag.ToString & " = 1"
                suEntry1.SearchDataView = dv
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " txtEmployeeKey_TextBoxValidated "

    ''' <summary>
    ''' When focus returns to the employee field on a loaded, idle form, the user is asked Yes/No
    ''' whether to save the current entry. The static AlreadyHere blocks re-entry during that call.
    ''' Exit Sub inside the Try still runs Finally, so the flag is always reset.
    ''' </summary>
    Private Sub txtEmployeeKey_TextBoxGotFocus(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles txtEmployeeKey.TextBoxGotFocus

        Static AlreadyHere As Boolean
        If AlreadyHere = True Or _
          mbolValidationEmployeeKey = True Then Exit Sub
        Try
            AlreadyHere = True
            If Me.DesignMode Then Exit Sub
            If dcMainDataControl.InDataEditEvents Then Exit Sub
            If Me.bolFormDataIsLoaded = False Then Exit Sub
            If Me.FormIsClosing Then Exit Sub
            If bolInToolClickEvents Then Exit Sub
            If Me.FormCanceled Then Exit Sub
            Me.MaintSave(True, False, MessageBoxButtons.YesNo, False)
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            AlreadyHere = False
        End Try
    End Sub

    ''' <summary>
    ''' Changing the employee on an existing row starts a new record instead of re-pointing the
    ''' saved one. The comparison is against EmployeeKey2 of the row being edited. After that,
    ''' lists, checking account defaults and the name panel follow the new employee.
    ''' </summary>
    Private Sub txtEmployeeKey_TextBoxValidated(ByVal sender As System.Object, _
      ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtEmployeeKey.TextBoxValidated

        If mbolValidationEmployeeKey = True Then Exit Sub
        Try
            mbolValidationEmployeeKey = True
            If dcMainDataControl.DataIsNew = False AndAlso _
              EVDERELNumbers.IntegerValue(txtEmployeeKey.PrimaryKeyValue) <> EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.EmployeeKey2.ToString) Then
                ' The typed ID is kept across RecordNew and written back, so the new record starts
                ' with the employee just entered.
                Dim strEmployeeID As String = txtEmployeeKey.TextBoxText
                RecordNew(frmMaint.Tools.Save.ToString)
                txtEmployeeKey.TextBoxText = strEmployeeID
                dcMainDataControl.DataIsNew = True
            End If
            Me.EmployeeSearchDataView(Me.txtDeductionKey, Global.NortaNix.SU.Procedures.Search.Deductions)
            Me.EmployeeSearchDataView(Me.txtTaxKey, Global.NortaNix.SU.Procedures.Search.Taxes)
            EmployeeDefaults(txtEmployeeKey, txtCheckingAccountKey)
            ' The checking account default comes from mstrEmployeeCheckingAccountID after
            ' EmployeeDefaults has run for this employee.
            txtCheckingAccountKey.DefaultText = mstrEmployeeCheckingAccountID
            Me.EmployeeReference()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            mbolValidationEmployeeKey = False
        End Try
    End Sub

#End Region

#Region " Reference Panels "

    Private Sub EmployeeReference()
        sbRef.Panels(RefPanels.Ref1).Text = "Employee Name: " & Me.txtEmployeeKey.ValidationMessageReference
    End Sub

    ''' <summary>
    ''' Both references are concatenated. Because choosing one key clears the other, normally only
    ''' one contributes text.
    ''' </summary>
    Private Sub DeductionTaxReference()
        sbRef.Panels(RefPanels.Ref2).Text = "Deduction/Tax Description: " & _
          txtDeductionKey.ValidationMessageReference & _
          txtTaxKey.ValidationMessageReference
    End Sub

#End Region

#Region " DeductionID and TaxID Entry "

    ''' <summary>
    ''' If neither key is set, every pair is disabled. If a deduction is set, the tax is cleared to
    ''' keep the two exclusive, and pairs follow the rate types. Clearing the deduction while a tax
    ''' remains changes nothing here.
    ''' </summary>
    Private Sub txtDeductionKey_TextBoxValidated(ByVal sender As System.Object, _
      ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDeductionKey.TextBoxValidated
        Try
            If txtDeductionKey.PrimaryKeyValue Is DBNull.Value And _
              txtTaxKey.PrimaryKeyValue Is DBNull.Value Then
                Me.EnableControls(False, False, False)
            ElseIf txtDeductionKey.PrimaryKeyValue IsNot DBNull.Value Then
                Me.txtTaxKey.NewData()
                Me.EnableControls((txtDeductionKey.SearchDataRow()("EmployeeRateType") IsNot DBNull.Value), _
                    (txtDeductionKey.SearchDataRow()("EmployerRateType") IsNot DBNull.Value))
            End If
            Me.DeductionTaxReference()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the deduction handler: a tax clears the deduction and enables pairs by tax type.
    ''' </summary>
    Private Sub txtTaxKey_TextBoxValidated(ByVal sender As System.Object, _
      ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtTaxKey.TextBoxValidated
        Try
            If txtTaxKey.PrimaryKeyValue Is DBNull.Value And _
              txtDeductionKey.PrimaryKeyValue Is DBNull.Value Then
                Me.EnableControls(False, False, False)
            ElseIf txtTaxKey.PrimaryKeyValue IsNot DBNull.Value Then
                Me.txtDeductionKey.NewData()
                Me.EnableTaxControls()
            End If
            Me.DeductionTaxReference()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' An inactive tax disables everything. Unemployment, company-paid and employee-reported taxes
    ''' leave the employee pair off and gross on. For these, the employer pair is on only when the
    ''' Rate tax-table detail for the current calendar year has EmployerMaintainedFlag set. Employee
    ''' income, Medicare and Social Security taxes enable employee and gross, and CoP
    ''' Medicare/Social Security enable all three. Any other type matches no case and leaves the
    ''' enabled states unchanged.
    ''' </summary>
    Private Sub EnableTaxControls()
        Dim dr As DataRow
        Try
            If (EVDERELMisc.BooleanValue(txtTaxKey.SearchDataRow, SU.Fields.ActiveFlag.ToString)) = False Then
                Me.EnableControls(False, False, False)
            Else
                Select Case EVDERELNumbers.IntegerValue(txtTaxKey.SearchDataRow, SU.Fields.TaxType.ToString)
                    Case SU.LookUpValues.TaxTypes.UnemploymentTax, SU.LookUpValues.TaxTypes.CompanyPaidTax, SU.LookUpValues.TaxTypes.EmployeeReportedTax
                        dr = Me.BusLayer.GetDataRow(SU.Procedures.LookUp.TaxDetail.ToString, _
                          New SqlClient.SqlParameter() { _
                            New SqlClient.SqlParameter("@TaxKey", txtTaxKey.PrimaryKeyValue), _
                            New SqlClient.SqlParameter("@TaxTableLkUpKey", SU.LookUpValues.TaxTables.Rate), _
                            New SqlClient.SqlParameter("@TaxYear", Date.Today.Year)})
                        Me.EnableControls(False, EVDERELMisc.BooleanValue(dr, SU.Fields.EmployerMaintainedFlag.ToString), True)
                    Case SU.LookUpValues.TaxTypes.EmployeeFederalIncomeTax, SU.LookUpValues.TaxTypes.EmployeeMedicareTax, _
                      SU.LookUpValues.TaxTypes.EmployeeSocialSecurityTax, SU.LookUpValues.TaxTypes.EmployeeStateIncomeTax
                        Me.EnableControls(True, False, True)
                    Case SU.LookUpValues.TaxTypes.CoPMedicareTax, SU.LookUpValues.TaxTypes.CoPSocialSecurityTax
                        Me.EnableControls(True, True, True)
                End Select
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Gross follows the two sides: enabled when either the employee or the employer pair is, for
    ''' example (True, False) gives gross True.
    ''' </summary>
    Private Sub EnableControls(ByVal EmployeeEnabled As Boolean, ByVal EmployerEnabled As Boolean)
        Me.EnableControls(EmployeeEnabled, EmployerEnabled, EmployeeEnabled Or EmployerEnabled)
    End Sub

    ''' <summary>
    ''' Each amount always shares the enabled state of its matching action.
    ''' </summary>
    Private Sub EnableControls(ByVal EmployeeEnabled As Boolean, ByVal EmployerEnabled As Boolean, ByVal GrossAction As Boolean)
        Me.EnableControl(Me.txtEmployeeAmount, EmployeeEnabled)
        Me.EnableControl(Me.txtEmployeeAction, EmployeeEnabled)
        Me.EnableControl(Me.txtEmployerAmount, EmployerEnabled)
        Me.EnableControl(Me.txtEmployerAction, EmployerEnabled)
        Me.EnableControl(Me.txtGrossAmount, GrossAction)
        Me.EnableControl(Me.txtGrossAction, GrossAction)
    End Sub

    ''' <summary>
    ''' Disabling an amount clears its value with NewData, so a hidden value cannot be saved.
    ''' </summary>
    Private Sub EnableControl(ByVal suEntry1 As SasControls.SUEntry, ByVal Enabled As Boolean)
        suEntry1.Enabled = Enabled
        If Enabled Then
            suEntry1.ValidCode = SasControls.ValidationCodes.Valid
        Else
            suEntry1.NewData()
        End If
    End Sub

    ''' <summary>
    ''' An enabled action is required and defaults to "No Action", filled in only when the box is
    ''' empty so an existing choice survives. A disabled action loses both the requirement and the
    ''' default and is cleared.
    ''' </summary>
    Private Sub EnableControl(ByVal suEntry1 As SasControls.SuComboEntry, ByVal Editable As Boolean)
        suEntry1.Enabled = Editable
        If Editable Then
            suEntry1.DefaultText = "No Action"
            suEntry1.ValidCode = SasControls.ValidationCodes.Valid
            suEntry1.Required = True
            If suEntry1.TextBoxText = "" Then suEntry1.NewData(suEntry1.DefaultText, SasControls.ValidationCodes.Valid)
        Else
            suEntry1.Required = False
            suEntry1.DefaultText = ""
            suEntry1.NewData()
        End If
    End Sub

#End Region

#Region " Action/Amount Match Validations "

    ''' <summary>
    ''' Shared by the amount and action of a pair so that editing either rechecks both. The returned
    ''' Boolean is ignored; the visible result is the invalid mark on the action.
    ''' </summary>
    Private Sub EmployeeActionTextBoxValidated(ByVal sender As System.Object, _
      ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtEmployeeAmount.TextBoxValidated, txtEmployeeAction.TextBoxValidated
        ActionMatchesAmount(Me.txtEmployeeAmount, Me.txtEmployeeAction)
    End Sub

    Private Sub EmployerActionTextBoxValidated(ByVal sender As System.Object, _
      ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtEmployerAmount.TextBoxValidated, txtEmployerAction.TextBoxValidated
        ActionMatchesAmount(Me.txtEmployerAmount, Me.txtEmployerAction)
    End Sub

    Private Sub GrossActionTextBoxValidated(ByVal sender As System.Object, _
      ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtGrossAmount.TextBoxValidated, txtGrossAction.TextBoxValidated
        ActionMatchesAmount(Me.txtGrossAmount, Me.txtGrossAction)
    End Sub

    ''' <summary>
    ''' A disabled pair always passes. With action None or no selection (0), any nonzero amount
    ''' fails. With a zero amount, NoGeneration passes only if the amount box has text, and Add,
    ''' Subtract or Replace fail. Any other zero-amount case and any nonzero amount with a real
    ''' action pass. Examples: 25 with None fails; 0 with Add fails; typed 0 with NoGeneration
    ''' passes; blank with NoGeneration fails.
    ''' </summary>
    Private Function ActionMatchesAmount(ByVal AmountEntry As SasControls.SUEntry, ByVal ActionEntry As SasControls.SuComboEntry) As Boolean
        If AmountEntry.Enabled = False Then Return True
        If EVDERELNumbers.IntegerValue(ActionEntry.PrimaryKeyValue) = SU.LookUpValues.AdjustmentAction.None OrElse _
          EVDERELNumbers.IntegerValue(ActionEntry.PrimaryKeyValue) = 0 Then
            If AmountEntry.TextBoxValue <> 0 Then
                ActionEntry.ValidationChange("Invalid Entry", "", SasControls.ValidationCodes.Invalid, True)
                Return False
            End If
        End If
        If AmountEntry.TextBoxValue = 0 Then
            Select Case EVDERELNumbers.IntegerValue(ActionEntry.PrimaryKeyValue)
                Case SU.LookUpValues.AdjustmentAction.NoGeneration
                    If AmountEntry.TextBoxText = "" Then
                        ActionEntry.ValidationChange("Invalid Entry", "", SasControls.ValidationCodes.Invalid, True)
                        Return False
                    End If
                    ActionEntry.ValidationChange("", "", SasControls.ValidationCodes.Optional, True)
                    Return True
                Case SU.LookUpValues.AdjustmentAction.Add, SU.LookUpValues.AdjustmentAction.Subtract, _
                 SU.LookUpValues.AdjustmentAction.Replace
                    ActionEntry.ValidationChange("Invalid Entry", "", SasControls.ValidationCodes.Invalid, True)
                    Return False
                Case Else
                    ActionEntry.ValidationChange("", "", SasControls.ValidationCodes.Optional, True)
                    Return True
            End Select
        Else
            ActionEntry.ValidationChange("", "", SasControls.ValidationCodes.Optional, True)
            Return True
        End If
    End Function

#End Region

#Region " Maintenance Screen Settings "

    ''' <summary>
    ''' Only the Repeat flag of each saved control is applied, and the grid, offset and row limit
    ''' arguments are unused. Controls not found or not implementing ISasControls are skipped, since
    ''' TypeOf on Nothing is False. The function returns True only when at least one preference row
    ''' exists, and False on none or on error.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesSetupScreen(ByVal ParentControl As System.Windows.Forms.Control, _
      ByVal suGrid1 As SasControls.SuGrid, ByVal ColumnOffset As Integer, ByVal MaxRows As Integer, _
      ByVal Header As Boolean) As Boolean
        Try
            Dim bolResult As Boolean = False
            Dim ds As DataSet = Me.BusLayer.GetDataSet(frmSuSetScreenPreferences.ProcedureSelect.ToString, Me.ScreenPreferencesParameters(Header))
            Dim dv As DataView = New DataView
            dv.Table = ds.Tables(0)
            If dv.Count > 0 Then
                For Each dr As DataRowView In dv
                    Dim ctl As System.Windows.Forms.Control
                    ctl = Me.GetControl(ParentControl, dr.Row(SU.Fields.ControlName.ToString).ToString)
                    If TypeOf ctl Is Interfaces.ISasControls Then
                        CType(ctl, Interfaces.ISasControls).Repeat = EVDERELMisc.BooleanValue(dr.Row, SU.Fields.RepeatValueFlag.ToString)
                    End If
                Next
                bolResult = True
            End If
            Return bolResult
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    Protected Overrides Function ScreenPreferencesControlInclude(ByVal ctl As System.Windows.Forms.Control) As Boolean
        ' Any other control falls through to the default return value False, so grpAmounts is the
        ' only control included by this override.
        If ctl Is Me.grpAmounts Then Return True
    End Function

    Protected Overrides Sub ScreenPreferencesAddRow(ByVal dsScreenPreferences As JalnoRen.Business.dsScreenPreferences, _
      ByVal ctl As System.Windows.Forms.Control, ByVal Header As Boolean)
        ' The amounts group is recorded as its six child fields, each with a readable caption,
        ' keyed by form and current user.
        If ctl Is Me.grpAmounts Then
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtEmployeeAmount, Me.FormKey, SystemSettings.CurrentUserKey, "Employee Amount", Header)
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtEmployeeAction, Me.FormKey, SystemSettings.CurrentUserKey, "Employee Action", Header)
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtEmployerAmount, Me.FormKey, SystemSettings.CurrentUserKey, "Employer Amount", Header)
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtEmployerAction, Me.FormKey, SystemSettings.CurrentUserKey, "Employer Action", Header)
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtGrossAmount, Me.FormKey, SystemSettings.CurrentUserKey, "Gross Amount", Header)
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtGrossAction, Me.FormKey, SystemSettings.CurrentUserKey, "Gross Action", Header)
        End If
    End Sub

#End Region

#Region " Import "

    ''' <summary>
    ''' On Cancel from the save prompt, focus returns to the previous control. Otherwise a blank
    ''' record is started and the import specification is built in order: extra values, the Payroll
    ''' table spec row, panel fields, then the six adjustment fields. The modal import dialog is
    ''' then shown, disposed, and FileImportComplete runs afterwards.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            If Me.MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                dcMainDataControl.PreviousControl.ControlFocus()
                Exit Sub
            End If
            dcMainDataControl.DataNew()
            Dim dsImportSpecs As New Business.dsImport
            Me.FileImportAdditionalValues(dsImportSpecs, e.Tool.Key)
            dsImportSpecs.ImportSpecificationsAddRow(FormKey, True, Me.FormText, SU.Tables.Payroll.ToString)
            Me.FileImportFields(panMainEntry, dsImportSpecs, 0)
            Me.ImportAdjustmentField(dsImportSpecs, Me.txtEmployeeAmount, "Employee Amount")
            Me.ImportAdjustmentField(dsImportSpecs, Me.txtEmployeeAction, "Employee Action")
            Me.ImportAdjustmentField(dsImportSpecs, Me.txtEmployerAmount, "Employer Amount")
            Me.ImportAdjustmentField(dsImportSpecs, Me.txtEmployerAction, "Employer Action")
            Me.ImportAdjustmentField(dsImportSpecs, Me.txtGrossAmount, "Gross Amount")
            Me.ImportAdjustmentField(dsImportSpecs, Me.txtGrossAction, "Gross Action")
            Dim frmFileImport As New frmSuFileImport
            frmFileImport.HasEntityColumns = True
            frmFileImport.BatchKey = Me.BatchKey
            frmFileImport.BusLayer = Me.BusLayer
            frmFileImport.Module = Me.Module
            frmFileImport.FormText = e.Tool.SharedProps.Caption.Replace("...", "")
            frmFileImport.SelectParameters = Me.FileImportParameters(True, SU.Tables.Payroll)
            frmFileImport.BatchDataRow = Me.BatchDataRow
            frmFileImport.ImportDataset = dsImportSpecs
            frmFileImport.ImportIdFieldName = Me.IdFieldName
            frmFileImport.EmptyDataSet = Me.FileImportEmptyDataset(e.Tool.Key)
            Me.SubFormPermission(frmFileImport)
            frmFileImport.ShowDialog(Me)
            frmFileImport.Dispose()
            Me.FileImportComplete()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The tab-index argument adds txtComments.TabIndex to the field's own TabIndex, so the six
    ''' fields keep their relative order past the comments field's index.
    ''' </summary>
    Private Sub ImportAdjustmentField(ByVal dsImportSpecs As Business.dsImport, ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal DisplayName As String)
        dsImportSpecs.ImportSpecificationFieldsAddRow(False, suEntry1.DataTableName.ToString, _
          suEntry1.DataFieldName.ToString, _
          suEntry1.TextFieldName.ToString, _
          DisplayName, _
          suEntry1.Name, _
          suEntry1.EditType, _
          Me.txtComments.TabIndex + suEntry1.TabIndex, _
          suEntry1.MaxLength, _
          "", _
          False)
    End Sub

    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As Business.dsImport, ByVal ToolKey As String)
        ' Records the batch key and the deduction/tax adjustment batch type as extra import
        ' values, then adds the employee identification fields.
        dsImportSpecs.AdditionalValues.Rows.Add(dsImportSpecs.AdditionalValuesNewRow(dsImportSpecs.AdditionalValuesNewRow(Me.BatchKey, Nothing, SU.LookUpValues.BatchTypes.DeductionTaxAdjustment)))
        ImportEmployeeIDFields(dsImportSpecs, -9)
    End Sub

    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet
        Return Me.BusLayer.GetDataSet(SU.Procedures.Select.DeductionTaxAdjustmentsEmpty.ToString)
    End Function

    ''' <summary>
    ''' The amounts group and the employee key are left out of the generic scan. The amounts come
    ''' from ImportAdjustmentField and the employee fields from ImportEmployeeIDFields.
    ''' </summary>
    Protected Overrides Function FileImportControls(ByVal ctl As Interfaces.ISasControls) As Boolean
        If ctl Is Me.grpAmounts Then Return False
        If ctl Is txtEmployeeKey Then Return False
        Return True
    End Function

    ''' <summary>
    ''' No control is marked required for import, whatever its on-screen setting.
    ''' </summary>
    Protected Overrides Function FileImportControlRequired(ByVal ctl As Interfaces.ISasControls) As Boolean
        Return False
    End Function

#End Region

End Class
