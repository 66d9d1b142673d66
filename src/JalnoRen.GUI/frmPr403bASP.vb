' Builds two report grids from data the business layer returns and lets the user export each to a
' file. EmployeeReportGenerate reshapes one row per employee into display codes: status, payroll
' frequency, Y/N flags, marital status, address, dates and email. ContributionReportGenerate
' flattens each employee's child rows into typed amount rows, merging some of them by record type,
' SSN and source. Both generators read the lookup tables that SetReferenceTables builds, for
' drop-downs and for the status lookup, so those tables must exist first. Option Compare Text
' makes every = and Select Case string test here case-insensitive; StartsWith is a method call and
' is not affected.
Option Compare Text
Imports JalnoRen.SasControls
Imports EVDEREL

Imports JalnoRen.Business
Imports NortaNix.SU
Imports EVDEREL.EVDERELConvert
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELDates
<CLSCompliant(False)> _
Public Class frmPr403bASP
    '====================================================================================================
    '==       Class Level Constants, enums, structures, and Variables
    '====================================================================================================
#Region " Class Level Declarations "
    ''' <summary>
    ''' Lookup tables built by SetReferenceTables and bound as drop-down sources. The values the
    ''' generators write into rows must match their Code columns. dtStatusList also translates a
    ''' position title into a status code.
    ''' </summary>
    Dim dtStatusList As DataTable
    Dim dtPayrollFrequency As DataTable
    Dim dtMaritalStatus As DataTable
    Dim dtYN As DataTable
    Dim dtRecordType As DataTable
#End Region
    '====================================================================================================
    '==       Form Routines - sort of like Initialization
    '====================================================================================================
#Region " Form Routines "
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region
    '====================================================================================================
    '==       Employee Selection Grid Routines
    '====================================================================================================
#Region " Employee Selection Grid Routines "
    ''' <summary>
    ''' Registers the employee grid columns in display order. Keys made of plain strings such as
    ''' "Status", "PayrollFrequency", "NonResident" and "Enrolled" have no source field.
    ''' EmployeeReportGenerate writes them by exactly these names, so renaming a key here breaks
    ''' those writes.
    ''' </summary>
    Protected Overrides Sub SetEmployeeColumns()
        Try
            colEmployeeColumns.Add(Fields.TPERN_EMPLFIRSTNM_VC20.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 50))
            colEmployeeColumns.Add(Fields.TPERN_EMPLMIDLINIT_C1.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 50))
            colEmployeeColumns.Add(Fields.TPERN_EMPLLASTNM_VC25.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 50))
            colEmployeeColumns.Add(Fields.TPERN_SSN_VC11.ToString, New ReportColumns("SS Number", GetType(String), True, True, Nothing, 11))
            colEmployeeColumns.Add(Fields.TPERN_ADDRESS_VC100.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 100))
            colEmployeeColumns.Add(Fields.TPERN_ADDRCITY_VC25.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 25))
            colEmployeeColumns.Add(Fields.TPERN_ADDRSTATE_C2.ToString, New ReportColumns("State", GetType(String), True, True, Nothing, 2))
            colEmployeeColumns.Add(Fields.TPERN_ADDRZIP_C10.ToString, New ReportColumns("Zip", GetType(String), True, True, Nothing, 10))
            colEmployeeColumns.Add(Fields.TPERN_PHONENO_VC12.ToString, New ReportColumns("Phone", GetType(String), True, True, Nothing, 12))
            colEmployeeColumns.Add(Fields.TPERN_EMAILADDR_VC100.ToString, New ReportColumns("Email", GetType(String), True, True, Nothing, 100))
            colEmployeeColumns.Add(Fields.TPERN_BIRTHDATE_D8.ToString, New ReportColumns(GetType(Date)))
            colEmployeeColumns.Add(Fields.TPERN_HIREDATE_D8.ToString, New ReportColumns(GetType(Date)))
            colEmployeeColumns.Add(Fields.TPERN_EMPLBEGDT_D8.ToString, New ReportColumns(GetType(Date)))
            colEmployeeColumns.Add("Status", New ReportColumns("", GetType(String), True, True, Nothing, 2))
            colEmployeeColumns.Add("DivisionCode", New ReportColumns("", GetType(String), True, True, Nothing, 25))
            colEmployeeColumns.Add("PayrollFrequency", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add(Fields.TPERN_MARITALSTATS_VC15.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 15))
            colEmployeeColumns.Add("PartTime", New ReportColumns("", GetType(String), True, True, "", 1))
            colEmployeeColumns.Add("NonResident", New ReportColumns("", GetType(String), True, True, "", 1))
            colEmployeeColumns.Add("UnionMember", New ReportColumns("", GetType(String), True, True, "", 1))
            colEmployeeColumns.Add("Officer", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("Owner1", New ReportColumns("1% Owner", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("Owner5", New ReportColumns("5% Owner", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("HardshipBasis", New ReportColumns("", GetType(String), True, True, Nothing, 12))
            colEmployeeColumns.Add("YOSAdjustmentET", New ReportColumns("YOS Adjustment (ET)", GetType(String), True, True, Nothing, 2))
            colEmployeeColumns.Add("YOSAdjustmentHours", New ReportColumns("YOS Adjustment (Hours)", GetType(String), True, True, Nothing, 2))
            colEmployeeColumns.Add("Enrolled", New ReportColumns("", GetType(String), True, True, "Y", 1))
        Catch exError As Exception
            ' Errors are logged and swallowed, so a failure here leaves the collection partly
            ' filled rather than stopping the form.
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Gather up pay records and put into a datatable, which will be allocated to the grid.
    ''' </summary>
    ''' <returns>Boolean; true=report finished successfully</returns>
    Protected Overrides Function EmployeeReportGenerate() As Boolean
        ' The outer Finally clears the busy state on every exit, including the Return True and the
        ' logged-error path. After the inner Catch exits, the function reaches its end without a
        ' Return and yields the Boolean default, False.
        Try
            Dim dsReport As DataSet
            Dim dvEmplPers As DataView
            Dim dvPayHist As DataView
            Dim Row As DataRow
            Dim colList() As String
            Dim colField As String
            Try
                FormBusy(True, "Generating report...")
                ' The dataset returned here must hold the TPENSN and TDEDUCT_PR_HIST tables. The
                ' first supplies the rows that become the grid, and the second supplies the
                ' per-employee Personnel values.
                dsReport = CType(BusLayer, Payroll).Generate403b(dcMainDataControl, Nothing, tpEmployeeInformation.Tab.Key, PlanAdministrator)

                ' Position n in this array maps to column "Personnel" & (n+1). Personnel1 feeds
                ' DivisionCode, Personnel3 feeds PartTime, Personnel5 feeds UnionMember and
                ' Personnel6 feeds Enrolled. The blank entries make Personnel2 and Personnel4
                ' ignored.
                colList = New String() {"DivisionCode", "", "PartTime", "", "UnionMember", "Enrolled"}
                dvEmplPers = New DataView(dsReport.Tables(Tables.TPENSN.ToString))
                dvPayHist = New DataView(dsReport.Tables(Tables.TDEDUCT_PR_HIST.ToString))

                ' The loop below only ever sets PartTime and UnionMember to "Y". These defaults
                ' decide what every other row shows: blank when the setting field on the edit row
                ' is 0, and "N" otherwise. They are changed before the SetTableColumns call below
                ' receives the collection.
                If IntegerValue(dcMainDataControl.EditDataRow, Fields.TPERN_PARTTIME_I2.ToString) = 0 Then colEmployeeColumns("PartTime").DefaultValue = "" Else colEmployeeColumns("PartTime").DefaultValue = "N"
                If IntegerValue(dcMainDataControl.EditDataRow, Fields.TPERN_UNIONMMBR_I2.ToString) = 0 Then colEmployeeColumns("UnionMember").DefaultValue = "" Else colEmployeeColumns("UnionMember").DefaultValue = "N"

                SetTableColumns(dvEmplPers.Table, colEmployeeColumns)

                Dim dvStatus As New DataView
                dvStatus.Table = dtStatusList
                ' No sort is set on the view until after the loop, so editing rows cannot move
                ' them while they are addressed by index.
                For i As Integer = dvEmplPers.Count - 1 To 0 Step -1
                    Row = dvEmplPers.Item(i).Row

                    ' Only the first pay-history row that matches this employee number is read.
                    ' Further matches are ignored.
                    dvPayHist.RowFilter = Fields.TPENSN_EMPLNO_C10.ToString & " = " & FormatSQL(Row.Item(Fields.TPENSN_EMPLNO_C10.ToString).ToString)
                    If dvPayHist.Count > 0 Then
                        For col As Integer = 0 To 5
                            If colList(col) = "" Then Continue For
                            ' A null Personnel value leaves the target column as it was.
                            If dvPayHist.Item(0).Item("Personnel" & (col + 1).ToString) Is DBNull.Value Then Continue For
                            colField = StringValue(dvPayHist.Item(0).Row, "Personnel" & (col + 1).ToString)
                            Select Case colList(col)
                                Case "DivisionCode"
                                    ' Cut to 25 characters to match the width registered for
                                    ' DivisionCode.
                                    Row(colList(col)) = TruncateField(colField, 25)
                                Case "PartTime", "UnionMember"
                                    ' Values such as "1", "True" or "Yes" give "Y"; anything else
                                    ' leaves the default. StartsWith is case-sensitive, so "true"
                                    ' or "yes" do not match, while "1" does.
                                    If colField = "1" Or colField.StartsWith("T") Or colField.StartsWith("Y") Then Row(colList(col)) = "Y"
                                Case "Enrolled"
                                    ' Enrolled only moves to "N". A value such as "0", "False" or
                                    ' "No" triggers it; any other value, including "1" or blank,
                                    ' leaves the column as it was.
                                    If colField = "0" Or colField.StartsWith("F") Or colField.StartsWith("N") Then Row(colList(col)) = "N"
                            End Select
                        Next
                    End If

                    ' The stored value is compared with the enum member's name. Every other value,
                    ' including blank, yields "N", so this column is always Y or N.
                    Dim ResidentStatus As String = StringValue(Row, Fields.TPERN_POSNSTTS_N4.ToString)
                    If ResidentStatus = LookUpValues.ResidentStatuss.NonResident.ToString Then
                        Row("NonResident") = "Y"
                    Else
                        Row("NonResident") = "N"
                    End If

                    ' The position title is matched against status descriptions, e.g. a title of
                    ' "Retired" yields code "26". Descriptions in dtStatusList are distinct, so
                    ' the count is 0 or 1.
                    dvStatus.RowFilter = "Description=" & FormatSQL(Row.Item(Fields.TPERN_POSNTITLE_VC30.ToString).ToString)
                    If dvStatus.Count = 1 Then
                        Row("Status") = dvStatus.Item(0).Item("Code")
                    Else
                        ' The fallback applies only when no title matched and the row has no
                        ' status yet. Full-time rows get "01" (Active) and others "02" (Inactive);
                        ' a status already in the data is kept.
                        If Row.Item("Status") Is DBNull.Value Then
                            If BooleanValue(Row, Fields.TPERN_EMPLFULLPRT_I2.ToString) Then
                                Row("Status") = "01"
                            Else
                                Row("Status") = "02"
                            End If
                        End If
                    End If

                    ' Maps the number of pay periods onto dtPayrollFrequency codes. For example,
                    ' 12 gives "5" (Monthly), 24 gives "6" (Semi-Monthly) and 26 gives "7"
                    ' (Bi-Weekly). 52, any value above 30 and any negative value fall to "8"
                    ' (Weekly).
                    Select Case IntegerValue(Row, Fields.TPERN_PAYREPERIOD_I2.ToString)
                        Case 0, 1
                            Row("PayrollFrequency") = "1"
                        Case 2
                            Row("PayrollFrequency") = "2"
                        Case 3, 4
                            Row("PayrollFrequency") = "3"
                        Case 5, 6
                            Row("PayrollFrequency") = "4"
                        Case 7, 8, 9, 10, 11, 12
                            Row("PayrollFrequency") = "5"
                        Case 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                            Row("PayrollFrequency") = "6"
                        Case 25, 26, 27, 28, 29, 30
                            Row("PayrollFrequency") = "7"
                        Case Else
                            Row("PayrollFrequency") = "8"
                    End Select

                    ' Expands the one-letter codes into the words dtMaritalStatus holds as its
                    ' only column. Any other value, including blank or a word already spelled out,
                    ' becomes "Unspecified".
                    Select Case Row.Item(Fields.TPERN_MARITALSTATS_VC15.ToString).ToString
                        Case "S"
                            Row(Fields.TPERN_MARITALSTATS_VC15.ToString) = "Single"
                        Case "M"
                            Row(Fields.TPERN_MARITALSTATS_VC15.ToString) = "Married"
                        Case Else
                            Row(Fields.TPERN_MARITALSTATS_VC15.ToString) = "Unspecified"
                    End Select
                    ' Trim removes the joining space when the second address line is empty.
                    Row("Address") = (Row.Item(Fields.TPERN_ADDRLINE1_VC100.ToString).ToString & " " & Row.Item(Fields.TPERN_ADDRLINE2_VC100.ToString).ToString).Trim

                    ' These widths match those registered in SetEmployeeColumns: 11, 10 and 12.
                    Row(Fields.TPERN_SSN_VC11.ToString) = TruncateField(Row(Fields.TPERN_SSN_VC11.ToString), 11)
                    Row(Fields.TPERN_ADDRZIP_C10.ToString) = TruncateField(Row(Fields.TPERN_ADDRZIP_C10.ToString), 10)
                    Row(Fields.TPERN_PHONENO_VC12.ToString) = TruncateField(Row(Fields.TPERN_PHONENO_VC12.ToString), 12)

                    Row(Fields.TPERN_BIRTHDATE_D8.ToString) = DateConvert(Row, Fields.TPERN_BIRTHDATE_D8.ToString)
                    Row(Fields.TPERN_HIREDATE_D8.ToString) = DateConvert(Row, Fields.TPERN_HIREDATE_D8.ToString)
                    ' The begin date is kept, converted, only when it is present and DateCompare
                    ' against the hire date returns zero or more; otherwise it is cleared. The
                    ' hire date compared here has already been converted two lines above, so these
                    ' steps must stay in this order.
                    If Not Row(Fields.TPERN_EMPLBEGDT_D8.ToString) Is DBNull.Value AndAlso _
                        DateCompare(Row(Fields.TPERN_EMPLBEGDT_D8.ToString), Row(Fields.TPERN_HIREDATE_D8.ToString)) >= 0 Then _
                    Row(Fields.TPERN_EMPLBEGDT_D8.ToString) = DateConvert(Row, Fields.TPERN_EMPLBEGDT_D8.ToString) _
                    Else Row(Fields.TPERN_EMPLBEGDT_D8.ToString) = DBNull.Value

                    ' The Text2 setting on the edit row picks which email field fills the export
                    ' column. A blank setting empties it, and any unlisted value leaves the column
                    ' as loaded.
                    Select Case dcMainDataControl.EditDataRow.Item("Text2").ToString
                        Case ""
                            Row(Fields.TPERN_EMAILADDR_VC100.ToString) = ""
                        Case "Personal"
                            Row(Fields.TPERN_EMAILADDR_VC100.ToString) = Row(Fields.TPERN_EMPLEMAIL_VC100.ToString)
                        Case "Business"
                            Row(Fields.TPERN_EMAILADDR_VC100.ToString) = Row(Fields.TPERN_EMPLBUSIEML_VC100.ToString)
                        Case "Other"
                            Row(Fields.TPERN_EMAILADDR_VC100.ToString) = Row(Fields.TPERN_EMPLOTREML_VC100.ToString)
                    End Select

                Next
                grdEmployees.DataView = dvEmplPers
                ' The sort is set only after all rows are edited, for the reason given at the
                ' loop.
                dvEmplPers.Sort = Fields.TPERN_EMPLNO_C10.ToString
                grdEmployees.ColumnFormat()
                ResetGridColumns(grdEmployees, colEmployeeColumns, ResetGridColumnsOption.Display)
                ' Each drop-down binds a lookup table's Code column. Its values must match what
                ' the loop wrote, e.g. "Married" or "01", or the cell will not match a list entry.
                grdEmployees.DropDownList(0, "Status", "Code", "", "", "", "Status", EditTypes.None, 10, True, dtStatusList.DefaultView, False, "")
                grdEmployees.DropDownList(0, Fields.TPERN_MARITALSTATS_VC15.ToString, "Code", "", "", "", "Marital Status", EditTypes.None, 11, True, dtMaritalStatus.DefaultView, False, "")
                grdEmployees.DropDownList(0, "PayrollFrequency", "Code", "", "", "", "Payroll Frequency", EditTypes.None, 1, True, dtPayrollFrequency.DefaultView, False, "")
                grdEmployees.DropDownList(0, "PartTime", "Code", "", "", "", "Part Time", EditTypes.None, 1, False, dtYN.DefaultView, False, "")
                grdEmployees.DropDownList(0, "NonResident", "Code", "", "", "", "Non Resident", EditTypes.None, 1, False, dtYN.DefaultView, False, "")
                grdEmployees.DropDownList(0, "UnionMember", "Code", "", "", "", "Union Member", EditTypes.None, 1, False, dtYN.DefaultView, False, "")
                grdEmployees.DropDownList(0, "Officer", "Code", "", "", "", "Officer", EditTypes.None, 1, False, dtYN.DefaultView, False, "")
                grdEmployees.DropDownList(0, "Owner1", "Code", "", "", "", "1% Owner", EditTypes.None, 1, False, dtYN.DefaultView, False, "")
                grdEmployees.DropDownList(0, "Owner5", "Code", "", "", "", "5% Owner", EditTypes.None, 1, False, dtYN.DefaultView, False, "")
                grdEmployees.DropDownList(0, "Enrolled", "Code", "", "", "", "Enrolled", EditTypes.None, 1, True, dtYN.DefaultView, False, "")

                Return True
            Catch exError As Exception
                LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
                Exit Try
            End Try
        Finally
            FormBusy(False, "")
        End Try
    End Function
#End Region


    '====================================================================================================
    '==       Deduction Detail Report Grid Routines
    '====================================================================================================
#Region " Deduction Detail Report Grid Routines "
    ''' <summary>
    ''' Defines the contribution grid columns. RecordType, SourceID and Amount are the keys that
    ''' ContributionReportAccumulate matches and sums on, together with the SSN.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        Try
            colContributionColumns.Add("RecordType", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colContributionColumns.Add(Fields.TPERN_SSN_VC11.ToString, New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 11))
            colContributionColumns.Add(Fields.TPERN_EMPLLASTNM_VC25.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 0))
            colContributionColumns.Add(Fields.TPERN_EMPLFIRSTNM_VC20.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 0))
            colContributionColumns.Add("SourceID", New ReportColumns(GetType(String)))
            colContributionColumns.Add("Amount", New ReportColumns("", GetType(Decimal), True, True, 0, 0))
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Appends one report row. Zero amounts are dropped first, so the grid never holds a
    ''' zero-amount line.
    ''' </summary>
    Private Sub ContributionReportAddRow(ByVal dtReport As DataTable, ByVal RecordType As String, ByVal SSN As String, _
                                        ByVal LastName As String, ByVal FirstName As String, _
                                        ByVal SourceID As String, ByVal Amount As Decimal)
        Try
            If Amount = 0 Then Exit Sub
            Dim Row As DataRow
            Row = dtReport.NewRow
            Row("RecordType") = RecordType
            Row(Fields.TPERN_SSN_VC11.ToString) = SSN
            Row(Fields.TPERN_EMPLLASTNM_VC25.ToString) = LastName
            Row(Fields.TPERN_EMPLFIRSTNM_VC20.ToString) = FirstName
            Row("SourceID") = SourceID
            Row("Amount") = Amount
            dtReport.Rows.Add(Row)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Merges an amount into an existing row with the same record type, SSN and source, or adds a
    ''' new row when none exists. Example: two payroll rows each giving 100 to source "1" for one
    ''' SSN end as a single row of 200. The filter stays on the view afterwards, so callers must
    ''' clear it before showing all rows.
    ''' </summary>
    Private Sub ContributionReportAccumulate(ByVal dvReport As DataView, ByVal RecordType As String, ByVal SSN As String, _
                                        ByVal LastName As String, ByVal FirstName As String, _
                                        ByVal SourceID As String, ByVal Amount As Decimal)
        Try
            ' Returning before the filter is set means a zero amount neither creates a row nor
            ' touches an existing one.
            If Amount = 0 Then Exit Sub
            dvReport.RowFilter = "RecordType=" & FormatSQL(RecordType) & " And FederalID=" & FormatSQL(SSN) & " And SourceID=" & FormatSQL(SourceID)
            If dvReport.Count = 0 Then
                ContributionReportAddRow(dvReport.Table, RecordType, SSN, LastName, FirstName, SourceID, Amount)
            Else
                dvReport.Item(0)("Amount") = DecimalValue(dvReport.Item(0).Row, "Amount") + Amount
            End If

        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Pull report together
    ''' </summary>
    ''' <returns>Boolean: true: report successful</returns>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
        Try
            Dim dtReport As DataTable
            Dim dvReport As DataView
            Dim Amount1 As Decimal
            Dim Amount2 As Decimal

            dtReport = New DataTable("ContributionReport")
            SetTableColumns(dtReport, colContributionColumns)
            dvReport = New DataView()
            dvReport.Table = dtReport

            ' Relations are added only when the dataset has none. Calling this twice on the same
            ' dataset therefore does not try to re-add relations under the same names. Passing
            ' False for createConstraints adds no unique or foreign-key constraints, so duplicate
            ' parent keys or orphan child rows do not throw.
            If ds.Relations.Count = 0 Then
                ds.Relations.Add( _
                    Fields.TPENSN_CUR_YTD_LIABILITY_D8_7.ToString, _
                    ds.Tables(Tables.TPENSN.ToString).Columns(Fields.TPENSN_EMPLNO_C10.ToString), _
                    ds.Tables(Fields.TPENSN_CUR_YTD_LIABILITY_D8_7.ToString).Columns(Fields.TPENSN_EMPLNO_C10.ToString), False)
                ds.Relations.Add( _
                    Tables.TPERSUPP.ToString, _
                    ds.Tables(Tables.TPENSN.ToString).Columns(Fields.TPENSN_EMPLNO_C10.ToString), _
                    ds.Tables(Tables.TPERSUPP.ToString).Columns(Fields.TPENSN_EMPLNO_C10.ToString), False)
                ds.Relations.Add( _
                    Tables.TPAYROLL.ToString, _
                    ds.Tables(Tables.TPENSN.ToString).Columns(Fields.TPENSN_EMPLNO_C10.ToString), _
                    ds.Tables(Tables.TPAYROLL.ToString).Columns(Fields.TPENSN_EMPLNO_C10.ToString), False)
            End If

            For Each rowPer As DataRow In ds.Tables(Tables.TPENSN.ToString).Rows
                Dim SSN As String = rowPer.Item(Fields.TPERN_SSN_VC11.ToString).ToString
                Dim FirstName As String = rowPer.Item(Fields.TPERN_EMPLFIRSTNM_VC20.ToString).ToString
                Dim LastName As String = rowPer.Item(Fields.TPERN_EMPLLASTNM_VC25.ToString).ToString
                ' Each non-zero child row becomes its own record type "4" (Hours) row, without
                ' merging.
                For Each rowPHist As DataRow In rowPer.GetChildRows(Fields.TPENSN_CUR_YTD_LIABILITY_D8_7.ToString)
                    ContributionReportAddRow(dtReport, "4", SSN, LastName, FirstName, "", DecimalValue(rowPHist, Fields.TPENSN_CUR_YTD_LIABILITY_D8_7.ToString))
                Next
                ' Supplementary rows become unmerged record type "3" (Earnings) rows.
                For Each rowSupp As DataRow In rowPer.GetChildRows(Tables.TPERSUPP.ToString)
                    ContributionReportAddRow(dtReport, "3", SSN, LastName, FirstName, "", DecimalValue(rowSupp, Fields.TPERSUPP_STATUS_I2_3.ToString))
                Next
                ' Payroll rows are merged per SSN and source. When DeductionShareAmount returns
                ' True, Amount1 goes to source "1" or "2" and Amount2 to source "3". Both calls
                ' therefore add into the same source "3" row.
                For Each rowBenHist As DataRow In rowPer.GetChildRows(Tables.TPAYROLL.ToString)
                    If DeductionShareAmount(rowBenHist, Fields.TPAYROLL_ANNLSLRYP_D8_7, Amount1, Amount2) Then
                        ContributionReportAccumulate(dvReport, "1", SSN, LastName, FirstName, "1", Amount1)
                        ContributionReportAccumulate(dvReport, "1", SSN, LastName, FirstName, "3", Amount2)
                    End If
                    If DeductionShareAmount(rowBenHist, Fields.TPAYROLL_PAY_GROSS_D8_7, Amount1, Amount2) Then
                        ContributionReportAccumulate(dvReport, "1", SSN, LastName, FirstName, "2", Amount1)
                        ContributionReportAccumulate(dvReport, "1", SSN, LastName, FirstName, "3", Amount2)
                    End If
                    ' Loan amounts combine both shares into one record type "2" row per memo
                    ' value. A blank memo is grouped under "*missing*", so unlabeled loans still
                    ' sum together.
                    If DeductionShareAmount(rowBenHist, Fields.TPAYROLL_COMM_CONTRCT_D8_7, Amount1, Amount2) Then
                        Dim LoanSource As String = StringValue(rowBenHist, Fields.TPAYROLL_MEMO_VC25.ToString)
                        If LoanSource = "" Then LoanSource = "*missing*"
                        ContributionReportAccumulate(dvReport, "2", SSN, LastName, FirstName, LoanSource, Amount1 + Amount2)
                    End If
                Next
            Next
            ' Marks all built rows as unchanged before the view is handed to the grid.
            dtReport.AcceptChanges()
            ' Clears the filter that the last accumulate call left on the view; otherwise the grid
            ' would show only that one row.
            dvReport.RowFilter = ""
            dvReport.Sort = "LastName,FirstName,RecordType,SourceID"

            grdContributions.DataView = dvReport
            grdContributions.ColumnFormat()
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
            ' Codes 1 to 4 written above display through dtRecordType as Contribution, Loan
            ' Payment, Earnings and Hours.
            grdContributions.DropDownList(0, "RecordType", "Code", "", "", "", "Record Type", EditTypes.None, 1, True, Me.dtRecordType.DefaultView, False, "")

            Return True
        Catch exError As Exception
            ' The logged-error path reaches the end of the function without a Return and so yields
            ' False.
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Nothing is written if the dialog is cancelled. This method has no local error handler, so an
    ''' exception from ExportReport reaches the caller.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        With Me.dlgReportToDisk
            .DefaultExt = "xls"
            .Filter = "Spreadsheet|*.xls|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bContributionReport.xls"
            If .ShowDialog() = DialogResult.OK Then
                ' Besides the grid, columns and file name, the only difference from the employee
                ' export is the final argument, a double-quote character here and an empty string
                ' there.
                ExportReport(grdContributions, colContributionColumns, dlgReportToDisk.FileName, ",", "", "", "MM/dd/yyyy", "#######0.00", "######0", "", """")

            End If
        End With
    End Sub
    ''' <summary>
    ''' Works like ContributionReportToDisk with the employee grid and its columns. It likewise
    ''' lacks a local handler.
    ''' </summary>
    Protected Overrides Sub EmployeeReportToDisk()
        With Me.dlgReportToDisk
            .DefaultExt = "xls"
            .Filter = "Spreadsheet|*.xls|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bEmployeeReport.xls"
            If .ShowDialog() = DialogResult.OK Then
                ExportReport(grdEmployees, colEmployeeColumns, dlgReportToDisk.FileName, ",", "", "", "MM/dd/yyyy", "#######0.00", "######0", "", "")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Builds the in-memory lookup tables that both generators use and that their drop-downs bind.
    ''' It must run before either generator: EmployeeReportGenerate reads dtStatusList for its title
    ''' lookup, and both read these tables for drop-downs.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try
            dtStatusList = New DataTable("StatusList")
            dtStatusList.Columns.Add(New DataColumn("Code", GetType(String)))
            dtStatusList.Columns.Add(New DataColumn("Description", GetType(String)))
            ' The employee fallback only produces "01" or "02". The other codes come from a
            ' position title matching their description.
            dtStatusList.Rows.Add(New Object() {"01", "Active"})
            dtStatusList.Rows.Add(New Object() {"02", "Inactive"})
            dtStatusList.Rows.Add(New Object() {"25", "Terminated"})
            dtStatusList.Rows.Add(New Object() {"26", "Retired"})
            dtStatusList.Rows.Add(New Object() {"27", "Disabled"})
            dtStatusList.Rows.Add(New Object() {"28", "Deceased"})
            dtStatusList.AcceptChanges()

            dtPayrollFrequency = New DataTable("PayrollFrequency")
            dtPayrollFrequency.Columns.Add(New DataColumn("Code", GetType(String)))
            dtPayrollFrequency.Columns.Add(New DataColumn("Description", GetType(String)))
            dtPayrollFrequency.Rows.Add(New Object() {"1", "Annual"})
            dtPayrollFrequency.Rows.Add(New Object() {"2", "Semi-Annual"})
            dtPayrollFrequency.Rows.Add(New Object() {"3", "Quarterly"})
            dtPayrollFrequency.Rows.Add(New Object() {"4", "Bi-Monthly"})
            dtPayrollFrequency.Rows.Add(New Object() {"5", "Monthly"})
            dtPayrollFrequency.Rows.Add(New Object() {"6", "Semi-Monthly"})
            dtPayrollFrequency.Rows.Add(New Object() {"7", "Bi-Weekly"})
            dtPayrollFrequency.Rows.Add(New Object() {"8", "Weekly"})
            dtPayrollFrequency.AcceptChanges()

            ' This table holds only a Code column whose values are full words. That is why
            ' EmployeeReportGenerate expands S and M before binding.
            dtMaritalStatus = New DataTable("MaritalStatus")
            dtMaritalStatus.Columns.Add(New DataColumn("Code", GetType(String)))
            dtMaritalStatus.Rows.Add(New Object() {"Married"})
            dtMaritalStatus.Rows.Add(New Object() {"Single"})
            dtMaritalStatus.Rows.Add(New Object() {"Unspecified"})
            dtMaritalStatus.AcceptChanges()

            ' Shared by all seven Y/N drop-downs in the employee grid.
            dtYN = New DataTable("YN")
            dtYN.Columns.Add(New DataColumn("Code", GetType(String)))
            dtYN.Rows.Add(New Object() {"N"})
            dtYN.Rows.Add(New Object() {"Y"})
            dtYN.AcceptChanges()

            dtRecordType = New DataTable("RecordType")
            dtRecordType.Columns.Add(New DataColumn("Code", GetType(String)))
            dtRecordType.Columns.Add(New DataColumn("Description", GetType(String)))
            dtRecordType.Rows.Add(New Object() {"1", "Contribution"})
            dtRecordType.Rows.Add(New Object() {"2", "Loan Payment"})
            dtRecordType.Rows.Add(New Object() {"3", "Earnings"})
            dtRecordType.Rows.Add(New Object() {"4", "Hours"})
            dtRecordType.AcceptChanges()

            SetEmail(txtEmail)

        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region


End Class
