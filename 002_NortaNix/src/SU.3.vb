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
    _none

    EditReceivedFroms = 401
    EditVendors = 225

    frmAp1099Adjust = 104
    frmAp1099s = 115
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
    frmFaBatchAddNewAssets = 1
    frmFaBatchAdjustAssets = 2
    frmFaBatchDepreciation = 3
    frmFaBatchDepreciationGASB = 65
    frmFaBatchDisposal = 4
    frmFaBatchPost = 151
    frmFaBatchReplacementCost = 5
    frmFaBuilding = 6
    frmFaClasses = 7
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
    frmPrStateReportsIAMTD = 262
    frmPrStateReportsIASUTA = 253
    frmPrStateReportsILIMRF = 259
    frmPrStateReportsILITRS = 252
    frmPrStateReportsILSUTA = 254
    frmPrStateReportsKCRet = 261
    frmPrStateReportsKSRet = 263
    frmPrStateReportsKSSUTA = 264
    frmPrStateReportsMORet = 251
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
    frmPrW22011 = 361
    frmPrWorkersComp = 46
    frmPrXref = 394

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
    WebCheckHistory = 224
    WebCR = 400
    WebLeave = 223
    WebPo = 221
    WebReq = 222

  End Enum

#End Region

#Region " Look Up Values "

  Public Structure LookUpValues

    ''' <summary>
    ''' A VB structure must declare at least one instance field or it does not compile, and x meets
    ''' that rule. The nested enums are reached through the type name, as
    ''' SU.LookUpValues.CheckTypes, and need no instance.
    ''' </summary>
    Private x As Boolean

    Public Enum AddressTypes
      _none
      PO = 762
      Pri = 761
      Tax = 763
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
    End Enum

    ''' <summary>
    ''' Unknwn is the stored code 582 and is distinct from _none, which is 0. A batch whose type was
    ''' never set is _none, not Unknwn.
    ''' </summary>
    Public Enum BatchTypes
      _none

      AccntsPyblChck = 565
      AddNwAsst = 570
      AdjstAsst = 571
      AsstDspsl = 572
      Bdgt = 561
      BgnnngBlnc = 583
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

    End Enum

    Public Enum CheckLayouts
      _none
      ChckStb = 843
      ChckStbStb = 846
      Stb = 841
      StbChck = 842
      StbChckStb = 845
      StbStbChck = 844
    End Enum

    ''' <summary>
    ''' Members with the same name in different enums carry different codes. CheckTypes.Check is 781
    ''' but DistributionMethods.Check is 16101, and PayCodeTypes.ADD is 1061 while
    ''' DeductionTypes.ADD is 1022. Converting one enum to another through its integer value gives a
    ''' number the target does not define.
    ''' </summary>
    Public Enum CheckTypes
      _none
      AutoPay = 784
      Check = 781
      DirDep = 782
      Zero = 783
    End Enum

    Public Enum CheckingAccountFundTypes
      _none
      ApChkAcct = 501
      PrChkAcct = 502
    End Enum

    Public Enum CombineErrors
      _none
      AccntTyps = 961
      ActvStts = 966
      AtmtcAccnts = 962
      Fnds = 963
      SmAccnt = 965
      YrlyPstAccnts = 964
    End Enum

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
    End Enum

    Public Enum DateTypes
      _none
      HireDate = 1151
      ProbationDate = 1152
      TerminationDate = 1153
    End Enum

    Public Enum DeductionFrequencys
      _none
      EveryPayPeriod = 15401
      Week1 = 15402
      Week2 = 15403
      Week3 = 15404
      Week4 = 15405
      Week5 = 15406
    End Enum

    Public Enum DeductionShares
      _none
      Both = 15303
      Employee = 15301
      Employer = 15302
    End Enum

    Public Enum DeductionTaxAdjustmentActions
      _none
      A = 15802
      D = 15803
      N = 15801
      Q = 15805
      R = 15804
    End Enum

    Public Enum DeductionTypes
      _none
      ADD = 1022
      DED = 1021
      IBAD = 1024
      PERCENTOFNET = 1025
      PIK = 1023
    End Enum

    Public Enum DepreciationTypes
      _none
      N = 881
      SL = 882
    End Enum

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

    Public Enum EmailAddressTypes
      _none
      Bsnss = 1002
      Othr = 1004
      Prsnl = 1001
    End Enum

    Public Enum EmployeeStatuss
      _none
      Deceased = 16503
      Disabled = 16506
      Hired = 16501
      Leave = 16505
      Retired = 16504
      Terminated = 16502
    End Enum

    Public Enum EntryTypes
      _none
      Bdgt = 814
      BgnnngYr = 811
      Mnthly = 813
      Rglr = 815
      Yrly = 812
    End Enum

    Public Enum FederalIDTypes
      _none

      ATIN = 804
      EIN = 802
      ITIN = 803
      SSN = 801

    End Enum

    Public Enum FileTypes
      _none
      ASCII = 871
      Comma = 872
      Fixed = 873
      Spread = 875
      Tab = 874
    End Enum

    Public Enum FirstYearDepreciationTypes
      _none
      AM = 893
      FY = 894
      HY = 892
      N = 891
    End Enum

    Public Enum FixedAssetAccountTypes
      _none
      Dprctn = 911
      Expns = 912
      Invntry = 913
    End Enum

    Public Enum FixedAssetRecordTypes
      _none
      Crdt = 921
      Dbt = 922
      Expns = 923
      NA = 924
    End Enum

    Public Enum FixedAssetTransactionTypes
      _none
      Dprctn = 931
      Dspsl = 932
      RplcmntCst = 933
    End Enum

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
    End Enum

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
      CheckType = 111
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
      PrintStatus = 167
      ProcessStatus = 169

      Race = 28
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

    End Enum

    Public Enum Modules
      _none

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

    End Enum

    Public Enum PackageTypes
      _none
      Contract = 14901
      Extracurr = 14903
      Unit = 14902
    End Enum

    Public Enum PayCodeTypes
      _none
      ADD = 1061
      CON = 1063
      DED = 1062
      PIK = 1064
    End Enum

    Public Enum PayeeTypes
      _none
      Ded = 793
      DirDep = 791
      Emp = 792
      EmpDirDep = 795
      IBADDirDep = 796
      Vndr = 794
    End Enum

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
    End Enum

    Public Enum PermissionTypes
      _none
      B = 612
      F = 611
      N = 614
      Q = 615
      R = 613
    End Enum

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
    End Enum

    Public Enum PositionTypeUsages
      _none
      B = 278
      E = 277
      I = 276
    End Enum

    Public Enum PrintStatuss
      _none
      CheckCycleReprint = 16705
      OrigCheck = 16701
      ReplacedCheck = 16702
      ReplacedCopy = 16703
      ReprintedCopy = 16704
    End Enum

    ''' <summary>
    ''' ClceErrs and ClcSccss are stored codes 16903 and 16902. A process whose status was never set
    ''' reads as _none, which is 0.
    ''' </summary>
    Public Enum ProcessStatuss
      _none
      ClceErrs = 16903
      ClcSccss = 16902
      Cnclld = 16904
      EntryChngd = 16906
      Rnnng = 16901
      SystmFlr = 16905
    End Enum

    Public Enum RateTypes
      _none
      Fixed = 1044
      FixedTable = 1045
      MltplrPct = 1050
      Percent = 1048
      PercentOfNet = 1046
      PercentTable = 1047
    End Enum

    Public Enum ReceivedInFullStatuss
      _none
      C = 901
      F = 902
      I = 903
    End Enum

    Public Enum ReportTypes
      _none
      Comb = 16302
      Mnths = 16303
      Reg = 16301
    End Enum

    Public Enum ResidentStatuss
      _none
      Ctzn = 42
      NnRsdntAln = 44
      RsdntAln = 43
    End Enum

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

    Public Enum SalaryCalculationTypes
      _none
      Base = 15001
      FirstStep = 15003
      Prev = 15002
    End Enum

    Public Enum SectionPropertys
      _none
      DsplySctn = 1092
      DsplySctnWthHdngs = 1093
      DsplySctnWthLbls = 1094
      HdSctn = 1091
    End Enum

    Public Enum SortOrders
      _none
      ASC = 17001
      DESC = 17002
    End Enum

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
    End Enum

    ''' <summary>
    ''' There is no _none member, so a default 0 matches none of these groups.
    ''' </summary>
    Public Enum SystemFieldGroups
      DrctDpst = 1111
      FdrlFrm = 1113
      Rqstn = 1112
      VchrOptns = 1114
    End Enum

    Public Enum TaskStatuss
      _none
      Clsd = 85
      Cnclld = 86
      Opn = 84
    End Enum

    Public Enum TaxTables
      _none
      A = 1076
      C = 1071
      H = 1074
      M = 1073
      S = 1072
      X = 1075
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
    End Enum

    Public Enum TimeCardBasiss
      _none
      Actual = 11502
      ''' <summary>
      ''' The brackets escape the type keyword Decimal. TimeCardBasiss.Decimal is written without
      ''' them.
      ''' </summary>
      [Decimal] = 11501
      Round = 11503
    End Enum

    Public Enum TimeCardOvertimeCalculations
      _none
      Day = 14802
      Week = 14801
    End Enum

    Public Enum TotalSalaryCalculationTypes
      _none
      PctActual = 15102
      PctMain = 15103
      SalTable = 15101
    End Enum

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
      _none

      ''' <summary>
      ''' This member's code is 1. Changing it changes the number that identifies the procedure.
      ''' </summary>
      spsuFixPayPeriodEntriesWithNoBatches = 1

    End Enum

  End Structure

#End Region

End Structure
