Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' The Accounts Payable forms against the SQL Server stand-in, whose database exists but holds no
' procedures: each job's form is opened the way frmAPMenu opens it, and what reached the host is
' read from the stand-in's log. The module licences are not touched: the tests start behind them.
Public Class APFormTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mServer As SqlStandIn
    Private ReadOnly mErrors As New List(Of Exception)
    Private ReadOnly mWebLogin As Boolean

    Public Sub New(server As SqlStandIn)
        mServer = server
        SystemSettings.connectionString = server.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & server.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "ann"
        mWebLogin = SystemSettings.WebLogin
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
        AddHandler Application.ThreadException, AddressOf OnThreadException
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.ThreadException, AddressOf OnThreadException
        SystemSettings.WebLogin = mWebLogin
    End Sub

    Private Sub OnThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        mErrors.Add(e.Exception)
    End Sub

    ''' <summary>Shows the form as its menu does, lets its Load and Shown run, and returns the
    ''' procedure calls that reached the host meanwhile.</summary>
    Private Function Open(form As Form) As String()
        Dim before = mServer.Requests().Length
        Try
            form.Show()
            Application.DoEvents()
        Catch ex As Exception
            mErrors.Add(ex)
        End Try
        Return mServer.Requests().Skip(before).Where(Function(l) l.StartsWith("RPC ")).ToArray()
    End Function

    Private Shared Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Dim t = target.GetType()
        Do
            Dim m = t.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly).
                FirstOrDefault(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
            If m IsNot Nothing Then Return m.Invoke(target, args)
            t = t.BaseType
        Loop
    End Function

    Public Shared ReadOnly Property MaintenanceJobs As TheoryData(Of Type, String)
        Get
            Return New TheoryData(Of Type, String) From {
                {GetType(frmApInvoiceBatch), "RPC Batches"},
                {GetType(frmApPurchaseOrderBatch), "RPC UspBatchSearch"},
                {GetType(frmApRequisitionEntry), "RPC ApRequisitionHeader"},
                {GetType(frmApRequisitionApproval), "RPC suReqOpenSrvSelect"},
                {GetType(frmApRequisitionInquiry), "RPC RequisitionSearch"},
                {GetType(frmApRequisitionOptions), "RPC RequisitionOptions"},
                {GetType(frmApRequisitionStatus), "RPC Ap_Req_Status_Info"},
                {GetType(frmApCancelReqs), "RPC App_Requisitions_Selection"},
                {GetType(frmApInvoicesSelectBatch), "RPC Select_Invoices_To_Pay_Batch"},
                {GetType(frmApCheckPrint), "RPC PurchasingBatchSearch"},
                {GetType(frmApEmailDirectDeposit), "RPC BatchRecurringSearch"},
                {GetType(frmApChecksUpdate), "RPC BTHSearch"},
                {GetType(frmApPoClear), "RPC ApPoClearUpdate"},
                {GetType(frmApInvExpBatch), "RPC APExpBatch_Search"},
                {GetType(frmApPoInquiry), "RPC ApPurchaseOrderSearch"},
                {GetType(frmApInvoicesVoid), "RPC APInvoicesVoid"},
                {GetType(frmApVendors), "RPC sprVendor_Search"},
                {GetType(frmApVendorGroups), "RPC AcctPayableSearchVendorGroups"},
                {GetType(frmApSystem), "RPC spSelectApSystemFiles"},
                {GetType(frmApCheckSetup), "RPC NextLevel"},
                {GetType(frmApCostCenters), "RPC spSuSEARCHCostCenters"},
                {GetType(frmApCommentTypes), "RPC spSuSEARCHCustomFields"},
                {GetType(frmApShipTo), "RPC usp_ShipToAddress_Search"},
                {GetType(frmAp1099s2011), "RPC Search1099Vendors"}
            }
        End Get
    End Property

    <Theory>
    <MemberData(NameOf(MaintenanceJobs))>
    Public Sub EachJobsFormAsksTheHostForItsRecordsWhenItOpens(formType As Type, expected As String)
        Using form = CType(Activator.CreateInstance(formType), Form)
            Dim calls = Open(form)
            Assert.Contains(calls, Function(l) l.StartsWith(expected))
        End Using
    End Sub

    <Fact>
    Public Sub TheNameControlOfA1099FileRecordTakesTheDbaThenTheLastNameAndDropsALeadingThe()
        Using form As New frmAp1099s2011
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

End Class
