Public NotInheritable Class frmSuSplash
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'setup splash screen
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        'Set the application information
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' An empty assembly title falls back to the assembly name.
            ApplicationTitle.Text = IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' 10000 ms keeps the designer's TopMost setting for ten seconds; the tick then clears it
        ' once.
        TopmostTimer.Interval = 10000
        TopmostTimer.Start()

    End Sub

    Private Sub TopmostTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TopmostTimer.Tick
        TopmostTimer.Stop()
        Me.TopMost = False
        TopmostTimer.Dispose()
    End Sub
End Class
