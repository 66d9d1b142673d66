' Declares fields for one part of the partial form class frmPrEmployees, which derives from
' frmPrMaint: its entry controls, grid, tab page, toolbar separators and a few private values. The
' DesignerGenerated attribute marks the class as maintained by the Windows Forms designer, so hand
' edits to these declarations can be lost when the designer regenerates the form.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports JalnoRen.Business

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(),  _
 Global.System.CLSCompliant(False)> _
Partial Public Class frmPrEmployees
    Inherits frmPrMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Friend WithEvents, so code in the same assembly can reach it and
    ''' methods can attach to its events through Handles clauses; assigning a new control to the
    ''' field moves those Handles bindings to it.
    ''' </summary>
    Friend WithEvents txtPreviousClaimKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtClaimCost As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtClaimClosedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtClaimFormReceivedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtClaimFormMailedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtClaimStatusLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtClaimNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtYearsOfServiceTotal As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtStep As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLane As JalnoRen.SasControls.SUEntry
    Friend WithEvents picSharedHr2 As PictureBox
    Friend WithEvents picSharedPr As PictureBox
    Friend WithEvents lblSharedAppliesTo As Label
    Friend WithEvents picSharedHr1 As PictureBox
    Friend WithEvents txtAddenda As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtStandardEntryClassCodeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkDedEmpleeProcessIfNoPay As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtAmountDue As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDeductMemberNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents tpWageIllinois As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdIllinoisEIS As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsbIllinoisEISCopyToPayCodesSep As ToolStripSeparator
    Friend WithEvents tsbIllinoisEISCopyToPPESep As ToolStripSeparator
    Friend WithEvents chkWebLinkW2Consent As JalnoRen.SasControls.SuCheckBox

#Region " Private Variables "
    Private mintCurrentFiscalYearEnd As Integer
    Private mintTaxTypeLkUpKey As Integer
    Private _SSRights As NortaNix.SU.LookUpValues.PermissionTypes  'This determines view or view/edit
    Private _ActiveRights As NortaNix.SU.LookUpValues.PermissionTypes
    ''' <summary>
    ''' Maps each Integer key to its own Boolean array; keys are unique, so calling Add with a key
    ''' already present throws.
    ''' </summary>
    Private _EmployeeXrefKeys As Dictionary(Of Integer, Boolean())

#End Region

End Class
