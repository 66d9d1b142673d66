Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Government reporting: the state report forms that the GL menu opens by name, and the Wyoming upload.
''' </summary>
Public Class GlReportingJobTests
    Implements IDisposable

    Private ReadOnly fx As New GlFixture

    ''' <summary>A click on a menu tool, through the menu's own ToolClick handler.</summary>
    Private Shared Sub Click(menu As frmGlMenu, key As String)
        Try
            menu.Show()
        Catch ex As Exception
            ' The empty database has no state report list for the menu to load.
        End Try
        menu.Visible = True
        GetType(SasBaseClasses.SasBaseForm).GetField("bolFormDataIsLoaded", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(menu, True)
        Try
            GetType(frmMenuParent).GetMethod("mainMenuBar_ToolClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(menu, {menu.barMenu, New ToolClickEventArgs(menu.barMenu.Tools(key))})
        Catch ex As TargetInvocationException
            ' The opened form asks the empty database for its settings; the menu logs that.
            Assert.Contains("Could not find stored procedure", ex.GetBaseException().Message)
        End Try
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AnnualReportOpensTheStateFormNamedInItsToolForItsReportKey()
        Using menu As New frmGlMenu
            menu.barMenu.Tools("AnnualReports").SharedProps.Tag = New Object() {3, "frmGLStateReportsIA"}
            Click(menu, "AnnualReports")
            Dim form = GlFixture.OpenForm(Of frmGlStateReportsIA)()
            Assert.NotNull(form)
            Assert.Equal(3, form.FormKey)
            Assert.NotNull(fx.Called("spFormInformation @ID='frmGlStateReportsIA'"))
        End Using
    End Sub

    <Fact>
    Public Sub ParrascopeUploadReadsTheTransactionsToSendFromTheHost()
        Using menu As New frmGlMenu
            Click(menu, "Parrascope")
            Dim form = GlFixture.OpenForm(Of frmGlWyomingParrascope)()
            Assert.NotNull(form)
            Dim ex = Assert.ThrowsAny(Of Exception)(Sub() GlFixture.Invoke(form, "ModuleSpecificOptions", New ToolClickEventArgs(New ButtonTool("Upload"))))
            Assert.Contains("spCSF_GLWyomingParrascopeTransactions", ex.GetBaseException().Message)
            Assert.Equal("ViewData", form.tcMain.SelectedTab.Key)
            Assert.NotNull(fx.Called("spCSF_GLWyomingParrascopeTransactions"))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
