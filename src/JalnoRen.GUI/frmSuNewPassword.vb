' Form that sets a user's password. The caller sets UserID, and optionally SupervisorChange,
' before the form loads, then reads PasswordChanged afterwards. In supervisor mode the user panel
' is hidden and no old password is sent. Execute checks the two new-password boxes and passes the
' user ID, new password, old password and current user key to the update stored procedure. On
' success it records the ID and closes the form.
<System.CLSCompliant(False)> Partial Public Class frmSuNewPassword
    Inherits frmSuMaint

#Region " Variables "
    Private _SupervisorChange As Boolean = False
    Private _PasswordChanged As Boolean = False
    Private _UserID As String
#End Region

#Region " Form Events "
    Private Sub frmSuNewPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SupervisorChange only takes effect if it is set before Load. Moving panPassword to
        ' panUser's top closes the gap left by the hidden panel.
        If _SupervisorChange = True Then
            panUser.Visible = False
            panPassword.Top = panUser.Top
        End If
        txtUserID.TextBoxText = _UserID
    End Sub
#End Region

#Region " Overrides "
    Public Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(ByVal Value As String)
            _UserID = Value
        End Set
    End Property

    Public WriteOnly Property SupervisorChange() As Boolean
        Set(ByVal Value As Boolean)
            _SupervisorChange = Value
        End Set
    End Property

    Public ReadOnly Property PasswordChanged() As Boolean
        Get
            Return _PasswordChanged
        End Get
    End Property


    Protected Overrides Sub Execute()
        Try
            'update password and continue
            If txtPassword1.TextBoxText <> txtPassword2.TextBoxText Then
                MessageBox.Show("Passwords do not match.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK)
                Exit Sub
            End If

            ' Trim makes an all-space password count as blank, but the untrimmed text is what gets
            ' sent.
            If txtPassword1.TextBoxText.Trim = "" Then
                MessageBox.Show("Password cannot be blank.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK)
                Exit Sub
            End If

            Dim SqlParams() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@UserID", txtUserID.TextBoxText), _
                                                         New SqlClient.SqlParameter("@UserPassword", txtPassword1.TextBoxText), _
                                                         New SqlClient.SqlParameter("@OriginalPassword", txtOldPassword.TextBoxText), _
                                                         New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
            ' Index 2 is @OriginalPassword, so a supervisor change sends database null instead of
            ' the old-password box text.
            If _SupervisorChange = True Then
                SqlParams(2).Value = DBNull.Value
            End If

            Dim Result As NortaNix.UpdateResults  'go to the database and update our password
            Result = BusLayer.ExecuteStoredProcedure( _
                   NameOf(NortaNix.SU.Procedures.Update), SqlParams)

            ' An ErrorNumber of zero means success. Any other value shows the procedure's message
            ' and leaves the form open for another try.
            If Result.ErrorNumber = 0 Then
                ' UserID is refreshed from the text box, so the caller reads the ID that was
                ' actually updated.
                _UserID = txtUserID.TextBoxText
                _PasswordChanged = True
                FormClose(False)
            Else
                MessageBox.Show(Result.ResultMessage, NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Exceptions are logged, not rethrown, and PasswordChanged stays False.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub ProcessCancel()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when a new password has been typed and the user answers No. Otherwise it
    ''' returns the default False.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        'ask for cancel
        If txtPassword1.TextBoxText.Trim <> "" Then
            If MessageBox.Show("Do you want to cancel password change?", NortaNix.SystemSettings.ApplicationTitle, _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Return True
            End If
        End If
    End Function
#End Region
End Class
