Imports SasBaseClasses
Imports NortaNix
Imports NortaNix.SU

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrSystem
    Inherits frmHrMaint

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
        Dim objBusinessLayer As New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrSystem))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkShowInactiveEmployees = New JalnoRen.SasControls.SuCheckBox
        Me.txtFromDisplayName = New JalnoRen.SasControls.SUEntry
        Me.txtFromEmail = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkShowInactiveEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = objBusinessLayer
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
        'panInner
        '
        Me.panInner.Controls.Add(Me.chkShowInactiveEmployees)
        Me.panInner.Controls.Add(Me.txtFromDisplayName)
        Me.panInner.Controls.Add(Me.txtFromEmail)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(536, 257)
        Me.panInner.TabIndex = 18
        '
        'chkShowInactiveEmployees
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkShowInactiveEmployees.Appearance = Appearance3
        Me.chkShowInactiveEmployees.DataTableName = SU.Tables.HrSas
        Me.chkShowInactiveEmployees.IgnoreAddNew = True
        Me.chkShowInactiveEmployees.IgnoreEdit = True
        Me.chkShowInactiveEmployees.IgnoreSave = True
        Me.chkShowInactiveEmployees.Location = New System.Drawing.Point(12, 60)
        Me.chkShowInactiveEmployees.Name = "chkShowInactiveEmployees"
        Me.chkShowInactiveEmployees.Size = New System.Drawing.Size(164, 29)
        Me.chkShowInactiveEmployees.SuDataControl = Me.dcMainDataControl
        Me.chkShowInactiveEmployees.TabIndex = 3
        Me.chkShowInactiveEmployees.Text = "Show Inactive on Employee File Search"
        '
        'txtFromDisplayName
        '
        Me.txtFromDisplayName.DataTableName = SU.Tables.HrSas
        Me.txtFromDisplayName.IgnoreAddNew = True
        Me.txtFromDisplayName.IgnoreEdit = True
        Me.txtFromDisplayName.IgnoreSave = True
        Me.txtFromDisplayName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDisplayName.LabelText = "From Display Name"
        Me.txtFromDisplayName.Location = New System.Drawing.Point(12, 38)
        Me.txtFromDisplayName.MaxLength = 50
        Me.txtFromDisplayName.Name = "txtFromDisplayName"
        Me.txtFromDisplayName.PrimaryKeyValue = CType(resources.GetObject("txtFromDisplayName.PrimaryKeyValue"), Object)
        Me.txtFromDisplayName.SasForm = Me
        Me.txtFromDisplayName.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtFromDisplayName.Size = New System.Drawing.Size(521, 22)
        Me.txtFromDisplayName.SuDataControl = Me.dcMainDataControl
        Me.txtFromDisplayName.TabIndex = 2
        Me.txtFromDisplayName.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtFromEmail
        '
        Me.txtFromEmail.DataTableName = SU.Tables.HrSas
        Me.txtFromEmail.EditType = JalnoRen.SasControls.EditTypes.EmailAddress
        Me.txtFromEmail.IgnoreAddNew = True
        Me.txtFromEmail.IgnoreEdit = True
        Me.txtFromEmail.IgnoreSave = True
        Me.txtFromEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromEmail.LabelText = "From Email Address"
        Me.txtFromEmail.Location = New System.Drawing.Point(12, 16)
        Me.txtFromEmail.MaxLength = 50
        Me.txtFromEmail.Name = "txtFromEmail"
        Me.txtFromEmail.PrimaryKeyValue = CType(resources.GetObject("txtFromEmail.PrimaryKeyValue"), Object)
        Me.txtFromEmail.SasForm = Me
        Me.txtFromEmail.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtFromEmail.Size = New System.Drawing.Size(521, 22)
        Me.txtFromEmail.SuDataControl = Me.dcMainDataControl
        Me.txtFromEmail.TabIndex = 1
        Me.txtFromEmail.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'frmHrSystem
        '
        Me.BusLayer = objBusinessLayer
        Me.ClientSize = New System.Drawing.Size(536, 349)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmHrSystem"
        Me.ProcedureSelect = SU.Procedures.[Select].HumanResourcesExtendedInfoSelect
        Me.ShowRepeatBar = False
        Me.Text = "Human Resources System File"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkShowInactiveEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtFromDisplayName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromEmail As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkShowInactiveEmployees As JalnoRen.SasControls.SuCheckBox
End Class
