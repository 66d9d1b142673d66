Option Strict Off

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 CLSCompliant(False)> _
Partial Class frmApBatch

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim AccountsPayable1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApBatch))
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = AccountsPayable1
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "Delete")
        Me.imgList.Images.SetKeyName(1, "MagnifyingGlass")
        Me.imgList.Images.SetKeyName(2, "CriticalError")
        Me.imgList.Images.SetKeyName(3, "WarningError")
        Me.imgList.Images.SetKeyName(4, "AddNew")
        Me.imgList.Images.SetKeyName(5, "Repeat")
        Me.imgList.Images.SetKeyName(6, "Calendar")
        Me.imgList.Images.SetKeyName(7, "Pencil")
        Me.imgList.Images.SetKeyName(8, "Edit")
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        Me.BusLayer = AccountsPayable1
        '
        'frmApBatch
        '
        Me.ClientSize = New System.Drawing.Size(567, 225)
        Me.HelpPrefix = "SAS"
        Me.Name = "frmApBatch"
        Me.OverrideHelpFormText = "Batch_Options"
        Me.OverrideHelpTopic = "Batch_Options.htm"
        Me.ResumeLayout(False)

    End Sub

End Class
