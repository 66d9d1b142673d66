' Declares the designer-managed part of a form derived from frmApMaint: requisition text, check
' box, date and grid controls, plus search, redisplay and sort state starting as empty, zero,
' False or _none. The constructor runs the base constructor before InitializeComponent, and
' Dispose releases the components container before calling the base Dispose.
Option Explicit On 

Imports JalnoRen.SuReports
Imports Infragistics.Win.Misc
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports JalnoRen.Business
Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> Partial Public Class frmApInquiryBaseForm
    Inherits frmApMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of this partial class attach handlers to these controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents txtRequisitionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtRequisitionNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents dcRequisition As JalnoRen.SasControls.SuDataControl
    Friend WithEvents chkRejected As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkApproved As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSubmitted As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtReqCanceledDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkReqCancelled As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdRequisitionApprovals As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdComments As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdRequisitionBids As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtReqPoNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtReceivedInFullStatus As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCreatedBy As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkPostToGeneralLedger As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPrintOnPurchaseOrder As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtApprovalTreeID As JalnoRen.SasControls.SUEntry

    ''' <summary>
    ''' These are Protected, so derived forms can read and set these search values directly.
    ''' </summary>
    Protected strInvoiceSearching As String = ""
    Protected strRequisitionSearching As String = ""
    Protected bolGridPreferencesSet As Boolean = False

    Private strPoSearching As String = ""
    Private lngPoDetailSearching As Long = 0
    Private lngReqDetailSearching As Long = 0

    Private bolRedisplaying As Boolean = False

    ''' <summary>
    ''' Holds GridSortOption._none until some code assigns another value.
    ''' </summary>
    Protected mintGridSortOption As GridSortOption = GridSortOption._none

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components may be Nothing, so it is disposed only when set and only on an explicit
        ' Dispose (disposing True), while the base Dispose runs in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
