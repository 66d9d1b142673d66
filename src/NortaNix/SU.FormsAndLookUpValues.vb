Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Structure SU

#Region " Form Types "

  ''' <summary>
  ''' These members have no explicit values, so VB numbers them from 0 in declaration order: _none
  ''' is 0, DtEntry is 1, and so on up to Empl at 9. Inserting or reordering a member renumbers
  ''' every member after it. New kinds must therefore go at the end or be given explicit values.
  ''' </summary>
  Public Enum FormTypes
    ''' <summary>
    ''' _none is the first member and has no value, so it is 0. That is the value every enum
    ''' variable holds before assignment, so a field that was never set reads as _none rather than
    ''' as a real code. The same holds for each enum below that starts with _none.
    ''' </summary>
    _none

    DtEntry
    Inqry
    Mntnnc
    Mnu
    Sprvsr
    Rqstn
    SnstvDt
    Rprt
    Empl
    ''' <summary>
    ''' AR comes straight after Empl, so it is 10, and each member after it counts on by one: Batch
    ''' is 11, Report is 32 and SubForm is 37. A FormTypes value stored as a number therefore
    ''' depends on where its member sits in this list.
    ''' </summary>
    AR
    Batch
    ''' <summary>
    ''' FormTypes.Batch is 11, while Forms.Batch is 505 and
    ''' LookUpValues.LookUpListDescriptions.Batch is 183. The shared name carries no shared number,
    ''' so a stored value has to be read with the enum it was written from.
    ''' </summary>
    BatchMaintForm
    BatchUpdate
    Bills
    COA
    DataEntry
    DataEntryForm
    Form
    frmMaint
    GridAndOneSybForm
    LimitkeysCashAcct
    List
    MainMaintenanceDetail
    ''' <summary>
    ''' Maintenance is 24 here. Cast to Forms, 24 is frmGlAccountTransfer, while Forms.Maintenance
    ''' is 1216. A FormTypes number converted to Forms through its integer value names an unrelated
    ''' screen.
    ''' </summary>
    Maintenance
    MaintenanceForm
    Menu
    Options
    Parent
    PR_INQUIRY
    ''' <summary>
    ''' Process (30) and Processing (31) are separate kinds with adjacent numbers, so a test for one
    ''' does not match the other.
    ''' </summary>
    Process
    Processing
    ''' <summary>
    ''' Report is 32 here. Cast to Forms, 32 is frmGlChartOfAccounts, and Forms.Report is 1329.
    ''' </summary>
    Report
    ReportsMaintenance
    SasAttach
    SearchAndMultiTab
    SingleRecord
    ''' <summary>
    ''' SubForm is the last member and so the highest, 37. A member appended after it takes 38 and
    ''' leaves every existing number unchanged. One inserted before it shifts SubForm and every
    ''' member between.
    ''' </summary>
    SubForm
  End Enum

#End Region

#Region " Forms "

  ''' <summary>
  ''' Each number is a code that matches the database, so a member's value must not change once it
  ''' is in use. Members are listed by name, not by number, and the numbers have gaps; the highest
  ''' here is 409. VB accepts two members with the same value without warning, and such members
  ''' cannot be told apart when a stored code is read back.
  ''' </summary>
  Public Enum Forms
    ''' <summary>
    ''' Every other Forms member has an explicit value of 1 or more, so a stored 0 can only read
    ''' back as _none.
    ''' </summary>
    _none

    ''' <summary>
    ''' These two have no frm prefix, yet they take codes from the same range as the screens below:
    ''' EditReceivedFroms is 401 and EditVendors is 225. Their place in the listing gives them
    ''' nothing; only the written number counts.
    ''' </summary>
    EditReceivedFroms = 401
    EditVendors = 225

    ''' <summary>
    ''' The frmAp group is listed by name, so its codes jump about: frmApCostCenters is 69,
    ''' frmApMenu 70, frmAp1099Adjust 104 and frmApEmailPurchaseOrders 402. A new screen here needs
    ''' a number checked against the whole enum, not just against its neighbours.
    ''' </summary>
    frmAp1099Adjust = 104
    frmAp1099s = 115
    ''' <summary>
    ''' frmAp1099s2011 (131) is a code of its own, apart from frmAp1099s (115). A year variant gets
    ''' its own number rather than an offset from the base screen.
    ''' </summary>
    frmAp1099s2011 = 131
    frmApAutoPayStubs = 311
    frmApBatchPost = 150
    frmApBoardReportSetup = 137
    frmApCafeInv = 107
    frmApCancelReqs = 265
    frmApChangeCheckDate = 123
    frmApChangeVoidCheckMonth = 396
    frmApCheckingAccounts = 281
    frmApCheckPrint = 105
    frmApChecks = 119
    frmApCheckSetup = 158
    frmApChecksUpdate = 279
    frmApCheckWritingSoftwareSetup = 354
    frmApCommentTypes = 110
    frmApCostCenters = 69
    frmApCostCentersCombine = 266
    frmApDirectDeposit = 210
    frmApDirectDepositBanks = 282
    frmApDirectDepositDebitRecords = 283
    frmApDirectDepositPrenote = 209
    frmApDirectDepositStubs = 208
    frmApEmailDirectDeposit = 215
    ''' <summary>
    ''' 402 falls in the last run of the low codes, 401 to 409, which ends with frmFaMoveAssets. The
    ''' block that begins at _1099s carries on from 410.
    ''' </summary>
    frmApEmailPurchaseOrders = 402
    frmApExpenseOutstandingPayables = 161
    frmApInquiry = 116
    frmApInvExpBatch = 199
    frmApInvoiceBatch = 145
    frmApInvoiceCopy = 207
    frmApInvoices = 108
    frmApInvoicesSelect = 113
    frmApInvoicesSelectBatch = 200
    frmApInvoicesVoid = 118
    frmApInvoiceTransfer = 384
    frmApLabelSetup = 159
    frmApMenu = 70
    frmApPoClear = 106
    frmApPoInquiry = 111
    frmApPoRenumber = 112
    frmApPurchaseOrderBatch = 144
    frmApPurchaseOrderCopy = 313
    frmApPurchaseOrderFormat = 213
    frmApPurchaseOrders = 109
    frmApRenumberChecks = 120
    frmApReprintCheck = 121
    frmApRequisitionApproval = 156
    frmApRequisitionBids = 169
    frmApRequisitionEntry = 153
    frmApRequisitionInquiry = 168
    frmApRequisitionOptions = 154
    frmApRequisitionRenumber = 167
    frmApRequisitionStatus = 157
    frmApShipTo = 114
    frmApSystem = 163
    frmApVendorGroups = 130
    frmApVendors = 117
    frmApVoidChecks = 122
    frmApVoucherJacketSetup = 160

    frmFaAssetsAdjust = 66
    frmFaAssetsMaint = 67
    frmFaAssetsNew = 68
    ''' <summary>
    ''' At 1 this is the lowest Forms code. The Fa screens hold most of 1 to 22, but the group also
    ''' has 65 to 68, 71, 72, 146, 151 and 406 to 409, so codes are not grouped by prefix.
    ''' </summary>
    frmFaBatchAddNewAssets = 1
    frmFaBatchAdjustAssets = 2
    frmFaBatchDepreciation = 3
    frmFaBatchDepreciationGASB = 65
    frmFaBatchDisposal = 4
    frmFaBatchPost = 151
    frmFaBatchReplacementCost = 5
    frmFaBuilding = 6
    frmFaClasses = 7
    ''' <summary>
    ''' frmFaConditions (9) is listed above frmFaCustomFields (8) because the list is alphabetical.
    ''' Sorting these members by number puts them the other way round.
    ''' </summary>
    frmFaConditions = 9
    frmFaCustomFields = 8
    frmFaDepartments = 11
    frmFaDisposalTypes = 12
    frmFaImport = 72
    frmFaMenu = 13
    frmFaMoveAssets = 409
    frmFaOwners = 14
    frmFaProcessAssetDisposal = 15
    frmFaProcessDepreciation = 16
    frmFaProcessDepreciationGASB = 71
    frmFaProcessReplacementCost = 17
    ''' <summary>
    ''' frmFaProcessRoom (408) and the later ProcessRoom (1301) are separate members with separate
    ''' codes. So are frmFaMoveAssets (409) and MoveAssets (1244).
    ''' </summary>
    frmFaProcessRoom = 408
    frmFaProcessWebLink = 406
    frmFaRooms = 18
    frmFaRoomsCombine = 146
    frmFaScanner = 19
    frmFaSites = 20
    frmFaSubClasses = 21
    frmFaSubClassReplacementOptions = 22
    frmFaViewRoomInventory = 407

    frmGlAccountGroups = 23
    frmGlAccountTransfer = 24
    frmGlAddNewAccounts = 94
    frmGlAdjustPostedEntries = 403
    ''' <summary>
    ''' Each *BatchPost member has its own code: frmGlBatchPost 149, frmApBatchPost 150,
    ''' frmFaBatchPost 151 and frmPrBatchPost 152.
    ''' </summary>
    frmGlBatchPost = 149
    frmGlBeginningBalances = 98
    frmGlBeginningBalancesBatch = 99
    frmGlBudgetBatches = 27
    frmGlBudgets = 28
    frmGlBudgetTransfer = 29
    frmGlCashReceipts = 30
    frmGlCashReceiptsBatches = 31
    frmGlChangeAccountStructure = 84
    frmGlChangeCheckDate = 97
    frmGlChangePostAccount = 83
    frmGlChartOfAccounts = 32
    ''' <summary>
    ''' frmGlCheckingAccounts is 25, frmApCheckingAccounts 281 and frmPrCheckingAccounts 284. The
    ''' same name under different module prefixes does not share a number among these three.
    ''' </summary>
    frmGlCheckingAccounts = 25
    frmGlCheckReconciliation = 101
    frmGlChecks = 33
    frmGlCoaCombine = 147
    frmGlCrosswalk = 82
    frmGlDirectDepositBanks = 26
    frmGlDirectDepositDebitRecords = 85
    frmGlExportChecks = 143
    frmGlFlexSelection = 202
    frmGlFlexWizard = 201
    frmGlFunds = 34
    frmGlFundsCopy = 96
    ''' <summary>
    ''' The Gaap pair is numbered against its listing order: frmGlGaapBeginningBalancesBatch is 397
    ''' and frmGlGaapBeginningBalances is 398. The plain pair runs the other way, with
    ''' frmGlBeginningBalances at 98 and its Batch screen at 99.
    ''' </summary>
    frmGlGaapBeginningBalances = 398
    frmGlGaapBeginningBalancesBatch = 397
    frmGlManualJournalBatches = 35
    frmGlManualJournalEntries = 36
    frmGlMenu = 37
    frmGlReallocate = 81
    frmGlReceivedFrom = 95
    frmGlReferences = 80
    frmGlRenumberChecks = 38
    frmGlReprintCheck = 39
    frmGlStartNewFiscalYear = 103
    ''' <summary>
    ''' The frmGlStateReports members use every code from 364 to 380 once. KSBR holds 380 in the
    ''' middle of the list, so the last-listed member (WYGASB, 379) is not the highest.
    ''' </summary>
    frmGlStateReportsIA = 364
    frmGlStateReportsIABSR = 366
    frmGlStateReportsIAGASB = 365
    frmGlStateReportsIL = 367
    frmGlStateReportsILBR = 368
    frmGlStateReportsKSBR = 380
    frmGlStateReportsMO = 369
    frmGlStateReportsMOGASB = 370
    frmGlStateReportsMOSDAC = 371
    frmGlStateReportsND = 372
    frmGlStateReportsNDGASB = 373
    frmGlStateReportsNE = 374
    frmGlStateReportsNEGASB = 375
    frmGlStateReportsSD = 376
    frmGlStateReportsSDGASB = 377
    frmGlStateReportsWY = 378
    frmGlStateReportsWYGASB = 379
    frmGlSystem = 164
    frmGlVoidChecks = 102
    frmGlVoidChecksBatches = 142
    frmGlWyomingParrascope = 363

    ''' <summary>
    ''' The frmHr screens range from 170 (frmHrMenu) to 309 (frmHrMoveTrainingID). The seven Move
    ''' screens hold 303 to 309, one each.
    ''' </summary>
    frmHrAddBenefitsToEmployees = 267
    frmHrBatches = 178
    frmHrBenefits = 173
    frmHrBenefitTypes = 172
    frmHrBuildings = 268
    frmHrCertificateTypes = 174
    frmHrCertificateTypesEndorsements = 171
    frmHrCheckListInstances = 181
    frmHrCheckLists = 186
    frmHrCourseTypes = 185
    frmHrCustomFields = 277
    frmHrDepartments = 275
    frmHrEEO5Report = 272
    frmHrEmployees = 195
    frmHrEmployeeSelection = 269
    frmHrEmployerHistory = 180
    frmHrEndorsementTypes = 177
    frmHrEvaluationRatings = 270
    frmHrEvaluationTypes = 188
    frmHrGradeLevels = 184
    frmHrMenu = 170
    frmHrMoveCourseID = 304
    frmHrMoveEndorsementID = 303
    frmHrMoveEvaluationRatingID = 306
    frmHrMovePositionTitleID = 308
    frmHrMoveRoomID = 307
    frmHrMoveSchoolID = 305
    frmHrMoveTrainingID = 309
    frmHrNegotiationLanes = 197
    frmHrPositions = 190
    frmHrPositionTypes = 189
    frmHrSchoolTypes = 179
    frmHrSelect = 182
    frmHrSickBankDeposits = 193
    frmHrSickBanks = 175
    frmHrSickBankWithdrawals = 176
    frmHrSites = 276
    frmHrSystem = 183
    frmHrTrainingEvents = 191
    frmHrTrainingTypes = 192
    frmHrTransferPersonnelField = 271

    ''' <summary>
    ''' The frmNg codes sit mostly between 290 and 302, but frmNgMenu is 40 and frmNgSystem is 166.
    ''' </summary>
    frmNgBatches = 301
    frmNgBudgetBatch = 296
    frmNgBudgets = 295
    frmNgCalculateBudget = 299
    frmNgCopyPackage = 300
    frmNgCreateNewWages = 294
    frmNgDeductionRates = 292
    frmNgEmployeeRates = 293
    frmNgExportContract = 298
    frmNgMenu = 40
    frmNgPackage = 290
    frmNgSalarySchedules = 291
    ''' <summary>
    ''' The system screens of four modules have adjacent codes: frmApSystem 163, frmGlSystem 164,
    ''' frmPrSystem 165 and frmNgSystem 166. frmHrSystem is 183 and frmSuSystem is 129.
    ''' </summary>
    frmNgSystem = 166
    frmNgUpdatePayroll = 302

    ''' <summary>
    ''' These screens share names with PlanAdministrators members but not numbers. frmPr403bACS is
    ''' 325 while PlanAdministrators.ACS is 17201, so a screen code is never a valid administrator
    ''' code.
    ''' </summary>
    frmPr403b = 244
    frmPr403bACS = 325
    frmPr403bADMinSolutions = 326
    ''' <summary>
    ''' The frmPr403b variants take 325 to 338 in listing order. The exception is AFPlanServ, listed
    ''' third, at 348. frmPr403b itself is 244.
    ''' </summary>
    frmPr403bAFPlanServ = 348
    frmPr403bASP = 327
    frmPr403bCPI = 328
    frmPr403bForrestTJones = 329
    frmPr403bGatekeeper = 330
    frmPr403bDrabeTra = 331
    frmPr403bHartfordLife = 332
    frmPr403bHoraceMann = 333
    frmPr403bING = 334
    frmPr403bMidAmerica = 335
    frmPr403bPlanServices = 336
    frmPr403bTSA = 337
    frmPr403bValic = 338
    ''' <summary>
    ''' Each 941 screen has its own code: frmPr941 is 360, and the 2011, 2012 and 2013 screens are
    ''' 350, 385 and 405. Another variant needs its own unused number.
    ''' </summary>
    frmPr941 = 360
    frmPr9412011 = 350
    frmPr9412012 = 385
    frmPr9412013 = 405
    frmPrAccumulatePayrollTotals = 383
    frmPrAddDeductToEmployee = 312
    frmPrAdjustCustomFields = 310
    frmPrAdjustDeductionBalance = 288
    frmPrAdjustEmail = 381
    frmPrAdjustLeaves = 231
    frmPrAutoPayStubs = 352
    frmPrBatchPost = 152
    frmPrChangeCheckDate = 128
    frmPrChangeCheckingAccount = 392
    frmPrChangeVoidCheckMonth = 395
    frmPrChangeWeekEndingDate = 235
    frmPrChckStpPayee = 319
    frmPrCheckCalc = 317
    frmPrCheckingAccounts = 284
    frmPrCheckPrint = 322
    ''' <summary>
    ''' The four check screens of each module differ in layout. AP runs 119 to 122 (Checks,
    ''' RenumberChecks, ReprintCheck, VoidChecks) and PR runs 124 to 127 in the same order. GL's are
    ''' 33, 38, 39 and 102.
    ''' </summary>
    frmPrChecks = 124
    frmPrChecksUpdate = 351
    frmPrCheckWritingSoftwareSetup = 355
    frmPrChkStpEmpl = 318
    frmPrCreateNewWages = 240
    frmPrCustomFields = 230
    frmPrDeductionAdjustments = 239
    frmPrDeductionAdjustmentsBatch = 238
    frmPrDeductions = 219
    frmPrDirectDeposit = 139
    frmPrDirectDepositBanks = 285
    frmPrDirectDepositDebitRecords = 286
    frmPrDirectDepositPrenote = 314
    frmPrDirectDepositStubs = 323
    frmPrEmailDirectDeposit = 324
    frmPrEmployeeAbsence = 242
    frmPrEmployeeAbsenceBatch = 241
    frmPrEmployeeBeginningBalances = 386
    frmPrEmployeeBeginningBalancesPost = 388
    frmPrEmployees = 140
    frmPrEmployeeSortGroups = 41
    frmPrIaBEDS = 342
    frmPrIaBedsTransfer = 343
    frmPrIxraTro = 404
    frmPrIncrementYearsOfService = 289
    frmPrInquiry = 315
    frmPrLabelSetup = 321
    frmPrLeaveType = 42
    frmPrMenu = 43
    frmPrMOSIS = 340
    frmPrNDEmployeeComp = 341
    frmPrNDPersDffrdComp = 344
    frmPrNEStaffTemplate = 347
    frmPrPayCodes = 218
    frmPrPayees = 141
    frmPrPayGroups = 44
    frmPrPayPeriodEntries = 237
    frmPrPayPeriodEntriesBatch = 236
    frmPrRenumberChecks = 125
    frmPrReprintCheck = 126
    frmPrRun = 233
    frmPrRunProcess = 316
    frmPrSelectVendor = 339
    frmPrSSNVS = 353
    ''' <summary>
    ''' The frmPrStateReports codes are scattered. Most sit between 243 and 264, but WorkCompByClass
    ''' is 345 and MORet2 is 390.
    ''' </summary>
    frmPrStateReportsIAMTD = 262
    frmPrStateReportsIASUTA = 253
    frmPrStateReportsILIMRF = 259
    frmPrStateReportsILITRS = 252
    frmPrStateReportsILSUTA = 254
    frmPrStateReportsKCRet = 261
    frmPrStateReportsKSRet = 263
    frmPrStateReportsKSSUTA = 264
    frmPrStateReportsMORet = 251
    ''' <summary>
    ''' MORet2 (390) is a code of its own, not MORet (251) plus one. Variant screens are told apart
    ''' only by their written numbers.
    ''' </summary>
    frmPrStateReportsMORet2 = 390
    frmPrStateReportsMOSUTA = 255
    frmPrStateReportsNDPERS = 247
    frmPrStateReportsNDSUTA = 256
    frmPrStateReportsNDTFFR = 243
    frmPrStateReportsNERet = 260
    frmPrStateReportsNESUTA = 257
    frmPrStateReportsSDRet = 245
    frmPrStateReportsSDSUTA = 249
    frmPrStateReportsWorkCompByClass = 345
    frmPrStateReportsWYRet = 246
    frmPrStateReportsWYSUTA = 250
    frmPrStateReportsWYWC = 258
    frmPrSystem = 165
    frmPrTaxes = 220
    frmPrTestTaxableWages = 382
    frmPrTimeCardBatch = 234
    frmPrTimeCards = 138
    frmPrUpdateContractPayments = 389
    frmPrVoidChecks = 127
    frmPrW2 = 136
    ''' <summary>
    ''' frmPrW22011 is 361, far from frmPrW2 at 136. The later block adds frmPrW2V2 at 1031 and
    ''' W2_2011 at 1471, so four W2-named screens carry four unrelated codes.
    ''' </summary>
    frmPrW22011 = 361
    frmPrWorkersComp = 46
    frmPrXref = 394

    ''' <summary>
    ''' The frmRw screens are mostly in 47 to 59 and 87 to 92. The others are frmRwSubreports 133,
    ''' frmRwWizard 148, frmRwReportExport 205, frmRwReportImport 206 and frmRwEmployeeSelection
    ''' 399.
    ''' </summary>
    frmRwCategories = 91
    frmRwDefaultSettings = 88
    frmRwDesigner = 47
    frmRwEmployeeSelection = 399
    frmRwExport = 48
    frmRwFields = 49
    frmRwFormats = 90
    frmRwFormulaEditor = 50
    frmRwMainScreen = 51
    frmRwMainSelection = 87
    frmRwMenusCategories = 92
    frmRwRecordSelection = 52
    frmRwReportExport = 205
    frmRwReportImport = 206
    frmRwReportParameters = 53
    frmRwReportSelection = 54
    frmRwReportSettings = 89
    frmRwRunReport = 55
    frmRwSelectReport = 56
    frmRwSelectReportToConvert = 57
    frmRwSettings = 58
    frmRwSubreports = 133
    frmRwViewer = 59
    frmRwWizard = 148

    frmSuAddEmployeeUsers = 359
    frmSuAuditInfo = 391
    frmSuBackup = 356
    frmSuBatchChangeMonth = 362
    ''' <summary>
    ''' The frmSu codes start with 60 to 64 (CombineIDs, FileImport, MasterMenu,
    ''' SetScreenPreferences, Login). The rest scatter as high as frmSuPurge at 393.
    ''' </summary>
    frmSuCombineIDs = 60
    frmSuConvertID = 135
    frmSuDatabaseUtilities = 162
    frmSuDirectoryTree = 357
    frmSuEmail = 216
    frmSuEmailSelection = 278
    frmSuFileImport = 61
    frmSuLogin = 64
    frmSuMasterMenu = 62
    frmSuNewPassword = 78
    frmSuPurge = 393
    frmSuQueue = 320
    frmSuReportList = 287
    frmSuSetScreenPreferences = 63
    frmSuSystem = 129
    frmSuSystemLog = 217
    frmSuUserOptions = 79
    frmSuUserSecurity = 77
    frmSuWebLinkOptions = 358
    ''' <summary>
    ''' The Web members sit in the frmSu part of the listing but use their own codes: WebPo 221,
    ''' WebReq 222, WebLeave 223, WebCheckHistory 224 and WebCR 400.
    ''' </summary>
    WebCheckHistory = 224
    WebCR = 400
    WebLeave = 223
    WebPo = 221
    WebReq = 222

    ''' <summary>
    ''' A VB name cannot begin with a digit, hence the leading underscore. From 410 on, this block
    ''' is listed by name and its codes rise in step with the listing. Some numbers are skipped,
    ''' such as 419, 436 to 438 and 883 to 889, and the block ends at 1488.
    ''' </summary>
    _1099s = 410
    Account_Groups = 411
    AccountsPayableByCheckType = 412
    AccountsPayableByTransaction = 413
    AccountsPayableCheckSelect = 414
    AccountsPayableCheckStubPrint = 415
    AccountsPayableDistribution = 416
    AccountsPayableInvoiceSelect = 417
    AccountsPayableManageChecks = 418
    AccountsReceivable = 420
    AccountsReceivableEntry = 421
    AccountTransfer = 422
    ACHBankAccounts = 423
    ACHTransactions = 424
    AddNewAssets = 425
    Address = 426
    Adjust_Post_Entries = 427
    AdjustAsset = 428
    AdjustAssets = 429
    Adjustment_CashAccount = 430
    AdministrativeProjects = 431
    AEARetirement = 432
    AEARetirementEdit = 433
    AgencyLocations = 434
    AllocationTable = 435
    Apartment = 439
    ''' <summary>
    ''' Members here that repeat an earlier screen name without the frm prefix are new codes.
    ''' APAutoPayStubs is 440 against frmApAutoPayStubs at 311, and APBoardReportSetup is 441
    ''' against frmApBoardReportSetup at 137. Dropping a name's prefix changes which code it names.
    ''' </summary>
    APAutoPayStubs = 440
    APBoardReportSetup = 441
    APCancelReqs = 442
    APCheckingAccounts = 443
    APChecks = 444
    APCheckSetup = 445
    APCommentTypes = 446
    APCostCenters = 447
    APDirectDeposit = 448
    APDirectDepositBanks = 449
    APDirectDepositDebitRecords = 450
    APDirectDepositPrenote = 451
    APEmailPurchaseOrders = 452
    APEnter = 453
    APEnterAutomatic = 454
    APExpenseOutstandingPayables = 455
    APHold = 456
    ApImportW9s = 457
    APInquiry = 458
    ApInvoiceExpenseSelection = 460
    ApInvoiceSelection = 461
    APInvoicesVoid = 462
    APInvoiceTransfer = 463
    APLabelSetup = 464
    APPOClear = 465
    APPOInquiry = 466
    APPORenumber = 467
    APPostEntries = 468
    ApprovePayments = 469
    APPurchaseOrderFormat = 471
    APRenumberChecks = 472
    APReprintCheck = 473
    apreqt = 474
    APRequisitionApproval = 475
    APRequisitionEntry = 476
    APRequisitionInquiry = 477
    APRequisitionOptions = 478
    APRequisitionRenumber = 479
    APRequisitionStatus = 480
    APShipTo = 481
    APSystem = 482
    APVendorGroups = 483
    APVendors = 485
    APVoidChecks = 486
    APVoucherJacketSetup = 487
    ArchiveDetailEntry = 488
    AssetDisposal = 489
    AssetDisposalProcess = 490
    AssetFileMaintenance = 491
    AttachmentsAddNew = 492
    AttachmentsPurchaseOrder = 493
    AttachmentsUserOrDept = 494
    Attorney = 495
    AttributeCode = 496
    AuditTrail = 497
    AutoVoucherPayroll = 498
    Backup = 499
    BalanceVerificationBreakDownTable = 500
    BankReconcileSelect = 501
    BankReconciliation = 502
    BankReconciliationHeader = 503
    BankReconciliationMainFilter = 504
    ''' <summary>
    ''' Batch (505), BatchForm (509) and Batching (510) are three separate screen codes.
    ''' FormTypes.Batch, in a different enum, is 11.
    ''' </summary>
    Batch = 505
    BatchAddNewAssets = 506
    BatchAdjustAssets = 507
    BatchCode = 508
    BatchForm = 509
    Batching = 510
    BatchItemsElectronicFunds = 511
    Benefit = 512
    BenefitEnrollment = 513
    BenefitLevelsMaint = 514
    BenefitRate = 515
    BenefitRatesMaint = 516
    BlanketPurchaseOrders = 517
    BoardNames = 518
    BoardSummary = 519
    BoundarySelection = 520
    Budget_Batches = 521
    BudgetBatchHeader = 522
    BudgetEntry = 523
    BudgetEntrySummary = 524
    BudgetRoundUp = 525
    BudgetsByLines = 526
    BudgetsBySurvey = 527
    BudgetTransfer = 528
    Buildings = 529
    BuildingsMaint = 530
    BUSINESS = 531
    CalcTimes = 532
    Calculation = 533
    Calculations = 534
    Canadian = 535
    Cash_Receipts_Batches = 537
    CashiersReceiptsJournal = 538
    CashReceiptDetailEntry = 539
    CashReceipts = 540
    CashReceiptsHeader = 541
    CatchUpDepreciationGasb = 542
    CatchUpDepreciationProcess = 543
    ccapchartofaccount = 544
    CertificationListByEmployee = 545
    CertificationTypesMaint = 546
    ChartOfAccounts = 547
    ChartOfAccountTransactions = 548
    ''' <summary>
    ''' VB ignores letter case in names, so only the underscores and the extra s keep
    ''' Charts_Of_Accounts (549) apart from ChartOfAccounts (547). A new member spelled like an
    ''' existing one in another case would not compile.
    ''' </summary>
    Charts_Of_Accounts = 549
    Check = 550
    Check_File_Reconciliation = 551
    CheckDetailEntry = 552
    CheckDetailsEdit = 553
    CheckDetailsSearch = 554
    CheckDisbursement = 555
    CheckFileMaintenance = 556
    CheckImportForm = 557
    Checking_Accounts = 558
    ChecklistTasksMaint = 559
    CheckListTypesMaint = 560
    CheckPayment = 561
    CheckPrinting = 562
    CheckReconciliation = 563
    CheckReconciliation01 = 564
    CheckReissueRegister = 565
    ''' <summary>
    ''' Check (550) and Checks (566) are different codes here. In LookUpValues.CheckTypes, by
    ''' contrast, Checks is an alias that shares Check's value.
    ''' </summary>
    Checks = 566
    ChecksIssued = 567
    CheckVoiding = 568
    CheckVoidRegister = 569
    CheckWriting = 570
    cl_credit_credit_maint = 571
    cl_credit_maint = 572
    cl_sites = 573
    ClaimMaint = 574
    ClaimSetup = 575
    Classes = 576
    ClientContacts = 577
    ClientLocations = 578
    ClientMainLocations = 579
    ClientNotes = 580
    ClientSites = 581
    COAAccountsMaintenance = 582
    COACombine = 583
    COACombineAccounts = 584
    COACopy = 585
    COASearch = 586
    COAWindow = 587
    CodeDescriptions = 588
    CombineAccounts = 589
    CombineMaint = 590
    CompanyCashFlowCheckPrintOptions = 591
    CompanyCashFlowPayees = 592
    COMPASS_Amended_Working_Budget = 593
    COMPASS_Working_Budget = 594
    ConcurrentCheckDetailEntry = 595
    ConditionsMaintenance = 596
    Contact = 597
    ContractionRatesMaint = 598
    ContractOptions = 599
    ConvertIDs = 600
    ConvertMaint = 601
    CopyPayCodeWage = 602
    CornerStoneTPAR = 603
    CornerStoneTPAREdit = 604
    CourseIDMove = 605
    CourseMaint = 606
    CRAccount = 607
    CreateBatches = 608
    CreateReports = 609
    Customer = 610
    CustomerWeb = 611
    CustomFieldMaintenance = 612
    CustomWindows = 613
    CustomWindowsFields = 614
    Deduction = 615
    DeductionPercent = 616
    Deductions = 617
    DeliveryPayment = 618
    Departments = 619
    Deposit_Cash = 620
    Deposit_Long = 621
    DepreciateAssets = 622
    Depreciation = 623
    Depreciation1 = 624
    DepreciationProcess = 625
    Direct_Deposit_Banks = 626
    Direct_Deposit_Debit_Records = 627
    DirectDeposit = 628
    DirectDepositStubs = 629
    DisbursementsOpeningFundBalances = 630
    Disposal_Report = 631
    Disposals = 632
    DisposalTypes = 633
    DistributeAdjustments = 634
    Earnings = 635
    ''' <summary>
    ''' Most ED names pair a screen with an Edit screen on the next code, such as ED401a 638 with
    ''' ED401aEdit 639 and ED403 642 with ED403Edit 643. ED457 breaks the pattern: it is 644, ED457b
    ''' takes 645 and 646 goes to ED457bEdit, so ED457Edit is 647.
    ''' </summary>
    ED4015Yr = 636
    ED4015YrEdit = 637
    ED401a = 638
    ED401aEdit = 639
    ED401k = 640
    ED401kEdit = 641
    ED403 = 642
    ED403Edit = 643
    ED457 = 644
    ED457b = 645
    ED457bEdit = 646
    ED457Edit = 647
    ED4_1228_2 = 648
    ED4_1228_2Edit = 649
    EDtsp = 650
    EducationLevelMaint = 651
    EmailDirectDepositStubs = 652
    Employee = 653
    EmployeeBankDeposits = 654
    EmployeeBenefitCode = 655
    EmployeeBenefitsMaint = 656
    EmployeeCustomsMaint = 657
    EmployeeDeductionMaint = 658
    EmployeeDeductionsMaint = 659
    EmployeeDepartment = 660
    EmployeeEmailMaint = 661
    EmployeeExtraction = 662
    EmployeeHistory = 663
    EmployeeHistoryDetails = 664
    EmployeeLeavesMaint = 666
    EmployeeMaint = 667
    Employees = 668
    EmployeeSalarySchedulePaymentMethod = 669
    EmployeeSelect = 670
    EmployeeWagesHourly = 671
    EmployeeWagesSS = 672
    EmployerFields = 673
    EmployerHistory = 674
    EndorsementIDMove = 675
    EndorsementTypesMaint = 676
    Entity = 677
    Estimate = 678
    EvaluationRatingIDMove = 679
    EvaluationRatingTypesMaint = 680
    FaScannerProcess = 682
    FinanceBranchCodes = 683
    FinanceItemPrinting = 684
    FinanceTPAEmployer = 685
    Financials = 686
    FinancialsAP = 687
    FinancialsPR = 688
    FiscalYear = 689
    fixedassetinquiry = 690
    FixedAssetRegister = 691
    FixedAssetRegisterTransactions = 692
    FixedAssetsAdd = 693
    FixedAssetsConvert = 694
    FixedAssetsDispose = 695
    FixedAssetsEdit = 696
    FixedAssetsWriteOff = 697
    Flexible_Financials_Wizard = 698
    FormatMaint = 699
    FreeCheck = 700
    ''' <summary>
    ''' This run keeps the frm prefix but takes codes from 701 up, unrelated to the first block.
    ''' frmApInquiry there is 116, while frmApPurchaseOrderInquiry here is 746.
    ''' </summary>
    frmAccountPayableVouchers = 701
    frmAccountsPayableCash = 702
    frmAccountsPayableOrders = 703
    frmACHEnquiry = 704
    frmAddressGroup = 706
    frmAP = 707
    frmAP1099Print = 708
    frmAP1099PrintNEC = 709
    frmAPAccountDefaults = 710
    frmApAdjustInvoice = 711
    frmApAllStudentReimbursements = 712
    frmApAuthorization = 713
    frmApChartOfAccounts = 714
    frmApCheckList = 715
    frmApCheckProcessing = 716
    frmApCheckWriting = 717
    frmApClearOldChecks = 718
    frmApCoaCombine = 719
    frmApCoaDistribution = 720
    frmApComputer1099 = 721
    frmApCostCenterMaint = 722
    frmApHistoricalPo = 723
    frmApImportApBank = 724
    frmApImportARules = 725
    frmApImportCheckTemplate = 726
    frmApInvoiceApproval = 727
    frmAPInvoiceGroup = 728
    frmApInvoiceHold = 729
    frmApInvoiceImport = 730
    frmApInvoiceList = 731
    frmApInvoiceMaint = 732
    frmApInvoicePay = 733
    frmApInvoiceVoid = 734
    frmApMaint = 735
    frmApManualChecks = 736
    frmApNegotiationAuthorization = 737
    frmApNegotiationGeneration = 738
    frmApNegotiationList = 739
    frmAPOrderRecord = 740
    frmApPoDetailGridSearch = 741
    frmApPostEntries = 742
    frmApPrint1099s = 743
    frmApProject = 744
    frmApPurchaseOrderDetailMaint = 745
    frmApPurchaseOrderInquiry = 746
    frmApPurchaseOrderList = 747
    frmApPurchaseOrderMaint = 748
    frmApRebateInquiry = 749
    frmApRegister = 750
    frmApRenumberPurchaseOrders = 751
    frmAPRepayment = 752
    frmApRequisitionGrid = 753
    frmApRequisitionList = 754
    frmApScreenPreferences = 755
    frmAPSelectMatchLine = 756
    frmAPSummary = 757
    frmAPTripComparison = 758
    frmAPTrips = 759
    frmApVendorCombine = 760
    frmApVendorConversion = 761
    frmApVendorDetail = 762
    frmApVendorExport = 763
    frmApVendorGeneration = 764
    frmApVendorGroupGenerate = 765
    frmApVendorGroupMaint = 766
    frmApVendorGroupProcess = 767
    frmApVendorImport = 768
    frmApVendorInquiry = 769
    frmApVendorList = 770
    frmApVendorMaint = 771
    frmApVendorProcess = 772
    frmApVoidParameters = 773
    frmAPVouchers = 774
    frmAr_Invoice_Nom_MA = 775
    frmARLetters = 776
    frmArMaint = 777
    frmARNarratives = 778
    frmARPayment = 779
    frmARReceivable = 780
    frmARReceivableAdvance = 781
    frmARReport = 782
    frmAsProcess = 783
    frmAsProgress = 784
    frmBatcheReversals = 785
    frmBatches = 786
    frmBatchFixedAssets = 787
    frmCadenceReason = 788
    frmCardRateChanges = 789
    frmCardsL = 790
    frmCardsTL = 791
    frmCashControl = 792
    frmChargeback = 793
    frmCheckVoucher = 794
    frmComm = 795
    frmCommEnquiry = 796
    frmConference = 797
    frmConfide = 798
    frmConvert = 799
    frmCreateField = 801
    frmCrGrading = 802
    frmCritcardsList = 803
    frmCrStudentTestScores = 804
    frmcstcnt = 805
    frmDateChangeWarning = 806
    frmDBList = 807
    frmDeductions = 808
    frmDentalClaims = 809
    frmDentalMedicalSearch = 810
    frmDeptOrg = 811
    frmDisbursement = 812
    frmDisbursementContract = 813
    frmEmployeeMasterDependents = 814
    frmEmployeeMasterNoDependents = 815
    frmEmployees = 816
    frmEmployerTypes = 817
    frmEndorseDisbursement = 818
    frmEndorsePayment = 819
    frmExpenseControl = 820
    frmExpenses = 821
    frmExpensesContract = 822
    frmExtract = 823
    frmFaAccumulatedDepreciationType = 824
    ''' <summary>
    ''' frmFAAddAssets (825) and frmFANewAssets (838) are distinct from frmFaAssetsNew (68),
    ''' frmFaBatchAddNewAssets (1) and AddNewAssets (425). Five similar names give five codes.
    ''' </summary>
    frmFAAddAssets = 825
    frmFAAssets = 826
    frmFaAssetSearchGrid = 827
    frmFaBatchSearch = 828
    frmFACombineRooms = 829
    frmFAComponentAdmin = 830
    frmFADepreciation = 831
    frmFAGuidedVisibilityOfComponents = 832
    frmFaImportFileLayout = 833
    frmFaInventory = 834
    frmFaInventoryExport = 835
    frmFaMaintGroup = 836
    frmFAMonthEnd = 837
    frmFANewAssets = 838
    frmFAReverseJournal = 839
    frmFundInterest = 841
    frmGLBank = 842
    frmGlBudget = 843
    frmGlConstant = 844
    frmGLDescription = 845
    frmGLKeys = 846
    frmGLMaint = 847
    frmGlMonthEnd = 848
    frmGLSegmentCodes = 849
    frmGLSetupScreen = 850
    frmGlStateReports = 851
    frmGlStateReportsGASB = 852
    frmGrIncomExpenStateMaint = 853
    frmGroup = 854
    frmHealthReimburseMedicalExpense = 855
    frmHouse = 856
    frmHrCards = 857
    frmHrCardsEndorsement = 858
    frmHrCardsTE = 859
    frmHRCertificates = 860
    frmHrCertificateTypesTe = 861
    frmHRLES = 862
    frmHrPayHist = 863
    frmHRSick = 864
    frmHrVacation = 865
    frmImports = 866
    frmJournalEntry = 867
    frmLeaseView = 868
    frmLimitsCertificates = 869
    frmLimitsParameters = 870
    frmListHRDialog = 871
    frmLISTTERMS = 872
    frmLoans = 873
    frmLoansCollections = 874
    frmLoginDifferentUser = 875
    frmLookupEmployeePayeeGrid = 876
    frmLTDInfo = 877
    frmLTDMasterPlan = 878
    frmMainList = 879
    frmMedClaimsEnquiry = 880
    frmMedicalClaims = 881
    frmMedRxClaims = 882
    ''' <summary>
    ''' Codes jump here from 882 to 890; no name in this block uses 883 to 889.
    ''' </summary>
    frmMerchantFeePayments = 890
    frmMerchantFeeSet = 891
    frmMessage = 892
    frmNgEditBudget = 894
    frmNgProcessOffers = 895
    frmNgProcessOffersQuery = 896
    frmOrganizationMajor = 897
    frmPages = 898
    frmPagesD = 899
    frmPagesPartB = 900
    frmPagesPartD = 901
    frmParagraphs = 902
    frmPayBenefitBatch = 903
    frmPayCodes = 904
    frmPayroll = 905
    frmPayrollTaxSuppressionPCodes = 906
    frmPendingPayment = 907
    frmPositionAssignments = 908
    frmPost = 909
    frmPostCallBack = 910
    frmPostCallBackD = 911
    frmPostCallBackLetter = 912
    frmPostDisbursementIn = 913
    frmPostDisbursementOut = 914
    frmPosting = 915
    frmPostLookup = 916
    frmPpMusicMaint = 917
    frmPpStudentSoftware = 918
    ''' <summary>
    ''' frmPr403b1 to frmPr403b3 are 919 to 921, far from frmPr403b at 244. The numeral in the name
    ''' is not an offset from that code.
    ''' </summary>
    frmPr403b1 = 919
    frmPr403b2 = 920
    frmPr403b3 = 921
    frmPr403bAetna4b = 922
    frmPr403bAetnaCFAInstrument = 923
    frmPr403bAetnaINGBrochTrust = 924
    frmPr403bAetnaNYCHC = 925
    frmPr403bAetnaOneAmerica = 926
    frmPr403bAetnaSAU = 927
    frmPr403bALRCustom = 928
    frmPr403bCSW = 929
    frmPr403bINGLifePro = 930
    frmPr403bITTCT = 931
    frmPr403bMONY = 932
    frmPr403bReport = 933
    frmPr403bVOYA = 934
    ''' <summary>
    ''' frmPr941V2 (935) stands beside frmPr941 (360) and the year screens at 350, 385 and 405. The
    ''' V2 suffix does not derive its code from the base screen.
    ''' </summary>
    frmPr941V2 = 935
    frmPrAbsenceMaint = 936
    frmPrAPInterface = 937
    frmPrAPPayments = 938
    frmPrCheck = 939
    frmPrCheckPrinting = 940
    frmPrCheckRegisterReportOptions = 941
    frmPrCheckSequencing = 942
    frmPrControl = 943
    frmPrDepartments = 944
    frmPrDirectDepositEmail = 945
    frmPrEducationalIncome = 946
    frmPrEIS2Create = 947
    frmPrEISCreate = 948
    frmPrEmployeeEducationAttainment = 949
    frmPrEmployeeInquiry = 950
    frmPrEmployeeLicenseReportOptions = 951
    frmPrEmployeePayCodes = 952
    frmPrEmployeePayeeFreqMaint = 953
    frmPrEmployeePayeeMaint = 954
    frmPrEmployeePayeeNamesMaint = 955
    frmPrEmployeePayeeReloadMaint = 956
    frmPrEmployeePositionMaint = 957
    frmPrEmployees_PAY_Rights = 958
    frmPREmployeesE = 959
    frmPrEmployeeShift = 960
    frmPREmployeesMilEx = 961
    frmPrERCreate = 962
    frmPrERGenerate = 963
    frmPrERGenerateGrid = 964
    frmPrFederalReports = 965
    frmPrFunds = 966
    frmPrintAPList = 967
    frmPrLeaveAdjustments = 968
    frmPrMPLA = 969
    frmPrMPS = 970
    frmPrMultipleMaint = 971
    frmPrNACHARemittances = 972
    frmPrNACHARemittancesUPS = 973
    frmPrOCD_DeductionWorkCompGrid = 974
    frmPrOCD_EffectiveDatesMaint = 975
    frmPrOCD_TaxWorkCompGrid = 976
    frmPrOCDEmployeePayeeGrid = 977
    frmPrOCDEmployeePayeeMaint = 978
    frmPrOCDEREmployeeGridToolbar = 979
    frmPrOCDERUpdateGridToolbar = 980
    frmPrOCDGenerateToolbar = 981
    frmPrOCDMaint = 982
    frmPrOCDMessages = 983
    frmPrOCDPayrollEntryDisplayGrid = 984
    frmPrOCDPayrollEntryGenerateGrid = 985
    frmPrOCDPayrollEntryGrid = 986
    frmPrOCDPayrollEntryMaint = 987
    frmPrOCDPayrollEntryProcessGrid = 988
    frmPrOCDPayrollProcessToolbar = 989
    frmPrOCDPayrollRunReportGeneratingGrid = 990
    frmPrOCDPayrollRunReportOptions = 991
    frmPrOCDPayrollRunReportProcessGrid = 992
    frmPrOCDPayrollRunReportToolbar = 993
    frmPrOCDRemoveToolbar = 994
    frmPrOCDWorkCompDisplayGrid = 995
    frmProduction = 996
    frmProgramRevenue = 997
    frmPrPayCodeSetup = 998
    frmPrPayPeriodEntryMaint = 999
    frmPrPayPeriodMaint = 1000
    frmPrPayPeriods = 1001
    frmPrPayrollHistoryInquiry = 1002
    frmPrPayrollRegisterReportOptions = 1003
    frmPrPayrollRunReportOptions = 1004
    frmPrPayStubReportOptions = 1005
    frmPrProcess = 1006
    frmPrRateTableMaint = 1007
    frmPrRemoveThirdDigitOptions = 1008
    frmPrReports = 1009
    frmPrRpPrSummaryDetailed = 1010
    frmPrSchoolSelectMaint = 1011
    frmPrStaffDemoMaint = 1012
    frmPrStaffMaint = 1013
    frmPrStateReportsDesign = 1014
    frmPrStateReportsEis = 1015
    frmPrStateReportsIpers = 1016
    frmPrStateReportsKpers = 1017
    frmPrStateReportsSections = 1018
    frmPrStateReportsTaxes = 1019
    frmPrStateReportsTrs = 1020
    frmPrStateReportsUnemployment = 1021
    frmPrSubstitutes = 1022
    frmPrSubstituteTimecards = 1023
    frmPrTaxTableMaint = 1024
    frmPrTaxTableMaintBeta = 1025
    frmPrTimeCardBatchGrid = 1026
    frmPrTimecardEntry = 1027
    frmPrTimeCardGrid = 1028
    frmPrTimeCardMaint = 1029
    frmPrUpdateBatch = 1030
    frmPrW2V2 = 1031
    frmReceiptByCheckLines = 1032
    frmReports = 1034
    frmReportVariables = 1035
    frmRun_Report = 1036
    frmRxOnLine = 1037
    frmRxs = 1038
    frmSearch = 1039
    frmSelect = 1040
    frmSickLeaveBankD = 1041
    frmSickLeaveBankW = 1042
    frmStaff = 1043
    frmStateImports = 1044
    frmStateReportImporting = 1045
    frmStateReportImportingNew = 1046
    frmStateReportImportSetup = 1047
    frmStateReportImportSetupNew = 1048
    frmStateReports = 1049
    frmStoreProcedureDef = 1050
    frmStoreProcedureView = 1051
    frmSuAbout = 1052
    frmSuChangePassword = 1053
    frmSuDatabase = 1054
    frmSuEmailOptions = 1055
    frmSuLetterExport = 1056
    ''' <summary>
    ''' After frmSuLetterExport at 1056 the next code is 1059; no member uses 1057 or 1058.
    ''' </summary>
    frmSuNgStatus = 1059
    frmSuProcess = 1060
    frmSuProcessFind = 1061
    frmSuReportExport = 1062
    frmSuReportImport = 1063
    frmSuReportMaint = 1064
    frmSuRunReport = 1065
    frmSuUserTypeTasks = 1066
    frmSySavedReports = 1067
    frmSystemLevels = 1068
    frmTAReceipt = 1069
    frmTAReceiptByCheck = 1070
    frmTAReceipts = 1071
    frmTAReceiptsOnline = 1072
    frmTaxesPayment = 1073
    frmTireDetail = 1074
    frmTireList = 1075
    frmTripAuthorizationcTEP = 1076
    frmTUSBank = 1077
    frmUsrEdit = 1078
    frmUtLetterExportPrint = 1079
    frmUtLetterImportPrint = 1080
    frmVariables = 1081
    frmVendor = 1082
    frmVendorAddresses = 1083
    frmvlus = 1084
    frmVoidChecks = 1085
    frmWarrant = 1086
    frmWetTriannualWageOrTaxReport = 1087
    fryefin = 1088
    fryefinEdit = 1089
    FundAdd = 1090
    FundBankTransfer = 1091
    FundControlBalances = 1092
    Funds = 1093
    GAAPBatchSearch = 1094
    GAAPInquiry = 1095
    GAAPPostEntries = 1096
    GABalanceReclassification = 1097
    GEBLincoln = 1098
    GEBLincolnEdit = 1099
    General_Fund_Budgeting = 1100
    General_Fund_Budgeting_Auto = 1101
    GeneralJournal = 1102
    GeneralLedger = 1103
    GeneralLedgerAccountsCombine = 1104
    GeneralLedgerStateReports2 = 1105
    GeneralSalesTaxAuthorities = 1106
    GenerateInvoices = 1107
    GL_Note = 1108
    GLAccountSearch = 1109
    GLAR = 1110
    GLBalance = 1112
    GLBatchHeader = 1113
    GLBatchHeaderCOACopy = 1114
    GLBatchHeaderGAAPReversing = 1115
    GLBatchHeaderJournalEntries = 1116
    GlBeginningBalances = 1117
    GlBeginningBalancesBatch = 1118
    GLCheckReconciliation = 1119
    GLChecks = 1120
    GLCOA = 1121
    GLEBank = 1122
    GLEnterDetail = 1123
    GLFlexWizard = 1124
    GlGaapBeginningBalanceBatch = 1125
    GlGaapBeginningBalances = 1126
    GLInquiry = 1127
    GLJournalHeader = 1128
    GLJournalRecurring = 1129
    GLPostEntries = 1130
    GLPostMonthEnd = 1131
    GLReceiptSearch = 1132
    GlStartNewFiscalYear = 1133
    GLTransactionSearch = 1134
    gpBatchPayment = 1135
    gpDeletePackageRates = 1136
    gpMassChanges = 1137
    gpProcessEnrollments = 1138
    HR = 1139
    HR_Employee = 1140
    HR_Employer = 1141
    HR_Missionvision = 1142
    HR_Position = 1143
    HrBenefits = 1144
    HrBenefitTypes = 1145
    HrBuildings = 1146
    HrCertificateTypes = 1147
    HrCheckListInstances = 1148
    HrCheckLists = 1149
    HrCourseTypes = 1150
    HrCustomFields = 1151
    HrDepartments = 1152
    HrEEO5Report = 1153
    HrEmployee = 1154
    HrEmployees = 1155
    HrEmployerHistory = 1156
    HrEmployerMaintenance = 1157
    HrEndorsementTypes = 1158
    HrEvaluationRatings = 1159
    HrEvaluationTypes = 1160
    HrGradeLevels = 1161
    HRImportsManager = 1162
    HrNegotiationLanes = 1163
    HrPositions = 1164
    HrPositionTitles = 1165
    HrSchools = 1166
    HrSelect = 1167
    HrSickBankDeposits = 1168
    HrSickBanks = 1169
    HrSickBankWithdrawals = 1170
    HrSites = 1171
    HrSystem = 1172
    HrTraining = 1173
    HrTrainingEvents = 1174
    HumanResourceBatch = 1175
    HumanResourceHistory = 1176
    HumanResourceLeave = 1177
    HumanResourceRate = 1178
    HumanResources = 1179
    HumanResourceTransfer = 1180
    IA_AR = 1181
    IA_AR_SR = 1182
    IA_Budget_Summary = 1183
    IABudgetSummary = 1184
    ImportFAI = 1185
    ImportPenn = 1186
    ImportTimecards = 1188
    ImportTimecards2 = 1189
    IncrementMaint = 1190
    IndividualEntry = 1191
    InterfundTransfers = 1192
    Invoices = 1193
    InvoiceTransaction = 1194
    InvoiceTransactions = 1195
    JobType = 1196
    Journal = 1197
    JournalEntries = 1198
    JournalEntry = 1199
    JournalEntryDetailEntry = 1200
    JournalEntryImport = 1201
    Leave = 1202
    LeaveAdjustment = 1203
    LeaveBalances = 1204
    Leaves = 1205
    LibertyGeneral = 1206
    LibertyGeneralEdit = 1207
    LibertyGeneralUS = 1208
    LibertyGeneralUSEdit = 1209
    Loan = 1210
    LocationFixedEntry = 1211
    LocationTimeSheet = 1212
    LockboxExport = 1213
    LockboxFilter = 1214
    Login = 1215
    Maintenance = 1216
    Maintenance1 = 1217
    Maintenance1099LocalGovernmentAuthorities = 1218
    MaintenanceAccountsPayableInvoices = 1219
    MaintenanceAccountsPayableSAccountUpdate = 1220
    MaintenanceAccountsPayableSAccountUpdate2 = 1221
    MaintenanceAccountsPayableSApplyCredit = 1222
    MaintenanceAccountsPayableSBorrowingsAutoPayments = 1223
    MaintenanceAccountsPayableSChargesChargeSelection = 1224
    MaintenanceAccountsPayableSCheckValidation = 1225
    MaintenanceSystemUsers = 1226
    MaintenanceSystemUsersApprovalList = 1227
    Mandate = 1228
    Manual_Journal_Batches = 1229
    ManualChecks = 1231
    MdiArSelect = 1232
    MdiPjTemplateItem = 1233
    MdiPoPurchaseOrder = 1234
    ME_G32N = 1235
    ME_G36 = 1236
    ME_H1 = 1237
    ME_H26_4 = 1238
    Memorize = 1239
    MenuTemplate = 1240
    MergeAP = 1241
    MO_AR = 1242
    MO_SDAC = 1243
    MoveAssets = 1244
    MultiFiscalYear = 1245
    MultiProjectsAdds = 1246
    NextGenBranches = 1247
    NextGenDepartments = 1248
    ngCopyPackage = 1249
    ngCreatePackage = 1250
    ngGUsers = 1251
    ngPackage = 1252
    NominatingLetter = 1253
    OpeningGAAPBalancePass2 = 1254
    OpenItems = 1255
    OracleChecks = 1256
    OrderEntry = 1257
    Owners = 1258
    Package = 1259
    Payables = 1260
    PayCode = 1261
    PayCodeCreateWagesMaint = 1262
    PayCodeEntry = 1263
    Payee = 1264
    Payees = 1265
    PayPeriodDirect = 1266
    PayPeriodEntries = 1267
    Payroll = 1268
    Payroll_Employees = 1269
    PayrollBatchHeader = 1270
    PayrollChecks = 1271
    PayrollCurrentTables = 1272
    PayrollDeductions = 1273
    PayrollDeductionTaxAdjustment = 1274
    PayrollEntry = 1275
    PayrollImport = 1276
    PayrollOtherTables = 1277
    PayrollPayrateSetupAdd = 1278
    PayrollSetup = 1279
    Person = 1280
    Positions = 1281
    PositionTitleIDMove = 1282
    PositionTitleList = 1283
    PositionTypeMaint = 1284
    PostEntries = 1285
    Pr_Pr_Run_Process_bit = 1286
    prCustFieldEdit = 1288
    prCustFields = 1289
    PrDeductionCrossRef = 1290
    PrEmployeeBeginningBalances = 1292
    PrEmployees = 1293
    PrEmplSorts = 1294
    PRInquiry = 1295
    PrintChecks = 1296
    prl_break_at_t_o_clock_maint = 1297
    prl_hrs_rows_ref_maint = 1298
    prl_hrs_sch_d_maint = 1299
    prl_shift_chg_info_maint = 1300
    ProcessRoom = 1301
    ProcessWebLink = 1302
    ProductionGroup = 1303
    ProjectActivity = 1304
    ProjectPartSetup = 1305
    Projects = 1306
    ProjectSummary = 1307
    ProjectType = 1308
    ProjPrevious = 1309
    ''' <summary>
    ''' The brackets escape the keyword Property. Written as Forms.Property, the member needs none.
    ''' </summary>
    [Property] = 1310
    PrUpdateContractPayments = 1311
    PurchaseOrder = 1312
    PurchaseOrders = 1313
    Purge = 1314
    R403AltCare = 1315
    R403AltCareEdit = 1316
    Receipt = 1317
    Received_Froms = 1318
    ReceivedFrom = 1319
    Reconcile = 1320
    RecordDisposals = 1321
    RecurringLedger = 1322
    RecurringPayables = 1323
    References = 1324
    Refunds = 1325
    Registers = 1326
    Renumber_Checks = 1327
    ReplacementCostProcess = 1328
    Report = 1329
    ReportCategories = 1330
    ReportCategoryHeader = 1331
    ReportColumn = 1332
    ReportFirst = 1333
    ReportHeaderMain = 1334
    ReportLast = 1335
    ReportSelectionPayrollData = 1337
    ReportSequences = 1338
    Reprint_Check = 1339
    Requisitions = 1340
    RestampMaint = 1341
    restricted401428Liberty = 1342
    restricted401428LibertyEdit = 1343
    RoomIDMove = 1344
    Rooms = 1345
    RoomsMaint = 1346
    RunReportDialog = 1347
    ''' <summary>
    ''' The codes jump here from 1347 to 1351. Among the rw names that follow, 1352, 1354 and 1355
    ''' are also skipped.
    ''' </summary>
    RwFormulas = 1351
    rwReportCategories = 1353
    rwReportRadios = 1356
    rwReportScheduling = 1357
    rwReportSections = 1358
    rwReportSelections = 1359
    rwRunParameters = 1360
    rwSubReports = 1361
    RwSystemFieldFormulas = 1362
    RwSystemFields = 1363
    rwVariableSorts = 1364
    RwViewGroups = 1365
    Sales = 1367
    SasInteractive = 1368
    ScAbsenceAddEdit = 1369
    SchoolIDMove = 1370
    SchoolMaint = 1371
    SchoolTypeMaint = 1372
    SD_Amended_Detail = 1373
    SD_Amended_Uniform_Budget_Report = 1374
    SD_Final_Detail = 1375
    SD_Final_Uniform_Budget_Report = 1376
    SearchEngine = 1377
    SearchForm = 1378
    SearchScreen = 1379
    SearchSelect = 1380
    SelectEditTransaction = 1381
    SelectGeneralLedgerTransaction = 1382
    SelectInvoicesToPay = 1383
    SelectJournalEntryTransaction = 1384
    SelectSubProject = 1385
    SelfInsuredGeneral = 1386
    SelfInsuredGeneralEdit = 1387
    SetScreenPreferencesMaint = 1388
    SetupFundChartOfAccounts = 1389
    ShipToAddress = 1390
    SimpleMedClaims = 1391
    SimpleRxClaims = 1392
    SimpleRxView = 1393
    Sites = 1394
    Specifications = 1395
    StaffAddress = 1396
    StartNewFiscalYear = 1397
    State_Report_Wyoming_Parrascope = 1398
    StateReportRevenueTiles = 1399
    StateReportsDE = 1400
    StateReportsIACodes = 1401
    StateReportsKS = 1402
    StateReportsMOCredits = 1403
    StateReportsMT = 1404
    StateReportsNC = 1405
    StateReportsSC = 1406
    StateReportsTXGroup = 1407
    StateReportsWAGroup = 1408
    StateReportsWYDeductions = 1409
    StubInvoice = 1410
    SuAskType = 1411
    SubClasses = 1412
    ''' <summary>
    ''' SuPurge (1414), Purge (1314) and frmSuPurge (393) are three names with three codes. After
    ''' SuPurge the list skips 1415 to 1417 before System_File at 1418.
    ''' </summary>
    SuPurge = 1414
    System_File = 1418
    SystemDesign = 1419
    SystemFile = 1420
    SystemSetup = 1421
    TaskMaint = 1422
    TaxesCalculateSalesTaxes = 1423
    TaxesChangePrices = 1424
    TaxesChangePurchases = 1425
    TaxesChangeSales = 1426
    TaxesTaxCodeRecallAllGroups = 1427
    TaxFormOptions = 1428
    TaxFormOptionsUser1099 = 1429
    TaxOptionsTaxForms = 1430
    TaxTablePercent = 1431
    TerminationReasonsMaint = 1432
    TimeCard = 1433
    TimecardCurrent = 1434
    TimeCardDailyDetailMaint = 1435
    TimecardHistory = 1436
    TimecardRequest = 1437
    TimecardRequestEdit = 1438
    TimecardSchedule = 1439
    TimeCardsMaint = 1440
    TimeSheetsMaint = 1441
    tptActiveBrokers = 1442
    TrainingIDMove = 1443
    TrainingMaint = 1444
    TrainingParticipantMaint = 1445
    TrainingTypesMaint = 1446
    TransactionTransferMaint = 1447
    UnitStepLane = 1448
    UnitStepLaneStatus = 1449
    UnitStepLaneStatusPayCodes = 1450
    UpdateChecks = 1451
    UploadV4 = 1452
    UserDefinedReportCategories = 1453
    usrRWSystemfields = 1454
    Utilities = 1455
    VariantComboDA = 1456
    VariantComboDAEdit = 1457
    VariantCompensation = 1458
    VariantCompensationEdit = 1459
    Vendor1099s = 1460
    VendorCompanies = 1461
    VendorPortal = 1462
    VendorProfitTypes = 1463
    Vendors = 1464
    VendorsScreen = 1465
    ViewRoomInventory = 1466
    Void_Checks = 1467
    VoidChecks = 1468
    VoidReissueChecks = 1469
    VoucherEntry = 1470
    W2_2011 = 1471
    W3cWizard = 1472
    W3Wizard = 1473
    W4Wizard = 1474
    wcc_billing_code_maint = 1475
    wcc_billing_code_state_maint = 1476
    wcc_billing_line_maint = 1477
    wcc_ded_maint = 1478
    wcc_deduction_history_recalculate_maint = 1479
    wcc_def_desc_maint = 1480
    wcc_final_billing_cutoff_maint = 1481
    wcc_mod_maint = 1482
    WebLink = 1483
    WorkCenter = 1484
    WorkflowForm = 1485
    wps_employers_name_maint = 1487
    ''' <summary>
    ''' At 1488 this is the last and highest Forms code. 1489 lies above every number used here, so
    ''' a screen appended at the end of this run would take it.
    ''' </summary>
    wps_submission_maint = 1488
  End Enum

#End Region

#Region " Look Up Values "

  ''' <summary>
  ''' Every enum nested here except StubPrintPreferences, SummaryFunctions and SystemFieldGroups has
  ''' a member equal to 0: _none, or None in AdjustmentAction. A default value therefore reads as a
  ''' name rather than a bare number. Codes are kept per list, and the same integer appears in
  ''' several lists with unrelated meanings; 881, for example, is both DepreciationTypes.N and
  ''' FileTypes.Other.
  ''' </summary>
  Public Structure LookUpValues

    ''' <summary>
    ''' A VB structure must declare at least one instance field or it does not compile, and x meets
    ''' that rule. The nested enums are reached through the type name, as
    ''' SU.LookUpValues.CheckTypes, and need no instance.
    ''' </summary>
    Private x As Boolean

    ''' <summary>
    ''' The codes run from 761 to 772, each once, but Pri (761) is listed after PO (762). Payee here
    ''' is 769, while the PayeeTypes codes lie between 791 and 801, so the two lists cannot stand in
    ''' for each other.
    ''' </summary>
    Public Enum AddressTypes
      _none
      PO = 762
      Pri = 761
      Tax = 763
      Business = 764
      EmployeeAddress = 765
      Home = 766
      Location = 767
      Main = 768
      Payee = 769
      Primary = 770
      rfwr = 771
      Vendor = 772
    End Enum

    ''' <summary>
    ''' The values are not in name order: PrntFullAcctNbr is 15701 and DontPrint is 15703. A
    ''' member's value comes only from its explicit number, never from its position.
    ''' </summary>
    Public Enum BankAccountOnDirDepStubss
      _none
      DontPrint = 15703
      PrntBnkNoAcctNmbr = 15704
      PrntFullAcctNbr = 15701
      PrntLst4Dgts = 15702
      ''' <summary>
      ''' Full (15709) and BankAccountOnDirDepStubs_Full (15705) are separate codes, as are Mask
      ''' (15710) and BankAccountOnDirDepStubs_Masked (15706). A test for one of these does not
      ''' match its partner.
      ''' </summary>
      BankAccountOnDirDepStubs_Full = 15705
      BankAccountOnDirDepStubs_Masked = 15706
      BankAccountOnDirDepStubs_None = 15707
      BankAccountOnDirDepStubs_SpecialDD = 15708
      Full = 15709
      Mask = 15710
      ' Some callers write None for _none; it is the same value.
      None = _none
    End Enum

    ''' <summary>
    ''' Unknwn is the stored code 582 and is distinct from _none, which is 0. A batch whose type was
    ''' never set is _none, not Unknwn.
    ''' </summary>
    Public Enum BatchTypes
      _none

      ''' <summary>
      ''' The abbreviated members hold every code from 561 to 589 once, in no numeric order. The
      ''' spelled-out members after the blank line run from 590 to 688 in listing order. Together
      ''' they use each number from 561 to 688 once, so the first free code above them is 689.
      ''' </summary>
      AccntsPyblChck = 565
      AddNwAsst = 570
      AdjstAsst = 571
      AsstDspsl = 572
      Bdgt = 561
      BgnnngBlnc = 583
      ''' <summary>
      ''' Chck (584), Check (620) and Checks (622) are three separate batch type codes, and so are
      ''' Dprctn (573) and Depreciation (626). A match on one of them leaves the others out.
      ''' </summary>
      Chck = 584
      CshRcpts = 562
      CtchUpDprctn = 585
      DdctnAdjstmnt = 576
      Dprctn = 573
      EmplyAbsnc = 575
      ExpnsOtstndngPybl = 566
      Form1099MISC = 586
      Form941 = 587
      FormW2 = 588
      Invc = 567
      LvAdjstmnt = 581
      MnlJrnl = 563
      PrchsOrdr = 568
      PyPrdEntry = 577
      PyrllClcltn = 578
      Rcncl = 564
      RoomInv = 589
      RplcmntCst = 574
      Sbsttt = 579
      SlctToPy = 569
      TmCrd = 580
      Unknwn = 582

      AccountingJournal = 590
      AccountsPayable = 591
      AccountsPayableChecks = 592
      AccountsPayableInvoiceBatch = 593
      AccountsPayableType = 594
      AddNew = 595
      AddNewAssets = 596
      AdHoc = 597
      Adjust = 598
      AdjustAssets = 599
      ap = 600
      ap1099s = 601
      ApCheck = 602
      ApExpBatch = 603
      ApInvoice = 604
      ApInvoices = 605
      ApSelectForPayment = 606
      ApUnPostedChecks = 607
      AssetAutoAdjust = 608
      AssetDepreciation = 609
      AssetDisposal = 610
      Auto_Journal_Entries = 611
      BeginningBalance = 612
      BT_Direct_Deposit_File = 613
      Budget = 614
      Budget_Change_Report_for_Updates = 615
      Budget_Copy_Prior_Year = 616
      BudgetCalculation = 617
      CashReceipt = 618
      CashReceipts = 619
      Check = 620
      CheckReconciliation = 621
      Checks = 622
      Cleared = 623
      DEDUCTION_ADJUSTMENTS = 624
      DeductionTaxAdjustment = 625
      Depreciation = 626
      DirectDeposit = 627
      Disbursement = 628
      ECP = 629
      Expense = 630
      Expense_Contracts = 631
      Expense_Report = 632
      FaAssetAdditions = 633
      FaDepreciation = 634
      FaProcessReplacementCost = 635
      FaValuation = 636
      FinancialsRAB = 637
      FixedAssets = 638
      FixedAssets_UsersRooms = 639
      GaapBeginningBalances = 640
      GL = 641
      GL_CRBatch = 642
      GL_Reconciliation = 643
      GlBeginningBalances = 644
      GLBudgetBatch = 645
      Historical = 646
      ''' <summary>
      ''' The brackets escape the keyword In, so BatchTypes.IN is written without them. Its code,
      ''' 647, is unrelated to Modules.IN at 595.
      ''' </summary>
      [IN] = 647
      InvoicesImport = 648
      liReplacementCostBatchType = 649
      ManualJournals = 650
      Memo = 651
      MM = 652
      NewBatch = 653
      NoMajorTransactions = 654
      NotUsed = 655
      Pay_Off_Contracts = 656
      PaymentsPayroll = 657
      PayPeriodEntries = 658
      PayPeriodEntriesBatch = 659
      PayProcessCalculation = 660
      Payroll = 661
      Post_Only = 662
      ProcessCatchupDepreciation = 663
      ProcessDepreciation = 664
      Processing = 665
      ProcessTemplate = 666
      PrPayPeriodEntry = 667
      PurchaseOrder = 668
      PurchaseOrders = 669
      PurchOrd = 670
      PyPrdEntryAbs = 671
      Receiving = 672
      Recurring_Journal_Entries = 673
      Revenue_Report = 674
      ReverseGAAP = 675
      Reversing_GAAP = 676
      ''' <summary>
      ''' ROOM_INVENTORY (677), RoomInventory (678) and RoomInv (589) differ by underscores and
      ''' letters, not only by case, which is why VB accepts all three. Each is a code of its own.
      ''' </summary>
      ROOM_INVENTORY = 677
      RoomInventory = 678
      RoomInventoryImport = 679
      RoomInventoryRev = 680
      Select1099s = 681
      SelectInvoicesToPay = 682
      SortCheckBatches = 683
      TimeCards = 684
      Transaction = 685
      Transfer = 686
      W2_Forms_2011 = 687
      ZZPayrollBatch = 688
      ' Some callers write None for _none; it is the same value.
      None = _none
    End Enum

    ''' <summary>
    ''' The six abbreviated layouts hold 841 to 846, and the spelled-out ones continue from 847 to
    ''' 851. The abbreviated six are listed by name, so Stb (841) comes after ChckStbStb (846).
    ''' </summary>
    Public Enum CheckLayouts
      _none
      ChckStb = 843
      ChckStbStb = 846
      Stb = 841
      StbChck = 842
      StbChckStb = 845
      StbStbChck = 844
      Hybrid = 847
      Ipac = 848
      Laser = 849
      Preprinted = 850
      WritingSoftware = 851
    End Enum

    ''' <summary>
    ''' Members with the same name in different enums carry different codes. CheckTypes.Check is 781
    ''' but DistributionMethods.Check is 16101, and PayCodeTypes.ADD is 1061 while
    ''' DeductionTypes.ADD is 1022. Converting one enum to another through its integer value gives a
    ''' number the target does not define.
    ''' </summary>
    Public Enum CheckTypes
      ''' <summary>
      ''' Codes 781 to 803 are used once each, and Autopays and Checks are aliases of existing
      ''' values. NotSet is the stored code 795, not the default: a variable never assigned holds 0
      ''' and compares unequal to NotSet.
      ''' </summary>
      _none
      AutoPay = 784
      Check = 781
      DirDep = 782
      Zero = 783
      AutomaticPayment = 785
      Bank = 786
      CreditCard = 787
      Direct_Deposit_Prenotes = 788
      DirectDeposit = 789
      DirectDepositStubs = 790
      Disbursment = 791
      ManualCheck = 792
      NoCheck = 793
      NotPrepaidCredit = 794
      NotSet = 795
      Payee = 796
      PettyCash = 797
      PrepaidCredit = 798
      RegularChecks = 799
      Vcr = 800
      Voucher = 801
      Wire_Transfer = 802
      ZeroBalanceAccount = 803
      ' Names callers use for AutoPay and Check.
      Autopays = AutoPay
      ''' <summary>
      ''' Checks and Check share 781, so ToString or Enum.GetName on that value may return either
      ''' name, and .NET does not say which. Compare the values, not their names.
      ''' </summary>
      Checks = Check
    End Enum

    ''' <summary>
    ''' Codes 501 to 504. They do not overlap FundChartOfAccountTypes, which starts at 511, so
    ''' ApChkAcct (501) and ApCashAcct (511) never share a number.
    ''' </summary>
    Public Enum CheckingAccountFundTypes
      _none
      ApChkAcct = 501
      PrChkAcct = 502
      AccountsPayable = 503
      Negative = 504
    End Enum

    ''' <summary>
    ''' Six codes, 961 to 966, each used once. The members are listed by name, so ActvStts (966)
    ''' comes second.
    ''' </summary>
    Public Enum CombineErrors
      _none
      AccntTyps = 961
      ActvStts = 966
      AtmtcAccnts = 962
      Fnds = 963
      SmAccnt = 965
      YrlyPstAccnts = 964
    End Enum

    ''' <summary>
    ''' The first eight members take codes between 14701 and 14709 but skip 14706. The members after
    ''' them run on from 14710 to 14742 in listing order.
    ''' </summary>
    Public Enum CustomFields
      _none
      AssetRef = 14705
      AssetText = 14701
      EmplDate = 14704
      EmplDec = 14709
      EmplRef = 14708
      EmplSorts = 14707
      EmplText = 14703
      VendorText = 14702
      AssetCustomReferenceFields = 14710
      AssetCustomTextFields = 14711
      Checkbox = 14712
      CommentTypes = 14713
      CustomField1 = 14714
      CustomFieldLookup = 14715
      CustomFields1Value = 14716
      CustomFields5Value = 14717
      DateField = 14718
      Employee = 14719
      EmployeeCustomFields = 14720
      FederalState = 14721
      FixedAsset = 14722
      Ledger = 14723
      Locality_1_State = 14724
      Locality_Local_State = 14725
      Locality_ST_State = 14726
      Locality_State = 14727
      NoteCode = 14728
      NoteCurrency = 14729
      NoteDate = 14730
      NoteTextBox = 14731
      Numeric = 14732
      NumericField = 14733
      PayrollEmployee = 14734
      Personnel = 14735
      PromissoryLetterSortGroup = 14736
      prSortError = 14737
      Reference = 14738
      Referenced = 14739
      ReferencedField = 14740
      Text = 14741
      TextField = 14742
    End Enum

    ''' <summary>
    ''' HireDate, ProbationDate and TerminationDate are 1151 to 1153. The list number DateType is
    ''' 146, yet these codes do not start at 14601.
    ''' </summary>
    Public Enum DateTypes
      _none
      HireDate = 1151
      ProbationDate = 1152
      TerminationDate = 1153
    End Enum

    ''' <summary>
    ''' EveryPayPeriod is 15401, Week1 to Week5 run from 15402 to 15406, and Weekly is 15407. Weekly
    ''' is a code of its own, not a synonym for any WeekN.
    ''' </summary>
    Public Enum DeductionFrequencys
      _none
      EveryPayPeriod = 15401
      Week1 = 15402
      Week2 = 15403
      Week3 = 15404
      Week4 = 15405
      Week5 = 15406
      Weekly = 15407
    End Enum

    ''' <summary>
    ''' Employee (15301), Employer (15302) and Both (15303) hold the first codes, and the rest
    ''' continue to 15315. DaySchedule (15305) and DaySheduled (15306) differ by one letter and are
    ''' two codes, so a lookup by name must match the exact spelling.
    ''' </summary>
    Public Enum DeductionShares
      _none
      Both = 15303
      Employee = 15301
      Employer = 15302
      AfterTax = 15304
      DaySchedule = 15305
      DaySheduled = 15306
      EmployeeDeduction = 15307
      EmployeePayPeriods = 15308
      EmployeePP = 15309
      EmployerAndEeContribution = 15310
      EmployerContribution = 15311
      EmployerPayPeriods = 15312
      EmployerPP = 15313
      PreTax = 15314
      ScheduledRates = 15315
    End Enum

    ''' <summary>
    ''' The five action letters take 15801 to 15805, with N lowest and Q highest. They are listed
    ''' alphabetically, so listing order and code order differ.
    ''' </summary>
    Public Enum DeductionTaxAdjustmentActions
      _none
      A = 15802
      D = 15803
      N = 15801
      Q = 15805
      R = 15804
      ' None is the N action code: the import validation sets it on an empty pair and tells it
      ' apart from an unset code (0).
      None = N
    End Enum

    ''' <summary>
    ''' DED 1021, ADD 1022, PIK 1023, IBAD 1024 and PERCENTOFNET 1025 come first, and the rest run
    ''' to 1034. PERCENTOFNET here is 1025, while RateTypes.PercentOfNet, the same name to VB, is
    ''' 1046.
    ''' </summary>
    Public Enum DeductionTypes
      _none
      ADD = 1022
      DED = 1021
      IBAD = 1024
      PERCENTOFNET = 1025
      PIK = 1023
      Bonus = 1026
      Flex = 1027
      FliBenefit = 1028
      HSA = 1029
      Insurance = 1030
      Other = 1031
      SUTA = 1032
      TimeDeduction = 1033
      WorkersComp = 1034
    End Enum

    ''' <summary>
    ''' N is 881 and SL is 882. FileTypes.Other is also 881 and FirstYearDepreciationTypes.N is 891,
    ''' so a stored 881 has meaning only together with the list it came from.
    ''' </summary>
    Public Enum DepreciationTypes
      _none
      N = 881
      SL = 882
    End Enum

    ''' <summary>
    ''' Balance 16001, Fixed 16002, Percent 16003. FileTypes.Fixed (873) and RateTypes.Fixed (1044)
    ''' share the name but not the code.
    ''' </summary>
    Public Enum DirectDepositTypes
      _none
      Balance = 16001
      Fixed = 16002
      Percent = 16003
    End Enum

    Public Enum DistributionMethods
      _none
      Check = 16101
      DirectDeposit = 16102
    End Enum

    ''' <summary>
    ''' Prsnl 1001, Bsnss 1002, Othr 1004 and UserEmail 1005; no member here uses 1003.
    ''' </summary>
    Public Enum EmailAddressTypes
      _none
      Bsnss = 1002
      Othr = 1004
      Prsnl = 1001
      UserEmail = 1005
    End Enum

    ''' <summary>
    ''' Hired (16501), Terminated (16502), Deceased (16503), Retired (16504), Leave (16505) and
    ''' Disabled (16506) are listed by name. Current, Monthly and PayRoll continue from 16507 to
    ''' 16509.
    ''' </summary>
    Public Enum EmployeeStatuss
      _none
      Deceased = 16503
      Disabled = 16506
      Hired = 16501
      Leave = 16505
      Retired = 16504
      Terminated = 16502
      Current = 16507
      Monthly = 16508
      PayRoll = 16509
    End Enum

    ''' <summary>
    ''' The abbreviated members are 811 to 815 and the spelled-out ones 816 to 823. BgnnngYr (811)
    ''' and BeginningBalance (817) are different codes, as are Bdgt (814) and BudgetEntries (818).
    ''' </summary>
    Public Enum EntryTypes
      _none
      Bdgt = 814
      BgnnngYr = 811
      Mnthly = 813
      Rglr = 815
      Yrly = 812
      BatchTransaction = 816
      BeginningBalance = 817
      BudgetEntries = 818
      CashReceipt = 819
      Check = 820
      DataRowEntry = 821
      GaapBeginningBalance = 822
      MJ = 823
    End Enum

    Public Enum FederalIDTypes
      _none

      ''' <summary>
      ''' SSN 801, EIN 802, ITIN 803 and ATIN 804 form the first group. EmployeeIdentificationNumber
      ''' (805) and FEDERALTAXPAYERIDNUMBER (806) are further codes, not aliases of EIN. In their
      ''' own lists, 801 is also CheckTypes.Voucher and PayeeTypes.Vendor.
      ''' </summary>
      ATIN = 804
      EIN = 802
      ITIN = 803
      SSN = 801

      EmployeeIdentificationNumber = 805
      FEDERALTAXPAYERIDNUMBER = 806
    End Enum

    ''' <summary>
    ''' Codes 871 to 884, each used once. Comma (872) and CommaDelimited (877) are separate codes,
    ''' as are Tab (874) and TabDelimited (884), and Spread (875) and Spreadsheet (883).
    ''' </summary>
    Public Enum FileTypes
      _none
      ASCII = 871
      Comma = 872
      Fixed = 873
      Spread = 875
      Tab = 874
      Access = 876
      CommaDelimited = 877
      Delimited = 878
      Excel = 879
      Flat = 880
      Other = 881
      Positional = 882
      Spreadsheet = 883
      TabDelimited = 884
    End Enum

    ''' <summary>
    ''' N 891, HY 892, AM 893 and FY 894, then NotSet 895 and StandardDepreciation 896. NotSet is a
    ''' stored code, not the unset value 0.
    ''' </summary>
    Public Enum FirstYearDepreciationTypes
      _none
      AM = 893
      FY = 894
      HY = 892
      N = 891
      NotSet = 895
      StandardDepreciation = 896
    End Enum

    ''' <summary>
    ''' Codes 911 to 918, each used once. Dprctn here is 911, while
    ''' FixedAssetTransactionTypes.Dprctn is 931 and BatchTypes.Dprctn is 573.
    ''' </summary>
    Public Enum FixedAssetAccountTypes
      _none
      Dprctn = 911
      Expns = 912
      Invntry = 913
      AccumulatedAmortization = 914
      AccumulatedDepreciation = 915
      Asset = 916
      FeDepreciationExpense = 917
      FeReserveforDepreciation = 918
    End Enum

    ''' <summary>
    ''' Codes 921 to 931. Crdt (921) and CR (928) are separate codes, as are Dbt (922) and DR (929).
    ''' LedgerItem's 931 is also FixedAssetTransactionTypes.Dprctn, so the number alone does not say
    ''' which list it belongs to.
    ''' </summary>
    Public Enum FixedAssetRecordTypes
      _none
      Crdt = 921
      Dbt = 922
      Expns = 923
      NA = 924
      AffectedItem = 925
      BatchAdjustments = 926
      BatchReplacementCost = 927
      CR = 928
      DR = 929
      FixedAsset = 930
      LedgerItem = 931
    End Enum

    ''' <summary>
    ''' Dprctn 931, Dspsl 932 and RplcmntCst 933, then BatchFixedAsset, Register and TRANS at 934 to
    ''' 936.
    ''' </summary>
    Public Enum FixedAssetTransactionTypes
      _none
      Dprctn = 931
      Dspsl = 932
      RplcmntCst = 933
      BatchFixedAsset = 934
      Register = 935
      TRANS = 936
    End Enum

    ''' <summary>
    ''' The abbreviated members take 511 to 522, from ApCashAcct (lowest) to FundBalance (highest),
    ''' and the last three take 523 to 525. FundBalance (522) and FundBalanceAccount (525) are
    ''' distinct codes.
    ''' </summary>
    Public Enum FundChartOfAccountTypes
      _none
      AP = 520
      ApCashAcct = 511
      BudgExp = 515
      BudgFB = 516
      BudgRev = 514
      FundBalance = 522
      GlCashAcct = 513
      LessExp = 518
      LessPO = 519
      LessRev = 517
      PO = 521
      PrCashAcct = 512
      Appropriated = 523
      Fund = 524
      FundBalanceAccount = 525
    End Enum

    ''' <summary>
    ''' GJ is 541 and PY is 560. Between them no member uses 542, 548 to 550, 553, 555, 557 or 559.
    ''' NoJournalCode is the stored code 558, not 0, so an entry whose code was never set reads as
    ''' _none, not as NoJournalCode.
    ''' </summary>
    Public Enum JournalCodes
      _none
      BE = 551
      CD = 547
      CR = 544
      FA = 552
      GJ = 541
      PJ = 546
      PR = 545
      SJ = 543
      Cash = 554
      EmployeeLeaveAdjustment = 556
      NoJournalCode = 558
      PY = 560
    End Enum

    ''' <summary>
    ''' These values number the lookup lists themselves, separately from the member codes in the
    ''' enums above. In many lists a member code is the list number times 100 plus a position:
    ''' TaxType is 152 and TaxTypes.FIT is 15201, DeductionShare is 153 and Employee is 15301. Other
    ''' lists differ: CheckLayout is 117 yet its codes run 841 to 846. So a code cannot be computed
    ''' from its list number.
    ''' </summary>
    Public Enum LookUpListDescriptions
      _none

      AccountChangeType = 128
      AddressType = 109

      BankAccountOnDirDepStubs = 157
      BatchType = 105
      BenefitLevelType = 24

      CalculationOption = 118
      CheckingAccountFundType = 101
      CheckLayout = 117
      ''' <summary>
      ''' CheckType (111) and CheckTypes (187) are two list numbers whose names differ only by the
      ''' final s. The same holds for DateType 146 and DateTypes 196, EmailAddressType 132 and
      ''' EmailAddressTypes 201, and ReportType 163 and ReportTypes 243.
      ''' </summary>
      CheckType = 111
      ''' <summary>
      ''' The short lists such as ClaimStatus (1), Ethnicity (2) and Race (28) hold the lowest list
      ''' numbers. The other lists take numbers from 101 up to 265.
      ''' </summary>
      ClaimStatus = 1
      COBRAReason = 13
      CombineError = 129
      CountryCode = 108
      CustomField = 147

      DateType = 146
      DeductionFrequency = 154
      DeductionLimitRange = 144
      DeductionLimitType = 136
      DeductionShare = 153
      DeductionTaxAdjustmentAction = 158
      DeductionType = 134
      DegreeType = 23
      DepreciationType = 121
      DirectDepositTransactionCode = 127
      DirectDepositType = 160
      DisplayLevel = 145
      DistributionMethod = 161
      DriversLicenseType = 10

      EEOCode = 3
      EmailAddressType = 132
      EmployeeCompensationCode = 176
      EmployeeStatus = 165
      EntryType = 114
      Ethnicity = 2
      EventStatus = 11

      FederalIDType = 113
      FileType = 120
      FirstYearDepreciationType = 122
      FixedAssetAccountType = 124
      FixedAssetRecordType = 125
      FixedAssetTransactionType = 126
      FMLAReason = 5
      FormulaGroupType = 131
      FundChartOfAccountType = 102

      Gender = 19
      GridControlAlignment = 156

      JournalCode = 104

      MaritalStatus = 116
      MilitaryBranch = 7
      ''' <summary>
      ''' The brackets escape the keyword Module. Qualified use, LookUpListDescriptions.Module,
      ''' needs none.
      ''' </summary>
      [Module] = 106

      OtherIDType = 26

      PackageType = 149
      PayCodeType = 137
      PayeeType = 112
      PayrollEntriesToInclude = 162
      PayrollType = 155
      PermissionType = 107
      PlanAdministrator = 172
      PositionTypeUsage = 27
      PostingType = 110
      Prefix = 20
      ''' <summary>
      ''' PrintStatus is 167, and PrintStatuss codes run from 16701 to 16712, so this list follows
      ''' the times-100 pattern.
      ''' </summary>
      PrintStatus = 167
      ProcessStatus = 169

      Race = 28
      ''' <summary>
      ''' RateType is 135, but the RateTypes codes are 1044 to 1066, so this list does not derive
      ''' its codes from its list number.
      ''' </summary>
      RateType = 135
      ReceivedInFullStatus = 123
      RecipientNamePrintLocation = 173
      Relationship = 6
      ReportType = 163
      RequisitionCommentType = 130
      ResidentStatus = 9
      RoomInventoryBatchStatus = 179
      RoomInventoryStatus = 178

      SalaryCalculationType = 150
      SalaryType = 16
      SectionProperty = 140
      SortOrder = 170
      StandardEntryClassCode = 103
      StateReportReference = 175
      StateReportType = 159
      Steporientation = 166
      StubPrintPreference = 164
      Suffix = 22
      SummaryFunction = 141
      SystemFieldGroup = 142

      TaskStatus = 17
      TaxTable = 138
      TaxType = 152
      TerminationReason = 12
      TimeCardBasis = 115
      TimeCardOvertimeCalculation = 148
      TotalSalaryCalculationType = 151

      W2Text = 177
      WarVeteran = 8
      WizardFormulaType = 139
      WizardSection = 168
      WizardType = 171

      ''' <summary>
      ''' From Accruals_AccrualTypes on, the list numbers run from 180 to 265 in listing order, each
      ''' once. Races (239) and Race (28) are separate lists, as are ListGenders (221) and Gender
      ''' (19).
      ''' </summary>
      Accruals_AccrualTypes = 180
      AR = 181
      BankAccountType = 182
      Batch = 183
      Check = 184
      CheckPaymentTypes = 185
      CheckStatus = 186
      CheckTypes = 187
      ClaimToSignTitles = 188
      ClassCode = 189
      CombineAccountErrors = 190
      CommissionItem = 191
      CommunicationSources = 192
      Cont403Column = 193
      Contract_Now = 194
      Data_Type = 195
      DateTypes = 196
      DeductionAmountAction = 197
      DeductionCategory = 198
      Deductions_WeekNumbers = 199
      DeductionXref = 200
      EmailAddressTypes = 201
      EmailType = 202
      EmployeeDates = 203
      EmployeeEmployerShare = 204
      EndorsementReasonGroup = 205
      Frequencies = 206
      FrequencyType = 207
      GLDocuments = 208
      HealthExpense = 209
      Ic = 210
      IClass = 211
      Id8815 = 212
      IntervalsIncreases = 213
      Items = 214
      ListBenefitLevelTypes = 215
      ListCountries = 216
      ListDivisions = 217
      ListEducationTypes = 218
      ListEmployees = 219
      ListEvaluationQuestionNumber = 220
      ListGenders = 221
      ListPaymentModes = 222
      ListPositions = 223
      ListRelationships = 224
      ListStatuses = 225
      ListTaxStatuses = 226
      ListWorkSchedules = 227
      Message = 228
      Name20XS = 229
      NoMailCodes = 230
      OnLoanBenefits = 231
      OvertimeBase = 232
      PayPeriod = 233
      PayrollCheckTypeCodes = 234
      PayrollCode = 235
      PermittedValues = 236
      Prefixes = 237
      PrinterCollate = 238
      Races = 239
      RateGroups = 240
      Relationships = 241
      ReportColumnCode = 242
      ReportTypes = 243
      ResponibilityLevel = 244
      RowSize = 245
      ScheduleRates = 246
      SchoolDistrict = 247
      SISData_IEIS = 248
      SourceGroups = 249
      StaffStatus = 250
      StateObligationType = 251
      StateReportLookUpLists = 252
      States = 253
      TaskGroups = 254
      TaxFrequency = 255
      tblReferenceTableKey = 256
      Tires = 257
      Title = 258
      TpPs = 259
      TransactionTypes = 260
      VoidCheckReason = 261
      WithdrawTypes = 262
      WorkLocation = 263
      WorkstationRequest = 264
      ''' <summary>
      ''' The list number 265 is not a YesNo enum value; LookUpValues.YesNo.Yes is 1.
      ''' </summary>
      YesNo = 265
    End Enum

    Public Enum Modules
      _none

      ''' <summary>
      ''' The two-letter codes take 591 to 604 once each, HR lowest and WL highest, and the named
      ''' members continue from 605 to 695, together using each number once. AP (593),
      ''' Accounts_Payable (607), AccountsPayable (608), APAccountsPayable (611) and Modules_AP
      ''' (654) are five different codes.
      ''' </summary>
      AP = 593
      AR = 596
      CW = 602
      FA = 601
      FR = 603
      GL = 592
      HR = 591
      ''' <summary>
      ''' The brackets escape the keyword In. A qualified reference such as Modules.IN needs no
      ''' brackets.
      ''' </summary>
      [IN] = 595
      NG = 598
      PR = 594
      RW = 597
      SU = 600
      WH = 599
      WL = 604

      a005_FixedAssets = 605
      Accounting = 606
      Accounts_Payable = 607
      AccountsPayable = 608
      AccountsPaybleCheck = 609
      AccountsReceivable = 610
      APAccountsPayable = 611
      ApControlPanel = 612
      APCostCenters = 613
      Backup = 614
      BaseModule = 615
      Checks = 616
      Community = 617
      Employee = 618
      Enterprise = 619
      Entry = 620
      EVDEREL = 621
      Facilities = 622
      FIXED_ASSETS = 623
      FixedAssets = 624
      FixedAssets_9702 = 625
      fmFY = 626
      frmACCheckBook = 627
      frmPayroll = 628
      Funds = 629
      General = 630
      General_Ledger = 631
      GeneralLedger = 632
      Generic = 633
      GL_Combine_Coa = 634
      GLChecks = 635
      GLMaint = 636
      GLPayroll = 637
      Hosting = 638
      HR_9702 = 639
      HRIntegration = 640
      HRSuite = 641
      Human_Resources = 642
      HumanResources = 643
      InfoTrackMessagesWebsiteLinks = 644
      Invoices = 645
      JobBoard = 646
      Login = 647
      Manager = 648
      mdlGlFlex = 649
      mdlReportWriterWizard = 650
      ModHR = 651
      ModPR = 652
      Modules = 653
      Modules_AP = 654
      Negotiations = 655
      NextGeneration = 656
      NextGenesis = 657
      NoGo_9702 = 658
      NWRS_Sync = 659
      Payables = 660
      PayablesManagement = 661
      Payroll = 662
      Payroll_Deductions = 663
      Payroll_Processing = 664
      PayrollChecks = 665
      PayrollFiles = 666
      PayrollModule = 667
      Portal = 668
      PositionControl = 669
      PostCode = 670
      Pr_Employees = 671
      PR_Work_Comp = 672
      ReportWriter = 673
      ReportWriterNet = 674
      Requisitions = 675
      RP = 676
      SAS = 677
      Security = 678
      Signature = 679
      State_Local_Government = 680
      Supervisor = 681
      SUSystem = 682
      ''' <summary>
      ''' Written as Modules.System, this member does not clash with the System namespace, because
      ''' inside the enum the name is only a member. Modules.Modules (653) is likewise a legal
      ''' member named after its own enum.
      ''' </summary>
      System = 683
      SystemManager = 684
      SystemSetup = 685
      SystemSetupMaintenance = 686
      SystemTaxSet = 687
      SystemUtility = 688
      Task = 689
      Tasks = 690
      ''' <summary>
      ''' Taxes is listed before TaxFunctions but carries 695, the highest Modules code.
      ''' TaxFunctions through WebLinkAssets are 691 to 694.
      ''' </summary>
      Taxes = 695
      TaxFunctions = 691
      WE = 692
      WebLink = 693
      WebLinkAssets = 694
      ' Some callers write None for _none; it is the same value.
      None = _none
    End Enum

    ''' <summary>
    ''' Contract 14901, Unit 14902 and Extracurr 14903, then 14904 to 14909. PayCodeTypes.Contract
    ''' (1066) and PayeeTypes.Contract (798) carry the same name with different codes.
    ''' </summary>
    Public Enum PackageTypes
      _none
      Contract = 14901
      Extracurr = 14903
      Unit = 14902
      Assignment = 14904
      Consultant = 14905
      Multiple_Series = 14906
      New_Hire = 14907
      Project = 14908
      Separation = 14909
    End Enum

    ''' <summary>
    ''' ADD 1061, DED 1062, CON 1063 and PIK 1064, then 1065 to 1069. RateTypes.HoursSchedule is
    ''' also 1061, so a stored 1061 names a pay code type only when it is read as this list.
    ''' </summary>
    Public Enum PayCodeTypes
      _none
      ADD = 1061
      CON = 1063
      DED = 1062
      PIK = 1064
      ACA_Eligible_Hours_Service = 1065
      Contract = 1066
      Leave_Reason = 1067
      Separation = 1068
      UnitPay = 1069
    End Enum

    ''' <summary>
    ''' The abbreviated members take 791 to 796 and the spelled-out ones 797 to 801. These numbers
    ''' overlap CheckTypes (781 to 803): 791 is DirDep here but Disbursment in CheckTypes.
    ''' </summary>
    Public Enum PayeeTypes
      _none
      Ded = 793
      DirDep = 791
      Emp = 792
      EmpDirDep = 795
      IBADDirDep = 796
      Vndr = 794
      CheckPayee = 797
      Contract = 798
      Deduction = 799
      Employee = 800
      Vendor = 801
    End Enum

    ''' <summary>
    ''' The abbreviated members fill 15501 to 15508, with Rglr lowest, and AccrualAdjust to Sick
    ''' continue from 15509 to 15516. Bdgt (15507) and Budget (15512) are separate codes.
    ''' </summary>
    Public Enum PayrollTypes
      _none
      Bdgt = 15507
      PrchsRdr = 15505
      PyffCntrcts = 15504
      Rglr = 15501
      RvrsngGAAP = 15506
      Void = 15508
      XpnsCntrcts = 15503
      Xtr = 15502
      AccrualAdjust = 15509
      Annual = 15510
      AnotherARSource = 15511
      Budget = 15512
      Closing = 15513
      Monthly = 15514
      SemiMonthly = 15515
      Sick = 15516
    End Enum

    ''' <summary>
    ''' The letter members take 611 to 615, with F lowest, and the named ones take 616 to 650. The
    ''' None alias equals _none and is 0, whereas Perm_None is 641 and NoAccess is 634. A test for
    ''' one of these values does not catch the others.
    ''' </summary>
    Public Enum PermissionTypes
      _none
      B = 612
      F = 611
      N = 614
      Q = 615
      R = 613
      AddModDelete = 616
      Administrator = 617
      Allow = 618
      Allowed = 619
      Approve = 620
      ChangeAccountStructureAccess = 621
      Control = 622
      Delete = 623
      Denied = 624
      Disabled = 625
      Execute = 626
      Full = 627
      Full_Access = 628
      GodMode = 629
      Hidden = 630
      Hide = 631
      Insert = 632
      Locked = 633
      NoAccess = 634
      Node = 635
      NoDefinition = 636
      NoRights = 637
      NotSet = 638
      Perm_DeleteAccess = 639
      Perm_Hidden = 640
      Perm_None = 641
      ''' <summary>
      ''' The brackets escape the keyword ReadOnly, so PermissionTypes.ReadOnly is written without
      ''' them. Its code is 642.
      ''' </summary>
      [ReadOnly] = 642
      Report_Designer = 643
      Report_Run = 644
      RwReportPrintingOptions = 645
      SystemUtility_Managers = 646
      SystemUtility_User = 647
      Undefined = 648
      Update = 649
      WriteAccessOnly = 650
      ' Some callers write None for _none; it is the same value.
      None = _none
    End Enum

    ''' <summary>
    ''' The codes run from 17201 to 17226, and no member here uses 17206. AFPlanServ (17215) is
    ''' listed third, and the members from AEA on take 17216 to 17226. PlanVendors, below, numbers
    ''' the same first names from 1, so casting between the two enums yields wrong members.
    ''' </summary>
    Public Enum PlanAdministrators
      _none
      ACS = 17201
      ADMinSolutions = 17202
      AFPlanServ = 17215
      ASP = 17203
      CPI = 17204
      ForrestTJones = 17205
      DrabeTra = 17207
      HartfordLife = 17208
      HoraceMann = 17209
      ING = 17210
      MidAmerica = 17211
      PlanServices = 17212
      TSA = 17213
      Valic = 17214
      AEA = 17216
      Fidelity = 17217
      LFG = 17218
      Lincoln = 17219
      MetLife = 17220
      Nationwide = 17221
      Principal = 17222
      RST = 17223
      SEL = 17224
      SUN = 17225
      TIAA_CREF = 17226
    End Enum

    Public Enum PositionTypeUsages
      _none
      B = 278
      E = 277
      I = 276
    End Enum

    ''' <summary>
    ''' OrigCheck (16701) through CheckCycleReprint (16705) are listed by name, and Manual to
    ''' Undelivered continue from 16706 to 16712. NeedsPrinting (16707), NotPrinted (16709) and
    ''' Printed (16710) are separate codes.
    ''' </summary>
    Public Enum PrintStatuss
      _none
      CheckCycleReprint = 16705
      OrigCheck = 16701
      ReplacedCheck = 16702
      ReplacedCopy = 16703
      ReprintedCopy = 16704
      Manual = 16706
      NeedsPrinting = 16707
      ''' <summary>
      ''' The brackets escape the keyword New, so PrintStatuss.New is written without them.
      ''' </summary>
      [New] = 16708
      NotPrinted = 16709
      Printed = 16710
      Reprinting = 16711
      Undelivered = 16712
      ' Some callers write None for _none; it is the same value.
      None = _none
    End Enum

    ''' <summary>
    ''' ClceErrs and ClcSccss are stored codes 16903 and 16902. A process whose status was never set
    ''' reads as _none, which is 0.
    ''' </summary>
    Public Enum ProcessStatuss
      _none
      ClceErrs = 16903
      ClcSccss = 16902
      ''' <summary>
      ''' Rnnng is the lowest at 16901, and the codes run to 16906. TaskStatuss.Cnclld is 86, so the
      ''' same abbreviation gives a different code in each list.
      ''' </summary>
      Cnclld = 16904
      EntryChngd = 16906
      Rnnng = 16901
      SystmFlr = 16905
    End Enum

    ''' <summary>
    ''' Codes 1044 to 1066, except that no member uses 1049. Percent (1048), MltplrPct (1050) and
    ''' Percentage (1062) all differ, as do Fixed (1044), FixedDollars (1055) and FixedAccount
    ''' (1066).
    ''' </summary>
    Public Enum RateTypes
      _none
      Fixed = 1044
      FixedTable = 1045
      MltplrPct = 1050
      Percent = 1048
      PercentOfNet = 1046
      PercentTable = 1047
      Amount = 1051
      AmountSchedule = 1052
      DollarsAfterTaxes = 1053
      DollarsBeforeTaxes = 1054
      FixedDollars = 1055
      FlatAmount = 1056
      FlatAmountByShare = 1057
      FliRate = 1058
      HourlyRate = 1059
      Hours = 1060
      HoursSchedule = 1061
      Percentage = 1062
      PercentageByShare = 1063
      PercentSchedule = 1064
      Rate = 1065
      FixedAccount = 1066
    End Enum

    ''' <summary>
    ''' C 901, F 902 and I 903, then Open through Yes at 904 to 907. Yes is a code, 907, not a
    ''' Boolean, and YesNo.Yes is 1.
    ''' </summary>
    Public Enum ReceivedInFullStatuss
      _none
      C = 901
      F = 902
      I = 903
      Open = 904
      Pending = 905
      Reconciled = 906
      Yes = 907
    End Enum

    ''' <summary>
    ''' Reg 16301, Comb 16302 and Mnths 16303, then 16304 to 16310. Mnths and Monthly (16308) are
    ''' two codes.
    ''' </summary>
    Public Enum ReportTypes
      _none
      Comb = 16302
      Mnths = 16303
      Reg = 16301
      Application = 16304
      CheckWriting = 16305
      ChkDetailWiz = 16306
      Crosstab = 16307
      Monthly = 16308
      Row = 16309
      WizardCheck = 16310
    End Enum

    ''' <summary>
    ''' Ctzn 42, RsdntAln 43, NnRsdntAln 44 and NonResident 45. Forms also uses these small numbers
    ''' as screen codes (42 is frmPrLeaveType), so only the list gives them meaning.
    ''' </summary>
    Public Enum ResidentStatuss
      _none
      Ctzn = 42
      NnRsdntAln = 44
      RsdntAln = 43
      NonResident = 45
    End Enum

    ''' <summary>
    ''' Open 17901, Reopen 17902, Closed 17903. WebLinkRoomInventoryStatus, below, numbers its three
    ''' members 1 to 3 in name order: CloseForViewing 1, OpenForViewing 2, ReOpenForViewing 3.
    ''' </summary>
    Public Enum RoomInventoryBatchStatuss
      _none
      Closed = 17903
      Open = 17901
      Reopen = 17902
    End Enum

    ''' <summary>
    ''' NewAsset is 17805 although it is listed last. Code that compares these values as numbers
    ''' follows the codes, not the listing order.
    ''' </summary>
    Public Enum RoomInventoryStatuss
      _none
      Disposed = 17804
      InRoom = 17801
      Missing = 17802
      Moved = 17803
      NewAsset = 17805
    End Enum

    ''' <summary>
    ''' Base 15001, Prev 15002, FirstStep 15003. FirstStep has the highest code although it is
    ''' listed before Prev.
    ''' </summary>
    Public Enum SalaryCalculationTypes
      _none
      Base = 15001
      FirstStep = 15003
      Prev = 15002
    End Enum

    ''' <summary>
    ''' HdSctn (1091) and the three Dsply members (1092 to 1094) come first, and Across to Visible
    ''' continue from 1095 to 1122. HdSctn and Hidden (1105) are different codes. rwhfNone (1113) is
    ''' not the None alias, which is 0.
    ''' </summary>
    Public Enum SectionPropertys
      _none
      DsplySctn = 1092
      DsplySctnWthHdngs = 1093
      DsplySctnWthLbls = 1094
      HdSctn = 1091
      Across = 1095
      Block = 1096
      CheckDescription = 1097
      ''' <summary>
      ''' The brackets escape the keyword Default, so SectionPropertys.Default needs none.
      ''' </summary>
      [Default] = 1098
      Footer = 1099
      FooterNewPage = 1100
      GroupAPCheckKey = 1101
      GroupNewPage = 1102
      GroupSuppressDetail = 1103
      Header = 1104
      Hidden = 1105
      Hidden_Newpage = 1106
      Hidden_Tabstop = 1107
      KeepSectionFromPrinting = 1108
      LeftStart = 1109
      Paint_RetainDetail = 1110
      Paint_RetainGroup = 1111
      Paint_Yes = 1112
      rwhfNone = 1113
      rwhfSeparateHeader = 1114
      rwhfWithHeader = 1115
      SectionNewPageBefore = 1116
      SectionSuppressPrintingIfBlank = 1117
      SectionType_LeftRight = 1118
      ShowGroupFooter = 1119
      ShowGroupHeader = 1120
      SortAscending = 1121
      Visible = 1122
      ' Some callers write None for _none; it is the same value.
      None = _none
    End Enum

    ''' <summary>
    ''' ASC 17001 and DESC 17002, then 17003 to 17009. ASC, Acending and Ascending are three codes,
    ''' as are DESC and rwsoDesc (17007). NoSort is 17006, not 0.
    ''' </summary>
    Public Enum SortOrders
      _none
      ASC = 17001
      DESC = 17002
      Acending = 17003
      Ascending = 17004
      GroupBy_Ascending = 17005
      NoSort = 17006
      rwsoDesc = 17007
      Sort01 = 17008
      Sort02 = 17009
    End Enum

    ''' <summary>
    ''' Codes 17501 to 17513 are each used once. AssignmentCode (17513) is listed second but carries
    ''' the highest code.
    ''' </summary>
    Public Enum StateReportReferences
      _none
      Assignment = 17501
      AssignmentCode = 17513
      EmplymtEnd = 17512
      Gender = 17503
      HighestDegree = 17504
      Language = 17510
      Position = 17506
      PositionCode = 17508
      Program = 17505
      Race = 17507
      ''' <summary>
      ''' The brackets escape the keyword Shared. StateReportReferences.Shared is written without
      ''' them.
      ''' </summary>
      [Shared] = 17502
      TimeFrame = 17509
      WorkLocation = 17511

    End Enum

    ''' <summary>
    ''' Down is 16601 and Across is 16602; SectionPropertys.Across is 1095.
    ''' </summary>
    Public Enum StepOrientations
      _none
      Across = 16602
      Down = 16601
    End Enum

    ''' <summary>
    ''' This enum has no _none member, so its default value 0 has no name. An unassigned variable
    ''' holds 0 and its ToString returns "0". Test for 0, or use Enum.IsDefined, before treating the
    ''' value as a stored code.
    ''' </summary>
    Public Enum StubPrintPreferences
      Detail = 16402
      Summary = 16401
    End Enum

    ''' <summary>
    ''' Every number from 1101 to 1115 is named once, starting with None at 1101. A SummaryFunctions
    ''' value left at its default is 0, which matches no member here.
    ''' </summary>
    Public Enum SummaryFunctions
      Avg = 1102
      Count = 1103
      DCount = 1107
      Max = 1104
      Min = 1105
      ''' <summary>
      ''' None is the stored code 1101, not the default value. A variable that defaults to 0 is not
      ''' equal to SummaryFunctions.None.
      ''' </summary>
      None = 1101
      Sum = 1106
      Disabled = 1108
      ''' <summary>
      ''' GroupSummaryFunctions_None (1109), NoSum (1110) and NoSummary (1111) are codes apart from
      ''' None (1101). A check for None does not match them.
      ''' </summary>
      GroupSummaryFunctions_None = 1109
      NoSum = 1110
      NoSummary = 1111
      PrintSubtotal = 1112
      SummaryRunningTotalEachDetail = 1113
      SummarySum = 1114
      Var = 1115
    End Enum

    ''' <summary>
    ''' There is no _none member, so a default 0 matches none of these groups.
    ''' </summary>
    Public Enum SystemFieldGroups
      ''' <summary>
      ''' DrctDpst 1111, Rqstn 1112, FdrlFrm 1113 and VchrOptns 1114, then 1115 to 1117. 1111 to
      ''' 1114 are also SummaryFunctions codes, NoSummary through SummarySum, so these numbers must
      ''' be read with their list.
      ''' </summary>
      DrctDpst = 1111
      FdrlFrm = 1113
      Rqstn = 1112
      VchrOptns = 1114
      ApVoucherJacket = 1115
      PositivePayFieldGroup = 1116
      RequisitionOptionSettings = 1117
    End Enum

    ''' <summary>
    ''' Opn 84, Clsd 85, Cnclld 86.
    ''' </summary>
    Public Enum TaskStatuss
      _none
      Clsd = 85
      Cnclld = 86
      Opn = 84
    End Enum

    ''' <summary>
    ''' The letter tables take 1071 to 1076, C lowest and A highest, and Rate to Zero take 1077 to
    ''' 1080. Zero is the code 1080, not the value 0, and CheckTypes.Zero is 783.
    ''' </summary>
    Public Enum TaxTables
      _none
      A = 1076
      C = 1071
      H = 1074
      M = 1073
      S = 1072
      X = 1075
      Rate = 1077
      Regular = 1078
      Standard = 1079
      Zero = 1080
    End Enum

    ''' <summary>
    ''' Each tax type's value is fixed, FIT 15201 up to WC 15209. Adding a type means choosing an
    ''' unused number rather than placing it by position.
    ''' </summary>
    Public Enum TaxTypes
      _none
      EIC = 15204
      FIT = 15201
      FUTA = 15207
      LIT = 15203
      MED = 15206
      SIT = 15202
      SS = 15205
      SUTA = 15208
      WC = 15209
      ''' <summary>
      ''' From CapGainInc on, the members run from 15210 to 15225 in listing order. FIT (15201),
      ''' EmployeeFederalIncomeTax (15214), Federal (15219) and FederalTax (15220) are four
      ''' different codes.
      ''' </summary>
      CapGainInc = 15210
      CompanyPaidTax = 15211
      CoPMedicareTax = 15212
      CoPSocialSecurityTax = 15213
      EmployeeFederalIncomeTax = 15214
      EmployeeMedicareTax = 15215
      EmployeeReportedTax = 15216
      EmployeeSocialSecurityTax = 15217
      EmployeeStateIncomeTax = 15218
      Federal = 15219
      FederalTax = 15220
      LocalTax = 15221
      MedicareEmployee = 15222
      SocialSecurityEmployee = 15223
      StateTax = 15224
      UnemploymentTax = 15225
    End Enum

    ''' <summary>
    ''' Decimal 11501, Actual 11502, Round 11503, DecimalTime 11504. Decimal and DecimalTime are
    ''' distinct codes.
    ''' </summary>
    Public Enum TimeCardBasiss
      _none
      Actual = 11502
      ''' <summary>
      ''' The brackets escape the type keyword Decimal. TimeCardBasiss.Decimal is written without
      ''' them.
      ''' </summary>
      [Decimal] = 11501
      Round = 11503
      DecimalTime = 11504
    End Enum

    ''' <summary>
    ''' Week is 14801 and Day 14802, though Day is listed first; DayWeek and PayWeek follow at 14803
    ''' and 14804.
    ''' </summary>
    Public Enum TimeCardOvertimeCalculations
      _none
      Day = 14802
      Week = 14801
      DayWeek = 14803
      PayWeek = 14804
    End Enum

    ''' <summary>
    ''' SalTable 15101, PctActual 15102, PctMain 15103.
    ''' </summary>
    Public Enum TotalSalaryCalculationTypes
      _none
      PctActual = 15102
      PctMain = 15103
      SalTable = 15101
    End Enum

    ''' <summary>
    ''' The abbreviated members take 17101 to 17119, and none of them uses 17109 or 17110. The
    ''' spelled-out members continue from 17120 to 17167 in listing order. APCks (17102), APCheck
    ''' (17124) and APCheckWriting (17126) are distinct codes.
    ''' </summary>
    Public Enum WizardTypes
      _none
      APBoardReport = 17103
      APCks = 17102
      APCksInvSub = 17111
      APCksSftwr = 17118
      APLabels = 17105
      Generic = 17101
      GLFlexFin = 17108
      PREmpCks = 17106
      PREmpCksDeductsSub = 17114
      PREmpCksDirectDepSub = 17116
      PREmpCksLeaveDetSub = 17115
      PREmpCksLeaveSumSub = 17112
      PREmpCksSftwr = 17119
      PREmpCksWagesSub = 17113
      PRLabels = 17104
      PRPayeeCks = 17107
      PRPayeeCksDetailSub = 17117
      AccountsPayableCheckSetup = 17120
      AchList = 17121
      Additional_Direct_Deposit = 17122
      Adhoc = 17123
      APCheck = 17124
      APCheckFile = 17125
      APCheckWriting = 17126
      ApMailingLabels = 17127
      APPreprintedCheck = 17128
      APSubCheck = 17129
      Board = 17130
      BoardReportWizard = 17131
      Checking_Account_Register = 17132
      Checking_Account_Withdrawal = 17133
      CheckLayout = 17134
      CheckList = 17135
      ChecksPayee = 17136
      CheckStub = 17137
      CheckStubDetail = 17138
      CheckWizardDeductions = 17139
      CheckWizardDirectDeposit = 17140
      CheckWizardLeaveDetail = 17141
      CheckWizardLeaveSummary = 17142
      CheckWizardNew2 = 17143
      CheckWizardWages = 17144
      CheckWritingSoftware = 17145
      CoverSheet = 17146
      Data_Browse = 17147
      DirectDepositVoucher = 17148
      EmployeeChecks = 17149
      Financial = 17150
      FlexibleFinancials = 17151
      GeneralInteractive = 17152
      LabelEntity = 17153
      LabelVendors = 17154
      Payroll_LaserCheck_Angl = 17155
      Payroll_LaserCheckStub = 17156
      Payroll_Register = 17157
      Payroll_Unified_Angl = 17158
      PersonalizedView = 17159
      PR_MailingLabels = 17160
      PREmployeeCheck = 17161
      PRVendorCheck = 17162
      Quick_Payroll_Wizard = 17163
      RemittanceAdviceStubs = 17164
      ReportWriter = 17165
      Web_Service_Parameter = 17166
      Web_Service_Result = 17167
    End Enum

    ''' <summary>
    ''' The lists below are used by their callers under these names. The code states no database
    ''' numbers for them, so they are numbered in order, with 0 kept for _none (or None).
    ''' </summary>
    Public Enum AdjustmentAction
      ''' <summary>
      ''' None is the first member and so 0, the default, followed by Add 1, NoGeneration 2, Replace
      ''' 3 and Subtract 4. This enum names its zero None, with no _none member.
      ''' </summary>
      None
      Add
      NoGeneration
      Replace
      Subtract
    End Enum

    Public Enum BatchErrorStatuses
      _none
      ''' <summary>
      ''' The only named status is 1. The default 0 reads as _none, and any other number has no
      ''' name.
      ''' </summary>
      Update_Complete_No_Errors
    End Enum

    Public Enum CriminalRecords
      _none
      ''' <summary>
      ''' As in the other two-member lists here, the one named entry is 1, and a value left
      ''' unassigned stays 0 and reads as _none.
      ''' </summary>
      TypeAC
    End Enum

    Public Enum DeductionTaxAdjustmentTypes
      _none
      ''' <summary>
      ''' AdditionalMedicare is 1 and Worker_Compensation 9, in declaration order. A member inserted
      ''' between them renumbers every later one.
      ''' </summary>
      AdditionalMedicare
      Disability
      Medicare
      OASDI
      Other
      Progressive
      Unemployment
      Withholding
      Worker_Compensation
    End Enum

    Public Enum DepTypes
      _none
      Flowthrough
    End Enum

    Public Enum DirectoryPath
      _none
      PrintReports
    End Enum

    Public Enum Employee_Negotiation_Rate_Types
      _none
      ''' <summary>
      ''' Day 1, Hourly 2, Period 3. TimeCardOvertimeCalculations.Day is 14802, so the two Day
      ''' members cannot stand in for each other.
      ''' </summary>
      Day
      Hourly
      Period
    End Enum

    Public Enum HorizonMGT_DataSource
      _none
      ContributionReportHM
      ContributionReportHMBalance1
      ContributionReportHMBalance2
    End Enum

    Public Enum MaxSpendAccountTypes
      _none
      Savings
    End Enum

    Public Enum ModulePermission
      _none
      Custom_Permissions
    End Enum

    Public Enum ObjectTypes
      _none
      ''' <summary>
      ''' DeductionsPackage is 1 and Fringes is 2, by position.
      ''' </summary>
      DeductionsPackage
      Fringes
    End Enum

    Public Enum Package
      _none
      ''' <summary>
      ''' Benefit 1, Deduction 2, Tax 3. These are positions, not PackageTypes codes, which start at
      ''' 14901.
      ''' </summary>
      Benefit
      Deduction
      Tax
    End Enum

    Public Enum PlanVendors
      _none
      ''' <summary>
      ''' ACS is 1 here and 17201 in PlanAdministrators. DrabeTra is 6 and ForrestTJones 7 here, the
      ''' reverse of their order there (17207 and 17205). Ing here and ING there differ only in
      ''' case, and Enum.Parse, which is case-sensitive by default, treats them as different names.
      ''' </summary>
      ACS
      ADMinSolutions
      AFPlanServ
      ASP
      CPI
      DrabeTra
      ForrestTJones
      HartfordLife
      HoraceMann
      Ing
      MidAmerica
      PlanServices
      TSA
      Valic
    End Enum

    Public Enum ProcessedStatus
      _none
      ''' <summary>
      ''' ReadyToBeProcessed is 1, unrelated to the ProcessStatuss codes that start at 16901.
      ''' </summary>
      ReadyToBeProcessed
    End Enum

    Public Enum SystemCodes
      _none
      Negotiation
    End Enum

    Public Enum TaxType
      _none
      ''' <summary>
      ''' TaxType, singular, is a separate enum from TaxTypes: LocalCommuter is 1 and
      ''' LocalCrossBorder is 2, and neither is a TaxTypes code. The list number
      ''' LookUpListDescriptions.TaxType (152) is a third, unrelated value.
      ''' </summary>
      LocalCommuter
      LocalCrossBorder
    End Enum

    Public Enum TranCodes
      _none
      ''' <summary>
      ''' APCheck is 1 here, unlike Forms.APChecks (444) or BatchTypes.ApCheck (602).
      ''' </summary>
      APCheck
    End Enum

    Public Enum WebLinkRoomInventoryStatus
      _none
      CloseForViewing
      OpenForViewing
      ReOpenForViewing
    End Enum

    Public Enum WithholdingTypes
      _none
      AccountNumber
      HideAccount
      MaskedAccountNumber
      ''' <summary>
      ''' NaN is an ordinary member with value 4, after AccountNumber 1, HideAccount 2 and
      ''' MaskedAccountNumber 3. It has no link to Double.NaN.
      ''' </summary>
      NaN
    End Enum

    Public Enum YesNo
      _none
      ''' <summary>
      ''' Yes is 1. With _none at 0 and no other member, any value other than 1 is either _none or
      ''' has no name.
      ''' </summary>
      Yes
    End Enum

  End Structure

#End Region

#Region " Procedures "

  Partial Public Structure Procedures

    ''' <summary>
    ''' As in LookUpValues, x is the one instance field a VB structure must have to compile.
    ''' </summary>
    Private x As Boolean

    ''' <summary>
    ''' Procedures is partial, so other declarations may add enums to it. Within Batches each
    ''' procedure needs a distinct number, and 0 stays with _none.
    ''' </summary>
    Public Enum Batches
      ''' <summary>
      ''' Batches numbers procedures from 1, apart from LookUpValues.BatchTypes, whose codes start
      ''' at 561. A Batches value is therefore not a batch type code.
      ''' </summary>
      _none

      ''' <summary>
      ''' This member's code is 1. Changing it changes the number that identifies the procedure.
      ''' </summary>
      spsuFixPayPeriodEntriesWithNoBatches = 1

    End Enum

  End Structure

#End Region

End Structure
