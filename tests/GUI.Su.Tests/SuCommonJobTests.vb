Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

' The jobs that module menus and maintenance forms share: the report list, screen preferences and
' e-mail, on the forms that their callers open.
Public Class SuCommonJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private mCloser As Timer

    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser?.Dispose()
        fx.Dispose()
    End Sub

    <Fact>
    Public Sub ReportListAsksForTheCheckBatchThenListsAndPrintsTheCategorysReports()
        ' Post-Check Reports > Report List on the AP menu first searches the open check batches.
        Using menu As New frmAPMenu
            SuFixture.Run(menu, "PrintReport", CType(menu.barMenu.Tools("PostCheckReports"), PopupMenuTool).Tools("ReportList"))
        End Using
        fx.Expect("Base @BatchType='ApCheck' @BatchTypeKey=602 @BatchCompleted=0")
        ' As the menu then opens the list for the batch picked there.
        Dim list As New frmSuReportList With {.ParameterValue = "APC0001", .ParameterType = NortaNix.SU.RwParameterTypes.CheckSearch, .IdFieldName = NortaNix.SU.Fields.BatchId,
            .SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CategoryKey", 12), New SqlClient.SqlParameter("@ParameterTypeKey", NortaNix.SU.RwParameterTypes.CheckSearch), New SqlClient.SqlParameter("@UserKey", 7)}}
        SuFixture.Run(list, "Show")
        ' What the form does once it has read its own settings.
        SuFixture.Run(list, "FormLoaded")
        fx.Expect("FORM_REPORT_LIST @CategoryKey=12 @ParameterTypeKey=" & CInt(NortaNix.SU.RwParameterTypes.CheckSearch) & " @UserKey=7")
        ' Printing saves the ticks, then runs each ticked report: the empty list has none.
        SuFixture.Run(list, "RunReport", New ToolClickEventArgs(New ButtonTool("ToPrinter")))
        Assert.Equal("No reports have been generated", list.sbStatus.Panels(0).Text)
    End Sub

    <Fact>
    Public Sub ScreenPreferencesReadTheUsersLayoutOfTheFormsHeader()
        ' Options > Set Screen Preferences on cash receipts, set up as frmMaint.ScreenPreferencesSet does.
        Dim owner As New frmGLCashReceipts With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Full}
        SuFixture.Run(owner, "Show")
        Dim fields As New JalnoRen.Business.dsScreenPreferences
        For Each ctl In owner.panMainEntry.Controls.OfType(Of JalnoRen.Interfaces.ISasControls)()
            fields.ScreenPreferencesAddRow(ctl, owner.FormKey, SystemSettings.CurrentUserKey, True)
        Next
        Dim prefs As New frmSuSetScreenPreferences With {.BusLayer = owner.BusLayer, .Module = owner.Module, .FormText = "Set Screen Preferences",
            .ScreenPreferencesDataset = fields, .Header = True, .SearchParameters = CType(SuFixture.Run(owner, "ScreenPreferencesParameters", True), SqlClient.SqlParameter())}
        SuFixture.Run(owner, "SubFormPermission", CType(prefs, frmMaint))
        SuFixture.Run(prefs, "Show", CType(owner, IWin32Window))
        SuFixture.Run(prefs, "FormLoaded")
        fx.Expect("ScreenPreferencesByTableName @UserKey=7 @FormKey=0 @Header=1")
    End Sub

    <Fact>
    Public Sub TestMailFromTheApSystemNeedsItsFieldsThenReachesTheMailServer()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Dim box = IO.Path.Combine(IO.Path.GetTempPath(), "mailbox" & port)
        Using smtp = Process.Start(New ProcessStartInfo("/usr/bin/python3", $"-m aiosmtpd -n -l 127.0.0.1:{port} -c aiosmtpd.handlers.Mailbox ""{box}""") With {.UseShellExecute = False})
            Try
                Dim system As New frmApSystem With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Full}
                SuFixture.Run(system, "Show")
                system.txtFromDisplayName.TextBoxText = "Ann Lee"
                system.txtFromEmailAddress.TextBoxText = "ann@example.org"
                ' As on the desktop, each error of the empty database is shown and answered, and the job goes on.
                SystemSettings.WebLogin = False
                Dim shown = SuFixture.AnswerModals(DialogResult.OK, mCloser)
                SuFixture.Run(system, "btnTest_Click", system, EventArgs.Empty)
                Dim mail = SuFixture.Opened(Of frmSuEmail)()
                SuFixture.Run(mail, "Execute")
                Assert.Equal("Data failed validation.", mail.sbStatus.Panels(0).Text)
                ' The server and its port are mail options that the database holds.
                mail.txtMailServer.TextBoxText = "127.0.0.1"
                GetType(frmSuEmail).GetField("_PortNumber", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(mail, port)
                mail.txtFromEmail.TextBoxText = "office@example.org"
                mail.txtFromDisplayName.TextBoxText = "District Office"
                mail.txtSubject.TextBoxText = "Mail check"
                mail.txtMessage.TextBoxText = "Settings work."
                SuFixture.Run(mail, "Execute")
                fx.Expect("SystemSelectSystemData @ModuleKey=600 @SystemFieldName='EmailPause'")
                Assert.StartsWith("Sent at ", mail.grdRecipients.Rows(0).Cells("Results").Text)
                Dim message = IO.File.ReadAllText(IO.Directory.GetFiles(IO.Path.Combine(box, "new")).Single())
                Assert.Contains("To: ""Ann Lee"" <ann@example.org>", message)
                Assert.Contains("Subject: Mail check", message)
                Assert.Contains("Settings work.</span>", message)
            Finally
                SystemSettings.WebLogin = True
                smtp.Kill()
                If IO.Directory.Exists(box) Then IO.Directory.Delete(box, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EmailSelectionNeedsAChoiceBeforeItCloses()
        ' As the sick bank deposits' Email sets it up.
        Dim choices As New JalnoRen.Business.dsEmailSelection
        choices.Tables(0).Rows.Add(New Object() {0, "Selected"})
        choices.Tables(0).Rows.Add(New Object() {0, "Unselected"})
        Dim form As New frmSuEmailSelection With {.SendOptionsText = "Send to which employees?", .EmailSelections = choices,
            .FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Allow}
        SuFixture.Run(form, "Show")
        SuFixture.Run(form, "FormLoaded")
        SuFixture.Run(form, "Execute")
        Assert.Equal("No Send to which employees? selected", form.sbStatus.Panels(0).Text)
        choices.Tables(0).Rows(0)("Selected") = True
        SuFixture.Run(form, "Execute")
        Assert.False(form.Canceled)
    End Sub
End Class
