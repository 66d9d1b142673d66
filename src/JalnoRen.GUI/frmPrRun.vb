' Maintains a payroll-run batch on a form built on frmPrMaint. On load it sets search parameters
' for unposted payroll batches, binds the regular options tab to a business layer and loads pay
' group data. The payroll type, through SetPrTypes, decides which option controls are enabled,
' required or cleared; this runs for a new batch, when an existing batch is edited and when the
' payroll type entry is validated. Editing copies the check date and deduction frequency from the
' lowest-sequence Pr row into the controls, and saving writes them back to that row. Execute saves
' the batch, then opens the process form with its key and closes this one.
Option Compare Text

Imports System.Windows.Forms
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmPrRun
    Inherits frmPrMaint

#Region " Control Event Handlers "
    Private Sub frmPrRun_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SearchParameters = New SqlClient.SqlParameter() _
        {New SqlClient.SqlParameter("@BatchType", _
        CType(NortaNix.SU.LookUpValues.BatchTypes.Payroll, NortaNix.SU.LookUpValues.BatchTypes).ToString), _
        New SqlClient.SqlParameter("@BatchTypeLkUpKey", NortaNix.SU.LookUpValues.BatchTypes.Payroll), _
        New SqlClient.SqlParameter("@Posted", False), _
        New SqlClient.SqlParameter("@ChecksOnly", 0), _
        New SqlClient.SqlParameter("@AllowTestPayroll", 1), _
        New SqlClient.SqlParameter("@ExcludeErrors", 0)}

        ' Only the regular options tab is bound here; the advanced tab is bound the first time it
        ' is selected, in SelectedTabChanging. This call comes before BusLayer is used on the next
        ' statement.
        SetBusinessLayer(tpRegularOptions, Me.tpRegularOptions.Tab.Key)

        grdPayGroups.ExtraDataSet = BusLayer.GetDataSet(NortaNix.SU.Procedures.Search.PayGroup.ToString)

        grdPayGroups.FixPosition()
        grdBatches.FixPosition()
        grdEmployees.ValidationInformation = txtCalculationOptionLkUpKey
        TopControl = txtPayrollTypeKey

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Today's date becomes the check date default before the base class processes the loaded
        ' view.
        txtCheckDate.DefaultText = Date.Today.ToString("MM/dd/yyyy")
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    ''' <summary>
    ''' FormWasBusy records whether a caller had already set the busy state, so the Finally block
    ''' clears it only when this method set it. Only a cancelled search does anything here: it marks
    ''' the form cancelled and closes it.
    ''' </summary>
    Protected Overrides Sub BatchSearch()

        Dim FormWasBusy As Boolean = FormIsBusy()

        Try
            FormBusy(True, "Search loading...")
            Dim Selection As NortaNix.SearchSelection = dcMainDataControl.Search()
            Select Case Selection

                Case NortaNix.SearchSelection.Cancel
                    FormCanceled = True
                    FormClose(False)

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            If Not FormWasBusy Then
                FormBusy(False)
            End If

        End Try

    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Select Case e.DataGroup

            Case tpRegularOptions.Tab.Key
                ' The write-checks box starts checked. SetPrTypes(0) then sets its Editable
                ' property directly instead of going through CheckEnabled, so the box stays
                ' checked but locked until a payroll type is chosen.
                chkWritePayeeChecks.NewData(True)
                SetPrTypes(0)

            Case tpAdvancedOptions.Tab.Key

        End Select

        MyBase.AddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' With Ask True, any answer but Yes stops the delete. A nonzero ErrorNumber from DataDelete
    ''' means the delete failed, and the form stays open.
    ''' </summary>
    Protected Overrides Sub DeleteBatch(ByVal Ask As Boolean)

        Try
            If Ask Then
                If MessageBox.Show("Do you want to delete this batch?", SystemSettings.ApplicationTitle, _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            If dcMainDataControl.DataDelete.ErrorNumber <> 0 Then
                MessageBox.Show("Unable to delete batch.", SystemSettings.ApplicationTitle)

            Else
                ' The changed flag is cleared before closing, so the deleted record is not treated
                ' as holding unsaved edits.
                dcMainDataControl.DataIsChanged = False
                FormClose(False)
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try


    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            ' A Static local in an instance method keeps its value between calls on the same form.
            ' The calculated-batch notice therefore shows once each time a different batch number
            ' is edited, not on every edit of the same batch.
            Static OldPayCalcBatchNumber As Integer = 0

            If OldPayCalcBatchNumber <> EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.Gen_BatchNumber_int.ToString) Then
                OldPayCalcBatchNumber = EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.Gen_BatchNumber_int.ToString)

                ' A non-null last pay-calc batch value is taken to mean this batch has already
                ' been calculated.
                If e.SelectedDataRow(SU.Fields.Pr_LastPayCalcBatch_int.ToString) IsNot DBNull.Value Then
                    MessageBox.Show("This batch has already been calculated. You may need to recalculate payroll if changes are made", NortaNix.SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            Select Case e.DataGroup

                Case tpRegularOptions.Tab.Key
                    ' The controls are set up for the batch's own payroll type before its values
                    ' are loaded below.
                    SetPrTypes(EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.Pr_PayrollTypeLkUpKey_int.ToString))

                    Dim dvPr As DataView = New DataView(e.EditDataSet.Tables(SU.Tables.Pr_Pr_nvarchar.ToString))

                    If dvPr.Count > 0 Then
                        ' Sorting by sequence number makes row 0 the lowest-sequence Pr row, the
                        ' same row SaveAdditional writes to.
                        dvPr.Sort = SU.Fields.Gen_SequenceNumber_tinyint.ToString

                        txtCheckDate.NewData(dvPr(0).Row)
                        txtDeductionFrequencyLkUpKey.NewData(dvPr(0).Row)
                    End If

                    ' The edited batch key is stored as the saved PayCalcBatchNumber setting, and
                    ' the settings object is disposed right after.
                    Dim ss As JalnoRen.Business.dsSavedSettings = New JalnoRen.Business.dsSavedSettings
                    ss.SaveSetting(JalnoRen.Business.dsSavedSettings.Fields.PayCalcBatchNumber, _
                        dcMainDataControl.PrimaryKey)
                    ss.Dispose()

                Case tpAdvancedOptions.Tab.Key


            End Select

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            ' The base EditAdditional is in Finally, so it runs even when an exception above was
            ' logged.
            MyBase.EditAdditional(e)
        End Try

    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            Select Case e.DataGroup

                Case tpRegularOptions.Tab.Key
                    ' Every save from the regular tab marks the batch row as a run batch.
                    e.SelectedDataRow(SU.Fields.Pr_Run_bit.ToString) = True
                    Dim dvPr As DataView = New DataView(e.EditDataSet.Tables(SU.Tables.Pr_Pr_nvarchar.ToString))

                    ' With no Pr row, a new row with sequence 1 is added. Because it is then the
                    ' only row, index 0 of the view refers to it.
                    If dvPr.Count = 0 Then
                        dvPr.Table.Rows.Add(dvPr.Table.NewRow)
                        dvPr(0)(SU.Fields.Gen_SequenceNumber_tinyint.ToString) = 1
                    End If

                    ' Sorting again makes index 0 the lowest-sequence row when several rows exist,
                    ' matching the row EditAdditional reads.
                    dvPr.Sort = SU.Fields.Gen_SequenceNumber_tinyint.ToString
                    dvPr(0)(SU.Fields.Gen_Date_nvarchar.ToString) = txtCheckDate.DateValue
                    dvPr(0)(SU.Fields.Pr_DeductionFrequencyLkUpKey_int.ToString) = txtDeductionFrequencyLkUpKey.PrimaryKeyValue

                Case tpAdvancedOptions.Tab.Key


            End Select

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            MyBase.SaveAdditional(e)
        End Try

    End Sub

    Protected Overrides Sub ValidateDone(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            ' An empty description is filled with the generated default just before validation
            ' completes.
            If txtBatchDescription.TextBoxText = "" Then
                DefaultBatchDescription()
                txtBatchDescription.NewData(txtBatchDescription.DefaultText)
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            MyBase.ValidateDone(e)
        End Try

    End Sub

    Private Sub txtPayrollTypeKey_TextBoxValidated(ByVal sender As Object, _
        ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtPayrollTypeKey.TextBoxValidated
        Try
            ' The payroll type lookup key comes from the row the entry's search returned. Any
            ' exception here is discarded without logging.
            SetPrTypes(EVDEREL.EVDERELNumbers.IntegerValue(txtPayrollTypeKey.SearchDataRow, SU.Fields.Pr_PayrollTypeLkUpKey_int.ToString))
            DefaultBatchDescription()

        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub txtCheckDate_TextBoxValidated(ByVal sender As Object, _
        ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtCheckDate.TextBoxValidated
        DefaultBatchDescription()
    End Sub

    ''' <summary>
    ''' The description default is built only when both the payroll type text and the check date are
    ''' present. For example, type text "Regular" gives "Regular Payroll " followed by the check
    ''' date in MM/dd/yyyy form; otherwise the default is empty.
    ''' </summary>
    Private Sub DefaultBatchDescription()

        If Me.txtCheckDate.TextBoxText <> "" And Me.txtPayrollTypeKey.TextBoxText <> "" Then
            Me.txtBatchDescription.DefaultText = Me.txtPayrollTypeKey.TextBoxText & " Payroll " & _
                EVDEREL.EVDERELDates.Format(Me.txtCheckDate.DateValue, "MM/dd/yyyy")
        Else
            Me.txtBatchDescription.DefaultText = ""
        End If

        ' An empty description box is marked Okay, since ValidateDone fills it later.
        If txtBatchDescription.TextBoxText = "" Then
            txtBatchDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.Okay
        End If

    End Sub

    ''' <summary>
    ''' Each payroll type enables a different set of controls. Monthly and SemiMonthly enable last
    ''' worked date, days and the check options. Closing and Annual enable fiscal year end and the
    ''' GL date override. Sick enables all of them. AccrualAdjust enables only fiscal year end. A
    ''' value matching no case leaves the controls unchanged.
    ''' </summary>
    Private Sub SetPrTypes(ByVal PayrollType As Integer)

        Try
            Select Case PayrollType
                Case 0 'Nothing

                    DateEnabled(txtLastWorkedDate, False)
                    EntryEnabled(txtDaysThisPayPeriod, False, False)
                    FiscalYearEnabled(txtFiscalYearEnd, False, False)
                    EntryEnabled(txtOverrideGeneralLedgerEntryDate, False, False)
                    chkWritePayeeChecks.Editable = False
                    CheckEnabled(chkOverrideNoDirectDeposit, False)
                    CheckEnabled(chkTestPayroll, False)
                    ' In every case except AccrualAdjust, the CalcBatch column is locked and
                    ' cleared. AccrualAdjust only makes it editable and does not clear it.
                    Me.grdBatches.ColumnCellActivation(SU.Fields.Pr_CalcBatch_bit.ToString, _
                        Infragistics.Win.UltraWinGrid.Activation.NoEdit)
                    Me.grdBatches.ColumnCellClear(SU.Fields.Pr_CalcBatch_bit.ToString)
                Case SU.LookUpValues.PayrollTypes.Monthly, SU.LookUpValues.PayrollTypes.SemiMonthly
                    DateEnabled(txtLastWorkedDate, True)
                    EntryEnabled(txtDaysThisPayPeriod, True, False)
                    FiscalYearEnabled(txtFiscalYearEnd, False, False)
                    EntryEnabled(txtOverrideGeneralLedgerEntryDate, False, False)
                    CheckEnabled(chkWritePayeeChecks, True)
                    CheckEnabled(chkOverrideNoDirectDeposit, True)
                    CheckEnabled(chkTestPayroll, True)
                    Me.grdBatches.ColumnCellActivation(SU.Fields.Pr_CalcBatch_bit.ToString, _
                        Infragistics.Win.UltraWinGrid.Activation.NoEdit)
                    Me.grdBatches.ColumnCellClear(SU.Fields.Pr_CalcBatch_bit.ToString)

                Case SU.LookUpValues.PayrollTypes.Closing, SU.LookUpValues.PayrollTypes.Annual
                    'This will be a non-checkwrite payroll
                    DateEnabled(txtLastWorkedDate, False)
                    EntryEnabled(txtDaysThisPayPeriod, False, False)
                    ' Fiscal year end is required whenever it is enabled, here and for Sick and
                    ' AccrualAdjust.
                    FiscalYearEnabled(txtFiscalYearEnd, True, True)
                    EntryEnabled(txtOverrideGeneralLedgerEntryDate, True, False)
                    CheckEnabled(chkWritePayeeChecks, False)
                    CheckEnabled(chkOverrideNoDirectDeposit, False)
                    CheckEnabled(chkTestPayroll, False)
                    Me.grdBatches.ColumnCellActivation(SU.Fields.Pr_CalcBatch_bit.ToString, _
                        Infragistics.Win.UltraWinGrid.Activation.NoEdit)
                    Me.grdBatches.ColumnCellClear(SU.Fields.Pr_CalcBatch_bit.ToString)

                Case SU.LookUpValues.PayrollTypes.Sick
                    DateEnabled(txtLastWorkedDate, True)
                    EntryEnabled(txtDaysThisPayPeriod, True, False)
                    FiscalYearEnabled(txtFiscalYearEnd, True, True)
                    EntryEnabled(txtOverrideGeneralLedgerEntryDate, True, False)
                    CheckEnabled(chkWritePayeeChecks, True)
                    CheckEnabled(chkOverrideNoDirectDeposit, True)
                    CheckEnabled(chkTestPayroll, True)
                    Me.grdBatches.ColumnCellActivation(SU.Fields.Pr_CalcBatch_bit.ToString, _
                        Infragistics.Win.UltraWinGrid.Activation.NoEdit)
                    Me.grdBatches.ColumnCellClear(SU.Fields.Pr_CalcBatch_bit.ToString)

                Case SU.LookUpValues.PayrollTypes.AccrualAdjust
                    DateEnabled(txtLastWorkedDate, False)
                    EntryEnabled(txtDaysThisPayPeriod, False, False)
                    FiscalYearEnabled(txtFiscalYearEnd, True, True)
                    EntryEnabled(txtOverrideGeneralLedgerEntryDate, False, False)
                    CheckEnabled(chkWritePayeeChecks, False)
                    CheckEnabled(chkOverrideNoDirectDeposit, False)
                    CheckEnabled(chkTestPayroll, False)
                    Me.grdBatches.ColumnCellActivation(SU.Fields.Pr_CalcBatch_bit.ToString, _
                        Infragistics.Win.UltraWinGrid.Activation.AllowEdit)
            End Select

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Disabling a box also resets its data, so a locked box does not keep its earlier value.
    ''' </summary>
    Private Sub CheckEnabled(ByVal suCheck As SasControls.SuCheckBox, ByVal Editable As Boolean)
        Try
            suCheck.Editable = Editable
            If Not Editable Then suCheck.NewData()

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try
    End Sub
    ''' <summary>
    ''' Enabling sets ValidCode to Okay, so the control is not flagged from its disabled state;
    ''' disabling resets its data. Every call in this class passes False for Required.
    ''' </summary>
    Private Sub EntryEnabled(ByVal suEntry As SasControls.SuControlParent, ByVal Editable As Boolean, ByVal Required As Boolean)
        Try
            suEntry.Enabled = Editable
            suEntry.Required = Required
            If Editable Then
                suEntry.ValidCode = SasControls.ValidationCodes.Okay
            Else
                suEntry.NewData()
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try
    End Sub
    ''' <summary>
    ''' When enabled, the default is the payroll fiscal year end read from system data. When
    ''' disabled, the default is emptied first and then the control is reset.
    ''' </summary>
    Private Sub FiscalYearEnabled(ByVal suEntry As SasControls.SuControlParent, ByVal Editable As Boolean, ByVal Required As Boolean)
        Try
            suEntry.Enabled = Editable
            suEntry.Required = Required
            If Editable Then
                suEntry.DefaultText = BusLayer.SystemDataRead(SU.SystemFields.PR.FiscalYearEnd_nvarchar.ToString, SU.LookUpValues.Modules.Payroll)
                suEntry.ValidCode = SasControls.ValidationCodes.Okay
            Else
                suEntry.DefaultText = ""
                suEntry.NewData()
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try
    End Sub
    ''' <summary>
    ''' For a date, Required always follows Editable: an enabled date is required and defaults to
    ''' today, and a disabled one loses its default and its data.
    ''' </summary>
    Private Sub DateEnabled(ByVal suDate1 As SasControls.SuDateEntry, ByVal Editable As Boolean)
        Try
            suDate1.Enabled = Editable
            suDate1.Required = Editable
            If Editable Then
                suDate1.DefaultText = Date.Today.ToString("MM/dd/yyyy")
                suDate1.ValidCode = SasControls.ValidationCodes.Okay
            Else
                suDate1.DefaultText = ""
                suDate1.NewData()
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Sub

    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)

        Try
            Select Case e.Tab.Key

                ' A null BusLayer on the calculation option entry shows the advanced tab has not
                ' been bound yet, so the binding happens only once.
                Case tpAdvancedOptions.Tab.Key
                    If Me.txtCalculationOptionLkUpKey.BusLayer Is Nothing Then
                        SetBusinessLayer(tpAdvancedOptions, Me.tpAdvancedOptions.Tab.Key)
                    End If

            End Select

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

        ' The base handler is outside the Try, so it runs even if binding the tab failed.
        MyBase.SelectedTabChanging(sender, e)
    End Sub

    Protected Overrides Sub PrintGrid()

        ' Each tab prints its own pair of grids; any other active tab key prints nothing.
        With Me.tcPrRun.ActiveTab.Key
            Select Case .ToString

                Case tpRegularOptions.Tab.Key
                    PrintGrid(grdPayGroups, grdBatches)

                Case tpAdvancedOptions.Tab.Key
                    PrintGrid(grdEmployees, grdDates)

            End Select
        End With
    End Sub

#End Region

#Region " RegularOptions Event Handlers "
    Protected Overrides Sub Execute()

        Try
            ' The process runs only if the save was not cancelled and the record is no longer new,
            ' since a new record has no batch key to pass on.
            If MaintSave(True, True, False) <> DialogResult.Cancel _
                AndAlso Not dcMainDataControl.DataIsNew Then
                If MessageBox.Show("Do you want to continue calculating the payroll?", _
                    SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim frmPay As frmPrRunProcess = GetLoadedForm(SU.Forms.Pr_Pr_Run_Process_bit.ToString)

                    ' An already-loaded process form is closed first, so the new one starts with
                    ' this batch's key.
                    If frmPay IsNot Nothing Then
                        frmPay.FormClose(True)
                    End If

                    ' A new process form is created, and this form closed, only when
                    ' ShowLoadedForm finds no loaded instance; otherwise this form stays open.
                    If Not ShowLoadedForm(SU.Forms.Pr_Pr_Run_Process_bit.ToString) Then
                        frmPay = New frmPrRunProcess
                        Me.SubFormPermission(frmPay)
                        frmPay.BatchKey = dcMainDataControl.PrimaryKey
                        frmPay.Show()
                        Me.FormClose(False)
                    End If
                End If
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Sub
#End Region

#Region "Shortcut keys Event Handlers"

    Protected Overrides Sub F5Key()

        Try
            If F5KeyValidate() Then
                dcMainDataControl.F5Pwd = True
                ' After F5KeyValidate passes, the check date is validated again if it is not
                ' already valid. Exceptions in this handler are discarded.
                If Not txtCheckDate.IsValid Then
                    txtCheckDate.ValidateControl()
                End If
            End If
        Catch ex As System.Exception
        End Try

    End Sub

#End Region

End Class
