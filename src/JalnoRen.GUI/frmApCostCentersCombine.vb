Public Class frmApCostCentersCombine

	''' <summary>
	''' The base constructor runs first; InitializeComponent configures inherited grdCombine and
	''' imgList.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

End Class
