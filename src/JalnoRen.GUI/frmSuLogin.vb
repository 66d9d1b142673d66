' Implements the login dialog: it pre-fills the customer and user from the last login, checks the
' customer, then checks the user ID and password, and on success loads the accrual flag and back
' colour into SystemSettings. A second panel, grpServerInfo, lets the user pick another server and
' database, and Execute and ProcessCancel act on whichever panel is showing. ServerInfo echoes the
' current server and database into the status bar after each check. Option Compare Text makes
' every string comparison here case-insensitive, including the customer-number change test and the
' accrual flag.
Option Compare Text

Imports System.Configuration
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix

Public Class frmSuLogin
    ''' <summary>
    ''' Count of failed credential checks; InvalidLogin closes the form when it reaches 3.
    ''' </summary>
    Dim mintLoginCount As Integer
    Dim mclsSecurity As New Business.Functions
    ''' <summary>
    ''' Set once a server change succeeds and passed into every ValidateCustomer call afterwards.
    ''' </summary>
    Dim mbolServerChanged As Boolean = False
    ''' <summary>
    ''' Snapshot of the customer number taken at load. Later validation compares against this value,
    ''' not against the last value validated.
    ''' </summary>
    Dim strCustomerNumber As String = ""

    Property ValidLogin As Boolean = False

    Property Relogin As Boolean = False

    Property SettingsOnly As Boolean = False

    Private Sub frmSuLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim pan As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel

            ' These panels are keyed "Server" and "Database", and ServerInfo looks them up by
            ' those keys. They must therefore exist before any validation runs.
            pan = sbStatus.Panels.Add("Server", "Server: (unknown)", Infragistics.Win.UltraWinStatusBar.PanelStyle.Text)
            pan.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
            pan.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
            pan.Visible = True

            pan = sbStatus.Panels.Add("Database", "Database: (unknown)", Infragistics.Win.UltraWinStatusBar.PanelStyle.Text)
            pan.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
            pan.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
            pan.Visible = True

            FormPermission = SU.LookUpValues.PermissionTypes.AddModDelete

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.DesignMode Then
            Return
        End If

        Try
            ' Runs before the SettingsOnly exit, so the config protection still happens when the
            ' form is opened only for settings.
            Developer()

            If SettingsOnly Then
                FormClose(False)
                Return
            End If

            Dim row As DataRow = mclsSecurity.LastLogin()

            If row IsNot Nothing Then
                txtCustomerNumber.TextBoxText = row(dsLogins.Fields.CustomerID.ToString).ToString
                strCustomerNumber = txtCustomerNumber.TextBoxText
                txtUserID.TextBoxText = row(dsLogins.Fields.UserID.ToString).ToString

                ' Checks the pre-filled customer right away so the status bar shows its server and
                ' database before the user types anything.
                mclsSecurity.ValidateCustomer(txtCustomerNumber.TextBoxText, mbolServerChanged)
                ServerInfo()
            End If

            bolFormDataIsLoaded = FormDataIsLoaded

            FormBusy(False, "")
            ' Focuses the first empty field. For example, a saved customer with a blank user ID
            ' puts focus on the user ID box, and when both are saved, focus goes to the password.
            If txtCustomerNumber.TextBoxText = "" Then
                TopControl = txtCustomerNumber
            ElseIf txtUserID.TextBoxText = "" Then
                TopControl = txtUserID
            Else
                TopControl = txtPassword
            End If
            TopControl.ControlFocus()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' On a NotConnected result it treats the new server as accepted and returns to the login
    ''' panel. Any other result stays on this panel and clears the user-ID box's BusLayer. In
    ''' GodMode, an accepted server hands the user-ID box this form's BusLayer.
    ''' </summary>
    Private Sub ValidateServer(ByVal ServerName As String, ByVal Databasename As String)
        Try
            Dim valid As Business.Functions.LoginValidation

            FormBusy(True)

            valid = mclsSecurity.ValidateServer(ServerName, Databasename)
            If valid = Business.Functions.LoginValidation.NotConnected Then
                ServerInfo()
                mbolServerChanged = True
                grpServerInfo.Visible = False
                grpLogin.Visible = True
                If SystemSettings.GodMode Then
                    txtUserID.BusLayer = mBusLayer
                End If
            Else
                txtUserID.BusLayer = Nothing
            End If

        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    Private Sub ValidateLogin()
        Dim customerValid As Business.Functions.LoginValidation

        Try
            FormBusy(True)

            ' Revalidates the customer on every OK, because the server it resolves to decides
            ' which branch below runs.
            customerValid = mclsSecurity.ValidateCustomer(txtCustomerNumber.TextBoxText, mbolServerChanged)
            ServerInfo()

            Select Case customerValid
                Case Business.Functions.LoginValidation.BadDatabase
                    FormBusy(False)
                    MessageBox.Show("Cannot open database """ & SystemSettings.DatabaseName & """ on server """ & SystemSettings.ServerName & """", _
                                    SystemSettings.ApplicationTitle, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                ' VB cases do not fall through, so these three results do nothing and leave the
                ' form open. Only Activated goes on to check the credentials.
                Case Business.Functions.LoginValidation.NotConnected
                Case Business.Functions.LoginValidation.APServerDatabase
                Case Business.Functions.LoginValidation.LicDatabase
                Case Business.Functions.LoginValidation.Activated
                    Dim valid As Business.Functions.LoginValidation = mclsSecurity.ValidateLogin(txtUserID.TextBoxText, txtPassword.TextBoxText)

                    If valid = Business.Functions.LoginValidation.Authorized Then
                        ValidLogin = True

                        ' The flag is true when the stored value is "A", and because of Option
                        ' Compare Text an "a" also matches.
                        SystemSettings.Accrual = BusLayer.SystemDataRead(SU.SystemFields.SU.AccrualMethod.ToString, SU.LookUpValues.Modules.Supervisor) = "A"

                        Dim back As String = BusLayer.SystemDataRead(SU.SystemFields.SU.BackColor.ToString, SU.LookUpValues.Modules.Supervisor)
                        ' A blank stored colour means no custom colour. Otherwise the text is
                        ' converted with CInt, so "12632256" becomes 12632256, and non-numeric
                        ' text throws into the Catch below.
                        If back = "" Then
                            SystemSettings.Backcolor = Nothing
                        Else
                            SystemSettings.Backcolor = CInt(back)
                        End If

                        ' ValidLogin is already True at this point, so callers see success after
                        ' the dialog closes.
                        Close()
                    Else
                        InvalidLogin()
                    End If
                ' This result switches to the server panel so the next Execute goes to
                ' ValidateServer.
                Case Business.Functions.LoginValidation.ServerDatabase
                    grpLogin.Visible = False
                    grpServerInfo.Visible = True
                    grpServerInfo.BringToFront()
                    txtServer.Focus()
                Case Else
                    InvalidLogin()
            End Select


        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Each failure clears the password and refocuses it. On the third failure the form closes with
    ''' ValidLogin still False.
    ''' </summary>
    Private Sub InvalidLogin()
        FormBusy(False)
        MessageBox.Show("Invalid Login", _
                        SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
        mintLoginCount += 1
        If mintLoginCount = 3 Then
            Me.Close()
        End If
        txtPassword.NewData("", ValidationCodes.None)
        txtPassword.Focus()
    End Sub

    Private Sub ServerInfo()
        sbStatus.Panels.Item("Server").Text = "Server: " + SystemSettings.ServerName
        sbStatus.Panels.Item("Database").Text = "Database: " + SystemSettings.DatabaseName
    End Sub

    ''' <summary>
    ''' Both the OK button and the base class route here, and the visible panel decides whether a
    ''' server change or a login is attempted.
    ''' </summary>
    Protected Overrides Sub Execute()
        If grpServerInfo.Visible Then
            ValidateServer(txtServer.TextBoxText, txtDatabaseName.TextBoxText)
        Else
            ValidateLogin()
        End If
    End Sub

    ''' <summary>
    ''' On the server panel, Cancel only returns to the login panel. On the login panel it closes
    ''' the form as a failed login.
    ''' </summary>
    Protected Overrides Sub ProcessCancel()
        If grpServerInfo.Visible Then
            grpServerInfo.Visible = False
            grpLogin.Visible = True
        Else
            ValidLogin = False
            Me.Close()
        End If
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' Pre-fills the server panel with the current settings so the user only edits what
            ' changes.
            Case frmMaint.Tools.ChangeDatabase.ToString
                txtServer.TextBoxText = SystemSettings.ServerName
                txtDatabaseName.TextBoxText = SystemSettings.DatabaseName
                grpLogin.Visible = False
                grpServerInfo.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Empty override, so the base class's size-saving does nothing for this form.
    ''' </summary>
    Protected Overrides Sub SizeSave()

    End Sub

    ''' <summary>
    ''' A failure while centering the form or hiding Help is swallowed, and the method still returns
    ''' True.
    ''' </summary>
    Protected Overrides Function FormInformation() As Boolean
        Try
            CenterForm()
            barMenu.Tools(frmMaint.Tools.Help.ToString).SharedProps.Visible = False
        Catch ex As Exception

        End Try

        Return True
    End Function

    Private Sub Developer()
        Try
            Dim sec As System.Configuration.ConfigurationSection

            Dim config As System.Configuration.Configuration = _
                ConfigurationManager. _
                OpenExeConfiguration(ConfigurationUserLevel.None)
            ' Encrypts the connectionStrings section in the executable's config with the DPAPI
            ' provider, but only if it is not already protected. Any failure here is ignored.
            sec = config.GetSection("connectionStrings")

            If Not sec.SectionInformation.IsProtected Then
                sec.SectionInformation.ProtectSection("DataProtectionConfigurationProvider")
                config.Save()
            End If

        Catch ex As Exception

        End Try

        Try
            Dim user, machine As String

            user = System.Security.Principal.WindowsIdentity.GetCurrent.Name
            machine = Environment.MachineName
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCustomerNumber_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCustomerNumber.TextBoxValidated
        Try
            ' Only a customer number that differs from the load-time value triggers a server
            ' lookup. Thanks to Option Compare Text, changing only the case does not count as a
            ' difference.
            If strCustomerNumber <> txtCustomerNumber.TextBoxText Then
                FormBusy(True)
                mclsSecurity.ValidateCustomer(txtCustomerNumber.TextBoxText, mbolServerChanged)
                ServerInfo()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Execute()
    End Sub

    Private Sub bntCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntCancel.Click
        ProcessCancel()
    End Sub
End Class
