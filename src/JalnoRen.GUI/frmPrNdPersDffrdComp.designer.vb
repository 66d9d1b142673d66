Imports System.ComponentModel
Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPrNdPersDffrdComp
    Inherits JalnoRen.GUI.frmPr403b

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrNdPersDffrdComp))
        Me.txtPPStartDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtPPEndDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtOrgCode = New JalnoRen.SasControls.SUEntry
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txtOrgCode)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPPStartDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPPEndDate)
        '
        'grdDeducts
        '
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
        '
        'grdContributions
        '
        Me.grdContributions.AllowUserPinning = True
        Me.grdContributions.IgnoreDataChanged = True
        Me.grdContributions.Size = New System.Drawing.Size(780, 518)
        '
        'txtFromDate
        '
        Me.txtFromDate.OverrideHelpTopic = ""
        '
        'txtToDate
        '
        Me.txtToDate.OverrideHelpTopic = ""
        '
        'grdPrBatches
        '
        Me.grdPrBatches.DisplayLayout.ForceSerialization = True
        Me.grdPrBatches.OverrideHelpTopic = ""
        '
        'txtPPStartDate
        '
        Me.txtPPStartDate.DataFieldName = NortaNix.SU.Fields.PPStartDate
        Me.txtPPStartDate.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtPPStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPPStartDate.LabelText = "Pay Period Start Date"
        Me.txtPPStartDate.Location = New System.Drawing.Point(23, 41)
        Me.txtPPStartDate.Name = "txtPPStartDate"
        Me.txtPPStartDate.Required = True
        Me.txtPPStartDate.RequiresAdditionalValidation = True
        Me.txtPPStartDate.SasForm = Me
        Me.txtPPStartDate.Size = New System.Drawing.Size(235, 23)
        Me.txtPPStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtPPStartDate.TabIndex = 1
        Me.txtPPStartDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPPEndDate
        '
        Me.txtPPEndDate.DataFieldName = NortaNix.SU.Fields.PPEndDate
        Me.txtPPEndDate.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtPPEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPPEndDate.LabelText = "Pay Period End Date"
        Me.txtPPEndDate.Location = New System.Drawing.Point(23, 64)
        Me.txtPPEndDate.Name = "txtPPEndDate"
        Me.txtPPEndDate.Required = True
        Me.txtPPEndDate.RequiresAdditionalValidation = True
        Me.txtPPEndDate.SasForm = Me
        Me.txtPPEndDate.Size = New System.Drawing.Size(235, 23)
        Me.txtPPEndDate.SuDataControl = Me.dcMainDataControl
        Me.txtPPEndDate.TabIndex = 2
        Me.txtPPEndDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtOrgCode
        '
        Me.txtOrgCode.DataFieldName = NortaNix.SU.Fields.OrgCode
        Me.txtOrgCode.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtOrgCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOrgCode.LabelText = "ORG Code ID"
        Me.txtOrgCode.Location = New System.Drawing.Point(23, 19)
        Me.txtOrgCode.MaxLength = 6
        Me.txtOrgCode.Name = "txtOrgCode"
        Me.txtOrgCode.Required = True
        Me.txtOrgCode.SasForm = Me
        Me.txtOrgCode.SearchImage = JalnoRen.SasControls.SearchImages.ImageFinishSmall
        Me.txtOrgCode.Size = New System.Drawing.Size(199, 22)
        Me.txtOrgCode.SuDataControl = Me.dcMainDataControl
        Me.txtOrgCode.TabIndex = 0
        Me.txtOrgCode.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'frmPrNdPersDffrdComp
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrNdPersDffrdComp"
        Me.OverrideHelpTopic = ""
        Me.Text = "North Dakota PERS Deferred Compensation Report"
        Me.splReportOptions.Panel2.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPPStartDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtPPEndDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtOrgCode As JalnoRen.SasControls.SUEntry
End Class
