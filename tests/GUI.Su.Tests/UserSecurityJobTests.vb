' The jobs inside User Security, on the forms that its tools open.
Public Class UserSecurityJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private mCloser As Timer

    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser?.Dispose()
        fx.Dispose()
    End Sub

    ' User Security > Change Password opens this form for the shown user, with no old password.
    <Fact>
    Public Sub ChangePasswordNeedsMatchingPasswordsThenSendsTheNewOne()
        Dim form As New frmSuNewPassword With {.SupervisorChange = True, .UserID = "jdoe"}
        SuFixture.Run(form, "Show")
        Dim shown = SuFixture.AnswerModals(DialogResult.OK, mCloser)
        form.txtPassword1.TextBoxText = "Secret1"
        form.txtPassword2.TextBoxText = "Secret2"
        SuFixture.Run(form, "Execute")
        Assert.Contains("Passwords do not match.", shown)
        form.txtPassword2.TextBoxText = "Secret1"
        SuFixture.Run(form, "Execute")
        fx.Expect("Update @UserID='jdoe' @UserPassword='Secret1' @OriginalPassword=NULL @CurrentUserKey=7")
        Assert.False(form.PasswordChanged)
    End Sub

    <Fact>
    Public Sub AddEmployeeUsersNeedsAnEmployeeSelected()
        Dim form As New frmSuAddEmployeeUsers With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Allow}
        SuFixture.Run(form, "Show")
        form.txtUpdateOption.TextBoxText = "Add"
        SuFixture.Run(form, "Execute")
        Assert.Equal("There are no employees selected.", form.sbStatus.Panels(0).Text)
    End Sub
End Class
