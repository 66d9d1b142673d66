<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmGlReallocate
	Inherits frmGLMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtStructureSegment As SasControls.SuComboEntry
    Friend WithEvents splReallocate As SasControls.suSplitter
    Friend WithEvents grdPercents As SasControls.SuGrid
    Friend WithEvents grdEntries As SasControls.SuGrid
    Friend WithEvents txtTransactionDescription As SasControls.SUEntry
    Friend WithEvents txtEntryDate As SasControls.SuDateEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlReallocate))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtEntryDate = New SasControls.SuDateEntry
        Me.txtTransactionDescription = New SasControls.SUEntry
        Me.splReallocate = New SasControls.suSplitter
        Me.grdPercents = New SasControls.SuGrid
        Me.grdEntries = New SasControls.SuGrid
        Me.txtStructureSegment = New SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.splReallocate.Panel1.SuspendLayout()
        Me.splReallocate.Panel2.SuspendLayout()
        Me.splReallocate.SuspendLayout()
        CType(Me.grdPercents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtEntryDate)
        Me.panInner.Controls.Add(Me.txtTransactionDescription)
        Me.panInner.Controls.Add(Me.splReallocate)
        Me.panInner.Controls.Add(Me.txtStructureSegment)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(689, 277)
        Me.panInner.TabIndex = 18
        '
        'txtEntryDate
        '
        Me.txtEntryDate.DataFieldName = NortaNix.SU.Fields.EntryDate
        Me.txtEntryDate.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtEntryDate.FieldSequence = CShort(1)
        Me.txtEntryDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntryDate.LabelText = "Entry Date"
        Me.txtEntryDate.Location = New System.Drawing.Point(13, 62)
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Required = True
        Me.txtEntryDate.SasForm = Me
        Me.txtEntryDate.Size = New System.Drawing.Size(250, 23)
        Me.txtEntryDate.SuDataControl = Me.dcMainDataControl
        Me.txtEntryDate.TabIndex = 2
        Me.txtEntryDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtEntryDate.ValidationMessageReference = Nothing
        '
        'txtTransactionDescription
        '
        Me.txtTransactionDescription.DataFieldName = NortaNix.SU.Fields.JournalDescription
        Me.txtTransactionDescription.DataTableName = NortaNix.SU.Tables.Journal
        Me.txtTransactionDescription.Decimals = CType(0, Byte)
        Me.txtTransactionDescription.DefaultText = "Reallocate Balance"
        Me.txtTransactionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTransactionDescription.LabelText = "Transaction Description"
        Me.txtTransactionDescription.Location = New System.Drawing.Point(13, 40)
        Me.txtTransactionDescription.MaxLength = 40
        Me.txtTransactionDescription.Name = "txtTransactionDescription"
        Me.txtTransactionDescription.Required = True
        Me.txtTransactionDescription.SasForm = Me
        Me.txtTransactionDescription.SearchImage = SasControls.SearchImages.ImageOnly
        Me.txtTransactionDescription.Size = New System.Drawing.Size(461, 22)
        Me.txtTransactionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtTransactionDescription.TabIndex = 1
        Me.txtTransactionDescription.TextBoxLocation = New System.Drawing.Point(130, 0)
        '
        'splReallocate
        '
        Me.splReallocate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splReallocate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splReallocate.Location = New System.Drawing.Point(4, 90)
        Me.splReallocate.Name = "splReallocate"
        '
        'splReallocate.Panel1
        '
        Me.splReallocate.Panel1.Controls.Add(Me.grdPercents)
        '
        'splReallocate.Panel2
        '
        Me.splReallocate.Panel2.Controls.Add(Me.grdEntries)
        Me.splReallocate.Panel2Collapsed = True
        Me.splReallocate.Size = New System.Drawing.Size(682, 181)
        Me.splReallocate.SplitterDistance = 341
        Me.splReallocate.TabIndex = 3
        Me.splReallocate.TabStop = False
        '
        'grdPercents
        '
        Me.grdPercents.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdPercents.DataView = Nothing
        Me.grdPercents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPercents.ImageList = Me.imgList
        Me.grdPercents.Location = New System.Drawing.Point(0, 0)
        Me.grdPercents.Name = "grdPercents"
        Me.grdPercents.Size = New System.Drawing.Size(678, 177)
        Me.grdPercents.TabIndex = 0
        Me.grdPercents.Text = "Percent Allocations"
        Me.grdPercents.Visible = False
        '
        'grdEntries
        '
        Me.grdEntries.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Batch
        Me.grdEntries.AllowUserSort = False
        Me.grdEntries.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdEntries.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdEntries.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.grdEntries.DataView = Nothing
        Me.grdEntries.DeleteButton = True
        Me.grdEntries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEntries.ImageList = Me.imgList
        Me.grdEntries.Location = New System.Drawing.Point(0, 0)
        Me.grdEntries.Name = "grdEntries"
        Me.grdEntries.Size = New System.Drawing.Size(333, 177)
        Me.grdEntries.SortColumns = 0
        Me.grdEntries.TabIndex = 1
        Me.grdEntries.Text = "Batch Entries"
        '
        'txtStructureSegment
        '
        Me.txtStructureSegment.DataFieldName = NortaNix.SU.Fields.RevenueStructureKey
        Me.txtStructureSegment.DataTableName = NortaNix.SU.Tables.COAStructure
        Me.txtStructureSegment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStructureSegment.LabelText = "Reference"
        Me.txtStructureSegment.Location = New System.Drawing.Point(13, 16)
        Me.txtStructureSegment.MaxLength = 0
        Me.txtStructureSegment.Name = "txtStructureSegment"
        Me.txtStructureSegment.SasForm = Me
        Me.txtStructureSegment.SearchAddButton = False
        Me.txtStructureSegment.SearchEditButton = False
        Me.txtStructureSegment.Size = New System.Drawing.Size(352, 24)
        Me.txtStructureSegment.SuDataControl = Me.dcMainDataControl
        Me.txtStructureSegment.TabIndex = 0
        Me.txtStructureSegment.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtStructureSegment.txtEntryValue = CType(resources.GetObject("txtStructureSegment.txtEntryValue"), Object)
        '
        'frmGlReallocate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(689, 369)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmGlReallocate"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Reallocate COA Balances"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.splReallocate.Panel1.ResumeLayout(False)
        Me.splReallocate.Panel2.ResumeLayout(False)
        Me.splReallocate.ResumeLayout(False)
        CType(Me.grdPercents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEntries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
