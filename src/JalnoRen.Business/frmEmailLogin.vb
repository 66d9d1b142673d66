Imports System.Data.SqlClient
Imports EVDEREL.EVDERELStrings
Imports NortaNix.SU
Imports NortaNix.SystemSettings
<CLSCompliant(False)> _
Public Class frmEmailLogin
    ''' <summary>
    ''' Row of the current user, read at load; its key, version number and last-update time feed
    ''' both update calls in btnSendEmail_Click.
    ''' </summary>
    Private mdrUsers As DataRow = Nothing
    Private mbolShowIfFound As Boolean = False
    ''' <summary>
    ''' Username and password as read at load, kept so the click handler writes only when the user
    ''' changed or removed them.
    ''' </summary>
    Private mstrOriginalUserName As String = ""
    Private mstrOriginalPassword As String = ""
    Private Sub frmEmailLogin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        mdrUsers = BusLayer.GetDataRow(Procedures.Select.tblUsers.ToString, "@Key", CurrentUserKey)
        mstrOriginalUserName = StringValue(mdrUsers, Fields.strEmailUserName.ToString)
        mstrOriginalPassword = StringValue(mdrUsers, Fields.strEmailPassword.ToString)
        txtUserName.TextBoxText = mstrOriginalUserName
        txtPassword.TextBoxText = mstrOriginalPassword
        ' A non-empty stored username counts as remembered credentials, even if the stored
        ' password is empty.
        If mstrOriginalUserName > "" Then
            chkRememberCredentials.Checked = True
            ' With stored credentials and ShowIfFound not set to True, the form closes with OK
            ' during Load, so the caller reads UserName and Password without the user seeing the
            ' form; ShowIfFound therefore has to be set before the form is shown.
            If Not mbolShowIfFound Then
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If
        Else
            chkRememberCredentials.Checked = False
        End If
    End Sub
    Public ReadOnly Property UserName() As String
        Get
            Return txtUserName.TextBoxText
        End Get
    End Property
    Public ReadOnly Property Password() As String
        Get
            Return txtPassword.TextBoxText
        End Get
    End Property
    ''' <summary>
    ''' Write-only; its value is read only in frmEmailLogin_Load.
    ''' </summary>
    Public WriteOnly Property ShowIfFound() As Boolean
        Set(ByVal value As Boolean)
            mbolShowIfFound = value
        End Set
    End Property
    Private Sub btnSendEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSendEmail.Click
        If chkRememberCredentials.Checked Then
            ' Or evaluates both comparisons, and a difference in either one triggers the update.
            If (mstrOriginalPassword <> txtPassword.TextBoxText) Or _
               (mstrOriginalUserName <> txtUserName.TextBoxText) Then
                ' Dim args(5) makes six parameters, indexes 0 through 5.
                Dim args(5) As SqlParameter
                args(0) = New SqlParameter("@UserKey", mdrUsers.Item(Fields.intUserKey.ToString))
                args(1) = New SqlParameter("@EmailUserName", txtUserName.TextBoxText)
                args(2) = New SqlParameter("@EmailPassword", txtPassword.TextBoxText)
                args(3) = New SqlParameter("@CurrentUserKey", CurrentUserKey)
                ' The version number and last-update time are sent as read at load, named
                ' "@Original_" plus the field name, e.g. "@Original_intVersionNo".
                args(4) = New SqlParameter("@Original_" & Fields.intVersionNo.ToString, mdrUsers.Item(Fields.intVersionNo.ToString))
                args(5) = New SqlParameter("@Original_" & Fields.dtmLastUpdate.ToString, mdrUsers.Item(Fields.dtmLastUpdate.ToString))
                BusLayer.ExecuteScalar(Procedures.Update.tblUsers.ToString, args)
            End If
        Else
            ' With the box unchecked, stored values are replaced with DBNull only if something was
            ' stored, so an already empty record is not rewritten.
            If (mstrOriginalPassword > "") Or _
               (mstrOriginalUserName > "") Then
                Dim args(5) As SqlParameter
                args(0) = New SqlParameter("@UserKey", mdrUsers.Item(Fields.intUserKey.ToString))
                args(1) = New SqlParameter("@EmailUserName", DBNull.Value)
                args(2) = New SqlParameter("@EmailPassword", DBNull.Value)
                args(3) = New SqlParameter("@CurrentUserKey", CurrentUserKey)
                args(4) = New SqlParameter("@Original_" & Fields.intVersionNo.ToString, mdrUsers.Item(Fields.intVersionNo.ToString))
                args(5) = New SqlParameter("@Original_" & Fields.dtmLastUpdate.ToString, mdrUsers.Item(Fields.dtmLastUpdate.ToString))
                BusLayer.ExecuteScalar(Procedures.Update.tblUsers.ToString, args)
            End If
        End If
    End Sub
End Class
