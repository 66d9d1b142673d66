Imports System.Reflection

''' <summary>
''' The rules the General Ledger jobs rest on, before anything reaches the database.
''' </summary>
Public Class GlRuleTests
    Implements IDisposable

    Private ReadOnly fx As New GlFixture

    <Fact>
    Public Sub NetEntryGoesToTheDebitOrCreditSideItPostsTo()
        Using gl As New frmGLMaint
            Assert.Equal(150D, gl.DebitValue(True, 150D))
            Assert.Equal(DBNull.Value, gl.CreditValue(True, 150D))
            Assert.Equal(40D, gl.CreditValue(True, -40D))
            Assert.Equal(40D, gl.DebitValue(False, -40D))
            Assert.Equal(DBNull.Value, gl.DebitValue(True, 0D))
            Assert.Equal(DBNull.Value, gl.CreditValue(False, 0D))
        End Using
    End Sub

    <Fact>
    Public Sub AccountSearchMaskBecomesASqlPattern()
        Using gl As New frmGLMaint
            Assert.Equal("10__20%", gl.SearchMask("10XX20XXXX"))
            Assert.Equal("1020%", gl.SearchMask("1020"))
            Assert.Equal("%", gl.SearchMask("XX XX"))
        End Using
    End Sub

    <Fact>
    Public Sub ChartOfAccountsNumberIsShownThroughItsMask()
        Using gl As New JalnoRen.Business.GeneralLedger
            Assert.Equal("105 200", gl.CoaMask("105200", "XXX XXX", ""))
            Assert.Equal("12", gl.CoaMask("12", "XXX XXX", ""))
            ' With no mask the account type's mask is asked for; the empty database has none.
            Assert.Equal("105200", gl.CoaMask("105200", "", "4"))
            Assert.NotNull(fx.Called("GlAccountTypes @AccountTypeKey='4'"))
        End Using
    End Sub

    <Fact>
    Public Sub StateReportFormNamesPickTheirGovernmentReportingTool()
        Using menu As New frmGlMenu
            Dim reports As New DataTable
            reports.Columns.Add("Form_Name")
            reports.Columns.Add("File_Name")
            reports.Columns.Add("State_Reports_Dropdown_No", GetType(Integer))
            reports.Rows.Add("frmGLStateReportsMOSDAC", "Missouri SDAC", 4)
            reports.Rows.Add("frmGlStateReportsNDGASB", "North Dakota GASB 34", 5)
            reports.Rows.Add("frmGlStateReportsILBR", "Illinois Budget", 6)
            reports.Rows.Add("frmGLStateReportsIA", "Iowa Annual Report", 7)
            GetType(frmGlMenu).GetField("_StateReportsView", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(menu, reports.DefaultView)
            Dim visible = GetType(frmGlMenu).GetMethod("ChildFormVisible", BindingFlags.Instance Or BindingFlags.NonPublic)
            For Each c In {({"frmGLStateReportsMOSDAC", "SDAC", "Missouri SDAC...", "4"}),
                           ({"frmGlStateReportsNDGASB", "GASB34Reports", "North Dakota GASB 34...", "5"}),
                           ({"frmGlStateReportsILBR", "BudgetReports", "Illinois Budget...", "6"}),
                           ({"frmGLStateReportsIA", "AnnualReports", "Iowa Annual Report...", "7"})}
                Assert.True(CBool(visible.Invoke(menu, {c(0), True})))
                Dim tool = menu.barMenu.Tools(c(1)).SharedProps
                Assert.True(tool.Visible, c(1))
                Assert.Equal(c(2), tool.Caption)
                Assert.Equal({CObj(CInt(c(3))), c(0)}, CType(tool.Tag, Object()))
            Next
            ' A form name outside the state report range is no GL menu entry.
            Assert.False(CBool(visible.Invoke(menu, {"frmPrStateReportsIASUTA", True})))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
