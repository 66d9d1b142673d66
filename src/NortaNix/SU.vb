Imports Infragistics.Win
Imports Microsoft.VisualBasic.PowerPacks

<System.CLSCompliant(False)>
Partial Public Structure SU
    ''' <summary>
    ''' Visual Basic requires a structure to declare at least one instance field or event, so
    ''' this field must stay while the structure holds only enums.
    ''' </summary>
    Private x As Boolean 'Just a placeholder for the 'Class Definitions' Comment Statement?

#Region "'Class Definitions'"

#Region "Enumerations"
    ''' <summary>
    ''' Every member has an explicit number, running without gaps from 0 to 255. A new member needs
    ''' a number not yet used: reusing one makes both names the same value, and ToString then
    ''' returns only one of the two names.
    ''' </summary>
    Public Enum AdditionalSelectInfo As Integer
        ''' <summary>
        ''' Zero is _none, so an unassigned value requests nothing extra.
        ''' </summary>
        _none = 0
        ''' <summary>
        ''' The numbers follow three separate alphabetical runs, not the alphabet as a whole. 1 and
        ''' 2 hold underscore names, 3 to 24 are one run, 25 to 31 are more underscore names, and 32
        ''' to 255 are the longest run. So Balance is 3 while AccountFields is 32.
        ''' </summary>
        _TableName = 1
        _ProcedureName = 2
        Balance = 3
        CombineIDs = 4
        Count = 5
        Dprctn = 6
        DprctnCalc = 7
        DprctnCredit = 8
        DprctnDebit = 9
        DprctnPosted = 10
        DprctnUnPosted = 11
        DspslCredit = 12
        DspslDebit = 13
        Expense = 14
        InvntryCredit = 15
        InvntryDebit = 16
        PermissionTypes = 17
        PO = 18
        Revenue = 19
        RplcmntCst = 20
        Subtotals = 21
        SystemField = 22
        Tax = 23
        WebForms = 24
        ''' <summary>
        ''' _Expense at 31 is a different value from Expense at 14 and from ExpenseAccount at 120,
        ''' so names that differ only by a leading underscore are never interchangeable.
        ''' </summary>
        _AccumulatedAmortization = 25
        _AccumulatedAmortizationCost = 26
        _AccumulatedDepreciation = 27
        _AccumulatedDepreciationExpenses = 28
        _Asset = 29
        _BlankLine = 30
        _Expense = 31
        AccountFields = 32
        Accounts_Payable_Management = 33
        AccumulatedDepreciation = 34
        ActiveOnly = 35
        ActivityBase = 36
        Additional = 37
        AdditionalBlankRow = 38
        AdditionalSelectInfoNoApplication = 39
        AddNewAssets_ExpenseAccounts = 40
        AddNothing = 41
        AddRemoveRights = 42
        Adjustments = 43
        Advanced = 44
        AffectedLedgerTransactions = 45
        After = 46
        All = 47
        Alphabetically = 48
        ApPurchaseOrderHistoryItemOutstanding = 49
        AssetCredit = 50
        AssetDebit = 51
        AssetReplacementCost = 52
        AuditTrailTable = 53
        Base_Fields = 54
        Base_Fields_Child = 55
        Batch = 56
        BatchCashTable = 57
        BatchDetail = 58
        BatchDistributionTable = 59
        BatchesPost = 60
        BatchTotals = 61
        Blank = 62
        ByForeignKey = 63
        cai_AvailablePostAccounts = 64
        CancelSaleOfAsset = 65
        cdsSort = 66
        ChartOfAccount = 67
        ChartofAcctFaAcctsCAccumDeprSub = 68
        ChartofAcctFaAcctsDeprExpBudgetSub = 69
        ChartofAcctFaAcctsDeprExpSub = 70
        ChartofAcctFaAcctsFDeprBudgetSub = 71
        CheckBox = 72
        CheckImport = 73
        CheckN1Z = 74
        chkCustomTransactions = 75
        chkParentForm = 76
        CoaReferenceTypeFund = 77
        CoaReferenceTypeTrustAssets = 78
        CoaReferenceTypeTrustLiabilities = 79
        Company = 80
        Contains = 81
        ContinuedExtraTable = 82
        ControlsDefaultValue = 83
        CopyEmployeeDeduction = 84
        Current = 85
        CurrentRecord = 86
        CustomFieldsReference = 87
        CustomOnlyFormats = 88
        DataFromControlParent = 89
        DataOnly = 90
        DataTableName = 91
        DeductionCount = 92
        ''' <summary>
        ''' Default is a Visual Basic keyword, so the member is written in brackets; the brackets
        ''' are not part of the name, and ToString gives Default.
        ''' </summary>
        [Default] = 93
        DefaultUserData = 94
        DefaultValidate = 95
        DefaultView = 96
        Depreciation = 97
        DepreciationAccumulated = 98
        Description = 99
        Detail = 100
        Display = 101
        Disposal_Debit_Credit_Entries = 102
        Disposal_Depreciation_Entries = 103
        DisposalBalanceEntry = 104
        DisposalBatchTotals = 105
        DisposalEntries = 106
        DisposalEntries2 = 107
        DisposalEntries3 = 108
        DistinctValues = 109
        Employee_BeginningBalances = 110
        EmployeeDefaultData = 111
        EmployeeFTE = 112
        EmployeeLeaves = 113
        EmployeeNames = 114
        EmployeeWorkLocationInfo = 115
        EmployerID = 116
        Empty = 117
        EndorsementsForSpecificCertificateType = 118
        Entity = 119
        ExpenseAccount = 120
        ExtraTable = 121
        FaAccumulated = 122
        FaAssetTransaction_Cost = 123
        FaAssetTransaction_Depreciation = 124
        FAAT_ConvRevalInsert_Key = 125
        FAAT_Disposal_Key = 126
        FAAT_Impairment_Key = 127
        FaExpense = 128
        FaInventory_Inventories = 129
        FaInventory_ReservedForInventories = 130
        Field = 131
        First = 132
        FirstTableInDataset = 133
        FixedAssetFields = 134
        FixedAssetGridTable = 135
        FixedEdits = 136
        fltAllowModifyBudget = 137
        ForeignKey = 138
        GLAccountNumberBank = 139
        GLFlexWizardAccounts = 140
        GLFlexWizardFunds = 141
        GLFlexWizardSegments = 142
        GroupBy = 143
        GroupByInvoice = 144
        GroupName = 145
        HasActive = 146
        ifNone = 147
        ifOnlyAdditional = 148
        Import = 149
        ImportGridTable = 150
        Inactive = 151
        IncludeBlanks = 152
        IncludeCreationInfo = 153
        IncludeData1099s = 154
        IncludeFiles1099s = 155
        IsGrant_nProjectKey = 156
        ''' <summary>
        ''' None_ is 177, not 0: unlike None, it is no alias of _none, so a test for zero never
        ''' matches it. Blank, Empty, NoneSelected and NoValue are likewise nonzero.
        ''' </summary>
        IsJC_nProjectKey = 157
        Join = 158
        JoinTables = 159
        JoinVendor = 160
        JustFunds = 161
        Lanes = 162
        LedgerTransactions = 163
        LeftJoin = 164
        Lookup = 165
        Manual = 166
        Memo = 167
        ModuleHistory = 168
        Month = 169
        Name = 170
        Name_Or_Person_Or_Assignment_Or_Room_Or_Tag = 171
        NewDatasetJoin = 172
        NgReasons = 173
        No_user_info = 174
        NoBlank = 175
        NoBusinessLogic = 176
        None_ = 177
        NoneSelected = 178
        NoNullForeignKeys = 179
        NoSelectInfoNeeded = 180
        NotApplicable = 181
        NoValue = 182
        OnlyOneRowSelect = 183
        OnSearchGrid = 184
        Open = 185
        Options = 186
        OrderCurrencyReceipts = 187
        OrderFollowsPrimaryKeySort = 188
        Original_Fixed_Assets_Cost_Transaction = 189
        Page_Select = 190
        Paid = 191
        PayCodes = 192
        PO_D_N_E_None = 193
        POOriginalData = 194
        PoPurchaseOrderInfo = 195
        PrCross = 196
        PrimaryKeyParents = 197
        PrMORetirementPayrollCycle = 198
        ProcedureSelect = 199
        PurchaseOrder = 200
        PurchaseOrderBatchSum = 201
        QueryAuditTrailTable = 202
        ''' <summary>
        ''' Written in lower case, so ToString gives range, and a case-sensitive comparison or a
        ''' default Enum.Parse will not match Range.
        ''' </summary>
        range = 203
        RecordsWithGroup = 204
        ReplacementCost = 205
        RequisitionBids = 206
        ResultsGridForAssetSearch = 207
        ResultsGridForAssetSearchImport = 208
        ResultsGridForAssignChartOfAccountNumbers = 209
        ResultsGridForAssignFundingCoAs = 210
        ResultsGridForChartOfAccountNumbers = 211
        ResultsGridForInvalidCOAs = 212
        ResultsGridForMassReclassify = 213
        RetirementCodeLink = 214
        Reverse_Original_Fixed_Assets_Cost_Transaction = 215
        RollupToGlobal = 216
        RollupToRenew = 217
        Rtrim = 218
        sCompany = 219
        SelectAll = 220
        SelectAllButton = 221
        SelectedCheckBox = 222
        Settings = 223
        sExpenseCode = 224
        sGroupCode = 225
        ShowPendingEntries = 226
        ShowPossibleCodes = 227
        SickBankKey = 228
        sIncomeCode = 229
        Sort = 230
        SortOrder = 231
        StandardRate = 232
        State = 233
        Status = 234
        SU_SELECT_NO_INFO = 235
        SystemSetup = 236
        Total = 237
        TotalGridItems = 238
        TotalPurchaseOrderAmount = 239
        Totals = 240
        TransactionCount = 241
        TransactionsGL = 242
        Transfers = 243
        UnselectAllButton = 244
        Unspecified = 245
        UseBatchKey = 246
        Users = 247
        Valid = 248
        VendorDirectDeposit = 249
        VendorPoAddress = 250
        VendorTaxAddress = 251
        VoidOrReverseAsset = 252
        W = 253
        WithBenefitType = 254
        ''' <summary>
        ''' Year, at 255, is the highest number. None, declared after it, does not become 256,
        ''' because its value is given as _none rather than counted on from the line before.
        ''' </summary>
        Year = 255
        ' Some callers write None for _none; it is the same value.
        None = _none
    End Enum
    ''' <summary>
    ''' SQL and SQL2000 are separate values, 0 and 3, so a check for SQL does not also accept
    ''' SQL2000.
    ''' </summary>
    Public Enum DatabaseType As Integer
        ''' <summary>
        ''' SQL is zero, so an unassigned DatabaseType reads as SQL, not as no choice.
        ''' </summary>
        SQL = 0
        Access = 1
        OleDb = 2
        SQL2000 = 3
    End Enum
    ''' <summary>
    ''' Ship_To at 9 and ShipTo at 10 are two distinct values, as are EmployerHistory at 2 and
    ''' Employer at 7, so a comparison must use the exact member.
    ''' </summary>
    Public Enum EntityRoles As Integer
        _none = 0
        Employee = 1
        EmployerHistory = 2
        Payee = 3
        ReceivedFrom = 4
        ShipToAddress = 5
        Vendor = 6
        Employer = 7
        Force = 8
        Ship_To = 9
        ShipTo = 10
    End Enum
    ''' <summary>
    ''' _none is 0, so an unset value names no form; the forms count on from 1 in declared order.
    ''' </summary>
    Public Enum FederalFormNames As Integer
        _none = 0
        F1099MISC = 1
        F941 = 2
        FW2 = 3
    End Enum

    ''' <summary>
    ''' The enums below are named as their callers use them. Those whose values are column,
    ''' table or parameter names are read with ToString. The NgLane* values are converted to
    ''' SU.Fields with CType before ToString, so each one carries the number of the Fields value
    ''' of the same name.
    ''' </summary>
    Public Enum AccumulationFieldNames As Integer
        ''' <summary>
        ''' From here on most enums give no numbers, so each member takes its position from 0.
        ''' Reordering or inserting members renumbers every later one; only the ToString names stay
        ''' fixed.
        ''' </summary>
        apVendorInvoiceDetailTotal
    End Enum
    ''' <summary>
    ''' _none comes first and so takes 0, which makes DollarAmount 1, PercentIncrease 2 and
    ''' StepIncrease 3.
    ''' </summary>
    Public Enum CodeValues As Integer
        _none
        DollarAmount
        PercentIncrease
        StepIncrease
    End Enum
    ''' <summary>
    ''' With one member, AcquisitionDepreciation is 0, the default of the type.
    ''' </summary>
    Public Enum CollectionKeys As Integer
        AcquisitionDepreciation
    End Enum
    Public Enum ControlMaster As Integer
        ControlName
        Field
        UserDefined
    End Enum
    ''' <summary>
    ''' As with SU itself, the unused Boolean is what lets this structure be declared; the structure
    ''' only groups CompanyInformation, reached as SU.Data.CompanyInformation.
    ''' </summary>
    Public Structure Data
        Private x As Boolean
        Public Enum CompanyInformation As Integer
            TaId
        End Enum
    End Structure
    ''' <summary>
    ''' Passed where a band index is expected, so Bit is 0, the first band.
    ''' </summary>
    Public Enum DataTypes As Integer
        Bit
    End Enum
    Public Enum DepartmentDepartmentFields As Integer
        FTE
    End Enum
    ''' <summary>
    ''' Each of these two enums has one member, 0. Any other number cast to the type is still legal,
    ''' and its ToString gives digits rather than a name.
    ''' </summary>
    Public Enum ErrorNumber As Integer
        NoError = 0
    End Enum
    Public Enum Errors As Integer
        None = 0
    End Enum
    ''' <summary>
    ''' IdentityControl indexes, from 0.
    ''' </summary>
    Public Enum IDSpots As Integer
        ''' <summary>
        ''' The names count from one while the values count from zero: ID1 is index 0 and ID3 index
        ''' 2.
        ''' </summary>
        ID1
        ID2
        ID3
    End Enum
    Public Enum LeaveTypes As Integer
        Description
        ehourTypeID
        LeaveTypeKey
    End Enum
    ''' <summary>
    ''' IdentityControl indexes, from 0.
    ''' </summary>
    Public Enum LevelsEmployee As Integer
        DateStartedLeave
        LeaveSequenceNumber
    End Enum
    ''' <summary>
    ''' Like SU.Data, these structures group lookup enums under one name, each kept declarable by
    ''' its unused x field. In every one of their enums _none is 0 and the named entries follow from
    ''' 1, so SeniorityDate, for example, is 3.
    ''' </summary>
    Public Structure LookUpInt
        Private x As Boolean
        Public Enum DeductionFrequencyTypes As Integer
            _none
            FromList
            Installment
            Miscellaneous
            Scheduled
        End Enum
    End Structure
    Public Structure LookupKeys
        Private x As Boolean
        Public Enum DateType As Integer
            _none
            EffectiveDate
            InitiationDate
            SeniorityDate
        End Enum
        Public Enum DeductionRateK As Integer
            _none
            Flat_Amount
            Hourly_Amount
            Limit
        End Enum
        Public Enum DeductionTypeK As Integer
            _none
            EmployeeContribution
            EmployerContribution
            EmployerExpense
            EmployerOnly
            EmployerPayable
        End Enum
    End Structure
    Public Structure Lookups
        Private x As Boolean
        Public Enum DropDownList As Integer
            _none
            Layout
            PayeeAccountNumber
            PayeePayeeNumber
        End Enum
    End Structure
    Public Enum LookUpTypes As Integer
        states
    End Enum
    ''' <summary>
    ''' Each value is taken from Fields, so renumbering Fields moves these values with it, and the
    ''' numbers here need be neither consecutive nor in member order. A member set to a different
    ''' Fields value would print that other field's name after the CType.
    ''' </summary>
    Public Enum NgLaneDtl As Integer
        bemCode = Fields.bemCode
        DateTimeStamp = Fields.DateTimeStamp
        ngdRole = Fields.ngdRole
        ngdSequence = Fields.ngdSequence
        ngdtKey = Fields.ngdtKey
        Version = Fields.Version
    End Enum
    Public Enum NgLaneFrom As Integer
        beKey = Fields.beKey
    End Enum
    ''' <summary>
    ''' DateTimeStamp and Version hold one value across NgLaneDtl, NgLanes and NgLaneTo, and beKey
    ''' does across NgLanes and NgLaneFrom, because all take it from the same Fields member; a CType
    ''' between these enums therefore keeps the name.
    ''' </summary>
    Public Enum NgLanes As Integer
        beKey = Fields.beKey
        DateTimeStamp = Fields.DateTimeStamp
        ngldcDesc = Fields.ngldcDesc
        ngldot = Fields.ngldot
        nglName = Fields.nglName
        Version = Fields.Version
    End Enum
    Public Enum NgLaneTo As Integer
        DateTimeStamp = Fields.DateTimeStamp
        nglDept = Fields.nglDept
        nglKey = Fields.nglKey
        Version = Fields.Version
    End Enum
    Public Enum PackageFields As Integer
        PackageKey
    End Enum
    Public Enum PaCoSt As Integer
        EndDate
    End Enum
    ''' <summary>
    ''' ToString keeps the ty prefix, giving tyEmployee rather than Employee.
    ''' </summary>
    Public Enum PayeeTypes As Integer
        _none
        tyEmployee
        tyPayee
        tyStudent
    End Enum
    ''' <summary>
    ''' _none takes 0, so GroupSequence is 1 and PayPeriodDistributionID 2.
    ''' </summary>
    Public Enum PayPeriodGLColumns As Integer
        _none
        GroupSequence
        PayPeriodDistributionID
    End Enum
    Public Enum PayrollCodes As Integer
        Description
        ID
        MaxRate
        MinRate
        PayCodeKey
        SystemDefined
    End Enum
    ''' <summary>
    ''' IdentityControl indexes, from 0.
    ''' </summary>
    Public Enum PIndex As Integer
        ''' <summary>
        ''' Unlike IDSpots, each name gives its own value: P0 is 0 and P2 is 2.
        ''' </summary>
        P0
        P1
        P2
    End Enum
    Public Enum PLC_IDs As Integer
        _none
        ContributionEntered
        TaxEntered
        TaxFixedRates
    End Enum
    ''' <summary>
    ''' ChangedByUserKey is 0 here but 2 in PrPayPeriodEntries. The same column name carries
    ''' different numbers in different enums, so values from two enums can be compared only through
    ''' their ToString names.
    ''' </summary>
    Public Enum PrBatch As Integer
        ChangedByUserKey
        ChangedDate
    End Enum
    Public Enum PrChartOfAccount As Integer
        CoEstimateKey
        FromPrPayPeriodEntryKey
    End Enum
    Public Enum PrEmployeeLeaveBalances As Integer
        EmployeeKey
        HoursPlus
    End Enum
    Public Enum PrEmployeeLeaveHistory As Integer
        Description
    End Enum
    ''' <summary>
    ''' Twenty-two members, numbered 0 to 21 in alphabetical order. Inserting one in the middle
    ''' shifts every later member; PrBatchKey, for instance, is now 17.
    ''' </summary>
    Public Enum PrPayPeriodEntries As Integer
        AccountKey
        Amount
        ChangedByUserKey
        ChangedDate
        CoDivisionKey
        CoPersonnelKey
        Description
        EstimateKey
        EstimateNumber
        GlDepartmentKey
        Hours
        MonthItem
        PayDate
        PayRate
        PeriodEndDate
        PoOrderItem
        PrActivityKey
        PrBatchKey
        PrPayCodeKey
        PrPayPeriodEntryKey
        PrPayPeriodKey
        SuGroupKey
    End Enum
    Public Enum PrTimeCards As Integer
        DayOfWeek
        Employee
        EmployeeLeaveKey
        Hours
        HoursOvertime
        HoursWorked
        IsOvertimeCorrection
        MainEmployeeLeaveKey
        PrBatchesKey
        WeekEnding
    End Enum
    ''' <summary>
    ''' Optional is a keyword, so it is bracketed and ToString gives Optional; _none is 0 and Both
    ''' is 1.
    ''' </summary>
    Public Enum PrTypes As Integer
        _none
        Both
        Mandatory
        [Optional]
    End Enum
    Public Enum ProcessDataFields As Integer
        MinStep
        NumberOfLanes
        NumberOfSteps
    End Enum
    Public Enum RecordType As Integer
        _none
        Account
    End Enum
    Public Enum SchedulesFields As Integer
        Amount
        NotOffered
        PercentofStep1
        Salary
        ScheduleKey
        TotalBenefits
        TotalSalary
    End Enum
    Public Enum ScheduleStepFields As Integer
        NormalUnits
        ''' <summary>
        ''' Step is a keyword, so it is bracketed here and in StepStepFields, and ToString gives
        ''' Step. [Step] is 1 here but 0 in StepStepFields.
        ''' </summary>
        [Step]
        StepLane
    End Enum
    ''' <summary>
    ''' Schools and TrainingTypes share HumanResourcesKey and Timestamp as names but not as numbers:
    ''' HumanResourcesKey is 0 in Schools and 2 in TrainingTypes.
    ''' </summary>
    Public Enum Schools As Integer
        HumanResourcesKey
        SchoolKey
        SchoolName
        SchoolTypeKey
        Timestamp
        VendorId
    End Enum
    ''' <summary>
    ''' Descending is the only member and so 0, the value every unassigned SortDirection holds.
    ''' </summary>
    Public Enum SortDirection As Integer
        Descending
    End Enum
    Public Enum SortSpecification As Integer
        SORT_SELECTED
    End Enum
    Public Enum StepLaneFields As Integer
        StepLane
        StepLaneDescriptionKey
        StepLaneLabel
    End Enum
    Public Enum StepStepFields As Integer
        [Step]
        StepStepKey
        StepStepLabel
    End Enum
    Public Enum TableAliases As Integer
        tblSchedule
        tblStepLanes
        tblStepSteps
    End Enum
    Public Enum TrainingTypes As Integer
        CoursePlan
        Description
        HumanResourcesKey
        ID
        Timestamp
        TrainingKey
        TrainingTypeKey
    End Enum
    ''' <summary>
    ''' The error number of an UpdateResults: success is 0, so only deletequestion reports Failed.
    ''' </summary>
    Public Enum ucfailure As Integer
        success = 0
        deletequestion = 1
    End Enum
#End Region

#End Region

End Structure
