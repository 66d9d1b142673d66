' Maintains chart of account records across the General, Account Groups and Inquiry tabs. An
' account number is built from a structure mask: the General grid splits it into reference
' segments, resolves each segment against its drop-down, and writes chosen segments back into the
' number. State is shared across events: mintFundKey is the fund of the current account and is set
' by segment and yearly-post validation, written by SaveAdditional and checked by ValidateDone and
' FundIsActive. mintTranCount comes from EditAdditional and decides what stays editable and
' whether the fiscal-year inquiry is offered. Callers set AddingCoaNumber or
' InquiryCoaKey/InquiryFiscalYearEnd before FormLoadedDataView runs, which then starts a prefilled
' new record or jumps to an inquiry. Option Compare Text makes the string = , < , > and Select
' Case tests below case-insensitive.
Option Compare Text
Option Strict Off
Imports JalnoRen.Business
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix

<CLSCompliant(False)> Partial Public Class frmGlChartOfAccounts
    ''' <summary>
    ''' Filled once in the Load handler; TextBoxesValidated indexes its tables by reference-type
    ''' name (fund, trust assets, trust liabilities) and reads FundMask from the first row of the
    ''' chosen table.
    ''' </summary>
    Private dsBaseFormSelect As DataSet 'Holds the data set returned from the base form search retrieval to determine values for reference grid
    ''' <summary>
    ''' Fund of the account being edited. It is zeroed for new records and set from the selected row
    ''' on edit, from the first segment, or from the yearly post validation information.
    ''' SaveAdditional writes it to FundKey, and ValidateDone rejects any change of it on existing
    ''' records.
    ''' </summary>
    Private mintFundKey As Integer = 0
    ''' <summary>
    ''' Transaction count of the current account, read in EditAdditional and zero for new records. A
    ''' nonzero count locks the type and yearly post key of trust accounts, limits other accounts to
    ''' types below 8, and enables the inquiry panel.
    ''' </summary>
    Private mintTranCount As Integer = 0
    ''' <summary>
    ''' Remembered fiscal year end key for the Inquiry tab. ShowInquiry and InquireAnotherAccount
    ''' set it, and SetFiscalYearKey restores it whenever the tab is shown again.
    ''' </summary>
    Private objFiscalYearEndPrimaryKeyValue As Object = Nothing
    ''' <summary>
    ''' When non-empty, FormLoadedDataView opens a new record prefilled with this number and type,
    ''' and EntryIDTextBoxGotFocus skips the base focus handling.
    ''' </summary>
    Private mstrAddingCoaNumber As String = ""
    Private mstrAddingAccountType As String = ""
    ''' <summary>
    ''' Rights as they were when the form loaded. EditAdditional raises ReadOnlyRights to True for
    ''' crosswalk accounts, so this value restores the real rights, and RecordSave compares against
    ''' it to tell a crosswalk lock from a user without update rights.
    ''' </summary>
    Private mbolReadOnlyRightsOriginalValue As Boolean = False
    ''' <summary>
    ''' Both inquiry fields are read only in FormLoadedDataView; a key above zero sends the form
    ''' straight into InquireAnotherAccount.
    ''' </summary>
    Private _InquiryFiscalYearEnd As New Date
    Private _InquiryCoaKey As Integer = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Registers a business layer for each tab page under that tab's key, loads the partial fund
    ''' data set used to rebuild reference grids, and sets the search order to fund, account type,
    ''' then account number.
    ''' </summary>
    Private Sub frmGlCoa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FormBusy(True, "Loading...")

        ' Passed with @AutomaticAccounts set to 1; the base form uses SearchParameters for its
        ' searches.
        SearchParameters = New SqlClient.SqlParameter() _
            {New SqlClient.SqlParameter("@AutomaticAccounts", 1)}

        SetBusinessLayer(tpGeneral, tpGeneral.Tab.Key)
        SetBusinessLayer(tpAccountGroups, tpAccountGroups.Tab.Key)
        SetBusinessLayer(tpInquiry, tpInquiry.Tab.Key)

        ' Must be loaded before any number or type validation, because TextBoxesValidated reads
        ' its tables without checking for Nothing.
        dsBaseFormSelect = mBusLayer.GetDataSet(SU.Procedures.Select.SelectPartialFund.ToString)

        Sort = SU.Fields.FundNumber.ToString & "," & SU.Fields.coa_AccountType.ToString & "," & SU.Fields.coa_ChartOfAccountNumber.ToString

    End Sub

    ''' <summary>
    ''' Default indexed property, so a caller can write form(AccountType) = number. Both values are
    ''' kept until FormLoadedDataView uses them to start the new record.
    ''' </summary>
    Default Friend WriteOnly Property AddingCoaNumber(ByVal AccountType As String) As String
        Set(ByVal Value As String)
            mstrAddingCoaNumber = Value
            mstrAddingAccountType = AccountType
        End Set
    End Property

    ''' <summary>
    ''' Saves or discards pending edits first, and a Cancel answer leaves the current record
    ''' untouched. DataFind runs EditAdditional, which sets mintTranCount and the fiscal-year search
    ''' list that the rest of this method depends on.
    ''' </summary>
    Friend Sub InquireAnotherAccount(ByVal InquiryCoaKey As Integer, ByVal InquiryFiscalYearEnd As Date)

        Try
            If MaintSave(True, True, False) = DialogResult.Cancel Then
                Exit Sub
            End If
            _InquiryFiscalYearEnd = InquiryFiscalYearEnd
            dcMainDataControl.DataFind(InquiryCoaKey)
            tcCoa.SelectedTab = tpInquiry.Tab


            ' Under Option Strict Off any nonzero count converts to True, so the fiscal year is
            ' chosen only for accounts that have transactions.
            If mintTranCount Then

                If txtFiscalYearEnd.SearchDataView IsNot Nothing AndAlso txtFiscalYearEnd.SearchDataView.Table IsNot Nothing Then
                    Dim dvGetFYE As New DataView(txtFiscalYearEnd.SearchDataView.Table)
                    ' Keeps the fiscal years ending on or after the requested date. Sorting
                    ' ascending then makes row 0 the closest one, so asking for a date between two
                    ' year ends selects the later year. If no year matches, the previously
                    ' remembered key stays in place.
                    dvGetFYE.RowFilter = SU.Fields.FiscalYearEnd.ToString & " >= '" & InquiryFiscalYearEnd.ToString & "'"
                    If dvGetFYE.Count > 0 Then
                        dvGetFYE.Sort = SU.Fields.FiscalYearEnd.ToString
                        objFiscalYearEndPrimaryKeyValue = dvGetFYE(0).Item(SU.Fields.FiscalYearEnd.ToString)

                    End If

                End If
                ' Loads the chosen key into the fiscal year box and runs the inquiry query.
                SetFiscalYearKey()
            End If
            Me.BringToFront()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Read only by FormLoadedDataView; zero means no inquiry is requested.
    ''' </summary>
    Friend WriteOnly Property InquiryCoaKey() As Integer
        Set(ByVal Value As Integer)
            _InquiryCoaKey = Value
        End Set
    End Property
    Friend WriteOnly Property InquiryFiscalYearEnd() As Date
        'This represents the selected fiscal year.  
        'This user may want to look at an accounts history starting with this fiscal year.
        Set(ByVal Value As Date)
            _InquiryFiscalYearEnd = Value
        End Set
    End Property

    ''' <summary>
    ''' Resets everything EditAdditional may have set for a previous record: the yearly post key is
    ''' locked and not required, the account type is editable with no filter, the inquiry is hidden,
    ''' the fund and transaction count go back to zero, and crosswalk read-only is undone.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        'Add in initialization type items for a new record here if necessary.
        MyBase.AddNewAdditional(e)
        txtYearlyPostChartOfAccountKey.Editable = False
        txtYearlyPostChartOfAccountKey.Required = False
        ' Clears the fund held by the yearly post key so no filter or default from the previous
        ' record remains.
        YearlyPostChartOfAccountKeyValidation(DBNull.Value, "")
        txtAccountType.Editable = True
        ' Matches the transaction count that EditAdditional stores here, so a new record counts as
        ' having no transactions.
        txtAccountType.ValidationInformation = 0
        txtAccountType.SearchDataView.RowFilter = ""
        txtChartOfAccountName.DefaultText = ""
        panInquiry.Visible = False
        lblNoInquiry.Visible = True
        mintFundKey = 0
        mintTranCount = 0
        grdChartOfAccountsReferences.Visible = True
        ReadOnlyRights = mbolReadOnlyRightsOriginalValue
    End Sub

    ''' <summary>
    ''' For edit and find selections, reads the transaction count and crosswalk indicator from extra
    ''' tables in the edit data set. It then sets read-only rights, the fund, and which of the type
    ''' and yearly post controls may change, loads the reference grid and the inquiry list, and
    ''' finally clears DataIsChanged so that none of this setup marks the record dirty.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            Dim FundValue As Integer

            Select Case e.Selection
                Case SearchSelection.MaintEdit, SearchSelection.MaintFind
                    ' Expects at least one row in the count table; if it is missing the exception
                    ' is logged, and the Finally block still clears the changed flag.
                    mintTranCount = CInt(e.EditDataSet.Tables(SU.AdditionalSelectInfo.TransactionCount.ToString).Rows(0).Item(0))
                    txtAccountType.ValidationInformation = mintTranCount
                    'Get Join Indicator, and if true, set global ReadOnlyRights to true
                    FundValue = CInt(e.EditDataSet.Tables(SU.Tables.brCwRe_BatchCrosswalkReference.ToString).Rows(0).Item(0))
                    If FundValue > 0 Then
                        ReadOnlyRights = True
                    Else
                        ReadOnlyRights = mbolReadOnlyRightsOriginalValue
                    End If
                    mintFundKey = CInt(e.SelectedDataRow.Item(SU.Fields.FundKey.ToString))
                    YearlyPostChartOfAccountKeyValidation(mintFundKey, StringValue(e.SelectedDataRow, SU.Fields.FundNumber.ToString))

                    ' Types 8 and 9 are the trust types. For them the type list is unfiltered, and
                    ' both controls are locked once transactions exist.
                    Select Case e.SelectedDataRow.Item(SU.Fields.coa_AccountType.ToString).ToString
                        Case "8", "9"
                            txtAccountType.SearchDataView.RowFilter = ""
                            If mintTranCount > 0 Then
                                txtYearlyPostChartOfAccountKey.Editable = False
                                txtAccountType.Editable = False
                            Else
                                txtAccountType.Editable = True
                                txtYearlyPostChartOfAccountKey.Editable = True
                            End If
                        Case Else
                            txtYearlyPostChartOfAccountKey.Editable = False
                            txtAccountType.Editable = True
                            If mintTranCount > 0 Then
                                ' A used non-trust account may switch only among types below 8, so
                                ' it can never become a trust account.
                                txtAccountType.SearchDataView.RowFilter = NortaNix.SU.Fields.coa_AccountType.ToString & "<8"
                            Else
                                txtAccountType.SearchDataView.RowFilter = ""
                            End If
                    End Select
                    With grdChartOfAccountsReferences
                        .DataView = New DataView(e.EditDataSet.Tables(SU.Tables.coa_ChartOfAccountReference.ToString))
                        .Visible = True
                    End With

                    DefaultDescription()
                    If mintTranCount = 0 Then
                        panInquiry.Visible = False
                        lblNoInquiry.Visible = True
                    Else
                        ' The fiscal years are sorted newest first, so SetFiscalYearKey falls back
                        ' to the latest year when nothing was remembered.
                        Dim dvFiscalYearEnd As New DataView
                        dvFiscalYearEnd.Table = e.EditDataSet.Tables(SU.Tables.glYP_AccountPeriods.ToString)
                        dvFiscalYearEnd.Sort = SU.Fields.FiscalYearEnd.ToString & " Desc"
                        txtFiscalYearEnd.SearchDataView = dvFiscalYearEnd
                        grdInquiry.Visible = False
                        panInquiry.Visible = True
                        lblNoInquiry.Visible = False
                        ' When another tab is active, the inquiry is loaded later by
                        ' tabCoa_ActiveTabChanged.
                        If tcCoa.ActiveTab.Key = tpInquiry.Tab.Key Then
                            SetFiscalYearKey()
                        End If
                    End If
                    If FundValue > 0 Then
                        StatusMessage("Account is in crosswalk.")
                    End If
            End Select
            ' Required only when the key can actually be entered, so a hidden or locked key never
            ' blocks a save.
            txtYearlyPostChartOfAccountKey.Required = (txtYearlyPostChartOfAccountKey.Visible And txtYearlyPostChartOfAccountKey.Editable)

            MyBase.EditAdditional(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even after an error, so loading a record never leaves it flagged as changed.
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

    ''' <summary>
    ''' An X in the number means mask positions are still unfilled, and a preset adding number must
    ''' keep its focus in the name field; in both cases the base focus handling is skipped.
    ''' </summary>
    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
        If txtChartOfAccountNumber.TextBoxText.Contains("X") Then
            Exit Sub
        End If
        If mstrAddingCoaNumber = "" Then
            MyBase.EntryIDTextBoxGotFocus(sender)
        End If
    End Sub
    ''' <summary>
    ''' Maps a tab page name to its page; because of Option Compare Text the match ignores case, and
    ''' an unknown name returns Nothing.
    ''' </summary>
    Protected Overrides Function GetControl(ByVal ControlName As String) As System.Windows.Forms.Control
        Try
            Select Case ControlName
                Case tpAccountGroups.Name
                    Return tpAccountGroups
                Case tpGeneral.Name
                    Return tpGeneral
                Case tpInquiry.Name
                    Return tpInquiry
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Captures the original rights before any record can raise them. For an adding number, the
    ''' form is hidden while the fields are filled. InDataEditEvents is held True so
    ''' TextBoxesValidated ignores the number and search fields, then released so validating the
    ''' type masks the number and fills the reference grid.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            FormBusy(True, "Loading...")
            mbolReadOnlyRightsOriginalValue = ReadOnlyRights
            MyBase.FormLoadedDataView(False)
            If mstrAddingCoaNumber > "" Then
                Me.Visible = False
                dcMainDataControl.InDataEditEvents = True
                txtChartOfAccountNumber.NewData(mstrAddingCoaNumber, ValidationCodes.None)
                suEntryIDSearch.NewData(mstrAddingCoaNumber, ValidationCodes.None)
                dcMainDataControl.InDataEditEvents = False
                txtAccountType.NewData(mstrAddingAccountType, ValidationCodes.None)
                txtAccountType.ValidateControl()
                ' This is a string comparison, so "8" and "9" pass and "7" does not; a
                ' two-character value such as "10" would compare below "7".
                If mstrAddingAccountType > "7" Then
                    txtYearlyPostChartOfAccountKey.ValidateControl()
                End If
                Me.Visible = True
                txtChartOfAccountName.Focus()
            Else
                ' Without an adding number, a preset inquiry key takes priority over normal entry.
                If _InquiryCoaKey > 0 Then
                    InquireAnotherAccount(_InquiryCoaKey, _InquiryFiscalYearEnd)
                Else
                    Me.Visible = True
                    txtChartOfAccountNumber.Focus()
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            ' Set even after a logged error, so the form always counts as loaded.
            bolFormDataIsLoaded = True
        End Try
    End Sub

    ''' <summary>
    ''' Prompts to save first, then keeps the current row before DataNew clears the form; only the
    ''' change post account tool uses that kept row.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub

            Dim Data As DataRow = dcMainDataControl.EditDataRow

            dcMainDataControl.DataNew()

            Select Case e.Tool.Key

                Case frmMaint.Tools.ChangeAccountStructure.ToString

                    ' DataNew has already run, so a non-supervisor is left on an empty record.
                    If Not SystemSettings.Supervisor Then
                        MessageBox.Show("This is a supervisor only option")
                        Exit Sub
                    End If
                    Dim dr As DataRow
                    dr = BusLayer.GetDataRow(SU.Procedures.Validate.ValidateChangeAccountStructure.ToString)
                    ' Account structure cannot change while unposted crosswalk entries exist. An
                    ' interrupted or concurrent change may be restarted only if the user answers
                    ' Yes.
                    If BooleanValue(dr, "UnpostedCrosswalkEntriesExist") Then
                        MessageBox.Show("There are currently entries in the crosswalk file. These entries must be posted before changing the account structure.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    ElseIf BooleanValue(dr, "ChangeAccountStructureInProgress") Then
                        If MessageBox.Show("Another user is currently changing account structure or the process was interrupted. Do you want to continue and start the process over?", _
                            SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If


                    If MessageBox.Show("All other users should be logged out of the School Accounting System during this process.", SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel) = DialogResult.OK Then
                        Dim frmChangeAccountStructure As frmGlChangeAccountStructure = Nothing
                        SystemSettings.LoadingForm = frmChangeAccountStructure
                        SystemSettings.LoadingFormTime = DateTime.Now
                        ' ShowLoadedForm is asked for an open instance first; a new form is
                        ' created only when it returns False. This form then closes, with
                        ' FormIsClosing set before Close.
                        If Not ShowLoadedForm(SU.Forms.frmGLChangeAccountStructure.ToString) Then
                            frmChangeAccountStructure = New frmGlChangeAccountStructure()
                            frmChangeAccountStructure.Show()
                        End If
                        Me.FormIsClosing = True
                        Me.Close()
                        If frmChangeAccountStructure IsNot Nothing Then frmChangeAccountStructure.BringToFront()
                    End If

                Case frmMaint.Tools.ChangePostAccount.ToString

                    Dim frmPostAccount As New frmGlChangePostAccount()
                    Dim AcctKey As Integer = IntegerValue(Data, NortaNix.SU.Fields.coa_YearlyPostChartOfAccountKey.ToString)
                    ' A non-trust account has no separate yearly post key, so its own key is used;
                    ' a stored post key of 0 falls back to the account's key.
                    If AcctKey = 0 Then AcctKey = IntegerValue(Data, SU.Fields.coa_ChartOfAccountKey.ToString)
                    frmPostAccount.YearlyPostChartOfAccountKey = AcctKey
                    SubFormPermission(frmPostAccount)
                    frmPostAccount.ShowDialog(Me)

                Case frmMaint.Tools.Combine.ToString

                    Dim dr As DataRow
                    ' Uses the same structure validation, but only the unposted crosswalk flag
                    ' blocks a combine.
                    dr = BusLayer.GetDataRow(SU.Procedures.Validate.ValidateChangeAccountStructure.ToString)
                    If BooleanValue(dr, "UnpostedCrosswalkEntriesExist") Then
                        MessageBox.Show("There are currently entries in the crosswalk file. These entries must be posted before combining account numbers.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If


                    Dim frmCoaCombine As New frmGlCoaCombine()
                    ' The combine form works on this form's table, key and ID field names, and
                    ' business layer.
                    frmCoaCombine.TableName = txtChartOfAccountNumber.DataTableName
                    frmCoaCombine.KeyFieldName = KeyFieldName
                    frmCoaCombine.IdFieldName = IdFieldName
                    frmCoaCombine.BusLayer = BusLayer
                    frmCoaCombine.FormText = "Combine Chart of Account Numbers"
                    SubFormPermission(frmCoaCombine)
                    frmCoaCombine.ShowDialog(Me)

                Case frmMaint.Tools.CrosswalkAccountNumbers.ToString
                    Dim frmCrosswalk As frmGlCrosswalk
                    frmCrosswalk = Nothing
                    ' Opens or reuses the crosswalk form and then closes this one, as the
                    ' structure change does.
                    If Not ShowLoadedForm(SU.Forms.frmGLCrosswalk.ToString) Then
                        frmCrosswalk = New frmGlCrosswalk
                        SubFormPermission(frmCrosswalk)
                        frmCrosswalk.Show()
                    End If
                    Me.FormIsClosing = True
                    Me.Close()

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' ReadOnlyRights being True while the original was False can only come from the crosswalk
    ''' check in EditAdditional, so the save is refused with that reason. A real read-only user
    ''' falls through to the base save.
    ''' </summary>
    Protected Overrides Sub RecordSave(ByVal Clear As Boolean)

        If ReadOnlyRights And Not mbolReadOnlyRightsOriginalValue Then
            MessageBox.Show("This account is in the crosswalk and cannot be updated.", SystemSettings.ApplicationTitle)
        Else
            If dcMainDataControl.DataGroup = tpGeneral.Tab.Key Then
                ' An account cannot be saved active under an inactive fund; the box is unchecked
                ' silently and the save continues.
                If chkActive.Checked Then
                    If Not FundIsActive() Then
                        chkActive.Checked = False
                    End If
                End If
            End If
            MyBase.RecordSave(Clear)
        End If
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        ' The fund comes from form state rather than the row, so the fund last resolved from the
        ' first segment is what gets stored.
        e.SelectedDataRow(SU.Fields.FundKey.ToString) = mintFundKey
        ' Stores the number with every space removed; for example "10 200 5" is saved as "102005".
        e.SelectedDataRow(SU.Fields.coa_ChartOfAccountNumberNumeric.ToString) = e.SelectedDataRow.Item(SU.Fields.coa_ChartOfAccountNumber.ToString).ToString.Replace(" ", "")
    End Sub

    ''' <summary>
    ''' Copies the edit data set, swaps in the empty data set, and re-adds each table's rows by
    ''' table index through AddRows. This relies on the empty data set having the same tables in the
    ''' same order. The first row of the first table becomes the edited row and is handed back
    ''' through e.
    ''' </summary>
    Protected Overrides Sub SaveCopy(ByVal e As DataEventArgs)
        Try
            Dim ds As DataSet = dcMainDataControl.EditDataSet.Copy

            dcMainDataControl.EditDataSet = dcMainDataControl.EmptyDataset

            For intCount As Integer = 0 To ds.Tables.Count - 1
                mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(intCount), ds.Tables(intCount), "")
            Next

            dcMainDataControl.EditDataRow = dcMainDataControl.EditDataSet.Tables(0).Rows(0)
            e.EditDataSet = dcMainDataControl.EditDataSet
            e.SelectedDataRow = dcMainDataControl.EditDataRow

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only after the base validation passed and only for the General group. It checks the
    ''' number against the mask, the reference grid, the fund and the yearly post key, and any
    ''' failure marks the data invalid.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)

        Try
            If Not dcMainDataControl.DataValid Then Exit Sub
            If e.DataGroup <> "General" Then Exit Sub
            Dim bolValid As Boolean = True
            Dim dv As DataView
            Dim FundReferenceFilter As String
            dv = grdChartOfAccountsReferences.DataView
            dv.Sort = SU.Fields.Sequence.ToString
            ' The mask comes from the reference row with the lowest Sequence, so at least one
            ' reference row must exist.
            FundReferenceFilter = dv(0).Item(SU.Fields.FundMask.ToString).ToString.ToUpper
            Dim strNumber As String = txtChartOfAccountNumber.TextBoxText.Trim

            Dim strMessage As String = "Account number does not match structure"
            ' Any X means a mask position was never filled. A number longer than its mask fails
            ' without the position check.
            If strNumber.IndexOf("X") >= 0 Then
                strMessage = "Invalid Account Number"
                bolValid = False
            ElseIf strNumber.Length > FundReferenceFilter.Length Then
                bolValid = False
            Else
                ' Spaces must line up exactly with the mask, checked only over the number's
                ' length. For mask "99 999", "10 200" passes; "10200" fails at position 2, where
                ' the mask has a space and the number has '2'.
                For intCount As Integer = 0 To strNumber.Length - 1
                    If FundReferenceFilter.Substring(intCount, 1) = " " Then
                        If strNumber.Substring(intCount, 1) = " " Then Continue For
                        bolValid = False
                        Exit For
                    Else
                        If strNumber.Substring(intCount, 1) = " " Then
                            bolValid = False
                            Exit For
                        End If
                    End If
                Next
            End If
            If bolValid = False Then
                txtChartOfAccountNumber.ValidationChange(strMessage, "", ValidationCodes.Invalid, True)
            End If

            If Not grdChartOfAccountsReferences.BusLayer.ValidateData(grdChartOfAccountsReferences) Then
                bolValid = False
            End If
            ' On existing records the fund held in the edited row must equal the fund now resolved
            ' from the segments, so an account cannot be moved to another fund.
            If bolValid AndAlso Not dcMainDataControl.DataIsNew AndAlso IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.FundKey.ToString) <> mintFundKey Then
                txtChartOfAccountNumber.ValidationChange("You cannot change the fund number on this account.", "", ValidationCodes.Invalid, True)
                bolValid = False
            End If
            ' A trust account needs a yearly post account in the same fund.
            If txtYearlyPostChartOfAccountKey.Editable And txtYearlyPostChartOfAccountKey.Visible Then
                txtYearlyPostChartOfAccountKey.Required = True
                Dim dr As DataRow = txtYearlyPostChartOfAccountKey.SearchDataRow
                If dr Is Nothing Then
                    txtYearlyPostChartOfAccountKey.ValidationChange("This is a required field.", "", ValidationCodes.Invalid, True)
                    bolValid = False
                Else
                    ' Rows from a combo search table lack the fund, so the full account row is
                    ' looked up by its number before the fund check.
                    If dr.Table.TableName.EndsWith("ComboSearch") Then
                        dr = BusLayer.GetDataRow(SU.Procedures.LookUp.LookUpChartOfAccountNumber.ToString, "@ID", txtYearlyPostChartOfAccountKey.TextBoxText)
                    End If
                    If IntegerValue(dr, SU.Fields.FundKey.ToString) <> mintFundKey Then
                        txtYearlyPostChartOfAccountKey.ValidationChange("Invalid Fund", "", ValidationCodes.Invalid, True)
                        bolValid = False
                    End If
                End If
            End If
            ' The only place the combined result is written; an exception skips it and leaves the
            ' earlier validity unchanged.
            dcMainDataControl.DataValid = bolValid
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Exports the grid of the active tab. On the Inquiry tab with no inquiry panel, nothing is
    ''' exported.
    ''' </summary>
    Protected Overrides Sub ExportGrid()
        Select Case tcCoa.ActiveTab.Key
            Case tpGeneral.Tab.Key
                Me.ExportableGrid = grdChartOfAccountsReferences
            Case tpAccountGroups.Tab.Key
                Me.ExportableGrid = grdAccountGroups
            Case tpInquiry.Tab.Key
                If panInquiry.Visible Then
                    Me.ExportableGrid = Me.grdInquiry
                Else
                    Exit Sub
                End If
        End Select
        MyBase.ExportGrid()
    End Sub

    ''' <summary>
    ''' Prints the grid of the active tab. GridCollection stays Nothing when the inquiry panel is
    ''' hidden.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim GridCollection As SasControls.SuGrid() = Nothing

        Select Case tcCoa.ActiveTab.Key
            Case tpGeneral.Tab.Key
                Dim Grids() As SasControls.SuGrid = {Me.grdChartOfAccountsReferences}
                GridCollection = Grids
            Case tpAccountGroups.Tab.Key
                Dim Grids() As SasControls.SuGrid = {Me.grdAccountGroups}
                GridCollection = Grids
            Case tpInquiry.Tab.Key
                If panInquiry.Visible Then
                    Dim Grids() As SasControls.SuGrid = {Me.grdInquiry}
                    GridCollection = Grids
                End If
        End Select
        PrintGrid(GridCollection)
    End Sub


#Region " Program Specific Code "
    ''' <summary>
    ''' The default name comes from the single reference row that has ReportOnCoa set and a non-null
    ''' description. With no such row, or more than one, the default stays empty. The name box is
    ''' filled only when it is blank.
    ''' </summary>
    Private Sub DefaultDescription()
        txtChartOfAccountName.DefaultText = ""
        Dim dvCoaDefaultName As New DataView
        dvCoaDefaultName.Table = grdChartOfAccountsReferences.DataView.Table
        dvCoaDefaultName.RowFilter = SU.Fields.ReportOnCoa.ToString & "=True And not " & SU.Fields.ReportOnDescription.ToString & " Is Null"
        If dvCoaDefaultName.Count = 1 Then
            txtChartOfAccountName.DefaultText = dvCoaDefaultName(0).Item(SU.Fields.ReportOnDescription.ToString).ToString.Trim
            If txtChartOfAccountName.TextBoxText.Trim = "" And Not txtChartOfAccountName.DefaultText = "" Then
                txtChartOfAccountName.TextBoxText = txtChartOfAccountName.DefaultText
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles type, number and search validation. It returns early while InDataEditEvents is set
    ''' and when both type and number are already valid. The type picks the reference table, which
    ''' masks the number and rebuilds the reference grid segment by segment; the fund and yearly
    ''' post state are then updated from the first grid row.
    ''' </summary>
    Private Sub TextBoxesValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtAccountType.TextBoxValidated, txtChartOfAccountNumber.TextBoxValidated, suEntryIDSearch.TextBoxValidated
        Try
            If dcMainDataControl.InDataEditEvents Then Exit Sub
            If txtAccountType.ValidCode = ValidationCodes.Valid And txtChartOfAccountNumber.ValidCode = ValidationCodes.Valid Then
                Exit Sub
            End If
            Select Case txtAccountType.ValidCode
                Case ValidationCodes.ReferenceCodeInvalid, ValidationCodes.Valid
                    FormBusy(True, "Validating references.")
                    Dim strCoaAccount As String = txtChartOfAccountNumber.TextBoxText.Trim
                    ' A number made only of X placeholders and spaces, such as "XX XXX", counts as
                    ' empty.
                    If strCoaAccount.Replace("X", "").Trim = "" Then strCoaAccount = ""
                    Dim strSelect As String
                    Select Case txtAccountType.TextBoxText
                        Case "8"
                            txtYearlyPostChartOfAccountKey.Editable = True
                            strSelect = SU.AdditionalSelectInfo.CoaReferenceTypeTrustAssets.ToString
                        Case "9"
                            txtYearlyPostChartOfAccountKey.Editable = True
                            strSelect = SU.AdditionalSelectInfo.CoaReferenceTypeTrustLiabilities.ToString
                        Case Else
                            ' Non-trust types have no yearly post account, so any earlier key is
                            ' cleared.
                            txtYearlyPostChartOfAccountKey.Editable = False
                            txtYearlyPostChartOfAccountKey.PrimaryKeyValue = DBNull.Value
                            strSelect = SU.AdditionalSelectInfo.CoaReferenceTypeFund.ToString
                    End Select

                    Dim strMask As String = dsBaseFormSelect.Tables(strSelect).Rows(0).Item(SU.Fields.FundMask.ToString).ToString.ToUpper

                    ' A number with no spaces was typed without the mask, so CoaMask spaces it to
                    ' the mask for this account type. A number that already has spaces is left as
                    ' it is.
                    If strCoaAccount <> "" And strCoaAccount.IndexOf(" ") < 0 Then
                        strCoaAccount = CType(BusLayer, Business.GeneralLedger).CoaMask(strCoaAccount, strMask, txtAccountType.TextBoxText)
                        txtChartOfAccountNumber.TextBoxText = strCoaAccount
                    End If

                    Dim dr As DataRow
                    ' Numbers used in the crosswalk cannot be added; the early exit still runs the
                    ' Finally block, which clears the busy state.
                    dr = BusLayer.GetDataRow(SU.Procedures.LookUp.SelectCRchartOfAccountNumber.ToString, "@" & SU.Fields.CoaNumber.ToString, txtChartOfAccountNumber.TextBoxText)
                    If dr IsNot Nothing Then
                        txtChartOfAccountNumber.ValidationChange("This account is used in the crosswalk and can not be added", ValidationCodes.Invalid)
                        Exit Sub
                    End If
                    grdChartOfAccountsReferences.DataView = New DataView(dsBaseFormSelect.Tables(strSelect))
                    Dim RowEnum As RowEnumerator = grdChartOfAccountsReferences.Rows.GetEnumerator
                    Dim Row As UltraGridRow
                    Dim intChartOfAccounIndex As Integer
                    Dim intAccountLength As Integer
                    Dim strChartOfAccountNumber As String
                    Dim drValue As DataRow
                    Do While RowEnum.MoveNext
                        Row = RowEnum.Current
                        ' Sequence is a 1-based start position. For number "10 200 5", a row with
                        ' Sequence 4 and Length 3 takes index 3 and gets "200", and a row with
                        ' Sequence 1 and Length 2 gets "10".
                        intChartOfAccounIndex = IntegerValue(Row.Cells(SU.Fields.Sequence.ToString).Value) - 1
                        intAccountLength = IntegerValue(Row.Cells(SU.Fields.Length.ToString).Value)
                        strChartOfAccountNumber = Substring(strCoaAccount, intChartOfAccounIndex, intAccountLength)
                        drValue = Nothing
                        ' A segment of only X's or spaces is unfilled and is not looked up, so its
                        ' key, description and required flag are cleared below.
                        If (strChartOfAccountNumber.Replace("X"c, " "c).Trim <> "") Then
                            drValue = DirectCast(Row.Cells(SU.Fields.ReportOnKey.ToString).ValueListResolved, SasControls.suGridDropDown).SelectedDataRowByDisplayMember(strChartOfAccountNumber)
                        End If
                        Row.Cells(SU.Fields.ReportOnMaskColumn.ToString).Value = strChartOfAccountNumber
                        If drValue Is Nothing Then
                            Row.Cells(SU.Fields.ReportOnKey.ToString).Value = DBNull.Value
                            Row.Cells(SU.Fields.ReportOnDescription.ToString).Value = ""
                            Row.Cells(SU.Fields.Required.ToString).Value = DBNull.Value

                        Else
                            Row.Cells(SU.Fields.ReportOnKey.ToString).Value = drValue.Item(SU.Fields.ReportOnKey.ToString)
                            Row.Cells(SU.Fields.Required.ToString).Value = BooleanValue(drValue, SU.Fields.Required.ToString)
                            Row.Cells(SU.Fields.ReportOnDescription.ToString).Value = drValue.Item(SU.Fields.ReportOnDescription.ToString)
                        End If
                    Loop
                    grdChartOfAccountsReferences.Visible = True
                    ' The first row of the view supplies the fund key and segment text for the
                    ' yearly post validation.
                    YearlyPostChartOfAccountKeyValidation(grdChartOfAccountsReferences.DataView(0).Item(SU.Fields.ReportOnKey.ToString), _
                        grdChartOfAccountsReferences.DataView(0).Item(SU.Fields.ReportOnMaskColumn.ToString).ToString)
                    ' ValidateData can set the changed flag; it is put back unless the user had
                    ' already made changes.
                    Dim bolDataIsChanged As Boolean = dcMainDataControl.DataIsChanged
                    grdChartOfAccountsReferences.BusLayer.ValidateData(grdChartOfAccountsReferences)
                    If Not bolDataIsChanged Then
                        dcMainDataControl.DataIsChanged = False
                    End If
                    DefaultDescription()
                    ' A new record with no number gets the mask itself as its starting text.
                    If dcMainDataControl.DataIsNew AndAlso strCoaAccount = "" Then
                        txtChartOfAccountNumber.ChangeData(strMask)
                    End If
                    ' The validation information holds the resolved fund, and DBNull means no fund
                    ' segment resolved, so the post key is locked and the fund cleared.
                    If txtYearlyPostChartOfAccountKey.ValidationInformation Is DBNull.Value Then
                        txtYearlyPostChartOfAccountKey.Editable = False
                        mintFundKey = 0
                    Else
                        mintFundKey = CInt(txtYearlyPostChartOfAccountKey.ValidationInformation)
                    End If
                    txtYearlyPostChartOfAccountKey.Required = (txtYearlyPostChartOfAccountKey.Visible And txtYearlyPostChartOfAccountKey.Editable)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub
    Private Sub txtFiscalYearEnd_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtFiscalYearEnd.TextBoxValidated
        ShowInquiry()
    End Sub
    ''' <summary>
    ''' Tab and Enter force validation, which in turn runs the inquiry; any error here is ignored.
    ''' </summary>
    Private Sub txtFiscalYearEnd_TextBoxKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiscalYearEnd.TextBoxKeyUp
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Tab, Windows.Forms.Keys.Enter
                    txtFiscalYearEnd.ValidateControl()
            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Changing the reversing GAAP option reloads the inquiry.
    ''' </summary>
    Private Sub chkReversingGAAP_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkReversingGAAP.CheckStateChangedByUser
        ShowInquiry()
    End Sub
    Private Sub ShowInquiry()
        'The account renders a first level screen of balances by fiscal year.
        'And then for a selected year details for each transaction.
        Try
            FormBusy(True, "Loading")

            ' The query runs only when a fiscal year key is selected; otherwise the grid is
            ' hidden. The accepted text and key are remembered so the year survives tab changes
            ' and record reloads.
            If txtFiscalYearEnd.PrimaryKeyValue IsNot Nothing AndAlso Not txtFiscalYearEnd.PrimaryKeyValue Is DBNull.Value Then
                txtFiscalYearEnd.OriginalText = txtFiscalYearEnd.TextBoxText
                objFiscalYearEndPrimaryKeyValue = txtFiscalYearEnd.PrimaryKeyValue
                Dim Parms() As SqlClient.SqlParameter = _
                    {New SqlClient.SqlParameter("@ChartOfAccountKey", dcMainDataControl.PrimaryKey), _
                        New SqlClient.SqlParameter("@FiscalYearEnd", txtFiscalYearEnd.PrimaryKeyValue), _
                        New SqlClient.SqlParameter("@ReversingGAAP", chkReversingGAAP.Checked)}

                ' Loads transactions for the current account and year, with the reversing GAAP
                ' option passed through.
                grdInquiry.DataView = BusLayer.GetDataView(SU.Procedures.Select.SelectGlTransactionInquiry.ToString, Parms)

                ' Sorted by SortKey and then by reference number; the ReversingGAAP column is
                ' shown only when that option is checked.
                grdInquiry.DisplayLayout.Bands(0).SortedColumns.Clear()
                grdInquiry.SortedColumnsAdd("SortKey", 0, False, False)
                grdInquiry.SortedColumnsAdd(SU.Fields.AppReferenceNumber.ToString, 0, False, False)
                grdInquiry.Visible = True
                grdInquiry.ColumnHide(SU.Fields.ReversingGAAP.ToString, (Not chkReversingGAAP.Checked))
            Else
                grdInquiry.Visible = False
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Only the non-trust branch updates mintFundKey; for trust types the callers set it
    ''' themselves. The lookup runs only when the fund differs from the one stored before. For
    ''' example, moving from fund key 3 to 5 looks up fund 5's appropriated yearly post account,
    ''' while validating fund 5 again keeps the current default.
    ''' </summary>
    Private Sub YearlyPostChartOfAccountKeyValidation(ByVal FundKey As Object, ByVal FundNumber As String)
        ' This function is used to manage - default -et.c. the Yearly POst Chart of Account Key textbox
        ' The routine is fired when the chart of account key is validated, or after a record is added.
        Try
            ' TextBoxValue is compared late-bound with 8, so types 8 and 9 take the trust path.
            If txtAccountType.TextBoxValue < 8 Then
                'If the coa type is less than a trust account, set the Yearly POst Account to the validInformation, ie. the same account.
                txtYearlyPostChartOfAccountKey.ValidationInformation = FundKey
                mintFundKey = IntegerValue(FundKey)
                Exit Sub
            End If

            'OK, the coa type is a trust type. 
            If FundKey Is Nothing OrElse FundKey Is DBNull.Value Then
                txtYearlyPostChartOfAccountKey.DefaultText = ""
            ElseIf IntegerValue(txtYearlyPostChartOfAccountKey.ValidationInformation) <> IntegerValue(FundKey) Then
                '      If the FundNumber (validationInformation) is not = then the current fund, 
                ' Set the default information
                Dim drCoa As DataRow
                Dim strParms() As SqlClient.SqlParameter = _
                    {New SqlClient.SqlParameter("@FundChartOfAccountType", SU.LookUpValues.FundChartOfAccountTypes.Appropriated.ToString), _
                        New SqlClient.SqlParameter("@FundKey", IntegerValue(FundKey))}
                drCoa = mBusLayer.GetDataRow(SU.Procedures.LookUp.GetYearlyPostCoaKey.ToString, strParms)
                txtYearlyPostChartOfAccountKey.DefaultText = StringValue(drCoa, SU.Fields.coa_ChartOfAccountNumber.ToString)
            End If
            ' The stored fund becomes the baseline for the next comparison, and the search list is
            ' filtered to the same fund number or unfiltered when none is given.
            txtYearlyPostChartOfAccountKey.ValidationInformation = FundKey
            If FundNumber = "" Then
                txtYearlyPostChartOfAccountKey.ColumnFilterClear(SU.Fields.FundNumber.ToString)
            Else
                txtYearlyPostChartOfAccountKey.ColumnFilterAdd(SU.Fields.FundNumber.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, FundNumber, True)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    ''' <summary>
    ''' Each time the Inquiry tab is shown, the remembered fiscal year is restored and the inquiry
    ''' is reloaded.
    ''' </summary>
    Private Sub tabCoa_ActiveTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.ActiveTabChangedEventArgs) _
    Handles tcCoa.ActiveTabChanged
        Try
            If e.Tab.Key = tpInquiry.Tab.Key Then
                SetFiscalYearKey()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Restores the remembered fiscal year key. If that leaves no key, it falls back to the first
    ''' row of the search list, which is the latest year because EditAdditional sorts it newest
    ''' first, using the ReferenceCodeInvalid code. It then runs the inquiry either way.
    ''' </summary>
    Private Sub SetFiscalYearKey()
        Try
            txtFiscalYearEnd.NewData(DBNull.Value, objFiscalYearEndPrimaryKeyValue, ValidationCodes.None)
            If txtFiscalYearEnd.PrimaryKeyValue Is DBNull.Value Then
                If txtFiscalYearEnd.SearchDataView IsNot Nothing Then
                    ' Under Option Strict Off a nonzero count converts to True.
                    If txtFiscalYearEnd.SearchDataView.Count Then
                        txtFiscalYearEnd.NewData(DBNull.Value, txtFiscalYearEnd.SearchDataView.Item(0).Item(CType(txtFiscalYearEnd.DataFieldName, SU.Fields).ToString), ValidationCodes.ReferenceCodeInvalid)
                    End If
                End If
            End If
            ShowInquiry()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the fund's own chart of account row by mintFundKey and returns its active
    ''' indicator; only RecordSave calls it.
    ''' </summary>
    Private Function FundIsActive() As Boolean
        ' This function is used to check if a fund is active, when re-activating a coa account
        Dim drFund As DataRow
        drFund = BusLayer.GetDataRow(SU.Procedures.Select.SelectFundChartOfAccountNumber.ToString, "@Key", mintFundKey)
        Return BooleanValue(drFund, SU.Fields.coa_ActiveInd.ToString)
    End Function
    Private Sub grdChartOfAccountsReferences_SearchReturned(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdChartOfAccountsReferences.SearchReturned, grdChartOfAccountsReferences.CellValidated
        'Here we check to see if the validation event is occurring for the first postable reference.
        ReferenceSearchReturned(e.Row)
    End Sub
    ''' <summary>
    ''' Ignores rows with no key. A key whose text length differs from the segment Length is marked
    ''' invalid. Otherwise a segment that reports on the account sets the default name, and the
    ''' segment is spliced into the account number. A changed number can switch the fund or load an
    ''' existing account.
    ''' </summary>
    Private Sub ReferenceSearchReturned(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Try
            If Row.Cells(SU.Fields.ReportOnKey.ToString).Value Is DBNull.Value Then
                Exit Sub
            Else
                Dim intMaskLength As Integer = CInt(Row.Cells(SU.Fields.Length.ToString).Text)
                If intMaskLength <> Row.Cells(SU.Fields.ReportOnKey.ToString).Text.Length Then
                    grdChartOfAccountsReferences.ValidationChange(Row.Cells(SU.Fields.ReportOnKey.ToString), ValidationCodes.Invalid)
                Else
                    If CBool(Row.Cells(SU.Fields.ReportOnCoa.ToString).Value) Then
                        If Not Row.Cells(SU.Fields.ReportOnDescription.ToString).Text Is Nothing Then
                            txtChartOfAccountName.DefaultText = Row.Cells(SU.Fields.ReportOnDescription.ToString).Text.Trim
                            If txtChartOfAccountName.TextBoxText.Trim = "" And Not txtChartOfAccountName.DefaultText = "" Then
                                txtChartOfAccountName.TextBoxText = txtChartOfAccountName.DefaultText
                            End If
                        End If
                    End If
                    Dim intMaskIndex As Integer = CInt(Row.Cells(SU.Fields.Sequence.ToString).Value) - 1
                    Dim strCoaNumber As String = txtChartOfAccountNumber.TextBoxText
                    ' Keeps the text before the segment, padded to the segment's start, then
                    ' inserts the key text and appends the rest after the segment. For "10 200"
                    ' with a segment at Sequence 4 and Length 3 holding key text "315", the result
                    ' is "10 " & "315" & "" = "10 315".
                    strCoaNumber = PadRight(Substring(strCoaNumber, 0, intMaskIndex), intMaskIndex) _
                        & Row.Cells(SU.Fields.ReportOnKey.ToString).Text & Substring(strCoaNumber, intMaskLength + intMaskIndex)

                    If txtChartOfAccountNumber.TextBoxText <> strCoaNumber Then
                        txtChartOfAccountNumber.ChangeData(strCoaNumber)
                        ' Index 0 is the fund segment, so a change there resets the fund and the
                        ' yearly post filter. It also reopens the post key for new or untransacted
                        ' trust accounts.
                        If intMaskIndex = 0 Then
                            mintFundKey = IntegerValue(Row.Cells(SU.Fields.ReportOnKey.ToString).Value)
                            YearlyPostChartOfAccountKeyValidation(mintFundKey, Row.Cells(SU.Fields.ReportOnKey.ToString).Text)
                            If dcMainDataControl.DataIsNew Or mintTranCount = 0 Then
                                txtYearlyPostChartOfAccountKey.Editable = (txtAccountType.TextBoxValue >= 8)
                                txtYearlyPostChartOfAccountKey.Required = txtYearlyPostChartOfAccountKey.Editable
                            End If
                        End If
                        Dim dr As DataRow
                        ' If the rebuilt number already exists, that account is loaded in place of
                        ' the current entry.
                        dr = BusLayer.GetDataRow(SU.Procedures.LookUp.LookUpChartOfAccountNumber.ToString, "@ID", strCoaNumber)
                        If dr IsNot Nothing Then
                            dcMainDataControl.DataFind(strCoaNumber)
                        End If

                    End If
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Handles only the ReportOnKey column; other columns go to the base class. The drop-down is
    ''' refreshed sorted by mask text, and a returned row's key and description are copied into the
    ''' cell's row. An existing account whose stored row is gone, or whose change date fails the
    ''' DateCompare test, is reloaded instead of validated.
    ''' </summary>
    Protected Overrides Sub SearchMaintenanceScreens(ByVal suGrid1 As SasControls.SuGrid, ByRef dr As System.Data.DataRow, ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell)
        'We need to check here if the account number changed.
        ' Such a change may occur in the chart of account batch screen.
        'Set a flag, and then try to find the account for this screen.
        Try
            If cell.Column.Key = SU.Fields.ReportOnKey.ToString Then
                'recalc drop down
                Dim dvFund As DataView = BusLayer.SearchDataView(grdChartOfAccountsReferences, cell, SU.Fields.ReportOnKey.ToString, True)
                dvFund.Sort = SU.Fields.ReportOnMaskColumn.ToString

                grdChartOfAccountsReferences.DropDownDataViewRefresh(cell, dvFund)
                If dr IsNot Nothing Then
                    cell.Row.Cells(SU.Fields.ReportOnDescription.ToString).Value = dr.Item(SU.Fields.ReportOnDescription.ToString)
                    cell.Row.Cells(SU.Fields.ReportOnKey.ToString).Value = dr.Item(SU.Fields.ReportOnKey.ToString)
                End If

                Dim bolChartOfAccountNumberChanged As Boolean = False
                'We need to check that the coa account is still the same key before firing off a validation.
                If Not dcMainDataControl.DataIsNew Then
                    Dim drCoa As DataRow
                    drCoa = BusLayer.GetDataRow(SU.Procedures.Select.SelectCoa.ToString, "@Key", dcMainDataControl.EditDataRow.Item(SU.Fields.coa_ChartOfAccountKey.ToString))

                    If (drCoa Is Nothing) OrElse ((Not DateCompare(drCoa.Item(SU.Fields.coa_ChangeDate.ToString), dcMainDataControl.EditDataRow.Item(SU.Fields.coa_ChangeDate.ToString), True)) = 0) Then
                        dcMainDataControl.SearchDataViewRefresh()
                        dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)

                        Application.DoEvents()
                        StatusMessage("Chart of Account Number has been changed.")
                        bolChartOfAccountNumberChanged = True
                    End If

                End If
                If bolChartOfAccountNumberChanged = False Then
                    'next fire the validation event.
                    'The search will take place.
                    suGrid1.ActiveCell = cell
                    ' Marking the row NotValidated makes the grid validation treat it as new,
                    ' which triggers ReferenceSearchReturned through CellValidated.
                    suGrid1.ActiveRow = cell.Row
                    cell.Row.Tag = ValidationCodes.NotValidated
                    suGrid1.ValidateControl()
                End If
            Else
                MyBase.SearchMaintenanceScreens(suGrid1, dr, cell)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
