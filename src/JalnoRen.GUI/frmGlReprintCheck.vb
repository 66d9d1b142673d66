' Lets the user reprint or replace a posted check that has not been voided. The check is picked by
' check type, checking account and number, and `Option Compare Text` makes every string comparison
' here case-insensitive. On load for edit, `EditAdditional` decides whether a new replacement
' number may be entered, and `CheckComments` writes the default comments. A print tool sets
' `_Printing`, saves through `DataSave` (a plain reprint for the same number, the
' `ReplaceLostCheck` procedure for a new one), then prints by module, updates the reprint date and
' resets the form. `CheckWizardInformation` fills the shared fields `_CheckType`, `_WizardField`,
' `_WizardType`, `_ReportKey`, `_CheckWritingSoftware` and `_MaximumTextWidth`, which the print,
' file and toolbar methods then read.
Option Compare Text
Imports NortaNix

<CLSCompliant(False)> Partial Public Class frmGlReprintCheck
    ''' <summary>
    ''' Shown on each path where the program cannot produce the replacement: no usable format, an
    ''' unknown module, or a failure while printing.
    ''' </summary>
    Private Const CANT_MESSAGE = "The replacement check will have to be hand typed."
    ''' <summary>
    ''' Set from the check type box in `CheckWizardInformation`; it picks the wizard field, is
    ''' passed to the check-file writers and becomes the check type label in `PrintCheck`.
    ''' </summary>
    Private _CheckType As SU.LookUpValues.CheckTypes
    ''' <summary>
    ''' Names the column of the checking account row that holds the report key for this module,
    ''' payee type and check type.
    ''' </summary>
    Private _WizardField As SU.Fields
    ''' <summary>
    ''' Set only for payroll payees; `PrintPRCheck` uses it to filter the format search.
    ''' </summary>
    Private _WizardType As SU.LookUpValues.WizardTypes
    ''' <summary>
    ''' A value of 0 means the checking account has no format configured, so the print methods ask
    ''' the user to choose one.
    ''' </summary>
    Private _ReportKey As Integer
    ''' <summary>
    ''' True sends output to a check-writer file instead of a report, and switches which toolbar
    ''' tools are visible.
    ''' </summary>
    Private _CheckWritingSoftware As Boolean
    ''' <summary>
    ''' A value of 0 is replaced by 100 in `PrintCheck` before it goes to the report.
    ''' </summary>
    Private _MaximumTextWidth As Integer
    Private _PayeeType As SU.LookUpValues.PayeeTypes
    Private _Printing As Boolean = False

#Region " Object Initialization "
    ''' <summary>
    ''' Index 0 is the type, 1 the account and 2 the number; together they identify one check. The
    ''' dictionary is shared by all four boxes, so each box's validation can see the other key
    ''' fields.
    ''' </summary>
    Private Sub frmGlReprintCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Called from: Self on load
        Try
            FormBusy(True, "Loading...")
            If Me.DesignMode Then Exit Sub
            TopControl = txtCheckTypeLkUpKey
            SetBusinessLayer(panInner)
            dcMainDataControl.IdentityControl(2) = txtCheckNumber
            dcMainDataControl.IdentityControl(1) = txtCheckingAccountKey
            dcMainDataControl.IdentityControl(0) = txtCheckTypeLkUpKey
            Dim dic As New Dictionary(Of SU.Fields, SasControls.SuControlParent)
            dic.Add(SU.Fields.CheckingAccountKey, txtCheckingAccountKey)
            dic.Add(SU.Fields.CheckTypeLkUpKey, txtCheckTypeLkUpKey)
            dic.Add(SU.Fields.CheckNumber, txtCheckNumber)
            txtCheckNumber.ValidationInformation = dic
            txtCheckingAccountKey.ValidationInformation = dic
            txtCheckTypeLkUpKey.ValidationInformation = dic
            txtCheckNumberReplace.ValidationInformation = dic
            ' Limits every search from this form to checks that are posted and not voided.
            SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Posted", 1), New System.Data.SqlClient.SqlParameter("@Voided", 0)}
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Sas Form Control Events "
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' When the check number was found as a lookup value, an account or type box still flagged as
    ''' not found is set back to Successful, so a check found by number clears errors on its
    ''' companion keys.
    ''' </summary>
    Private Sub txtCheckNumber_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCheckNumber.TextBoxValidated
        Try
            If e.ValidateCode = SasControls.ValidationCodes.LookUpValueLookup Then
                If txtCheckingAccountKey.ValidCode = SasControls.ValidationCodes.LookUpNotFound Then
                    txtCheckingAccountKey.ValidationChange("", "", SasControls.ValidationCodes.Successful)
                End If
                If txtCheckTypeLkUpKey.ValidCode = SasControls.ValidationCodes.LookUpNotFound Then
                    txtCheckTypeLkUpKey.ValidationChange("", "", SasControls.ValidationCodes.Successful)
                End If
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each change to the replacement number rebuilds the default comments for reprint or
    ''' replacement.
    ''' </summary>
    Private Sub txtCheckNumberReplace_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCheckNumberReplace.TextBoxValidated
        'Called from: Self changing value
        CheckComments()
    End Sub

    ''' <summary>
    ''' Needs a loaded row and a replacement number. The user's comment is compared with the stored
    ''' `LostCheckComment`; text is appended only while the two match. After one append the box no
    ''' longer matches the stored value, so a second call does not append again. Example: stored
    ''' comment empty, check 1001 replaced by 1050: the lost comment becomes "Replaced lost check
    ''' with check number 1050" (the leading space is trimmed), and the empty replacement comment
    ''' becomes "Replaced lost check number 1001".
    ''' </summary>
    Private Sub CheckComments()
        Dim EditComment As Boolean
        Dim OriginalComment As String
        Try
            If dcMainDataControl.EditDataRow Is Nothing Or txtCheckNumberReplace.TextBoxText = "" Then
                Exit Sub
            End If
            OriginalComment = EVDEREL.EVDERELStrings.ToString(dcMainDataControl.EditDataRow(SU.Fields.LostCheckComment.ToString))
            EditComment = OriginalComment <> txtComment.TextBoxText
            ' The same number means a reprint: the replacement comment is locked and only a dated
            ' note is added to the original.
            If txtCheckNumber.TextBoxText = txtCheckNumberReplace.TextBoxText Then
                ControlEditable(txtCommentReplace, False, False, True)
                If Not EditComment Then
                    OriginalComment &= " Reprinted on " & System.DateTime.Today.ToString("MM/dd/yyyy")
                    txtComment.TextBoxText = OriginalComment.Trim
                End If
            Else
                ' A different number means a replacement check: its comment becomes editable and
                ' gets a default only when blank.
                ControlEditable(txtCommentReplace, True, False, False)
                If Not EditComment Then
                    OriginalComment &= " Replaced lost check with check number " & txtCheckNumberReplace.TextBoxText
                    txtComment.TextBoxText = OriginalComment.Trim
                End If
                If txtCommentReplace.TextBoxText = "" Then
                    txtCommentReplace.TextBoxText = "Replaced lost check number " & txtCheckNumber.TextBoxText
                End If
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' A change to the account or type rebuilds the search filters, so later searches are narrowed
    ''' to that account and type.
    ''' </summary>
    Private Sub TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
        Handles txtCheckTypeLkUpKey.TextBoxValidated, txtCheckingAccountKey.TextBoxValidated
        'Called from: User changing value
        SearchFilters()
    End Sub

    ''' <summary>
    ''' Adds an equality filter for each key box that is not blank, then saves the set. With both
    ''' boxes blank, `Nothing` is saved as the filter list. Any exception here is discarded without
    ''' logging.
    ''' </summary>
    Private Sub SearchFilters()
        Dim SearchColumnFilters As NortaNix.ColumnFilter()
        Try
            SearchColumnFilters = Nothing
            dcMainDataControl.SearchSettingsSaved = False
            If txtCheckingAccountKey.TextBoxText <> "" Then
                SearchFilters(New NortaNix.ColumnFilter(SU.Fields.CheckingAccountID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText), SearchColumnFilters)
            End If
            If txtCheckTypeLkUpKey.TextBoxText <> "" Then
                SearchFilters(New NortaNix.ColumnFilter(SU.Fields.CheckType.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckTypeLkUpKey.TextBoxText), SearchColumnFilters)
            End If
            dcMainDataControl.SaveSearchSettings(SearchColumnFilters, Nothing, True)
        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Grows the caller's array by one (it is passed `ByRef`) and puts the new filter in the last
    ''' slot. Example: `Nothing` becomes a one-element array at index 0; a second call makes two
    ''' elements and fills index 1.
    ''' </summary>
    Private Sub SearchFilters(ByVal NewFilter As NortaNix.ColumnFilter, ByRef SearchColumnFilters As NortaNix.ColumnFilter())
        'Called from: Self called repeatedly
        If SearchColumnFilters Is Nothing Then
            ReDim Preserve SearchColumnFilters(0)
        Else
            ReDim Preserve SearchColumnFilters(SearchColumnFilters.GetUpperBound(0) + 1)
        End If
        SearchColumnFilters(SearchColumnFilters.GetUpperBound(0)) = NewFilter
    End Sub
#End Region

#Region " System and Mode Overrides "
    ''' <summary>
    ''' A new entry starts with the replacement number and date editable and focus on the check type
    ''' box.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        dcMainDataControl.SearchSettingsSaved = False
        ControlsEditable(True)
        TopControl.ControlFocus()
    End Sub

    ''' <summary>
    ''' Returns Cancel for new data or failed validation. A same-number reprint goes through the
    ''' base save, with `SaveAdditional` marking the print status. A replacement calls
    ''' `ReplaceLostCheck` with both numbers and comments and returns Yes on success. After a logged
    ''' exception the function returns its default, `DialogResult.None`.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        'Called from: user, self under name change or by add and clear
        'Calls: DataValidate event over
        Dim DataToSave As System.Data.SqlClient.SqlParameter()
        Dim Results As NortaNix.UpdateResults
        Try
            If dcMainDataControl.DataIsNew Or Not dcMainDataControl.DataValidate Then
                Return System.Windows.Forms.DialogResult.Cancel
            End If
            dcMainDataControl.DataIsChanged = True
            ' This compares raw values; the same check is made again in `SaveAdditional`.
            If txtCheckNumber.TextBoxValue = txtCheckNumberReplace.TextBoxValue Then
                _Printing = False
                Return MyBase.DataSave(Clear)
            End If
            ' `CInt` throws when either number is not numeric; the `Catch` below logs it.
            DataToSave = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CheckKey", dcMainDataControl.PrimaryKey), _
                                                                        New SqlClient.SqlParameter("@CheckDate", txtCheckDate.DateValue), _
                                                                        New SqlClient.SqlParameter("@LostCheckNumber", CInt(txtCheckNumber.TextBoxValue)), _
                                                                        New SqlClient.SqlParameter("@ReplacementCheckNumber", CInt(txtCheckNumberReplace.TextBoxValue)), _
                                                                        New SqlClient.SqlParameter("@LostCheckComment", txtComment.TextBoxText), _
                                                                        New SqlClient.SqlParameter("@ReplacementCheckComment", txtCommentReplace.TextBoxText), _
                                                                        New SqlClient.SqlParameter("@Printing", _Printing), _
                                                                        New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
            Results = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.ReplaceLostCheck.ToString, DataToSave)
            ' An error number of 0 is success: the changed flag is cleared and Yes is returned.
            If Results.ErrorNumber = 0 Then
                dcMainDataControl.DataIsChanged = False
                SaveDone(0, "Check is saved.", "")
                Return System.Windows.Forms.DialogResult.Yes
            Else
                SaveDone(Results.ErrorNumber, "Error saving check.", Results.ResultMessage)
                Return System.Windows.Forms.DialogResult.Cancel
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' This empty override leaves nothing to run when the entry ID box gains focus.
    ''' </summary>
    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
    End Sub

    ''' <summary>
    ''' Three cases. A cashed check (a non-null cash status) gets a warning and may only be
    ''' reprinted under its own number. A check that is not manual may only be reprinted too. An
    ''' uncashed manual check clears the replacement number and unlocks the fields for a new one.
    ''' Each case then clears `_Printing` and rebuilds the search filters from the loaded keys.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            If e.SelectedDataRow(SU.Fields.CheckCashStatus.ToString) IsNot System.DBNull.Value Then
                txtCheckNumber.ValidationChange("", "Check is cashed.", SasControls.ValidationCodes.NonFatalWarning, True)
                ' Copying the original number makes the reprint branch of `CheckComments` apply.
                txtCheckNumberReplace.TextBoxText = txtCheckNumber.TextBoxText
                ControlsEditable(False)
                CheckComments()
            ElseIf EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.CheckTypeLkUpKey.ToString) <> SU.LookUpValues.CheckTypes.ManualCheck Then
                txtCheckNumberReplace.TextBoxText = txtCheckNumber.TextBoxText
                ControlsEditable(False)
                CheckComments()
            Else
                txtCheckNumberReplace.TextBoxText = ""
                ControlsEditable(True)
                ControlEditable(txtCommentReplace, True, False, False)
            End If
            dcMainDataControl.DataIsChanged(False) = True
            _Printing = False
            SearchFilters()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets up print state and toolbar visibility for the check just loaded.
    ''' </summary>
    Protected Overrides Sub AfterEdit(ByVal e As SasControls.DataEventArgs)
        CheckWizardInformation()
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim ex As System.Exception
        Dim Row As System.Data.DataRow
        Dim DataToSave As System.Data.SqlClient.SqlParameter()
        Dim Results As NortaNix.UpdateResults
        Try
            Try
                If dcMainDataControl.DataIsNew Or Not dcMainDataControl.DataValidate Then Exit Sub
                Select Case e.Tool.Key
                    Case frmMaint.Tools.ScreenAndSave.ToString, frmMaint.Tools.PrintAndSave.ToString, frmMaint.Tools.CheckWritingSoftware.ToString
                        _Printing = True
                    Case Else
                        _Printing = False
                End Select
                ' Yes and None both count as a completed save here; any other result leaves the
                ' record on screen.
                Select Case MaintSave(False, False, False)
                    Case System.Windows.Forms.DialogResult.Yes, System.Windows.Forms.DialogResult.None
                        Select Case e.Tool.Key
                            Case frmMaint.Tools.ScreenAndSave.ToString, frmMaint.Tools.PrintAndSave.ToString, frmMaint.Tools.CheckWritingSoftware.ToString
                                Try
                                    ' AP checks and payroll (HR) checks have their own print
                                    ' routines; any other module cannot be reprinted by the
                                    ' program.
                                    Select Case EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, SU.Fields.ModuleLkUpKey.ToString)
                                        Case SU.LookUpValues.Modules.AP.ToString
                                            PrintAPCheck(e.Tool.Key)
                                        Case SU.LookUpValues.Modules.HR.ToString
                                            PrintPRCheck(e.Tool.Key)
                                        Case Else
                                            System.Windows.Forms.MessageBox.Show(CANT_MESSAGE)
                                    End Select
                                Catch
                                    System.Windows.Forms.MessageBox.Show(CANT_MESSAGE)
                                    Exit Sub
                                End Try
                        End Select
                        ' `DataSave` and `SaveAdditional` clear `_Printing` when the replacement
                        ' number equals the original, so this update is reached only if neither of
                        ' them cleared it.
                        If _Printing Then
                            ' The current row supplies its `RowUpdated` and `RowCreated` values,
                            ' which are sent as the `Original_` parameters of the update.
                            Row = BusLayer.GetDataRow(SU.Procedures.Select.CheckForReplacement.ToString, "@Key", dcMainDataControl.PrimaryKey)
                            If Row IsNot Nothing Then
                                DataToSave = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.GlControlCheckKey.ToString, dcMainDataControl.PrimaryKey), _
                                                                        New SqlClient.SqlParameter("@" & SU.Fields.CheckDate.ToString, dcMainDataControl.EditDataRow.Item(SU.Fields.CheckDate.ToString)), _
                                                                        New SqlClient.SqlParameter("@" & SU.Fields.ReprintDate.ToString, txtCheckDate.DateValue), _
                                                                        New SqlClient.SqlParameter("@Original_" & SU.Fields.RowUpdated.ToString, Row.Item(SU.Fields.RowUpdated.ToString)), _
                                                                        New SqlClient.SqlParameter("@Original_" & SU.Fields.RowCreated.ToString, Row.Item(SU.Fields.RowCreated.ToString)), _
                                                                          New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                                Results = BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.GlControlCheck.ToString, DataToSave)
                                If Results.ErrorNumber <> 0 Then
                                    System.Windows.Forms.MessageBox.Show(Results.ResultMessage)
                                End If
                            End If
                        End If
                        ' Clears the form for the next check once the save and print steps are
                        ' done.
                        dcMainDataControl.DataNew()
                End Select
            Catch ex
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try
        Finally
            ' Resets the flag on every exit, including the early `Exit Sub` paths.
            _Printing = False
        End Try
    End Sub

    ''' <summary>
    ''' Discards the loaded check and clears any pending print flag.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        dcMainDataControl.DataNew()
        _Printing = False
    End Sub

    ''' <summary>
    ''' Clears the changed flag before opening the search, so the pending edit does not block the
    ''' find.
    ''' </summary>
    Protected Overrides Sub RecordFind()
        'called from: DataFind event
        'Calls: MainSearch()
        Try
            If Me.DesignMode Then Exit Sub
            dcMainDataControl.DataIsChanged = False
            MainSearch()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' For a same-number reprint, the row's print status is set to Reprinting before the base save
    ''' writes it.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        If txtCheckNumber.TextBoxValue = txtCheckNumberReplace.TextBoxValue Then
            e.SelectedDataRow.Item(SU.Fields.PrintStatusLkUp.ToString) = SU.LookUpValues.PrintStatuss.Reprinting
            _Printing = False
        End If
        MyBase.SaveAdditional(e)
    End Sub

    ''' <summary>
    ''' Locks or unlocks the replacement number and the check date together.
    ''' </summary>
    Private Sub ControlsEditable(ByVal Editable As Boolean)
        'Called from: AddEdit
        'Calls: Control rights
        ControlEditable(txtCheckNumberReplace, Editable, Editable, False)
        ControlEditable(txtCheckDate, Editable, Editable, False)
    End Sub

    ''' <summary>
    ''' Maps module, payee type and check type to the checking-account column that holds the report
    ''' key. Automatic payment and direct deposit use the manual-check column; manual and zero
    ''' balance use the preprinted column. Example: a payroll employee direct-deposit check gives
    ''' `PREmployeeCheck` and `PREmployeeManualCheckKey`. It then loads that report's check-writer
    ''' flag and text width and updates the toolbar. The result is False for any combination not
    ''' listed, and also after an exception.
    ''' </summary>
    Private Function CheckWizardInformation() As Boolean
        Dim AvailableToPrint As Boolean
        Dim Row As System.Data.DataRow
        Try
            AvailableToPrint = True
            _CheckType = EVDEREL.EVDERELNumbers.IntegerValue(txtCheckTypeLkUpKey.PrimaryKeyValue)
            'set variables used for the rest of the program
            Select Case EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, SU.Fields.ModuleLkUpKey.ToString)
                Case SU.LookUpValues.Modules.AP.ToString
                    ' The AP branch leaves `_WizardType` unchanged; only `PrintPRCheck` reads it.
                    Select Case _CheckType
                        Case SU.LookUpValues.CheckTypes.AutomaticPayment, SU.LookUpValues.CheckTypes.DirectDeposit
                            _WizardField = SU.Fields.APManualCheckKey
                        Case SU.LookUpValues.CheckTypes.ManualCheck, SU.LookUpValues.CheckTypes.ZeroBalanceAccount
                            _WizardField = SU.Fields.APPreprintedCheckKey
                        Case Else
                            AvailableToPrint = False
                    End Select
                Case SU.LookUpValues.Modules.HR.ToString
                    _PayeeType = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.PayeeTypeLkUpKey.ToString)
                    Select Case _PayeeType
                        Case SU.LookUpValues.PayeeTypes.Vendor
                            _WizardType = SU.LookUpValues.WizardTypes.PRVendorCheck
                            Select Case _CheckType
                                Case SU.LookUpValues.CheckTypes.AutomaticPayment, SU.LookUpValues.CheckTypes.DirectDeposit
                                    _WizardField = SU.Fields.PRVendorManualCheckKey
                                Case SU.LookUpValues.CheckTypes.ManualCheck, SU.LookUpValues.CheckTypes.ZeroBalanceAccount
                                    _WizardField = SU.Fields.PRVendorPreprintedCheckKey
                                Case Else
                                    AvailableToPrint = False
                            End Select
                        Case SU.LookUpValues.PayeeTypes.Employee
                            _WizardType = SU.LookUpValues.WizardTypes.PREmployeeCheck
                            Select Case _CheckType
                                Case SU.LookUpValues.CheckTypes.AutomaticPayment, SU.LookUpValues.CheckTypes.DirectDeposit
                                    _WizardField = SU.Fields.PREmployeeManualCheckKey
                                Case SU.LookUpValues.CheckTypes.ManualCheck, SU.LookUpValues.CheckTypes.ZeroBalanceAccount
                                    _WizardField = SU.Fields.PREmployeePreprintedCheckKey
                                Case Else
                                    AvailableToPrint = False
                            End Select
                        Case Else
                            AvailableToPrint = False
                    End Select
                Case Else
                    AvailableToPrint = False
            End Select
            If AvailableToPrint Then
                Row = BusLayer.GetDataRow(SU.Procedures.Select.CheckingAccount.ToString, "@Key", txtCheckingAccountKey.PrimaryKeyValue)
                _ReportKey = EVDEREL.EVDERELNumbers.IntegerValue(Row, _WizardField.ToString)
                ' A report key of 0 leaves `_MaximumTextWidth` as it was and turns check-writer
                ' mode off; the print methods then ask for a format.
                If _ReportKey <> 0 Then
                    Row = BusLayer.GetDataRow(SU.Procedures.Select.Report.ToString, "@Key", _ReportKey)
                    _CheckWritingSoftware = EVDEREL.EVDERELMisc.BooleanValue(Row, SU.Fields.CheckWriterFlag.ToString)
                    _MaximumTextWidth = EVDEREL.EVDERELNumbers.IntegerValue(Row, SU.Fields.MaximumTextWidth.ToString)
                Else
                    _CheckWritingSoftware = False
                End If
            Else
                _CheckWritingSoftware = False
                FormBusy(False, CANT_MESSAGE)
            End If
            ShowPrintOptions(AvailableToPrint)
            Return AvailableToPrint
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' With printing possible, either the check-writer tool alone, or the screen and print tools
    ''' together, are shown, depending on `_CheckWritingSoftware`. Without it, all three are hidden.
    ''' </summary>
    Private Sub ShowPrintOptions(ByVal bolCanPrint As Boolean)
        barMenu.Tools(frmMaint.Tools.CheckWritingSoftware.ToString).SharedProps.Visible = _CheckWritingSoftware And bolCanPrint
        barMenu.Tools(frmMaint.Tools.ScreenAndSave.ToString).SharedProps.Visible = Not _CheckWritingSoftware And bolCanPrint
        barMenu.Tools(frmMaint.Tools.PrintAndSave.ToString).SharedProps.Visible = Not _CheckWritingSoftware And bolCanPrint
    End Sub

    ''' <summary>
    ''' Refreshes the print state first. Without a configured report, the user picks an AP format
    ''' from two wizard types. If that format's check-writer flag differs from the current mode, the
    ''' toolbar is switched and the method returns without printing, so the user must choose the
    ''' matching tool. `FormBusy(False)` runs on every exit.
    ''' </summary>
    Protected Sub PrintAPCheck(ByVal ToolKey As String)
        Dim Row As System.Data.DataRow
        Try
            Try
                If Not CheckWizardInformation() Then
                    System.Windows.Forms.MessageBox.Show(CANT_MESSAGE)
                    Exit Sub
                End If
                If _ReportKey = 0 Then
                    'we have to get a key from a wizard table
                    Row = Nothing
                    SearchScreen("Select " & txtCheckTypeLkUpKey.TextBoxText & " format to print.", True, SU.Procedures.Search.FormatDefaults.ToString, _
                                      New System.Data.SqlClient.SqlParameter() {New SqlClient.SqlParameter("@WizardType", SU.LookUpValues.WizardTypes.APCheck.ToString), _
                                                                                New SqlClient.SqlParameter("@WizardType2", SU.LookUpValues.WizardTypes.APPreprintedCheck.ToString)}, Row)
                    If Row Is Nothing Then
                        System.Windows.Forms.MessageBox.Show(CANT_MESSAGE)
                        Exit Sub
                    End If
                    _ReportKey = EVDEREL.EVDERELNumbers.IntegerValue(Row, SU.Fields.ReportKey.ToString)
                    Row = BusLayer.GetDataRow(SU.Procedures.Select.Report.ToString, "@Key", _ReportKey)
                    _MaximumTextWidth = EVDEREL.EVDERELNumbers.IntegerValue(Row, SU.Fields.MaximumTextWidth.ToString)
                    If _CheckWritingSoftware <> EVDEREL.EVDERELMisc.BooleanValue(Row, SU.Fields.CheckWriterFlag.ToString) Then
                        _CheckWritingSoftware = EVDEREL.EVDERELMisc.BooleanValue(Row, SU.Fields.CheckWriterFlag.ToString)
                        ShowPrintOptions(True)
                        Exit Sub
                    End If
                End If
                FormBusy(True, "Printing...")
                If _CheckWritingSoftware Then
                    ' Suggests `APCHECK` as the file name; the file is written only if the dialog
                    ' returns OK.
                    dlgChecksSave.FileName = "APCHECK"
                    If dlgChecksSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        CheckWritingSoftware(dlgChecksSave.FileName)
                    End If
                Else
                    PrintCheck(ToolKey)
                End If
            Catch ex As System.Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as `PrintAPCheck`, but the format search is filtered by the payroll wizard type
    ''' chosen in `CheckWizardInformation`, the default file name is `PRCHECK`, and the busy
    ''' indicator starts before the search.
    ''' </summary>
    Protected Sub PrintPRCheck(ByVal ToolKey As String)
        Dim Row As System.Data.DataRow
        Try
            Try
                If Not CheckWizardInformation() Then
                    System.Windows.Forms.MessageBox.Show(CANT_MESSAGE)
                    Exit Sub
                End If
                FormBusy(True, "Printing...")
                If _ReportKey = 0 Then
                    'we have to get a key from a wizard table
                    Row = Nothing
                    SearchScreen("Select " & txtCheckTypeLkUpKey.TextBoxText & " format to print.", True, SU.Procedures.Search.FormatDefaults.ToString, _
                                      New System.Data.SqlClient.SqlParameter() {New SqlClient.SqlParameter("@WizardType", _WizardType.ToString)}, Row)
                    If Row Is Nothing Then
                        System.Windows.Forms.MessageBox.Show(CANT_MESSAGE)
                        Exit Sub
                    End If
                    _ReportKey = EVDEREL.EVDERELNumbers.IntegerValue(Row, SU.Fields.ReportKey.ToString)
                    Row = BusLayer.GetDataRow(SU.Procedures.Select.Report.ToString, "@Key", _ReportKey)
                    _MaximumTextWidth = EVDEREL.EVDERELNumbers.IntegerValue(Row, SU.Fields.MaximumTextWidth.ToString)
                    If _CheckWritingSoftware <> EVDEREL.EVDERELMisc.BooleanValue(Row, SU.Fields.CheckWriterFlag.ToString) Then
                        _CheckWritingSoftware = EVDEREL.EVDERELMisc.BooleanValue(Row, SU.Fields.CheckWriterFlag.ToString)
                        ShowPrintOptions(True)
                        Exit Sub
                    End If
                End If
                If _CheckWritingSoftware Then
                    dlgChecksSave.FileName = "PRCHECK"
                    If dlgChecksSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        CheckWritingSoftware(dlgChecksSave.FileName)
                    End If
                Else
                    PrintCheck(ToolKey)
                End If
            Catch ex As System.Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the business object from the module: AP uses `CreateCheckFile`, and payroll uses the
    ''' employee or payee writer according to the row's payee type. The replacement number is passed
    ''' in both number positions. Each object is disposed after its call, and a non-zero error
    ''' number is reported in the status bar.
    ''' </summary>
    Protected Overridable Sub CheckWritingSoftware(ByVal FileName As String)
        Dim Results As New UpdateResults
        Dim APBusinessObject As JalnoRen.Business.AccountsPayable
        Dim HRBusinessObject As JalnoRen.Business.Payroll
        Dim ModuleLkUp As String
        ModuleLkUp = EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, SU.Fields.ModuleLkUpKey.ToString)
        If ModuleLkUp = SU.LookUpValues.Modules.AP.ToString Then
            APBusinessObject = New Business.AccountsPayable
            Results = APBusinessObject.CreateCheckFile(FileName, EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.AccountKey.ToString), _
                                        EVDEREL.EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), EVDEREL.EVDERELNumbers.IntegerValue(txtCheckNumberReplace.TextBoxText), _
                                        EVDEREL.EVDERELNumbers.IntegerValue(txtCheckNumberReplace.TextBoxText), CInt(_CheckType), _ReportKey)
            APBusinessObject.Dispose()
        ElseIf ModuleLkUp = SU.LookUpValues.Modules.HR.ToString Then
            HRBusinessObject = New Business.Payroll
            If EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.PayeeTypeLkUpKey.ToString) = SU.LookUpValues.PayeeTypes.Employee Then
                Results = HRBusinessObject.CreateEmployeeCheckFile(FileName, EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.AccountKey.ToString), _
                                        EVDEREL.EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), EVDEREL.EVDERELNumbers.IntegerValue(txtCheckNumberReplace.TextBoxText), _
                                        EVDEREL.EVDERELNumbers.IntegerValue(txtCheckNumberReplace.TextBoxText), CInt(_CheckType), _ReportKey)
            Else
                Results = HRBusinessObject.CreatePayeeCheckFile(FileName, EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.AccountKey.ToString), _
                                        EVDEREL.EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), EVDEREL.EVDERELNumbers.IntegerValue(txtCheckNumberReplace.TextBoxText), _
                                        EVDEREL.EVDERELNumbers.IntegerValue(txtCheckNumberReplace.TextBoxText), CInt(_CheckType), _ReportKey)
            End If
            HRBusinessObject.Dispose()
        End If
        If Results.ErrorNumber <> 0 Then
            StatusMessage("Error writing file", True, Results.ResultMessage)
        End If
    End Sub

    ''' <summary>
    ''' Fills the report defaults with the account ID, the replacement number, a readable check type
    ''' and the text width, then opens the report form. Three types get spaced labels; any other
    ''' keeps its enum name, e.g. ManualCheck. Print And Save goes to the printer and every other
    ''' tool to the screen. The form is opened with `Show`, which returns at once, so the caller
    ''' goes on with its update and reset while the report form is open.
    ''' </summary>
    Private Sub PrintCheck(ByVal ToolKey As String)
        'Called from: self, events
        'Calls: none
        Dim ReportDefaults As NortaNix.ReportDefaults
        Dim frRepForm As frmRwRunReport
        Dim CheckType As String
        Try
            ReportDefaults = New NortaNix.ReportDefaults(FormKey)
            ReportDefaults.SetValues(SU.RwParameterTypes.CheckingAccountID, txtCheckingAccountKey.TextBoxText)
            ReportDefaults.SetValues(SU.RwParameterTypes.CheckNumber, EVDEREL.EVDERELNumbers.IntegerValue(txtCheckNumberReplace.TextBoxText))
            CheckType = _CheckType.ToString
            Select Case _CheckType
                Case SU.LookUpValues.CheckTypes.AutomaticPayment
                    CheckType = "Automatic Payment"
                Case SU.LookUpValues.CheckTypes.DirectDeposit
                    CheckType = "Direct Deposit"
                Case SU.LookUpValues.CheckTypes.ZeroBalanceAccount
                    CheckType = "Zero Balance"
            End Select
            ReportDefaults.SetValues(SU.RwParameterTypes.CheckType, CheckType)
            If _MaximumTextWidth = 0 Then
                ' Written back to the field, so later prints in this session also use 100.
                _MaximumTextWidth = 100
            End If
            ReportDefaults.SetValues(SU.RwParameterTypes.MaximumTextWidth, _MaximumTextWidth)
            'run the report off the report key
            frRepForm = New frmRwRunReport
            frRepForm.Checks = True
            frRepForm.FormPermission = FormPermission
            frRepForm.ParentKey = _ReportKey
            ' The copy watermark is set when the replacement number equals the original, i.e. a
            ' reprint; `Option Compare Text` makes this comparison case-insensitive.
            frRepForm.CopyWatermarkFlag = txtCheckNumber.TextBoxText = txtCheckNumberReplace.TextBoxText
            frRepForm.PrintDialog = PrintDlg
            If ToolKey = frmMaint.Tools.PrintAndSave.ToString Then
                frRepForm.RunReportOnly = frmRwRunReport.ReportOnly.ToPrinter
            Else
                frRepForm.RunReportOnly = frmRwRunReport.ReportOnly.ToScreen
            End If
            frRepForm.ReportDefaults = ReportDefaults
            frRepForm.Show()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
