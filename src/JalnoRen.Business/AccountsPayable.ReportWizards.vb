' Saves the accounts-payable report wizards: board reports, check reports with a stub subreport,
' and check-writing-software layouts. It also finds or creates the payee check for an invoice
' batch. Each public save opens its own connection and a serializable transaction, builds the
' report, writes the wizard rows and then saves the sections under the new report key. It commits
' at the end and rolls back on any exception. The private helpers take that transaction and
' connection, so their writes join the same unit of work. Option Compare Text makes the literal
' Select Case string matches below case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Global
Imports JalnoRen.SasControls
Imports JalnoRen.SasGlobal
Imports EVDEREL

Partial Public Class AccountsPayable
    Inherits SasBusiness

    ''' <summary>
    ''' Returns the key of the vendor payee check that matches the first pre-update row's check
    ''' number, invoice batch and vendor within check batch BatchKey, and inserts one inside trans
    ''' when none exists. It returns 0 and touches no table when the dataset's CheckBatchKey is zero
    ''' or less. When the stored check date differs from the row's date, the fetched row is edited
    ''' and pushed back through the commands that CheckCommands builds.
    ''' </summary>
    Private Function ApInvoiceBatchCheckKey(ByVal ds As DataSet, ByVal dtBeforeUpdate As DataTable, ByRef trans As SqlTransaction, ByRef cnMain As SqlConnection, ByVal BatchKey As Integer) As Integer

        Dim ds2 As DataSet
        Dim params() As SqlParameter
        Dim checkKey As Integer = 0

        Try
            If EVDERELNumbers.IntegerValue(ds, SU.Fields.CheckBatchKey.ToString) > 0 Then
                With dtBeforeUpdate.Rows(0)
                    params = New SqlParameter() {New SqlParameter("@" & SU.Fields.CheckNumber.ToString, .Item(SU.Fields.CheckNumber.ToString)), _
                    New SqlParameter("@" & SU.Fields.ApInvoiceBatchKey.ToString, .Item(SU.Fields.ApInvoiceBatchKey.ToString)), _
                    New SqlParameter("@" & SU.Fields.VendorKey.ToString, .Item(SU.Fields.VendorKey.ToString)), _
                    New SqlParameter("@" & SU.Fields.ApCheckBatchKey.ToString, BatchKey)}
                    ' The lookup goes through GetDataSet, which is not handed trans; only the
                    ' insert and the date write-back below are given the transaction.
                    ds2 = GetDataSet(SU.Procedures.Select.PayeeChecks.ToString, params)

                    If ds2 Is Nothing OrElse ds2.Tables(0).Rows.Count = 0 Then
                        ' The new check is tied to the batch two ways: ApCheckBatchKey comes from
                        ' the dataset row rather than the BatchKey argument, and
                        ' CheckAttachmentKey takes the dataset's CheckBatchKey. It starts active,
                        ' as a Vendor payee, with print status None.
                        params = New SqlParameter() {New SqlParameter("@" & SU.Fields.CheckNumber.ToString, .Item(SU.Fields.CheckNumber.ToString)), _
                       New SqlParameter("@" & SU.Fields.ApCheckBatchKey.ToString, ds.Tables(0).Rows(0).Item(SU.Fields.ApCheckBatchKey.ToString)), _
                       New SqlParameter("@" & SU.Fields.ApInvoiceBatchKey.ToString, .Item(SU.Fields.ApInvoiceBatchKey.ToString)), _
                       New SqlParameter("@" & SU.Fields.CheckAttachmentKey.ToString, ds.Tables(0).Rows(0).Item(SU.Fields.CheckBatchKey.ToString)), _
                       New SqlParameter("@" & SU.Fields.PayeeTypeKey.ToString, SU.LookUpValues.PayeeTypes.Vendor), _
                       New SqlParameter("@" & SU.Fields.VendorKey.ToString, .Item(SU.Fields.VendorKey.ToString)), _
                       New SqlParameter("@" & SU.Fields.CheckDate.ToString, .Item(SU.Fields.CheckDate.ToString)), _
                       New SqlParameter("@" & SU.Fields.ActiveFlag.ToString, 1), _
                       New SqlParameter("@" & SU.Fields.CheckStatusListKey.ToString, SU.LookUpValues.PrintStatuss.None), _
                       New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        ' The insert procedure's result set replaces ds2, so the key and date
                        ' below are read from the row just created.
                        ds2 = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Insert.PayeeChecksi.ToString, params)
                    End If
                    ' IntegerValue reads CheckKey from whichever result ds2 now holds, found or
                    ' inserted.
                    checkKey = EVDERELNumbers.IntegerValue(ds2, SU.Fields.CheckKey.ToString)

                    ' Both sides pass through DateValue before comparing, so only a real
                    ' difference in the date triggers the update.
                    If EVDERELDates.DateValue(ds2.Tables(0).Rows(0).Item(SU.Fields.CheckDate.ToString)) <> EVDERELDates.DateValue(.Item(SU.Fields.CheckDate.ToString)) Then
                        ds2.Tables(0).Rows(0).Item(SU.Fields.CheckDate.ToString) = EVDERELDates.DateValue(.Item(SU.Fields.CheckDate.ToString))
                        Dim scUpdate As SqlCommand = New SqlCommand()
                        Dim scDelete As SqlCommand = New SqlCommand()
                        Dim scInsert As SqlCommand = New SqlCommand
                        CheckCommands(scUpdate, scDelete, scInsert, trans, cnMain)
                        SqlHelper.UpdateDataset(scUpdate, scInsert, scDelete, ds2, ds2.Tables(0).TableName)
                    End If
                End With
            End If

        Catch ex As Exception
            Throw

        Finally
        End Try

        Return checkKey

    End Function

    ''' <summary>
    ''' Creates or rebuilds a board report, then saves its settings, parameters and sections in one
    ''' serializable transaction on a connection opened here. ReportKey is ByRef and receives the
    ''' key that CreateReport returns. The steps follow that key: the settings row, the parameters
    ''' and the sections all need it. Failures come back inside UpdateResults rather than as
    ''' exceptions.
    ''' </summary>
    Public Function BoardReportWizard(ByVal MainDataControl As SuDataControl, ByVal MainFields As SuDataControl, ByVal dsFields As DataSet, _
        ByVal ViewGroupKey As Integer, ByRef ReportKey As Integer, ByVal TextDataTypeKey As Integer) As NortaNix.UpdateResults

        Dim cnMain As SqlConnection = New SqlConnection(ConnectionString)
        Dim updResults As NortaNix.UpdateResults

        Dim trans As SqlTransaction = Nothing

        Try
            cnMain.Open()
            trans = cnMain.BeginTransaction(IsolationLevel.Serializable)

            ' Save the board report
            Dim r2 As ReportWizard = New ReportWizard(ReportKey, ViewGroupKey, SU.LookUpValues.WizardTypes.Board, _
                MainDataControl.EditDataSet, dsFields, False, 0, trans, cnMain, SU.RWReportTypes.ActiveReport)

            ReportKey = r2.CreateReport()
            ' dsFields is disposed here, so the dataset the caller passed in is finished with
            ' after this call.
            dsFields.Dispose()

            ' If the report key was null (because the main report is not used), assign it
            If MainDataControl.EditDataRow(SU.Fields.ReportKey.ToString) Is DBNull.Value Then
                MainDataControl.EditDataRow(SU.Fields.ReportKey.ToString) = ReportKey
            End If

            ' Insert the Subreport Parameters
            AddBoardReportParameters(MainDataControl, MainFields.EditDataSet, ReportKey, TextDataTypeKey)

            ' Save the board report settings
            updResults = APBoardReportWizardSave(MainDataControl.EditDataSet, trans, cnMain)

            ' Save the sections
            If updResults.ErrorNumber = 0 Then
                ' BatchKey is set to the new report key so the sections are saved under the report
                ' just created.
                MainFields.BatchKey = ReportKey
                updResults = suWizardSectionsSave(MainFields.EditDataSet, MainFields.BatchKey, trans, cnMain)
            End If

            ' Commit runs whenever no exception was thrown, so a nonzero ErrorNumber from a save
            ' step does not by itself undo the earlier writes.
            trans.Commit()

        Catch ex As Exception
            ' Any exception becomes an UpdateResults for the caller, and everything done on trans
            ' is rolled back.
            updResults = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then trans.Rollback()

        Finally
            ' The connection is closed and disposed on every path, success or failure.
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()
        End Try

        Return updResults

    End Function
    ''' <summary>
    ''' Brings the report's parameter rows in line with the non-detail fields of the chosen view.
    ''' Stale parameters are deleted, then AddParameter is called for each view field that is
    ''' neither a fixed filter field nor a vendor, fund or entity column. Only the in-memory
    ''' ReportLayoutParameters table is changed here; APBoardReportWizardSave writes it later in the
    ''' same transaction.
    ''' </summary>
    Private Sub AddBoardReportParameters(ByVal MainDataControl As SuDataControl, ByVal dsFields As DataSet, _
        ByVal ReportKey As Integer, ByVal TextDataTypeKey As Integer)

        Try
            ' Get the parameters for the report
            Dim dvFields As DataView = New DataView
            dvFields.Table = MainDataControl.EditDataSet.Tables(SU.Tables.ReportLayoutParameters.ToString)
            dvFields.Sort = SU.Fields.FieldReference.ToString
            dvFields.RowStateFilter = DataViewRowState.CurrentRows

            Dim dvViewFields As DataView
            ' Sorting by ViewFieldDescription is what makes Find below work, since Find searches
            ' the view's sort key.
            dvViewFields = New DataView(dsFields.Tables(SU.Tables.ViewsAndFields.ToString), SU.Fields.SectionType.ToString & "<>'Detail'", SU.Fields.ViewFieldDescription.ToString, DataViewRowState.CurrentRows)

            Dim intRow As Integer
            ' Walking backward keeps indexes valid, because a deleted row drops out of the
            ' CurrentRows view and would shift every row after it.
            For intRow = dvFields.Count - 1 To 0 Step -1
                Dim s As String = dvFields(intRow).Item(SU.Fields.FieldReference.ToString).ToString()
                ' These fixed filter fields are kept even when the view lacks them; the empty Case
                ' bodies mean no action.
                Select Case s
                    Case "vapCheckBatches.BatchDescription"
                    Case "vapSelectToPayBatches.BatchDescription"
                    Case "vapCheckBatches.ProcessingMonth"
                    Case "vapVendors.VendorID"
                    Case "vglChecks.CheckDate"
                    Case "vglFunds.FundNumber"
                    Case "vglChecks.CheckType"
                    Case Else
                        ' Any other parameter is deleted when its field is missing from the view's
                        ' non-detail fields, except entityKey. Example: a parameter for a column
                        ' removed from the view gets Find = -1 and is deleted.
                        If dvViewFields.Find(dvFields(intRow).Item(SU.Fields.FieldReference.ToString)) < 0 _
                            AndAlso dvFields(intRow).Item(SU.Fields.FieldReference.ToString).ToString <> SU.Fields.entityKey.ToString Then
                            dvFields(intRow).Delete()
                        End If
                End Select

            Next

            ' Create parameters for parameter fields
            For Each drv As DataRowView In dvViewFields
                ' Fixed filter fields and blank descriptions never get a new parameter here.
                Select Case drv(SU.Fields.ViewFieldDescription.ToString).ToString
                    Case "vapCheckBatches.BatchDescription"
                    Case "vapSelectToPayBatches.BatchDescription"
                    Case "vapCheckBatches.ProcessingMonth"
                    Case "vapVendors.VendorID"
                    Case "vglChecks.CheckDate"
                    Case "vglFunds.FundNumber"
                    Case "vglChecks.CheckType"
                    Case ""
                    Case Else
                        ' Vendor, fund and entity columns are skipped by prefix. StartsWith is not
                        ' governed by Option Compare Text, so these prefixes must match case
                        ' exactly.
                        If drv(SU.Fields.ViewFieldDescription.ToString).ToString.StartsWith("vapVendors.") = True Or _
                            drv(SU.Fields.ViewFieldDescription.ToString).ToString.StartsWith("vglFunds.") = True _
                            Or drv(SU.Fields.ViewFieldDescription.ToString).ToString.StartsWith("vsuEntities.") Then
                            ' DO nothing

                        Else
                            ' Every remaining view field is passed to AddParameter with the
                            ' parameter view, the report key and the text data type key.
                            AddParameter(dvFields, drv(SU.Fields.ViewFieldDescription.ToString).ToString, ReportKey, TextDataTypeKey)

                        End If
                End Select
            Next

        Catch ex As Exception
            Throw

        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Writes the wizard row in the first table and, when that table has rows and a second table
    ''' exists, the ReportLayoutParameters changes. When cnMain is Nothing, it opens its own
    ''' connection and transaction and owns commit, rollback and close. Otherwise it works inside
    ''' the caller's transaction and rethrows, so the caller rolls back.
    ''' </summary>
    Private Function APBoardReportWizardSave(ByVal ds As DataSet, ByVal trans As SqlTransaction, ByVal cnMain As SqlConnection) As NortaNix.UpdateResults

        Dim scUpdate As SqlCommand = New SqlCommand()
        Dim scDelete As SqlCommand = New SqlCommand()
        Dim scInsert As SqlCommand = New SqlCommand()
        Dim updResults As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        Dim ownTransaction As Boolean = False

        Try
            DataZeroNulls(ds.Tables(0))

            If cnMain Is Nothing Then
                ownTransaction = True
                cnMain = New SqlConnection(ConnectionString)
                cnMain.Open()
                trans = cnMain.BeginTransaction(IsolationLevel.Serializable)
            End If

            suWizardCommands(scUpdate, scDelete, scInsert, trans, cnMain)

            ' Update
            SqlHelper.UpdateDataset(scUpdate, scInsert, scDelete, ds, ds.Tables(0).TableName)

            ' A second table in the dataset is taken as the sign that parameters exist. The same
            ' command objects are reconfigured for them only after the wizard row has been
            ' written.
            If ds.Tables(0).Rows.Count > 0 And ds.Tables.Count > 1 Then
                RwReportParameterCommands(scUpdate, scDelete, scInsert, trans, cnMain, True)
                SqlHelper.UpdateDataset(scUpdate, scInsert, scDelete, ds, SU.Tables.ReportLayoutParameters.ToString)
            End If

            If ownTransaction = True Then trans.Commit()

        Catch ex As Exception
            ' With its own transaction, it rolls back and returns the error in UpdateResults; with
            ' the caller's transaction, it rethrows and returns nothing.
            updResults = SystemExceptionMessage(ex)
            If ownTransaction = True Then
                If Not trans Is Nothing Then trans.Rollback()
            Else
                Throw
            End If

        Finally
            ' Only a connection opened here is closed; a caller's connection stays open for its
            ' remaining steps.
            If ownTransaction Then
                If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
                cnMain.Dispose()
            End If

        End Try

        Return updResults

    End Function
    ''' <summary>
    ''' Builds a check report with a stub subreport in one serializable transaction. The stub report
    ''' is generated first because its key must be in the Links row before the main APCheck report
    ''' is created. The stub's own row is saved last because it needs the main report key as
    ''' MainReportKey. ReportKey is ByRef and receives the main report key.
    ''' </summary>
    Public Function CheckWizardSave(ByVal MainDataControl As SuDataControl, ByVal MainFields As SuDataControl, _
            ByVal SubReportFields As DataSet, ByVal MainReportFields As DataSet, _
            ByVal ViewGroupKey As Integer, ByRef ReportKey As Integer, _
            ByVal txtHeaderFont As SuControlParent, _
            ByVal PrintDetail As Boolean, ByVal PrintHeader As Boolean, ByVal NumberOfColumns As Integer, _
            ByVal PrintZeroBalanceChecks As Boolean, ByVal StubHeight As Decimal) As NortaNix.UpdateResults

        Dim cnMain As SqlConnection = New SqlConnection(ConnectionString)
        Dim updResults As NortaNix.UpdateResults

        Dim trans As SqlTransaction = Nothing

        Try
            cnMain.Open()
            trans = cnMain.BeginTransaction(IsolationLevel.Serializable)

            ' Save the subreport first
            Dim wizSubreports As DataSet = New DataSet
            ' With no subreport row yet, a copy of the main wizard table is renamed into the
            ' subreport table. Otherwise the existing subreport row takes the main row's name,
            ' title, parameter, sort and option settings. Working on copies keeps these edits out
            ' of MainDataControl's own tables.
            If MainDataControl.EditDataSet.Tables("SubReports").Rows.Count = 0 Then
                ' Add a record
                wizSubreports.Tables.Add(MainDataControl.EditDataSet.Tables(0).Copy)
                ' DataSet table lookups fall back to a case-insensitive match, so
                ' Tables("SubReports") still finds this table.
                wizSubreports.Tables(0).TableName = "Subreports"
                With wizSubreports.Tables("SubReports").Rows(0)
                    .Item(SU.Fields.ViewGroupKey.ToString) = ViewGroupKey
                    .Item(SU.Fields.WizardOutput.ToString) = True

                End With
            Else
                wizSubreports.Tables.Add(MainDataControl.EditDataSet.Tables("SubReports").Copy)
                With wizSubreports.Tables("SubReports").Rows(0)
                    .Item(SU.Fields.ReportName.ToString) = MainDataControl.EditDataRow(SU.Fields.ReportName.ToString)
                    .Item(SU.Fields.ReportTitle.ToString) = MainDataControl.EditDataRow(SU.Fields.ReportTitle.ToString)
                    .Item(SU.Fields.UseParameters.ToString) = MainDataControl.EditDataRow(SU.Fields.UseParameters.ToString)
                    .Item(SU.Fields.UseSort.ToString) = MainDataControl.EditDataRow(SU.Fields.UseSort.ToString)
                    .Item(SU.Fields.SUReportOptionListKey.ToString) = MainDataControl.EditDataRow(SU.Fields.SUReportOptionListKey.ToString)
                End With
            End If
            ' RWReports is copied in beside the subreport table, and SetDefaultFonts gets the same
            ' header font control for both font arguments.
            wizSubreports.Tables.Add(MainDataControl.EditDataSet.Tables(SU.Tables.RWReports.ToString).Copy)
            SetDefaultFonts(wizSubreports, "", txtHeaderFont, txtHeaderFont)

            ' Save the stub subreport
            Dim ReportKeySubreport As Integer = EVDERELNumbers.IntegerValue(wizSubreports, SU.Fields.ReportKey.ToString)
            With wizSubreports.Tables("SubReports").Rows(0)
                ' The stub gets the main description plus " Stub Subreport" and the APSubCheck
                ' wizard type before CreateReport reads the row.
                .Item(SU.Fields.ReportDescription.ToString) = MainDataControl.EditDataRow(SU.Fields.ReportDescription.ToString).ToString & " Stub Subreport"
                .Item(SU.Fields.WizardTypeKey.ToString) = SU.LookUpValues.WizardTypes.APSubCheck

            End With
            ' Only the stub gets True and NumberOfColumns; the main report below is built with
            ' False and 0.
            Dim r2 As ReportWizard = New ReportWizard(ReportKeySubreport, ViewGroupKey, SU.LookUpValues.WizardTypes.APSubCheck, _
                wizSubreports, SubReportFields, True, NumberOfColumns, trans, cnMain, SU.RWReportTypes.ActiveReport)
            ReportKeySubreport = r2.CreateReport
            SubReportFields.Dispose()

            ' If the report key was null (because the main report is not used), assign it
            If wizSubreports.Tables("SubReports").Rows(0).Item(SU.Fields.ReportKey.ToString) Is DBNull.Value Then
                wizSubreports.Tables("SubReports").Rows(0).Item(SU.Fields.ReportKey.ToString) = ReportKeySubreport
            End If

            ' Create the link
            Dim dtLinks As DataTable = MainDataControl.EditDataSet.Tables("Links")
            ' An empty Links table gets one row so the link can be written to row 0. The table's
            ' rows must be dsSubreportLinks.LinksRow for the cast to succeed. Both link sides use
            ' the check key, joining each check to its own stub rows.
            If dtLinks.Rows.Count = 0 Then dtLinks.Rows.Add(dtLinks.NewRow)
            Dim drLink As dsSubreportLinks.LinksRow = dtLinks.Rows(0)
            With drLink
                .BeginEdit()
                .ChildField = "[vglChecks].[CheckKey]"
                .ParentField = "[vglChecks].[CheckKey]"
                .SubreportKey = ReportKeySubreport
                .EndEdit()
            End With

            ' Save the APCheck report
            r2 = New ReportWizard(ReportKey, ViewGroupKey, SU.LookUpValues.WizardTypes.APCheck, _
                MainDataControl.EditDataSet, MainReportFields, False, 0, trans, cnMain, SU.RWReportTypes.ActiveReport)
            ' The Decimal stub height is narrowed to Single before CreateReport lays out the main
            ' report.
            r2.StubHeightUsable = Convert.ToSingle(StubHeight)
            ReportKey = r2.CreateReport()
            MainReportFields.Dispose()

            ' set values
            With MainDataControl.EditDataSet.Tables(SU.Tables.APCheckReports.ToString).Rows(0)
                ' Set detail width and heights
                .Item(SU.Fields.APCheckPrintDetail.ToString) = PrintDetail
                .Item(SU.Fields.APCheckPrintHeader.ToString) = PrintHeader
                ' Detail lines scale with the column count: 8 lines from the wizard with 2 columns
                ' stores 16.
                .Item(SU.Fields.APCheckDetailLines.ToString) = r2.APCheckDetailLines * NumberOfColumns
                .Item(SU.Fields.APCheckAlphaAmountCharWidth.ToString) = r2.APAlphaAmountCharWidth
                .Item(SU.Fields.PrintZeroBalanceChecks.ToString) = PrintZeroBalanceChecks
                .Item(SU.Fields.APCheckPrintSpanishText.ToString) = False
                .Item(SU.Fields.IsCheckWritingSoftware.ToString) = False

            End With

            ' If the report key was null (because the main report is not used), assign it
            If MainDataControl.EditDataRow(SU.Fields.ReportKey.ToString) Is DBNull.Value Then
                ' A main row without a key takes the new one and is marked as an Application
                ' report.
                MainDataControl.EditDataRow(SU.Fields.ReportKey.ToString) = ReportKey
                MainDataControl.EditDataRow(SU.Fields.ReportTypeKey.ToString) = SU.LookUpValues.ReportTypes.Application
            End If

            ' Save the APCheck
            updResults = APCheckWizardSave(MainDataControl.EditDataSet, trans, cnMain)

            ' Save the sections
            If updResults.ErrorNumber = 0 Then
                MainFields.BatchKey = ReportKey
                updResults = suWizardSectionsSave(MainFields.EditDataSet, MainFields.BatchKey, trans, cnMain)
                If updResults.ErrorNumber = 0 Then
                    ' save the stub report
                    wizSubreports.Tables("SubReports").Rows(0).Item(SU.Fields.MainReportKey.ToString) = ReportKey
                    wizSubreports.Tables("SubReports").Rows(0).Item(SU.Fields.ReportTypeKey.ToString) = SU.LookUpValues.ReportTypes.Application
                    ' The stub row is saved only after the sections succeed, now pointing at the
                    ' main report; WizardCheckSubreportSave is given trans but not the connection.
                    updResults = WizardCheckSubreportSave(wizSubreports, trans)

                End If

            End If

            trans.Commit()

        Catch ex As Exception
            updResults = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then trans.Rollback()

        Finally
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()
        End Try

        Return updResults

    End Function

    ''' <summary>
    ''' Saves a check-writing-software layout. It derives the lines per page from which sections
    ''' exist and the layout type, then creates or renames the clsRwReport. It flags the wizard row,
    ''' fills the APCheckReports row, and saves that row with its sections in one transaction. No
    ''' ReportWizard runs here; the layout comes from the sections already in MainFields.
    ''' </summary>
    Public Function CheckWritingSoftwareSave(ByVal MainDataControl As SuDataControl, ByVal MainFields As SuDataControl, _
            ByVal ViewGroupKey As Integer, ByRef ReportKey As Integer) As NortaNix.UpdateResults

        Dim cnMain As SqlConnection = New SqlConnection(ConnectionString)
        ' Base line count, adjusted below. Example: sections of both kinds with a Preprinted
        ' layout give 20 - 2 = 18; no sections at all with a layout outside the three listed gives
        ' 22.
        Dim ReportLineNumbersPerPage As Integer = 20
        Dim HasMainReport As Boolean
        Dim HasSubReport As Boolean
        Dim updResults As NortaNix.UpdateResults

        Dim trans As SqlTransaction = Nothing

        Try

            Dim dvSections As DataView = New DataView()
            dvSections.Table = MainFields.EditDataSet.Tables(SU.Tables.ReportLayoutSections.ToString)
            ' Sections of the enum member with value 3 count as main-report sections and every
            ' other type as subreport sections. Both filters compare SectionType with that
            ' member's text name.
            dvSections.RowFilter = SU.Fields.SectionType.ToString & "= '" & CType(3, DataDynamics.ActiveReports.SectionType).ToString & "'"
            HasMainReport = dvSections.Count > 0
            dvSections.RowFilter = SU.Fields.SectionType.ToString & "<> '" & CType(3, DataDynamics.ActiveReports.SectionType).ToString & "'"
            HasSubReport = dvSections.Count > 0
            dvSections.Dispose()

            ' There will always be a header and footer
            If HasMainReport = False Then ReportLineNumbersPerPage += 1
            ' Each kind of section that is absent adds one line.
            If HasSubReport = False Then ReportLineNumbersPerPage += 1

            ' Subtract 1 if pre printed and 1 if a form feed comes up after the last record
            ' When printed on a roll (the form feed is not at the top of a check), this is not true

            dvSections.Dispose()
            ' The layout type is read from APCheckLayoutTypeKey before the row is rewritten; the
            ' CheckLayoutTypeKey set to Laser later is a different field.
            Select Case EVDERELNumbers.IntegerValue(MainDataControl.EditDataSet, SU.Tables.APCheckReports.ToString, SU.Fields.APCheckLayoutTypeKey.ToString)
                Case SU.LookUpValues.CheckLayouts.Preprinted, SU.LookUpValues.CheckLayouts.Hybrid, SU.LookUpValues.CheckLayouts.Ipac
                    ReportLineNumbersPerPage -= 2
            End Select

            ' The connection opens only after the line counting, which reads in-memory tables
            ' alone.
            cnMain.Open()
            trans = cnMain.BeginTransaction(IsolationLevel.Serializable)

            ' Save the report
            Dim r As clsRwReport
            ' A ReportKey of 0 inserts a new report named from the description and returns its key
            ' through ByRef ReportKey. Any other value loads that report and only renames it.
            If ReportKey = 0 Then
                r = New clsRwReport(SU.RWReportTypes.ActiveReport, True)
                r.DB_Insert(ViewGroupKey, MainDataControl.EditDataRow(SU.Fields.ReportDescription.ToString).ToString, SU.RWReportTypes.ActiveReport, r.ActiveReport, False, False, False, False, trans, cnMain)
                ReportKey = r.ReportKey
            Else
                r = New clsRwReport(ReportKey)
                r.ReportName = MainDataControl.EditDataRow(SU.Fields.ReportDescription.ToString).ToString
                r.DB_Update(trans, cnMain)
            End If

            ' The wizard row is marked as an APCheckFile wizard with output on and criteria off.
            With MainDataControl.EditDataRow
                .Item(SU.Fields.WizardTypeKey.ToString) = SU.LookUpValues.WizardTypes.APCheckFile
                .Item(SU.Fields.UseCriteria.ToString) = False
                .Item(SU.Fields.WizardOutput.ToString) = True
            End With

            ' set values
            With MainDataControl.EditDataSet.Tables(SU.Tables.APCheckReports.ToString).Rows(0)
                ' Set detail width and heights
                .Item(SU.Fields.APCheckPrintDetail.ToString) = HasMainReport
                .Item(SU.Fields.APCheckPrintHeader.ToString) = HasSubReport
                ' The derived line count becomes the detail lines. Print detail and print header
                ' follow whether main and subreport sections exist.
                .Item(SU.Fields.APCheckDetailLines.ToString) = ReportLineNumbersPerPage
                .Item(SU.Fields.APCheckAlphaAmountCharWidth.ToString) = 55
                .Item(SU.Fields.APCheckPrintSpanishText.ToString) = False
                .Item(SU.Fields.PrintRemitInfo.ToString) = False
                .Item(SU.Fields.AllowBackgroundPrinting.ToString) = False
                .Item(SU.Fields.IsCheckWritingSoftware.ToString) = True
                .Item(SU.Fields.CheckLayoutTypeKey.ToString) = SU.LookUpValues.CheckLayouts.Laser
            End With

            ' If the report key was null (because the main report is not used), assign it
            If MainDataControl.EditDataRow(SU.Fields.ReportKey.ToString) Is DBNull.Value Then
                MainDataControl.EditDataRow(SU.Fields.ReportKey.ToString) = ReportKey
                MainDataControl.EditDataRow(SU.Fields.ReportTypeKey.ToString) = SU.LookUpValues.ReportTypes.Application
            End If

            ' Save the APCheck
            updResults = APCheckWizardSave(MainDataControl.EditDataSet, trans, cnMain)

            ' Save the sections
            If updResults.ErrorNumber = 0 Then
                ' Sections are saved under the report key only after the APCheck row saved without
                ' an error number.
                MainFields.BatchKey = ReportKey
                updResults = suWizardSectionsSave(MainFields.EditDataSet, MainFields.BatchKey, trans, cnMain)
            End If

            trans.Commit()

        Catch ex As Exception
            updResults = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then trans.Rollback()

        Finally
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()
        End Try

        Return updResults

    End Function

End Class
