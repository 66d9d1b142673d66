<CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrEmployeeBeginningBalancesPost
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployeeBeginningBalancesPost))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.chkPostFiscal = New JalnoRen.SasControls.SuCheckBox()
        Me.chkPostCalendar = New JalnoRen.SasControls.SuCheckBox()
        Me.chkPostQtr = New JalnoRen.SasControls.SuCheckBox()
        Me.chkPostMonth = New JalnoRen.SasControls.SuCheckBox()
        Me.chkCreatePayeeRecords = New JalnoRen.SasControls.SuCheckBox()
        Me.txtCalendar = New JalnoRen.SasControls.SuDateEntry()
        Me.txtQuarter = New JalnoRen.SasControls.SuDateEntry()
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry()
        Me.txtFiscal = New JalnoRen.SasControls.SuDateEntry()
        Me.panInner.SuspendLayout()
        CType(Me.chkPostFiscal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPostCalendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPostQtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPostMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCreatePayeeRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.panInner.Controls.Add(Me.chkPostFiscal)
        Me.panInner.Controls.Add(Me.chkPostCalendar)
        Me.panInner.Controls.Add(Me.chkPostQtr)
        Me.panInner.Controls.Add(Me.chkPostMonth)
        Me.panInner.Controls.Add(Me.chkCreatePayeeRecords)
        Me.panInner.Controls.Add(Me.txtCalendar)
        Me.panInner.Controls.Add(Me.txtQuarter)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtFiscal)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(415, 193)
        Me.panInner.TabIndex = 0
        '
        'chkPostFiscal
        '
        Me.chkPostFiscal.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPostFiscal.Checked = True
        Me.chkPostFiscal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostFiscal.Location = New System.Drawing.Point(264, 99)
        Me.chkPostFiscal.Modified = True
        Me.chkPostFiscal.Name = "chkPostFiscal"
        Me.chkPostFiscal.Size = New System.Drawing.Size(60, 20)
        Me.chkPostFiscal.SuDataControl = Me.dcMainDataControl
        Me.chkPostFiscal.TabIndex = 7
        Me.chkPostFiscal.Text = "Post"
        '
        'chkPostCalendar
        '
        Me.chkPostCalendar.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPostCalendar.Checked = True
        Me.chkPostCalendar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostCalendar.Location = New System.Drawing.Point(264, 76)
        Me.chkPostCalendar.Modified = True
        Me.chkPostCalendar.Name = "chkPostCalendar"
        Me.chkPostCalendar.Size = New System.Drawing.Size(60, 20)
        Me.chkPostCalendar.SuDataControl = Me.dcMainDataControl
        Me.chkPostCalendar.TabIndex = 5
        Me.chkPostCalendar.Text = "Post"
        '
        'chkPostQtr
        '
        Me.chkPostQtr.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPostQtr.Checked = True
        Me.chkPostQtr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostQtr.Location = New System.Drawing.Point(264, 53)
        Me.chkPostQtr.Modified = True
        Me.chkPostQtr.Name = "chkPostQtr"
        Me.chkPostQtr.Size = New System.Drawing.Size(60, 20)
        Me.chkPostQtr.SuDataControl = Me.dcMainDataControl
        Me.chkPostQtr.TabIndex = 3
        Me.chkPostQtr.Text = "Post"
        '
        'chkPostMonth
        '
        Me.chkPostMonth.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPostMonth.Checked = True
        Me.chkPostMonth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostMonth.Location = New System.Drawing.Point(264, 30)
        Me.chkPostMonth.Modified = True
        Me.chkPostMonth.Name = "chkPostMonth"
        Me.chkPostMonth.Size = New System.Drawing.Size(60, 20)
        Me.chkPostMonth.SuDataControl = Me.dcMainDataControl
        Me.chkPostMonth.TabIndex = 1
        Me.chkPostMonth.Text = "Post"
        '
        'chkCreatePayeeRecords
        '
        Me.chkCreatePayeeRecords.Checked = True
        Me.chkCreatePayeeRecords.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreatePayeeRecords.Location = New System.Drawing.Point(32, 123)
        Me.chkCreatePayeeRecords.Modified = True
        Me.chkCreatePayeeRecords.Name = "chkCreatePayeeRecords"
        Me.chkCreatePayeeRecords.Size = New System.Drawing.Size(138, 20)
        Me.chkCreatePayeeRecords.SuDataControl = Me.dcMainDataControl
        Me.chkCreatePayeeRecords.TabIndex = 8
        Me.chkCreatePayeeRecords.Text = "Create Payee Records"
        '
        'txtCalendar
        '
        Me.txtCalendar.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCalendar.LabelText = "Calendar Beginning"
        Me.txtCalendar.Location = New System.Drawing.Point(32, 76)
        Me.txtCalendar.Name = "txtCalendar"
        Me.txtCalendar.SasForm = Me
        Me.txtCalendar.Size = New System.Drawing.Size(232, 23)
        Me.txtCalendar.SuDataControl = Me.dcMainDataControl
        Me.txtCalendar.TabIndex = 4
        Me.txtCalendar.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtQuarter
        '
        Me.txtQuarter.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtQuarter.LabelText = "Quarter Beginning"
        Me.txtQuarter.Location = New System.Drawing.Point(32, 53)
        Me.txtQuarter.Name = "txtQuarter"
        Me.txtQuarter.SasForm = Me
        Me.txtQuarter.Size = New System.Drawing.Size(232, 23)
        Me.txtQuarter.SuDataControl = Me.dcMainDataControl
        Me.txtQuarter.TabIndex = 2
        Me.txtQuarter.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtMonth
        '
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Month Beginning"
        Me.txtMonth.Location = New System.Drawing.Point(32, 30)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(232, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 0
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtFiscal
        '
        Me.txtFiscal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscal.LabelText = "Fiscal Year Beginning"
        Me.txtFiscal.Location = New System.Drawing.Point(32, 99)
        Me.txtFiscal.Name = "txtFiscal"
        Me.txtFiscal.SasForm = Me
        Me.txtFiscal.Size = New System.Drawing.Size(232, 23)
        Me.txtFiscal.SuDataControl = Me.dcMainDataControl
        Me.txtFiscal.TabIndex = 6
        Me.txtFiscal.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'frmPrEmployeeBeginningBalancesPost
        '
        Me.ClientSize = New System.Drawing.Size(415, 263)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmPrEmployeeBeginningBalancesPost"
        Me.ShowRepeatBar = False
        Me.Text = "Post Employee Beginning Balances"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkPostFiscal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPostCalendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPostQtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPostMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCreatePayeeRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkPostFiscal As SasControls.SuCheckBox
    Friend WithEvents chkPostCalendar As SasControls.SuCheckBox
    Friend WithEvents chkPostQtr As SasControls.SuCheckBox
    Friend WithEvents chkPostMonth As SasControls.SuCheckBox
    Friend WithEvents chkCreatePayeeRecords As SasControls.SuCheckBox
    Friend WithEvents txtCalendar As SasControls.SuDateEntry
    Friend WithEvents txtQuarter As SasControls.SuDateEntry
    Friend WithEvents txtMonth As SasControls.SuDateEntry
    Friend WithEvents txtFiscal As SasControls.SuDateEntry

End Class
