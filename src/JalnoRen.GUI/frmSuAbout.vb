''' <summary>
''' Help > About of every menu and maintenance form: the program's title, version, copyright and
''' description from the assembly information.
''' </summary>
Public NotInheritable Class frmSuAbout

    Private Sub frmSuAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The same title as the splash screen: the assembly title, else the assembly name.
        Dim strTitle As String = My.Application.Info.Title
        If strTitle = "" Then
            strTitle = IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ApplicationTitle.Text = strTitle
        Me.Text = "About " & NortaNix.SystemSettings.ApplicationTitle
        lblVersion.Text = "Version " & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
        lblCopyright.Text = My.Application.Info.Copyright
        lblDescription.Text = My.Application.Info.Description

    End Sub

End Class
