' Splash form that shows a wait cursor and the application title, using the assembly name when the
' title is empty; a timer started on load fires once, after ten seconds, to clear TopMost.
#Region " Imports statemenets."

Imports Infragistics.Win
Imports System.IO

#End Region

Public NotInheritable Class frmHrSplash

#Region " Local Declarations. "

    Friend WithEvents TopmostTimer As New Timer

#End Region

#Region " Private procedure. "

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        Application.DoEvents()

        If Not My.Application.Info.Title = "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        TopmostTimer.Interval = 10000
        TopmostTimer.Start()
    End Sub

    Private Sub TopmostTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TopmostTimer.Tick
        ' Stopping the timer before disposing it means this handler runs only once.
        TopmostTimer.Stop()
        Me.TopMost = False
        TopmostTimer.Dispose()
    End Sub

#End Region

End Class
