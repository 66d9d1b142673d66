' Adds to the partial frmMaint class, which inherits SasBaseForm, a Friend enumeration of named
' Integer constants. Code anywhere in the same assembly can then refer to each tool by a typed
' name instead of a bare number.
Imports SasBaseClasses
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmMaint
  Inherits SasBaseForm

  ''' <summary>
  ''' No member sets a value, so each member takes its zero-based position in declaration order.
  ''' Inserting, removing or reordering a member shifts the number of every member after it, and any
  ''' integer already stored or compared for a later member would then name a different tool. Adding
  ''' new members only at the end keeps the existing numbers.
  ''' </summary>
  Friend Enum Tools As Integer
    ''' <summary>
    ''' About is the first member and has the value 0, and AccountTransferOptions has the value 1.
    ''' </summary>
    About
    AccountTransferOptions
    AddAnotherEntryForThisAccount
    AddBenefitsToEmployees
    AddDeductionsToEmployees
    AddEmployeeUsers
    AddNewAccounts
    Adjust1099Amounts
    AdjustCustomFields
    AdjustDeductionBalances
    AdjustEmailAddresses
    AdjustLeaveBalances
    APTasks
    Bottom
    BudgetTransferOptions
    Cancel
    ChangeAccountStructure
    ChangeAdministrator
    ChangeBatchOptions
    ChangeCheckDateForBatch
    ChangeDatabase
    ChangePassword
    ChangePostAccount
    ChangeWeekEnding
    ChartOfAccountNumber
    CheckFormula
    CheckWritingSoftware
    ClearParameters
    Close
    CloseBatch
    Combine
    CombineDetailLines
    Convert
    Convert2
    Copy
    CopyAccountsToNewFund
    CopyAnotherPackage
    CopyBatch
    CopyChoices
    CreatePayrollWagesForNewYear
    CreateReportFile
    CreateReportFile2
    CreateReportFile3
    CrosswalkAccountNumbers
    Delete
    DeleteBatch
    DeleteDeductions
    DeleteMenu
    DeletePackageRates
    DeleteRows
    DeleteTaxes
    DeleteWages
    Description
    Display
    DisplayReports
    DisplayZeroPos
    Display2
    DisposeMissingAssets
    Down
    Edit
    EditPath
    Email
    EmployeePayeeInquiry
    Execute
    Export
    ExportGrid
    ExportReport
    ExportSpreadsheet
    FATasks
    Favorite
    FavoriteNot
    File
    Filter
    FilterRecords
    Find
    FindDuplicateSSN
    First
    Generate
    GLTasks
    Go
    Help
    HelpWithThisProduct
    HelpWithThisScreen
    HRTasks
    ID
    Import
    Import2
    ImportCertifications
    ImportContracts
    ImportCustomFields
    ImportDeductions
    ImportDemographics
    ImportDependents
    ImportEmployment
    ImportMenu
    ImportNameAddress
    ImportTaxes
    ImportUnitPay
    ImportWages
    Increment
    Last
    Lock
    LockAmounts
    LockBenefits
    LockFTE
    LockPercents
    LockTotals
    Maintenance
    Move
    ''' <summary>
    ''' New and Next are Visual Basic keywords, so the brackets let them serve as member names; code
    ''' still writes Tools.New and Tools.Next.
    ''' </summary>
    [New]
    NewPackage
    [Next]
    NGTasks
    Options
    PinTo
    PostEntries
    Previous
    PrintAndSave
    PrinterSetup
    PrintForms
    PrintGrid
    PrintScreen
    ProcessCancel
    ProcessFind
    PRTasks
    PurchaseOrderInquiry
    Queue
    ReadFile
    ReallocateCOABalances
    References
    Refresh
    Regenerate
    RemoveThirdDigit
    RenumberPurchaseOrders
    ReportCancel
    ReportCategories
    ReportList
    Reports
    ReportWizard
    ReportWriterDefaults
    Requisitions
    RestoreDefaults
    RetrieveSettings
    Retry
    ReverseCopyBatch
    Rights
    RoundUpBudget
    Save
    SaveAndClear
    SaveAndPrint
    SaveSettings
    ScreenAndSave
    Search
    SearchControlContainer
    SearchForHelpOn
    SelectRequisitionsMultiple
    SelectRequisitionsSingle
    SetScreenPreferences
    SetScreenPreferences2
    StartCheckRegisterOver
    StartNewFiscalYear
    Submit
    SuTasks
    Top
    ToPrinter
    ToScreen
    Transfer
    Transfer2
    Tree
    UndisposeAssets
    UnpostBatch
    Unsubmitted
    Up
    Update
    Upload
    VendorInquiry
    View
    View2
    View3
    WhatsThisHelp
    ZeroCopyBatch
    ''' <summary>
    ''' ViewHelp breaks the alphabetical order and is the last of the 182 members. That gives it the
    ''' value 181, right after ZeroCopyBatch at 180.
    ''' </summary>
    ViewHelp
  End Enum
End Class
