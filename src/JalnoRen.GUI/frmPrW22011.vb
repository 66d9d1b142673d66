' Designer half of a maintenance form built on frmPrMaint, holding a toolbar, an employee grid, a
' data control and entry fields for file-level company, contact and address details. The
' constructor runs InitializeComponent, and Dispose releases the component container before
' handing off to the base form. Private fields keep an EIN, a report date, the size and position
' of boxes 12 and 14, and a printing flag.
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports JalnoRen.Interfaces

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Public Class frmPrW22011
    Inherits frmPrMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFileUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFileClearAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdFileEmployees As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcFile As JalnoRen.SasControls.SuDataControl
    Friend WithEvents txtFileEIN As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileEmailAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileContactPhone As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileFaxNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileZipCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileCity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileDeliveryAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileLocationAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileCompanyName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileUserID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileContactPhoneExtension As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileContactName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileResubTLCN As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileOtherEIN As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkFileTerminatingBusiness As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFileState As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileCityKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFileStateProvinceKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFile3rdPart As JalnoRen.SasControls.SUEntry
    Friend WithEvents lbl457 As System.Windows.Forms.Label
    Friend WithEvents lblNot457 As System.Windows.Forms.Label
    Friend WithEvents txtBox11bAmount As JalnoRen.SasControls.suFormEntry
    Friend WithEvents chkPrintInstructions As JalnoRen.SasControls.SuCheckBox

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it is assigned there.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose, and the Nothing check covers a
        ' form whose container was never created.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base dispose runs on both paths, so frmPrMaint always gets to release its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

#Region " Variables "
    Private _EIN As String
    Private _ReportDate As Date
    ''' <summary>
    ''' Size and Point are value types that start out empty rather than Nothing.
    ''' </summary>
    Private _Box12Size As Size
    Private _Box14Size As Size
    Private _Box12Location As Point
    Private _Box14Location As Point
    ''' <summary>
    ''' These flags are what record whether the box 12 and box 14 size and location have been
    ''' captured, since the empty default value alone cannot show that.
    ''' </summary>
    Private _Box12Set As Boolean
    Private _Box14Set As Boolean

    ''' <summary>
    ''' Starts False until a print run sets it.
    ''' </summary>
    Private _PrintingForms As Boolean = False
#End Region

End Class
