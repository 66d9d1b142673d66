Imports System.Reflection

' The master menu's own system jobs, opened through its handlers against the SQL Server stand-in,
' whose empty database answers each procedure call with SQL Server's error for a missing procedure.
Public Class MasterMenuJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private ReadOnly mMaster As New frmSuMasterMenu
    Private mCloser As Timer

    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser?.Dispose()
        mMaster.Dispose()
        fx.Dispose()
    End Sub

    <Fact>
    Public Sub QueueOpensWithExecuteRightsAndClearsTheUsersQueueAfterARun()
        SuFixture.Run(mMaster, "MenusOpts", "Queue")
        Dim queue = SuFixture.Opened(Of frmSuQueue)()
        Assert.Equal(NortaNix.SU.LookUpValues.PermissionTypes.Execute, queue.FormPermission)
        GetType(frmSuReportList).GetField("_RanReports", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(queue, True)
        SuFixture.Run(queue, "frmSuQueue_FormClosing", queue, New FormClosingEventArgs(CloseReason.UserClosing, False))
        fx.Expect("Report_Queue_Delete @UserKey=7")
    End Sub

    <Fact>
    Public Sub SecondClickOnAModuleBringsItsOpenMenuForward()
        SuFixture.Run(mMaster, "MenusOpts", "GL")
        Dim menu = SuFixture.Opened(Of frmGlMenu)()
        SuFixture.Run(mMaster, "MenusOpts", "GL")
        Assert.Same(menu, Application.OpenForms.OfType(Of frmGlMenu)().Single())
    End Sub

    <Fact>
    Public Sub AuditInfoOpensFromItsButtonAndReadsItsFormFromTheHost()
        SuFixture.Run(mMaster, "btnReportWriter_Click", mMaster, EventArgs.Empty)
        Assert.True(SuFixture.Opened(Of frmSuAuditInfo)().Visible)
        fx.Expect("spFormInformation @ID='frmSuAuditInfo'")
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheAboutBoxModally()
        Dim shown = SuFixture.AnswerModals(DialogResult.OK, mCloser)
        SuFixture.Run(mMaster, "HelpOpts", "About")
        Assert.Equal({"frmSuAbout"}, shown)
    End Sub

    <Fact>
    Public Sub PrintScreenPrintsTheMenuUnderItsCaption()
        ' A print that fails (no printer here) is reported in a message box.
        SuFixture.AnswerModals(DialogResult.OK, mCloser)
        SuFixture.Run(mMaster, "FileOpts", "PrintScreen")
        Dim printer = CType(GetType(SasBaseClasses.SasBaseForm).GetField("_PrintForm1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(mMaster), Microsoft.VisualBasic.PowerPacks.Printing.PrintForm)
        Assert.Same(mMaster, printer.Form)
        Assert.Equal(mMaster.Text, printer.DocumentName)
    End Sub

    <Fact>
    Public Sub BackupReadsTheDatabaseVersionAndFailsWithoutIt()
        ' As the master menu's Backup picture opens it.
        Dim backup As New frmSuBackup With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Full}
        SuFixture.Run(backup, "Show")
        backup.txtServerPath.TextBoxText = "/tmp"
        backup.txtComment.TextBoxText = "Before year end"
        SuFixture.Run(backup, "Execute")
        ' The backup first reads the database version that it records with the file.
        fx.Expect("SystemSelectSystemData @ModuleKey=600 @SystemFieldName='DatabaseVersion'")
        Assert.False(backup.BackupSucessfull)
    End Sub

    <Fact>
    Public Sub PurgeCountsTheLoggedInUsersFirst()
        ' The purge form that the Purge utility opens after a successful backup.
        Dim purge As New frmSuPurge With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Allow}
        SuFixture.Run(purge, "Show")
        SuFixture.AnswerModals(DialogResult.No, mCloser)
        SuFixture.Run(purge, "Execute")
        fx.Expect("ActiveUsers @CurrentUserKey=7")
    End Sub
End Class
