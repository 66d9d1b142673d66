Imports System.IO
Imports System.Reflection
Imports DataDynamics.ActiveReports
Imports JalnoRen.GUI
Imports JalnoRen.SasControls
Imports NortaNix

' Export Options, opened as a report run opens it: its file-type list combo gets its key in code.
Public Class RwExportTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin

    Public Sub New(server As SqlStandIn)
        SystemSettings.connectionString = server.ConnectionString
        SystemSettings.CurrentUserKey = 1
        ' Errors show the program's error form, which the test answers: a window that an earlier
        ' test left behind may fail on a message while this test builds its form (Mono).
        SystemSettings.WebLogin = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SystemSettings.WebLogin = mWebLogin
    End Sub

    ' The key "pdf" is set in code on a list that holds it: the combo shows its text at once (no
    ' endless round between the row and the key), and Execute writes the report's text to the file.
    <Fact>
    Public Sub ExportOptionsOpenWithPdfChosenAndExecuteWritesTheReportsText()
        Dim data As New DataTable
        data.Columns.Add("Name")
        data.Rows.Add("Acme Supply")
        Dim report As New ActiveReport With {.DataSource = data}
        report.Sections("Detail").Controls.Add(New DataDynamics.ActiveReports.TextBox With {.DataField = "Name"})
        Dim file = Path.Combine(Path.GetTempPath(), "RwExport" & Guid.NewGuid().ToString("N") & ".pdf")

        Using answerer As New Timer With {.Interval = 100}
            Dim shown = AnswerModals(answerer, DialogResult.OK)
            Using export As New frmRwExport
                ' As frmRwRunReport's Export tool hands them (Friend members).
                GetType(frmRwExport).GetProperty("ActiveReport", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(export, report)
                GetType(frmRwExport).GetProperty("ReportName", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(export, "Vendor list")
                Dim watch = Stopwatch.StartNew()
                export.Show()
                WaitLoaded(export)
                Assert.InRange(watch.Elapsed.TotalSeconds, 0, 5)
                Dim fileType = CType(export.Controls.Find("txtFileType", True).Single(), SuComboEntry)
                Assert.Equal("pdf", fileType.PrimaryKeyValue)
                Assert.Equal("Portable Document Format", fileType.TextBoxText)

                ' The user names the file, leaves "open after save" off and presses Execute.
                CType(export.Controls.Find("txtFileName", True).Single(), SUEntry).TextBoxText = file
                CType(export.Controls.Find("chkOpenAfterSave", True).Single(), SuCheckBox).Checked = False
                PressTool(export, "Execute")
                Try
                    Assert.Contains("Report has been exported.", shown)
                    Assert.Equal({"Acme Supply"}, IO.File.ReadAllLines(file))
                Finally
                    IO.File.Delete(file)
                End Try
            End Using
        End Using
    End Sub
End Class
