Partial Public Structure SU
#Region " Functions "
    Partial Public Structure Procedures

        ''' <summary>
        ''' Only _none has an explicit value, so each member is one more than the one before it.
        ''' spapCostCentersCount is 1, spfaRoomInventoryCount is 6 and spwlLockoutCount is 25.
        ''' Inserting, removing or reordering a member shifts every value after it, while adding
        ''' at the end leaves the existing values unchanged.
        ''' </summary>
        Public Enum Count
            'spap
            _none = 0
            spapCostCentersCount
            spapInvoiceDetailsSelectToPayCount
            spapRequisitionsCount
            ''' <summary>
            ''' The group comments are only labels and do not restart the numbering.
            ''' spapVendorCount is 4 and spfaAssetCount, on the line after the next label, is 5.
            ''' </summary>
            spapVendorCount
            'spfa
            spfaAssetCount
            spfaRoomInventoryCount
            'spgl
            spglChangeAccountStructuresCount
            spglCheckCount
            spglFlexWizardFormulaCount
            'sphr
            sphrChecklistTaskInstancesCount
            'spng
            spngEmployeeNegotiationRatesCount
            ''' <summary>
            ''' The four spngUpdatePayroll entries are separate members with consecutive values
            ''' 12 through 15. Selecting one does not imply any of the others.
            ''' </summary>
            spngUpdatePayrollCount
            spngUpdatePayrollEmployeeWagesCount
            spngUpdatePayrollOvertimeCount
            spngUpdatePayrollRetroPayBatchesCount
            'sppr
            spprEmployeesCount
            spprEmployeeWagesCount
            spprFormW2DetailCount
            spprPayPeriodEntriesCount
            spprPayrollEarningsCount
            'spsu
            spsuCustomFieldCount
            spsuPurgeCount
            spsuRecordChangesCount
            spsuUsersActivityCount
            'spwl
            spwlLockoutCount
        End Enum

        ''' <summary>
        ''' Numbering works the same way as in Count: one more per member, straight across the
        ''' group labels. spap1099AdjustmentsDelete is 1, the first spfa entry is 27, the first
        ''' spfc entry is 51, the first sppr entry is 200 and spwlW2YearsDelete is 413.
        ''' </summary>
        Public Enum Delete
            'spap
            _none = 0
            ''' <summary>
            ''' This is 1 because _none takes 0. The digits follow the group prefix, so the name
            ''' is still a valid identifier.
            ''' </summary>
            spap1099AdjustmentsDelete
            spapAccountsPayableBatchesDelete
            spapApprovalTreeMasksDelete
            spapApprovalTreesDelete
            spapApprovalTreesUsersDelete
            spapBatchDelete
            spapChecksDelete
            spapCostCentersDelete
            spapForm1099Delete
            spapInvoiceDetailsDelete
            spapInvoicesDelete
            spapOutstandingNegativeInvoicesDelete
            spapPurchaseOrderDetailsDelete
            spapPurchaseOrdersDelete
            spapRequisitionCommentsDelete
            spapRequisitionDetailBidsDelete
            spapRequisitionDetailsDelete
            spapRequisitionsApprovalTreeDelete
            spapRequisitionsDelete
            spapRequisitionsUsersDelete
            spapShipToAddressesDelete
            spapVendorGroupsDelete
            spapVendorsChartOfAccountsDelete
            spapVendorsCustomTextDelete
            spapVendorsDelete
            spapVendorsVendorGroupsDelete
            'spfa
            spfaAssetDisposalsDelete
            spfaAssetsChartOfAccountsDelete
            spfaAssetsCustomReferenceDelete
            spfaAssetsCustomTextDelete
            spfaAssetsDelete
            spfaAssetsScannedDelete
            spfaAssetTransactionsDelete
            spfaBatchDelete
            spfaBuildingsDelete
            spfaClassesDelete
            spfaConditionsDelete
            spfaDepartmentsDelete
            spfaDisposalTypesDelete
            spfaFixedAssetsBatchesDelete
            spfaOwnersDelete
            spfaPostedBatchDelete
            spfaRoomInventoryDelete
            spfaRoomsDelete
            spfaSitesDelete
            spfaSubClassesChartOfAccountsDelete
            spfaSubClassesDelete
            spfaUnpostedCatchUpDepreciationDelete
            spfaUnpostedDepreciationDelete
            spfaUnpostedReplacementCostsDelete
            'spfc
            spfcAddressesDelete
            ''' <summary>
            ''' The spfc group repeats many spfa table words, but these are different members
            ''' with different values. For example, spfcAssetsDelete is 56 and spfaAssetsDelete
            ''' is 31, so pick the entry by its prefix and not by the table word.
            ''' </summary>
            spfcAssetDisposalsDelete
            spfcAssetsChartOfAccountsDelete
            spfcAssetsCustomLookupFieldsDelete
            spfcAssetsCustomTextDelete
            spfcAssetsDelete
            spfcAssetTransactionsDelete
            spfcBuildingsDelete
            spfcClassesDelete
            spfcConditionsDelete
            spfcCustomFieldsDelete
            spfcCustomLookupFieldsDelete
            spfcCustomLookupListsDelete
            spfcDepartmentsDelete
            spfcDisposalTypesDelete
            spfcEntitiesDelete
            spfcFiscalYearsDelete
            spfcMergeKeepDelete
            spfcMergeOverwriteDelete
            spfcOverwriteDelete
            spfcOwnersDelete
            spfcRoomsDelete
            spfcSitesDelete
            spfcSubClassesChartOfAccountsDelete
            spfcSubClassesDelete
            'spgl
            spglAccountChangeHistoryDelete
            spglAccountGroupsDelete
            spglAccountTypesDelete
            spglBatchDelete
            spglChangeAccountReferencesDelete
            spglChangeAccountsDelete
            spglChangeAccountStructuresDelete
            spglChangeReferencesDelete
            spglChartOfAccountsAccountGroupsDelete
            spglChartOfAccountsDelete
            spglChartOfAccountsReferencesDelete
            spglCheckingAccountsDelete
            spglCheckingAccountsFundsDelete
            spglCheckReconciliationEntriesDelete
            spglChecksDelete
            spglCrosswalkAccountsDelete
            spglDirectDepositBanksDelete
            spglDirectDepositCheckDistributionsDelete
            spglDirectDepositDebitRecordsDelete
            spglDirectDepositEntitiesChecksDelete
            spglDirectDepositEntitiesDelete
            spglDirectDepositHeadersDelete
            spglFiscalYearsAddNewBatchDelete
            spglFiscalYearsDelete
            spglFundsChartOfAccountsDelete
            spglFundsDelete
            spglFundsFiscalYearsDelete
            spglGeneralLedgerBatchesDelete
            spglReceivedFromsChartOfAccountsDelete
            spglReceivedFromsDelete
            spglReferencesDelete
            spglStateReportsBaseInfoDelete
            spglStateReportsChartOfAccountsDelete
            spglStateReportsDelete
            spglStateReportsFundsDelete
            spglStateReportsFundsOptionsDelete
            spglStateReportsNamesDelete
            spglStateReportsRevenueDelete
            spglStateReportsSDARDelete
            spglStateReportsValuesDelete
            spglStateReportsWYARDelete
            spglStateReportsYearsDelete
            spglStructuresDelete
            spglStructureSegmentsDelete
            spglStructureTypesDelete
            spglStructureTypesStructureSegmentsDelete
            spglTransactionsDelete
            spglTransferDelete
            spglWyParrascopeTransactionsDelete
            'sphr
            sphrBenefitLevelsDelete
            sphrBenefitsCOBRADelete
            sphrBenefitsDelete
            sphrBenefitsDependentsDelete
            sphrBenefitsEmployeesDelete
            sphrBenefitTypesDelete
            sphrBuildingsDelete
            sphrCertificatesCertificateTypesDelete
            sphrCertificateScreenLayoutsDelete
            sphrCertificatesDelete
            sphrCertificatesEducationHistoryDelete
            sphrCertificateTypesDelete
            sphrCertificateTypesEndorsementsDelete
            sphrChecklistInstancesDelete
            sphrChecklistsDelete
            sphrChecklistTaskInstancesDelete
            sphrChecklistTasksDelete
            sphrContinuingEducationDelete
            sphrCoursesDelete
            sphrCourseTypesDelete
            sphrDegreesDelete
            sphrDepartmentsDelete
            sphrDependentsDelete
            sphrEducationHistoryDelete
            sphrEEOTotalsDelete
            sphrEmployerHistoryDelete
            sphrEmploymentHistoryDelete
            sphrEndorsementsDelete
            sphrEndorsementTypesDelete
            sphrEvaluationRatingsDelete
            sphrEvaluationRatingTypesDelete
            sphrEvaluationsDelete
            sphrEvaluationTypesDelete
            sphrFMLALeavesDelete
            sphrGradeLevelsDelete
            sphrLanesDegreesDelete
            sphrLanesPositionTitlesDelete
            sphrMilitaryServiceDelete
            sphrMiscellaneousPaymentsDelete
            sphrPositionsDelete
            sphrPositionsEmployeesDelete
            sphrPositionTitlesDelete
            sphrPositionTypesDelete
            sphrRoomsDelete
            sphrSchoolsDelete
            sphrSchoolTypesDelete
            sphrSickBanksDelete
            sphrSitesDelete
            sphrSystemDelete
            sphrTrainingDelete
            sphrTrainingEventsDelete
            sphrTrainingEventsEmployeesDelete
            sphrTrainingTypesDelete
            sphrWorkersCompensationClaimsDelete
            sphrWorkersCompensationInjuriesDelete
            sphrWorkersCompensationLostWorkDelete
            sphrWorkersCompensationTreatmentsDelete
            'spng
            spngBenefitTotalsRecalculationDelete
            spngDollarCalculationsDelete
            spngEmployeeDeductionCalculationsDelete
            spngEmployeeNegotiationRatesDelete
            spngLanesDelete
            spngPackageDeductionsDelete
            spngPackageDeductionsRatesDelete
            spngPackageEmployeeNegotiationRatesDelete
            spngPackageImportDetailsDelete
            spngPackagesDelete
            spngPackagesPayCodesDelete
            spngPackagesPayGroupsDelete
            spngPercentageCalculationsDelete
            spngRecalculateFTEDelete
            spngSalarySchedulesDelete
            spngSalaryTotalCalculationsDelete
            spngStepsDelete
            spngUpdatePayrollContractsDelete
            'sppr
            sppr403bOptionsDelete
            spprBatchDelete
            spprBeginningBalanceDeductionsDelete
            spprBeginningBalanceTaxesDelete
            spprBeginningBalanceWagesDelete
            spprChecksDeductionsDelete
            spprChecksEarningsDelete
            spprDeductionCrossReferencesDelete
            spprDeductionLimitsDelete
            spprDeductionPayablesDelete
            spprDeductionRatesDelete
            spprDeductionsDelete
            spprDeductionsPayCodesDelete
            spprDeductionTaxAdjustmentsDelete
            spprEmployeeCustomDatesDelete
            spprEmployeeCustomNumericDelete
            spprEmployeeCustomReferenceDelete
            spprEmployeeCustomTextDelete
            spprEmployeeDatesDelete
            spprEmployeeDeductionsDelete
            spprEmployeeDeductionsFrequencyDelete
            spprEmployeeDeductionsShareDelete
            spprEmployeeDirectDepositDelete
            spprEmployeeDirectDepositFrequencyDelete
            spprEmployeeLeavesDelete
            spprEmployeesDelete
            spprEmployeesRacesDelete
            spprEmployeeTaxesDelete
            spprEmployeeTaxesFrequencyDelete
            spprEmployeeWagesChartOfAccountsDelete
            ''' <summary>
            ''' This member and spprEmployeeWagesCrossReferenceDelete on the next line are
            ''' distinct, with values 230 and 231. The Bulk entry sorts first only because of
            ''' its name.
            ''' </summary>
            spprEmployeeWagesCrossReferenceBulkDelete
            spprEmployeeWagesCrossReferenceDelete
            spprEmployeeWagesDelete
            spprForm941Delete
            spprFormW2Delete
            spprFormW2DetailBoxDelete
            spprFormW2DetailDelete
            spprGeneralLedgerDistributionDetailDelete
            spprIABedsAssignmentDelete
            spprIABedsDemographicsDelete
            spprIABedsProgramDelete
            spprIXRATRODelete
            spprIXRATRODetailsDelete
            spprIXRATROPayPeriodEntriesDelete
            spprIXRATROWagesDelete
            spprLeavesDelete
            spprMOSISCoreDelete
            spprMOSISSchoolDelete
            spprNDEmployeeCompensationDelete
            spprNEStaffAssignmentDelete
            spprNEStaffTemplateDelete
            spprPayCodesChartOfAccountsDelete
            spprPayCodesDelete
            spprPayeeEarningsChartOfAccountsDelete
            spprPayeeEarningsDelete
            spprPayeesDelete
            spprPayGroupsDelete
            spprPayPeriodEntriesChartOfAccountsDelete
            spprPayPeriodEntriesCrossReferenceDelete
            spprPayPeriodEntriesDelete
            spprPayrollBatchesDelete
            spprPayrollDeductionsChartOfAccountsDelete
            spprPayrollDeductionsCrossReferenceDelete
            spprPayrollDeductionsDelete
            spprPayrollDirectDepositDelete
            spprPayrollEarningsChartOfAccountsDelete
            spprPayrollEarningsCrossReferenceDelete
            spprPayrollEarningsDelete
            spprPayrollFeedbackDelete
            spprPayrollMessagesDelete
            spprPayrollOptionsDatesDelete
            spprPayrollOptionsEmployeesDelete
            spprPayrollOptionsPayGroupsDelete
            spprPayrollTaxesChartOfAccountsDelete
            spprPayrollTaxesDelete
            spprRefPersonnelDatesDelete
            spprRefPersonnelTextDelete
            spprRegisterCumulativeDelete
            spprStateReportsBaseInfoDelete
            spprStateReportsBatchesDelete
            spprStateReportsDatesDelete
            spprStateReportsDeductionsDelete
            spprStateReportsDelete
            spprStateReportsFiscalYearsDelete
            spprStateReportsLeavesDelete
            spprStateReportsPayGroupsDelete
            spprStateReportsRatesDelete
            spprStateReportsReferencesDelete
            spprStateReportsTaxesDelete
            spprTaxesDelete
            spprTaxTableMasterDelete
            spprTaxTableMasterMultiplierDelete
            spprTaxTablesDelete
            spprTaxTablesMultiplierDelete
            spprTaxTablesRulesDelete
            spprTaxTablesScreenLayoutDelete
            spprTaxTestDelete
            spprTimeCardsDelete
            spprUnpostedEmployeeChecksDelete
            spprUnpostedPayeeChecksDelete
            spprUnpostedPayrollDeductionsChartOfAccountsDelete
            spprUnpostedPayrollDeductionsCrossReferenceDelete
            spprUnpostedPayrollDeductionsDelete
            spprUnpostedPayrollEarningsChartOfAccountsDelete
            spprUnpostedPayrollEarningsCrossReferenceDelete
            spprUnpostedPayrollEarningsDelete
            spprUnpostedPayrollTaxesChartOfAccountsDelete
            spprUnpostedPayrollTaxesDelete
            spprWorkersCompensationClassesDelete
            'sprw
            sprwAdditionalFieldsDelete
            sprwCategoriesDelete
            sprwCategoriesReportsDelete
            sprwCategoriesViewGroupsDelete
            sprwDefaultDataTypesDelete
            sprwDefaultSectionFontsDelete
            sprwDefaultSettingsDelete
            sprwFormatsDelete
            sprwFormulasDelete
            sprwFormulasViewsDelete
            sprwMapCategoriesDelete
            sprwMapClausesDelete
            sprwMapDeprecatedFieldsDelete
            sprwMapFieldsDelete
            sprwMapFlexibleFieldsDelete
            sprwMapIgnoredFieldsDelete
            sprwMapIgnoredQueriesDelete
            sprwMapIgnoredReportsDelete
            sprwMapReportParametersDelete
            sprwMapSystemFieldsDelete
            sprwMapViewGroupsDelete
            sprwOperatorsDelete
            sprwParameterTypesDelete
            sprwQueuesDelete
            sprwReportListsDelete
            sprwReportParametersDelete
            sprwReportParametersReportSelectionDelete
            sprwReportsBaseDelete
            sprwReportsDelete
            sprwReportSelectionDelete
            sprwReportTemplatesDelete
            sprwSavedSettingsDelete
            sprwVariablesDelete
            sprwViewGroupJoinColumnsDelete
            sprwViewGroupJoinsDelete
            sprwViewGroupMembersDelete
            sprwViewGroupsDelete
            sprwViewGroupsModulesDelete
            sprwViewJoinColumnsDelete
            sprwViewsDelete
            'spsu
            spsuAddressesDelete
            spsuAliasesDelete
            spsuAuditDelete
            spsuBatchesDelete
            spsuCommentTypesDateDelete
            spsuCommentTypesTextDelete
            spsuCommonTasksDefaultsDelete
            spsuCommonTasksUsersDelete
            spsuCustomersDelete
            spsuCustomersModulesDelete
            spsuCustomFieldsDelete
            spsuCustomFieldsReferenceDelete
            spsuEmailAddressesDelete
            spsuEntitiesDelete
            spsuEntitiesRacesDelete
            spsuFederalFormBoxesDelete
            spsuFederalFormBoxValuesDelete
            spsuFederalFormNamesDelete
            spsuFederalFormPrintFormatsDelete
            spsuFederalFormPrintOptionsDelete
            spsuFederalFormsDelete
            spsuFiscalYearsDelete
            spsuFormActivityDelete
            spsuFormControlsDelete
            spsuFormsDelete
            spsuFormsFormControlsDelete
            spsuFormsFormsDelete
            spsuFormsReportsDelete
            spsuFormsSystemFieldsDelete
            spsuFormsViewGroupsDelete
            spsuFormTypesDelete
            spsuFormTypesPermissionTypesDelete
            spsuImportSpecificationFieldsDelete
            spsuImportSpecificationsDelete
            spsuLookUpListsDelete
            spsuLookUpValuesDelete
            spsuRecordChangesDelete
            spsuRecordDeletionsDelete
            spsuScreenPreferencesDelete
            spsuScreenSettingsDelete
            spsuScreenSplitterPreferencesDelete
            spsuStatesProvincesDelete
            spsuSystemFieldsDelete
            spsuSystemLogDelete
            spsuUsersAccountGroupsDelete
            spsuUsersActivityDelete
            spsuUsersApprovalTreesDelete
            spsuUsersDelete
            spsuUsersFormsDelete
            spsuUsersFormsFormControlsDelete
            spsuUsersFormsFormsDelete
            spsuUsersModulesDelete
            spsuUsersReportsDelete
            spsuUsersRoomsDelete
            spsuUsersViewGroupsDelete
            spsuUsersWebReportsDelete
            spsuVersionAttemptDelete
            spsuWizardCheckDetailsDelete
            spsuWizardFieldsDelete
            spsuWizardsBaseDelete
            spsuWizardsDelete
            spsuWizardSectionsDelete
            spsuWizardSetupFieldsDelete
            'spwl
            spwlLockoutDelete
            spwlW2YearsDelete
        End Enum

        ''' <summary>
        ''' The only real member, spprPRCGeneralLedgerFix, is 1. Every enum in this structure
        ''' starts again from _none = 0, so 1 here is the same number as spapCostCentersCount,
        ''' spap1099AdjustmentsDelete and spsuRebuildIndexes. A bare integer does not say which
        ''' routine is meant unless its enum type travels with it.
        ''' </summary>
        Public Enum Fix
            'sppr
            _none = 0
            spprPRCGeneralLedgerFix
        End Enum

        ''' <summary>
        ''' spsuRebuildIndexes is 1, and _none keeps 0 as the unassigned value. This matches the
        ''' layout of Fix, with the same overlap of values across enums.
        ''' </summary>
        Public Enum Indexes
            'spsu
            _none = 0
            spsuRebuildIndexes
        End Enum


    End Structure
#End Region
End Structure
