Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr9412011
    Inherits JalnoRen.GUI.frmPr941Base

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
        Me.txtDepositState2 = New JalnoRen.SasControls.suFormEntry
        Me.txtDepositState1 = New JalnoRen.SasControls.suFormEntry
        Me.components = New System.ComponentModel.Container
        Me.txtDepositState2.BackColor = System.Drawing.Color.White
        Me.txtDepositState2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDepositState2.DataFieldName = NortaNix.SU.Fields.DepositState
        Me.txtDepositState2.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtDepositState2.IgnoreEdit = True
        Me.txtDepositState2.IgnoreSave = True
        Me.txtDepositState2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepositState2.Location = New System.Drawing.Point(101, 149)
        Me.txtDepositState2.MaxLength = 1
        Me.txtDepositState2.Name = "txtDepositState2"
        Me.txtDepositState2.Required = True
        Me.txtDepositState2.RequiresAdditionalValidation = True
        Me.txtDepositState2.SasForm = Me
        Me.txtDepositState2.Size = New System.Drawing.Size(26, 20)
        Me.txtDepositState2.TabIndex = 3
        Me.txtDepositState2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDepositState2.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDepositState2.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDepositState1
        '
        Me.txtDepositState1.BackColor = System.Drawing.Color.White
        Me.txtDepositState1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDepositState1.DataFieldName = NortaNix.SU.Fields.DepositState
        Me.txtDepositState1.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtDepositState1.IgnoreEdit = True
        Me.txtDepositState1.IgnoreSave = True
        Me.txtDepositState1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepositState1.Location = New System.Drawing.Point(65, 149)
        Me.txtDepositState1.MaxLength = 1
        Me.txtDepositState1.Name = "txtDepositState1"
        Me.txtDepositState1.Required = True
        Me.txtDepositState1.RequiresAdditionalValidation = True
        Me.txtDepositState1.SasForm = Me
        Me.txtDepositState1.Size = New System.Drawing.Size(26, 20)
        Me.txtDepositState1.TabIndex = 2
        Me.txtDepositState1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDepositState1.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDepositState1.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmPr9412011
        '
        Me.panPage2.Controls.Add(Me.txtDepositState2)
        Me.panPage2.Controls.Add(Me.txtDepositState1)

    End Sub
    Protected WithEvents txtDepositState2 As SasControls.suFormEntry
    Protected WithEvents txtDepositState1 As SasControls.suFormEntry

End Class
