' Builds two 403b plan-administrator reports by overriding hooks of frmPr403b: a per-employee
' contribution summary and a participant data listing. Each report is shown in its grid and can
' then be exported to a delimited text file. SetReferenceTables fills the four code tables held in
' the fields below. The participant report reads those tables for validation views and grid
' drop-downs, so they must exist before it runs. The column sets declared by the Set...Columns
' methods shape the report tables and also drive grid display and export. Under Option Compare
' Text, every string "=" and Select Case comparison in this class ignores case.
Option Compare Text

Imports JalnoRen.Business
Imports JalnoRen.SasControls

Imports SU = NortaNix.SU

Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELDates


<System.CLSCompliant(False)> _
Public Class frmPr403bADMinSolutions
  Inherits frmPr403b

  ''' <summary>
  ''' Code lookup tables filled by SetReferenceTables; each has Code and Description columns, and
  ''' dtSubType also has a Status column.
  ''' </summary>
  Private dtStatus As DataTable
  Private dtSubType As DataTable
  Private dtMaritalStatus As DataTable
  Private dtGenderID As DataTable

#Region "Contribution Report"

  ''' <summary>
  ''' Declares the contribution report's columns in order; the three decimal amount columns are not
  ''' read from the data set but summed in ContributionReportGenerate, which also sets their
  ''' visibility from the check boxes.
  ''' </summary>
  Protected Overrides Sub SetContributionColumns()
    'Overridden
    Try
      colContributionColumns.Add(SU.Fields.SocSecNum.ToString, _
                                 New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 9))
      colContributionColumns.Add(SU.Fields.NameFirst.ToString, _
                                 New ReportColumns("", GetType(String), True, True, Nothing, 20))
      colContributionColumns.Add(SU.Fields.NameLast.ToString, _
                                 New ReportColumns("", GetType(String), True, True, Nothing, 20))
      colContributionColumns.Add("Pretax403bAmount", _
                                 New ReportColumns(GetType(Decimal), 0))
      colContributionColumns.Add("Roth403bAmount", _
                                 New ReportColumns(GetType(Decimal), 0))
      colContributionColumns.Add("EmployerMatch403bAmount", _
                                 New ReportColumns(GetType(Decimal), 0))

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Turns the employee table of ds into the contribution grid: employees with no deduction rows
  ''' are dropped, and the rest get pretax, Roth and employer-match totals summed from their
  ''' deductions. Returns True on success; on any exception it logs and falls through to the
  ''' Function's default value of False.
  ''' </summary>
  Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
    'Overridden
    Try
      Dim dvContributions As DataView = New DataView(ds.Tables(SU.Tables.tlbPREmpl.ToString))
      Dim dvDeducts As DataView = New DataView(ds.Tables(SU.Tables.tlbPRDeduction.ToString))
      Dim decPretax As Decimal
      Dim decMatch As Decimal
      Dim drG As DataRow

      ' Applies the contribution column set to the employee table before the loop writes the
      ' amount columns into these same rows.
      SetTableColumns(dvContributions.Table, colContributionColumns)

      ' Walks backwards because a deleted row leaves the view; going forward, the row after a
      ' deleted one would slide into index i and be skipped.
      For i As Integer = dvContributions.Count - 1 To 0 Step -1
        drG = dvContributions.Item(i).Row

        ' One view over the deduction table is reused, narrowed each time to the rows carrying
        ' this employee's key.
        dvDeducts.RowFilter = SU.Fields.EmplNumKey.ToString & " = " & _
          drG.Item(SU.Fields.EmplNumKey.ToString).ToString

        If dvDeducts.Count = 0 Then
          dvContributions.Item(i).Row.Delete()
        Else
          ' Keeps only digits and at most nine of them, so "123-45-6789" becomes "123456789".
          drG.Item(SU.Fields.SocSecNum.ToString) = TruncateField _
                  (System.Text.RegularExpressions.Regex.Replace _
                      (StringValue(drG, SU.Fields.SocSecNum.ToString), "[^0-9]", ""), 9)

          ' All of an employee's deduction rows are summed into one line; decPretax and decMatch
          ' are overwritten by each call and only added when that call returns True.
          For Each drvD As DataRowView In dvDeducts
            'Pretax
            If DeductionShareAmount(drvD.Row, SU.Fields.AmtEmplPreTax, decPretax, decMatch) Then
              drG.Item("Pretax403bAmount") = DecimalValue(drG.Item("Pretax403bAmount")) + decPretax
              drG.Item("EmployerMatch403bAmount") = DecimalValue(drG.Item("EmployerMatch403bAmount")) + decMatch
            End If

            'Roth
            If DeductionShareAmount(drvD.Row, SU.Fields.AmtEmplRoth401k, decPretax, decMatch) Then
              ' The employee share of the Roth amount goes to the Roth column, while its employer
              ' share joins the same match total as the pretax employer share, so the match column
              ' covers both sources.
              drG.Item("Roth403bAmount") = DecimalValue(drG.Item("Roth403bAmount")) + decPretax
              drG.Item("EmployerMatch403bAmount") = DecimalValue(drG.Item("EmployerMatch403bAmount")) + decMatch
            End If

          Next
        End If
      Next

      ' Commits the deletions, which removes those rows from the table, and marks the summed
      ' values unchanged before the grid is bound.
      dvContributions.Table.AcceptChanges()
      dvContributions.Sort = SU.Fields.NameLast.ToString & "," & SU.Fields.NameFirst.ToString
      grdContributions.DataView = dvContributions
      grdContributions.ColumnFormat()

      ' Each check box decides both whether its amount column shows and whether it is reported;
      ' for example, clearing chkRoth hides and omits Roth403bAmount. ResetGridColumns then
      ' applies the flags to the grid.
      colContributionColumns.Item("Pretax403bAmount").ColumnVisible = chkPretax.Checked
      colContributionColumns.Item("Pretax403bAmount").ColumnReported = chkPretax.Checked
      colContributionColumns.Item("Roth403bAmount").ColumnVisible = chkRoth.Checked
      colContributionColumns.Item("Roth403bAmount").ColumnReported = chkRoth.Checked
      colContributionColumns.Item("EmployerMatch403bAmount").ColumnVisible = chkEmployer.Checked
      colContributionColumns.Item("EmployerMatch403bAmount").ColumnReported = chkEmployer.Checked
      ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
      
      Return True

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Function

#End Region

#Region "Employee Report"

  ''' <summary>
  ''' Declares the participant columns. EmploymentStatus, EmploymentSubType and EmploymentStatusDate
  ''' are derived in EmployeeReportNewRow rather than copied, and EmailField is filled from
  ''' whichever email the Text2 setting picks.
  ''' </summary>
  Protected Overrides Sub SetEmployeeColumns()
    'Overridden
    Try
      colEmployeeColumns.Add(SU.Fields.SocSecNum.ToString, _
                             New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 9))
      colEmployeeColumns.Add(SU.Fields.EmplNumInternal.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 20))
      colEmployeeColumns.Add(SU.Fields.NameFirst.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 20))
      colEmployeeColumns.Add(SU.Fields.NameLast.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 20))
      colEmployeeColumns.Add(SU.Fields.AddrLine1.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 35))
      colEmployeeColumns.Add(SU.Fields.AddrLine2.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 35))
      colEmployeeColumns.Add(SU.Fields.AddrCity.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 20))
      colEmployeeColumns.Add(SU.Fields.AddrState.ToString, _
                             New ReportColumns("State", GetType(String), True, True, Nothing, 2))
      colEmployeeColumns.Add(SU.Fields.AddrZip5.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 9))
      ' Vendor name and account number are copied from each deduction row in
      ' EmployeeReportGenerate, not from the employee row.
      colEmployeeColumns.Add(SU.Fields.VendorName.ToString, _
                             New ReportColumns("Vendor Name", GetType(String), True, True, Nothing, 50))
      colEmployeeColumns.Add(SU.Fields.EmplAcctNum.ToString, _
                             New ReportColumns("Account Number", GetType(String), True, True, Nothing, 0))

      colEmployeeColumns.Add("Pretax403bAmount", _
                             New ReportColumns(GetType(Decimal), 0))
      colEmployeeColumns.Add("Roth403bAmount", _
                             New ReportColumns(GetType(Decimal), 0))
      colEmployeeColumns.Add("EmployerMatch403bAmount", _
                             New ReportColumns(GetType(Decimal), 0))

      colEmployeeColumns.Add(SU.Fields.HireDate.ToString, _
                             New ReportColumns(GetType(Date)))
      colEmployeeColumns.Add("EmploymentStatus", _
                             New ReportColumns("", GetType(String), True, True, Nothing, 1))

      colEmployeeColumns.Add("EmploymentSubType", _
                             New ReportColumns("", GetType(String), True, True, Nothing, 1))

      colEmployeeColumns.Add("EmploymentStatusDate", _
                             New ReportColumns(GetType(Date)))

      colEmployeeColumns.Add(SU.Fields.DateBirth.ToString, _
                             New ReportColumns(GetType(Date)))
      colEmployeeColumns.Add(SU.Fields.MaritalStatus.ToString, _
                             New ReportColumns(GetType(String)))
      colEmployeeColumns.Add(SU.Fields.Gender.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 1))
      colEmployeeColumns.Add(SU.Fields.PhoneNum1.ToString, _
                 New ReportColumns("Phone Number", GetType(String), True, True, Nothing, 15))
      colEmployeeColumns.Add(SU.Fields.EmailField.ToString, _
                             New ReportColumns("", GetType(String), True, True, Nothing, 50))

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Builds one participant row and adds it to dtReport last. If any step throws, the error is
  ''' logged and rethrown, so the row is not added to the table.
  ''' </summary>
  Private Function EmployeeReportNewRow(ByVal dtReport As DataTable, ByVal drEmployee As DataRow, _
                                        ByVal dvCustomFields As DataView, _
                                        ByVal sPersonnel() As String, _
                                        ByVal dvValidateStatus As DataView, _
                                        ByVal dvValidateSubType As DataView) As DataRow
    Dim drUnderlying As DataRow = dtReport.NewRow()
    Dim sStatus As String
    Dim i As Integer
    Dim sPersVal As String

    Try
      drUnderlying.Item(SU.Fields.SocSecNum.ToString) = TruncateField _
              (System.Text.RegularExpressions.Regex.Replace _
                  (StringValue(drEmployee, SU.Fields.SocSecNum.ToString), "[^0-9]", ""), 9)
      drUnderlying.Item(SU.Fields.EmplNumInternal.ToString) = _
                                          drEmployee.Item(SU.Fields.EmplNumInternal.ToString)
      drUnderlying.Item(SU.Fields.NameLast.ToString) = TruncateField _
                                          (drEmployee.Item(SU.Fields.NameLast.ToString), 20)
      drUnderlying.Item(SU.Fields.NameFirst.ToString) = TruncateField _
                                          (drEmployee.Item(SU.Fields.NameFirst.ToString), 20)
      drUnderlying.Item(SU.Fields.AddrLine1.ToString) = _
                                          drEmployee.Item(SU.Fields.AddrLine1.ToString)
      drUnderlying.Item(SU.Fields.AddrLine2.ToString) = _
                                          drEmployee.Item(SU.Fields.AddrLine2.ToString)
      drUnderlying.Item(SU.Fields.AddrCity.ToString) = TruncateField _
                                          (drEmployee.Item(SU.Fields.AddrCity.ToString), 20)
      drUnderlying.Item(SU.Fields.AddrState.ToString) = TruncateField _
                                          (drEmployee.Item(SU.Fields.AddrState.ToString), 2)
      ' Same digits-only rule as the SSN, keeping up to nine digits so that a ZIP+4 such as
      ' "12345-6789" becomes "123456789".
      drUnderlying.Item(SU.Fields.AddrZip5.ToString) = TruncateField _
              (System.Text.RegularExpressions.Regex.Replace _
                  (StringValue(drEmployee, SU.Fields.AddrZip5.ToString), "[^0-9]", ""), 9)
      drUnderlying.Item(SU.Fields.HireDate.ToString) = DateConvert(drEmployee, SU.Fields.HireDate.ToString)
      drUnderlying.Item(SU.Fields.DateBirth.ToString) = DateConvert(drEmployee, SU.Fields.DateBirth.ToString)
      drUnderlying.Item(SU.Fields.MaritalStatus.ToString) = drEmployee.Item(SU.Fields.MaritalStatus.ToString)
      drUnderlying.Item(SU.Fields.Gender.ToString) = drEmployee.Item(SU.Fields.Gender.ToString)
      drUnderlying.Item(SU.Fields.PhoneNum1.ToString) = _
                TruncateField(drEmployee.Item(SU.Fields.PhoneNum1.ToString), 15)

      ' Picks which of the employee's three email fields to export from the Text2 value of the
      ' main data control's edit row; matching ignores case, and any other value leaves EmailField
      ' empty.
      Select Case dcMainDataControl.EditDataRow.Item("Text2").ToString
        Case "Business"
          drUnderlying.Item(SU.Fields.EmailField.ToString) = _
                drEmployee.Item(SU.Fields.EmplEmailBus.ToString)
        Case "Personal"
          drUnderlying.Item(SU.Fields.EmailField.ToString) = _
                drEmployee.Item(SU.Fields.EmplEmailPers.ToString)
        Case "Other"
          drUnderlying.Item(SU.Fields.EmailField.ToString) = _
                drEmployee.Item(SU.Fields.EmplEmailOther.ToString)
      End Select

      ' ValidateReference checks the raw status against the status code view; an empty result
      ' leaves both EmploymentStatus and EmploymentSubType unset.
      sStatus = ValidateReference(StringValue(drEmployee, SU.Fields.EmplStatus.ToString), dvValidateStatus)
      If sStatus <> "" Then
        drUnderlying.Item("EmploymentStatus") = sStatus
        ' For hired employees the sub-type is derived: "O" (Original) when there is no earliest
        ' hire date or it equals HireDate, otherwise "R" (Rehired). An earlier hire date that
        ' differs from HireDate therefore gives "R".
        If sStatus = "H" Then
          If drEmployee.Item("HireDateEarliest") Is DBNull.Value OrElse _
              DateCompare(drEmployee.Item("HireDateEarliest"), drEmployee.Item(SU.Fields.HireDate.ToString)) = 0 Then
            drUnderlying.Item("EmploymentSubType") = "O"
          Else
            drUnderlying.Item("EmploymentSubType") = "R"
          End If
        End If
      End If

      ' The custom-field view is shared across calls, so its filter is reset to this employee on
      ' every call; only the first matching row is read.
      dvCustomFields.RowFilter = SU.Fields.EmplNumKey.ToString & " = " & _
        drEmployee.Item(SU.Fields.EmplNumKey.ToString).ToString

      If dvCustomFields.Count > 0 Then
        ' Columns Personnel1 and Personnel2 feed sPersonnel(0) and sPersonnel(1), which are
        ' EmploymentSubType and EmploymentStatusDate as the caller passes them; a null cell skips
        ' that field.
        For i = 0 To 1
          If dvCustomFields.Item(0).Item("Personnel" & (i + 1).ToString) Is DBNull.Value Then
            Continue For
          End If
          sPersVal = StringValue(dvCustomFields.Item(0).Row, "Personnel" & (i + 1).ToString)
          Select Case sPersonnel(i)
            Case "EmploymentSubType"
              ' Runs after the hire-date rule above, so anything it writes to EmploymentSubType
              ' replaces the O/R value.
              PersonnelField(dvValidateSubType, sPersVal, drUnderlying, sPersonnel(i))
            Case "EmploymentStatusDate"
              drUnderlying.Item(sPersonnel(i)) = _
                dvCustomFields.Item(0).Item("Personnel" & (i + 1).ToString)
          End Select
        Next
      End If

      dtReport.Rows.Add(drUnderlying)

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
      ' The caller has no inner handler, so this rethrow aborts the whole report through its outer
      ' Catch instead of continuing with a partial row set.
      Throw
    End Try
    Return drUnderlying
  End Function

  ''' <summary>
  ''' Fetches the 403b data set for the employee tab, builds one report row per employee per
  ''' deduction row, and binds the result to grdEmployees with code drop-downs. Any exception,
  ''' including one rethrown by EmployeeReportNewRow, is logged and makes the function return False.
  ''' Finally always clears the busy state.
  ''' </summary>
  Protected Overrides Function EmployeeReportGenerate() As Boolean
    Try
      FormBusy(True, "Generating report...")

      Dim ds As DataSet = CType(BusLayer, Payroll).Generate403b(dcMainDataControl, Nothing, tpEmployeeInformation.Tab.Key, PlanAdministrator)

      ' The order must match the Personnel1 and Personnel2 columns read in EmployeeReportNewRow.
      Dim sPersonnel() As String = {"EmploymentSubType", "EmploymentStatusDate"}
      Dim dvEmployees As DataView = New DataView(ds.Tables(SU.Tables.tlbPREmpl.ToString))
      ' dvEmployeeBankAccounts views the tlbPRDeduction table and supplies vendor, account and
      ' amounts. dvDeducts views tlbPREmplBankAcct and is passed as the custom-field view from
      ' which the Personnel columns are read.
      Dim dvEmployeeBankAccounts As DataView = New DataView(ds.Tables(SU.Tables.tlbPRDeduction.ToString))
      Dim dvDeducts As DataView = New DataView(ds.Tables(SU.Tables.tlbPREmplBankAcct.ToString))
      Dim dtReport As DataTable = New DataTable
      Dim drW As DataRow
      Dim dvValidateStatus As DataView
      Dim dvValidateSubType As DataView
      Dim dvValidateMaritalStatus As DataView
      Dim bAnyDeductionsReported As Boolean

      SetTableColumns(dtReport, colEmployeeColumns)

      ' These views are built from the fields filled by SetReferenceTables, which must have run
      ' first.
      dvValidateStatus = New DataView(dtStatus)
      dvValidateSubType = New DataView(dtSubType)
      dvValidateMaritalStatus = New DataView(dtMaritalStatus)

      For i As Integer = dvEmployees.Count - 1 To 0 Step -1
        Dim drG As DataRow = dvEmployees.Item(i).Row
        bAnyDeductionsReported = False
        ' A row is created before any deductions are examined, so an employee with no matching
        ' deduction rows still appears once, with empty vendor and amounts.
        drW = EmployeeReportNewRow(dtReport, drG, dvDeducts, sPersonnel, dvValidateStatus, dvValidateSubType)
        dvEmployeeBankAccounts.RowFilter = SU.Fields.EmplNumKey.ToString & " = " & _
                                           drG.Item(SU.Fields.EmplNumKey.ToString).ToString
        For Each drvB As DataRowView In dvEmployeeBankAccounts
          ' The first deduction reuses the row just created, and each later one gets a fresh row
          ' with the employee data; three deduction rows therefore give three report rows, each
          ' with its own vendor, account and amounts.
          If bAnyDeductionsReported Then
            drW = EmployeeReportNewRow(dtReport, drG, dvDeducts, sPersonnel, dvValidateStatus, dvValidateSubType)
          End If

          drW.Item(SU.Fields.VendorName.ToString) = drvB.Item(SU.Fields.VendorName.ToString)
          drW.Item(SU.Fields.EmplAcctNum.ToString) = drvB.Item(SU.Fields.EmplAcctNum.ToString)
          bAnyDeductionsReported = True
          ' Four DeductionAmount calls per deduction row: the employee pretax and Roth shares go
          ' to their own columns, while the employer shares of both add into
          ' EmployerMatch403bAmount.
          drW.Item("Pretax403bAmount") = _
            DecimalValue(drW.Item("Pretax403bAmount")) + _
            DeductionAmount(drvB.Row, SU.Fields.AmtEmplPreTax, _
              SU.LookUpValues.DeductionShares.EmployeePP, "EmployeePP", "EmployeeWeeks")
          drW.Item("EmployerMatch403bAmount") = _
            DecimalValue(drW.Item("EmployerMatch403bAmount")) + _
            DeductionAmount(drvB.Row, SU.Fields.AmtEmplPreTax, _
              SU.LookUpValues.DeductionShares.EmployerPP, "EmployerPP", "EmployerWeeks")
          drW.Item("Roth403bAmount") = _
            DecimalValue(drW.Item("Roth403bAmount")) + _
            DeductionAmount(drvB.Row, SU.Fields.AmtEmplRoth401k, _
              SU.LookUpValues.DeductionShares.EmployeePP, "EmployeePP", "EmployeeWeeks")
          drW.Item("EmployerMatch403bAmount") = _
            DecimalValue(drW.Item("EmployerMatch403bAmount")) + _
            DeductionAmount(drvB.Row, SU.Fields.AmtEmplRoth401k, _
              SU.LookUpValues.DeductionShares.EmployerPP, "EmployerPP", "EmployerWeeks")

        Next
      Next

      grdEmployees.SortColumns = 0
      ' Rows are ordered by EmplNumInternal here, so the backward order of the loop does not show
      ' in the grid.
      dtReport.DefaultView.Sort = SU.Fields.EmplNumInternal.ToString

      grdEmployees.DataView = dtReport.DefaultView
      grdEmployees.ColumnFormat()
      ResetGridColumns(grdEmployees, colEmployeeColumns, ResetGridColumnsOption.Display)

      ' Each code column gets a drop-down over its reference table keyed on Code; these calls
      ' dereference the four fields, so SetReferenceTables must have filled them.
      grdEmployees.DropDownList(0, "EmploymentStatus", "Code", "", "", "", "Employment Status", _
                                EditTypes.DropDownset, 1, True, dtStatus.DefaultView, False, "")

      grdEmployees.DropDownList(0, "MaritalStatus", "Code", "", "", "", "Marital Status", _
                                EditTypes.DropDownset, 1, True, dtMaritalStatus.DefaultView, False, "")

      grdEmployees.DropDownList(0, "EmploymentSubType", "Code", "", "", "", "Employment Sub Type", _
                                EditTypes.DropDownset, 1, True, dtSubType.DefaultView, False, "")

      grdEmployees.DropDownList(0, "Gender", "Code", "", "", "", "Gender", _
                                EditTypes.DropDownset, 1, True, dtGenderID.DefaultView, False, "")

      Return True
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      FormBusy(False, "")
    End Try
  End Function
#End Region

#Region "Diskettes"

  ''' <summary>
  ''' Names the file from the Organization system value with non-word characters stripped, plus a
  ''' yyMMdd_HHmmss timestamp; for example, "A-B C" gives "ABC_Contributions_...". Nothing is
  ''' written if the dialog is cancelled, and there is no Try here, so export errors reach the
  ''' caller.
  ''' </summary>
  Protected Overrides Sub ContributionReportToDisk()
    'Overridden
    Dim sFileNamer As String = System.Text.RegularExpressions.Regex.Replace(BusLayer.SystemDataRead _
                               ("Organization", SU.LookUpValues.Modules.Payroll), "[^\w]", "")
    With dlgReportToDisk
      .DefaultExt = "txt"
      .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
      .FilterIndex = 1
      .FileName = sFileNamer & "_Contributions_" & _
                  Date.Now.ToString("yyMMdd_HHmmss") & ".txt"

      If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ' Comma-delimited export of grdContributions with dates as yyyyMMdd, passing the
        ' double-quote argument that the participant export leaves empty. Under "#######0.00" a
        ' value of 1234.5 prints as 1234.50.
        ExportReport(grdContributions, colContributionColumns, dlgReportToDisk.FileName, _
                     ",", "", "", "yyyyMMdd", "#######0.00", "######0", "", """")
      End If
    End With
  End Sub

  ''' <summary>
  ''' Same naming scheme with _ParticipantData_, written pipe-delimited from grdEmployees and with
  ''' no double-quote argument.
  ''' </summary>
  Protected Overrides Sub EmployeeReportToDisk()
    'Overridden
    Dim sFileNamer As String = System.Text.RegularExpressions.Regex.Replace _
                               (BusLayer.SystemDataRead("Organization", SU.LookUpValues.Modules.Payroll), _
                                "[^\w]", "")
    With dlgReportToDisk
      .DefaultExt = "txt"
      .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
      .FilterIndex = 1
      .FileName = sFileNamer & "_ParticipantData_" & _
                  Date.Now.ToString("yyMMdd_HHmmss") & ".txt"

      If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ExportReport(grdEmployees, colEmployeeColumns, dlgReportToDisk.FileName, _
                     "|", "", "", "yyyyMMdd", "#######0.00", "######0", "", "")
      End If
    End With

  End Sub
#End Region

  ''' <summary>
  ''' Builds the in-memory code tables that the participant report validates against and offers in
  ''' drop-downs; AcceptChanges leaves every row Unchanged.
  ''' </summary>
  Protected Overrides Sub SetReferenceTables()
    Try
      dtStatus = New DataTable("EmploymentStatus")
      With dtStatus
        .Columns.Add(New DataColumn("Code", GetType(String)))
        .Columns.Add(New DataColumn("Description", GetType(String)))
        .Rows.Add(New Object() {"H", "Hired"})
        .Rows.Add(New Object() {"D", "Deceased"})
        .Rows.Add(New Object() {"P", "Disabled"})
        .Rows.Add(New Object() {"R", "Retired"})
        .Rows.Add(New Object() {"T", "Terminated"})
        .Rows.Add(New Object() {"L", "Leave of Absence"})
        .AcceptChanges()
      End With

      dtSubType = New DataTable("EmploymentSubType")
      With dtSubType
        .Columns.Add(New DataColumn("Code", GetType(String)))
        .Columns.Add(New DataColumn("Description", GetType(String)))
        .Columns.Add(New DataColumn("Status", GetType(String)))

        ' Status lists the status descriptions each sub-type goes with, and the empty code is the
        ' choice for statuses without sub-types. "O" and "R" are the codes that
        ' EmployeeReportNewRow derives for hired employees.
        .Rows.Add(New Object() {"", "(no sub type)", "Deceased, Disabled, Terminated"})
        .Rows.Add(New Object() {"O", "Original", "Hired"})
        .Rows.Add(New Object() {"R", "Rehired", "Hired"})
        .Rows.Add(New Object() {"N", "Normal", "Retired"})
        .Rows.Add(New Object() {"E", "Early", "Retired"})
        .Rows.Add(New Object() {"P", "Postponed", "Retired"})
        .Rows.Add(New Object() {"A", "Approved - paid", "Leave of Absence"})
        .Rows.Add(New Object() {"U", "Approved - unpaid", "Leave of Absence"})
        .Rows.Add(New Object() {"F", "Family Medical Leave Act", "Leave of Absence"})
        .Rows.Add(New Object() {"M", "Military", "Leave of Absence"})

        .AcceptChanges()
      End With

      dtMaritalStatus = New DataTable("MaritalStatus")
      With dtMaritalStatus
        .Columns.Add(New DataColumn("Code", GetType(String)))
        .Columns.Add(New DataColumn("Description", GetType(String)))
        .Rows.Add(New Object() {"S", "Single"})
        .Rows.Add(New Object() {"M", "Married"})
        .Rows.Add(New Object() {"P", "Domestic Partner"})
        .Rows.Add(New Object() {"Q", "QDRO"})
        .AcceptChanges()
      End With

      dtGenderID = New DataTable("Gender")
      With dtGenderID
        .Columns.Add(New DataColumn("Code", GetType(String)))
        .Columns.Add(New DataColumn("Description", GetType(String)))
        .Rows.Add(New Object() {"M", "Male"})
        .Rows.Add(New Object() {"F", "Female"})
        .AcceptChanges()
      End With

      'Prefer Email Address
      SetEmail(txtEmail)

    Catch ex As Exception
      ' A failure here is only logged, so any table not yet built stays Nothing, and the
      ' participant report's use of it will then fail.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

End Class
