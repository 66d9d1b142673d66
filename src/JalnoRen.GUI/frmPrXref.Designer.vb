Option Strict On
Option Explicit On 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPrXref
    Inherits JalnoRen.GUI.frmPrMaint

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrXref))
        Me.txtXrefOpt = New SasControls.SuComboEntry()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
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
        '
        'txtXrefOpt
        '
        Me.txtXrefOpt.IgnoreAddNew = True
        Me.txtXrefOpt.IgnoreEdit = True
        Me.txtXrefOpt.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtXrefOpt.LabelText = "Cross Reference Option"
        Me.txtXrefOpt.Location = New System.Drawing.Point(25, 27)
        Me.txtXrefOpt.Name = "txtXrefOpt"
        Me.txtXrefOpt.Required = True
        Me.txtXrefOpt.SasForm = Me
        Me.txtXrefOpt.Size = New System.Drawing.Size(327, 28)
        Me.txtXrefOpt.SuDataControl = Me.dcMainDataControl
        Me.txtXrefOpt.TabIndex = 0
        Me.txtXrefOpt.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtXrefOpt.txtEntryValue = CType(resources.GetObject("txtXrefOpt.txtEntryValue"), Object)
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtXrefOpt)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(539, 154)
        Me.panInner.TabIndex = 0
        '
        'frmPrXref
        '
        Me.ClientSize = New System.Drawing.Size(539, 224)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmPrXref"
        Me.Text = "Deduction/Pay Codes Cross References"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents txtXrefOpt As SasControls.SuComboEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel

End Class
