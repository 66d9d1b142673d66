<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmApRequisitionRenumber
    Inherits JalnoRen.GUI.frmApMaint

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
        Dim ApRequisitionRenumber As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApRequisitionRenumber))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpNew = New System.Windows.Forms.GroupBox
        Me.txtCorrectStartingRequisitionNumber = New JalnoRen.SasControls.SUEntry
        Me.txtCorrectEndingRequisitionNumber = New JalnoRen.SasControls.SUEntry
        Me.grpOld = New System.Windows.Forms.GroupBox
        Me.txtRequisitionNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEndingRequisitionNumber = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.grpNew.SuspendLayout()
        Me.grpOld.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = ApRequisitionRenumber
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
        Me.panInner.AutoSize = True
        Me.panInner.Controls.Add(Me.grpNew)
        Me.panInner.Controls.Add(Me.grpOld)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(508, 262)
        Me.panInner.TabIndex = 19
        '
        'grpNew
        '
        Me.grpNew.Controls.Add(Me.txtCorrectStartingRequisitionNumber)
        Me.grpNew.Controls.Add(Me.txtCorrectEndingRequisitionNumber)
        Me.grpNew.Location = New System.Drawing.Point(23, 128)
        Me.grpNew.Name = "grpNew"
        Me.grpNew.Size = New System.Drawing.Size(409, 100)
        Me.grpNew.TabIndex = 1
        Me.grpNew.TabStop = False
        Me.grpNew.Text = "Correct Requisition Information"
        '
        'txtCorrectStartingRequisitionNumber
        '
        Me.txtCorrectStartingRequisitionNumber.AllowLookUpNotFound = True
        Me.txtCorrectStartingRequisitionNumber.DataFieldName = NortaNix.SU.Fields.CorrectStartingRequisitionNumber
        Me.txtCorrectStartingRequisitionNumber.DataTableName = NortaNix.SU.Tables.AccountsPayable
        Me.txtCorrectStartingRequisitionNumber.IgnoreEdit = True
        Me.txtCorrectStartingRequisitionNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCorrectStartingRequisitionNumber.LabelText = "Starting Requisition Number"
        Me.txtCorrectStartingRequisitionNumber.Location = New System.Drawing.Point(16, 29)
        Me.txtCorrectStartingRequisitionNumber.MaxLength = 15
        Me.txtCorrectStartingRequisitionNumber.Name = "txtCorrectStartingRequisitionNumber"
        Me.txtCorrectStartingRequisitionNumber.PrimaryKeyValue = CType(resources.GetObject("txtCorrectStartingRequisitionNumber.PrimaryKeyValue"), Object)
        Me.txtCorrectStartingRequisitionNumber.Required = True
        Me.txtCorrectStartingRequisitionNumber.RequiresAdditionalValidation = True
        Me.txtCorrectStartingRequisitionNumber.SasForm = Me
        Me.txtCorrectStartingRequisitionNumber.SearchImage = JalnoRen.SasControls.SearchImages.Fix
        Me.txtCorrectStartingRequisitionNumber.SearchPerform = False
        Me.txtCorrectStartingRequisitionNumber.Size = New System.Drawing.Size(380, 22)
        Me.txtCorrectStartingRequisitionNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCorrectStartingRequisitionNumber.TabIndex = 0
        Me.txtCorrectStartingRequisitionNumber.Tag = "CorrectStartingRequisition"
        Me.txtCorrectStartingRequisitionNumber.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtCorrectEndingRequisitionNumber
        '
        Me.txtCorrectEndingRequisitionNumber.Enabled = False
        Me.txtCorrectEndingRequisitionNumber.IgnoreEdit = True
        Me.txtCorrectEndingRequisitionNumber.IgnoreValidate = True
        Me.txtCorrectEndingRequisitionNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCorrectEndingRequisitionNumber.LabelText = "Ending Requisition Number"
        Me.txtCorrectEndingRequisitionNumber.Location = New System.Drawing.Point(16, 51)
        Me.txtCorrectEndingRequisitionNumber.MaxLength = 15
        Me.txtCorrectEndingRequisitionNumber.Name = "txtCorrectEndingRequisitionNumber"
        Me.txtCorrectEndingRequisitionNumber.PrimaryKeyValue = CType(resources.GetObject("txtCorrectEndingRequisitionNumber.PrimaryKeyValue"), Object)
        Me.txtCorrectEndingRequisitionNumber.SasForm = Me
        Me.txtCorrectEndingRequisitionNumber.SearchImage = JalnoRen.SasControls.SearchImages.Fix
        Me.txtCorrectEndingRequisitionNumber.Size = New System.Drawing.Size(380, 22)
        Me.txtCorrectEndingRequisitionNumber.TabIndex = 1
        Me.txtCorrectEndingRequisitionNumber.Tag = "CorrectEndingRequisition"
        Me.txtCorrectEndingRequisitionNumber.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtCorrectEndingRequisitionNumber.TextBoxReadOnly = True
        '
        'grpOld
        '
        Me.grpOld.Controls.Add(Me.txtRequisitionNumber)
        Me.grpOld.Controls.Add(Me.txtEndingRequisitionNumber)
        Me.grpOld.Location = New System.Drawing.Point(23, 22)
        Me.grpOld.Name = "grpOld"
        Me.grpOld.Size = New System.Drawing.Size(409, 100)
        Me.grpOld.TabIndex = 0
        Me.grpOld.TabStop = False
        Me.grpOld.Text = "Requisitions to Renumber"
        '
        'txtRequisitionNumber
        '
        Me.txtRequisitionNumber.DataFieldName = NortaNix.SU.Fields.StartingRequisitionNumber
        Me.txtRequisitionNumber.DataTableName = NortaNix.SU.Tables.AccountsPayable
        Me.txtRequisitionNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionNumber.LabelText = "Starting Requisition Number"
        Me.txtRequisitionNumber.Location = New System.Drawing.Point(16, 31)
        Me.txtRequisitionNumber.MaxLength = 15
        Me.txtRequisitionNumber.Name = "txtRequisitionNumber"
        Me.txtRequisitionNumber.PrimaryKeyValue = CType(resources.GetObject("txtRequisitionNumber.PrimaryKeyValue"), Object)
        Me.txtRequisitionNumber.Required = True
        Me.txtRequisitionNumber.RequiresAdditionalValidation = True
        Me.txtRequisitionNumber.SasForm = Me
        Me.txtRequisitionNumber.SearchAddButton = False
        Me.txtRequisitionNumber.SearchEditButton = False
        Me.txtRequisitionNumber.Size = New System.Drawing.Size(380, 22)
        Me.txtRequisitionNumber.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionNumber.TabIndex = 0
        Me.txtRequisitionNumber.Tag = "Starting"
        Me.txtRequisitionNumber.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtEndingRequisitionNumber
        '
        Me.txtEndingRequisitionNumber.DataFieldName = NortaNix.SU.Fields.StartingRequisitionNumber
        Me.txtEndingRequisitionNumber.DataTableName = NortaNix.SU.Tables.AccountsPayable
        Me.txtEndingRequisitionNumber.IgnoreEdit = True
        Me.txtEndingRequisitionNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingRequisitionNumber.LabelText = "Ending Requisition Number"
        Me.txtEndingRequisitionNumber.Location = New System.Drawing.Point(16, 53)
        Me.txtEndingRequisitionNumber.MaxLength = 15
        Me.txtEndingRequisitionNumber.Name = "txtEndingRequisitionNumber"
        Me.txtEndingRequisitionNumber.PrimaryKeyValue = CType(resources.GetObject("txtEndingRequisitionNumber.PrimaryKeyValue"), Object)
        Me.txtEndingRequisitionNumber.Required = True
        Me.txtEndingRequisitionNumber.RequiresAdditionalValidation = True
        Me.txtEndingRequisitionNumber.SasForm = Me
        Me.txtEndingRequisitionNumber.SearchAddButton = False
        Me.txtEndingRequisitionNumber.SearchEditButton = False
        Me.txtEndingRequisitionNumber.Size = New System.Drawing.Size(380, 22)
        Me.txtEndingRequisitionNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEndingRequisitionNumber.TabIndex = 1
        Me.txtEndingRequisitionNumber.Tag = "Ending"
        Me.txtEndingRequisitionNumber.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'frmApRequisitionRenumber
        '
        Me.BusLayer = ApRequisitionRenumber
        Me.ClientSize = New System.Drawing.Size(508, 332)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.RequisitionDescription
        Me.IdFieldName = NortaNix.SU.Fields.CorrectStartingRequisitionNumber
        Me.KeyFieldName = NortaNix.SU.Fields.StartingRequisitionNumber
        Me.Name = "frmApRequisitionRenumber"
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Requisition Search"
        Me.ShowRepeatBar = False
        Me.Text = "Renumber Requisitions"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpNew.ResumeLayout(False)
        Me.grpOld.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grpNew As System.Windows.Forms.GroupBox
    Friend WithEvents txtCorrectStartingRequisitionNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCorrectEndingRequisitionNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpOld As System.Windows.Forms.GroupBox
    Friend WithEvents txtRequisitionNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingRequisitionNumber As JalnoRen.SasControls.SUEntry
End Class
