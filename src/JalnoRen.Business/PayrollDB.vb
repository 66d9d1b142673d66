' Builds a wizard-generated payroll check report with five subreports (leave summary, earnings,
' deductions, leave detail and direct-deposit splits), all written inside one serializable SQL
' transaction. WizardEmployeeChecks first fills five field-layout datasets in memory. It then
' opens the connection and, for each subreport, creates a new record, reuses the existing record
' of that wizard type, or deletes it. Each kept subreport is generated through ReportWizard and
' linked on CheckKey before the main report, its settings and the subreports are saved.
' AddMainReportSelection runs inside that loop to give the two leave subreports their DisplayLevel
' filters, and Option Compare Text makes the file's string comparisons case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Data

Partial Public Class Payroll
    Inherits SasBusiness

#Region "EmployeeChecks Database Functions"
    ''' <summary>
    ''' Generates the main check report and its subreports, then saves them. ReportKey comes back
    ''' holding the main report's key. intDialogResult becomes Yes once the setup and wizard
    ''' sections save, and Cancel when a later save fails. An exception is turned into the returned
    ''' UpdateResults through SystemExceptionMessage, and the transaction is rolled back. The
    ''' transaction is committed only when the final Results.ErrorNumber is 0.
    ''' </summary>
    Public Function WizardEmployeeChecks(ByVal MainDataControl As SuDataControl, ByVal MainFields As SuDataControl, ByVal dsMainReportFields As DataSet, ByVal ViewGroupKey As Integer, ByRef ReportKey As Integer, ByRef intDialogResult As System.Windows.Forms.DialogResult, ByVal txtHeaderFont As JalnoRen.SasControls.SuControlParent, _
                    ByVal PrintHeader As Boolean, ByVal PrintDetail As Boolean, ByVal PrintZeroBalanceChecks As Boolean, ByVal StubHeight As Decimal) As NortaNix.UpdateResults
        ' The connection is created here but opened only after every layout dataset has been built
        ' in memory, so the layout steps never hold it open.
        Dim cnn As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)
        Dim trans As SqlClient.SqlTransaction = Nothing
        ' These five values index both dsWizardData and dsNewSubreport, and both SR loops run from
        ' MainLeaveGroups to DirectDepostSplitsGroup. They must stay the contiguous range 0 to 4
        ' that matches NumberOfSubReports, and each one also becomes the subreport's link
        ' Sequence.
        Dim MainLeaveGroups As Integer = 0
        Dim MainEarningsGroup As Integer = 1
        Dim DeductionsGroup As Integer = 2
        Dim DetailLeaveGroups As Integer = 3
        Dim DirectDepostSplitsGroup As Integer = 4
        Const NumberOfSubReports As Integer = 5
        Dim drLink As DataRow
        Dim dsWizardData(NumberOfSubReports - 1) As DataSet
        Dim Results As NortaNix.UpdateResults

        Dim i As Integer
        For i = 0 To NumberOfSubReports - 1
            ' Clone copies only the schema, so each of the five layouts starts with no rows but
            ' has the same tables as the main field set, including the Temp table the field calls
            ' write into.
            dsWizardData(i) = MainFields.EditDataSet.Clone
        Next

        Try
            Dim wrCheckWizard As ReportWizard
            Dim ReportType As SU.LookUpValues.WizardTypes
            Dim drNewSubreport As DataRow
            Dim dsNewSubreport() As DataSet
            Dim ReportName As String
            Dim dvSR As DataView
            Dim dvLink As DataView
            Dim Sequence As Integer
            Dim PlaceBeside As Boolean
            Dim SR As Integer
            Dim SRKey As Integer
            Dim NoParent As Boolean
            Dim fNoDirectDepositStubs As Boolean
            Dim param() As SqlClient.SqlParameter
            Dim row As DataRow
            Dim BankAccountOnDirDepStubs As SU.LookUpValues.BankAccountOnDirDepStubss

            ' Add Fields for First Subreport
            ' Setup Check Wage Sections for them
            Call WizardAddGroupRow(dsWizardData(MainLeaveGroups), "vprChecksLeaves.LeaveDescription", _
                                    "", "Group_01", 1, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -10)
            ' Group rows use levels 1 to 3 and the detail row uses 255. The last argument (-10,
            ' -11, …) is the key that WizardAddField calls repeat, and here every leave field
            ' passes -11 so it lands in this detail row.
            Call WizardAddGroupRow(dsWizardData(MainLeaveGroups), "", _
                                    "", DataDynamics.ActiveReports.SectionType.Detail.ToString, 255, 0, SU.LookUpValues.SectionPropertys.Hidden_Newpage, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -11)
            '' Add Leave Description fields
            Call WizardAddField(dsWizardData(MainLeaveGroups).Tables(SU.Tables.Temp.ToString), "vprChecksLeaves.LeaveDescription", _
                                    "", 15, DataDynamics.ActiveReports.SectionType.Detail.ToString, 1, -11, True, False, _
                                    SU.LookUpValues.SummaryFunctions.NoSummary, _
                                    Nothing, Nothing, Nothing, "")
            ' The summary shows only description (column 1) and ending balance (column 2), both
            ' without captions, while the detail subreport below adds captioned balance columns.
            Call WizardAddField(dsWizardData(MainLeaveGroups).Tables(SU.Tables.Temp.ToString), "vprChecksLeaves.EndingBalance", _
                                    "", 10, DataDynamics.ActiveReports.SectionType.Detail.ToString, 2, -11, True, False, _
                                    SU.LookUpValues.SummaryFunctions.NoSummary, _
                                    Nothing, Nothing, Nothing, "")

            ' The wage subreport is grouped on one earnings view, and fields from the other view
            ' are renamed to it below. These two names hold which view is used and which is
            ' renamed away.
            Dim CheckLineWageTable As String
            Dim CheckLineWageWithPayRatesTable As String
            CheckLineWageTable = "vprChecksEarnings"
            CheckLineWageWithPayRatesTable = "vprChecksEarningsWithPayRate"

            ' If the main field set already contains vprChecksEarningsWithPayRate.PayRate, the two
            ' names are swapped. The wage layout is then grouped on the pay-rate view, and plain
            ' vprChecksEarnings fields are the ones rewritten.
            Dim dvWagesWithPayRate As New DataView(MainFields.EditDataSet.Tables(SU.Tables.Temp.ToString))
            dvWagesWithPayRate.RowFilter = SU.Fields.CheckWizardColumnName.ToString & "='vprChecksEarningsWithPayRate.PayRate'"
            If dvWagesWithPayRate.Count > 0 Then
                CheckLineWageTable = "vprChecksEarningsWithPayRate"
                CheckLineWageWithPayRatesTable = "vprChecksEarnings"
            End If

            Call WizardAddGroupRow(dsWizardData(MainEarningsGroup), CheckLineWageTable & ".CheckKey", _
                                   "", "Group_01", 1, 0, SU.LookUpValues.SectionPropertys.Hidden_Newpage, SU.LookUpValues.SectionPropertys.Hidden_Newpage, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -10)
            Call WizardAddGroupRow(dsWizardData(MainEarningsGroup), CheckLineWageTable & ".CurrentCheckLine", _
                                   "", "Group_02", 2, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort02, -11)
            Call WizardAddGroupRow(dsWizardData(MainEarningsGroup), CheckLineWageTable & ".PayCodeCheckDescription", _
                                   "", "Group_03", 3, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden_Tabstop, True, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -12)
            Call WizardAddGroupRow(dsWizardData(MainEarningsGroup), "", _
                                    "", DataDynamics.ActiveReports.SectionType.Detail.ToString, 255, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -13)
            ' Brings the stub wage fields chosen in the main field set into the earnings layout.
            ' The -12 and "Group_03" arguments match the PayCodeCheckDescription group row added
            ' just above.
            Call WizardCopySubreportFields(-12, MainFields.EditDataSet, dsWizardData(MainEarningsGroup), _
                        "StubWages", _
                        "Group_03")

            ' Example without the swap: the filter is "like 'vprChecksEarningsWithPayRate.*'", and
            ' Replace turns vprChecksEarningsWithPayRate.Hours into vprChecksEarnings.Hours. With
            ' the swap, the filter 'vprChecksEarnings.*' does not match the pay-rate names,
            ' because the dot must follow immediately.
            dvWagesWithPayRate = New DataView(dsWizardData(MainEarningsGroup).Tables(SU.Tables.Temp.ToString), SU.Fields.CheckWizardColumnName.ToString & " like '" & CheckLineWageWithPayRatesTable & ".*'", "", DataViewRowState.CurrentRows)
            Dim WagesWithPayRatesDataRowView As DataRowView
            For Each WagesWithPayRatesDataRowView In dvWagesWithPayRate
                WagesWithPayRatesDataRowView(SU.Fields.CheckWizardColumnName.ToString) = EVDERELStrings.StringValue(WagesWithPayRatesDataRowView.Row, SU.Fields.CheckWizardColumnName.ToString).Replace(CheckLineWageWithPayRatesTable, CheckLineWageTable)
            Next
            ' Marks the copied and renamed rows as unchanged, so the layout carries no pending
            ' edits when ReportWizard reads it.
            dsWizardData(MainEarningsGroup).AcceptChanges()

            ' The deductions layout mirrors the earnings one: page-level group on CheckKey, sort
            ' group on DeductionSort, description group with the tab-stop section, then detail.
            Call WizardAddGroupRow(dsWizardData(DeductionsGroup), "vprChecksDeductions.CheckKey", _
                                   "", "Group_01", 1, 0, SU.LookUpValues.SectionPropertys.Hidden_Newpage, SU.LookUpValues.SectionPropertys.Hidden_Newpage, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -10)
            Call WizardAddGroupRow(dsWizardData(DeductionsGroup), "vprChecksDeductions.DeductionSort", _
                                    "", "Group_02", 2, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort02, -11)
            Call WizardAddGroupRow(dsWizardData(DeductionsGroup), "vprChecksDeductions.DeductionCheckDescription", _
                                    "", "Group_03", 3, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden_Tabstop, True, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -12)
            Call WizardAddGroupRow(dsWizardData(DeductionsGroup), "", _
                                    "", DataDynamics.ActiveReports.SectionType.Detail.ToString, 255, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -13)

            Call WizardCopySubreportFields(-12, MainFields.EditDataSet, _
                                    dsWizardData(DeductionsGroup), _
                                    "StubDeductions", _
                                    "Group_03")

            ' Same as for earnings: the copied deduction fields are left with no pending changes.
            dsWizardData(DeductionsGroup).AcceptChanges()


            Call WizardAddGroupRow(dsWizardData(DetailLeaveGroups), "vprChecksLeaves.LeaveDescription", _
                                    "", "Group_01", 1, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -10)
            ' Unlike the leave summary, this detail section is Visible, so each leave row prints
            ' with its four balance columns.
            Call WizardAddGroupRow(dsWizardData(DetailLeaveGroups), "", _
                                    "", DataDynamics.ActiveReports.SectionType.Detail.ToString, 255, 0, SU.LookUpValues.SectionPropertys.Visible, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -11)
            ' Add Fields

            Call WizardAddField(dsWizardData(DetailLeaveGroups).Tables(SU.Tables.Temp.ToString), "vprChecksLeaves.LeaveDescription", _
                                    "", 15, DataDynamics.ActiveReports.SectionType.Detail.ToString, 1, -11, True, False, _
                                    SU.LookUpValues.SummaryFunctions.NoSummary, _
                                    Nothing, Nothing, Nothing, "")
            ' Columns 2 to 5 carry captions (Beg Bal, Earned, Taken, End Bal); column 1 is the
            ' uncaptioned description.
            Call WizardAddField(dsWizardData(DetailLeaveGroups).Tables(SU.Tables.Temp.ToString), "vprChecksLeaves.BeginningBalance", "Beg Bal", _
                                    10, DataDynamics.ActiveReports.SectionType.Detail.ToString, 2, -11, True, False, _
                                    SU.LookUpValues.SummaryFunctions.NoSummary, _
                                    Nothing, Nothing, Nothing, "")
            Call WizardAddField(dsWizardData(DetailLeaveGroups).Tables(SU.Tables.Temp.ToString), "vprChecksLeaves.Earned", "Earned", _
                                    10, DataDynamics.ActiveReports.SectionType.Detail.ToString, 3, -11, True, False, _
                                    SU.LookUpValues.SummaryFunctions.NoSummary, _
                                    Nothing, Nothing, Nothing, "")
            Call WizardAddField(dsWizardData(DetailLeaveGroups).Tables(SU.Tables.Temp.ToString), "vprChecksLeaves.Taken", "Taken", _
                                    10, DataDynamics.ActiveReports.SectionType.Detail.ToString, 4, -11, True, False, _
                                    SU.LookUpValues.SummaryFunctions.NoSummary, _
                                    Nothing, Nothing, Nothing, "")
            Call WizardAddField(dsWizardData(DetailLeaveGroups).Tables(SU.Tables.Temp.ToString), "vprChecksLeaves.EndingBalance", "End Bal", _
                                    10, DataDynamics.ActiveReports.SectionType.Detail.ToString, 5, -11, True, False, _
                                    SU.LookUpValues.SummaryFunctions.NoSummary, _
                                    Nothing, Nothing, Nothing, "")


            ' Add Layout Stuff for DirectDepositSplits
            fNoDirectDepositStubs = False
            ' The account-number display choice is read from the APChecks table of the main data
            ' set. It decides both which account column is added and whether a direct-deposit
            ' subreport exists at all.
            BankAccountOnDirDepStubs = CType(EVDERELNumbers.IntegerValue(MainDataControl.EditDataSet, SU.Tables.APChecks.ToString, SU.Fields.BankAccountOnDirDepStubs.ToString), SU.LookUpValues.BankAccountOnDirDepStubss)
            Call WizardAddGroupRow(dsWizardData(DirectDepostSplitsGroup), "vprChecksDirectDepositSplits.BankName", _
               "", "Group_01", 1, 0, SU.LookUpValues.SectionPropertys.Hidden, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -10)
            Call WizardAddGroupRow(dsWizardData(DirectDepostSplitsGroup), "", _
                                    "", DataDynamics.ActiveReports.SectionType.Detail.ToString, 255, 0, SU.LookUpValues.SectionPropertys.Visible, SU.LookUpValues.SectionPropertys.Hidden, False, False, Nothing, Nothing, CDec(0), CDec(0), SU.LookUpValues.SortOrders.Sort01, -11)

            ' Add Fields

            Call WizardAddField(dsWizardData(DirectDepostSplitsGroup).Tables(SU.Tables.Temp.ToString), "vprChecksDirectDepositSplits.BankName", "DEPOSIT TO:", _
                30, DataDynamics.ActiveReports.SectionType.Detail.ToString, 1, -11, True, False, _
                SU.LookUpValues.SummaryFunctions.NoSummary, _
                Nothing, Nothing, Nothing, "")
            ' Full adds the raw account number and Mask adds the masked one, both as 17-wide
            ' column 2. None adds no account column but still builds the subreport. Any other
            ' value sets fNoDirectDepositStubs, which later deletes or skips the direct-deposit
            ' subreport.
            Select Case BankAccountOnDirDepStubs
                Case SU.LookUpValues.BankAccountOnDirDepStubss.Full
                    Call WizardAddField(dsWizardData(DirectDepostSplitsGroup).Tables(SU.Tables.Temp.ToString), "vprChecksDirectDepositSplits.AccountNumber", "", _
                        17, DataDynamics.ActiveReports.SectionType.Detail.ToString, 2, -11, True, False, _
                        SU.LookUpValues.SummaryFunctions.NoSummary, _
                        Nothing, Nothing, Nothing, "")
                Case SU.LookUpValues.BankAccountOnDirDepStubss.Mask
                    Call WizardAddField(dsWizardData(DirectDepostSplitsGroup).Tables(SU.Tables.Temp.ToString), "vprChecksDirectDepositSplits.MaskAccountNumber", "", _
                        17, DataDynamics.ActiveReports.SectionType.Detail.ToString, 2, -11, True, False, _
                        SU.LookUpValues.SummaryFunctions.NoSummary, _
                        Nothing, Nothing, Nothing, "")
                Case SU.LookUpValues.BankAccountOnDirDepStubss.None
                Case Else
                    fNoDirectDepositStubs = True
            End Select
            ' The deposit amount is added in every case, so for None the layout has bank name and
            ' amount only.
            Call WizardAddField(dsWizardData(DirectDepostSplitsGroup).Tables(SU.Tables.Temp.ToString), "vprChecksDirectDepositSplits.DepositAmount", "", _
                13, DataDynamics.ActiveReports.SectionType.Detail.ToString, 3, -11, True, False, _
                SU.LookUpValues.SummaryFunctions.NoSummary, _
                Nothing, Nothing, Nothing, "")

            ' Every later step (subreport deletes, ReportWizard runs, selections and saves) shares
            ' this connection and transaction. Nothing is committed unless the final result has
            ' error number 0.
            cnn.Open()
            trans = cnn.BeginTransaction(IsolationLevel.Serializable)
            ' Holds one SubReports/Links dataset per subreport. The second save loop reads these
            ' again after the main report key is known.
            dsNewSubreport = New DataSet(NumberOfSubReports - 1) {}

            ' Loop through Sub Data Sets and create sub reports
            For SR = MainLeaveGroups To DirectDepostSplitsGroup
                ' SRKey 0 and Sequence 1 are the defaults handed to ReportWizard for a new
                ' subreport. Only the leave summary overrides Sequence, to 4.
                SRKey = 0
                Sequence = 1
                ReportName = ""
                PlaceBeside = False
                dsNewSubreport(SR) = New DataSet
                NoParent = False
                ' The main data set's SubReports table holds the existing subreport records. They
                ' are matched by wizard type to decide whether to create, reuse or delete.
                dvSR = New DataView(MainDataControl.EditDataSet.Tables("SubReports"))
                Select Case SR
                    Case MainLeaveGroups
                        ReportType = SU.LookUpValues.WizardTypes.CheckWizardLeaveSummary
                        ReportName = "-Leave Summary Subreport"
                        Sequence = 4
                    Case MainEarningsGroup
                        ReportType = SU.LookUpValues.WizardTypes.CheckWizardWages
                        ReportName = "-Wage Subreport"
                    Case DeductionsGroup
                        ReportType = SU.LookUpValues.WizardTypes.CheckWizardDeductions
                        ReportName = "-Deduction Subreport"
                        PlaceBeside = True
                    Case DetailLeaveGroups
                        ReportType = SU.LookUpValues.WizardTypes.CheckWizardLeaveDetail
                        ReportName = "-Leave Detail Subreport"
                    Case DirectDepostSplitsGroup
                        ReportType = SU.LookUpValues.WizardTypes.CheckWizardDirectDeposit
                        ReportName = "-Direct Deposit Subreport"
                        ' Only the direct-deposit subreport can be parentless, and only when the
                        ' account setting fell through to Case Else.
                        NoParent = fNoDirectDepositStubs

                End Select
                dvSR.RowFilter = SU.Fields.WizardType.ToString & "=" & ReportType
                ' Three cases follow. With no record of this type and the subreport wanted, the
                ' main report's row is copied as a template. A parentless subreport has its
                ' existing record, if any, deleted. Otherwise the existing record is reused.
                If dvSR.Count = 0 And NoParent = False Then
                    ' The copy is renamed "Subreports", yet later lookups use "SubReports".
                    ' DataSet table lookup falls back to a case-insensitive match when only one
                    ' table fits.
                    dsNewSubreport(SR).Tables.Add(MainDataControl.EditDataSet.Tables(0).Copy)
                    dsNewSubreport(SR).Tables(0).TableName = "Subreports"
                    drNewSubreport = dsNewSubreport(SR).Tables("SubReports").Rows(0)
                    ' A null WizardReportKey marks the record as new. After CreateReport it is
                    ' filled with the returned key.
                    drNewSubreport(SU.Fields.WizardReportKey.ToString) = DBNull.Value
                    drNewSubreport(SU.Fields.ViewGroupKey.ToString) = ViewGroupKey
                    drNewSubreport(SU.Fields.SiteSpecificReport.ToString) = True
                    drNewSubreport(SU.Fields.WizardType.ToString) = ReportType
                    drNewSubreport = Nothing
                ElseIf NoParent = True Then
                    ' No direct deposit stubs; delete subreport record or don't insert one
                    If dvSR.Count <> 0 Then
                        SRKey = EVDERELNumbers.IntegerValue(dvSR(0).Row, SU.Fields.WizardReportKey.ToString)

                        ' Only the first link row pointing at this subreport is marked deleted.
                        ' The AcceptChanges on the Links table after the loop then drops it from
                        ' memory.
                        dvLink = New DataView(MainDataControl.EditDataSet.Tables("Links"))
                        dvLink.RowFilter = dsSubreportLinks.Fields.SubreportKey.ToString & "=" & SRKey.ToString
                        If dvLink.Count <> 0 Then
                            dvLink(0).Delete()
                        End If

                        ' Delete Sub report
                        ReDim param(4)
                        param(0) = New SqlClient.SqlParameter("@" & SU.Fields.ReportKey.ToString, SRKey)
                        param(1) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Modified.ToString, dvSR(0)(SU.Fields.Modified.ToString))
                        param(2) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Accessed.ToString, dvSR(0).Item(SU.Fields.Accessed.ToString))
                        param(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        param(4) = New SqlClient.SqlParameter("@DeleteReportOnly", 0)

                        Results = ExecuteStoredProcedure(SU.Procedures.Delete.spReportsDelete.ToString, param, trans)
                        ' A failed delete returns at once, skipping the commit at the end.
                        If Results.ErrorNumber <> 0 Then
                            Return Results
                        End If
                    End If

                Else
                    ' Clone gives an empty SubReports schema. The existing record is copied into
                    ' it, and its WizardReportKey becomes SRKey so ReportWizard updates that
                    ' report.
                    dsNewSubreport(SR).Tables.Add(MainDataControl.EditDataSet.Tables("SubReports").Clone)

                    drNewSubreport = dsNewSubreport(SR).Tables(0).NewRow
                    Call EVDERELData.CopyDataRow(dvSR(0).Row, drNewSubreport, "")
                    dsNewSubreport(SR).Tables(0).Rows.Add(drNewSubreport)
                    SRKey = EVDERELNumbers.IntegerValue(dsNewSubreport(SR), SU.Fields.WizardReportKey.ToString)

                    row = dsNewSubreport(SR).Tables("SubReports").Rows(0)
                    ' The designer and version settings are refreshed from the main report row, so
                    ' a reused subreport follows the main report's current settings.
                    row(SU.Fields.ParxogramEnhancementKey.ToString) = MainDataControl.EditDataRow(SU.Fields.ParxogramEnhancementKey.ToString)
                    row(SU.Fields.UseReportDesigner.ToString) = MainDataControl.EditDataRow(SU.Fields.UseReportDesigner.ToString)
                    row(SU.Fields.ReportingVersion.ToString) = MainDataControl.EditDataRow(SU.Fields.ReportingVersion.ToString)
                    row(SU.Fields.SubReportWizardVersion.ToString) = MainDataControl.EditDataRow(SU.Fields.SubReportWizardVersion.ToString)
                    row(SU.Fields.ReportDesigner.ToString) = MainDataControl.EditDataRow(SU.Fields.ReportDesigner.ToString)
                    row = Nothing

                End If
                ' Every subreport except a parentless direct-deposit one is generated and linked.
                ' The parentless one keeps an empty dataset, which the save loop skips.
                If NoParent = False Then
                    dsNewSubreport(SR).Tables.Add(MainDataControl.EditDataSet.Tables(SU.Tables.Links.ToString).Copy)
                    SetDefaultFonts(dsNewSubreport(SR), "", txtHeaderFont, txtHeaderFont)

                    row = dsNewSubreport(SR).Tables("SubReports").Rows(0)
                    ' The name is the main report's name plus a suffix. For example, a main report
                    ' "Checks" yields "Checks-Wage Subreport".
                    row(SU.Fields.ReportName.ToString) = MainDataControl.EditDataRow(SU.Fields.ReportName.ToString).ToString & ReportName
                    row = Nothing
                    wrCheckWizard = New ReportWizard(SRKey, ViewGroupKey, ReportType, dsNewSubreport(SR), dsWizardData(SR), True, Sequence, trans, cnn, SU.RWReportTypes.Report)
                    ' CreateReport returns the subreport key, whether it is new or was passed in.
                    ' It is later used for the selection and the link.
                    SRKey = wrCheckWizard.CreateReport()
                    If dsNewSubreport(SR).Tables("SubReports").Rows(0).Item(SU.Fields.WizardReportKey.ToString) Is DBNull.Value Then
                        dsNewSubreport(SR).Tables("SubReports").Rows(0).Item(SU.Fields.WizardReportKey.ToString) = SRKey
                    End If

                    Select Case SR
                        Case MainLeaveGroups
                            ' Both leave subreports read vprChecksLeaves. The selection splits
                            ' rows by DisplayLevel so summary rows and detail rows each go to
                            ' their own subreport.
                            AddMainReportSelection(SRKey, "[vprChecksLeaves].[DisplayLevel]='Summary'", trans)
                        Case DetailLeaveGroups
                            AddMainReportSelection(SRKey, "[vprChecksLeaves].[DisplayLevel]='Detail'", trans)
                    End Select

                    ' Add Link
                    dvLink = New DataView(MainDataControl.EditDataSet.Tables("Links"))
                    ' The link row is found by subreport key and created if absent. A rerun
                    ' therefore updates the existing link instead of adding a duplicate.
                    dvLink.RowFilter = dsSubreportLinks.Fields.SubreportKey.ToString & "=" & SRKey.ToString
                    drLink = Nothing
                    With MainDataControl.EditDataSet.Tables("Links")
                        If dvLink.Count = 0 Then
                            drLink = .NewRow()
                            .Rows.Add(drLink)
                        Else
                            drLink = dvLink(0).Row
                        End If
                    End With

                    ' Parent and child both join on vprChecks.CheckKey. Sequence is the SR index
                    ' (0 to 4), and PlaceBeside is True only for the deductions subreport.
                    With CType(drLink, dsSubreportLinks.LinksRow)
                        .BeginEdit()
                        .SubreportKey = SRKey
                        .ChildField = "[vprChecks].[CheckKey]"
                        .ParentField = "[vprChecks].[CheckKey]"
                        .Sequence = SR
                        .PlaceBeside = PlaceBeside
                        .EndEdit()
                    End With
                End If

            Next
            ' Marks link edits as unchanged in memory and removes link rows deleted earlier in the
            ' loop.
            MainDataControl.EditDataSet.Tables("Links").AcceptChanges()

            ' Create Main Report

            wrCheckWizard = New ReportWizard(ReportKey, ViewGroupKey, SU.LookUpValues.WizardTypes.CheckWizardNew2, MainDataControl.EditDataSet, dsMainReportFields, False, 0, trans, cnn, SU.RWReportTypes.Report)
            ' The stub height is converted from Decimal to Single for the wizard.
            wrCheckWizard.StubHeightUsable = Convert.ToSingle(StubHeight)
            ReportKey = wrCheckWizard.CreateReport()
            ' The caller's dsMainReportFields is disposed here and must not be used after this
            ' call.
            dsMainReportFields.Dispose()

            ' If we haven't saved any data yet, Save Report Setup Record

            With MainDataControl.EditDataSet.Tables(SU.Tables.APChecks.ToString).Rows(0)
                .Item(SU.Fields.PrintDetail.ToString) = PrintDetail
                .Item(SU.Fields.PrintHeader.ToString) = PrintHeader
                .Item(SU.Fields.APCheckDetailLines.ToString) = wrCheckWizard.APCheckDetailLines
                .Item(SU.Fields.APAlphaAmountCharWidth.ToString) = wrCheckWizard.APAlphaAmountCharWidth
                .Item(SU.Fields.PrintZeroBalanceChecks.ToString) = PrintZeroBalanceChecks
                .Item(SU.Fields.UseCheckPrintAtPayment.ToString) = False
                .Item(SU.Fields.MultiCheckPRAP2.ToString) = False
            End With

            ' Only a setup row with no report yet gets the new key, view group, wizard type and
            ' report type. Existing setups keep theirs.
            If MainDataControl.EditDataRow(SU.Fields.WizardReportKey.ToString) Is DBNull.Value Then
                MainDataControl.EditDataRow(SU.Fields.WizardReportKey.ToString) = ReportKey
                MainDataControl.EditDataRow(SU.Fields.ViewGroupKey.ToString) = ViewGroupKey
                MainDataControl.EditDataRow(SU.Fields.WizardType.ToString) = SU.LookUpValues.WizardTypes.CheckWizardNew2
                MainDataControl.EditDataRow(SU.Fields.ReportType.ToString) = SU.LookUpValues.ReportTypes.WizardCheck
            End If
            Results = WizardEmployeeChecksSave(MainDataControl.EditDataSet, trans, cnn)

            ' Sections are saved only after the setup save succeeds. If the setup save fails,
            ' intDialogResult is left as the caller set it.
            If Results.ErrorNumber = 0 Then
                Results = suWizardSectionsSave(MainFields.EditDataSet, ReportKey, trans, cnn)
                If Results.ErrorNumber = 0 Then
                    intDialogResult = Windows.Forms.DialogResult.Yes
                    ' Save Sub reports
                    For SR = MainLeaveGroups To DirectDepostSplitsGroup
                        ' Skips only the direct-deposit subreport when stubs are off. Its dataset
                        ' has no SubReports table, because it was never generated.
                        If Not (SR = DirectDepostSplitsGroup) Or Not (fNoDirectDepositStubs) Then
                            ' Each subreport is tied to the main report key, which exists only
                            ' now, after the main report has been created.
                            dsNewSubreport(SR).Tables("SubReports").Rows(0).Item(SU.Fields.ReportKey_Parent.ToString) = ReportKey
                            dsNewSubreport(SR).Tables("SubReports").Rows(0).Item(SU.Fields.ReportType.ToString) = SU.LookUpValues.ReportTypes.WizardCheck
                            Results = WizardCheckSubreportSave(dsNewSubreport(SR), trans)
                            ' The first failed subreport save stops the loop and leaves the
                            ' failing Results in place, so the commit below does not happen.
                            If Results.ErrorNumber <> 0 Then
                                intDialogResult = Windows.Forms.DialogResult.Cancel
                                Exit For
                            End If
                        End If
                    Next
                Else
                    intDialogResult = Windows.Forms.DialogResult.Cancel
                End If


            End If
            ' Reached with whichever result came last in the save chain. Any nonzero error leaves
            ' the transaction uncommitted.
            If Results.ErrorNumber = 0 Then
                trans.Commit()
            End If

        Catch ex As Exception
            ' Exceptions from any step, including those rethrown by AddMainReportSelection, become
            ' an UpdateResults and roll back the transaction.
            Results = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            ' The connection is closed and disposed on every path, including the early return
            ' after a failed delete.
            If Not cnn Is Nothing Then
                If Not cnn.State = ConnectionState.Closed Then
                    cnn.Close()
                End If
            End If
            cnn.Dispose()
        End Try
        Return Results
    End Function
    Private Sub AddMainReportSelection(ByVal ReportKey As Integer, ByVal ReportSelection As String, ByVal trans As SqlClient.SqlTransaction)
        Try

            Dim params() As SqlClient.SqlParameter
            ReDim params(1)
            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.ReportKey.ToString, ReportKey)
            params(1) = New SqlClient.SqlParameter("@" & SU.Fields.ReportSelectionLine.ToString, 0)
            Dim row As DataRow = GetDataRow(SU.Procedures.Select.spReportSelectionsSelect.ToString, params, trans)

            ReDim params(5)
            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.ReportKey.ToString, ReportKey)
            params(1) = New SqlClient.SqlParameter("@" & SU.Fields.ReportSelectionName.ToString, "MAIN REPORT SELECTION")
            params(2) = New SqlClient.SqlParameter("@" & SU.Fields.ReportSelection.ToString, ReportSelection)
            params(3) = New SqlClient.SqlParameter("@" & SU.Fields.ReportSelectionLine.ToString, 0)
            params(4) = New SqlClient.SqlParameter("@" & SU.Fields.ParenthesisOpen.ToString, False)
            params(5) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
            If row Is Nothing Then
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.spReportSelectionsInsert.ToString, params)
            Else
                ' ReDim Preserve keeps the six shared parameters and adds three for the update.
                ' The row's current LogicalOperator is kept, and its original Modified and
                ' Accessed values are passed.
                ReDim Preserve params(8)
                params(6) = New SqlClient.SqlParameter("@" & SU.Fields.LogicalOperator.ToString, row.Item(SU.Fields.LogicalOperator.ToString))
                params(7) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Modified.ToString, row.Item(SU.Fields.Modified.ToString))
                params(8) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Accessed.ToString, row.Item(SU.Fields.Accessed.ToString))
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.spReportSelectionsUpdate.ToString, params)
            End If
        Catch ex As Exception
            ' Rethrows with the original stack, so the caller's handler rolls back the whole
            ' transaction.
            Throw
        End Try
    End Sub

#End Region

End Class
