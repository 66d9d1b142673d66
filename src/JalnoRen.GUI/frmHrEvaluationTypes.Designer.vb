<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrEvaluationTypes
    Inherits JalnoRen.GUI.frmHrMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'Do not modify the following code block by using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim HumanResources1 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrEvaluationTypes))
        Dim HumanResources2 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtEvaluationTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtEvaluationTypeID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = HumanResources1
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
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtEvaluationTypeDescription)
        Me.panInner.Controls.Add(Me.txtEvaluationTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(503, 112)
        Me.panInner.TabIndex = 25
        '
        'txtEvaluationTypeDescription
        '
        Me.txtEvaluationTypeDescription.DataFieldName = NortaNix.SU.Fields.evaluation_type_Description
        Me.txtEvaluationTypeDescription.DataTableName = NortaNix.SU.Tables.hr_evaluation_types
        Me.txtEvaluationTypeDescription.FieldSequence = CType(1, Short)
        Me.txtEvaluationTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEvaluationTypeDescription.LabelText = "Evaluation Type Description"
        Me.txtEvaluationTypeDescription.Location = New System.Drawing.Point(21, 49)
        Me.txtEvaluationTypeDescription.MaxLength = 40
        Me.txtEvaluationTypeDescription.Name = "txtEvaluationTypeDescription"
        Me.txtEvaluationTypeDescription.PrimaryKeyValue = CType(resources.GetObject("txtEvaluationTypeDescription.PrimaryKeyValue"), Object)
        Me.txtEvaluationTypeDescription.Required = True
        Me.txtEvaluationTypeDescription.SasForm = Me
        Me.txtEvaluationTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchFields
        Me.txtEvaluationTypeDescription.Size = New System.Drawing.Size(459, 22)
        Me.txtEvaluationTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtEvaluationTypeDescription.TabIndex = 1
        Me.txtEvaluationTypeDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtEvaluationTypeID
        '
        Me.txtEvaluationTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEvaluationTypeID.DataFieldName = NortaNix.SU.Fields.evaluation_type_id
        Me.txtEvaluationTypeID.DataTableName = NortaNix.SU.Tables.hr_evaluation_types
        Me.txtEvaluationTypeID.EditType = JalnoRen.SasControls.EditTypes.OnDemandLookUp
        Me.txtEvaluationTypeID.IDColumn = True
        Me.txtEvaluationTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEvaluationTypeID.LabelText = "Evaluation Type ID"
        Me.txtEvaluationTypeID.Location = New System.Drawing.Point(21, 25)
        Me.txtEvaluationTypeID.MaxLength = 10
        Me.txtEvaluationTypeID.Name = "txtEvaluationTypeID"
        Me.txtEvaluationTypeID.PrimaryKeyValue = CType(resources.GetObject("txtEvaluationTypeID.PrimaryKeyValue"), Object)
        Me.txtEvaluationTypeID.SasForm = Me
        Me.txtEvaluationTypeID.SearchImage = JalnoRen.SasControls.SearchImages.SearchKeys
        Me.txtEvaluationTypeID.SearchPerform = False
        Me.txtEvaluationTypeID.Size = New System.Drawing.Size(347, 24)
        Me.txtEvaluationTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtEvaluationTypeID.TabIndex = 0
        Me.txtEvaluationTypeID.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtEvaluationTypeID.txtEntryValue = CType(resources.GetObject("txtEvaluationTypeID.txtEntryValue"), Object)
        '
        'frmHrEvaluationTypes
        '
        Me.BusLayer = HumanResources2
        Me.ClientSize = New System.Drawing.Size(503, 204)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.evaluation_type_Description
        Me.IdFieldName = NortaNix.SU.Fields.evaluation_type_id
        Me.KeyFieldName = NortaNix.SU.Fields.evaluation_type_pkey
        Me.Name = "frmHrEvaluationTypes"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Search_HumanResources_EvaluationTypes
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Select_HumanResources_EvaluationTypes
        Me.SearchCaption = "Evaluation Types Search"
        Me.Text = "Evaluation Types"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtEvaluationTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEvaluationTypeID As JalnoRen.SasControls.SuComboEntry
End Class
