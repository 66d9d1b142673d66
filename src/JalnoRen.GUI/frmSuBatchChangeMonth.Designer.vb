Imports System.ComponentModel
Imports SasBaseClasses
Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuBatchChangeMonth
    Inherits frmSuMaint

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmSuBatchChangeMonth))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry()
        Me.txtDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtNewProcessingMonth = New JalnoRen.SasControls.SuDateEntry()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.AllowRecordChange = False
        Me.dcMainDataControl.AllowSaveAs = False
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.cmdSearch)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtDescription)
        Me.panInner.Controls.Add(Me.txtNewProcessingMonth)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(497, 120)
        Me.panInner.TabIndex = 0
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.ProcessingMonth
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.Batch
        Me.txtMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.txtMonth.Editable = False
        Me.txtMonth.EditType = EditTypes.Popup
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(20, 43)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.SearchPerform = False
        Me.txtMonth.Size = New System.Drawing.Size(232, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 2
        Me.txtMonth.TabStop = False
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtMonth.TextBoxReadOnly = True
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DataFieldName = NortaNix.SU.Fields.BatchDescription
        Me.txtDescription.DataTableName = NortaNix.SU.Tables.Batch
        Me.txtDescription.Editable = False
        Me.txtDescription.IDColumn = True
        Me.txtDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDescription.LabelText = "Batch Description"
        Me.txtDescription.Location = New System.Drawing.Point(20, 21)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Required = True
        Me.txtDescription.SasForm = Me
        Me.txtDescription.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDescription.SearchPerform = False
        Me.txtDescription.Size = New System.Drawing.Size(446, 22)
        Me.txtDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TabStop = False
        Me.txtDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDescription.TextBoxReadOnly = True
        Me.txtDescription.ValidationMessageReference = Nothing
        '
        'txtNewProcessingMonth
        '
        Me.txtNewProcessingMonth.DataFieldName = NortaNix.SU.Fields.ProcessingMonth
        Me.txtNewProcessingMonth.DataTableName = NortaNix.SU.Tables.Batch
        Me.txtNewProcessingMonth.EditType = EditTypes.Popup
        Me.txtNewProcessingMonth.IgnoreEdit = True
        Me.txtNewProcessingMonth.IgnoreSave = True
        Me.txtNewProcessingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewProcessingMonth.LabelText = "New Processing Month"
        Me.txtNewProcessingMonth.Location = New System.Drawing.Point(20, 66)
        Me.txtNewProcessingMonth.Name = "txtNewProcessingMonth"
        Me.txtNewProcessingMonth.Required = True
        Me.txtNewProcessingMonth.RequiresAdditionalValidation = True
        Me.txtNewProcessingMonth.SasForm = Me
        Me.txtNewProcessingMonth.SearchPerform = False
        Me.txtNewProcessingMonth.Size = New System.Drawing.Size(248, 23)
        Me.txtNewProcessingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtNewProcessingMonth.TabIndex = 3
        Me.txtNewProcessingMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtNewProcessingMonth.ValidationMessageReference = Nothing
        '
        'cmdSearch
        '
        Me.cmdSearch.AutoSize = True
        Me.cmdSearch.ImageIndex = 0
        Me.cmdSearch.Location = New System.Drawing.Point(466, 21)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 1
        '
        'frmSuBatchChangeMonth
        '
        Me.ClientSize = New System.Drawing.Size(497, 190)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.BatchDescription
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmSuBatchChangeMonth"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.BatchDetailGet
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Batch Description Search"
        Me.ShowRepeatBar = False
        Me.Text = "Change Processing Month on Entries"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.panInner.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtMonth As SuDateEntry
    Friend WithEvents txtDescription As SUEntry
    Friend WithEvents txtNewProcessingMonth As SuDateEntry
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
End Class
