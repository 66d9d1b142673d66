Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.GUI
Imports NortaNix

' File > Close on a maintenance form, clicked in the form's File menu as the user does, with the
' form opened as the payables menu opens it: the form closes through FormClose, whose closing
' events ask to save a changed record; Cancel there keeps the form open and usable.
Public Class FormCloseJobTests
    Implements IDisposable

    Private ReadOnly mServer As New SqlStandIn
    Private ReadOnly mCloser As New Timer With {.Interval = 100}
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin

    Public Sub New()
        SystemSettings.connectionString = mServer.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & mServer.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "ann"
        ' As on the desktop: the empty database's errors show the error form, answered here.
        SystemSettings.WebLogin = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            f.Dispose()
        Next
        mCloser.Dispose()
        SystemSettings.WebLogin = mWebLogin
        mServer.Dispose()
    End Sub

    ''' <summary>Clicks File > Close in the form's menu bar.</summary>
    Private Shared Sub FileClose(form As Form)
        CType(ShownTool(form, "File"), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem).Single(
            Function(i) i.Available AndAlso TypeOf i.Tag Is ToolBase AndAlso CType(i.Tag, ToolBase).Key = "Close").PerformClick()
        Dim until = Date.Now.AddSeconds(2)
        Do While Date.Now < until AndAlso Not form.IsDisposed
            Application.DoEvents()
        Loop
    End Sub

    <Fact>
    Public Sub FileCloseClosesAnUnchangedFormAndCancelAtTheSavePromptKeepsAChangedOneOpenAndEnabled()
        Dim shown = AnswerModals(mCloser, DialogResult.Cancel)
        Dim unchanged As New frmApCostCenters
        unchanged.Show()
        WaitLoaded(unchanged)
        FileClose(unchanged)
        Assert.True(unchanged.IsDisposed)
        Assert.DoesNotContain("Save changes before continuing?", shown)

        Using changed As New frmApCostCenters
            changed.Show()
            WaitLoaded(changed)
            changed.txtCostCenterDescription.TextBoxText = "Main kitchen"
            FileClose(changed)
            Assert.Contains("Save changes before continuing?", shown)
            Assert.False(changed.IsDisposed)
            Assert.True(changed.Visible)
            Assert.True(changed.Enabled)
            Assert.False(changed.FormIsClosing)
        End Using
    End Sub
End Class
