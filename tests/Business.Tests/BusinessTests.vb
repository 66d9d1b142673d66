Imports JalnoRen.Business
Imports JalnoRen.Data
Imports NortaNix

' The business layer against the SQL Server stand-in, whose database holds no procedures, and the
' state's XML-RPC payment stand-in.
Public Class BusinessTests
    Implements IClassFixture(Of SqlStandIn)

    ''' <summary>
    ''' Under IClassFixture there is one instance per test class, so its request log still holds the
    ''' requests of earlier tests. The checks below therefore look at the last matching entry, or at
    ''' the entries after the last TM begin.
    ''' </summary>
    Private ReadOnly mServer As SqlStandIn

    Public Sub New(server As SqlStandIn)
        mServer = server
        ' xUnit builds a new instance for each test, so this resets the shared connection string
        ' that the validation test points elsewhere.
        SystemSettings.connectionString = server.ConnectionString
    End Sub

    ''' <summary>
    ''' Last with a predicate throws when no entry matches, so a request that never arrived fails
    ''' the test with an exception rather than an assertion.
    ''' </summary>
    Private Function LastRequest(prefix As String) As String
        Return mServer.Requests().Last(Function(l) l.StartsWith(prefix))
    End Function

    <Fact>
    Public Sub SqlHelperSendsTheProcedureWithItsParametersAndRaisesTheServersError()
        ' The empty database has no spTestSave, so the server refuses the call with 2812, its
        ' number for a procedure it cannot find. SqlHelper passes that refusal on as a
        ' SqlException.
        Dim ex = Assert.Throws(Of SqlException)(Sub() SqlHelper.ExecuteNonQuery(mServer.ConnectionString, CommandType.StoredProcedure, "spTestSave",
            New SqlParameter("@Key", 7), New SqlParameter("@Name", "Ann")))
        Assert.Equal(2812, ex.Number)
        ' Each parameter is logged as @name=value in the order passed, with integers bare and
        ' strings in single quotes.
        Assert.Equal("RPC spTestSave @Key=7 @Name='Ann'", LastRequest("RPC "))
    End Sub

    <Fact>
    Public Sub SqlHelperRunsInTheCallersTransactionAndLeavesTheRollbackToIt()
        Using cn = SqlHelper.GetConnection(mServer.ConnectionString)
            Dim tx = cn.BeginTransaction()
            ' SqlHelper must neither commit nor roll back after the failure: the only transaction
            ' entry after the begin is the rollback this test issues on the next line.
            Assert.Throws(Of SqlException)(Sub() SqlHelper.ExecuteDataset(tx, CommandType.StoredProcedure, "spTestRead", New SqlParameter("@Key", 3)))
            tx.Rollback()
        End Using
        Dim log = mServer.Requests()
        Dim begin = Array.LastIndexOf(log, "TM begin")
        Assert.True(begin >= 0)
        Assert.Equal({"RPC spTestRead @Key=3", "TM rollback"}, log.Skip(begin + 1).Where(Function(l) l.StartsWith("RPC ") OrElse l.StartsWith("TM ")).ToArray())
    End Sub

    <Fact>
    Public Sub GetDataSetCallsTheNamedProcedureAndAnswersNothingWhenTheServerRefuses()
        ' ErrorFormCloser closes the error form that GetDataSet shows and records its caption.
        Using bus As New SasBusiness, closer As New ErrorFormCloser
            Assert.Null(bus.GetDataSet("spTestSelect", "@Key", 5))
            ' The refusal is logged to the database and shown once.
            Assert.Single(closer.Shown)
        End Using
        Dim log = mServer.Requests().Where(Function(l) l.StartsWith("RPC ")).ToArray()
        ' The refused select is second to last, because the failure is then written through
        ' spsuSystemLogInsert: the log ends with the spTestSelect call, then the log insert.
        Assert.Equal("RPC spTestSelect @Key=5", log(log.Length - 2))
        Assert.StartsWith("RPC spsuSystemLogInsert", log.Last())
    End Sub

    <Fact>
    Public Sub CustomerAndUserValidationRefuseAServerThatCannotBeReachedOrHasNoProcedures()
        Dim f As New Functions
        ' Only ServerName changes between this BadDatabase answer and the LicDatabase answer
        ' below, so that setting decides which server the customer check tries.
        SystemSettings.ServerName = "127.0.0.1,1"
        SystemSettings.DatabaseName = "SASTest"
        Assert.Equal(Functions.LoginValidation.BadDatabase, f.ValidateCustomer("1001", True))
        ' Connect Timeout is in seconds, so this unreachable login attempt gives up after about
        ' two.
        SystemSettings.connectionString = "Data Source=127.0.0.1,1;Initial Catalog=SASTest;User ID=AppUser;Password=test;Connect Timeout=2"
        Assert.Equal(Functions.LoginValidation.NotConnected, f.ValidateLogin("ann", "secret"))

        SystemSettings.ServerName = "127.0.0.1," & mServer.Port
        ' At the fixture's port the server answers but holds no procedures, which gives
        ' LicDatabase rather than BadDatabase.
        Assert.Equal(Functions.LoginValidation.LicDatabase, f.ValidateCustomer("1001", True))
        Assert.Equal(Functions.LoginValidation.NotConnected, f.ValidateLogin("ann", "secret"))
        ' The login name is sent as @ID to UserValidate; since the login is refused,
        ' CurrentUserKey stays 0.
        Assert.StartsWith("RPC " & SU.Procedures.Select.UserValidate.ToString & " @ID='ann'", LastRequest("RPC "))
        Assert.Equal(0, SystemSettings.CurrentUserKey)
    End Sub

    <Fact>
    Public Sub WyomingUploadSendsEachOpenPaymentToTheStateService()
        Dim logFile = IO.Path.GetTempFileName()
        Dim exe = IO.Path.Combine(SqlStandIn.RepositoryRoot, "stubs", "XmlRpcServer", "bin", "Debug", "XmlRpcStandIn.exe")
        ' With --port 0 the process takes a free port and reports it on its first output line,
        ' which ReadLine waits for; --log names the file that records each call it receives.
        Using p = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" --port 0 --log ""{logFile}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Try
                Dim line = p.StandardOutput.ReadLine()
                ' The port is the text after the last space of that first line, so a line ending
                ' in " 5000" gives a URL ending in ":5000/".
                JalnoRen.Business.My.MySettings.Default("ParrascopeUrl") = "http://127.0.0.1:" & line.Substring(line.LastIndexOf(" "c) + 1) & "/"
                Dim dt As New DataTable
                dt.Columns.Add(SU.Fields.Void.ToString, GetType(Boolean))
                dt.Columns.Add(SU.Fields.Uploaded_To_Parrascope_Time.ToString, GetType(Date))
                dt.Columns.Add("TransactionKey", GetType(Integer))
                dt.Columns.Add("Vendor_Name", GetType(String))
                dt.Columns.Add("Payment_Date", GetType(Date))
                dt.Columns.Add("Amount", GetType(Decimal))
                ' Both rows have no upload time and the second is void; the exact seven fields
                ' checked below show that only the first row was sent.
                dt.Rows.Add(False, DBNull.Value, 41, "Acme Supply", #3/4/2020#, 12.5D)
                dt.Rows.Add(True, DBNull.Value, 42, "Voided Co", #3/5/2020#, 99D)
                Using gl As New GeneralLedger
                    gl.WyomingParrascopeTransactions(dt.DefaultView, "WY-17", "clerk", "pw", True)
                End Using
                Dim sent = IO.File.ReadAllLines(logFile)
                Assert.Equal("method=payment_add", sent(0))
                ' The fields are sorted before comparison, so their order in the log does not
                ' matter; 12.5D prints as 12.5 and the payment date as year-month-day.
                Assert.Equal({"amount=12.5", "member_id=WY-17", "password=pw", "payment_date=2020-03-04", "payment_type=project_expend",
                              "user_name=clerk", "vendor_name=Acme Supply"}, sent.Skip(1).OrderBy(Function(l) l).ToArray())
            Finally
                ' The setting is cleared in Finally so that later code cannot post to the process
                ' killed on the next line.
                JalnoRen.Business.My.MySettings.Default("ParrascopeUrl") = ""
                p.Kill()
                IO.File.Delete(logFile)
            End Try
        End Using
    End Sub

    ' The GL batch save sends its lines under a journal code of the lookup list (GJ, CR, CD); a batch
    ' saved by its select procedure's name is a general journal batch.
    <Fact>
    Public Sub ANewGlBatchGoesToTheHostUnderTheGeneralJournalCode()
        ' A new batch line with the fields that the insert procedure takes.
        Dim ds As New DataSet
        ' Rows.Add fills columns by position, so the values below follow the column order built
        ' here: two strings, four dates with the approval date null, five Booleans, then account
        ' 1010, check history 0 and amount 125.
        Dim table = ds.Tables.Add(SU.Tables.GLBatches.ToString)
        For Each field In {SU.Fields.BatchSubmittedBy, SU.Fields.BatchComments}
            table.Columns.Add(field.ToString, GetType(String))
        Next
        For Each field In {SU.Fields.BatchDate, SU.Fields.TransactionDate, SU.Fields.BatchApprovedDate, SU.Fields.JournalLineDate}
            table.Columns.Add(field.ToString, GetType(Date))
        Next
        For Each field In {SU.Fields.BatchApproved, SU.Fields.BatchPosted, SU.Fields.BatchMultipleCurrencies, SU.Fields.BatchFullyPaid, SU.Fields.JournalLineDebit}
            table.Columns.Add(field.ToString, GetType(Boolean))
        Next
        table.Columns.Add(SU.Fields.AccountKey.ToString, GetType(Integer))
        table.Columns.Add(SU.Fields.CheckHistoryKey.ToString, GetType(Integer))
        table.Columns.Add(SU.Fields.JournalLineAmount.ToString, GetType(Decimal))
        table.Rows.Add("ann", "January", #1/31/2024#, #1/31/2024#, DBNull.Value, #1/31/2024#, False, False, False, False, True, 1010, 0, 125D)

        Using gl As New GeneralLedger
            Try
                gl.SaveDataset(SU.Procedures.Select.GLBatches.ToString, ds)
            Catch ex As Exception
                ' The empty database has no insert procedure.
            End Try
        End Using
        Dim insert = mServer.Requests().Last(Function(l) l.StartsWith("RPC GLBatchesInsert "))
        ' The spaces on both sides keep the check from matching a longer parameter name or value.
        Assert.Contains(" @JournalCodeKey='GJ' ", insert)
    End Sub

    ' A requisition is submitted only once its old approvals are deleted; a refused delete rolls the
    ' submit back before it runs.
    <Fact>
    Public Sub ARequisitionWhoseOldApprovalsCannotBeDeletedIsNotSubmitted()
        Using ap As New AccountsPayable
            ' 40 is the requisition key, as the delete checked below shows; a refused submit
            ' returns a nonzero ErrorNumber.
            Assert.NotEqual(0, ap.SubmitRequisition(3, 40).ErrorNumber)
        End Using
        Dim log = mServer.Requests()
        ' After the last begin, the delete of the old approvals must come first and the rollback
        ' second, so no submit call was sent between them.
        Dim calls = log.Skip(Array.LastIndexOf(log, "TM begin") + 1).Where(Function(l) l.StartsWith("RPC ") OrElse l.StartsWith("TM ")).ToArray()
        Assert.StartsWith("RPC " & SU.Procedures.Delete.caprequisitionapprovaldelete.ToString & " @rqh_requisition_key=40 ", calls(0))
        Assert.Equal("TM rollback", calls(1))
    End Sub

    ' Deleting an employee's certificate deletes that certificate, by its own key, not its type.
    <Fact>
    Public Sub CertificateDeleteSendsTheCertificatesKeyToItsDeleteProcedure()
        Dim ds As New DataSet
        With ds.Tables.Add("Certificates").Columns
            For Each field In {SU.Fields.CertificateKey, SU.Fields.CertificateTypeKey, SU.Fields.DatasourceKey}
                .Add(field.ToString, GetType(Integer))
            Next
            .Add(SU.Fields.DatasourceTimestamp.ToString, GetType(Date))
        End With
        ' CertificateKey is 41 and CertificateTypeKey is 6, so the check below tells the two
        ' apart; its trailing space keeps 41 from matching 410.
        ds.Tables(0).Rows.Add(41, 6, 1, #1/31/2024#)
        Using hr As New HumanResources
            Assert.Equal(2812, hr.HrCertificatesDelete(ds).ErrorNumber)
        End Using
        Assert.StartsWith("RPC " & SU.Procedures.Delete.HrCertificates.ToString & " @CertificateKey=41 ", LastRequest("RPC "))
    End Sub

    ' A save of several rows runs in one transaction, so the host's refusal of a row rolls back the
    ' rows written before it.
    <Fact>
    Public Sub EvaluationTypesSaveSendsItsRowsInOneTransaction()
        ' The DataSet takes the save procedure's name, and the columns, added without a type, hold
        ' strings.
        Dim ds As New DataSet(SU.Procedures.Select.HrEvaluationTypeSave.ToString)
        With ds.Tables.Add("EvaluationTypes").Columns
            For Each field In {SU.Fields.EvaluationRatingType, SU.Fields.EvaluationRatingTypeDescription, SU.Fields.EvaluationTypeKey, SU.Fields.RecordKey, SU.Fields.LastMaintDate}
                .Add(field.ToString)
            Next
        End With
        ds.Tables(0).Rows.Add("ANN", "Annual", 0, 0, DBNull.Value)
        Using hr As New HumanResources
            Assert.Equal(2812, hr.SaveDataset(ds).ErrorNumber)
        End Using
        Dim log = mServer.Requests().Where(Function(l) l.StartsWith("RPC ") OrElse l.StartsWith("TM ")).ToArray()
        Dim insert = Array.FindLastIndex(log, Function(l) l.StartsWith("RPC HrEvaluationTypeInsert "))
        ' The entries just before and after the insert are the begin and the rollback, so the
        ' insert ran inside one transaction that the refusal undid.
        Assert.Equal({"TM begin", "TM rollback"}, {log(insert - 1), log(insert + 1)})
    End Sub

    ' A lane data set, named by the lane save procedure, is saved through the lane procedures.
    <Fact>
    Public Sub NegotiationLaneSaveSendsAnEditedLaneToItsUpdateProcedure()
        Dim ds As New DataSet(SU.Procedures.Select.NgLaneSave.ToString)
        With ds.Tables.Add("NgLanes").Columns
            For Each field In {SU.Fields.beKey, SU.Fields.nglName, SU.Fields.ngldot, SU.Fields.ngldcDesc, SU.Fields.Version, SU.Fields.DateTimeStamp}
                .Add(field.ToString)
            Next
        End With
        ds.Tables(0).Rows.Add(7, DBNull.Value, DBNull.Value, "Bachelor", DBNull.Value, DBNull.Value)
        ' AcceptChanges makes the row Unchanged, so the edit on the next line leaves it Modified,
        ' and the save goes to the update procedure rather than the insert.
        ds.AcceptChanges()
        ds.Tables(0).Rows(0)(SU.Fields.ngldcDesc.ToString) = "Bachelor + 15"
        Using hr As New HumanResources
            Assert.Equal(2812, hr.SaveDataset(ds).ErrorNumber)
        End Using
        Assert.StartsWith("RPC " & SU.Procedures.Update.NgLanes.ToString & " @beKey=7 ", LastRequest("RPC "))
    End Sub
End Class

' Closes the error form the business layer shows after it logs a failure, and counts them.
Friend NotInheritable Class ErrorFormCloser
    Implements IDisposable

    ''' <summary>
    ''' A Windows Forms timer raises Tick through the message loop of the thread that created it,
    ''' every 100 milliseconds from the constructor until Dispose.
    ''' </summary>
    Private WithEvents mTimer As New Windows.Forms.Timer With {.Interval = 100}
    Public ReadOnly Shown As New List(Of String)

    Public Sub New()
        mTimer.Start()
    End Sub

    Private Sub CloseErrorForms(sender As Object, e As EventArgs) Handles mTimer.Tick
        ' ToArray copies OpenForms first, because closing a form removes it from that collection
        ' while the loop runs.
        For Each f In Windows.Forms.Application.OpenForms.OfType(Of frmError)().ToArray()
            Shown.Add(f.Text)
            f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class
