<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bHartfordLife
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bHartfordLife))
        Me.txtGroupNumber = New JalnoRen.SasControls.SUEntry
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txtGroupNumber)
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
        'txtGroupNumber
        '
        Me.txtGroupNumber.DataFieldName = NortaNix.SU.Fields.EmployerID
        Me.txtGroupNumber.DataTableName = NortaNix.SU.Tables.PRCO
        Me.txtGroupNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGroupNumber.LabelText = "Group Number"
        Me.txtGroupNumber.Location = New System.Drawing.Point(30, 20)
        Me.txtGroupNumber.MaxLength = 6
        Me.txtGroupNumber.Name = "txtGroupNumber"
        Me.txtGroupNumber.Required = True
        Me.txtGroupNumber.SasForm = Me
        Me.txtGroupNumber.SearchImage = JalnoRen.SasControls.SearchImages.ImageNumber_5
        Me.txtGroupNumber.Size = New System.Drawing.Size(221, 22)
        Me.txtGroupNumber.SuDataControl = Me.dcMainDataControl
        Me.txtGroupNumber.TabIndex = 1
        Me.txtGroupNumber.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtGroupNumber.ValidationMask = "0123456789"
        '
        'frmPr403bHartfordLife
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPr403bHartfordLife"
        Me.OverrideHelpTopic = "403b_Reporting_-_Hartford_Life.htm"
        Me.Text = "403b Reporting - Hartford Life"
        Me.splReportOptions.Panel2.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtGroupNumber As JalnoRen.SasControls.SUEntry

End Class
