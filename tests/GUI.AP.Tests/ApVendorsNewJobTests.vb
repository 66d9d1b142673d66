Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.GUI

Partial Public Class ApSaveJobTests

    ' AP > Maintain Vendors as the payables menu opens it: a user types in one field of the blank
    ' vendor, presses New on the Record toolbar and answers Yes to saving the change.
    <Fact>
    Public Sub NewAfterOneEditedVendorFieldShowsTheValidationMessage()
        Using form As New frmApVendors, watch As New Timer With {.Interval = 50}
            form.Show()
            WaitLoaded(form)
            ' Each message box's text; the error form is recorded with none.
            mCloser.Stop()
            Dim shown = AnswerModals(watch, DialogResult.Yes)
            Dim box = Inner(form.txtLastName)
            box.Focus()
            box.Text = "SMITH"
            ' The toolbars manager raises ToolClick as a click on the tool does.
            GetType(UltraToolbarsManager).GetMethod("RaiseToolClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.barMenu, {form.barMenu.Tools("New")})
            Assert.Equal("Data failed validation.", form.sbStatus.Panels(0).Text)
            Assert.Contains("Save changes before continuing?", shown)
            Assert.DoesNotContain(Nothing, shown)
        End Using
    End Sub

    Private Shared Function Inner(c As Control) As Control
        For Each child As Control In c.Controls
            If TypeOf child Is TextBoxBase Then Return child
            Dim found = Inner(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
End Class
