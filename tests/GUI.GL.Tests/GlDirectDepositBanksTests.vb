''' <summary>
''' The Direct Deposit Banks form as the GL menu opens it: its Find tool searches the direct deposit banks.
''' </summary>
Public Class GlDirectDepositBanksTests
    Implements IDisposable

    Private ReadOnly fx As New GlFixture

    <Fact>
    Public Sub FindSearchesTheDirectDepositBanks()
        Using menu As New frmGlMenu
            Dim form As frmGlDirectDepositBanks = Nothing
            GlFixture.AnswerModals(Sub()
                                       GlFixture.MenuTool(menu, "MaintenanceOpts", "DirectDepositBanks")
                                       form = GlFixture.OpenForm(Of frmGlDirectDepositBanks)()
                                       WaitLoaded(form)
                                   End Sub)
            GlFixture.AnswerModals(Sub() PressTool(form, "Find"))
            Assert.NotNull(fx.Called("spglDirectDepositBanksSearch"))
            Assert.Null(fx.Called("Search_GL_Bank"))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
