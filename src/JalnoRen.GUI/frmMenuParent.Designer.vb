<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Public Class frmMenuParent
    Inherits SasBaseClasses.SasBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenuParent))
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.dsNewsUpdate = New JalnoRen.Business.dsMenuTasks
        Me.sprLinks1 = New FarPoint.Win.Spread.FpSpread
        Me.sprLinks1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.panLinks = New System.Windows.Forms.Panel
        Me.picRefresh = New Infragistics.Win.UltraWinEditors.UltraPictureBox
        Me.sprLinks2 = New FarPoint.Win.Spread.FpSpread
        Me.sprLinks2_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.sbStatus = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        CType(Me.dsNewsUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprLinks1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprLinks1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLinks.SuspendLayout()
        CType(Me.sprLinks2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprLinks2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'dsNewsUpdate
        '
        Me.dsNewsUpdate.DataSetName = "dsMenuTasks"
        Me.dsNewsUpdate.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'sprLinks1
        '
        Me.sprLinks1.AccessibleDescription = "sprLinks, Sheet1, Row 0, Column 0, "
        Me.sprLinks1.BackColor = System.Drawing.SystemColors.Control
        Me.sprLinks1.Location = New System.Drawing.Point(0, 0)
        Me.sprLinks1.Name = "sprLinks1"
        Me.sprLinks1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sprLinks1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprLinks1_Sheet1})
        Me.sprLinks1.Size = New System.Drawing.Size(371, 555)
        Me.sprLinks1.TabIndex = 0
        Me.sprLinks1.TabStop = False
        Me.sprLinks1.Visible = False
        '
        'sprLinks1_Sheet1
        '
        Me.sprLinks1_Sheet1.Reset()
        Me.sprLinks1_Sheet1.SheetName = "Sheet1"
        '
        'sprLinks1_Sheet1
        '
        Me.sprLinks1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprLinks1_Sheet1.AllowNoteEdit = True
        Me.sprLinks1_Sheet1.Cells.Get(0, 0).Locked = False
        Me.sprLinks1_Sheet1.ColumnHeader.Visible = False
        Me.sprLinks1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprLinks1_Sheet1.RowHeader.Visible = False
        Me.sprLinks1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'panLinks
        '
        Me.panLinks.AutoScroll = True
        Me.panLinks.BackColor = System.Drawing.Color.White
        Me.panLinks.Controls.Add(Me.picRefresh)
        Me.panLinks.Controls.Add(Me.sprLinks2)
        Me.panLinks.Controls.Add(Me.sprLinks1)
        Me.panLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLinks.Location = New System.Drawing.Point(0, 0)
        Me.panLinks.Name = "panLinks"
        Me.panLinks.Size = New System.Drawing.Size(744, 565)
        Me.panLinks.TabIndex = 0
        '
        'picRefresh
        '
        Me.picRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picRefresh.BorderShadowColor = System.Drawing.Color.Empty
        Me.picRefresh.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.picRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picRefresh.Image = CType(resources.GetObject("picRefresh.Image"), Object)
        Me.picRefresh.ImageTransparentColor = System.Drawing.Color.White
        Me.picRefresh.Location = New System.Drawing.Point(707, 531)
        Me.picRefresh.Name = "picRefresh"
        Me.picRefresh.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picRefresh.Size = New System.Drawing.Size(37, 34)
        Me.picRefresh.TabIndex = 2
        '
        'sprLinks2
        '
        Me.sprLinks2.AccessibleDescription = "sprLinks, Sheet1, Row 0, Column 0, "
        Me.sprLinks2.BackColor = System.Drawing.SystemColors.Control
        Me.sprLinks2.Location = New System.Drawing.Point(371, 0)
        Me.sprLinks2.Name = "sprLinks2"
        Me.sprLinks2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sprLinks2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprLinks2_Sheet1})
        Me.sprLinks2.Size = New System.Drawing.Size(365, 555)
        Me.sprLinks2.TabIndex = 1
        Me.sprLinks2.TabStop = False
        Me.sprLinks2.Visible = False
        '
        'sprLinks2_Sheet1
        '
        Me.sprLinks2_Sheet1.Reset()
        Me.sprLinks2_Sheet1.SheetName = "Sheet1"
        '
        'sprLinks2_Sheet1
        '
        Me.sprLinks2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprLinks2_Sheet1.AllowNoteEdit = True
        Me.sprLinks2_Sheet1.Cells.Get(0, 0).Locked = False
        Me.sprLinks2_Sheet1.ColumnHeader.Visible = False
        Me.sprLinks2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprLinks2_Sheet1.RowHeader.Visible = False
        Me.sprLinks2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 548)
        Me.sbStatus.Name = "sbStatus"
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel1.Key = "StatusMessage"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.sbStatus.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.sbStatus.Size = New System.Drawing.Size(744, 17)
        Me.sbStatus.TabIndex = 4
        Me.sbStatus.Visible = False
        '
        'frmMenuParent
        '
        Me.ClientSize = New System.Drawing.Size(744, 565)
        Me.Controls.Add(Me.sbStatus)
        Me.Controls.Add(Me.panLinks)
        Me.FormType = NortaNix.SU.FormTypes.Menu
        Me.KeyPreview = True
        Me.Name = "frmMenuParent"
        Me.Text = "frmMenuParent"
        CType(Me.dsNewsUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprLinks1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprLinks1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLinks.ResumeLayout(False)
        CType(Me.sprLinks2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprLinks2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dsNewsUpdate As JalnoRen.Business.dsMenuTasks
    Friend WithEvents sprLinks1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprLinks1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents panLinks As System.Windows.Forms.Panel
    Friend WithEvents sprLinks2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprLinks2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents picRefresh As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents sbStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents mainMenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
End Class
