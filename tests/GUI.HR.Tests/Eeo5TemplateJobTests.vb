Imports System.Collections.ObjectModel
Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix
Imports Microsoft.VisualBasic.ApplicationServices

' The EEO-5 report's template asks the host for the district's fields that it shows.
Partial Public Class HrNgJobsTests

    ' Human Resources > EEO-5 Report: the shipped template's mailing address marker reads the district's
    ' address from the system data, and its staff counts are the cells left open to the user.
    <Fact>
    Public Sub Eeo5ReportAsksTheHostForTheDistrictsAddress()
        Using template = Install("2010"), closer As New Timer With {.Interval = 100}
            SystemSettings.WebLogin = False
            AnswerModals(closer, DialogResult.Cancel)
            GetType(WindowsFormsApplicationBase).GetMethod("OnStartup", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(New JalnoRen.GUI.My.MyApplication, {New StartupEventArgs(New ReadOnlyCollection(Of String)({}))})
            Using menu As New frmHrMenu
                Dim form As frmHrEEO5Report = Nothing
                Dim calls = CallsDuring(Sub() form = CType(OpenFromMenu(menu, "Options", "EEO5Report", "frmHrEEO5Report"), frmHrEEO5Report))
                Assert.Contains(calls, Function(c) c.StartsWith("RPC SystemSelectSystemData @ModuleKey=683 @SystemFieldName='AddressLine1'"))
                Assert.False(form.sprReport.ActiveSheet.Cells(12, 1).Locked)
            End Using
        End Using
    End Sub
End Class
