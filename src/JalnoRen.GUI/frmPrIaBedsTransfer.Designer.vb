<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrIaBedsTransfer
    Inherits JalnoRen.GUI.frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrIaBedsTransfer))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtYearsOfService = New JalnoRen.SasControls.SuComboEntry
        Me.chkTotalExperience = New JalnoRen.SasControls.SuCheckBox
        Me.chkHighestDegree = New JalnoRen.SasControls.SuCheckBox
        Me.chkYearsOfService = New JalnoRen.SasControls.SuCheckBox
        Me.chkFolder = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrimarySchool = New JalnoRen.SasControls.SuCheckBox
        Me.panInner.SuspendLayout()
        CType(Me.chkTotalExperience, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHighestDegree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkYearsOfService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrimarySchool, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtYearsOfService)
        Me.panInner.Controls.Add(Me.chkTotalExperience)
        Me.panInner.Controls.Add(Me.chkHighestDegree)
        Me.panInner.Controls.Add(Me.chkYearsOfService)
        Me.panInner.Controls.Add(Me.chkFolder)
        Me.panInner.Controls.Add(Me.chkPrimarySchool)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(508, 151)
        Me.panInner.TabIndex = 0
        '
        'txtYearsOfService
        '
        Me.txtYearsOfService.DataFieldName = NortaNix.SU.Fields.YearsOfService_2197
        Me.txtYearsOfService.DataTableName = NortaNix.SU.Tables.Persons_001
        Me.txtYearsOfService.Editable = False
        Me.txtYearsOfService.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtYearsOfService.LabelText = "Years of Service"
        Me.txtYearsOfService.Location = New System.Drawing.Point(189, 94)
        Me.txtYearsOfService.Name = "txtYearsOfService"
        Me.txtYearsOfService.SasForm = Me
        Me.txtYearsOfService.SearchAddButton = False
        Me.txtYearsOfService.SearchEditButton = False
        Me.txtYearsOfService.Size = New System.Drawing.Size(307, 24)
        Me.txtYearsOfService.SuDataControl = Me.dcMainDataControl
        Me.txtYearsOfService.TabIndex = 5
        Me.txtYearsOfService.TabStop = False
        Me.txtYearsOfService.Tag = ""
        Me.txtYearsOfService.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtYearsOfService.TextBoxReadOnly = True
        Me.txtYearsOfService.txtEntryValue = CType(resources.GetObject("txtYearsOfService.txtEntryValue"), Object)
        '
        'chkTotalExperience
        '
        Me.chkTotalExperience.Location = New System.Drawing.Point(21, 96)
        Me.chkTotalExperience.Name = "chkTotalExperience"
        Me.chkTotalExperience.Size = New System.Drawing.Size(153, 20)
        Me.chkTotalExperience.SuDataControl = Me.dcMainDataControl
        Me.chkTotalExperience.TabIndex = 4
        Me.chkTotalExperience.Text = "Total Experience"
        '
        'chkHighestDegree
        '
        Me.chkHighestDegree.Location = New System.Drawing.Point(21, 56)
        Me.chkHighestDegree.Name = "chkHighestDegree"
        Me.chkHighestDegree.Size = New System.Drawing.Size(153, 20)
        Me.chkHighestDegree.SuDataControl = Me.dcMainDataControl
        Me.chkHighestDegree.TabIndex = 2
        Me.chkHighestDegree.Text = "Highest Degree"
        '
        'chkYearsOfService
        '
        Me.chkYearsOfService.Location = New System.Drawing.Point(21, 76)
        Me.chkYearsOfService.Name = "chkYearsOfService"
        Me.chkYearsOfService.Size = New System.Drawing.Size(153, 20)
        Me.chkYearsOfService.SuDataControl = Me.dcMainDataControl
        Me.chkYearsOfService.TabIndex = 3
        Me.chkYearsOfService.Text = "District Experience"
        '
        'chkFolder
        '
        Me.chkFolder.Location = New System.Drawing.Point(21, 36)
        Me.chkFolder.Name = "chkFolder"
        Me.chkFolder.Size = New System.Drawing.Size(153, 20)
        Me.chkFolder.SuDataControl = Me.dcMainDataControl
        Me.chkFolder.TabIndex = 1
        Me.chkFolder.Text = "Folder"
        '
        'chkPrimarySchool
        '
        Me.chkPrimarySchool.Location = New System.Drawing.Point(21, 16)
        Me.chkPrimarySchool.Name = "chkPrimarySchool"
        Me.chkPrimarySchool.Size = New System.Drawing.Size(153, 20)
        Me.chkPrimarySchool.SuDataControl = Me.dcMainDataControl
        Me.chkPrimarySchool.TabIndex = 0
        Me.chkPrimarySchool.Text = "Primary School"
        '
        'frmPrIaBedsTransfer
        '
        Me.ClientSize = New System.Drawing.Size(508, 221)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmPrIaBedsTransfer"
        Me.ShowRepeatBar = false
        Me.Text = "Transfer Data to Employees"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(false)
        CType(Me.chkTotalExperience, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.chkHighestDegree, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.chkYearsOfService, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.chkFolder, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.chkPrimarySchool, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkHighestDegree As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkYearsOfService As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkFolder As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPrimarySchool As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkTotalExperience As JalnoRen.SasControls.SuCheckBox
    Private WithEvents txtYearsOfService As JalnoRen.SasControls.SuComboEntry
End Class
