<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrSelectVendor
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrSelectVendor))
        Me.txtAdministrator = New JalnoRen.SasControls.SuComboEntry
        Me.panInner = New System.Windows.Forms.Panel
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAdministrator
        '
        Me.txtAdministrator.DataFieldName = NortaNix.SU.Fields.PlanAdministrator_ID
        Me.txtAdministrator.DataTableName = NortaNix.SU.Tables.Administrator
        Me.txtAdministrator.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdministrator.LabelText = "Administrator Name"
        Me.txtAdministrator.Location = New System.Drawing.Point(26, 27)
        Me.txtAdministrator.Name = "txtAdministrator"
        Me.txtAdministrator.Required = True
        Me.txtAdministrator.SasForm = Me
        Me.txtAdministrator.Size = New System.Drawing.Size(327, 24)
        Me.txtAdministrator.SuDataControl = Me.dcMainDataControl
        Me.txtAdministrator.TabIndex = 0
        Me.txtAdministrator.Tag = "PlanAdministrator"
        Me.txtAdministrator.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtAdministrator.txtEntryValue = CType(resources.GetObject("txtAdministrator.txtEntryValue"), Object)
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtAdministrator)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(386, 213)
        Me.panInner.TabIndex = 0
        '
        'frmPrSelectVendor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 283)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmPrSelectVendor"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.frmPrSelectVendor_Select
        Me.ShowRepeatBar = False
        Me.Text = "Select 403b Administrator"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtAdministrator As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel

#End Region

End Class
