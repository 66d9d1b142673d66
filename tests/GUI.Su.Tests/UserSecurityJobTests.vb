Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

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

    ' Save finds the form's save routine under the select procedure that its designer names.
    <Fact>
    Public Sub SaveHandsTheChangedUserToTheHost()
        Dim form As New frmSuUserSecurity
        ' As on the desktop: the empty database's errors show the error form, answered here.
        SystemSettings.WebLogin = False
        SuFixture.AnswerModals(DialogResult.Yes, mCloser)
        SuFixture.Run(form, "Show")
        WaitLoaded(form)
        ' A user as the form's select leaves it: the data set and its first table named after the procedure.
        Dim proc = NortaNix.SU.Procedures.Select.UserSecurityProcedure.ToString
        Dim ds As New DataSet(proc)
        Dim t = ds.Tables.Add(proc)
        For Each f In {"UserKey", "UserID", "AD_UserID", "DefaultViewKey", "UserGroups", "UsersHistoryKey", "RowKey"}
            t.Columns.Add(f, GetType(Integer))
        Next
        For Each f In {"Active", "ContactsLocked", "ShowCosts", "IsManager", "IsAdmin", "ReadOnlySettings", "ViewOnly", "ShowReadOnlyWarning", "AutoRefresh", "Grouping", "ExpandGroups", "ExpandOnLogin"}
            t.Columns.Add(f, GetType(Boolean))
        Next
        For Each f In {"DisplayName", "EmployeeID", "DomainLogin", "WorkPhone", "WorkExt"}
            t.Columns.Add(f, GetType(String))
        Next
        t.Columns.Add("DateCreated", GetType(Date))
        t.Columns.Add("DateUpdated", GetType(Date))
        Dim row = t.Rows.Add()
        row("UserKey") = 4 : row("UserID") = 4 : row("DisplayName") = "J Doe"
        ds.AcceptChanges()
        row("DisplayName") = "Jane Doe"
        Dim data = MainDataControl(form)
        data.EditDataSet = ds
        data.EditDataRow = row
        data.DataIsChanged = True
        SuFixture.Run(form, "mainMenuBar_ToolClick", form.barMenu, New ToolClickEventArgs(form.barMenu.Tools("Save")))
        fx.Expect("Users @UsersHistoryKey=NULL @UserKey=4 @UserID=4 @AD_UserID=NULL @DisplayName='Jane Doe'")
    End Sub
End Class
