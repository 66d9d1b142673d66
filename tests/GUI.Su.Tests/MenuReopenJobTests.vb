' A module menu opened again from the master menu is brought forward instead of opened twice.
Public Class MenuReopenJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private ReadOnly mMaster As New frmSuMasterMenu

    Public Sub Dispose() Implements IDisposable.Dispose
        mMaster.Dispose()
        fx.Dispose()
    End Sub

    <Fact>
    Public Sub SecondClickOnAModuleBringsItsOpenMenuForward()
        SuFixture.Run(mMaster, "MenusOpts", "GL")
        Dim menu = SuFixture.Opened(Of frmGlMenu)()
        SuFixture.Run(mMaster, "MenusOpts", "GL")
        Assert.Same(menu, Application.OpenForms.OfType(Of frmGlMenu)().Single())
    End Sub
End Class
