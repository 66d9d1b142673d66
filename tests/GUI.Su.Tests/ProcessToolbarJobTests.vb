' A system process form shows its Execute tool on a shown toolbar at load, and that tool, clicked
' there, starts the form's job.
Public Class ProcessToolbarJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private mCloser As Timer

    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser?.Dispose()
        fx.Dispose()
    End Sub

    <Fact>
    Public Sub BackupsExecuteStandsOnItsToolbarAndStartsTheBackup()
        ' As the master menu's Backup picture opens it.
        Dim backup As New frmSuBackup With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Full}
        ' As on the desktop: the empty database's errors show the error form, answered here.
        SystemSettings.WebLogin = False
        SuFixture.AnswerModals(DialogResult.OK, mCloser)
        SuFixture.Run(backup, "Show")
        WaitLoaded(backup)
        backup.txtServerPath.TextBoxText = "/tmp"
        backup.txtComment.TextBoxText = "Before year end"
        Dim execute = ShownTool(backup, "Execute")
        Assert.NotNull(execute)
        execute.PerformClick()
        Application.DoEvents()
        fx.Expect("SystemSelectSystemData @ModuleKey=600 @SystemFieldName='DatabaseVersion'")
    End Sub
End Class
