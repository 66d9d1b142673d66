Option Compare Text

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinStatusBar
Imports FarPoint.Win.Spread
Imports NortaNix
Imports Infragistics.Win

Partial Public Class frmSuMasterMenu
    Inherits frmMenuParent

#Region "Menu Procedures"

    ''' <summary>
    ''' Called from FormClosed, before the connection pools are cleared and the application exits,
    ''' so the logout runs while the database is still reachable.
    ''' </summary>
    Private Sub Logout()
        Try
            Dim Log As New Business.Functions
            Log.LogOut()
            Log = Nothing
        Catch ex As Exception
            ' A failed logout is only logged, so closing goes on.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

#Region "Shortcut Methods"

    ''' <summary>
    ''' Developers get the hidden menu tools without a prompt, and every module returned by the
    ''' MissingModules search is added. Each AddModule call also logs in again. Everyone else must
    ''' type a code, and the code they type chooses between showing the hidden tools and adding one
    ''' module.
    ''' </summary>
    Protected Overrides Sub F5Key()
        Try
            If SystemSettings.Developer Then
                ' _F5Key keeps Setup visible on later SetRights calls, which would otherwise hide
                ' it for users without the Setup right.
                _F5Key = True
                Me.barMenu.Tools(Tools.Setup.ToString).SharedProps.Visible = True
                Me.barMenu.Tools(Tools.AccountsPayable.ToString).SharedProps.Visible = True
                Me.barMenu.Tools(Tools.FixedAssets.ToString).SharedProps.Visible = True
                Me.barMenu.Tools(Tools.GeneralLedger.ToString).SharedProps.Visible = True
                Me.barMenu.Tools(Tools.ReportWriter.ToString).SharedProps.Visible = True
                Me.barMenu.Tools(Tools.Payroll.ToString).SharedProps.Visible = True
                Dim d As DataSet = _BusLayer.GetDataSet(SU.Procedures.Search.MissingModules.ToString, "@MissingModules", True)
                For Each dRow As DataRow In d.Tables(0).Rows
                    Dim ModuleLkupKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(dRow, SU.Fields.LkupKey.ToString)
                    Dim ModuleID As String = EVDEREL.EVDERELStrings.StringValue(dRow, SU.Fields.LkupID.ToString)
                    Call AddModule(ModuleLkupKey, ModuleID)
                Next
            Else
                Dim strPwd As String = InputBox("Enter password", _
                                                SystemSettings.ApplicationTitle)
                ' Because of Option Compare Text, these string matches ignore case.
                Select Case strPwd
                    ' Cancelling or leaving the box empty does nothing, and no error message is
                    ' shown.
                    Case ""
                    ' The expected code is built from today's date, so it changes every day.
                    Case EVDEREL.EVDERELStrings.ReverseString(EVDEREL.EVDERELStrings.NumberString(DateTime.Today.ToString("MMddyy")))
                        Me._F5Key = True
                        Me.barMenu.Tools(Tools.Setup.ToString).SharedProps.Visible = True
                        Me.barMenu.Tools(Tools.AccountsPayable.ToString).SharedProps.Visible = True
                        Me.barMenu.Tools(Tools.FixedAssets.ToString).SharedProps.Visible = True
                        Me.barMenu.Tools(Tools.GeneralLedger.ToString).SharedProps.Visible = True
                        Me.barMenu.Tools(Tools.Payroll.ToString).SharedProps.Visible = True
                        Me.barMenu.Tools(Tools.ReportWriter.ToString).SharedProps.Visible = True
                        ' Only this branch writes a system log entry here. The developer branch
                        ' and AddModule write their own.
                        ExceptionHandling.UpdateSystemLog("F5Key", Nothing, "Enable Utilities")
                    Case Else
                        ' Each missing module has its own code, built from that module's lookup
                        ' key, the customer key and today's date. The input is checked against
                        ' each one in turn.
                        Dim d As DataSet = _BusLayer.GetDataSet(SU.Procedures.Search.MissingModules.ToString, "@MissingModules", True)
                        For Each dRow As DataRow In d.Tables(0).Rows
                            Dim ModuleLkupKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(dRow, SU.Fields.LkupKey.ToString)
                            Dim strVal As String = EVDEREL.EVDERELStrings.NumberString(EVDEREL.EVDERELNumbers.IntegerValue(ModuleLkupKey.ToString + SystemSettings.CustomerKey.ToString) - EVDEREL.EVDERELNumbers.IntegerValue(DateTime.Today.ToString("MMddyy")))
                            Select Case strPwd
                                ' The first module whose code matches is added. Exit Try then
                                ' leaves the loop and skips the invalid-password message, so at
                                ' most one module is added per entry.
                                Case EVDEREL.EVDERELStrings.ReverseString(strVal)
                                    Call AddModule(ModuleLkupKey, EVDEREL.EVDERELStrings.StringValue(dRow, SU.Fields.LkupID.ToString))
                                    Exit Try
                            End Select
                        Next
                        ' This is reached only when no module code matched, which includes the
                        ' case where the search returns no rows.
                        MessageBox.Show("Invalid password.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AddModule(ByVal ModuleLkupKey As Integer, ByVal ModuleID As String)
        Try
            ' Links the module to the current customer and marks it enabled through the update
            ' procedure.
            Dim iSave As UpdateResults = _BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.vsp_LkupCustomerLinkUpdate.ToString, _
                                                                          New SqlClient.SqlParameter("@" + SU.Fields.CustomerKey.ToString, SystemSettings.CustomerKey), _
                                                                          New SqlClient.SqlParameter("@" + SU.Fields.LkupKey.ToString, ModuleLkupKey), _
                                                                          New SqlClient.SqlParameter("@" + SU.Fields.Enabled.ToString, True))
            ' An ErrorNumber of 0 means the link was saved. Only then are the module permissions
            ' rebuilt and the user logged in again, so the menu picks up the new module.
            If iSave.ErrorNumber = 0 Then
                With New Business.Functions
                    .SetModulePermission()
                End With
                ExceptionHandling.UpdateSystemLog("F5Key", Nothing, "Add New Module: " + ModuleID)
                Call LoginDifferentUser()
            Else
                ' The procedure's own message is shown. Exceptions in this method are swallowed
                ' without logging.
                MessageBox.Show(iSave.ResultMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Toolbar Buttons"

    Private Sub btnReportWriter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportWriter.Click
        ' Opens the audit info form modelessly. The button is visible only to the conversion user
        ' or a developer, as set in SetRights.
        Call New frmSuAuditInfo().Show()
    End Sub

#End Region

#Region "Enable Images"

    Private Sub EnableModules(ByVal ModuleID As String, ByVal EnabledByUser As Boolean, ByVal EnabledBySchool As Boolean)
        Try
            ' The menu tool is enabled only when both the user and the school allow the module.
            ' The picture below may still respond to clicks when only the school disallows it.
            Me.barMenu.Tools(ModuleID).SharedProps.Enabled = EnabledByUser And EnabledBySchool

            ' Module IDs not listed here change only the menu tool. Both report writer modules
            ' share the one picture.
            Select Case ModuleID
                Case SU.LookUpValues.Modules.GeneralLedger.ToString
                    EnablePicture(picGL, EnabledByUser, EnabledBySchool)
                Case SU.LookUpValues.Modules.AccountsPayable.ToString
                    EnablePicture(picAP, EnabledByUser, EnabledBySchool)
                Case SU.LookUpValues.Modules.Payroll.ToString
                    EnablePicture(picPR, EnabledByUser, EnabledBySchool)
                Case SU.LookUpValues.Modules.HumanResources.ToString
                    EnablePicture(picHR, EnabledByUser, EnabledBySchool)
                Case SU.LookUpValues.Modules.NextGenesis.ToString
                    EnablePicture(picNg, EnabledByUser, EnabledBySchool)
                Case SU.LookUpValues.Modules.FixedAssets.ToString
                    EnablePicture(picFA, EnabledByUser, EnabledBySchool)
                Case SU.LookUpValues.Modules.ReportWriter.ToString, SU.LookUpValues.Modules.ReportWriterNet.ToString
                    EnablePicture(picRw, EnabledByUser, EnabledBySchool)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' A picture has three states. With both flags true it is opaque with a hand cursor. When the
    ''' school disallows the module it is dimmed but still enabled with a hand cursor. When only the
    ''' user is refused it is dimmed, disabled and shows the No cursor.
    ''' </summary>
    Private Sub EnablePicture(ByVal pic As Infragistics.Win.UltraWinEditors.UltraPictureBox, ByVal EnabledByUser As Boolean, ByVal EnabledBySchool As Boolean)
        Try
            If EnabledByUser And EnabledBySchool Then
                pic.Enabled = True
                pic.Appearance.AlphaLevel = 255
                pic.Appearance.Cursor = Cursors.Hand
            Else
                ' The school flag is checked first, so a module refused by both user and school
                ' still gets the clickable dimmed state.
                If EnabledBySchool = False Then
                    pic.Enabled = True
                    pic.Appearance.AlphaLevel = 100
                    pic.Appearance.Cursor = Cursors.Hand
                Else
                    pic.Enabled = False
                    pic.Appearance.AlphaLevel = 100
                    pic.Appearance.Cursor = Cursors.No
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

#Region "Check Boxes"

    Private Sub chkGodMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGodMode.CheckedChanged
        ' SetRights hides this checkbox and clears GodMode for users other than the conversion
        ' user and developers, so only those users can set the flag here.
        NortaNix.SystemSettings.GodMode = chkGodMode.Checked
    End Sub

#End Region

#Region "RSS Feed"

    ''' <summary>
    ''' RefreshedChannel lets the feed load only once, however often SetRights runs. Turning the
    ''' feed back on through the footer resets the flag before calling here.
    ''' </summary>
    Private Sub RefreshChannel()
        Try
            If RefreshedChannel Then Exit Sub
            ' The feed panel is hidden while the worker thread fills it. RSSFeedLoad shows it
            ' again when it finishes.
            FeedVisible(False)
            RefreshedChannel = True
            Dim th As New Threading.Thread(AddressOf RSSFeedLoad)
            th.Start()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so every change to flpFeed goes through the Invoke wrappers below.
    ''' Each item adds three controls in this order: date, title and link.
    ''' </summary>
    Private Sub RSSFeedLoad()
        Try
            LinksRemove()
            Dim RssFeed As New Business.RSSChannel(My.Settings.RSSFeed)
            Dim RssNodes As System.Xml.XmlNodeList = RssFeed.GetXMLDoc("rss/channel/item")
            Dim cnt As Integer = 0
            For Each node As System.Xml.XmlNode In RssNodes
                Dim iItem As New Business.RSSItem
                With iItem
                    cnt += 1
                    Dim sTitle As String = node.SelectSingleNode("title").InnerText
                    Dim sDate As String = node.SelectSingleNode("pubDate").InnerText
                    Dim sLink As String = node.SelectSingleNode("link").InnerText
                    ' The pubDate text before the first comma, the day name, is dropped. The text
                    ' from the first "-" on is then cut off, so an offset such as "-0500" never
                    ' reaches CDate.
                    Dim strDate() As String = Strings.Split(sDate, ",", 2, CompareMethod.Text)
                    strDate = Strings.Split(strDate(1), "-", 2, CompareMethod.Text)
                    Dim tz As TimeZone = TimeZone.CurrentTimeZone
                    Dim dt As Date = tz.ToLocalTime(CDate(strDate(0)))
                    ' Every label gets its own new Font. DisposeFeedControl disposes that font
                    ' along with the control.
                    Dim lblDate As New Label
                    With lblDate
                        .AutoSize = True
                        .Text = dt.ToLongDateString + " " + dt.ToLongTimeString
                        .ForeColor = Color.FromArgb(&H95, &H90, &H8C)
                        .Font = New Font("Arial", 7, FontStyle.Regular, GraphicsUnit.Point, 0)
                    End With
                    LinksAdd(lblDate)
                    Dim lblTitle As New Label
                    With lblTitle
                        .AutoSize = True
                        .Text = sTitle
                        .Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
                        If sTitle.ToLower.StartsWith("update available:") Then
                            .ForeColor = Color.FromArgb(&HC0, &H0, &H0)
                        ElseIf sTitle.ToLower.StartsWith("new faq:") Or sTitle.ToLower.StartsWith("new training tidbit:") Then
                            .ForeColor = Color.FromArgb(&H0, &H55, &H95)
                        Else
                            .ForeColor = Color.Black
                        End If
                    End With
                    LinksAdd(lblTitle)
                    Dim llbLink As New LinkLabel
                    With llbLink
                        .Text = "click here"
                        ' The URL rides in Tag. LinkClicked opens it only if it is an absolute
                        ' http or https URI.
                        .Tag = sLink
                        .Font = New Font("Arial", 9, FontStyle.Underline, GraphicsUnit.Point, 0)
                        .LinkColor = Color.FromArgb(&H0, &H55, &H95)
                        AddHandler .LinkClicked, New LinkLabelLinkClickedEventHandler(AddressOf LinkClicked)
                    End With
                    LinksAdd(llbLink)
                    ' The count rises before this check, so at most 10 items are shown.
                    If cnt >= 10 Then Exit For
                End With
            Next
        Catch ex As Exception

        End Try
        ' This call sits outside the Try, so the panel is shown again even when loading fails part
        ' way. In that case it holds the items added before the error.
        FeedVisible(True)
    End Sub

    Private Delegate Sub FeedVisibleDelegate(ByVal FeedIsVisible As Boolean)
    Private Sub FeedVisible(ByVal FeedIsVisible As Boolean)
        ' Invoke blocks the worker until the UI thread has run the call. The controls are
        ' therefore in place before the next feed item is built.
        If Me.flpFeed.InvokeRequired Then
            Dim d As New FeedVisibleDelegate(AddressOf FeedVisible)
            Me.Invoke(d, New Object() {FeedIsVisible})
        Else
            Me.flpFeed.Visible = FeedIsVisible
        End If
    End Sub

    Private Delegate Sub LinksAddDelegate(ByVal ctl As Control)
    Private Sub LinksAdd(ByVal ctl As Control)
        If Me.flpFeed.InvokeRequired Then
            Dim d As New LinksAddDelegate(AddressOf LinksAdd)
            Me.Invoke(d, New Object() {ctl})
        Else
            Me.flpFeed.Controls.Add(ctl)
        End If
    End Sub

    Private Delegate Sub LinksRemoveDelegate()
    Private Sub LinksRemove()
        If Me.flpFeed.InvokeRequired Then
            Dim d As New LinksRemoveDelegate(AddressOf LinksRemove)
            Me.Invoke(d)
        Else
            ' The controls are copied out before Clear so they can still be disposed afterwards.
            ' With no controls the upper bound is -1, which gives an empty array.
            Dim oldControls(Me.flpFeed.Controls.Count - 1) As Control
            Me.flpFeed.Controls.CopyTo(oldControls, 0)
            Me.flpFeed.Controls.Clear()
            For Each ctl As Control In oldControls
                DisposeFeedControl(ctl)
            Next
        End If
    End Sub

    Private Sub DisposeFeedControl(ByVal ctl As Control)
        ' The font is read before Dispose, because it is the one created for this control in
        ' RSSFeedLoad.
        Dim fnt As Font = ctl.Font
        ctl.Dispose()
        If fnt IsNot Nothing Then fnt.Dispose()
    End Sub

    Private Sub LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Try
            Dim link As LinkLabel = CType(sender, LinkLabel)
            Dim target As Uri = Nothing
            ' Tags that do not parse, or that use any other scheme, are ignored and nothing is
            ' started.
            If Uri.TryCreate(link.Tag.ToString, UriKind.Absolute, target) AndAlso _
               (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                System.Diagnostics.Process.Start(target.AbsoluteUri)
            End If
            link = Nothing
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Links to Website"

    ''' <summary>
    ''' Fills the footer spread from the WelcomeScreen.ar template in the startup folder.
    ''' Placeholders are replaced with version, database and customer values, and the feed row and
    ''' link cells are marked for sprRSS_CellClick.
    ''' </summary>
    Private Sub RSSFooter()
        Try
            Me.sprRSS.OpenExcel(IO.Path.Combine(Application.StartupPath, "WelcomeScreen.ar"))
            SpreadSettings(sprRSS, 2)
            Dim sheet As SheetView = Me.sprRSS.ActiveSheet
            ' GetLastNonEmptyColumn returns a zero-based index, so ColumnCount is set to index + 1
            ' to trim the empty columns. The same is done for rows.
            Dim iColumnCount As Integer = sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
            If iColumnCount > 1 Then sheet.ColumnCount = iColumnCount + 1
            Dim iRowCount As Integer = sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            If iRowCount > 1 Then sheet.RowCount = iRowCount + 1
            ' sp_spaceused reports a size such as "250.00 MB". The last three characters are cut
            ' off as " MB", which leaves "250.00", and that is multiplied by 1048576 to give
            ' bytes. Any other unit leaves _DbSize unchanged.
            Dim drSize As DataSet = _BusLayer.GetDataSet("sp_spaceused")
            Dim dbSize As String = EVDEREL.EVDERELStrings.StringValue(drSize, "database_size")
            If dbSize.EndsWith("GB") Then
                _DbSize = EVDEREL.EVDERELNumbers.DecimalValue(dbSize.Substring(0, dbSize.Length - 3)) * (1024 * 1024 * 1024)
            ElseIf dbSize.EndsWith("MB") Then
                _DbSize = EVDEREL.EVDERELNumbers.DecimalValue(dbSize.Substring(0, dbSize.Length - 3)) * (1024 * 1024)
            ElseIf dbSize.EndsWith("KB") Then
                _DbSize = EVDEREL.EVDERELNumbers.DecimalValue(dbSize.Substring(0, dbSize.Length - 3)) * 1024
            End If
            ' Both loops include the last index, because the counts here are indexes and not
            ' lengths.
            For iRow As Integer = 0 To iRowCount
                For iColumn As Integer = 0 To iColumnCount
                    If sheet.Cells(iRow, iColumn).Text.Contains("evderel feed") Then
                        ' Tagging the whole row lets a click on any cell of the feed line toggle
                        ' the feed.
                        sheet.Rows(iRow).Tag = "SUIFEED"
                        If _RSS = False Then
                            ' The cell to the right of the label shows the feed state. The
                            ' template's own text is kept when the feed is on.
                            sheet.Cells(iRow, iColumn + 1).Text = "off"
                        End If
                    ElseIf sheet.Cells(iRow, iColumn).Text.StartsWith("LINK:") Then
                        ' The URL after the "LINK:" prefix moves to the Tag of the next cell to
                        ' the right, and the prefix cell is blanked. A click on that next cell
                        ' then opens the URL.
                        sheet.Cells(iRow, iColumn + 1).Tag = sheet.Cells(iRow, iColumn).Text.Substring(5)
                        sheet.Cells(iRow, iColumn).Text = ""
                    ElseIf sheet.Cells(iRow, iColumn).Text.Contains("VERSNUM") Then
                        sheet.Cells(iRow, iColumn).Text = sheet.Cells(iRow, iColumn).Text.Replace("VERSNUM", VersionFormatted)
                    ElseIf sheet.Cells(iRow, iColumn).Text.Contains("DBNAME") Then
                        sheet.Cells(iRow, iColumn).Text = sheet.Cells(iRow, iColumn).Text.Replace("DBNAME", EVDEREL.EVDERELStrings.StringValue(drSize, "database_name"))
                    ElseIf sheet.Cells(iRow, iColumn).Text.Contains("DBSIZE") Then
                        sheet.Cells(iRow, iColumn).Text = sheet.Cells(iRow, iColumn).Text.Replace("DBSIZE", dbSize)
                    ElseIf sheet.Cells(iRow, iColumn).Text.Contains("CUSTNUM") Then
                        sheet.Cells(iRow, iColumn).Text = sheet.Cells(iRow, iColumn).Text.Replace("CUSTNUM", NortaNix.SystemSettings.CustomerID)
                    ElseIf sheet.Cells(iRow, iColumn).Text.Contains("CUSTNAME") Then
                        sheet.Cells(iRow, iColumn).Text = sheet.Cells(iRow, iColumn).Text.Replace("CUSTNAME", NortaNix.SystemSettings.CustomerName)
                    End If
                Next
            Next
            sheet = Nothing
            Me.sprRSS.Visible = True
            AddHandler Me.sprRSS.ShapeActivated, AddressOf LinksShapeActivated
            AddHandler Me.sprRSS.CursorChanged, AddressOf LinksCursorChanged
            AddHandler Me.sprRSS.MouseMove, AddressOf LinksMouseMove
        Catch ex As Exception

        End Try
    End Sub

    Private Sub sprRSS_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprRSS.CellClick
        Try
            Dim sheet As SheetView = CType(sender, FpSpread).ActiveSheet
            ' Cells with no row tag and no cell tag do nothing.
            If sheet.Rows(e.Row).Tag Is Nothing AndAlso sheet.Cells(e.Row, e.Column).Tag Is Nothing Then
            ElseIf EVDEREL.EVDERELStrings.ToString(sheet.Rows(e.Row).Tag) = "SUIFEED" Then
                ' The old value is kept so that the text swap and the save below run only if the
                ' user actually changed the setting.
                Dim rss As Boolean = _RSS
                If _RSS Then
                    If MessageBox.Show("Turn RSS feed off?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        _RSS = False
                        ' Turning the feed off empties the panel at once on the UI thread. Each
                        ' removed control and its font are disposed.
                        While flpFeed.Controls.Count > 0
                            Dim ctl As Control = flpFeed.Controls(0)
                            flpFeed.Controls.RemoveAt(0)
                            DisposeFeedControl(ctl)
                        End While
                    End If
                Else
                    If MessageBox.Show("Turn RSS feed on?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' The flag is reset first, otherwise RefreshChannel would return without
                        ' loading.
                        RefreshedChannel = False
                        _RSS = True
                        Call RefreshChannel()
                    End If
                End If
                If rss <> _RSS Then
                    ' The first cell in the row reading "off" or "on" is flipped to the new state.
                    For iColumn As Integer = 0 To sheet.ColumnCount - 1
                        If rss = False AndAlso sheet.Cells(e.Row, iColumn).Text = "off" Then
                            sheet.Cells(e.Row, iColumn).Text = "on"
                            Exit For
                        ElseIf rss = True AndAlso sheet.Cells(e.Row, iColumn).Text = "on" Then
                            sheet.Cells(e.Row, iColumn).Text = "off"
                            Exit For
                        End If
                    Next
                    Dim bus As Interfaces.IBusiness = New Business.SasBusiness
                    ' The new state is written back as "True" or "False" so it persists.
                    bus.SystemDataUpdate(SU.SystemFields.SU.RSSFeed.ToString, SU.LookUpValues.Modules.Login, _RSS.ToString)
                    bus = Nothing
                End If
            ElseIf EVDEREL.EVDERELStrings.ToString(sheet.Cells(e.Row, e.Column).Tag).StartsWith("http") Then
                Dim link As String = sheet.Cells(e.Row, e.Column).Tag.ToString
                System.Diagnostics.Process.Start(link)
            End If
            sheet = Nothing
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
