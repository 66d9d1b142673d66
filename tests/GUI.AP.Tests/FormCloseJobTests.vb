Imports JalnoRen.GUI

' File > Close on a maintenance form, clicked in the form's File menu as the user does: the form closes
' through FormClose, whose closing events ask to save a changed record; Cancel there (the answer given to
' every window here) keeps the form open and usable.
Public Class FormCloseJobTests
    Inherits ProcessFormTest

    Public Sub New()
        MyBase.New(DialogResult.Cancel)
    End Sub

    <Fact>
    Public Sub FileCloseClosesAnUnchangedFormAndCancelAtTheSavePromptKeepsAChangedOneOpenAndEnabled()
        Dim unchanged As New frmApCostCenters
        unchanged.Show()
        WaitLoaded(unchanged)
        PressTool(unchanged, "Close")
        Assert.True(unchanged.IsDisposed)
        Assert.DoesNotContain("Save changes before continuing?", Shown)

        Dim changed As New frmApCostCenters
        changed.Show()
        WaitLoaded(changed)
        changed.txtCostCenterDescription.TextBoxText = "Main kitchen"
        PressTool(changed, "Close")
        Assert.Contains("Save changes before continuing?", Shown)
        Assert.False(changed.IsDisposed)
        Assert.True(changed.Visible)
        Assert.True(changed.Enabled)
        Assert.False(changed.FormIsClosing)
    End Sub
End Class
