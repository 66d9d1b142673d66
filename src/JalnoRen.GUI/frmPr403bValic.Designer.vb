<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPr403bValic
    Inherits JalnoRen.GUI.frmPr403b

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bValic))
        Me.txt403bPaygroupID = New JalnoRen.SasControls.SUEntry()
        Me.txtStatusChangeDate = New JalnoRen.SasControls.SuComboEntry()
        Me.txtLocationCode = New JalnoRen.SasControls.SUEntry()
        Me.txt457PaygroupID = New JalnoRen.SasControls.SUEntry()
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions
        '
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txt457PaygroupID)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtLocationCode)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtStatusChangeDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txt403bPaygroupID)
        '
        'grdDeducts
        '
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
        '
        'grdContributions
        '
        Me.grdContributions.AllowUserPinning = True
        Me.grdContributions.Size = New System.Drawing.Size(780, 518)
        '
        'grdPrBatches
        '
        Me.grdPrBatches.DisplayLayout.ForceSerialization = True
        '
        'txt403bPaygroupID
        '
        Me.txt403bPaygroupID.DataFieldName = NortaNix.SU.Fields.PaygroupID
        Me.txt403bPaygroupID.DataTableName = NortaNix.SU.Tables.SasParameters
        Me.txt403bPaygroupID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txt403bPaygroupID.LabelText = "403b Paygroup ID"
        Me.txt403bPaygroupID.Location = New System.Drawing.Point(19, 20)
        Me.txt403bPaygroupID.MaxLength = 12
        Me.txt403bPaygroupID.Name = "txt403bPaygroupID"
        Me.txt403bPaygroupID.Required = True
        Me.txt403bPaygroupID.SasForm = Me
        Me.txt403bPaygroupID.SearchImage = JalnoRen.SasControls.SearchImages.Paygroup
        Me.txt403bPaygroupID.Size = New System.Drawing.Size(269, 22)
        Me.txt403bPaygroupID.SuDataControl = Me.dcMainDataControl
        Me.txt403bPaygroupID.TabIndex = 0
        Me.txt403bPaygroupID.TextBoxLocation = New System.Drawing.Point(145, 0)
        '
        'txtStatusChangeDate
        '
        Me.txtStatusChangeDate.DataFieldName = NortaNix.SU.Fields.EmplDate
        Me.txtStatusChangeDate.DataTableName = NortaNix.SU.Tables.SasParameters
        Me.txtStatusChangeDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStatusChangeDate.LabelText = "Status Change Date"
        Me.txtStatusChangeDate.Location = New System.Drawing.Point(19, 86)
        Me.txtStatusChangeDate.Name = "txtStatusChangeDate"
        Me.txtStatusChangeDate.SasForm = Me
        Me.txtStatusChangeDate.SearchAddButton = False
        Me.txtStatusChangeDate.SearchEditButton = False
        Me.txtStatusChangeDate.Size = New System.Drawing.Size(335, 24)
        Me.txtStatusChangeDate.SuDataControl = Me.dcMainDataControl
        Me.txtStatusChangeDate.TabIndex = 4
        Me.txtStatusChangeDate.Tag = "EmplDate"
        Me.txtStatusChangeDate.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtStatusChangeDate.txtEntryValue = CType(resources.GetObject("txtStatusChangeDate.txtEntryValue"), Object)
        '
        'txtLocationCode
        '
        Me.txtLocationCode.DataFieldName = NortaNix.SU.Fields.LocationCode
        Me.txtLocationCode.DataTableName = NortaNix.SU.Tables.SasParameters
        Me.txtLocationCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLocationCode.LabelText = "Location Code/HR Area"
        Me.txtLocationCode.Location = New System.Drawing.Point(19, 64)
        Me.txtLocationCode.MaxLength = 4
        Me.txtLocationCode.Name = "txtLocationCode"
        Me.txtLocationCode.Required = True
        Me.txtLocationCode.SasForm = Me
        Me.txtLocationCode.SearchImage = JalnoRen.SasControls.SearchImages.Paygroup
        Me.txtLocationCode.Size = New System.Drawing.Size(221, 22)
        Me.txtLocationCode.SuDataControl = Me.dcMainDataControl
        Me.txtLocationCode.TabIndex = 2
        Me.txtLocationCode.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtLocationCode.ValidationMask = "0123456789"
        '
        'txt457PaygroupID
        '
        Me.txt457PaygroupID.DataFieldName = NortaNix.SU.Fields.AlmaMater2
        Me.txt457PaygroupID.DataTableName = NortaNix.SU.Tables.SasParameters
        Me.txt457PaygroupID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txt457PaygroupID.LabelText = "457 Paygroup ID"
        Me.txt457PaygroupID.Location = New System.Drawing.Point(19, 42)
        Me.txt457PaygroupID.MaxLength = 12
        Me.txt457PaygroupID.Name = "txt457PaygroupID"
        Me.txt457PaygroupID.Required = True
        Me.txt457PaygroupID.SasForm = Me
        Me.txt457PaygroupID.SearchImage = JalnoRen.SasControls.SearchImages.Paygroup
        Me.txt457PaygroupID.Size = New System.Drawing.Size(269, 22)
        Me.txt457PaygroupID.SuDataControl = Me.dcMainDataControl
        Me.txt457PaygroupID.TabIndex = 1
        Me.txt457PaygroupID.TextBoxLocation = New System.Drawing.Point(145, 0)
        '
        'frmPr403bValic
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPr403bValic"
        Me.OverrideHelpTopic = "403b_Reporting_-_VALIC.htm"
        Me.Text = "403b Reporting - VALIC"
        Me.splReportOptions.Panel2.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txt403bPaygroupID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtStatusChangeDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtLocationCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txt457PaygroupID As JalnoRen.SasControls.SUEntry
End Class
