Imports System.Reflection
Imports JalnoRen.GUI
Imports JalnoRen.SasControls
Imports NortaNix

' The Accounts Payable jobs against the SQL Server stand-in, whose database exists but holds no
' procedures: each job's form is opened the way frmAPMenu opens it (New and Show), its main action
' is driven, and what reached the host is read from the stand-in's log. The module licences are
' not touched: the tests start behind them, with the form that a licensed menu opens.
Public Class APFormTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    ''' <summary>
    ''' Fixture shared by every test in the class; its Requests log is the only view of what the
    ''' forms sent, read through Calls.
    ''' </summary>
    Private ReadOnly mServer As SqlStandIn
    ''' <summary>
    ''' WebLogin as it was before this test changed it, so Dispose can put it back; SystemSettings
    ''' is shared by every form and test in the process.
    ''' </summary>
    Private ReadOnly mWebLogin As Boolean

    Public Sub New(server As SqlStandIn)
        mServer = server
        ' xUnit builds a new instance for each test, so the shared settings are pointed at the
        ' fixture's server again before any form of the test is created.
        SystemSettings.connectionString = server.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & server.Port
        SystemSettings.DatabaseName = "SASTest"
        ' The expected requests below depend on this key, e.g. "@CurrentUserKey=1" in the checks
        ' update and renumber lines.
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "ann"
        mWebLogin = SystemSettings.WebLogin
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
        ' With a handler attached, exceptions thrown inside form event handlers during DoEvents go
        ' to Ignore instead of the default Windows Forms exception dialog, which would block the
        ' test.
        AddHandler Application.ThreadException, AddressOf Ignore
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The same AddressOf target must be named to remove the handler; otherwise later tests
        ' would keep ignoring thread exceptions.
        RemoveHandler Application.ThreadException, AddressOf Ignore
        SystemSettings.WebLogin = mWebLogin
    End Sub

    ''' <summary>
    ''' Left empty on purpose: the request log, not the exception, is what the tests check.
    ''' </summary>
    Private Sub Ignore(sender As Object, e As Threading.ThreadExceptionEventArgs)
    End Sub

    ''' <summary>Runs a step of the form; the empty database makes the program log (and, with
    ''' WebLogin, throw) the server's error after the call has reached it.</summary>
    Private Shared Sub Run(action As Action)
        ' Exceptions are swallowed because the empty database makes the step fail only after its
        ' procedure call is logged; DoEvents then lets queued messages run so their requests are
        ' logged before Calls reads the log.
        Try
            action()
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The procedure calls that reached the host while the step ran.</summary>
    Private Function Calls(action As Action) As String()
        ' The log length is taken before the step, so only this step's entries are compared; e.g.
        ' with 12 lines before and 15 after, only the last 3 are kept.
        Dim before = mServer.Requests().Length
        Run(action)
        ' Only procedure calls count, and spsuSystemLogInsert calls are left out so only the
        ' form's own procedures are compared.
        Return mServer.Requests().Skip(before).Where(Function(l) l.StartsWith("RPC ") AndAlso Not l.StartsWith("RPC spsuSystemLogInsert")).ToArray()
    End Function


    ''' <summary>
    ''' GetProperty with DeclaredOnly sees only one type's own properties, so the loop climbs
    ''' BaseType until some type declares the name; non-public properties are included. If no type
    ''' in the chain declares it, MissingMemberException is thrown.
    ''' </summary>
    Private Shared Function Member(target As Object, name As String) As Object
        Dim t = target.GetType()
        Do Until t Is Nothing
            Dim p = t.GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(target)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(name)
    End Function

    ''' <summary>
    ''' Sets the text and then reports the entry valid through ValidationChange with an empty
    ''' message.
    ''' </summary>
    Private Shared Sub Enter(entry As SUEntry, text As String)
        entry.TextBoxText = text
        entry.ValidationChange("", ValidationCodes.Valid)
    End Sub

    ' One row a job: the form its menu item opens, and the procedure that finds a record of it.
    Public Shared ReadOnly Property FindJobs As TheoryData(Of Type, String)
        Get
            ' Each row pairs a form type with the exact log line expected when its main data
            ' control finds key 1. MemberData looks this property up by name, so it must stay
            ' Public Shared. Several forms share a procedure, e.g. UpdateAPBatch for check print,
            ' direct deposit stubs and auto pay stubs.
            Return New TheoryData(Of Type, String) From {
                {GetType(frmApInvoiceBatch), "RPC Batches @Key=1"},
                {GetType(frmApPurchaseOrderBatch), "RPC uspBatchSelect @Key=1"},
                {GetType(frmApRequisitionEntry), "RPC ApRequisition @Key=1"},
                {GetType(frmApRequisitionApproval), "RPC suReqOpenSrvSelect @Key=1"},
                {GetType(frmApRequisitionInquiry), "RPC RequisitionsSelect @Key=1"},
                {GetType(frmApRequisitionOptions), "RPC RequisitionOptions @Key=1"},
                {GetType(frmApRequisitionStatus), "RPC Ap_Req_Status_Info @Key=1"},
                {GetType(frmApCancelReqs), "RPC App_Requisitions_Selection @Key=1"},
                {GetType(frmApInvoicesSelectBatch), "RPC Select_Invoices_To_Pay_Batch @Key=1"},
                {GetType(frmApCheckPrint), "RPC UpdateAPBatch @Key=1"},
                {GetType(frmApDirectDepositStubs), "RPC UpdateAPBatch @Key=1"},
                {GetType(frmApEmailDirectDeposit), "RPC BatchesSelect @Key=1"},
                {GetType(frmApAutoPayStubs), "RPC UpdateAPBatch @Key=1"},
                {GetType(frmApDirectDeposit), "RPC Select_DirectDepositFromParemeterKey @Key=1"},
                {GetType(frmApChecks), "RPC spSelectCheckMaint @Key=1"},
                {GetType(frmApRenumberChecks), "RPC lkuGetOriginalCheckInfo @Key=1"},
                {GetType(frmApReprintCheck), "RPC CheckForReplacement @Key=1"},
                {GetType(frmApVoidChecks), "RPC GLChecksVoid @Key=1"},
                {GetType(frmApCheckingAccounts), "RPC SEL_Checks_Account_ById @Key=1"},
                {GetType(frmApDirectDepositBanks), "RPC spglDirectDepositBanksSelect @Key=1"},
                {GetType(frmApDirectDepositDebitRecords), "RPC spglDirectDepositDebitRecordsSelect @Key=1"},
                {GetType(frmApDirectDepositPrenote), "RPC Select_DirectDepositFromParemeterKey @Key=1"},
                {GetType(frmApPoClear), "RPC ApPoClearUpdate @Key=1"},
                {GetType(frmApInvExpBatch), "RPC APExpBatch_Select @Key=1"},
                {GetType(frmApPoInquiry), "RPC ApInquiryPurchaseOrderList @Key=1"},
                {GetType(frmApInquiry), "RPC PayablesLookupVendorCheckInvoiceSelect @Key=1"},
                {GetType(frmApInvoicesVoid), "RPC APInvoicesVoid @Key=1"},
                {GetType(frmApVendors), "RPC sprVendor_Select @Key=1"},
                {GetType(frmApVendorGroups), "RPC AcctPayableSelectVendorGroup @Key=1"},
                {GetType(frmApSystem), "RPC spSelectApSystemFiles @Key=1"},
                {GetType(frmApBoardReportSetup), "RPC LookUp @Key=1"},
                {GetType(frmApCheckSetup), "RPC SelectNextLevel @Key=1"},
                {GetType(frmApCostCenters), "RPC spSuSELECTCostCenters @Key=1"},
                {GetType(frmApCommentTypes), "RPC spSuSELECTCustomFields @Key=1"},
                {GetType(frmApLabelSetup), "RPC RptLabelWizard_Select @Key=1"},
                {GetType(frmApShipTo), "RPC usp_ShipToAddress_SelectOne @Key=1"},
                {GetType(frmAp1099s2011), "RPC Select1099Vendors @Key=1"}
            }
        End Get
    End Property

    <Theory>
    <MemberData(NameOf(FindJobs))>
    Public Sub EachJobsFormAsksForItsFormInformationAndFindsARecordThroughItsOwnProcedure(formType As Type, expected As String)
        ' Activator.CreateInstance needs a public parameterless constructor on each form type;
        ' Using disposes the form after the checks.
        Using form = CType(Activator.CreateInstance(formType), Form)
            Assert.Contains(Calls(AddressOf form.Show), Function(l) l.StartsWith("RPC spFormInformation @ID='" & form.Name & "'"))
            Assert.Contains(expected, Calls(Sub() Member(form, "dcMainDataControl").DataFind(1)))
        End Using
    End Sub

    ' The jobs whose form loads everything itself once its form information is in: the open
    ' reaches the host under the form's own name.
    <Theory>
    <InlineData(GetType(frmAp1099s))>
    <InlineData(GetType(frmApEmailPurchaseOrders))>
    <InlineData(GetType(frmApPurchaseOrderFormat))>
    Public Sub FormsThatLoadThemselvesAskForTheirFormInformationByName(formType As Type)
        ' Only the open is checked for these forms; no find is driven.
        Using form = CType(Activator.CreateInstance(formType), Form)
            Assert.Contains(Calls(AddressOf form.Show), Function(l) l.StartsWith("RPC spFormInformation @ID='" & form.Name & "'"))
        End Using
    End Sub

    <Fact>
    Public Sub VoucherJacketSetupLoadsTheVoucherFieldsOfTheLogin()
        ' The show goes through Run only to swallow its error; its requests are not compared. The
        ' Search line must start with SystemLogin 'A' and @Module and end with the ApVoucherJacket
        ' group key as an integer; what lies between is not fixed.
        Using form As New frmApVoucherJacketSetup
            Run(AddressOf form.Show)
            Assert.Contains(Calls(Sub() Invoke(form, "FormLoadedDataView", True)),
                            Function(l) l.StartsWith("RPC Search @SystemLogin='A' @Module=") AndAlso l.EndsWith("@SystemFieldGroupLkUpKey=" & CInt(SU.LookUpValues.SystemFieldGroups.ApVoucherJacket)))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateChecksPostsTheBatchForTheUser()
        ' Nothing is selected before Execute, and the expected line carries @BatchKey=0 and the
        ' user key set in the constructor.
        Using form As New frmApChecksUpdate
            Run(AddressOf form.Show)
            Assert.Contains("RPC ApChecksUpdate @BatchKey=0 @CurrentUserKey=1", Calls(Sub() Invoke(form, "Execute")))
        End Using
    End Sub

    <Fact>
    Public Sub RenumberingARangeSendsPrefixAndNumberApartAndASingleNumberGoesThroughItsRow()
        ' Worked case: "R0010" is expected as prefix 'R' and number '0010', and "X007" as 'X' and
        ' '007', while the ending number "R0015" goes whole.
        Using form As New frmApRequisitionRenumber
            Run(AddressOf form.Show)
            Enter(form.txtRequisitionNumber, "R0010")
            Enter(form.txtEndingRequisitionNumber, "R0015")
            Enter(form.txtCorrectStartingRequisitionNumber, "X007")
            Dim sent = Calls(Sub() Invoke(form, "Execute"))
            Assert.Contains("RPC ApRenumber @NumberType='R' @StartingPrefix='R' @StartingNumber='0010' @EndingNumber='R0015' @CorrectStartingPrefix='X' @CorrectStartingNumber='007' @CurrentUserKey=1", sent)
        End Using
        ' A fresh form is used, so nothing typed in the requisition form carries over.
        Using form As New frmApPoRenumber
            Run(AddressOf form.Show)
            Enter(form.txtPurchaseOrderNumber, "P100")
            Enter(form.txtEndingPurchaseOrderNumber, "P100")
            Enter(form.txtCorrectStartingPurchaseOrderNumber, "P200")
            ' A one-number range is read and saved through the order's own row.
            Assert.Contains("RPC ApPurchaseOrder @ID='P100'", Calls(Sub() Invoke(form, "Execute")))
        End Using
    End Sub

    <Fact>
    Public Sub InvoiceTransferRefusesAPathWithNoFileAndTakesAnExistingOneToTheHost()
        ' The missing file must stop Execute before any procedure call and mark the path entry
        ' vInvalidLookUpData.
        Using form As New frmApInvoiceTransfer
            Run(AddressOf form.Show)
            form.txtNetworkPath.TextBoxText = IO.Path.Combine(IO.Path.GetTempPath(), "no-such-transfer-file.txt")
            Assert.Empty(Calls(Sub() Invoke(form, "Execute")))
            Assert.Equal(ValidationCodes.vInvalidLookUpData, form.txtNetworkPath.ValidCode)

            ' GetTempFileName creates an empty file, so the path exists; Finally deletes it even
            ' if the assertion fails.
            Dim file = IO.Path.GetTempFileName()
            Try
                form.txtNetworkPath.TextBoxText = file
                ' The stored path is looked up first, under the system field the form reads it from.
                Assert.Contains("RPC SystemSelectSystemData @ModuleKey=" & CInt(SU.LookUpValues.Modules.Ar) & " @SystemFieldName='ApInvoiceTransferPath' @Login='A'", Calls(Sub() Invoke(form, "Execute")))
            Finally
                IO.File.Delete(file)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheNameControlOfA1099FileRecordTakesTheDbaThenTheLastNameAndDropsALeadingThe()
        ' From the asserts: a DBA gives its first four letters ("ACME"); without one, "SMITHSON",
        ' found in the payee, gives "SMIT", while "SMITH", not in "JOHN BROWN", falls back to the
        ' payee ("JOHN"). "THE ABC CO" drops THE and spaces ("ABCC"), but "THE ABC" keeps it
        ' ("THEA"); "&" is dropped and "-" kept ("AB-C"); "LI" stays two letters.
        Using form As New frmAp1099s2011
            ' Arguments go in payee, DBA, last-name order, and the result is read as a string.
            Dim nameControl = Function(payee As String, dba As String, last As String) CStr(Invoke(form, "DiskNameControl", payee, dba, last))
            Assert.Equal("ACME", nameControl("SMITH JOHN", "ACME SUPPLY", "SMITH"))
            Assert.Equal("SMIT", nameControl("JOHN SMITHSON", "", "SMITHSON"))
            Assert.Equal("JOHN", nameControl("JOHN BROWN", "", "SMITH"))
            Assert.Equal("ABCC", nameControl("THE ABC CO", "", ""))
            Assert.Equal("THEA", nameControl("THE ABC", "", ""))
            Assert.Equal("AB-C", nameControl("A&B-C INC", "", ""))
            Assert.Equal("LI", nameControl("LI", "", ""))
        End Using
    End Sub

    ' At save, an invoice's '%' line is spread over the lines that have an account, in proportion to
    ' their amounts, or equally when those amounts total zero.
    <Fact>
    Public Sub APercentLineIsSpreadOverTheAccountLinesByTheirAmounts()
        ' A '%' line of 100.00 ahead of lines on accounts 11 and 12; gives each account's total after the split.
        Dim split = Function(amount11 As Decimal, amount12 As Decimal) As Decimal()
                        ' Columns added without a type default to String; the key and Amount are
                        ' typed so Compute can filter and sum them. Rows.Add fills columns in the
                        ' order added, so "%" lands in SplitPercent and the last two values are
                        ' key and amount.
                        Dim table As New DataTable
                        For Each name In {"SplitPercent", "SubCodeKey", "ChartOfAccountDescription", "AccountType", "StatementRep", "FundKey", "DistributeLineType", "AssetTag", "AssetFlag"}
                            table.Columns.Add(name)
                        Next
                        table.Columns.Add("ChartOfAccountKey", GetType(Integer))
                        table.Columns.Add("Amount", GetType(Decimal))
                        ' The '%' line has no account (DBNull), so it drops out of both sums
                        ' below.
                        table.Rows.Add("%", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, DBNull.Value, 100D)
                        table.Rows.Add("", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 11, amount11)
                        table.Rows.Add("", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 12, amount12)
                        ' The form is created but never shown; only the split routine is driven.
                        Using form As New frmApInvoices
                            Invoke(form, "SplitDataEntryDetail", table)
                        End Using
                        ' Sums each account's Amount after the split, whether the routine changed
                        ' rows in place or added rows for the accounts.
                        Return {CDec(table.Compute("Sum(Amount)", "ChartOfAccountKey = 11")), CDec(table.Compute("Sum(Amount)", "ChartOfAccountKey = 12"))}
                    End Function
        ' 200 and 300 total 500, so the 100 splits 40%/60%: 200+40=240 and 300+60=360. With both
        ' at zero the 100 is split equally, giving 50 each.
        Assert.Equal({240D, 360D}, split(200D, 300D))
        Assert.Equal({50D, 50D}, split(0D, 0D))
    End Sub

End Class
