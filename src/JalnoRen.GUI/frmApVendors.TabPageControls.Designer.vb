Imports JalnoRen.Business
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win
Imports System.Windows.Forms
Imports JalnoRen.SasControls

Partial Class frmApVendors
    Inherits frmApMaint
    Friend WithEvents panAddressTab As System.Windows.Forms.Panel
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
    Friend WithEvents txtVendorID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panPoAddress As System.Windows.Forms.Panel
    Friend WithEvents txtPoAttention As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoCountry As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPoAddress1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoAddress2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoCity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoState As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPoPhoneNumber1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoPhoneNumber2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoFaxNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoZip As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkPoSame As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpAddress As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpMiscellaneous As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents txtInternetAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents tpDirectDeposit As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtContactPerson As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoInternetAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPoContactPerson As JalnoRen.SasControls.SUEntry
    Friend WithEvents panMiscTab As System.Windows.Forms.Panel
    Friend WithEvents splMiscInfo As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdExpenseAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdComments As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtLastCheckDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtVendorDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCustomerID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents panMiscTop As System.Windows.Forms.Panel
    Friend WithEvents txtPrefix As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panDirectDeposit As System.Windows.Forms.Panel
    Friend WithEvents txtDirectDepositBankKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkDirectDeposit As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtDirectDepositTransactionCodeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStandardEntryClassCodeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAddenda As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpTaxes As System.Windows.Forms.GroupBox
    Friend WithEvents txtSalesTaxID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txt1099Box As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chk1099 As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFederalIDType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFederalID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAdditionalRecipientName As JalnoRen.SasControls.SUEntry
    Friend WithEvents splMiscBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdEmail As SasControls.SuGrid
    Friend WithEvents grdVendorsVendorGroups As SasControls.SuGrid
    Friend WithEvents txtSuffixLkUpKey As SasControls.SuComboEntry
    Friend WithEvents panTaxInformation As System.Windows.Forms.Panel
    Friend WithEvents grpMiscInfo As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents panDirectDepositActive As System.Windows.Forms.Panel
    Friend WithEvents splEmail As SasControls.suSplitter
    Friend WithEvents chkAutomaticPayment As SasControls.SuCheckBox
    Friend WithEvents panAddressTop As System.Windows.Forms.Panel
    Friend WithEvents txtEntityRoles As SasControls.SUEntry
End Class
