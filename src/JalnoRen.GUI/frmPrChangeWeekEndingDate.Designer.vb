<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
Global.System.CLSCompliant(False)> _
   Partial Class frmPrChangeWeekEndingDate
       Inherits frmPrMaint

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
           Dim Payroll1 As JalnoRen.Business.Payroll = New JalnoRen.Business.Payroll
           Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrChangeWeekEndingDate))
           Me.panInner = New System.Windows.Forms.Panel
           Me.txtWeekEnding = New JalnoRen.SasControls.SuDateEntry
           Me.txtOldWeekEnding = New JalnoRen.SasControls.SuComboEntry
           Me.panInner.SuspendLayout()
           Me.SuspendLayout()
           '
           'dcMainDataControl
           '
           Me.dcMainDataControl.BusLayer = Payroll1
           '
           'panInner
           '
           Me.panInner.AutoScroll = True
           Me.panInner.Controls.Add(Me.txtWeekEnding)
           Me.panInner.Controls.Add(Me.txtOldWeekEnding)
           Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
           Me.panInner.Location = New System.Drawing.Point(0, 22)
           Me.panInner.Name = "panInner"
           Me.panInner.Size = New System.Drawing.Size(347, 119)
           Me.panInner.TabIndex = 0
           '
           'txtWeekEnding
           '
           Me.txtWeekEnding.DataFieldName = CType(2373, NortaNix.SU.Fields)
           Me.txtWeekEnding.DataTableName = CType(279, NortaNix.SU.Tables)
           Me.txtWeekEnding.LabelLocation = New System.Drawing.Point(0, 0)
           Me.txtWeekEnding.LabelText = "New Week Ending Date"
           Me.txtWeekEnding.Location = New System.Drawing.Point(22, 54)
           Me.txtWeekEnding.Name = "txtWeekEnding"
           Me.txtWeekEnding.PrimaryKeyValue = CType(resources.GetObject("txtWeekEnding.PrimaryKeyValue"), Object)
           Me.txtWeekEnding.Required = True
           Me.txtWeekEnding.SasForm = Me
           Me.txtWeekEnding.Size = New System.Drawing.Size(266, 24)
           Me.txtWeekEnding.SuDataControl = Me.dcMainDataControl
           Me.txtWeekEnding.TabIndex = 1
           Me.txtWeekEnding.TextBoxLocation = New System.Drawing.Point(155, 0)
           '
           'txtOldWeekEnding
           '
           Me.txtOldWeekEnding.DataFieldName = CType(2373, NortaNix.SU.Fields)
           Me.txtOldWeekEnding.DataTableName = CType(279, NortaNix.SU.Tables)
           Me.txtOldWeekEnding.LabelLocation = New System.Drawing.Point(0, 0)
           Me.txtOldWeekEnding.LabelText = "Week Ending Date to Change"
           Me.txtOldWeekEnding.Location = New System.Drawing.Point(22, 30)
           Me.txtOldWeekEnding.Name = "txtOldWeekEnding"
           Me.txtOldWeekEnding.PrimaryKeyValue = CType(resources.GetObject("txtOldWeekEnding.PrimaryKeyValue"), Object)
           Me.txtOldWeekEnding.Required = True
           Me.txtOldWeekEnding.SasForm = Me
           Me.txtOldWeekEnding.Size = New System.Drawing.Size(266, 24)
           Me.txtOldWeekEnding.SuDataControl = Me.dcMainDataControl
           Me.txtOldWeekEnding.TabIndex = 0
           Me.txtOldWeekEnding.TextBoxLocation = New System.Drawing.Point(155, 0)
           Me.txtOldWeekEnding.txtEntryValue = CType(resources.GetObject("txtOldWeekEnding.txtEntryValue"), Object)
           Me.txtOldWeekEnding.ValidationMessageReference = Nothing
           '
           'BusLayer
           '
           Me.BusLayer = Payroll1
           '
           'frmPrChangeWeekEndingDate
           '
           Me.ClientSize = New System.Drawing.Size(347, 189)
           Me.Controls.Add(Me.panInner)
           Me.Name = "frmPrChangeWeekEndingDate"
           Me.Text = "Change Week Ending for Entries"
           Me.Controls.SetChildIndex(Me.panInner, 0)
           Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
           Me.panInner.ResumeLayout(False)
           Me.ResumeLayout(False)

       End Sub
       Friend WithEvents panInner As System.Windows.Forms.Panel
       Friend WithEvents txtOldWeekEnding As JalnoRen.SasControls.SuComboEntry
       Friend WithEvents txtWeekEnding As JalnoRen.SasControls.SuDateEntry

   End Class
