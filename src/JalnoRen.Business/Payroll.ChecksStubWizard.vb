' Builds and saves payroll check-stub report wizards. WizardPayeeChecks lays out the stub's group
' rows and creates a stub subreport and the main check report through ReportWizard. It then saves
' the wizard, payment-format, field-section and subreport rows, all inside one serializable
' transaction. The two private save methods follow one pattern: write the wizard table, then
' APPaymentFormats, then point AP control key columns at the payment format through an update
' stored procedure. They open their own connection only when the caller passes none. Option
' Compare Text makes the string comparisons here case-insensitive, including the column-name
' Select Case.
Option Compare Text

#Region " Imports """

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Decimal
Imports System.Reflection.MethodInfo
Imports System.Windows.Forms

Imports CookComputing.XmlRpc

Imports JalnoRen.Data
Imports JalnoRen.Data.SuDatabase
Imports JalnoRen.SasControls
Imports JalnoRen.SasInterfaces
Imports NortaNix
Imports EVDEREL
Imports EVDEREL.SuReportDesigner

#End Region

Partial Public Class Payroll : Inherits SasBusiness

#Region " Private Methods "


    ''' <summary>
    ''' Saves the checks stub wizard to the database.
    ''' </summary>
    ''' <param name="ds">Checks stub DataSet containing data for the wizard.</param>
    Private Function WizardEmployeeChecksSave( _
        ByVal ds As DataSet, _
        ByVal trans As SqlTransaction, _
        ByVal cnMain As SqlConnection) As UpdateResults

        ' Command objects
        Dim cmdInsert As New SqlCommand
        ' The same three command objects are first filled by suWizardCommands and then refilled by
        ' suWizardCheckDetailsCommands, so each fill must finish before its UpdateDataset call.
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand

        ' The update results..
        Dim ur As New UpdateResults(0, "")

        ' Are we doing the transaction? 
        Dim blnLocalTrans As Boolean = False

        ' All writes below share one connection and transaction, whether the caller supplied it or
        ' it is opened here.
        Try

            ' Make is easier when checking for whether the row is added..
            DataZeroNulls(ds.Tables(0))

            ' APPaymentFormats nulls are zeroed only when the first wizard row is new (Added); a
            ' modified or unchanged wizard row leaves that table's nulls in place.
            If ds.Tables(0).Rows.Count > 0 AndAlso ds.Tables(0).Rows(0).RowState = DataRowState.Added Then
                DataZeroNulls(ds.Tables(SU.Tables.APPaymentFormats.ToString))
            End If

            ' No in transaction?
            If cnMain Is Nothing Then
                ' A Nothing connection marks a standalone call. This method then owns the
                ' connection and transaction and must commit, roll back and dispose them itself;
                ' callers passing a connection are expected to pass its transaction too.
                blnLocalTrans = True
                cnMain = New SqlConnection(ConnectionString)
                cnMain.Open()
                trans = cnMain.BeginTransaction(IsolationLevel.Serializable)
            End If

            ' suWizardCommands takes insert, update, delete in that order, but
            ' SqlHelper.UpdateDataset below takes insert, delete, update, so keep the argument
            ' orders as they are.
            suWizardCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain)

            ' Save the ReportWizards table changes...
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            ' Now the APPaymentFormats changes
            Dim intAPPaymentFormatKey As Integer
            ' The transmittal flag is read from APPaymentFormats before that table is saved; it
            ' decides both which AP control columns are set and which parameters the update
            ' command carries.
            Dim blnTransFieldsPopulated As Boolean
            ' And (not AndAlso) evaluates both tests. Both must hold: a wizard row to read the key
            ' from, and further tables holding APPaymentFormats and APControlTable.
            If ds.Tables(0).Rows.Count > 0 And ds.Tables.Count > 1 Then
                ' Read after the wizard table update, so any key that update writes back into the
                ' row is the one used as the payment format key.
                intAPPaymentFormatKey = EVDERELNumbers.IntegerValue(ds, SU.Fields.ReportKey.ToString)
                blnTransFieldsPopulated = EVDERELMisc.BooleanValue(ds, SU.Tables.APPaymentFormats.ToString, SU.Fields.TransFieldsPopulated.ToString)
                suWizardCheckDetailsCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain, intAPPaymentFormatKey)
                ' Save the APPaymentFormats table changes...
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.APPaymentFormats.ToString)

                ' Each SelectedKeySet call pairs an APControlTable key column with a default-name
                ' string and the payment format key; check, direct deposit and email columns are
                ' always passed.
                SelectedKeySet(ds.Tables(SU.Tables.APControlTable.ToString), "DefaultCheckFormat", SU.Fields.PayeeChecksPaymentFormatKey.ToString, intAPPaymentFormatKey)
                SelectedKeySet(ds.Tables(SU.Tables.APControlTable.ToString), "DefaultDirectDepositFormat", SU.Fields.DirectDepositFormatKey.ToString, intAPPaymentFormatKey)
                SelectedKeySet(ds.Tables(SU.Tables.APControlTable.ToString), "DefaultEmailFormat", SU.Fields.EmailFormatKey.ToString, intAPPaymentFormatKey)

                ' The two transmittal key columns are passed only when TransFieldsPopulated was
                ' true, matching the optional parameters added further down.
                If blnTransFieldsPopulated Then
                    SelectedKeySet(ds.Tables(SU.Tables.APControlTable.ToString), "DefaultCheckFormat", SU.Fields.PayCheckTransmittalFormatKey.ToString, intAPPaymentFormatKey)
                    SelectedKeySet(ds.Tables(SU.Tables.APControlTable.ToString), "DefaultDirectDepositFormat", SU.Fields.DirectDepositTransmittalFormatKey.ToString, intAPPaymentFormatKey)
                End If

                ' Reset the commands..
                cmdInsert = New SqlCommand
                ' Fresh commands drop the APPaymentFormats configuration; only the update command
                ' is set up, so this step is built for modified APControlTable rows only.
                cmdUpdate = New SqlCommand
                cmdDelete = New SqlCommand

                With cmdUpdate
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.APControlTableUpdate.ToString

                    ' Each SqlParameter maps a source column by name; Current version values are
                    ' sent for the format keys.
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CurrentUserKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.PayeeChecksPaymentFormatKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayeeChecksPaymentFormatKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.DirectDepositFormatKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DirectDepositFormatKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.EmailFormatKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmailFormatKey.ToString, DataRowVersion.Current, Nothing))


                    ' With the flag false the call omits both transmittal parameters, so those
                    ' columns are not sent.
                    If blnTransFieldsPopulated Then
                        .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.PayCheckTransmittalFormatKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayCheckTransmittalFormatKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.DirectDepositTransmittalFormatKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DirectDepositTransmittalFormatKey.ToString, DataRowVersion.Current, Nothing))
                    End If

                    ' The key and UD values go in from the row's Original version, i.e. as they
                    ' were before the edits above.
                    .Parameters.Add(New SqlParameter(String.Concat("@Original_", SU.Fields.APControlKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.APControlKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@Original_", SU.Fields.UD.ToString), SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UD.ToString, DataRowVersion.Original, Nothing))

                    ' Unlike the other parameters, this one has no source column and carries
                    ' SystemSettings.CurrentUserKey as a fixed value for every row.
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.APControlTable.ToString)
            End If

            ' Commit the changes if this is a local transaction...
            If blnLocalTrans Then
                ' A caller-supplied transaction is left open here; the caller commits or rolls it
                ' back.
                trans.Commit()
            End If

        Catch ex As Exception

            ' The error result is built first, but it only reaches the caller on the
            ' local-transaction path.
            ur = SystemExceptionMessage(ex)

            ' Pass the error up if we did not do the transaction
            If blnLocalTrans Then
                If trans Is Nothing = False Then
                    trans.Rollback()
                End If
            Else
                ' Rethrowing lets the owner of the shared transaction roll it back;
                ' WizardPayeeChecks does so in its own Catch.
                Throw
            End If

        Finally

            ' Only a connection opened by this method is closed and disposed; a caller's
            ' connection stays open for its later steps.
            If blnLocalTrans Then
                If cnMain Is Nothing = False AndAlso cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If

                cnMain.Dispose()
            End If

        End Try

        Return ur

    End Function


    ''' <summary>
    ''' Returns the result of the last save step run, or an exception message. ReportKey is in/out
    ''' (existing main report key in, created or reused key out). intDialogResult becomes Yes on a
    ''' full save and Cancel when a later save step reports an error. The caller's
    ''' dsMainReportFields is disposed here and must not be reused.
    ''' </summary>
    Public Function WizardPayeeChecks( _
        ByVal MainDataControl As SuDataControl, _
        ByVal MainFields As SuDataControl, _
        ByVal dsSubreportFields As DataSet, _
        ByVal dsMainReportFields As DataSet, _
        ByVal ViewGroupKey As Integer, _
        ByRef ReportKey As Integer, _
        ByRef intDialogResult As DialogResult, _
        ByVal txtHeaderFont As SuControlParent, _
        ByVal PrintHeader As Boolean, _
        ByVal PrintDetail As Boolean, _
            ByVal ColumnCount As Integer, _
        ByVal StubHeight As Decimal) As UpdateResults

        ' Create the connection
        Dim cnMain As New SqlConnection(ConnectionString)

        ' Make the trans null
        Dim trans As SqlTransaction = Nothing

        ' The group rows are built in memory before any connection is opened, so a failure there
        ' never starts a transaction.
        Try

            ' First add the Stub info (need to clear the section in case the subreport already exists
            WizardClearSubreportSections(dsSubreportFields, "StubDetail")
            ' Three groups, in order: check key, then the name/deduction description, then the
            ' school ID field. Their sequence numbers 1 to 3 fix the nesting of the stub detail.
            WizardAddGroupRow(dsSubreportFields, "vprChecks.CheckKey", "", "Group_01", 1, 0, SU.LookUpValues.SectionPropertys.GroupAPCheckKey, SU.LookUpValues.SectionPropertys.GroupAPCheckKey, False, False, Nothing, Nothing, Zero, Zero, SU.LookUpValues.SortOrders.NoSort, -10)
            WizardAddGroupRow(dsSubreportFields, "vprPayeeChecks.EmployeeNameDeductionCheckDescription", "", "Group_02", 2, 0, SU.LookUpValues.SectionPropertys.CheckDescription, SU.LookUpValues.SectionPropertys.CheckDescription, False, False, Nothing, Nothing, Zero, Zero, SU.LookUpValues.SortOrders.NoSort, -11)
            WizardAddGroupRow(dsSubreportFields, "vprPayeeChecks.EmployeeInformationDeductionSchoolIDNumber", "", "Group_03", 3, 0, SU.LookUpValues.SectionPropertys.CheckDescription, SU.LookUpValues.SectionPropertys.CheckDescription, False, False, Nothing, Nothing, Zero, Zero, SU.LookUpValues.SortOrders.NoSort, -12)
            ' Accepting changes marks the new group rows Unchanged before dsSubreportFields
            ' reaches ReportWizard.
            dsSubreportFields.AcceptChanges()

            ' Open the connection
            cnMain.Open()

            ' Begin a transaction
            trans = cnMain.BeginTransaction(IsolationLevel.Serializable)

            ' Declare a return value from the create reports function.
            Dim rw As ReportWizard
            Dim intSubReportKey As Integer
            Dim dvParentLinks As DataView
            Dim drLink As DataRow

            ' Now add the checks subreport
            ' Create the dataset to be passed
            Dim SubreportDS As New DataSet

            ' Zero stands for a subreport not yet created; it stays zero only when no SubReports
            ' row exists.
            intSubReportKey = 0

            ' Add the main subreports table
            Dim strEmployeesToPay As String = "-Stub Subreport"
            ' Only the first row of SubReports is ever used, so at most one stub subreport per
            ' wizard is handled here.
            Dim dvSubReports As New DataView(MainDataControl.EditDataSet.Tables("SubReports"))

            ' No subreport yet: the main wizard table is copied and its first row becomes the
            ' template. Clearing ReportKey makes ReportWizard create a new report.
            If dvSubReports.Count = 0 Then
                SubreportDS.Tables.Add(MainDataControl.EditDataSet.Tables(0).Copy)
                ' Renamed "Subreports" but later looked up as "SubReports"; DataTableCollection
                ' falls back to a case-insensitive match when only one table fits, so both
                ' spellings find it.
                SubreportDS.Tables(0).TableName = "Subreports"
                With SubreportDS.Tables("SubReports").Rows(0)
                    .Item(SU.Fields.ReportKey.ToString) = DBNull.Value

                    .Item(SU.Fields.ViewGroupKey.ToString) = ViewGroupKey
                    .Item(SU.Fields.IsActive.ToString) = True
                    .Item(SU.Fields.WizardType.ToString) = SU.LookUpValues.WizardTypes.CheckStubDetail
                End With
            Else
                ' This is implied with a clear report in CreateReport
                SubreportDS.Tables.Add(MainDataControl.EditDataSet.Tables("SubReports").Clone)

                ' Existing subreport: a schema-only clone gets a copy of that row, so its
                ' ReportKey is reused and the report is rebuilt over it.
                Dim drNew As DataRow = SubreportDS.Tables(0).NewRow
                EVDERELData.CopyDataRow(dvSubReports(0).Row, drNew, "")

                SubreportDS.Tables(0).Rows.Add(drNew)
                intSubReportKey = EVDERELNumbers.IntegerValue(SubreportDS, SU.Fields.ReportKey.ToString)
                With SubreportDS.Tables("SubReports").Rows(0)
                    ' Resize, overwrite and export settings always follow the main wizard row, so
                    ' edits there reach the existing subreport.
                    .Item(SU.Fields.AutoResize.ToString) = MainDataControl.EditDataRow.Item(SU.Fields.AutoResize.ToString)
                    .Item(SU.Fields.MaxResizeCharWidth.ToString) = MainDataControl.EditDataRow.Item(SU.Fields.MaxResizeCharWidth.ToString)
                    .Item(SU.Fields.MaxResizeHeight.ToString) = MainDataControl.EditDataRow.Item(SU.Fields.MaxResizeHeight.ToString)
                    .Item(SU.Fields.AllowOverwrite.ToString) = MainDataControl.EditDataRow.Item(SU.Fields.AllowOverwrite.ToString)
                    .Item(SU.Fields.ExportFromBaseFile.ToString) = MainDataControl.EditDataRow.Item(SU.Fields.ExportFromBaseFile.ToString)
                End With
            End If
            ' APCheckFormats travels with the subreport data so ReportWizard sees the check format
            ' settings.
            SubreportDS.Tables.Add(MainDataControl.EditDataSet.Tables(SU.Tables.APCheckFormats.ToString).Copy)

            SetDefaultFonts(SubreportDS, "", txtHeaderFont, txtHeaderFont)

            With SubreportDS.Tables("SubReports").Rows(0)
                ' The description is derived from the main one, e.g. "Payroll Checks" becomes
                ' "Payroll Checks-Stub Subreport".
                .Item(SU.Fields.ReportDescription.ToString) = MainDataControl.EditDataRow.Item(SU.Fields.ReportDescription.ToString).ToString & strEmployeesToPay
            End With

            ' Create the new reports
            rw = New ReportWizard(intSubReportKey, ViewGroupKey, SU.LookUpValues.WizardTypes.CheckStubDetail, SubreportDS, dsSubreportFields, True, ColumnCount, trans, cnMain, SU.RWReportTypes.Standard)

            ' CreateReport runs on the shared connection and transaction and returns the subreport
            ' key. A new subreport gets that key stamped into its still-null ReportKey so the
            ' later subreport save writes it.
            intSubReportKey = rw.CreateReport()
            If SubreportDS.Tables("SubReports").Rows(0).Item(SU.Fields.ReportKey.ToString) Is DBNull.Value Then
                SubreportDS.Tables("SubReports").Rows(0).Item(SU.Fields.ReportKey.ToString) = intSubReportKey
            End If

            ' Now add the Links
            ' apChecks link
            dvParentLinks = New DataView(MainDataControl.EditDataSet.Tables("Links"))
            ' The filter is built from the key's text; with key 57 it reads "SubreportKey=57" and
            ' finds that subreport's existing link row.
            dvParentLinks.RowFilter = dsSubreportLinks.Fields.SubreportKey.ToString & "=" & intSubReportKey.ToString

            drLink = Nothing
            With MainDataControl.EditDataSet.Tables("Links")
                ' An existing link row is reused, so rerunning the wizard rewrites the one link
                ' rather than adding another.
                If dvParentLinks.Count = 0 Then
                    drLink = .NewRow
                    .Rows.Add(drLink)
                Else
                    drLink = dvParentLinks(0).Row
                End If
            End With

            ' The cast needs the Links table to be the typed dsSubreportLinks table; an untyped
            ' table throws here and the Catch rolls back.
            Dim drL As dsSubreportLinks.LinksRow = drLink
            With drL
                .BeginEdit()
                .SubreportKey = intSubReportKey
                ' Parent and child both join on the check key, so each check shows only its own
                ' stub rows.
                .ChildField = "[vprChecks].[CheckKey]"
                .ParentField = "[vprChecks].[CheckKey]"
                .Sequence = 0
                .PlaceBeside = False
                .EndEdit()
            End With

            ' Save to the dataset...
            MainDataControl.EditDataSet.Tables("Links").AcceptChanges()

            ' Create the main report
            rw = New ReportWizard(ReportKey, ViewGroupKey, SU.LookUpValues.WizardTypes.CheckStub, _
                MainDataControl.EditDataSet, dsMainReportFields, False, 0, trans, cnMain, SU.RWReportTypes.Standard)

            ' StubHeightUsable must be set before CreateReport, which builds the main report.
            rw.StubHeightUsable = StubHeight

            ' The returned key goes back to the caller through ByRef ReportKey and is used below
            ' for the main row, the field sections and the subreport's MainReportKey.
            ReportKey = rw.CreateReport()

            ' Kill the DataSet
            dsMainReportFields.Dispose()

            ' CheckCopies of zero counts as one check per page, so detail lines are never zeroed.
            ' E.g. 12 detail lines with 3 copies gives 36; with 0 copies it gives 12.
            Dim intNumberChecksPerPage As Integer = EVDERELNumbers.IntegerValue(MainDataControl.EditDataRow, SU.Fields.CheckCopies.ToString)
            If intNumberChecksPerPage = 0 Then
                intNumberChecksPerPage = 1
            End If
            ' Only the first APPaymentFormats row is set; these wizard defaults overwrite any
            ' advanced stub and transmittal settings.
            With MainDataControl.EditDataSet.Tables(SU.Tables.APPaymentFormats.ToString).Rows(0)
                .Item(SU.Fields.AllowStubSideBySide.ToString) = PrintDetail
                .Item(SU.Fields.PrintHeader.ToString) = PrintHeader
                .Item(SU.Fields.CheckDetailLines.ToString) = rw.APCheckDetailLines * intNumberChecksPerPage
                .Item(SU.Fields.CheckAmtCharSpacing.ToString) = rw.APAlphaAmountCharWidth
                .Item(SU.Fields.AdvancedStubCustomization.ToString) = False
                .Item(SU.Fields.AllowMultiEmpChk.ToString) = False
                .Item(SU.Fields.TransFieldsPopulated.ToString) = False
            End With

            ' Keys and types are stamped only on a new wizard row; an existing row keeps its
            ' stored keys.
            If MainDataControl.EditDataRow.Item(SU.Fields.ReportKey.ToString) Is DBNull.Value Then
                ' Add the Checks report info
                MainDataControl.EditDataRow.Item(SU.Fields.ReportKey.ToString) = ReportKey
                MainDataControl.EditDataRow.Item(SU.Fields.ViewGroupKey.ToString) = ViewGroupKey
                MainDataControl.EditDataRow.Item(SU.Fields.WizardType.ToString) = SU.LookUpValues.WizardTypes.CheckStub
                MainDataControl.EditDataRow.Item(SU.Fields.ReportTypeKey.ToString) = SU.LookUpValues.ReportTypes.ChkDetailWiz
            End If

            ' Save the check info
            WizardPayeeChecks = WizardPayeeChecksSave(MainDataControl.EditDataSet, trans, cnMain)

            ' Each later save runs only if the one before returned ErrorNumber 0; the function's
            ' return value always holds the last step that ran.
            If WizardPayeeChecks.ErrorNumber = 0 Then

                ' Save the fields info for both
                WizardPayeeChecks = suWizardSectionsSave(MainFields.EditDataSet, ReportKey, trans, cnMain)

                If WizardPayeeChecks.ErrorNumber = 0 Then

                    intDialogResult = DialogResult.Yes
                    ' Points the subreport at the main report just created before the subreport
                    ' row is saved.
                    SubreportDS.Tables("SubReports").Rows(0).Item(SU.Fields.MainReportKey.ToString) = ReportKey
                    SubreportDS.Tables("SubReports").Rows(0).Item(SU.Fields.ReportTypeKey.ToString) = SU.LookUpValues.ReportTypes.ChkDetailWiz

                    WizardPayeeChecks = WizardCheckSubreportSave(SubreportDS, trans)
                    ' A failed subreport save turns the Yes set above into Cancel.
                    If WizardPayeeChecks.ErrorNumber <> 0 Then
                        intDialogResult = DialogResult.Cancel
                    End If
                Else
                    intDialogResult = DialogResult.Cancel
                End If
            End If

            ' Commit the changes...
            trans.Commit()

        Catch ex As Exception
            ' Any exception from report creation or a save rolls back the whole transaction,
            ' including both reports.
            WizardPayeeChecks = SystemExceptionMessage(ex)

            If trans Is Nothing = False Then
                trans.Rollback()
            End If
        Finally
            ' This method always owns its connection, so it is closed and disposed on every path.
            If cnMain Is Nothing = False AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If

            cnMain.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Saves the checks stub wizard to the database.
    ''' </summary>
    ''' <param name="ds">Checks stub DataSet containing data for the wizard.</param>
    Private Function WizardPayeeChecksSave( _
        ByVal ds As DataSet, _
        ByVal trans As SqlTransaction, _
        ByVal cnMain As SqlConnection) As UpdateResults

        ' Command objects
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand

        ' The update results..
        Dim ur As New UpdateResults(0, "")

        ' Are we doing the transaction? 
        Dim blnLocalTrans As Boolean = False

        Try

            ' Make is easier when checking for whether the row is added..
            DataZeroNulls(ds.Tables(0))

            If ds.Tables(0).Rows.Count > 0 AndAlso ds.Tables(0).Rows(0).RowState = DataRowState.Added Then
                DataZeroNulls(ds.Tables(SU.Tables.APPaymentFormats.ToString))
            End If

            ' No in transaction?
            If cnMain Is Nothing Then
                blnLocalTrans = True
                cnMain = New SqlConnection(ConnectionString)
                cnMain.Open()
                trans = cnMain.BeginTransaction(IsolationLevel.Serializable)
            End If

            suWizardCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain)

            ' Save the ReportWizards table changes...
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            ' Now the APPaymentFormats changes
            Dim intAPPaymentFormatKey As Integer
            If ds.Tables(0).Rows.Count > 0 And ds.Tables.Count > 1 Then
                intAPPaymentFormatKey = EVDERELNumbers.IntegerValue(ds, SU.Fields.ReportKey.ToString)
                suWizardCheckDetailsCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain, intAPPaymentFormatKey)
                ' Save the APPaymentFormats table changes...
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.APPaymentFormats.ToString)

                SelectedKeySet(ds.Tables(SU.Tables.APControlTable.ToString), "DefaultCheckFormat", SU.Fields.PayCheckTransmittalFormatKey.ToString, intAPPaymentFormatKey)
                SelectedKeySet(ds.Tables(SU.Tables.APControlTable.ToString), "DefaultDirectDepositFormat", SU.Fields.DirectDepositTransmittalFormatKey.ToString, intAPPaymentFormatKey)

                ' Reset the commands..
                cmdInsert = New SqlCommand
                cmdUpdate = New SqlCommand
                cmdDelete = New SqlCommand

                With cmdUpdate
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.APControlTableUpdate.ToString

                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CurrentUserKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.PayCheckTransmittalFormatKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayCheckTransmittalFormatKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.DirectDepositTransmittalFormatKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DirectDepositTransmittalFormatKey.ToString, DataRowVersion.Current, Nothing))

                    .Parameters.Add(New SqlParameter(String.Concat("@Original_", SU.Fields.APControlKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.APControlKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter(String.Concat("@Original_", SU.Fields.UD.ToString), SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UD.ToString, DataRowVersion.Original, Nothing))

                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.APControlTable.ToString)
            End If

            ' Commit the changes if this is a local transaction...
            If blnLocalTrans Then
                trans.Commit()
            End If

        Catch ex As Exception

            ur = SystemExceptionMessage(ex)

            ' Pass the error up if we did not do the transaction
            If blnLocalTrans Then
                If trans Is Nothing = False Then
                    trans.Rollback()
                End If
            Else
                Throw
            End If

        Finally

            If blnLocalTrans Then
                If cnMain Is Nothing = False AndAlso cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If

                cnMain.Dispose()
            End If

        End Try

        Return ur

    End Function

    ''' <summary>
    ''' Appends to NewDataSet's SubreportFields table a copy of each field row under the first
    ''' ReportSectionFields row whose WizardSection equals SectionToCopy. Child rows are found
    ''' through the source dataset's first relation. Copies are renamed to NewSectionName and tied
    ''' to intWizardSectionKey, shown and included, and given no aggregate.
    ''' </summary>
    Private Sub WizardCopySubreportFields(ByVal intWizardSectionKey As Integer, _
            ByVal DataSetToCopy As DataSet, ByVal NewDataSet As DataSet, _
            ByVal SectionToCopy As String, ByVal NewSectionName As String)

        Try

            ' Create the dataview
            Dim dvOldFields As New DataView(DataSetToCopy.Tables(SU.Tables.ReportSectionFields.ToString), SU.Fields.WizardSection.ToString & "= '" & SectionToCopy & "'", "", DataViewRowState.CurrentRows)
            ' The view keeps current rows only, so deleted sections are never copied.
            Dim drOutput As DataRow
            Dim drNewRow As DataRow

            ' Declare a column
            Dim dcColumn As DataColumn

            ' Only the first matching section is copied; with no match, indexing the empty view
            ' throws and the exception is rethrown to the caller.
            For Each drOutput In dvOldFields(0).Row.GetChildRows(DataSetToCopy.Relations(0))

                drNewRow = NewDataSet.Tables(SU.Tables.SubreportFields.ToString).NewRow
                ' Iteration runs over the source table's columns, so every column not skipped must
                ' also exist in SubreportFields.
                For Each dcColumn In drOutput.Table.Columns
                    With drNewRow
                        ' Under Option Compare Text the column names match these cases regardless
                        ' of letter case.
                        Select Case dcColumn.ColumnName
                            Case SU.Fields.WizardSection.ToString
                                .Item(SU.Fields.WizardSection.ToString) = NewSectionName
                            Case SU.Fields.Suppress.ToString
                                .Item(SU.Fields.Suppress.ToString) = False
                            Case SU.Fields.IncludeField.ToString
                                .Item(SU.Fields.IncludeField.ToString) = True
                            Case SU.Fields.WizardSectionKey.ToString
                                .Item(SU.Fields.WizardSectionKey.ToString) = intWizardSectionKey
                            Case SU.Fields.DefaultAggregateFunction.ToString
                                .Item(SU.Fields.DefaultAggregateFunction.ToString) = SU.LookUpValues.SummaryFunctions.NoSum
                            ' This column and the four key or audit cases after it are left unset
                            ' on the new row, keeping SubreportFields' defaults for them.
                            Case SU.Fields.AdjForLevel.ToString
                                ' Leave it NULL for now
                            Case SU.Fields.APControlKey.ToString
                            Case SU.Fields.UD.ToString
                            Case SU.Fields.AddUserKey.ToString
                            Case SU.Fields.ChgUserKey.ToString
                            Case Else
                                ' Every other column is copied value for value from the source
                                ' field row.
                                .Item(dcColumn.ColumnName) = drOutput.Item(dcColumn.ColumnName)
                        End Select
                    End With
                Next

                NewDataSet.Tables(SU.Tables.SubreportFields.ToString).Rows.Add(drNewRow)

            Next

        Catch ex As Exception
            ' The Try adds no handling; exceptions reach the caller unchanged.
            Throw
        End Try

    End Sub

#End Region

End Class
