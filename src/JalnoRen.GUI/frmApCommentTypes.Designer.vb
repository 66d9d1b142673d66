<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmApCommentTypes
    Inherits JalnoRen.GUI.frmApMaint

	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then

				components.Dispose()

			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents panInner As System.Windows.Forms.Panel
	 Friend WithEvents txtCustomFieldDescription As JalnoRen.SasControls.SuComboEntry
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim objBusLayer As New JalnoRen.Business.AccountsPayable()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApCommentTypes))
		Me.panInner = New System.Windows.Forms.Panel()
		Me.txtCustomFieldDescription = New JalnoRen.SasControls.SuComboEntry()
		Me.panInner.SuspendLayout()
		Me.SuspendLayout()
		'
		'dcMainDataControl
		'
		Me.dcMainDataControl.AllowSaveAs = False
		Me.dcMainDataControl.BusLayer = CType(objBusLayer, JalnoRen.Interfaces.IBusiness)
		'
		'panInner
		'
		Me.panInner.AutoScroll = True
		Me.panInner.Controls.Add(Me.txtCustomFieldDescription)
		Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panInner.Location = New System.Drawing.Point(0, 22)
		Me.panInner.Name = "panInner"
		Me.panInner.Size = New System.Drawing.Size(547, 63)
		Me.panInner.TabIndex = 18
		'
		'txtCustomFieldDescription
		'
		Me.txtCustomFieldDescription.DataFieldName = NortaNix.SU.Fields.CustomFieldDescription
		Me.txtCustomFieldDescription.DataTableName = NortaNix.SU.Tables.CommentTypes
		Me.txtCustomFieldDescription.IDColumn = True
		Me.txtCustomFieldDescription.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtCustomFieldDescription.LabelText = "Custom Field Description"
		Me.txtCustomFieldDescription.Location = New System.Drawing.Point(12, 15)
		Me.txtCustomFieldDescription.MaxLength = 40
		Me.txtCustomFieldDescription.Name = "txtCustomFieldDescription"
		Me.txtCustomFieldDescription.PrimaryKeyValue = CType(resources.GetObject("txtCustomFieldDescription.PrimaryKeyValue"), Object)
		Me.txtCustomFieldDescription.Required = True
		Me.txtCustomFieldDescription.SasForm = Me
		Me.txtCustomFieldDescription.SearchImage = JalnoRen.SasControls.SearchImages.bmpMagnifyingGlass
		Me.txtCustomFieldDescription.SearchPerform = False
		Me.txtCustomFieldDescription.Size = New System.Drawing.Size(519, 24)
		Me.txtCustomFieldDescription.SuDataControl = Me.dcMainDataControl
		Me.txtCustomFieldDescription.TabIndex = 0
		Me.txtCustomFieldDescription.TextBoxLocation = New System.Drawing.Point(150, 0)
		Me.txtCustomFieldDescription.txtEntryValue = CType(resources.GetObject("txtCustomFieldDescription.txtEntryValue"), Object)
		'
		'frmApCommentTypes
		'
		Me.BusLayer = objBusLayer
		Me.ClientSize = New System.Drawing.Size(547, 133)
		Me.Controls.Add(Me.panInner)
		Me.IdFieldName = NortaNix.SU.Fields.CustomFieldDescription
		Me.KeyFieldName = NortaNix.SU.Fields.CustomFieldID
		Me.Name = "frmApCommentTypes"
		Me.ProcedureSearch = NortaNix.SU.Procedures.Search.spSuSEARCHCustomFields
		Me.ProcedureSelect = NortaNix.SU.Procedures.Select.spSuSELECTCustomFields
		Me.SearchCaption = "Custom Fields Search"
		Me.ShowRepeatBar = False
		Me.Text = "Custom Fields"
		Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
		Me.Controls.SetChildIndex(Me.panInner, 0)
		Me.panInner.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub

End Class
