Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwFields
    Inherits frmRwMaint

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

    Friend WithEvents panGroupHeaderControls As System.Windows.Forms.Panel
    Friend WithEvents cbSelection As System.Windows.Forms.ComboBox
    Friend WithEvents cbGroupSet As System.Windows.Forms.ComboBox
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents tabQuery As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trFields As JalnoRen.SasControls.SuTreeView
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trFormulas As JalnoRen.SasControls.SuTreeView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwFields))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.trFields = New JalnoRen.SasControls.SuTreeView()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.trFormulas = New JalnoRen.SasControls.SuTreeView()
        Me.panGroupHeaderControls = New System.Windows.Forms.Panel()
        Me.cbSelection = New System.Windows.Forms.ComboBox()
        Me.cbGroupSet = New System.Windows.Forms.ComboBox()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.tabQuery = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.trFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.trFormulas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panGroupHeaderControls.SuspendLayout()
        Me.panInner.SuspendLayout()
        CType(Me.tabQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabQuery.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.Location = New System.Drawing.Point(394, 361)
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
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.trFields)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(556, 334)
        '
        'trFields
        '
        Me.trFields.ChildNodeFieldName = NortaNix.SU.Fields.Field
        Me.trFields.DataType = JalnoRen.SasControls.TreeDataType.Field
        Me.trFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trFields.KeyFieldName = NortaNix.SU.Fields.FieldName
        Me.trFields.Location = New System.Drawing.Point(0, 0)
        Me.trFields.Name = "trFields"
        Me.trFields.ParentNodeFieldName = NortaNix.SU.Fields.Table
        Me.trFields.ProcedureSelect = NortaNix.SU.Procedures.Select.Fields
        Me.trFields.Size = New System.Drawing.Size(556, 334)
        Me.trFields.TabIndex = 8
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.trFormulas)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(556, 336)
        '
        'trFormulas
        '
        Me.trFormulas.ChildNodeFieldName = NortaNix.SU.Fields.FormulaName
        Me.trFormulas.DataType = JalnoRen.SasControls.TreeDataType.Formula
        Me.trFormulas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trFormulas.Location = New System.Drawing.Point(0, 0)
        Me.trFormulas.Name = "trFormulas"
        Me.trFormulas.ProcedureSelect = NortaNix.SU.Procedures.Select.Formulas
        Me.trFormulas.Size = New System.Drawing.Size(556, 336)
        Me.trFormulas.TabIndex = 9
        '
        'panGroupHeaderControls
        '
        Me.panGroupHeaderControls.Controls.Add(Me.cbSelection)
        Me.panGroupHeaderControls.Controls.Add(Me.cbGroupSet)
        Me.panGroupHeaderControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.panGroupHeaderControls.Location = New System.Drawing.Point(0, 22)
        Me.panGroupHeaderControls.Name = "panGroupHeaderControls"
        Me.panGroupHeaderControls.Size = New System.Drawing.Size(560, 25)
        Me.panGroupHeaderControls.TabIndex = 24
        Me.panGroupHeaderControls.Visible = False
        '
        'cbSelection
        '
        Me.cbSelection.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelection.Location = New System.Drawing.Point(180, 0)
        Me.cbSelection.Name = "cbSelection"
        Me.cbSelection.Size = New System.Drawing.Size(180, 21)
        Me.cbSelection.TabIndex = 16
        '
        'cbGroupSet
        '
        Me.cbGroupSet.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbGroupSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGroupSet.Location = New System.Drawing.Point(0, 0)
        Me.cbGroupSet.Name = "cbGroupSet"
        Me.cbGroupSet.Size = New System.Drawing.Size(180, 21)
        Me.cbGroupSet.TabIndex = 15
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.tabQuery)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 47)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(560, 360)
        Me.panInner.TabIndex = 25
        '
        'tabQuery
        '
        Me.tabQuery.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl1)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl2)
        Me.tabQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabQuery.Location = New System.Drawing.Point(0, 0)
        Me.tabQuery.Name = "tabQuery"
        Me.tabQuery.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabQuery.Size = New System.Drawing.Size(560, 360)
        Me.tabQuery.TabIndex = 9
        UltraTab1.Key = "Fields"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Fields"
        UltraTab2.Key = "Formulas"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Formulas"
        Me.tabQuery.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(556, 334)
        '
        'frmRwFields
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 455)
        Me.Controls.Add(Me.panInner)
        Me.Controls.Add(Me.panGroupHeaderControls)
        Me.Name = "frmRwFields"
        Me.ShowRepeatBar = False
        Me.Text = "View Group Fields"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panGroupHeaderControls, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.trFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.trFormulas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panGroupHeaderControls.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        CType(Me.tabQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabQuery.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
