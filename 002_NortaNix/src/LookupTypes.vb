Partial Public Structure SU
    'SYSTEM FIELDS
    Partial Public Structure SystemFields
        ''' <summary>
        ''' Keys are numbered 1 to 60 with no gaps and listed alphabetically. Because the numbers
        ''' are written out, the list can be re-sorted without changing any value, and a new key
        ''' takes 61 wherever its name sorts. Changing an existing number makes any number already
        ''' saved elsewhere point at a different key.
        ''' </summary>
        Public Enum PR
            ''' <summary>
            ''' Zero is what an unassigned PR variable holds, so _none stands for no setting and no
            ''' real key may use 0.
            ''' </summary>
            _none = 0
            AbsenceDaysThreshold = 1
            ACHHeaderLabelRecord = 2
            BenefitsPayable = 3
            CarriageReturn = 4
            CompanyIdentification = 5
            CompanyName = 6
            CompleteScheduleB = 7
            ContactEmail = 8
            ContactExtension = 9
            ContactFax = 10
            ContactName = 11
            ContactPhone = 12
            Copy2Count = 13
            CopyBCount = 14
            CopyCCount = 15
            CopyDCount = 16
            CurrentFiscalYearEnd = 17
            DatesTested = 18
            DefaultCheckReport = 19
            DefaultDirectDepositReport = 20
            DefaultPayeeReport = 21
            DeliveryAddress = 22
            EmailDirectDepositStubs = 23
            EmailMessage = 24
            EmailSubject = 25
            FourOnAPage = 26
            FromDisplayName = 27
            FromEmailAddress = 28
            ImmediateDestination = 29
            ImmediateDestinationName = 30
            ImmediateOrigin = 31
            ImmediateOriginName = 32
            KindOfEmployer = 33
            LeftMargin = 34
            LocationAddress = 35
            OriginatingDFIIdentification = 36
            OtherEIN = 37
            PayrollPurchaseOrderVendor = 38
            PostDetailToGeneralLedger = 39
            PreparerCode = 40
            PreprintedForms = 41
            PressureSeal = 42
            PrintControlNumber = 43
            PrintInstructionsForEmployee = 44
            PrintZeroBalanceChecks = 45
            ReportKey = 46
            SalariesPayable = 47
            ShowInactiveOnEmployeeFileSearch = 48
            SortCustomFieldKey = 49
            SpaceBetweenForms = 50
            SSNVerificationServiceCount = 51
            SSNVerificationServiceDate = 52
            SSNVerificationServiceRequesterID = 53
            TimeCardAMFrom = 54
            TimeCardAMTo = 55
            TimeCardOvertimeCalculation = 56
            TimeCardTimeDisplay = 57
            TopMargin = 58
            W2PersonalIdentificationNumber = 59
            W2TapeLibraryControlNumber = 60
        End Enum

        ''' <summary>
        ''' Keys run from 1 to 20 under the same numbering rules as PR; a new key takes 21.
        ''' DaysBeforeUserPasswordChangeRequired and EmailPassword also appear in SU, as 17 and 28.
        ''' The enums are separate types, so 3 here and 17 there are different values even though
        ''' the names match.
        ''' </summary>
        Public Enum WL
            _none = 0
            AllowPasswordRetrieval = 1
            ConsentMessageToDisplay = 2
            DaysBeforeUserPasswordChangeRequired = 3
            DefaultReceiptReport = 4
            DisconnectExistingWebLinkLogins = 5
            DisplayBudgetBalances = 6
            DisplayFundBalances = 7
            DisplayUnpostedLeaves = 8
            EmailPassword = 9
            EmailUserName = 10
            FromDisplayName = 11
            FromEmailAddress = 12
            InactivityTimeoutMinutes = 13
            InformationalMessageToDisplay = 14
            InvalidLoginAttemptsInMinutes = 15
            LockoutIPAfterAttempts = 16
            MaintenanceMessageToDisplay = 17
            NumberOfPayrollYearsToDisplay = 18
            PreventNewWebLinkLogins = 19
            WebLinkVersion = 20
        End Enum

        ''' <summary>
        ''' Inside SystemFields, this enum hides the outer structure of the same name. A bare SU
        ''' here therefore means this enum, and reaching the structure from in here needs
        ''' NortaNix.SU. Some names repeat across the three enums with different numbers. For
        ''' example, FromDisplayName is 27 in PR, 11 in WL and 35 here, so a number alone does not
        ''' say which setting it is without knowing its enum.
        ''' </summary>
        Public Enum SU
            ''' <summary>
            ''' As in PR and WL, _none is 0 and also the value of an unassigned variable. Keys run
            ''' from 1 to 70, and a new key takes 71.
            ''' </summary>
            _none = 0
            AccountsPayableFileType = 1
            AccountsReceivableFileType = 2
            Address1 = 3
            Address2 = 4
            AEANumber = 5
            BackgroundColor = 6
            BackupEmailNotification = 7
            BackupTime = 8
            BackupType = 9
            CheckForUpdates = 10
            CheckingAccounts = 11
            City = 12
            CompleteDailyBackup = 13
            CountyNumber = 14
            CustomerNumber = 15
            DatabaseVersion = 16
            DaysBeforeUserPasswordChangeRequired = 17
            Disclaimer = 18
            ''' <summary>
            ''' The seven Disclaimer font keys, 19 to 25, match the seven Message font keys, 44 to
            ''' 50, suffix for suffix. Adding a font attribute to one group leaves the other without
            ''' it.
            ''' </summary>
            DisclaimerFontBold = 19
            DisclaimerFontColor = 20
            DisclaimerFontItalics = 21
            DisclaimerFontName = 22
            DisclaimerFontSize = 23
            DisclaimerFontStrikeout = 24
            DisclaimerFontUnderline = 25
            DistrictNumber = 26
            EmailAddress = 27
            EmailPassword = 28
            EmailUserName = 29
            EnableSSL = 30
            FaxNumber = 31
            FederalID = 32
            FiscalYearEndMonth = 33
            FixedAssetInventoryFileType = 34
            FromDisplayName = 35
            FromEmailAddress = 36
            GeneralLedgerFileType = 37
            LastBackupAttempt = 38
            LastGeneralLedgerPost = 39
            LastPurchaseOrderNumber = 40
            LastRequisitionNumber = 41
            LastSuccessfulBackup = 42
            MailServer = 43
            MessageFontBold = 44
            MessageFontColor = 45
            MessageFontItalics = 46
            MessageFontName = 47
            MessageFontSize = 48
            MessageFontStrikeout = 49
            MessageFontUnderline = 50
            NegotiationsContractYear = 51
            NumberOfBackupsToKeep = 52
            NumberOfDaysToKeepBackups = 53
            NumberOfEmailsPerGroup = 54
            Organization = 55
            PauseBetweenGroups = 56
            PaymentSystem = 57
            PayrollFileType = 58
            PhoneNumber1 = 59
            PhoneNumber2 = 60
            PortNumber = 61
            ReversingGAAP = 62
            RSSFeed = 63
            SendEmailsInGroups = 64
            SQLBackupDirectory = 65
            State = 66
            TemplateFile = 67
            ToEmailAddress = 68
            UASDirectory = 69
            ZipCode = 70
        End Enum
    End Structure

    'TABLES
    Public Enum Tables
        ''' <summary>
        ''' Zero is the default of any enum variable, so a Tables field left unset reads as _none
        ''' rather than a real table. Members run from 1 to 390 without gaps, listed alphabetically
        ''' by name prefix. A new table placed in the middle of the list needs the next unused
        ''' number, 391, rather than pushing later numbers up. ToString gives the member name, for
        ''' example "tapChecks", so a rename changes that text even though the number stays the
        ''' same.
        ''' </summary>
        _none = 0
        tap1099Adjustments = 1
        tapAccountsPayableBatches = 2
        tapApprovalTreeMasks = 3
        tapApprovalTrees = 4
        tapApprovalTreesUsers = 5
        tapChecks = 6
        tapCostCenters = 7
        tapForm1099 = 8
        tapInvoiceDetails = 9
        tapInvoices = 10
        tapPurchaseOrderDetails = 11
        tapPurchaseOrders = 12
        tapRequisitionComments = 13
        tapRequisitionDetailBids = 14
        tapRequisitionDetails = 15
        tapRequisitions = 16
        tapRequisitionsUsers = 17
        tapShipToAddresses = 18
        tapVendorGroups = 19
        tapVendors = 20
        tapVendorsChartOfAccounts = 21
        tapVendorsCustomText = 22
        tapVendorsVendorGroups = 23
        tfaAssetDisposals = 24
        tfaAssets = 25
        tfaAssetsChartOfAccounts = 26
        tfaAssetsCustomReference = 27
        tfaAssetsCustomText = 28
        tfaAssetsScanned = 29
        tfaAssetTransactions = 30
        tfaBuildings = 31
        tfaClasses = 32
        tfaConditions = 33
        tfaDepartments = 34
        tfaDisposalTypes = 35
        tfaFixedAssetsBatches = 36
        tfaOwners = 37
        tfaRoomInventory = 38
        tfaRooms = 39
        tfaSites = 40
        tfaSubClasses = 41
        tfaSubClassesChartOfAccounts = 42
        tfaUnpostedCatchUpDepreciation = 43
        tfaUnpostedDepreciation = 44
        tfaUnpostedReplacementCosts = 45
        tfcAddresses = 46
        tfcAssetDisposals = 47
        tfcAssets = 48
        tfcAssetsChartOfAccounts = 49
        tfcAssetsCustomLookupFields = 50
        tfcAssetsCustomText = 51
        tfcAssetTransactions = 52
        tfcBuildings = 53
        tfcClasses = 54
        tfcConditions = 55
        tfcCustomFields = 56
        tfcCustomLookupFields = 57
        tfcCustomLookupLists = 58
        tfcDepartments = 59
        tfcDisposalTypes = 60
        tfcEntities = 61
        tfcFiscalYears = 62
        tfcOwners = 63
        tfcRooms = 64
        tfcSites = 65
        tfcSubClasses = 66
        tfcSubClassesChartOfAccounts = 67
        tglAccountChangeHistory = 68
        tglAccountGroups = 69
        tglAccountTypes = 70
        tglChangeAccountReferences = 71
        tglChangeAccounts = 72
        tglChangeAccountStructures = 73
        tglChangeReferences = 74
        tglChartOfAccounts = 75
        tglChartOfAccountsAccountGroups = 76
        tglChartOfAccountsReferences = 77
        tglCheckingAccounts = 78
        tglCheckingAccountsFunds = 79
        tglChecks = 80
        tglCrosswalkAccounts = 81
        tglDirectDepositBanks = 82
        tglDirectDepositCheckDistributions = 83
        tglDirectDepositDebitRecords = 84
        tglDirectDepositEntities = 85
        tglDirectDepositEntitiesChecks = 86
        tglDirectDepositHeaders = 87
        tglFiscalYears = 88
        tglFunds = 89
        tglFundsChartOfAccounts = 90
        tglFundsFiscalYears = 91
        tglGeneralLedgerBatches = 92
        tglReceivedFroms = 93
        tglReceivedFromsChartOfAccounts = 94
        tglReferences = 95
        tglStateReports = 96
        tglStateReportsBaseInfo = 97
        tglStateReportsChartOfAccounts = 98
        tglStateReportsFunds = 99
        tglStateReportsFundsOptions = 100
        tglStateReportsNames = 101
        tglStateReportsRevenue = 102
        tglStateReportsSDAR = 103
        tglStateReportsValues = 104
        tglStateReportsWYAR = 105
        tglStateReportsYears = 106
        tglStructures = 107
        tglStructureSegments = 108
        tglStructureTypes = 109
        tglStructureTypesStructureSegments = 110
        tglTransactions = 111
        tglTransfer = 112
        tglWyParrascopeTransactions = 113
        thrBenefitLevels = 114
        thrBenefits = 115
        thrBenefitsCOBRA = 116
        thrBenefitsDependents = 117
        thrBenefitsEmployees = 118
        thrBenefitTypes = 119
        thrBuildings = 120
        thrCertificates = 121
        thrCertificatesCertificateTypes = 122
        thrCertificateScreenLayouts = 123
        thrCertificatesEducationHistory = 124
        thrCertificateTypes = 125
        thrCertificateTypesEndorsements = 126
        thrChecklistInstances = 127
        thrChecklists = 128
        thrChecklistTaskInstances = 129
        thrChecklistTasks = 130
        thrContinuingEducation = 131
        thrCourses = 132
        thrCourseTypes = 133
        thrDegrees = 134
        thrDepartments = 135
        thrDependents = 136
        thrEducationHistory = 137
        thrEEOTotals = 138
        thrEmployerHistory = 139
        thrEmploymentHistory = 140
        thrEndorsements = 141
        thrEndorsementTypes = 142
        thrEvaluationRatings = 143
        thrEvaluationRatingTypes = 144
        thrEvaluations = 145
        thrEvaluationTypes = 146
        thrFMLALeaves = 147
        thrGradeLevels = 148
        thrLanesDegrees = 149
        thrLanesPositionTitles = 150
        thrMilitaryService = 151
        thrMiscellaneousPayments = 152
        thrPositions = 153
        thrPositionsEmployees = 154
        thrPositionTitles = 155
        thrPositionTypes = 156
        thrRooms = 157
        thrSchools = 158
        thrSchoolTypes = 159
        thrSickBankDeposits = 160
        thrSickBanks = 161
        thrSickBankWithdrawals = 162
        thrSites = 163
        thrSystem = 164
        thrTraining = 165
        thrTrainingEvents = 166
        thrTrainingEventsEmployees = 167
        thrTrainingTypes = 168
        thrWorkersCompensationClaims = 169
        thrWorkersCompensationInjuries = 170
        thrWorkersCompensationLostWork = 171
        thrWorkersCompensationTreatments = 172
        tngDollarCalculations = 173
        tngEmployeeDeductionCalculations = 174
        tngEmployeeNegotiationRates = 175
        tngLanes = 176
        tngPackageDeductions = 177
        tngPackageDeductionsRates = 178
        tngPackageImportDetails = 179
        tngPackages = 180
        tngPackagesPayCodes = 181
        tngPackagesPayGroups = 182
        tngPercentageCalculations = 183
        tngSalarySchedules = 184
        tngSalaryTotalCalculations = 185
        tngSteps = 186
        tngUpdatePayrollContracts = 187
        tprBeginningBalanceDeductions = 188
        tprBeginningBalanceTaxes = 189
        tprBeginningBalanceWages = 190
        tprChecksDeductions = 191
        tprChecksEarnings = 192
        tprDeductionLimits = 193
        tprDeductionPayables = 194
        tprDeductionRates = 195
        tprDeductions = 196
        tprDeductionsPayCodes = 197
        tprDeductionTaxAdjustments = 198
        tprEmployeeCustomDates = 199
        tprEmployeeCustomNumeric = 200
        tprEmployeeCustomReference = 201
        tprEmployeeCustomText = 202
        tprEmployeeDates = 203
        tprEmployeeDeductions = 204
        tprEmployeeDeductionsFrequency = 205
        tprEmployeeDeductionsShare = 206
        tprEmployeeDirectDeposit = 207
        tprEmployeeDirectDepositFrequency = 208
        tprEmployeeLeaveDetails = 209
        tprEmployeeLeaves = 210
        tprEmployees = 211
        tprEmployeesRaces = 212
        tprEmployeeTaxes = 213
        tprEmployeeTaxesFrequency = 214
        tprEmployeeWages = 215
        tprEmployeeWagesChartOfAccounts = 216
        tprEmployeeWagesCrossReference = 217
        tprForm941 = 218
        tprFormW2 = 219
        tprFormW2Detail = 220
        tprGeneralLedgerDistributionDetail = 221
        tprIABedsAssignment = 222
        tprIABedsDemographics = 223
        tprIABedsProgram = 224
        tprIXRATRO = 225
        tprIXRATRODetails = 226
        tprIXRATROPayPeriodEntries = 227
        tprIXRATROWages = 228
        tprLeaves = 229
        tprMOSISCore = 230
        tprMOSISSchool = 231
        tprNDEmployeeCompensation = 232
        tprNEStaffAssignment = 233
        tprNEStaffTemplate = 234
        tprPayCodes = 235
        tprPayCodesChartOfAccounts = 236
        tprPayeeEarnings = 237
        tprPayeeEarningsChartOfAccounts = 238
        tprPayees = 239
        tprPayGroups = 240
        tprPayPeriodEntries = 241
        tprPayPeriodEntriesChartOfAccounts = 242
        tprPayPeriodEntriesCrossReference = 243
        tprPayrollBatches = 244
        tprPayrollDeductions = 245
        tprPayrollDeductionsChartOfAccounts = 246
        tprPayrollDeductionsCrossReference = 247
        tprPayrollDirectDeposit = 248
        tprPayrollEarnings = 249
        tprPayrollEarningsChartOfAccounts = 250
        tprPayrollEarningsCrossReference = 251
        tprPayrollFeedback = 252
        tprPayrollMessages = 253
        tprPayrollOptionsDates = 254
        tprPayrollOptionsEmployees = 255
        tprPayrollOptionsPayGroups = 256
        tprPayrollTaxes = 257
        tprPayrollTaxesChartOfAccounts = 258
        tprRegisterCumulative = 259
        tprStateReports = 260
        tprStateReportsBaseInfo = 261
        tprStateReportsBatches = 262
        tprStateReportsDates = 263
        tprStateReportsDeductions = 264
        tprStateReportsFiscalYears = 265
        tprStateReportsLeaves = 266
        tprStateReportsPayGroups = 267
        tprStateReportsRates = 268
        tprStateReportsReferences = 269
        tprStateReportsTaxes = 270
        tprTaxes = 271
        tprTaxTableMaster = 272
        tprTaxTableMasterMultiplier = 273
        tprTaxTables = 274
        tprTaxTablesMultiplier = 275
        tprTaxTablesRules = 276
        tprTaxTablesScreenLayout = 277
        tprTaxTest = 278
        tprTimeCards = 279
        tprUnpostedEmployeeChecks = 280
        tprUnpostedPayeeChecks = 281
        tprUnpostedPayrollDeductions = 282
        tprUnpostedPayrollDeductionsChartOfAccounts = 283
        tprUnpostedPayrollDeductionsCrossReference = 284
        tprUnpostedPayrollEarnings = 285
        tprUnpostedPayrollEarningsChartOfAccounts = 286
        tprUnpostedPayrollEarningsCrossReference = 287
        tprUnpostedPayrollTaxes = 288
        tprUnpostedPayrollTaxesChartOfAccounts = 289
        tprWorkersCompensationClasses = 290
        trwAdditionalFields = 291
        trwCategories = 292
        trwCategoriesReports = 293
        trwCategoriesViewGroups = 294
        trwDefaultDataTypes = 295
        trwDefaultSectionFonts = 296
        trwDefaultSettings = 297
        trwFormats = 298
        trwFormulas = 299
        trwFormulasViews = 300
        trwMapCategories = 301
        trwMapClauses = 302
        trwMapDeprecatedFields = 303
        trwMapFields = 304
        trwMapFlexibleFields = 305
        trwMapIgnoredFields = 306
        trwMapIgnoredQueries = 307
        trwMapIgnoredReports = 308
        trwMapReportParameters = 309
        trwMapSystemFields = 310
        trwMapViewGroups = 311
        trwOperators = 312
        trwParameterTypes = 313
        trwQueues = 314
        trwReportLists = 315
        trwReportParameters = 316
        trwReportParametersReportSelection = 317
        trwReports = 318
        trwReportSelection = 319
        trwReportTemplates = 320
        trwSavedSettings = 321
        trwVariables = 322
        trwViewGroupJoinColumns = 323
        trwViewGroupJoins = 324
        trwViewGroupMembers = 325
        trwViewGroups = 326
        trwViewGroupsModules = 327
        trwViewJoinColumns = 328
        trwViews = 329
        tsuAddresses = 330
        tsuAliases = 331
        tsuAudit = 332
        tsuBatches = 333
        tsuCommonTasksDefaults = 334
        tsuCommonTasksUsers = 335
        tsuCustomers = 336
        tsuCustomersModules = 337
        tsuCustomFields = 338
        tsuCustomFieldsReference = 339
        tsuEmailAddresses = 340
        tsuEntities = 341
        tsuFederalFormBoxes = 342
        tsuFederalFormBoxValues = 343
        tsuFederalFormNames = 344
        tsuFederalFormPrintFormats = 345
        tsuFederalFormPrintOptions = 346
        tsuFederalForms = 347
        tsuFiscalYears = 348
        tsuFormActivity = 349
        tsuFormControls = 350
        tsuForms = 351
        tsuFormsFormControls = 352
        tsuFormsForms = 353
        tsuFormsReports = 354
        tsuFormsSystemFields = 355
        tsuFormsViewGroups = 356
        tsuFormTypes = 357
        tsuFormTypesPermissionTypes = 358
        tsuImportSpecificationFields = 359
        tsuImportSpecifications = 360
        tsuLookUpLists = 361
        tsuLookUpValues = 362
        tsuRecordChanges = 363
        tsuRecordDeletions = 364
        tsuScreenPreferences = 365
        tsuScreenSettings = 366
        tsuScreenSplitterPreferences = 367
        tsuStatesProvinces = 368
        tsuSystemFields = 369
        tsuSystemLog = 370
        tsuUsers = 371
        tsuUsersAccountGroups = 372
        tsuUsersActivity = 373
        tsuUsersApprovalTrees = 374
        tsuUsersForms = 375
        tsuUsersFormsFormControls = 376
        tsuUsersFormsForms = 377
        tsuUsersModules = 378
        tsuUsersReports = 379
        tsuUsersRooms = 380
        tsuUsersViewGroups = 381
        tsuUsersWebReports = 382
        tsuVersionAttempt = 383
        tsuWizardCheckDetails = 384
        tsuWizardFields = 385
        tsuWizards = 386
        tsuWizardSections = 387
        tsuWizardSetupFields = 388
        twlLockout = 389
        twlW2Years = 390
    End Enum
End Structure

'OPTIONS
Public Enum SearchSelection As Byte
    ''' <summary>
    ''' No values are given, so members count up from 0 in the order written: Add is 0, Canceled 1,
    ''' and so on to Validate at 8. Reordering the list or inserting a member shifts every later
    ''' number. There is no neutral zero member, so a SearchSelection that was never assigned reads
    ''' as Add.
    ''' </summary>
    Add
    Canceled
    Edit
    Imported
    ReValidate
    Save
    Selected
    TabChanged
    Validate
End Enum

''' <summary>
''' This is Byte-based with implicit numbering, LoadForm 0 through SearchForm 4. An unassigned
''' UserActions reads as LoadForm. At most 256 members fit in a Byte. Only a member added at the end
''' leaves the existing numbers unchanged.
''' </summary>
Public Enum UserActions As Byte
    LoadForm
    RunReport
    SaveRecord
    SearchEdit
    SearchForm
End Enum
