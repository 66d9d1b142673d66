<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmSuWizardBaseFunction
    Inherits frmSuMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuWizardBaseFunction))
        Me.dcMainFields = New JalnoRen.SasControls.SuDataControl()
        Me.dlgExport = New System.Windows.Forms.SaveFileDialog()
        Me.dlgImport = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "General"
        Me.dcMainDataControl.MainDataGroup = "General"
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
        'dcMainFields
        '
        Me.dcMainFields.BatchKeyName = NortaNix.SU.Fields.ReportFieldKey
        Me.dcMainFields.DataOption = JalnoRen.SasControls.DataOptions.Repeating
        Me.dcMainFields.ProcedureSelect = NortaNix.SU.Procedures.[Select].ReportWizardFieldSelect
        Me.dcMainFields.SuDataControl = Me.dcMainDataControl
        '
        'dlgExport
        '
        Me.dlgExport.DefaultExt = "xml"
        Me.dlgExport.FileName = "Wizard.xml"
        Me.dlgExport.Filter = "Xml File|*.xml"
        '
        'dlgImport
        '
        Me.dlgImport.DefaultExt = "xml"
        Me.dlgImport.FileName = "Wizard.xml"
        Me.dlgImport.Filter = "Xml File|*.xml"
        '
        'frmSuWizardBaseFunction
        '
        Me.ClientSize = New System.Drawing.Size(648, 517)
        Me.IdFieldName = NortaNix.SU.Fields.ReportKey
        Me.KeyFieldName = NortaNix.SU.Fields.ReportFieldKey
        Me.Name = "frmSuWizardBaseFunction"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Report Wizard Base Functions"
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents dcMainFields As JalnoRen.SasControls.SuDataControl
    Protected WithEvents dlgExport As System.Windows.Forms.SaveFileDialog
    Protected WithEvents dlgImport As System.Windows.Forms.OpenFileDialog

End Class
