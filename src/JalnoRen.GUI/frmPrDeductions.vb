' Maintains payroll deduction records in a tabbed maintenance form: a general tab with a pay-code
' cross-reference grid, a rate table tab with limits and rates grids, and a payables tab run by
' its own data control, dcPayables. Record actions (new, cancel, save, delete) check the main data
' control's current data group and go to dcPayables when it is the payables tab; otherwise they go
' to the base form. Field editability follows the deduction type, W-2 box and check options
' through small helper routines that run on add, on edit and on user changes. The lookup data set
' in mdsExtraDataSet is loaded at startup and reloaded in SaveDone, so the cross-reference grid is
' rebuilt from current lists. Option Compare Text makes the string comparisons below, such as the
' grid Tag test and the tab-name matches, ignore case.
Option Compare Text

Imports NortaNix
Imports JalnoRen.SasControls
Imports EVDEREL
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Overrides hooks of its base maintenance form and, apart from the payables branches, passes each
''' one on to MyBase after its own work so the base behaviour still runs.
''' </summary>
<CLSCompliant(False)> Public Class frmPrDeductions

#Region " Form Level Variables "

    ''' <summary>
    ''' Lookup lists passed to every DeductionXreferences and DeductionXReferencesChange call in
    ''' this form; loaded in Load and refreshed in SaveDone.
    ''' </summary>
    Private mdsExtraDataSet As DataSet

#End Region

#Region " Form Loading "
    ''' <summary>
    ''' Gives the general and rate table tabs their business layer at load time; the payables tab
    ''' gets its business layer later, in SelectedTabChanging, the first time it is chosen.
    ''' </summary>
    Private Sub frmPrDeductions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'this is done to introduce   the Business layer so their is no error
        SetBusinessLayer(Me.tpGeneral, Me.tpGeneral.Tab.Key)
        SetBusinessLayer(Me.tpRateTable, Me.tpRateTable.Tab.Key)

        ' Groups cross-reference rows by the value column; the creation filter adds a check box to
        ' each group-by row, and group-by rows themselves cannot be selected.
        grdXref.GroupByInitialize("[value]", True, True)
        Me.grdXref.CreationFilter = Me.chkSelectedGroupBy
        grdXref.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None

        mdsExtraDataSet = BusLayer.GetDataSet(SU.Procedures.Select.DeductionLookUpLists.ToString)
        ' The limits grid's extra data is the lookup list descriptions searched by the deduction
        ' cross-reference description.
        grdLimits.ExtraDataSet = BusLayer.GetDataSet(SU.Procedures.Search.LookupListDescriptions.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.DeductionXref.ToString)

        ' The three payables key boxes share one dictionary instance, so each box's validation
        ' information names all three related controls.
        Dim SetFields As New Dictionary(Of SU.Fields, SuControlParent)

        SetFields.Add(SU.Fields.DeductionKey, txtDeductionKey)
        SetFields.Add(SU.Fields.CheckingAccountKey, txtCheckingAccountKey)
        SetFields.Add(SU.Fields.FundKey, txtFundKey)
        txtDeductionKey.ValidationInformation = SetFields
        txtCheckingAccountKey.ValidationInformation = SetFields
        txtFundKey.ValidationInformation = SetFields

        ' A new dictionary is created instead of clearing the old one, because clearing would also
        ' empty the instance the payables key boxes still hold.
        SetFields = New Dictionary(Of SU.Fields, SuControlParent)
        SetFields.Add(SU.Fields.StartDate, txtStartDate)
        SetFields.Add(SU.Fields.EndDate, txtEndDate)
        txtStartDate.ValidationInformation = SetFields
        txtEndDate.ValidationInformation = SetFields

        ' The index defines each identity slot (0 deduction key, 1 checking account key, 2 fund
        ' key), so the order of these assignments does not matter.
        dcPayables.IdentityControl(2) = txtFundKey
        dcPayables.IdentityControl(1) = txtCheckingAccountKey
        dcPayables.IdentityControl(0) = txtDeductionKey
    End Sub

    ''' <summary>
    ''' Runs after the form's data view is loaded: applies tab rights to the general tab, makes
    ''' Save, Save and Clear and Delete enabled exactly when they are visible, and sizes the
    ''' splitter before the base call.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        TabRights(Me.tpGeneral.Tab)

        ' toolbar options
        barMenu.Tools.Item(Tools.Save.ToString).SharedProps.Enabled = barMenu.Tools.Item(Tools.Save.ToString).SharedProps.Visible
        barMenu.Tools.Item(Tools.SaveAndClear.ToString).SharedProps.Enabled = barMenu.Tools.Item(Tools.SaveAndClear.ToString).SharedProps.Visible
        barMenu.Tools.Item(Tools.Delete.ToString).SharedProps.Enabled = barMenu.Tools.Item(Tools.Delete.ToString).SharedProps.Visible

        ' The Options tool is only made visible for users without read-only rights; for others it
        ' keeps whatever visibility it already had.
        If ReadOnlyRights = False Then
            mainMenuBar.Tools.Item(Tools.Options.ToString).SharedProps.Visible = True
        End If

        splGeneral.SetWidthToControls(Me.panInner)

        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

#End Region

#Region " Data Control "

    ''' <summary>
    ''' For a new record the cross references are loaded with the retirement flag False and -1 in
    ''' the position where EditAdditional passes the primary key, Active defaults to checked, and
    ''' the exclude-after date stays locked until its check box is ticked.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        CType(BusLayer, Business.Payroll).DeductionXreferences(grdXref, False, -1, False, mdsExtraDataSet, SU.Fields.PayCodeID, "Pay Codes")
        chkActive.NewData(True, ValidationCodes.VALID)
        Me.txtDeductionTypeLkUpKey.Editable = True
        Me.txtExcludeAfterDate.Editable = False

        ' Called with False so the remembered deduction type is reset and the sequence-reset
        ' warning is never raised for a new record.
        SetDeductionTypes(False)
        SetW2Box()
        SetPrintOnCheck()

        MyBase.AddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' Runs after a record is loaded into a data group; the general and rate table tabs rebuild
    ''' editability and the cross references, and the payables tab filters its grid.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Select Case e.DataGroup
            Case Me.tpGeneral.Tab.Key, Me.tpRateTable.Tab.Key
                ' The deduction type can only be changed while DeductionCount in the edit data set
                ' is 0; a count of 3, for example, locks the type.
                Me.txtDeductionTypeLkUpKey.Editable = EVDERELNumbers.IntegerValue(e.EditDataSet, SU.AdditionalSelectInfo.DeductionCount.ToString, "DeductionCount") = 0
                SetDeductionTypes(False)
                SetW2Box()
                SetPrintOnCheck()
                ' Retirement mode is on when Retirement is checked or the type is TimeDeduction,
                ' the same test the retirement check box handler uses.
                CType(BusLayer, Business.Payroll).DeductionXreferences(grdXref, chkRetirement.Checked Or EVDERELNumbers.IntegerValue(txtDeductionTypeLkUpKey.PrimaryKeyValue) = SU.LookUpValues.DeductionTypes.TimeDeduction, dcMainDataControl.PrimaryKey, False, mdsExtraDataSet, SU.Fields.PayCodeID, "Pay Codes")
                ' Set here directly because the exclude check box handler does nothing while the
                ' data control is inside its edit events.
                txtExcludeAfterDate.Enabled = chkExcludeFromExpensePR.Checked

            Case Me.tpPayables.Tab.Key
                ' Limits the payables grid to rows whose DeductionID equals the current
                ' deduction's ID text.
                grdPayables.ColumnFilterAdd(SU.Fields.DeductionID.ToString, 0, FilterComparisionOperator.Equals, txtDeductionID.TextBoxText, True)

                txtDeductionKey.Focus()
        End Select

        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' On the payables tab only the payables data control discards its changes; every other tab
    ''' uses the base cancel.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Select Case dcMainDataControl.DataGroup
            Case Me.tpPayables.Tab.Key
                dcPayables.DataCancelChanges()
            Case Else
                MyBase.RecordCancel()
        End Select
    End Sub

    ''' <summary>
    ''' On the payables tab a new payables row is started instead of a new deduction.
    ''' </summary>
    Protected Overrides Sub RecordNew(ByVal ToolKey As String)
        Select Case dcMainDataControl.DataGroup
            Case Me.tpPayables.Tab.Key
                dcPayables.DataNew()
            Case Else
                MyBase.RecordNew(ToolKey)
        End Select
    End Sub

    ''' <summary>
    ''' Handles the Convert, Increment and Move tools: it saves first (Cancel refocuses the previous
    ''' control and stops), runs one stored procedure, reloads the record by its key and shows the
    ''' result message. Exceptions are logged and not rethrown.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim lngPrimaryKey As Long
        Dim typUpdateResults As UpdateResults
        Try
            ' save and reload current record retaining data values
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                dcMainDataControl.PreviousControl.ControlFocus()
                Exit Sub
            Else
                lngPrimaryKey = dcMainDataControl.PrimaryKey
            End If
            ' Starts with error 0 and an empty message, so a tool that skips its procedure (answer
            ' No, or Convert on key 0) still reloads and posts an empty status.
            typUpdateResults = New UpdateResults(0, "")

            ' conversion
            Select Case e.Tool.Key
                Case frmMaint.Tools.Convert.ToString
                    ' Convert needs a record with a positive key; a key of 0 or less skips the
                    ' prompt entirely.
                    If lngPrimaryKey > 0 Then
                        If MessageBox.Show("Do you want to convert this deduction to a rate table?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' Only Convert takes its error number and message from the procedure's
                            ' result; Increment and Move set only the message, so their error
                            ' number stays 0.
                            typUpdateResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.DeductionConvert.ToString, New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, lngPrimaryKey), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                        End If
                    End If
                Case frmMaint.Tools.Increment.ToString
                    If MessageBox.Show("Do you want to increment ""Exclude After Date"" for all deductions?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Runs across all deductions, not only the current one; the scalar
                        ' returned is reported as the count of deductions updated.
                        Dim intUpdate As Integer = EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(SU.Procedures.Update.PRDeductions.ToString, New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)))
                        typUpdateResults.ResultMessage = intUpdate.ToString & " deduction(s) were updated."
                    End If
                Case frmMaint.Tools.Move.ToString
                    ' The prompt defaults to today as MM/dd/yyyy and repeats until the text is a
                    ' date; a blank answer, which is also what InputBox returns on Cancel, leaves
                    ' without reloading.
                    Dim strMoveDate As String = Date.Today.ToString("MM/dd/yyyy")
                    Do
                        strMoveDate = InputBox("Move all deduction rate table amounts on or prior to:", SystemSettings.ApplicationTitle, strMoveDate, -1, -1)
                        If strMoveDate.Trim = "" Then
                            Exit Sub
                        End If
                    Loop Until EVDERELDates.IsDate(strMoveDate)
                    ' The rate change date is sent as a date parsed from the validated text, and
                    ' the scalar result is reported as the number of rates moved.
                    Dim intUpdate As Integer = EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(SU.Procedures.Process.DeductionMoveRates.ToString, New SqlClient.SqlParameter("@RateChangeDate", CDate(strMoveDate)), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)))
                    typUpdateResults.ResultMessage = intUpdate.ToString & " rates(s) were updated."
            End Select

            ' reload the data to show the new changes
            dcMainDataControl.DataFind(lngPrimaryKey)

            ' Check for errors
            If typUpdateResults.ErrorNumber = 0 Then
                StatusMessage(typUpdateResults.ResultMessage, False)
            Else
                StatusMessage("Error importing report.", True, typUpdateResults.ResultMessage)
            End If

        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' On the payables tab only the current payables row is saved, and Clear is passed through to
    ''' it; other tabs return the base save result.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Try
            Select Case dcMainDataControl.DataGroup
                Case Me.tpPayables.Tab.Key
                    dcPayables.DataSaveRow(Clear)
                Case Else
                    Return MyBase.DataSave(Clear)
            End Select
        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' On the general tab ChangeAllQuestion receives the description and the cross-reference table
    ''' before the save continues. Errors here are swallowed so MyBase.SaveAdditional still runs.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Select Case e.DataGroup
                Case Me.tpGeneral.Tab.Key
                    ChangeAllQuestion(txtDeductionDescription.TextBoxText, e.EditDataSet.Tables(SU.Tables.DeductionXreference.ToString))
            End Select

            ' set the form to busy
            FormBusy(True, "Saving...")
            ' Stops the cross-reference grid from reinitializing during the save; SaveDone clears
            ' this flag again.
            grdXref.DontInitialize = True

        Catch eErr As Exception
        End Try

        MyBase.SaveAdditional(e)
    End Sub
    ''' <summary>
    ''' Also called by the payables save and delete handler, so the grid flag reset and the lookup
    ''' reload happen after either kind of save.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal e As SasControls.UpdateEventArgs)
        grdXref.DontInitialize = False
        grdXref.BusLayer.SetControlProperties(grdXref)
        MyBase.SaveDone(e)
        ' Reloaded after the base call so later cross-reference rebuilds use lists that include
        ' the saved changes.
        mdsExtraDataSet = BusLayer.GetDataSet(SU.Procedures.Select.DeductionLookUpLists.ToString)
    End Sub

    ''' <summary>
    ''' Builds a copy of the deduction: the source tables are copied before MyBase.SaveCopy so their
    ''' rows are kept whatever the base call does to the edit data set, then selected cross
    ''' references, limits and rates are added to the new record.
    ''' </summary>
    Protected Overrides Sub SaveCopy(ByVal e As SasControls.DataEventArgs)
        Try
            ' Copy the data table information to a temporary table
            Dim dtblSaveNew, dtblRates, dtblLimits, dtblXrefs As DataTable

            dtblRates = dcMainDataControl.EditDataSet.Tables(0).Copy
            dtblXrefs = dcMainDataControl.EditDataSet.Tables(SU.Tables.DeductionXreference.ToString).Copy
            dtblLimits = dcMainDataControl.EditDataSet.Tables(SU.Tables.DeductionLimits.ToString).Copy
            dtblSaveNew = dcMainDataControl.EditDataSet.Tables(SU.Tables.DeductionRates.ToString).Copy

            ' Save the record to the database first
            MyBase.SaveCopy(e)

            ' switch back to the main data group before we start making the new record
            e.DataGroup = dcMainDataControl.MainDataGroup

            ' add the updated cross references
            Dim drowLines, dtblNewRows As DataRow
            ' Only rows that are not deleted and have Selected set are carried over to the copy.
            For Each drowLines In dtblXrefs.Rows
                ' if the row is not deleted and wanted to be copied
                If drowLines.RowState <> DataRowState.Deleted AndAlso EVDERELMisc.BooleanValue(drowLines, SU.Fields.Selected.ToString) Then
                    dtblNewRows = dcMainDataControl.EditDataSet.Tables(SU.Tables.DeductionXreference.ToString).NewRow
                    ' CopyDataRow is given the DeductionPayCodeKey field name, just as AddRows
                    ' below is given each table's key field.
                    EVDERELData.CopyDataRow(drowLines, dtblNewRows, SU.Fields.DeductionPayCodeKey.ToString)
                    ' A key column equal to the data control's current primary key is set to
                    ' DBNull; because of the ElseIf, a row matching on DeductionKey keeps its
                    ' DeductionAdjustKey.
                    If EVDERELNumbers.IntegerValue(dtblNewRows, SU.Fields.DeductionKey.ToString) = dcMainDataControl.PrimaryKey Then
                        dtblNewRows.Item(SU.Fields.DeductionKey.ToString) = DBNull.Value
                    ElseIf EVDERELNumbers.IntegerValue(dtblNewRows, SU.Fields.DeductionAdjustKey.ToString) = dcMainDataControl.PrimaryKey Then
                        dtblNewRows.Item(SU.Fields.DeductionAdjustKey.ToString) = DBNull.Value
                    End If
                    dcMainDataControl.EditDataSet.Tables(SU.Tables.DeductionXreference.ToString).Rows.Add(dtblNewRows)
                End If
            Next
            ' Limits and rates are added in full, each call given its table's own key field name.
            mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(SU.Tables.DeductionLimits.ToString), dtblLimits, SU.Fields.DeductionLimitKey.ToString)
            mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(SU.Tables.DeductionRates.ToString), dtblSaveNew, SU.Fields.DeductionRateKey.ToString)

            ' The temporary copies are disposed once their rows have been added to the edit data
            ' set.
            dtblXrefs.Dispose()
            dtblLimits.Dispose()
            dtblSaveNew.Dispose()
            dtblRates.Dispose()

        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' On the payables tab the form is marked busy and the current payables row is deleted; other
    ''' tabs use the base delete.
    ''' </summary>
    Protected Overrides Sub RecordDelete()
        Try
            Select Case dcMainDataControl.DataGroup
                Case Me.tpPayables.Tab.Key
                    FormBusy(True, "Deleting...")
                    dcPayables.DataDelete()
                Case Else
                    MyBase.RecordDelete()
            End Select
        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Control Events "

    ''' <summary>
    ''' Creation filter for the cross-reference grid, bound to the Selected field; it is assigned to
    ''' the grid in Load.
    ''' </summary>
    Private WithEvents chkSelectedGroupBy As New suGridCheckBoxOnGroupBy(SU.Fields.Selected.ToString)

    Private Sub chkSelectedGroupBy_GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As GroupByCheckBoxEventArgs) Handles chkSelectedGroupBy.GroupByCheckBoxClicked
        ' Ticking or clearing a group-by check box sets the selection of every row in that group.
        GridSelectAll(e.GroupByRow, e.CheckState = CheckState.Checked)
    End Sub
    ''' <summary>
    ''' Runs after the deduction type is validated. The grid's Tag is compared with "Retirement" to
    ''' tell which mode the grid was last built in; moving to TimeDeduction rebuilds it in
    ''' retirement mode, moving away rebuilds it in normal mode, and otherwise the grid is left
    ''' alone.
    ''' </summary>
    Private Sub txtDeductionTypeLkUpKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtDeductionTypeLkUpKey.TextBoxValidated
        Try
            If txtDeductionTypeLkUpKey.ValidCode = ValidationCodes.VALID AndAlso chkRetirement.Checked = False Then
                If grdXref.Tag.ToString = "Retirement" And EVDERELNumbers.IntegerValue(txtDeductionTypeLkUpKey.PrimaryKeyValue) <> SU.LookUpValues.DeductionTypes.TimeDeduction Then
                    CType(BusLayer, Business.Payroll).DeductionXReferencesChange(dcMainDataControl.EditDataSet, grdXref, False, dcMainDataControl.PrimaryKey, mdsExtraDataSet, SU.Fields.PayCodeID, "Pay Codes")
                ElseIf grdXref.Tag.ToString <> "Retirement" And EVDERELNumbers.IntegerValue(txtDeductionTypeLkUpKey.PrimaryKeyValue) = SU.LookUpValues.DeductionTypes.TimeDeduction Then
                    CType(BusLayer, Business.Payroll).DeductionXReferencesChange(dcMainDataControl.EditDataSet, grdXref, True, dcMainDataControl.PrimaryKey, mdsExtraDataSet, SU.Fields.PayCodeID, "Pay Codes")
                End If
            End If

            ' Called with True so a real type change can reset the deduction sequence.
            SetDeductionTypes(True)
        Catch eErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets which payee, account mask and rate type controls are editable for the chosen deduction
    ''' type, and keeps the deduction sequence in step with the type's lookup sequence.
    ''' </summary>
    Private Sub SetDeductionTypes(ByVal RateTypeChanged As Boolean)
        ' Static, so the last type seen carries over between calls on this form.
        Static intDeductionSelected As Integer

        Try
            ' A change call with the same type as last time counts as no change; if type 5 is
            ' chosen again, for example, the sequence is not reset. Any other call stores the
            ' current type.
            If RateTypeChanged AndAlso intDeductionSelected = EVDERELNumbers.IntegerValue(txtDeductionTypeLkUpKey.PrimaryKeyValue) Then
                RateTypeChanged = False
            Else
                intDeductionSelected = EVDERELNumbers.IntegerValue(txtDeductionTypeLkUpKey.PrimaryKeyValue)
            End If

            Select Case intDeductionSelected
                ' Insurance and Flex share one layout; the third ControlEditable argument for the
                ' expense mask is True only for Insurance.
                Case SU.LookUpValues.DeductionTypes.Insurance, SU.LookUpValues.DeductionTypes.Flex
                    GroupControlsEditable(grpPayeeCheckInformation, False, False, True)
                    ControlEditable(txtPayablesAccountMask, False, False, True)
                    ControlEditable(txtExpenseAccountMask, True, intDeductionSelected = SU.LookUpValues.DeductionTypes.Insurance, False)

                    txtRateTypeLkupKey.Editable = True

                Case SU.LookUpValues.DeductionTypes.Bonus
                    GroupControlsEditable(grpPayeeCheckInformation, False, False, True)
                    ControlEditable(txtPayablesAccountMask, True, True, False)
                    ControlEditable(txtExpenseAccountMask, True, False, False)

                    txtRateTypeLkupKey.Editable = True
                Case SU.LookUpValues.DeductionTypes.TimeDeduction
                    GroupControlsEditable(grpPayeeCheckInformation, True, False, False)
                    ControlEditable(txtPayablesAccountMask, True, True, False)
                    ControlEditable(txtExpenseAccountMask, False, False, True)

                    ' Time deductions are always hourly, so the rate type is forced to HourlyRate
                    ' and locked.
                    txtRateTypeLkupKey.NewData(Nothing, SU.LookUpValues.RateTypes.HourlyRate, "", ValidationCodes.VALID)
                    txtRateTypeLkupKey.Editable = False
                Case Else
                    GroupControlsEditable(grpPayeeCheckInformation, True, False, False)
                    ControlEditable(txtPayablesAccountMask, True, True, False)
                    ControlEditable(txtExpenseAccountMask, True, False, False)

                    txtRateTypeLkupKey.Editable = True
            End Select

            ' An empty sequence is filled from the type's lookup sequence; on a real type change,
            ' a differing sequence is overwritten and flagged with a warning.
            If txtDeductionSequence.TextBoxText = "" Then
                txtDeductionSequence.TextBoxText = EVDERELStrings.StringValue(txtDeductionTypeLkUpKey.SearchDataRow, SU.Fields.LookUpSequence.ToString)
            ElseIf RateTypeChanged And txtDeductionSequence.TextBoxText <> EVDERELStrings.StringValue(txtDeductionTypeLkUpKey.SearchDataRow, SU.Fields.LookUpSequence.ToString) Then
                txtDeductionSequence.TextBoxText = EVDERELStrings.StringValue(txtDeductionTypeLkUpKey.SearchDataRow, SU.Fields.LookUpSequence.ToString)
                txtDeductionSequence.ValidationChange("", "Reset for deduction type change.", ValidationCodes.WARNING)
            End If

            ' An hourly rate type on a deduction that is not a time deduction gets one more
            ' ControlEditable call after the Select above made it editable.
            If EVDERELNumbers.IntegerValue(txtRateTypeLkupKey.PrimaryKeyValue) = SU.LookUpValues.RateTypes.HourlyRate AndAlso EVDERELNumbers.IntegerValue(txtDeductionTypeLkUpKey.PrimaryKeyValue) <> SU.LookUpValues.DeductionTypes.TimeDeduction Then
                ControlEditable(txtRateTypeLkupKey, True, False, True)
            End If

        Catch eErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ignored during data edit events and for time deductions, so inside the call the Or test
    ''' reduces to the Retirement check box alone.
    ''' </summary>
    Private Sub chkRetirement_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkRetirement.CheckStateChangedByUser
        Try
            If dcMainDataControl.InDataEditEvents = False AndAlso EVDERELNumbers.IntegerValue(txtDeductionTypeLkUpKey.PrimaryKeyValue) <> SU.LookUpValues.DeductionTypes.TimeDeduction Then
                CType(BusLayer, Business.Payroll).DeductionXReferencesChange(dcMainDataControl.EditDataSet, grdXref, chkRetirement.Checked Or EVDERELNumbers.IntegerValue(txtDeductionTypeLkUpKey.PrimaryKeyValue) = SU.LookUpValues.DeductionTypes.TimeDeduction, dcMainDataControl.PrimaryKey, mdsExtraDataSet, SU.Fields.PayCodeID, "Pay Codes")
            End If
        Catch eErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The rate table description option depends on Hide on checks, so it is recomputed on each
    ''' user change.
    ''' </summary>
    Private Sub chkHideOnChecks_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHideOnChecks.CheckStateChangedByUser
        SetPrintOnCheck()
    End Sub

    ''' <summary>
    ''' Only acts on changes outside data edit events; unchecking clears a non-empty exclude-after
    ''' date with NewData.
    ''' </summary>
    Private Sub chkExcludeFromExpensePR_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExcludeFromExpensePR.CheckStateChanged
        Try
            If dcMainDataControl.InDataEditEvents = False Then
                txtExcludeAfterDate.Enabled = chkExcludeFromExpensePR.Checked
                If chkExcludeFromExpensePR.Checked = False And txtExcludeAfterDate.TextBoxText <> "" Then
                    txtExcludeAfterDate.NewData()
                End If
            End If
        Catch eErr As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The box 14 default description follows the check description, so it is recomputed when that
    ''' text validates.
    ''' </summary>
    Private Sub txtCheckDescription_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCheckDescription.TextBoxValidated
        SetW2Box()
    End Sub

    Private Sub txtW2Box_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtW2Box.TextBoxValidated
        SetW2Box()
    End Sub

    Private Sub chkW2RetirementPlan_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkW2RetirementPlan.CheckStateChangedByUser
        SetW2Share()
    End Sub

    ''' <summary>
    ''' A W-2 box starting with "14" (for example "14" or "14a") opens the box 14 description with
    ''' the check description as its default; any other box locks it and clears the default.
    ''' </summary>
    Private Sub SetW2Box()
        Try
            If txtW2Box.TextBoxText.StartsWith("14") Then
                ControlEditable(txtW2Box14Description, True, True, False)
                txtW2Box14Description.DefaultText = txtCheckDescription.TextBoxText
            Else
                ControlEditable(txtW2Box14Description, False, False, True)
                txtW2Box14Description.DefaultText = ""
            End If
            SetW2Share()
        Catch eErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Share to print is locked only when there is no W-2 box and no retirement plan; either one
    ''' makes it editable.
    ''' </summary>
    Private Sub SetW2Share()
        If txtW2Box.TextBoxText = "" And chkW2RetirementPlan.Checked = False Then
            ControlEditable(txtShareToPrint, False, False, True)
        Else
            ControlEditable(txtShareToPrint, True, True, False)
        End If
    End Sub

    Private Sub SetPrintOnCheck()
        Try
            ' The rate table description option can be edited only while Hide on checks is off;
            ' the last argument is the Hide on checks state.
            ControlEditable(chkPrintRateTableDescriptionOnCheck, chkHideOnChecks.Checked = False, False, chkHideOnChecks.Checked)

        Catch eErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Prints the grids of the active tab; the rate table tab prints both limits and rates.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Select Case tcDeductions.ActiveTab.Key
            Case Me.tpGeneral.Tab.Key
                Me.PrintGrid(grdXref)
            Case Me.tpRateTable.Tab.Key
                Me.PrintGrid(grdLimits, grdDeductionRates)
            Case Me.tpPayables.Tab.Key
                Me.PrintGrid(grdPayables)
        End Select
    End Sub

    ''' <summary>
    ''' Entering the payables tab refreshes its search, starts a new payables row and filters the
    ''' grid to the current deduction ID; the base handler runs even if this fails.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        Try
            Select Case e.Tab.Key
                Case Me.tpPayables.Tab.Key
                    dcPayables.SearchDataViewRefresh()
                    dcPayables.DataNew()
                    grdPayables.ColumnFilterAdd(SU.Fields.DeductionID.ToString, 0, FilterComparisionOperator.Equals, txtDeductionID.TextBoxText, True)
            End Select
        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        MyBase.SelectedTabChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The payables data control gets the form's business layer the first time the tab is about to
    ''' be selected; the Is Nothing test keeps this to once.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Try
            Select Case e.Tab.Key
                Case Me.tpPayables.Tab.Key
                    If dcPayables.BusLayer Is Nothing Then
                        dcPayables.BusLayer = BusLayer
                        SetBusinessLayer(tpPayables, Me.tpPayables.Tab.Key)
                    End If
            End Select
        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        MyBase.SelectedTabChanging(sender, e)
    End Sub

#Region "Function: Set Focus"
    ''' <summary>
    ''' Focuses the first control of the given data group. Window messages waiting in the queue are
    ''' processed first.
    ''' </summary>
    Public Overloads Overrides Function SetFocusTopControl(ByVal DataGroup As String, ByVal DataControl As Interfaces.ISasControls, ByVal IdentityControl As Interfaces.ISasControls) As Boolean
        Dim bolDataControlEditing As Boolean = dcMainDataControl.InDataEditEvents

        Try
            Application.DoEvents()

            ' Setting InDataEditEvents makes handlers that check it, such as the exclude and
            ' retirement handlers, skip while focus moves; Finally restores the earlier value on
            ' every path.
            dcMainDataControl.InDataEditEvents = True

            Select Case DataGroup
                Case Me.tpGeneral.Tab.Key
                    txtDeductionID.ControlFocus()
                Case Me.tpRateTable.Tab.Key
                    grdLimits.ControlFocus()
                Case Me.tpPayables.Tab.Key
                    txtDeductionKey.ControlFocus()
            End Select
            Return True

        Catch eErr As Exception
            Return False
        Finally
            dcMainDataControl.InDataEditEvents = bolDataControlEditing
        End Try
    End Function
#End Region

#Region "Function: Get Control"
    ''' <summary>
    ''' Maps a tab page name to its page; any other name, or an error, returns Nothing.
    ''' </summary>
    Protected Overrides Function GetControl(ByVal ControlName As String) As Windows.Forms.Control
        Try
            Select Case ControlName
                Case tpGeneral.Name
                    Return Me.tpGeneral
                Case tpPayables.Name
                    Return Me.tpPayables
                Case tpRateTable.Name
                    Return Me.tpRateTable
            End Select
        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function
#End Region


    ''' <summary>
    ''' The selected row's key is read before the save prompt; if the user cancels, the payables
    ''' record is not loaded.
    ''' </summary>
    Private Sub grdPayables_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdPayables.SearchSelected
        Dim lngSelectedValue As Long
        Try
            If Me.DesignMode Then Exit Sub

            lngSelectedValue = CType(e.Row.Cells(grdPayables.PrimaryKeyFieldName.ToString).Value, Long)

            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            dcPayables.DataFind(lngSelectedValue)

        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' A new payables row puts focus in the deduction key box.
    ''' </summary>
    Private Sub dcPayables_AddNewAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcPayables.AddNewAdditional
        txtDeductionKey.ControlFocus()
    End Sub

    ''' <summary>
    ''' After a payables record is loaded, the grid moves to its row.
    ''' </summary>
    Private Sub dcPayables_EditAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcPayables.EditAdditional
        Try
            FindInGrid(dcPayables.PrimaryKey, grdPayables, Nothing)
        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles both save and delete: it runs the form's SaveDone, clears the main changed flag,
    ''' refreshes the payables search and reselects the row when the key is positive.
    ''' </summary>
    Private Sub dcPayables_SaveDone(ByVal Sender As Object, ByVal e As SasControls.UpdateEventArgs) Handles dcPayables.SaveDone, dcPayables.DeleteDone
        ' set the status message and the rest of the environment
        SaveDone(e)

        ' set the data is changed to false
        dcMainDataControl.DataIsChanged = False

        ' refresh the search based on the primary key identity of the data group (payables)
        dcPayables.SearchDataViewRefresh()

        ' refresh the grid view
        If dcPayables.PrimaryKey > 0 Then
            FindInGrid(dcPayables.PrimaryKey, grdPayables, Nothing)
        End If

        txtDeductionKey.ControlFocus()
    End Sub

    ''' <summary>
    ''' Static Lock guards against re-entry while this handler runs; Finally clears it on every
    ''' exit, including the early Exit Sub lines inside the Try.
    ''' </summary>
    Private Sub DeductionPayablesTextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeductionKey.TextBoxGotFocus, txtCheckingAccountKey.TextBoxGotFocus, txtFundKey.TextBoxGotFocus
        Static Lock As Boolean

        If Lock Then Exit Sub
        Try
            Lock = True

            ' A new payables row with any key box blank does not ask to save.
            If dcPayables.DataIsNew AndAlso (txtDeductionKey.TextBoxText = "" OrElse txtFundKey.TextBoxText = "" OrElse txtCheckingAccountKey.TextBoxText = "") Then
                Exit Sub
            End If
            If EntryIdTextBoxGotFocusSkip(dcPayables, sender) Then
                Exit Sub
            End If

            ' Otherwise the user is asked with Yes/No whether to save the current payables data.
            MaintSave(True, False, MessageBoxButtons.YesNo, False)

        Catch eErr As Exception
            LogError(eErr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Lock = False
        End Try
    End Sub
#End Region

End Class
