<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrEvaluationRatings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrEvaluationRatings))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdEvaluationRatings = New JalnoRen.SasControls.SuGrid
        Me.txtEvaluationRatingTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtEvaluationRatingTypeID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdEvaluationRatings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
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
        Me.panInner.Controls.Add(Me.grdEvaluationRatings)
        Me.panInner.Controls.Add(Me.txtEvaluationRatingTypeDescription)
        Me.panInner.Controls.Add(Me.txtEvaluationRatingTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 474)
        Me.panInner.TabIndex = 24
        '
        'grdEvaluationRatings
        '
        Me.grdEvaluationRatings.AddBlankLine = True
        Me.grdEvaluationRatings.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.UseBatchKey
        Me.grdEvaluationRatings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEvaluationRatings.BatchKeyFieldName = NortaNix.SU.Fields.evaluation_rating_type_pkey
        Me.grdEvaluationRatings.DataTableName = NortaNix.SU.Tables.hr_evaluation_ratings
        Me.grdEvaluationRatings.DataView = Nothing
        Me.grdEvaluationRatings.DeleteButton = True
        Me.grdEvaluationRatings.DeleteExecute = False
        Me.grdEvaluationRatings.IDColumnKeyFieldName = NortaNix.SU.Fields.evaluation_rating_id
        Me.grdEvaluationRatings.ImageList = Me.imgList
        Me.grdEvaluationRatings.Location = New System.Drawing.Point(3, 83)
        Me.grdEvaluationRatings.Name = "grdEvaluationRatings"
        Me.grdEvaluationRatings.PrimaryKeyFieldName = NortaNix.SU.Fields.evaluation_rating_pkey
        Me.grdEvaluationRatings.Size = New System.Drawing.Size(786, 388)
        Me.grdEvaluationRatings.SuDataControl = Me.dcMainDataControl
        Me.grdEvaluationRatings.TabIndex = 3
        Me.grdEvaluationRatings.Text = "Evaluation Ratings"
        '
        'txtEvaluationRatingTypeDescription
        '
        Me.txtEvaluationRatingTypeDescription.DataFieldName = NortaNix.SU.Fields.evaluation_rating_type_description
        Me.txtEvaluationRatingTypeDescription.DataTableName = NortaNix.SU.Tables.hr_evaluation_rating_types
        Me.txtEvaluationRatingTypeDescription.FieldSequence = CType(1, Short)
        Me.txtEvaluationRatingTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEvaluationRatingTypeDescription.LabelText = "Evaluation Rating Type Description"
        Me.txtEvaluationRatingTypeDescription.Location = New System.Drawing.Point(21, 43)
        Me.txtEvaluationRatingTypeDescription.MaxLength = 40
        Me.txtEvaluationRatingTypeDescription.Name = "txtEvaluationRatingTypeDescription"
        Me.txtEvaluationRatingTypeDescription.PrimaryKeyValue = CType(resources.GetObject("txtEvaluationRatingTypeDescription.PrimaryKeyValue"), Object)
        Me.txtEvaluationRatingTypeDescription.Required = True
        Me.txtEvaluationRatingTypeDescription.SasForm = Me
        Me.txtEvaluationRatingTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchFields
        Me.txtEvaluationRatingTypeDescription.Size = New System.Drawing.Size(499, 22)
        Me.txtEvaluationRatingTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtEvaluationRatingTypeDescription.TabIndex = 1
        Me.txtEvaluationRatingTypeDescription.TextBoxLocation = New System.Drawing.Point(205, 0)
        '
        'txtEvaluationRatingTypeID
        '
        Me.txtEvaluationRatingTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEvaluationRatingTypeID.DataFieldName = NortaNix.SU.Fields.evaluation_rating_type_id
        Me.txtEvaluationRatingTypeID.DataTableName = NortaNix.SU.Tables.hr_evaluation_rating_types
        Me.txtEvaluationRatingTypeID.EditType = JalnoRen.SasControls.EditTypes.OnDemandLookUp
        Me.txtEvaluationRatingTypeID.IDColumn = True
        Me.txtEvaluationRatingTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEvaluationRatingTypeID.LabelText = "Evaluation Rating Type ID"
        Me.txtEvaluationRatingTypeID.Location = New System.Drawing.Point(21, 19)
        Me.txtEvaluationRatingTypeID.MaxLength = 10
        Me.txtEvaluationRatingTypeID.Name = "txtEvaluationRatingTypeID"
        Me.txtEvaluationRatingTypeID.PrimaryKeyValue = CType(resources.GetObject("txtEvaluationRatingTypeID.PrimaryKeyValue"), Object)
        Me.txtEvaluationRatingTypeID.SasForm = Me
        Me.txtEvaluationRatingTypeID.SearchImage = JalnoRen.SasControls.SearchImages.SearchKeys
        Me.txtEvaluationRatingTypeID.SearchPerform = False
        Me.txtEvaluationRatingTypeID.Size = New System.Drawing.Size(387, 24)
        Me.txtEvaluationRatingTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtEvaluationRatingTypeID.TabIndex = 0
        Me.txtEvaluationRatingTypeID.TextBoxLocation = New System.Drawing.Point(205, 0)
        Me.txtEvaluationRatingTypeID.txtEntryValue = CType(resources.GetObject("txtEvaluationRatingTypeID.txtEntryValue"), Object)
        '
        'frmHrEvaluationRatings
        '
        Me.BusLayer = HumanResources1
        Me.ChildGrid = Me.grdEvaluationRatings
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.evaluation_rating_type_description
        Me.IdFieldName = NortaNix.SU.Fields.evaluation_rating_type_id
        Me.KeyFieldName = NortaNix.SU.Fields.evaluation_rating_type_pkey
        Me.Name = "frmHrEvaluationRatings"
        Me.PrintableGrid = Me.grdEvaluationRatings
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Search_HumanResources_EvaluationRatingTypes
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Select_HumanResources_EvaluationRatingTypes
        Me.SearchCaption = "Evaluation Rating Types Search"
        Me.ShowPrintGrid = True
        Me.Text = "Evaluation Ratings"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdEvaluationRatings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtEvaluationRatingTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEvaluationRatingTypeID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdEvaluationRatings As JalnoRen.SasControls.SuGrid

End Class
