' Decides, when a user leaves an identifying field on a payroll entry form, whether the values
' entered point at an existing database row to edit or at a new record to add. ValidateIDColumn
' first splits on whether the control is one part of a composite key, then on the form name or the
' field name. It reads the sibling controls from the control's ValidationInformation dictionary,
' queries stored procedures through GetDataSet and GetDataRow, and reports back through the ByRef
' dr, NewRecord and FoundNewDataRow arguments and the ValidationChange status codes. Some branches
' ask the user whether to copy an earlier leave, pay code or tax table before treating the entry
' as new. With Option Compare Text, the form-name Select Case and the empty-text tests ignore
' case.
Option Compare Text

Imports System.Windows.Forms
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.SasControls

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Validate "


#Region " ValidateIDColumn "
    ''' <summary>
    ''' Returns True when the entry is accepted, either as a row found for editing or as a new
    ''' record, and False when it is rejected or its key is still incomplete. dr is read on entry
    ''' only by the EmployeeID branch. On exit it holds the matched row or Nothing. Exceptions are
    ''' logged and give False. Paths that do not return on their own end in the base class
    ''' implementation.
    ''' </summary>
    Friend Overrides Function ValidateIDColumn(ByVal suEntry1 As SasControls.SuControlParent, ByRef dr As DataRow, ByRef NewRecord As Boolean, ByRef FoundNewDataRow As Boolean) As Boolean
        Try

            ' A composite key identifies a record through several controls together, so each part
            ' checks that all the others are filled before any lookup runs.
            If suEntry1.CompositeKey Then
                Select Case suEntry1.SasForm.Name
                    Case Forms.Calculations.ToString
                        Dim PayDeductionInfo As Dictionary(Of Fields, SasControls.SuControlParent)
                        ' When ValidationInformation is not this dictionary, no check is made and
                        ' the Return False below is reached.
                        If TypeOf suEntry1.ValidationInformation Is Dictionary(Of Fields, SasControls.SuControlParent) Then
                            PayDeductionInfo = suEntry1.ValidationInformation
                            If suEntry1.TextBoxText = "" Then
                                suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                                Return False
                            End If
                            ' Any missing part of the employee, fiscal year and pay code key
                            ' clears the status with none rather than showing an error. A fiscal
                            ' year of 0 counts as missing, so nothing is queried until all three
                            ' are set.
                            If PayDeductionInfo(Fields.EmployeeKey).PrimaryKeyValue Is DBNull.Value OrElse PayDeductionInfo(Fields.FiscalYear).TextBoxValue = 0 OrElse PayDeductionInfo(Fields.PayCodeKey).PrimaryKeyValue Is DBNull.Value Then
                                suEntry1.ValidationChange("", "", ValidationCodes.none)
                                Return False
                            End If
                            ' The employee key is sent under the EmployeeCalcKey parameter name.
                            ' The fiscal year is converted with CInt.
                            Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@" + Fields.EmployeeCalcKey.ToString, PayDeductionInfo(Fields.EmployeeKey).PrimaryKeyValue), New SqlClient.SqlParameter("@" + Fields.FiscalYear.ToString, CInt(PayDeductionInfo(Fields.FiscalYear).TextBoxValue)), New SqlClient.SqlParameter("@" + Fields.PayCodeKey.ToString, PayDeductionInfo(Fields.PayCodeKey).PrimaryKeyValue)}
                            Dim ds As DataSet
                            ds = GetDataSet(Procedures.Select.PrCalculation.ToString, Parameters)
                            ' The same parameter array is kept on the form as SelectParameters,
                            ' whether or not the query finds a row.
                            suEntry1.SasForm.SelectParameters = Parameters

                            ' A row exists for this employee, year and pay code. Its first row
                            ' becomes the row being edited, and the whole DataSet is kept
                            ' alongside it.
                            If ds IsNot Nothing AndAlso ds.Tables IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                                FoundNewDataRow = True
                                NewRecord = False
                                suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                                dr = ds.Tables(0).Rows(0)
                                suEntry1.SuDataControl.EditDataRow = dr
                                suEntry1.SuDataControl.EditDataSet = ds
                                Return True
                            Else
                                ' Only NewRecord is set here. The branch still ends in the Return
                                ' False below, so the caller gets False both for a new record and
                                ' for incomplete input.
                                NewRecord = True
                            End If

                        End If
                        Return False

                    ' Both forms use one branch, split by the control's DataTableName into
                    ' leave-log entries and pay code entries. Any other table name falls out of
                    ' the Select to the base call at the end.
                    Case Forms.PayCodeEntry.ToString, Forms.CalcTimes.ToString
                        Dim PayDeductionInfo As Dictionary(Of Fields, SasControls.SuControlParent)
                        If TypeOf suEntry1.ValidationInformation Is Dictionary(Of Fields, SasControls.SuControlParent) Then
                            PayDeductionInfo = suEntry1.ValidationInformation
                        End If
                        If suEntry1.DataTableName = Tables.tblPrCalculationLog Then
                            If suEntry1.TextBoxText = "" Then
                                suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                                Return False
                            ElseIf Not EVDERELDates.IsDate(PayDeductionInfo(Fields.StartDate).TextBoxText) Or PayDeductionInfo(Fields.LeaveKey).PrimaryKeyValue Is DBNull.Value Then
                                suEntry1.ValidationChange("", "", ValidationCodes.none)
                                Return False
                            End If
                            Dim LeaveStartDate As DateTime = EVDERELDates.DateValue(PayDeductionInfo(Fields.StartDate).TextBoxText)
                            ' The data control's BatchKey is passed as the employee key.
                            Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@EmployeeKey", suEntry1.SuDataControl.BatchKey), New SqlClient.SqlParameter("@LeaveKey", PayDeductionInfo(Fields.LeaveKey).PrimaryKeyValue), New SqlClient.SqlParameter("@StartDate", LeaveStartDate)}
                            Dim ds As DataSet
                            ' The code treats table 0 as the exact match for this leave and start
                            ' date. It treats table 1, when present, as the employee's other leave
                            ' rows with StartDate, EndDate and EmployeeLeaveKey columns.
                            ds = GetDataSet(Procedures.LookUp.PrEmployeeLeave.ToString, Parameters)
                            Dim dv As DataView
                            ' No exact match was found. When table 1 has no rows, dr stays Nothing
                            ' and the entry becomes a new record below.
                            If ds.Tables(0).Rows.Count = 0 Then
                                dr = Nothing
                                If ds.Tables.Count = 2 AndAlso ds.Tables(1).Rows.Count >= 1 Then
                                    dv = New DataView(ds.Tables(1))
                                    ' This keeps the rows whose range contains the new start date.
                                    ' For example, an existing leave from 01/01 to 01/31 and a new
                                    ' start of 01/15 pass the filter and are rejected as an
                                    ' overlap.
                                    dv.RowFilter = Fields.StartDate.ToString & "<='" & LeaveStartDate.ToString & "' And " & Fields.EndDate.ToString & ">='" & LeaveStartDate.ToString & "'"
                                    If dv.Count > 0 Then
                                        suEntry1.ValidationChange("This date overlaps dates already in use.", "", ValidationCodes.Danger)
                                        Return False
                                    End If
                                    dv.RowFilter = ""
                                    ' Once the filter is cleared, sorting by EndDate descending
                                    ' puts the most recently ending leave first. That row is
                                    ' offered as the copy source.
                                    dv.Sort = Fields.EndDate.ToString & " Desc "
                                    Dim LastEndDate As DateTime
                                    Dim EmployeeVA As DataRow
                                    EmployeeVA = dv.Item(0).Row
                                    LastEndDate = CDate(EmployeeVA.Item(Fields.EndDate.ToString))
                                    ' The prompt names the start date as the user entered it. Any
                                    ' shift of that date below only adds a second line to the
                                    ' message.
                                    Dim strMsg As String = "The Leave for " & LeaveStartDate.ToString("MM/dd/yyyy") & " was not found. Do you want to copy " & CDate(EmployeeVA.Item(Fields.StartDate.ToString)).ToString("MM/dd/yyyy") & "?"

                                    ' The start date is shifted only when the new leave starts
                                    ' after the copy source and does not directly follow its end.
                                    If LeaveStartDate > CDate(EmployeeVA.Item(Fields.StartDate.ToString)) Then
                                        ' When the day difference is exactly 1, the new leave
                                        ' starts the day after the last one ends, and the date is
                                        ' left as entered.
                                        If EVDERELDates.DateDiff(DateInterval.Day, LastEndDate, LeaveStartDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <> 1 Then
                                            ' Example: the last leave ends 06/30 and the user
                                            ' enters 07/15. The gap is 15 days and 1 month, which
                                            ' is under 12, so the start moves to 07/01. At 12
                                            ' months or more the date is kept and the user is told
                                            ' the source is over a year older.
                                            If EVDERELDates.DateDiff(DateInterval.Month, LastEndDate, LeaveStartDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) < 12 Then
                                                LeaveStartDate = LastEndDate.AddDays(1)
                                                strMsg = strMsg & vbCrLf & "(The new start date will be " & LeaveStartDate.ToString("MM/dd/yyyy") & ")"
                                            Else
                                                strMsg = strMsg & vbCrLf & "(The previous leave is more than a year older than the new leave.)"
                                            End If
                                        End If
                                    End If
                                    ' Yes runs the duplicate process with the source leave key and
                                    ' the possibly shifted start date, and its returned row
                                    ' becomes dr. No leaves dr as Nothing, so the entry is handled
                                    ' as a new record.
                                    If MessageBox.Show(strMsg, SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        'Invoke the duplicate leave process
                                        Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@EmployeeLeaveKey", EmployeeVA.Item(Fields.EmployeeLeaveKey.ToString).ToString()), New SqlClient.SqlParameter("@StartDate", LeaveStartDate), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                                        dr = GetDataRow(Procedures.Process.PrEmployeeLeave.ToString, Params)
                                    End If

                                End If
                            Else
                                ' An exact match for this leave and start date is edited directly.
                                dr = ds.Tables(0).Rows(0)
                            End If
                            ' For a new leave, both key controls are marked Add. The changed flags
                            ' are reset on the data control and on its own SuDataControl, and the
                            ' data is flagged new before True is returned.
                            If dr Is Nothing Then
                                PayDeductionInfo(Fields.LeaveKey).ValidationChange("", "", ValidationCodes.Add)
                                PayDeductionInfo(Fields.StartDate).ValidationChange("", "", ValidationCodes.Add)
                                NewRecord = True
                                suEntry1.ValidCode = ValidationCodes.Changed
                                suEntry1.SuDataControl.DataIsChanged = False
                                suEntry1.SuDataControl.SuDataControl.DataIsChanged = False
                                suEntry1.SuDataControl.DataIsNew = True
                            Else
                                FoundNewDataRow = True
                                NewRecord = False
                                suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                                suEntry1.SuDataControl.EditDataRow = dr
                            End If
                            ' The leave branch accepts both the found case and the new case.
                            Return True
                        ElseIf suEntry1.DataTableName = Tables.tblPrPayCode Then
                            Dim PayCodeInactive As Boolean
                            PayCodeInactive = False
                            ' Inactivity comes from the Active column of the selected pay code's
                            ' search row. With no pay code selected it stays False.
                            If PayDeductionInfo(Fields.PayCodeLkUpKey).PrimaryKeyValue IsNot DBNull.Value Then
                                PayCodeInactive = Not EVDERELMisc.BooleanValue(PayDeductionInfo(Fields.PayCodeLkUpKey).SearchDataRow, Fields.Active.ToString)
                            End If

                            If suEntry1.TextBoxText = "" Then
                                suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                                Return False
                            ElseIf EVDERELNumbers.IntegerValue(PayDeductionInfo(Fields.FiscalYear).TextBoxText) < 2000 Or PayDeductionInfo(Fields.PayCodeLkUpKey).PrimaryKeyValue Is DBNull.Value Then
                                suEntry1.ValidationChange("", "", ValidationCodes.none)
                                If PayCodeInactive Then
                                    PayDeductionInfo(Fields.PayCodeLkUpKey).ValidationChange("Inactive pay code", "", ValidationCodes.Danger)
                                End If
                                Return False
                            End If

                            ' The lookup or copy of the pay code for the employee and year goes
                            ' through CopyPayCodeFiscalYear, with YesNo buttons and the inactive
                            ' flag passed along. The code takes the first row of the returned view
                            ' as the record. Nothing is treated as no row.
                            Dim dv As DataView = CopyPayCodeFiscalYear(EVDERELNumbers.IntegerValue(suEntry1.SuDataControl.BatchKey), "", EVDERELNumbers.IntegerValue(PayDeductionInfo(Fields.PayCodeLkUpKey).PrimaryKeyValue), PayDeductionInfo(Fields.PayCodeLkUpKey).TextBoxText, EVDERELNumbers.IntegerValue(PayDeductionInfo(Fields.FiscalYear).TextBoxValue), True, MessageBoxButtons.YesNo, PayCodeInactive)
                            ' An inactive pay code with no existing row is rejected, so no new
                            ' record is started for it. An inactive pay code that already has a
                            ' row is accepted.
                            If dv Is Nothing Then
                                If PayCodeInactive Then
                                    PayDeductionInfo(Fields.PayCodeLkUpKey).ValidationChange("Inactive pay code", "", ValidationCodes.Danger)
                                    Return False
                                End If
                            End If
                            If dv Is Nothing Then
                                dr = Nothing
                            Else
                                dr = dv(0).Row
                            End If
                            If dr Is Nothing Then
                                PayDeductionInfo(Fields.FiscalYear).ValidationChange("", "", ValidationCodes.Add)
                                PayDeductionInfo(Fields.PayCodeLkUpKey).ValidationChange("", "", ValidationCodes.Add)
                                NewRecord = True
                                ' The control is marked Changed only when the data was not already
                                ' new, or when this control is the pay code itself. This avoids
                                ' re-flagging while a new record is being keyed.
                                If suEntry1.SuDataControl.DataIsNew = False Or suEntry1.DataFieldName = Fields.PayCodeLkUpKey Then
                                    suEntry1.ValidCode = ValidationCodes.Changed
                                End If
                                suEntry1.SuDataControl.DataIsNew = True
                            Else
                                FoundNewDataRow = True
                                NewRecord = False
                                suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                                suEntry1.SuDataControl.EditDataRow = dr
                            End If
                            Return True
                        End If

                    ' The tax table master form is matched by its literal name. Its key is tax
                    ' type, state or province, tax table and tax year.
                    Case "frmPrTaxTableMaster"
                        Dim TaxInfo As Dictionary(Of Fields, SasControls.SuControlParent) = suEntry1.ValidationInformation
                        ' Only the state or province may be left empty. Its key is still sent as a
                        ' parameter, so a blank state forms part of the key.
                        If suEntry1.DataFieldName <> Fields.StateProvinceKey AndAlso suEntry1.TextBoxText = "" Then
                            suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                            Return False
                        ElseIf EVDERELNumbers.IntegerValue(TaxInfo(Fields.TaxYear).TextBoxText) < 2000 OrElse TaxInfo(Fields.TaxTableLkUpKey).PrimaryKeyValue Is DBNull.Value Then
                            suEntry1.ValidationChange("", "", ValidationCodes.none)
                            Return False
                        ElseIf TaxInfo(Fields.TaxTypeLkUpKey).PrimaryKeyValue Is DBNull.Value Then
                            suEntry1.ValidationChange("", "", ValidationCodes.none)
                            Return False
                        End If

                        Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@TaxTypeLkUpKey", TaxInfo(Fields.TaxTypeLkUpKey).PrimaryKeyValue), New SqlClient.SqlParameter("@StateProvinceKey", TaxInfo(Fields.StateProvinceKey).PrimaryKeyValue), New SqlClient.SqlParameter("@TaxTableLkUpKey", TaxInfo(Fields.TaxTableLkUpKey).PrimaryKeyValue), New SqlClient.SqlParameter("@TaxYear", EVDERELNumbers.IntegerValue(TaxInfo(Fields.TaxYear).TextBoxValue))}

                        Dim ds As DataSet = GetDataSet(Procedures.Select.PrTaxTableMaster.ToString, Parameters)
                        ' A null DataSet or zero rows means a new record with status Changed. True
                        ' is still returned so entry can continue.
                        If ds Is Nothing OrElse EVDERELData.RowCount(ds) = 0 Then
                            suEntry1.ValidationChange("", "", ValidationCodes.Changed)
                            NewRecord = True
                            dr = Nothing
                        Else
                            NewRecord = False
                            FoundNewDataRow = True
                            suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                            suEntry1.SuDataControl.EditDataSet = ds
                            dr = ds.Tables(0).Rows(0)
                            suEntry1.SuDataControl.EditDataRow = dr
                        End If
                        Return True

                    ' The tax percent form validates two kinds of key. The tax table and tax year
                    ' select the percent rows. Any other field selects an account and fund mapping
                    ' for the tax.
                    Case Forms.TaxTablePercent.ToString
                        Dim TaxInfo As Dictionary(Of Fields, SasControls.SuControlParent) = suEntry1.ValidationInformation
                        If suEntry1.DataFieldName = Fields.TaxTableLkUpKey Or suEntry1.DataFieldName = Fields.TaxYear Then
                            If suEntry1.TextBoxText = "" Then
                                suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                                Return False
                            ElseIf EVDERELNumbers.IntegerValue(TaxInfo(Fields.TaxYear).TextBoxText) < 2000 Or (TaxInfo(Fields.TaxTableLkUpKey).PrimaryKeyValue Is DBNull.Value And TaxInfo(Fields.TaxTableLkUpKey).Visible) Then
                                suEntry1.ValidationChange("", "", ValidationCodes.none)
                                Return False
                            End If
                            Dim TaxTableLkUpKey As Object = TaxInfo(Fields.TaxTableLkUpKey).PrimaryKeyValue
                            If TaxTableLkUpKey Is DBNull.Value Then
                                TaxTableLkUpKey = LookUpValues.TaxTables.Regular
                            End If
                            Dim TaxYear As Integer = EVDERELNumbers.IntegerValue(TaxInfo(Fields.TaxYear).TextBoxValue)
                            Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@TaxKey", suEntry1.SuDataControl.BatchKey), New SqlClient.SqlParameter("@TaxTableLkUpKey", TaxTableLkUpKey), New SqlClient.SqlParameter("@TaxYear", TaxYear)}
                            ' The lookup can return a row for a different year. The code treats
                            ' that row as the year to copy from. Example: the user enters 2024,
                            ' the row has 2023, and the user is asked whether to copy 2023.
                            dr = GetDataRow(Procedures.LookUp.PrTaxTablePercent.ToString, Parameters)
                            If dr Is Nothing Then
                                suEntry1.ValidationChange("", "", ValidationCodes.Changed)
                                NewRecord = True
                            Else
                                Dim TaxYearToCopy As Integer
                                TaxYearToCopy = EVDERELNumbers.IntegerValue(dr, Fields.TaxYear.ToString)
                                If TaxYearToCopy <> TaxYear Then
                                    ' InDataEditEvents stays True for the prompt and the copy. It
                                    ' is cleared again on the No, failure and success paths below.
                                    suEntry1.SuDataControl.InDataEditEvents = True
                                    'Ask if you want to copy these records again
                                    If MessageBox.Show("Tax table for " & TaxYear.ToString() & " does not exist. Would you like to copy " & TaxYearToCopy.ToString() & "?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                        ' When the user declines the copy, both key controls are
                                        ' marked Add and the data is flagged new, so a fresh table
                                        ' is keyed for this year.
                                        TaxInfo(Fields.TaxTableLkUpKey).ValidationChange("", "", ValidationCodes.Add)
                                        TaxInfo(Fields.TaxYear).ValidationChange("", "", ValidationCodes.Add)
                                        NewRecord = True
                                        suEntry1.ValidCode = ValidationCodes.Changed
                                        suEntry1.SuDataControl.DataIsNew = True
                                        suEntry1.SuDataControl.InDataEditEvents = False
                                        Return True
                                    End If
                                    ' The copy runs on the server. The lookup is then repeated
                                    ' with the same parameters to confirm that a row for the
                                    ' requested year now exists.
                                    Dim Result As UpdateResults = ExecuteStoredProcedure(Procedures.Process.PrTaxTablePercent.ToString, {New SqlClient.SqlParameter("@TaxKey", suEntry1.SuDataControl.BatchKey), New SqlClient.SqlParameter("@NewTaxYear", TaxYear), New SqlClient.SqlParameter("@TaxYearToCopy", TaxYearToCopy), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                                    dr = GetDataRow(Procedures.LookUp.PrTaxTablePercent.ToString, Parameters)
                                    ' No row, or a row still for another year, means the copy did
                                    ' not produce the table. The entry is rejected with an error.
                                    If dr Is Nothing OrElse EVDERELNumbers.IntegerValue(dr, Fields.TaxYear.ToString) <> TaxYear Then
                                        suEntry1.SuDataControl.InDataEditEvents = False
                                        dr = Nothing
                                        suEntry1.ValidationChange("Unable to copy the tax table.", "", ValidationCodes.Danger)
                                        Return False
                                    End If
                                    ' The tax year search list is reloaded for this tax, so the
                                    ' copied year can be picked.
                                    TaxInfo(Fields.TaxYear).SearchDataView = GetDataView(Procedures.Search.PrTaxTablePercent.ToString, "@TaxKey", suEntry1.SuDataControl.BatchKey)
                                    suEntry1.SuDataControl.InDataEditEvents = False
                                End If
                                NewRecord = False
                                FoundNewDataRow = True
                                suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                                suEntry1.SuDataControl.EditDataRow = dr
                            End If
                            Return True
                        Else
                            ' This is the account and fund mapping for a tax, keyed by tax,
                            ' checking account and fund. FoundNewDataRow is not set on this path,
                            ' even when a row is found.
                            If suEntry1.TextBoxText = "" Then
                                suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                                Return False
                            ElseIf TaxInfo(Fields.TaxKey).PrimaryKeyValue Is DBNull.Value Or TaxInfo(Fields.CheckingAccountKey).PrimaryKeyValue Is DBNull.Value Or TaxInfo(Fields.FundKey).PrimaryKeyValue Is DBNull.Value Then
                                suEntry1.ValidationChange("", "", ValidationCodes.none)
                                Return False
                            End If

                            Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@TaxKey", TaxInfo(Fields.TaxKey).PrimaryKeyValue), New SqlClient.SqlParameter("@CheckingAccountKey", TaxInfo(Fields.CheckingAccountKey).PrimaryKeyValue), New SqlClient.SqlParameter("@FundKey", TaxInfo(Fields.FundKey).PrimaryKeyValue)}
                            dr = GetDataRow(Procedures.Select.PrAccountFund.ToString, Parameters)
                            If dr Is Nothing Then
                                suEntry1.ValidationChange("", "", ValidationCodes.Add)
                                NewRecord = True
                            Else
                                suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                                suEntry1.SuDataControl.EditDataRow = dr
                            End If
                            Return True
                        End If
                    ' Deduction percent entries use the same account and fund pattern, keyed by
                    ' deduction instead of tax. Here too FoundNewDataRow is not set.
                    Case Forms.DeductionPercent.ToString
                        Dim DeductionInfo As Dictionary(Of Fields, SasControls.SuControlParent)
                        DeductionInfo = suEntry1.ValidationInformation
                        If suEntry1.TextBoxText = "" Then
                            suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                            Return False
                        ElseIf (DeductionInfo(Fields.DeductionKey).PrimaryKeyValue Is DBNull.Value) Or (DeductionInfo(Fields.CheckingAccountKey).PrimaryKeyValue Is DBNull.Value) Or (DeductionInfo(Fields.FundKey).PrimaryKeyValue Is DBNull.Value) Then
                            suEntry1.ValidationChange("", "", ValidationCodes.none)
                            Return False
                        End If
                        Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@DeductionKey", DeductionInfo(Fields.DeductionKey).PrimaryKeyValue), New SqlClient.SqlParameter("@CheckingAccountKey", DeductionInfo(Fields.CheckingAccountKey).PrimaryKeyValue), New SqlClient.SqlParameter("@FundKey", DeductionInfo(Fields.FundKey).PrimaryKeyValue)}
                        dr = GetDataRow(Procedures.Select.PrAccountFund.ToString, Parameters)
                        If dr Is Nothing Then
                            suEntry1.ValidationChange("", "", ValidationCodes.Add)
                            NewRecord = True
                        Else
                            suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                            suEntry1.SuDataControl.EditDataRow = dr
                        End If
                        Return True

                End Select
            Else
                ' A single-column key is validated by field name. Fields without a case of their
                ' own go to the base implementation at the end.
                Select Case suEntry1.DataFieldName
                    Case Fields.EmployeeID
                        Select Case suEntry1.SasForm.Name
                            Case Forms.PayCodeEntry.ToString, Forms.CalcTimes.ToString

                                ' dr arrives holding the employee row. When it lacks the
                                ' EmployeeActive column, the row is reloaded by EmployeeKey so
                                ' that activity can be read.
                                If Not dr Is Nothing Then
                                    If dr.Table.Columns.IndexOf(Fields.EmployeeActive.ToString) < 0 Then
                                        dr = GetDataRow(Procedures.LookUp.PayEmployeeID.ToString, _
                                            "@Key", dr.Item(Fields.EmployeeKey.ToString))
                                    End If
                                    ' For an inactive employee, the data control's DataGroup is
                                    ' switched to MainDataGroup before the base validation runs.
                                    If Not EVDERELMisc.BooleanValue(dr, Fields.EmployeeActive.ToString) Then
                                        suEntry1.SuDataControl.DataGroup = suEntry1.SuDataControl.MainDataGroup
                                    End If
                                End If
                        End Select
                        Return MyBase.ValidateIDColumn(suEntry1, dr, NewRecord, FoundNewDataRow)

                    Case Fields.DeductionKey

                        ' CheckActive ends up True when the deduction is inactive. It comes from
                        ' the Active column of the selected search row.
                        Dim CheckActive As Boolean
                        CheckActive = True
                        If suEntry1.PrimaryKeyValue Is DBNull.Value Then
                            suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                            Return False
                        Else
                            CheckActive = Not EVDERELMisc.BooleanValue(suEntry1.SearchDataRow, Fields.Active.ToString)
                        End If
                        Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@EmployeeKey", suEntry1.SuDataControl.BatchKey), New SqlClient.SqlParameter("@DeductionKey", suEntry1.PrimaryKeyValue)}
                        ' The lookup asks whether this deduction is already assigned to the
                        ' employee held in the data control's BatchKey.
                        dr = GetDataRow(Procedures.LookUp.PrEmployeeDeduction.ToString, Parameters)

                        ' A deduction not yet on the employee starts a new record. An inactive one
                        ' is then rejected with Danger, while an inactive one already assigned is
                        ' accepted with only a Warning.
                        If dr Is Nothing Then
                            suEntry1.ValidationChange("", "", ValidationCodes.Add)
                            NewRecord = True

                            ' Changed is set only when the data was not already new, so a record
                            ' already being added is not flagged twice.
                            If suEntry1.SuDataControl.DataIsNew = False Then
                                suEntry1.ValidCode = ValidationCodes.Changed
                            End If
                            suEntry1.SuDataControl.DataIsNew = True
                            If CheckActive = True Then
                                suEntry1.ValidationChange("Inactive deduction", "", ValidationCodes.Danger)
                                Return False
                            End If
                        Else
                            FoundNewDataRow = True
                            NewRecord = False
                            suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                            suEntry1.SuDataControl.EditDataRow = dr
                            If CheckActive = True Then
                                suEntry1.ValidationChange("", "Inactive deduction", _
                                                                ValidationCodes.Warning)
                            End If
                        End If

                        Return True

                    ' A new leave ID, meaning one typed with no search row behind it, is rejected
                    ' when a sick bank already uses it. Otherwise this case has no return and goes
                    ' on to the base call at the end.
                    Case Fields.LeaveID
                        If suEntry1.SearchDataRow Is Nothing Then
                            If GetDataRow(Procedures.LookUp.PrSickBank.ToString, "@ID", suEntry1.TextBoxText) IsNot Nothing Then
                                suEntry1.ValidationChange("This ID is already in use in Sick Banks.", "", ValidationCodes.Danger)
                                Return False
                            End If
                        End If
                    ' Employee taxes follow the deduction rules above. An unassigned inactive tax
                    ' is rejected, and an assigned inactive tax only warns.
                    Case Fields.TaxKey

                        Dim CheckActive As Boolean
                        CheckActive = True
                        If suEntry1.PrimaryKeyValue Is DBNull.Value Then
                            suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Danger)
                            Return False
                        Else
                            CheckActive = Not EVDERELMisc.BooleanValue(suEntry1.SearchDataRow, Fields.Active.ToString)
                        End If

                        Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@EmployeeKey", suEntry1.SuDataControl.BatchKey), New SqlClient.SqlParameter("@TaxKey", suEntry1.PrimaryKeyValue)}
                        dr = GetDataRow(Procedures.LookUp.PrEmployeeTax.ToString, Parameters)

                        If dr Is Nothing Then
                            suEntry1.ValidationChange("", "", ValidationCodes.Add)
                            NewRecord = True

                            If suEntry1.SuDataControl.DataIsNew = False Then
                                suEntry1.ValidCode = ValidationCodes.Changed
                            End If
                            suEntry1.SuDataControl.DataIsNew = True
                            If CheckActive = True Then
                                suEntry1.ValidationChange("Inactive tax", "", ValidationCodes.Danger)
                                Return False
                            End If
                        Else
                            FoundNewDataRow = True
                            NewRecord = False
                            suEntry1.ValidationChange("", "", ValidationCodes.Ok)
                            suEntry1.SuDataControl.EditDataRow = dr
                            If CheckActive = True Then
                                suEntry1.ValidationChange("", "Inactive tax", _
                                                                ValidationCodes.Warning)
                            End If
                        End If
                        Return True

                End Select
            End If
        Catch ex As Exception
            ' Any exception is logged with the method name and rejects the entry. The base
            ' implementation is not called on this path.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try

        ' Reached by LeaveID entries that pass, by composite keys on forms not listed above, by
        ' PayCodeEntry or CalcTimes controls on other tables, and by field names without their own
        ' case.
        Return MyBase.ValidateIDColumn(suEntry1, dr, NewRecord, FoundNewDataRow)
    End Function
#End Region




#End Region

End Class
