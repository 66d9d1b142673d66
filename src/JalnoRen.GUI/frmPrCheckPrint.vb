' Lets the user take an unposted check batch and pick a checking account, a check date, a range of
' entities and a starting check number, then assigns check numbers and prints the employee and
' payee groups or exports them to a check-writing file. Load sets the batch search filters. Each
' edit runs RefreshScreen, which rebuilds the lookup lists for the current check type and gathers
' warnings about missing formats. Every validation handler ends in the inherited
' ChecksEntityFilters and ChecksCount, so the check count stays current. PrintChecks passes
' mdvChecks, _ReportKey and _MaximumTextWidth from step to step. With Option Compare Text, string
' comparisons and Select Case on strings ignore case.
Option Compare Text
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix
Imports EVDEREL
Imports System.Text
<System.CLSCompliant(False)> _
Public Class frmPrCheckPrint
    Inherits frmPrCheckPrintBaseFunctions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmPrCheckPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' New SqlParameter(2) makes three slots, because VB array bounds are upper indexes. The
        ' filters limit the batch search to Checks batches with Posted = False.
        SearchParameters = New System.Data.SqlClient.SqlParameter(2) {}
        SearchParameters(0) = New SqlClient.SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.Checks.ToString)
        SearchParameters(1) = New SqlClient.SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.Checks)
        SearchParameters(2) = New SqlClient.SqlParameter("@Posted", False)

        SetBusinessLayer(panInner)
        ' The batch description lookup only lists batches whose CheckCount equals 0.
        txtBatchDescription.SearchColumnFilters = New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter("CheckCount", Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 0)}

    End Sub

    ''' <summary>
    ''' The search list is refreshed before DataFind so the batch named by Deduction_Plan_Key in
    ''' BatchDataRow can be found among current rows. bolFormDataIsLoaded is assigned again in
    ''' Finally, so it is set even when the refresh or the find throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        'Make sure that we have current data
        If Me.DesignMode Then Return

        Try
            FormBusy(True)
            dcMainDataControl.SearchDataViewRefresh()
            bolFormDataIsLoaded = FormDataIsLoaded
            dcMainDataControl.DataFind(EVDERELNumbers.LongValue(BatchDataRow, SU.Fields.Deduction_Plan_Key.ToString))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try

    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' No new batch can be created on this form, so adding closes the form.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ' Do not add any data
        FormClose(False)
    End Sub

    ''' <summary>
    ''' The batch key is saved as the Previous_Deduction_Plan_Key setting before the base edit logic
    ''' runs. The settings object is disposed right after the save.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Dim dsSavedSetting As dsSavedSettings = New dsSavedSettings
        dsSavedSetting.SaveSetting(dsSavedSettings.Fields.Previous_Deduction_Plan_Key, dcMainDataControl.PrimaryKey)
        dsSavedSetting.Dispose()
        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' Once a batch is loaded for editing, every lookup that depends on it must be rebuilt for that
    ''' batch.
    ''' </summary>
    Protected Overrides Sub AfterEdit(ByVal e As SasControls.DataEventArgs)
        RefreshScreen()
    End Sub

    ''' <summary>
    ''' The five selection boxes are cleared first, so stale choices from the last batch can't feed
    ''' the counts computed at the end.
    ''' </summary>
    Private Sub RefreshScreen()

        Try
            txtCheckingAccountKey.NewData()
            txtStartingCheckNumber.NewData()
            txtEndingCheckNumber.NewData()
            txtStartingEntityKey.NewData()
            txtEndingEntityKey.NewData()

            ' dvTransFee holds the Company_Plan (checking account) rows and is used only to find
            ' accounts that lack a format. dvCheck holds the Deduction_Plan_Date rows offered as
            ' date sequences.
            Dim dvTransFee As DataView = New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.Company_Plan.ToString))
            Dim sbSortMessage As New System.Text.StringBuilder
            Dim dvCheck As DataView = New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.Deduction_Plan_Date.ToString))
            ' The check type picks both the count column that dates must have and the format
            ' columns that must be filled. For example, with Check, an Employee account with
            ' checks but a null Payroll_Actitivies_Key adds the line "Checking Account <name> has
            ' no Employee check format." A Payee account with a null Payee_Check_Format_Key adds
            ' the same line for Payee.
            Select Case mintCheckType
                ' In the Payee case only Payee accounts are tested, and only against
                ' Successor_Company_Plan_Key.
                Case SU.LookUpValues.CheckTypes.Payee
                    dvCheck.RowFilter = "AutoPayCount > 0"
                    dvTransFee.RowFilter = SU.Fields.Successor_Company_Plan_Key.ToString & " is null and " & SU.Fields.Invesment_Company_Plan_Lkup.ToString & "='Payee' And AutoPayCount > 0  "
                    For Each drvTransFee As DataRowView In dvTransFee
                        EVDERELStrings.StringBuilderAppend(sbSortMessage, "", vbCrLf, "Checking Account " & drvTransFee(SU.Fields.Payroll_Plan_Name.ToString).ToString & " has no " & drvTransFee(SU.Fields.Invesment_Company_Plan_Lkup.ToString).ToString & " check format.")
                    Next
                Case SU.LookUpValues.CheckTypes.Check
                    dvCheck.RowFilter = "CheckCount > 0"
                    dvTransFee.RowFilter = "(" & SU.Fields.Payroll_Actitivies_Key.ToString & " is null and " & SU.Fields.Invesment_Company_Plan_Lkup.ToString & "='Employee' And CheckCount > 0) or (" _
                        & SU.Fields.Payee_Check_Format_Key.ToString & " is null and " & SU.Fields.Invesment_Company_Plan_Lkup.ToString & "='Payee' And CheckCount > 0)  "
                    For Each drvTransFee As DataRowView In dvTransFee
                        EVDERELStrings.StringBuilderAppend(sbSortMessage, "", vbCrLf, "Checking Account " & drvTransFee(SU.Fields.Payroll_Plan_Name.ToString).ToString & " has no " & drvTransFee(SU.Fields.Invesment_Company_Plan_Lkup.ToString).ToString & " check format.")
                    Next
                ' In the DirectDeposit case Employee accounts are tested on Default_Plan_Key and
                ' Payee accounts on Successor_Company_Plan_Key. The message names a direct deposit
                ' format instead of a check format.
                Case SU.LookUpValues.CheckTypes.DirectDeposit
                    dvCheck.RowFilter = "DirectDepositCount > 0"
                    dvTransFee.RowFilter = "(" & SU.Fields.Default_Plan_Key.ToString & " is null and " & SU.Fields.Invesment_Company_Plan_Lkup.ToString & "='Employee' And DirectDepositCount > 0) or (" _
                        & SU.Fields.Successor_Company_Plan_Key.ToString & " is null and " & SU.Fields.Invesment_Company_Plan_Lkup.ToString & "='Payee' And DirectDepositCount > 0)  "
                    For Each drvTransFee As DataRowView In dvTransFee
                        EVDERELStrings.StringBuilderAppend(sbSortMessage, "", vbCrLf, "Checking Account " & drvTransFee(SU.Fields.Payroll_Plan_Name.ToString).ToString & " has no " & drvTransFee(SU.Fields.Invesment_Company_Plan_Lkup.ToString).ToString & " direct deposit format.")
                    Next
            End Select
            txtDateSequence.SearchDataView = dvCheck
            ' The collected lines are raised as a warning code on the batch description box, not
            ' as an error.
            If sbSortMessage.Length > 0 Then
                txtBatchDescription.ValidationChange(sbSortMessage.ToString, ValidationCodes.WariningInvalidValues)
            End If

            ' The account list is narrowed to this batch and check type by the
            ' Count.DeductionPlanAccounts procedure.
            Dim sqlParam(1) As System.Data.SqlClient.SqlParameter
            sqlParam(0) = New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Deduction_Plan_Key.ToString, dcMainDataControl.PrimaryKey)
            sqlParam(1) = New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Check_Type_Lkup_Key.ToString, mintCheckType)
            txtCheckingAccountKey.SearchDataView = BusLayer.GetDataView(SU.Procedures.Count.DeductionPlanAccounts.ToString, sqlParam)

            Dim dsEntities As DataSet
            ' ReDim without Preserve throws away the two earlier parameters, so all three are set
            ' again. The check type goes in both as an integer key and as its string form.
            ReDim sqlParam(2)
            sqlParam(0) = New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Deduction_Plan_Key.ToString, dcMainDataControl.PrimaryKey)
            sqlParam(1) = New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Check_Type_Lkup_Key.ToString, mintCheckType)
            sqlParam(2) = New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Check_Type.ToString, mintCheckType.ToString)
            dsEntities = BusLayer.GetDataSet(SU.Procedures.Search.DeductionPlanEntities.ToString, sqlParam)
            ' Three separate views are built over the same entity table with the same filter and
            ' sort. This gives each entity box and mdvChecks its own filter and position.
            ' mdvChecks keeps the entity list that PrintChecks later narrows.
            txtStartingEntityKey.SearchDataView = New DataView(dsEntities.Tables(0), SU.Fields.Deduction_Plan_Entity_Lkup.ToString & " is not null", SU.Fields.Entity_Check_Sort.ToString, DataViewRowState.CurrentRows)
            txtEndingEntityKey.SearchDataView = New DataView(dsEntities.Tables(0), SU.Fields.Deduction_Plan_Entity_Lkup.ToString & " is not null", SU.Fields.Entity_Check_Sort.ToString, DataViewRowState.CurrentRows)
            mdvChecks = New DataView(dsEntities.Tables(0), SU.Fields.Deduction_Plan_Entity_Lkup.ToString & " is not null", SU.Fields.Entity_Check_Sort.ToString, DataViewRowState.CurrentRows)
            dsEntities.Dispose()

            ' With exactly one date sequence, it is filled in as valid. Otherwise the code is set
            ' to Unknown and the user must choose.
            If txtDateSequence.SearchDataView.Count = 1 Then
                txtDateSequence.NewData(txtDateSequence.SearchDataView.Item(0).Item(SU.Fields.Date_Sequence.ToString), ValidationCodes.ValidNoHistory)
            Else
                txtDateSequence.ValidCode = ValidationCodes.Unknown
            End If
            ' The account is filled the same way, with Payroll_Plan_Name as the text and
            ' Company_Plan_Key as the key.
            If txtCheckingAccountKey.SearchDataView.Count = 1 Then
                txtCheckingAccountKey.NewData(txtCheckingAccountKey.SearchDataView.Item(0).Item(SU.Fields.Payroll_Plan_Name.ToString), txtCheckingAccountKey.SearchDataView.Item(0).Item(SU.Fields.Company_Plan_Key.ToString), ValidationCodes.ValidNoHistory)
            Else
                txtCheckingAccountKey.ValidCode = ValidationCodes.Unknown
            End If

            ' The entity filters go first, because ChecksCount counts within the filtered entity
            ' range.
            ChecksEntityFilters(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
            ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey, txtStartingCheckNumber, txtEndingCheckNumber)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try
            Select Case e.Tool.Key
                ' After a Yes, StartCheckRegister runs with the batch key and check type, then the
                ' screen is rebuilt. The prompt pluralises the description, so "Check" reads
                ' "delete all Checks?".
                Case frmMaint.Tools.StartCheckRegisterOver.ToString
                    If MessageBox.Show("Do you want to delete all " & mstrCheckTypeDescription & "s?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Dim sqlParam(1) As System.Data.SqlClient.SqlParameter
                        sqlParam(0) = New System.Data.SqlClient.SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey)
                        sqlParam(1) = New System.Data.SqlClient.SqlParameter("@CheckTypeLkUpKey", mintCheckType)
                        BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.StartCheckRegister.ToString, sqlParam)
                        RefreshScreen()
                    End If
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Searching from the starting check number box runs the business-layer check number search.
    ''' Every other control falls back to the base search.
    ''' </summary>
    Protected Overrides Function SearchHandled(ByVal ctl As System.Windows.Forms.Control) As Boolean

        If ctl Is txtStartingCheckNumber Then
            CheckNumberSearch()
            Return True
        End If
        Return MyBase.SearchHandled(ctl)

    End Function

    ''' <summary>
    ''' The Payroll business layer gets the batch key, the check type and the account and check
    ''' number boxes. Filters and counts are redone only when it returns True. FormBusy is cleared
    ''' in Finally even if the search throws.
    ''' </summary>
    Private Sub CheckNumberSearch()

        Try
            FormBusy(True)
            If CType(BusLayer, Business.Payroll).CheckNumberSearch(dcMainDataControl.PrimaryKey, mintCheckType, txtCheckingAccountKey, txtStartingCheckNumber) Then
                ChecksEntityFilters(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
                ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey, txtStartingCheckNumber, txtEndingCheckNumber)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try

    End Sub

    Private Sub txtStartingCheckNumber_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtStartingCheckNumber.SearchClick
        CheckNumberSearch()
    End Sub

    ''' <summary>
    ''' One handler serves both the account and the date sequence boxes, since either change alters
    ''' which entities and checks apply.
    ''' </summary>
    Private Sub txtCheckingAccountKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCheckingAccountKey.TextBoxValidated, txtDateSequence.TextBoxValidated
        ChecksEntityFilters(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
        ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey, txtStartingCheckNumber, txtEndingCheckNumber)
    End Sub

    ''' <summary>
    ''' The number is checked only once the box holds a ValidNoHistory value. A failed
    ''' ValidateCheckNumber marks the whole record invalid. The check count is redone either way.
    ''' </summary>
    Private Sub txtStartingCheckNumber_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtStartingCheckNumber.TextBoxValidated
        If txtStartingCheckNumber.ValidCode = ValidationCodes.ValidNoHistory Then
            If CType(BusLayer, Business.Payroll).ValidateCheckNumber(dcMainDataControl.PrimaryKey, mintCheckType, mstrCheckTypeDescription, txtCheckingAccountKey, txtStartingCheckNumber) = False Then
                dcMainDataControl.DataValid = False
            End If
            ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey, txtStartingCheckNumber, txtEndingCheckNumber)
        End If
    End Sub

    ''' <summary>
    ''' Both entity boxes share this handler, and the sender is cast to SuComboEntry so the
    ''' inherited routine knows which end of the range changed.
    ''' </summary>
    Private Sub EntityTextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtStartingEntityKey.TextBoxValidated, txtEndingEntityKey.TextBoxValidated
        ChecksEntityTextBoxValidated(CType(sender, SasControls.SuComboEntry), txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey, txtStartingCheckNumber, txtEndingCheckNumber)
    End Sub

    ''' <summary>
    ''' The screen, printer and check-writing tools all go to the one-argument PrintChecks. Cancel
    ''' clears DataIsChanged before closing the form.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case frmMaint.Tools.ToScreen.ToString, frmMaint.Tools.ToPrinter.ToString, frmMaint.Tools.CheckWritingSoftware.ToString
                PrintChecks(e.Tool.Key)

            Case frmMaint.Tools.ReportCancel.ToString
                dcMainDataControl.DataIsChanged = False
                FormClose(False)
        End Select

    End Sub

    ''' <summary>
    ''' Runs the whole print pass: validate, count, assign numbers, reload, then print the employee
    ''' group and then the payee group.
    ''' </summary>
    Protected Sub PrintChecks(ByVal ToolKey As String)

        Try
            ' The operator is Or, not OrElse, so ValidateCheckNumber runs even when DataValidate
            ' has already failed.
            If Not dcMainDataControl.DataValidate() Or Not CType(BusLayer, Business.Payroll).ValidateCheckNumber(dcMainDataControl.PrimaryKey, mintCheckType, mstrCheckTypeDescription, txtCheckingAccountKey, txtStartingCheckNumber) Then
                StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            ChecksEntityFilters(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
            Dim intNumberOfChecks As Integer = ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey, txtStartingCheckNumber, txtEndingCheckNumber)
            If intNumberOfChecks = 0 Then
                MessageBox.Show("There are no " & mstrCheckTypeDescription & "s to print.")
                Exit Sub
            End If

            FormBusy(True, "Printing " & mstrCheckTypeDescription & "s in progress...")

            ' The entity filter is saved here because mdvChecks is replaced after check numbers
            ' are assigned.
            Dim strFilter As String = mdvChecks.RowFilter
            ' AssignCheckNumbers gets a new view with the same filter and sort, so it doesn't
            ' share mdvChecks. It also gets the account key, the start and end numbers, the
            ' Check_Date of the chosen date row and the comment. A non-zero ErrorNumber goes to
            ' SaveDone and stops the print.
            Dim results As NortaNix.UpdateResults = CType(BusLayer, Business.Payroll).AssignCheckNumbers(CInt(dcMainDataControl.PrimaryKey), mintCheckType, EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), EVDERELNumbers.IntegerValue(txtStartingCheckNumber.TextBoxValue), EVDERELNumbers.IntegerValue(txtEndingCheckNumber.TextBoxValue), EVDERELDates.DateValue(txtDateSequence.SearchDataRow, SU.Fields.Check_Date.ToString, True, True), New DataView(mdvChecks.Table, mdvChecks.RowFilter, mdvChecks.Sort, DataViewRowState.CurrentRows), txtCheckComment.TextBoxText)
            If results.ErrorNumber <> 0 Then
                MyBase.SaveDone(results)
                Exit Sub
            End If

            ' Entities are fetched again so the rows carry the check numbers just assigned.
            Dim dsEntities As DataSet = BusLayer.GetDataSet(SU.Procedures.Search.DeductionPlanEntities.ToString, New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Deduction_Plan_Key.ToString, dcMainDataControl.PrimaryKey), New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Check_Type_Lkup_Key.ToString, mintCheckType), New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Check_Type.ToString, mintCheckType.ToString)})
            ' The saved filter is narrowed to the assigned range. For example, start 1001 and end
            ' 1050 add "and Check_Number >= 1001 and Check_Number <= 1050". The box text goes into
            ' the expression as typed.
            strFilter = strFilter & " and " & SU.Fields.Check_Number.ToString & " >= " & txtStartingCheckNumber.TextBoxText & " and " & SU.Fields.Check_Number.ToString & " <= " & txtEndingCheckNumber.TextBoxText
            ' Employee rows print first. The same view is then refiltered to payee rows, so
            ' mdvChecks holds whichever group is being printed.
            mdvChecks = New DataView(dsEntities.Tables(0), strFilter & " And " & SU.Fields.Employee_Flag.ToString & " = true", SU.Fields.Entity_Check_Sort.ToString, DataViewRowState.CurrentRows)
            If mdvChecks.Count > 0 Then PrintChecks(ToolKey, "employee")
            mdvChecks.RowFilter = strFilter & " And " & SU.Fields.Payee_Flag.ToString & " = true"
            If mdvChecks.Count > 0 Then
                ' For printed output, the payee report key comes from the Company_Plan row whose
                ' Payroll_Plan_Name matches the account text and whose type is Payee. Quotes are
                ' doubled for the RowFilter literal, so O'Neil becomes O''Neil. The column read is
                ' named by mintPayWizardField, and the report's Dflt_Max_Wth becomes
                ' _MaximumTextWidth.
                If _CheckWritingSoftware = False Then
                    Dim drPayee As DataView = New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.Company_Plan.ToString))
                    drPayee.RowFilter = SU.Fields.Payroll_Plan_Name.ToString & "='" & Replace(txtCheckingAccountKey.TextBoxText, "'", "''") & "' And " & SU.Fields.Invesment_Company_Plan_Lkup.ToString & " = 'Payee'"
                    _ReportKey = EVDERELNumbers.IntegerValue(drPayee, mintPayWizardField.ToString)

                    ' Get the Reports default values.
                    Dim drRwReport As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.SoftOutputReport.ToString, "@Key", _ReportKey)
                    _MaximumTextWidth = EVDERELNumbers.IntegerValue(drRwReport, SU.Fields.Dflt_Max_Wth.ToString)
                End If
                PrintChecks(ToolKey, "payee")
            End If
            ' The screen is rebuilt so the lists reflect the numbers just assigned.
            RefreshScreen()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try

    End Sub

    ''' <summary>
    ''' Prints or exports the group in mdvChecks, labelled by EmployeePayee ("employee" or "payee").
    ''' A _ReportKey of 0 means no report is set, so it shows an error and stops.
    ''' </summary>
    Protected Overridable Sub PrintChecks(ByVal ToolKey As String, ByVal EmployeePayee As String)

        Try
            If _ReportKey = 0 Then
                MessageBox.Show("There is no default " & EmployeePayee & " " & mstrCheckTypeDescription & " report for this checking account.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Check-writing output suggests PRCHECK for employees or PAYEECHECK for payees, and
            ' writes the file only if the save dialog returns OK.
            Select Case ToolKey
                Case frmMaint.Tools.CheckWritingSoftware.ToString
                    Select Case EmployeePayee
                        Case "payee"
                            dlgChecksSave.FileName = "PAYEECHECK"
                        Case "employee"
                            dlgChecksSave.FileName = "PRCHECK"
                    End Select
                    dlgChecksSave.Title = "Checks File Name"
                    If dlgChecksSave.ShowDialog = DialogResult.OK Then CheckWritingSoftware(dlgChecksSave.FileName, EmployeePayee)

                Case Else
                    ' The view is sorted ascending before intMinCheckNumber is read and descending
                    ' before intMaxCheckNumber, so a read from the top gives each end of the
                    ' range. The view is left in descending order.
                    mdvChecks.Sort = SU.Fields.Check_Number.ToString
                    Dim intMinCheckNumber As Integer = EVDERELNumbers.IntegerValue(mdvChecks, SU.Fields.Check_Number.ToString)
                    mdvChecks.Sort = SU.Fields.Check_Number.ToString & " desc"
                    Dim intMaxCheckNumber As Integer = EVDERELNumbers.IntegerValue(mdvChecks, SU.Fields.Check_Number.ToString)
                    ' The report defaults are keyed by this form's FormKey. They carry the account
                    ' text, the check range, the report title and the maximum column width.
                    Dim rdParams As New NortaNix.ReportDefaults(MyBase.FormKey)
                    rdParams.SetValues(SU.RwParameterTypes.Account, txtCheckingAccountKey.TextBoxText)
                    rdParams.SetValues(SU.RwParameterTypes.CheckStartingAndEndingNumber, intMinCheckNumber, intMaxCheckNumber)
                    rdParams.SetValues(SU.RwParameterTypes.ReportTitle, mstrCheckTypeForReport)
                    rdParams.SetValues(SU.RwParameterTypes.MaximumColumnWidth, _MaximumTextWidth)
                    PrintChecks(rdParams, ToolKey)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' The range is taken from the first and last rows of mdvChecks in its current order. That
    ''' order is Entity_Check_Sort, set when PrintChecks built the view. The callers only get here
    ''' when the view has rows, so both indexes exist.
    ''' </summary>
    Protected Sub CheckWritingSoftware(ByVal FileName As String, ByVal EmployeePayee As String)

        CheckWritingSoftware(FileName, EVDERELNumbers.IntegerValue(mdvChecks(0).Row, SU.Fields.Check_Number.ToString), EVDERELNumbers.IntegerValue(mdvChecks(mdvChecks.Count - 1).Row, SU.Fields.Check_Number.ToString), EmployeePayee)

    End Sub

    Protected Sub CheckWritingSoftware(ByVal FileName As String, ByVal StartingCheckNumber As Integer, ByVal EndingCheckNumber As Integer, ByVal EmployeePayee As String)

        Dim results As New NortaNix.UpdateResults
        ' The group name is lowered before matching. Payee and employee files come from separate
        ' Payroll methods, which both get the batch key, the account key, the range, the check
        ' type and _ReportKey.
        Select Case EmployeePayee.ToLower
            Case "payee"
                results = CType(BusLayer, Business.Payroll).CreatePayeeCheckFile(FileName, CInt(dcMainDataControl.PrimaryKey), EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), StartingCheckNumber, EndingCheckNumber, mintCheckType, _ReportKey)
            Case "employee"
                results = CType(BusLayer, Business.Payroll).CreateEmployeeCheckFile(FileName, CInt(dcMainDataControl.PrimaryKey), EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), StartingCheckNumber, EndingCheckNumber, mintCheckType, _ReportKey)
        End Select

        ' A non-zero ErrorNumber is shown as a status error that carries the business layer's
        ' ResultMessage.
        If results.ErrorNumber <> 0 Then
            StatusMessage("Error writing file", True, results.ResultMessage)
        End If

    End Sub

    ''' <summary>
    ''' Opens the report runner without waiting, in check mode with email turned off, using
    ''' _ReportKey as the parent report. ToPrinter goes straight to the printer, and any other tool
    ''' key shows the report on screen.
    ''' </summary>
    Protected Sub PrintChecks(ByVal sReportDefaults As NortaNix.ReportDefaults, ByVal ToolKey As String)

        Try
            Dim frmReport As New frmRwRunReport
            frmReport.Checks = True
            frmReport.FormPermission = FormPermission
            frmReport.ParentKey = _ReportKey
            frmReport.PrintDialog = PrintDlg
            frmReport.DisableEmail = True
            If ToolKey = frmMaint.Tools.ToPrinter.ToString Then
                frmReport.RunReportOnly = frmRwRunReport.ReportOnly.ToPrinter
            Else
                frmReport.RunReportOnly = frmRwRunReport.ReportOnly.ToScreen
            End If
            frmReport.ReportDefaults = sReportDefaults
            frmReport.Show()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

End Class
