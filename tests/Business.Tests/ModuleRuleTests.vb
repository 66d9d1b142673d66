Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix

' One rule of each module's business class that turns a bad entry away before anything reaches the
' database, through ValidateData as a form's data control calls it; then the e-mail send and the
' Web Link log-in, against the stand-ins.
Public Class ModuleRuleTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mServer As SqlStandIn
    ''' <summary>
    ''' Each test gets its own shown form, since xUnit builds the class per test. Every entry is
    ''' added to this form, and disposing the form disposes its entries with it.
    ''' </summary>
    Private ReadOnly mForm As New Windows.Forms.Form

    Public Sub New(server As SqlStandIn)
        mServer = server
        SystemSettings.connectionString = server.ConnectionString
        mForm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mForm.Dispose()
    End Sub

    ' An entry on a shown form, as the user left it after changing it.
    Private Function Entry(Of T As {SuControlParent, New})(field As SU.Fields, text As String) As T
        Dim e As New T
        mForm.Controls.Add(e)
        e.DataFieldName = field
        e.TextBoxText = text
        e.RequiresAdditionalValidation = True
        ' LastChanged marks the entry as the one just changed; a test may overwrite it, as the
        ' report writer test sets Changed.
        e.ValidCode = ValidationCodes.LastChanged
        Return e
    End Function

    <Fact>
    Public Sub PayablesRejectsAServicePeriodThatEndsBeforeItStarts()
        Dim fromDate = Entry(Of SuDateEntry)(SU.Fields.FromServiceDate, "03/10/2020")
        Dim toDate = Entry(Of SuDateEntry)(SU.Fields.ToServiceDate, "03/01/2020")
        ' One dictionary, keyed by field, is shared by both entries. The to date falls nine days
        ' before the from date, so the check on toDate fails.
        Dim dates As New Dictionary(Of SU.Fields, SuDateEntry) From {{SU.Fields.FromServiceDate, fromDate}, {SU.Fields.ToServiceDate, toDate}}
        fromDate.ValidationInformation = dates
        toDate.ValidationInformation = dates
        Using ap As New AccountsPayable
            Assert.False(ap.ValidateData(toDate))
        End Using
        Assert.Equal("To Date must be greater than From Date", toDate.ValidationMessageError)
    End Sub

    <Fact>
    Public Sub GeneralLedgerRejectsALoanNumberThatTheSearchDidNotFind()
        Dim loan = Entry(Of SuEntry)(SU.Fields.LoanNumber, "L-99")
        ' The entry's search key is its own field, LoanNumber.
        loan.SearchKeyFieldName = SU.Fields.LoanNumber
        Using gl As New GeneralLedger
            Assert.False(gl.ValidateData(loan))
        End Using
        Assert.Equal("Invalid entry.", loan.ValidationMessageError)
    End Sub

    <Fact>
    Public Sub PayrollRejectsAnEndDateBeforeTheStartDate()
        Dim startDate = Entry(Of SuEntry)(SU.Fields.StartDate, "03/10/2020")
        Dim endDate = Entry(Of SuEntry)(SU.Fields.EndDate, "03/01/2020")
        ' Here the dictionary holds SuControlParent values, not SuDateEntry values as in the
        ' payables test; the end date falls nine days before the start.
        Dim dates As New Dictionary(Of SU.Fields, SuControlParent) From {{SU.Fields.StartDate, startDate}, {SU.Fields.EndDate, endDate}}
        startDate.ValidationInformation = dates
        endDate.ValidationInformation = dates
        Using pr As New Payroll
            Assert.False(pr.ValidateData(endDate))
        End Using
        Assert.Equal("End Date must be later than Start Date.", endDate.ValidationMessageError)
    End Sub

    ' A deduction limit that is not Gross may have an upper amount but not a lower one.
    <Fact>
    Public Sub PayrollTakesAnUpperDeductionLimitWithoutGrossButNotALowerOne()
        ' Each call builds a new one-row table with limit type 2 and checks the upper-amount cell.
        ' Upper 500 with lower 0 passes; upper 0 with lower 100 fails.
        Dim valid = Function(upper As Decimal, lower As Decimal)
                        Dim limits As New DataTable(SU.Tables.DeductionLimits.ToString)
                        limits.Columns.Add(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString, GetType(Integer))
                        limits.Columns.Add(SU.Fields.DeductionLimitsUpperLimitAmount.ToString, GetType(Decimal))
                        limits.Columns.Add(SU.Fields.DeductionLimitsLowerLimitAmount.ToString, GetType(Decimal))
                        limits.Rows.Add(2, upper, lower)
                        ' The grid and the Payroll object are disposed on every call, after the
                        ' return value has been taken.
                        Using grid As New SuGrid, pr As New Payroll
                            grid.DataView = limits.DefaultView
                            Return pr.ValidateData(grid, grid.Rows(0).Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString))
                        End Using
                    End Function
        Assert.True(valid(500D, 0D))
        Assert.False(valid(0D, 100D))
    End Sub

    <Fact>
    Public Sub HumanResourcesRejectsAnEmployeeReferenceThatTheSearchDidNotFind()
        Dim reference = Entry(Of SuEntry)(SU.Fields.EmployeeReference, "Smith")
        Using hr As New HumanResources
            Assert.False(hr.ValidateData(reference))
        End Using
        Assert.Equal("Invalid data", reference.ValidationMessageError)
    End Sub

    <Fact>
    Public Sub FixedAssetsRejectsAnInventoryAccountWithoutItsReserve()
        ' The reserve entry has no key, DBNull, while the inventory entry has key 15.
        ' ValidationInformation links the inventory entry to its reserve, so the imbalance message
        ' lands on both.
        Dim reserve = Entry(Of SuEntry)(SU.Fields.AccountKey, "")
        reserve.PrimaryKeyValue = DBNull.Value
        Dim inventory = Entry(Of SuEntry)(SU.Fields.AccountKey, "1500")
        inventory.PrimaryKeyValue = 15
        inventory.AdditionalSelectInfo = SU.AdditionalSelectInfo.FaInventory_Inventories
        inventory.ValidationInformation = reserve
        Using fa As New FixedAssets
            Assert.False(fa.ValidateData(inventory))
        End Using
        Assert.Equal("Inventories and Reserved for Inventories must balance.", inventory.ValidationMessageError)
        Assert.Equal("Inventories and Reserved for Inventories must balance.", reserve.ValidationMessageError)
    End Sub

    <Fact>
    Public Sub FixedAssetsAcceptsATagNumberThatNoAssetUses()
        Dim tag = Entry(Of SuEntry)(SU.Fields.TagNumber, "T-100")
        ' ErrorFormCloser closes any error form shown while the tag is checked.
        Using fa As New FixedAssets, closer As New ErrorFormCloser
            Assert.True(fa.ValidateData(tag))
        End Using
        ' The lookup for this tag must appear somewhere in the log, sent with the tag text as @ID.
        Assert.Contains(mServer.Requests(), Function(l) l.StartsWith("RPC " & SU.Procedures.LookUp.TagNumber.ToString & " @ID='T-100'"))
    End Sub

    <Fact>
    Public Sub ReportWriterKeepsTheFavoritesNameForUserCategories()
        Dim description = Entry(Of SuEntry)(SU.Fields.suDescription, "Payroll Favorites")
        ' These three settings are what this case adds to Entry; ValidCode Changed replaces the
        ' LastChanged that Entry set.
        description.IDColumn = True
        description.SuDataControl = New SuDataControl
        description.ValidCode = ValidationCodes.Changed
        Using rw As New ReportWriter
            Assert.False(rw.ValidateData(description))
        End Using
        Assert.Equal("This description is reserved for user categories.", description.ValidationMessageError)
    End Sub

    ' The business layer's e-mail jobs hand their server to SendEmail, which the test reaches as they do.
    Private NotInheritable Class MailJob
        Inherits SasBusiness

        Public Function Send(client As Net.Mail.SmtpClient, toAddress As String, attachment As String, subject As String) As Boolean
            Return SendEmail(client, toAddress, "Ann Lee", "office@example.org", "District Office", attachment, subject, "<p>Attached.</p>")
        End Function
    End Class

    <Fact>
    Public Sub AnEmailReachesTheMailServerWithItsRecipientSubjectAndAttachment()
        ' Binding to port 0 lets the system choose an unused port, which is read back before Stop
        ' frees it for the mail process.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Dim box = IO.Path.Combine(IO.Path.GetTempPath(), "mailbox" & port)
        Dim attachment = IO.Path.Combine(IO.Path.GetTempPath(), "stub" & port & ".txt")
        IO.File.WriteAllText(attachment, "check stub")
        ' The aiosmtpd Mailbox handler stores each message it receives as a file in a maildir at
        ' box, under its new folder.
        Using smtp = Process.Start(New ProcessStartInfo("/usr/bin/python3", $"-m aiosmtpd -n -l 127.0.0.1:{port} -c aiosmtpd.handlers.Mailbox ""{box}""") With {.UseShellExecute = False})
            Try
                Dim ready = Stopwatch.StartNew()
                ' Polls every 100 milliseconds until the server accepts a connection. The
                ' exception filter stops catching after ten seconds, so a server that never starts
                ' fails the test with its SocketException.
                Do
                    Try
                        Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                        End Using
                        Exit Do
                    Catch ex As Net.Sockets.SocketException When ready.ElapsedMilliseconds < 10000
                        Threading.Thread.Sleep(100)
                    End Try
                Loop
                Using job As New MailJob
                    Assert.True(job.Send(New Net.Mail.SmtpClient("127.0.0.1", port), "ann@example.org", attachment, "Check stub"))
                End Using
                ' Single fails unless exactly one message arrived.
                Dim message = IO.File.ReadAllText(IO.Directory.GetFiles(IO.Path.Combine(box, "new")).Single())
                ' The search starts at the To header, so the address must appear there or later,
                ' not only in an earlier line.
                Assert.Contains("ann@example.org", message.Substring(message.IndexOf(vbLf & "To:")))
                Assert.Contains(vbLf & "Subject: Check stub", message)
                Assert.Contains("stub" & port & ".txt", message)
                ' The attachment travels Base64-encoded, so the check looks for the encoded text
                ' of the file.
                Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("check stub")), message)
            Finally
                smtp.Kill()
                IO.File.Delete(attachment)
                ' Deletes the maildir and everything in it.
                If IO.Directory.Exists(box) Then IO.Directory.Delete(box, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WebLinkRefusesTheLoginWhenItsLicenceCannotBeRead()
        Try
            Dim security As New WebLink.Security(0, "127.0.0.1", $"Data Source=127.0.0.1,{mServer.Port};Initial Catalog=SASTest", "")
            ' The login fails while the licence is read, with the procedure's name in the message;
            ' the log checks below show this happens before any user validation is sent.
            Dim ex = Assert.Throws(Of WebLink.InvalidDataError)(Sub() security.ValidateLogin("ann", "secret"))
            Assert.Contains(SU.Procedures.Select.WebLinkLicense.ToString, ex.Message)
        Finally
            ' WebLogin is shared settings state, so it is set back to False whatever the outcome.
            SystemSettings.WebLogin = False
        End Try
        Dim calls = mServer.Requests().Where(Function(l) l.StartsWith("RPC ")).ToArray()
        Assert.Contains(calls, Function(l) l.StartsWith("RPC " & SU.Procedures.Select.WebLinkLicense.ToString))
        ' UserValidate must be absent: the licence refusal stops the login before the user is
        ' checked.
        Assert.DoesNotContain(calls, Function(l) l.StartsWith("RPC " & SU.Procedures.Select.UserValidate.ToString))
    End Sub
End Class
