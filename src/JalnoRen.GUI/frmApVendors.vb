' Declares the designer half of a vendor maintenance form built on frmApMaint: WithEvents controls
' for direct-deposit, tax-exemption, W-9 dates, print location and a tabbed set of primary,
' purchase-order and tax addresses, plus three private state fields. The constructor's only step
' is InitializeComponent. Dispose releases the designer's component container and then passes
' control to the base form.
Imports JalnoRen.Business
Imports JalnoRen.GUI.General
Imports JalnoRen.SuInterfaces
Imports SasBaseClasses
Imports EVDEREL

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<CLSCompliant(False)>
Partial Public Class frmApVendors
    Inherits frmApMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents splMiscFixed As JalnoRen.SasControls.suSplitter
    ''' <summary>
    ''' WithEvents on this and the other control fields lets handlers elsewhere in the class attach
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents panDirectDepositInactive As System.Windows.Forms.Panel
    Friend WithEvents txtAddendaDisabled As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDirectDepositTransactionCodeLkUpKeyDisabled As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStandardEntryClassCodeLkUpKeyDisabled As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDirectDepositBankKeyDisabled As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAccountNumberDisabled As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkTaxExempt As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtW9ReceivedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtW9SentDate As JalnoRen.SasControls.SuDateEntry
    ''' <summary>
    ''' Each address tab page holds its own panel. On the tax tab, chkTaxSame sits beside a separate
    ''' panTaxAddress panel of tax contact fields.
    ''' </summary>
    Friend WithEvents tcAddresses As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpPrimaryAddress As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panPrimaryAddress As System.Windows.Forms.Panel
    Friend WithEvents tpPOAddress As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panPurchaseOrderAddress As System.Windows.Forms.Panel
    Friend WithEvents tpTaxAddress As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panTaxFormAddress As System.Windows.Forms.Panel
    Friend WithEvents chkTaxSame As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents panTaxAddress As System.Windows.Forms.Panel
    Friend WithEvents txtTaxInternet As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxContact As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxAttention As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxCountry As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTaxAddress1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxAddress2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxCity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxState As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTaxPhone1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxPhone2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxFax As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxZip As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPrintLocation As JalnoRen.SasControls.SuComboEntry

    ''' <summary>
    ''' Nullable, so Nothing is a third state apart from True and False. It has no initializer,
    ''' unlike the two flags below, which start False.
    ''' </summary>
    Private _1099Vendor As Boolean?
    Private _CheckCycle As Boolean = False
    Private _TaxesIsReadOnly As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' With disposing False, managed objects are left alone. The null check covers a form whose
        ' designer never created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs outside the If, so the inherited cleanup happens whichever branch was taken.
        MyBase.Dispose(disposing)
    End Sub

End Class
