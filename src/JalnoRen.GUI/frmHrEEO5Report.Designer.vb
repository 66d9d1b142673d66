<CLSCompliant(False)>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrEEO5Report
    Inherits JalnoRen.GUI.frmHrMaint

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
        Dim Object_BusLayer As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrEEO5Report))
        Me.sprReport = New JalnoRen.SasControls.SuSpread()
        Me.suSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        CType(Me.sprReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.suSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = Object_BusLayer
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
        'sprReport
        '
        Me.sprReport.AccessibleDescription = "suSpread"
        Me.sprReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprReport.Location = New System.Drawing.Point(0, 50)
        Me.sprReport.Name = "sprReport"
        Me.sprReport.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.suSpread_Sheet1})
        Me.sprReport.Size = New System.Drawing.Size(784, 466)
        Me.sprReport.TabIndex = 18
        '
        'suSpread_Sheet1
        '
        Me.suSpread_Sheet1.Reset()
        Me.suSpread_Sheet1.SheetName = "Sheet1"
        '
        'Formulas and custom names must be loaded with R1C1 reference style
        '
        Me.suSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.suSpread_Sheet1.AllowNoteEdit = True
        Me.suSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmHrEEO5Report
        '
        Me.BusLayer = Object_BusLayer
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.sprReport)
        Me.Name = "frmHrEEO5Report"
        Me.Controls.SetChildIndex(Me.sprReport, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.sprReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.suSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sprReport As JalnoRen.SasControls.SuSpread
    Friend WithEvents suSpread_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
