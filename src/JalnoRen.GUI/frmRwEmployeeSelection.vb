' Employee selection report form whose RunReport override handles only the Email tool, marking the
' run executed and closing the form.
Option Compare Text

Imports Infragistics.Win.UltraWinToolbars
Imports NortaNix.SU

<CLSCompliant(False)> _
Public Class frmRwEmployeeSelection

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		' Any other tool key is ignored here.
		Select Case e.Tool.Key
			Case Tools.Email.ToString()
				_Executed = True
				FormIsClosing = True
				Me.Close()
		End Select
	End Sub

End Class
