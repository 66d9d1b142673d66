Option Compare Binary
Option Explicit On
Option Strict On

Partial Class frmApDirectDepositStubs
    Inherits JalnoRen.GUI.frmApCheckPrint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApDirectDepositStubs))
        CType(Me.tcChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCheckPrint.SuspendLayout()
        CType(Me.mdvChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcChecks
        '
        Me.tcChecks.TabPageMargins.ForceSerialization = True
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
        'frmApDirectDepositStubs
        '
        Me.ClientSize = New System.Drawing.Size(713, 304)
        Me.Name = "frmApDirectDepositStubs"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "AccntsPyblChck"), New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", NortaNix.SU.LookUpValues.BatchTypes.AccountsPayableChecks), New System.Data.SqlClient.SqlParameter("@Posted", False)}
        Me.Text = "Direct Deposit Stubs"
        CType(Me.tcChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCheckPrint.ResumeLayout(False)
        CType(Me.mdvChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
