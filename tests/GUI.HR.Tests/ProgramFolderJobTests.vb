Imports System.Collections.ObjectModel
Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix
Imports Microsoft.VisualBasic.ApplicationServices

' Spreadsheets that jobs open from the program's folder. The build ships them beside SAS.exe; here the
' program is the test runner, so each test puts the shipped file beside it for its run.
Partial Public Class HrNgJobsTests

    Private Shared Function Install(name As String) As IDisposable
        Dim target = IO.Path.Combine(Application.StartupPath, name)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), target, True)
        Return New Installed(target)
    End Function

    Private NotInheritable Class Installed
        Implements IDisposable
        Private ReadOnly mPath As String
        Public Sub New(path As String)
            mPath = path
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            IO.File.Delete(mPath)
        End Sub
    End Class

    ' The program's start sets its error log in its folder, where the EEO-5 report finds its template.
    <Fact>
    Public Sub Eeo5ReportOpensItsTemplateFromTheErrorLogsFolderThatTheStartSets()
        Using template = Install("2010"), closer As New Timer With {.Interval = 100}
            ' As on the desktop: the empty database's errors show the error form; it and the log-in are
            ' answered Cancel.
            SystemSettings.WebLogin = False
            AnswerModals(closer, DialogResult.Cancel)
            GetType(WindowsFormsApplicationBase).GetMethod("OnStartup", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(New JalnoRen.GUI.My.MyApplication, {New StartupEventArgs(New ReadOnlyCollection(Of String)({}))})
            Using menu As New frmHrMenu
                Dim form = CType(OpenFromMenu(menu, "Options", "EEO5Report", "frmHrEEO5Report"), frmHrEEO5Report)
                Assert.Equal("EEO-5 Report", form.sprReport.ActiveSheet.Cells(0, 0).Text)
            End Using
        End Using
    End Sub

    ' A module menu's welcome screen: its tasks (sheet 0) and its alerts and help links (sheet 1).
    <Fact>
    Public Sub ModuleMenuShowsItsWelcomeScreenFromTheProgramsFolder()
        Using welcome = Install("WelcomeScreen.ar"), closer As New Timer With {.Interval = 100}, menu As New frmHrMenu
            SystemSettings.WebLogin = False
            AnswerModals(closer, DialogResult.OK)
            menu.Show()
            Application.DoEvents()
            Assert.True(menu.sprLinks1.Visible)
            Assert.Equal("Tasks", menu.sprLinks1.ActiveSheet.Cells(0, 0).Text)
            ' A help link's cell carries its target once the alert placeholders are gone.
            Assert.Equal("HelpWithThisProduct", menu.sprLinks2.ActiveSheet.Cells(3, 1).Tag)
        End Using
    End Sub
End Class
