Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

' The jobs that every module menu and maintenance form share: report search and report runs from the
' menu, welcome-screen tasks, the menu's refresh and pinning a form to other modules' task lists.
Public Class MenuCommonJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private ReadOnly mMenu As New frmAPMenu
    Private mCloser As Timer

    Public Sub New()
        ' As the master menu's AP picture opens it.
        SuFixture.Run(mMenu, "Show")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser?.Dispose()
        mMenu.Dispose()
        fx.Dispose()
    End Sub

    <Fact>
    Public Sub ReportSearchAsksTheHostForTheModulesReportsAndEndsWhenTheListIsRefused()
        ' The empty database refuses the search's report list: the search closes itself and no report opens.
        SystemSettings.WebLogin = False
        Dim leftOpen As Boolean
        mCloser = New Timer With {.Interval = 100}
        AddHandler mCloser.Tick, Sub()
                                     For Each f In Application.OpenForms.Cast(Of Form).Where(Function(m) Not m.IsDisposed AndAlso m.Modal AndAlso m.Visible).ToArray
                                         If Not TypeOf f Is JalnoRen.Business.frmSearch Then
                                             f.DialogResult = DialogResult.OK
                                         ElseIf CBool(GetType(SasBaseClasses.SasBaseForm).GetField("bolFormDataIsLoaded", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)) Then
                                             leftOpen = True
                                             PressTool(f, "Close")
                                         End If
                                     Next
                                 End Sub
        mCloser.Start()
        PressTool(mMenu, "ReportSearch")
        fx.Expect("ReportsSearch @ModuleLkupKey=" & CInt(mMenu.Module) & " @UserKey=7")
        Assert.False(leftOpen, "the search stayed open after its list failed")
        Assert.Null(SuFixture.Opened(Of frmRwRunReport)())
    End Sub

    <Fact>
    Public Sub StandardReportFromTheMenuOpensTheReportUnderItsCategory()
        ' The report menu as the menu's FormInformation builds it from the host's report list.
        Dim reports As New DataTable(NortaNix.SU.Tables.tblRwCategories.ToString())
        For Each column In {"vrpt_Custom", "vrpt_Standard"}
            reports.Columns.Add(column, GetType(Boolean))
        Next
        For Each column In {"rtrptCategory_Category", "rtrpt_Caption", "ReportCategory"}
            reports.Columns.Add(column, GetType(String))
        Next
        For Each column In {"rtrptCategory_Order", "Forms_view_lists_vrpt_Order"}
            reports.Columns.Add(column, GetType(Integer))
        Next
        reports.Rows.Add(False, True, "Vendors", "Vendor List", "Vendors", 4, 52)
        SuFixture.Run(mMenu, "ReportCategoriesLoad", mMenu.barMenu, reports)
        SuFixture.Run(mMenu, "ReportsLoad", mMenu.barMenu, "ReportWriterStandard", "ReportWriterCustom", "Report", "Reports", True, reports)
        Dim category = CType(mMenu.barMenu.Tools("CAT-Vendors"), PopupMenuTool)
        SuFixture.Run(mMenu, "PrintReport", CType(category.Tools.Cast(Of ToolBase).Single(), ToolBase))
        Dim report = SuFixture.Opened(Of frmRwRunReport)()
        Assert.Equal(52, report.ParentKey)
        ' The category popup's Tag becomes the category the report's settings are read under.
        Dim defaults = CType(GetType(frmRwRunReport).GetField("_ReportDefaults", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(report), NortaNix.ReportDefaults)
        Assert.Equal(4, defaults.CategoryKey)
    End Sub

    <Fact>
    Public Sub WelcomeTaskLinkLooksUpItsFormOnTheHost()
        Dim cell = mMenu.sprLinks1.ActiveSheet.Cells(0, 0)
        cell.Tag = "FORMKEY:42"
        SuFixture.Run(mMenu, "sprLinks_CellClick", mMenu.sprLinks1, New FarPoint.Win.Spread.CellClickEventArgs(0, 0))
        fx.Expect("FormsViewSelect @Key=42")
    End Sub

    <Fact>
    Public Sub RefreshOpensANewMenuInPlaceOfTheOld()
        SuFixture.Run(mMenu, "picRefresh_Click", mMenu.picRefresh, EventArgs.Empty)
        Assert.True(mMenu.IsDisposed)
        Assert.True(Application.OpenForms.OfType(Of frmAPMenu).Single(Function(m) m IsNot mMenu).Visible)
    End Sub

    <Fact>
    Public Sub PinToReadsTheModulesCommonTasksAndUnchecksWhenThePinFails()
        Dim shipTo As New frmApShipTo
        SuFixture.Run(shipTo, "Show")
        Dim pin = CType(shipTo.barMenu.Tools("GLTasks"), StateButtonTool)
        ' The module that the form's setup gives the button; the empty database gives none.
        pin.SharedProps.Tag = NortaNix.SU.LookUpValues.Modules.General_Ledger
        pin.Checked = True
        ' As on the desktop, the empty database's error is shown and answered.
        SystemSettings.WebLogin = False
        Dim shown = SuFixture.AnswerModals(DialogResult.OK, mCloser)
        SuFixture.Run(shipTo, "PinTo", New ToolClickEventArgs(pin))
        Assert.Contains("frmError", shown)
        fx.Expect("CommonTasks @FK=7 @ModuleLkUpKey=" & CInt(NortaNix.SU.LookUpValues.Modules.General_Ledger))
        Assert.False(pin.Checked)
    End Sub
End Class
