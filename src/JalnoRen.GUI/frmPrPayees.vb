' Declares the controls of a payee maintenance form as WithEvents fields, along with its
' constructor and disposal. The fields cover entry boxes, combo entries, checkboxes, date entries,
' an email grid and layout containers, including a tab control with General and Miscellaneous
' pages. Direct deposit has two mirrored field sets, one in an active panel and one in an inactive
' panel whose names end in "Disabled". Dispose releases the components container before handing
' off to frmPrMaint.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasUIRoutines
Imports JalnoRen.SUDataAccess
Imports JalnoRen.SasConst

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.CLSCompliant(False)> _
Partial Public Class frmPrPayees
    Inherits frmPrMaint

    ''' <summary>
    ''' The implicit call to the frmPrMaint constructor runs before InitializeComponent, so base
    ''' setup cannot rely on these control fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The attribute makes the debugger step over this method rather than break inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, as on a finalizer path, managed components are left alone. The
        ' Nothing check covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on every path, so frmPrMaint releases its own resources whether or
        ' not disposing is set.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in the class attach to these controls' events with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panInner As System.Windows.Forms.Panel
    ''' <summary>
    ''' These fields hold the payee's identity, name, contact and address details.
    ''' </summary>
    Friend WithEvents txtEntityRoles As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSuffixLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPrefix As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtContactPerson As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInternetAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCountry As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtAttention As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneNumber1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFaxNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPostalCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneNumber2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtState As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtLegalBusinessName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddress2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddress1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMiddleName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFirstName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLastName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEntityID As JalnoRen.SasControls.SuComboEntry
    ''' <summary>
    ''' This grid holds the payee's email entries, separate from the single txtInternetAddress
    ''' field.
    ''' </summary>
    Friend WithEvents grdEmail As JalnoRen.SasControls.SuGrid
    ''' <summary>
    ''' This group holds the two options, automatic payment and direct deposit, plus the banking
    ''' details.
    ''' </summary>
    Friend WithEvents grpDirectDeposit As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutomaticPayment As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDirectDeposit As JalnoRen.SasControls.SuCheckBox
    ''' <summary>
    ''' This panel holds the banking fields used when direct deposit is active.
    ''' </summary>
    Friend WithEvents panDirectDepositActive As System.Windows.Forms.Panel
    Friend WithEvents txtAddenda As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDirectDepositTransactionCodeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStandardEntryClassCodeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDirectDepositBankKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpDeductionRegister As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The deduction register and check stub groups each offer the same four identifier choices:
    ''' school ID, member number, social security number and employee ID.
    ''' </summary>
    Friend WithEvents chkPrintSchoolIDNumber As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPrintMemberNumber As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPrintEmployeeSocialSecurityNumber As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPrintEmployeeID As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpCheckOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkStubPrintSchoolIDNumber As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkStubPrintMemberNumber As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkStubPrintEmployeeSocialSecurityNumber As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkStubPrintEmployeeID As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtStubPrintingPreference As JalnoRen.SasControls.SuComboEntry
    ''' <summary>
    ''' This panel holds the "Disabled" copies of the account, bank, entry class, transaction code
    ''' and addenda fields, for when direct deposit is off.
    ''' </summary>
    Friend WithEvents panDirectDepositInactive As System.Windows.Forms.Panel
    Friend WithEvents txtAddendaDisabled As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDirectDepositTransactionCodeLkUpKeyDisabled As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStandardEntryClassCodeLkUpKeyDisabled As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDirectDepositBankKeyDisabled As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAccountNumberDisabled As JalnoRen.SasControls.SUEntry
    ''' <summary>
    ''' The shared controls page exposes its controls on every tab, while the General and
    ''' Miscellaneous pages hold controls for one tab each.
    ''' </summary>
    Friend WithEvents tcPayees As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpMiscellaneous As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panMisc As System.Windows.Forms.Panel
    ''' <summary>
    ''' This group holds the tax exemption, W-9 dates, 1099 box and federal ID type and number.
    ''' </summary>
    Friend WithEvents grpTaxes As System.Windows.Forms.GroupBox
    Friend WithEvents panTaxInformation As System.Windows.Forms.Panel
    Friend WithEvents chkTaxExempt As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtW9ReceivedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtW9SentDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txt1099Box As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFederalIDType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFederalID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAdditionalRecipientName As JalnoRen.SasControls.SUEntry
    Friend WithEvents panPrimaryAddress As System.Windows.Forms.Panel
    ''' <summary>
    ''' This field stands apart from the address entries and panPrimaryAddress.
    ''' </summary>
    Friend WithEvents txtPrintLocation As JalnoRen.SasControls.SuComboEntry
End Class
