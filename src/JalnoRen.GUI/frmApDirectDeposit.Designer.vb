Imports NortaNix

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApDirectDeposit
    Inherits frmSuDirectDepositBase

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim SasBusiness1 As JalnoRen.Business.SasBusiness = New JalnoRen.Business.SasBusiness()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApDirectDeposit))
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = SasBusiness1
        Me.dcMainDataControl.DataGroup = "BuildFile"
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
        '
        'frmApDirectDeposit
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IdFieldName = SU.Fields.BatchKey
        Me.KeyFieldName = SU.Fields.BatchDescription
        Me.Module = SU.LookUpValues.Modules.Payables
        Me.Name = "frmApDirectDeposit"
        Me.ProcedureSearch = SU.Procedures.Search.BatchDescriptionDropDownWithType
        Me.SearchAddIfEmpty = True
        Me.SearchButtonAdd = False
        Me.SearchCaption = "Batch Description Search"
        Me.Text = "Create Direct Deposit File"
        Me.ResumeLayout(False)

    End Sub

End Class
