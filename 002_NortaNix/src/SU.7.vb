Partial Public Structure SU

#Region " Procedures "
    Partial Public Structure Procedures

#Region " select procedures. "

        ''' <summary> Stored procedure "select" names. </summary>
        Public Enum [Select]
            ''' <summary>
            ''' Because no values or underlying type are given, the enum is Integer and its members
            ''' are numbered from 0 in the order they are declared. This member is 0, which is also
            ''' the value of any [Select] field, variable or array slot that was never assigned, so
            ''' an unset value compares equal to _none. The brackets around Select are needed
            ''' because Select is a Visual Basic keyword. Keep this member first so that 0 never
            ''' becomes a procedure name.
            ''' </summary>
            _none
            ''' <summary>
            ''' Each value comes from the member's position. This member is 1, each later one is one
            ''' more than the one before, and spwlW2YearsSelect at the end is 731. Adding, removing
            ''' or moving a member shifts the value of every member after it. Any code that stores,
            ''' passes or compares these as numbers instead of names would then get a different
            ''' procedure.
            ''' </summary>
            spap1099AdjustFormSelect
            spap1099AdjustmentsSelect
            spapAccountsPayableBatchesSelect
            spapAdjustChecksSelect
            spapAdjustInvoicesSelect
            spapApprovalTreeFormSelect
            spapApprovalTreeMasksSelect
            spapApprovalTreesSelect
            spapApprovalTreesUsersSelect
            spapBatchSelect
            spapBoardWizardFormSelect
            spapChecksSelect
            spapCheckWizardFormSelect
            spapCheckWritingSoftwareChecksSelect
            spapCheckWritingSoftwareFormSelect
            spapCheckWritingSoftwareSetupFieldsSelect
            spapCostCentersSelect
            spapEmailBitSelect
            spapForm1099BatchSelect
            spapForm1099FileSelect
            spapForm1099FileVendorsSelect
            spapForm1099FormSelect
            spapForm1099PrintSelect
            spapForm1099Select
            spapInvoiceBatchTotalSelect
            spapInvoiceCheckDetailsSelect
            spapInvoiceDetailsInquirySelect
            spapInvoiceDetailsSelect
            spapInvoicedPurchaseOrderSelect
            spapInvoicesBudgetBalanceSelect
            spapInvoicesFormSelect
            spapInvoicesFundBalanceSelect
            spapInvoicesImportSelect
            spapInvoicesInquirySelect
            spapInvoicesSelect
            spapInvoicesVoidSelect
            spapNegativeCheckDetailsSelect
            spapOutstandingInvoicesSelect
            spapOutstandingPayablesSelect
            spapOutstandingPurchaseOrdersSelect
            spapOutstandingRequisitionsSelect
            spapPrintChecksFormSelect
            spapPurchaseOrderBatchTotalSelect
            spapPurchaseOrderDetailsBalanceSelect
            spapPurchaseOrderDetailsInquirySelect
            spapPurchaseOrderDetailsSelect
            spapPurchaseOrderEmailAddressSelect
            spapPurchaseOrderImportSelect
            spapPurchaseOrderInquiryFormSelect
            spapPurchaseOrdersFormSelect
            spapPurchaseOrdersMaximumNumberSelect
            spapPurchaseOrdersSelect
            spapReceivedFromsChartOfAccountsSelect
            spapRequisitionBudgetBalancesSelect
            spapRequisitionCommentsSelect
            spapRequisitionDetailBidsSelect
            spapRequisitionDetailInquirySelect
            spapRequisitionDetailsChartOfAccountSelect
            spapRequisitionDetailsSelect
            spapRequisitionInquiryFormSelect
            spapRequisitionOptionsFormSelect
            spapRequisitionOptionsSelect
            spapRequisitionsAlternateApprovalSelect
            spapRequisitionsApprovalDetailSelect
            spapRequisitionsApprovalSelect
            spapRequisitionsEmailSelect
            spapRequisitionsFormSelect
            spapRequisitionsMaximumNumberSelect
            spapRequisitionsPendingSelect
            spapRequisitionsSelect
            spapRequisitionsStatusDetailSelect
            spapRequisitionsStatusSelect
            spapRequisitionsUsersSelect
            spapShipToAddressesFormSelect
            spapShipToAddressesSelect
            spapVendorGroupsFormSelect
            spapVendorGroupsSelect
            spapVendorInquiryFormSelect
            spapVendorsChartOfAccountsSelect
            spapVendorsCustomTextSelect
            spapVendorsDetailSelect
            spapVendorsExportSelect
            spapVendorsFormSelect
            spapVendorsSelect
            spapVendorsVendorGroupsSelect
            spapVendorTotalSelect
            ''' <summary>
            ''' This member is 87 as declared. One new member placed anywhere before it would make
            ''' it 88 and also raise every later member by one, so spwlW2YearsSelect would become
            ''' 732.
            ''' </summary>
            spfaAdjustAssetsFormSelect
            spfaAssetDisposalsFormSelect
            spfaAssetDisposalsSelect
            spfaAssetsBaseFormSelect
            spfaAssetsChartOfAccountsSelect
            spfaAssetsCustomReferenceSelect
            spfaAssetsCustomTextSelect
            spfaAssetsFormSelect
            spfaAssetsScannedSelect
            spfaAssetsSelect
            spfaAssetTransactionsSelect
            spfaBatchSelect
            spfaBatchTransactionSelect
            spfaBuildingsSelect
            spfaCatchUpSelect
            spfaClassesSelect
            spfaConditionsSelect
            spfaDepartmentsSelect
            spfaDepreciationSelect
            spfaDisposalTransactionSelect
            spfaDisposalTypesSelect
            spfaFixedAssetsBatchesSelect
            spfaOwnersSelect
            spfaReplacementCostSelect
            spfaRoomInventorySelect
            spfaRoomInventoryVarianceFormSelect
            spfaRoomsFormSelect
            spfaRoomsSelect
            spfaSitesSelect
            spfaSubClassesChartOfAccountsSelect
            spfaSubClassesFormSelect
            spfaSubClassesSelect
            spfaUnpostedCatchUpDepreciationSelect
            spfaUnpostedDepreciationSelect
            spfaUnpostedReplacementCostsSelect
            ''' <summary>
            ''' Groups follow each other with no gap in the numbering, so a group's first member has
            ''' no fixed value. This one is 122 only because of how many members come before it, so
            ''' no numeric range can be relied on to hold exactly one group's members.
            ''' </summary>
            spfcAddressesSelect
            spfcAssetDisposalsSelect
            spfcAssetsChartOfAccountsSelect
            spfcAssetsCustomLookupFieldsSelect
            spfcAssetsCustomTextSelect
            spfcAssetsSelect
            spfcAssetTransactionsSelect
            spfcBuildingsSelect
            spfcClassesSelect
            spfcConditionsSelect
            spfcCustomFieldsSelect
            spfcCustomLookupFieldsSelect
            spfcCustomLookupListsSelect
            spfcDepartmentsSelect
            spfcDisposalTypesSelect
            spfcEntitiesSelect
            spfcFiscalYearsSelect
            spfcOwnersSelect
            spfcRoomsSelect
            spfcSitesSelect
            spfcStagingTablesSelect
            spfcSubClassesChartOfAccountsSelect
            spfcSubClassesSelect
            ''' <summary>
            ''' Enum.ToString returns the member name exactly as written here, including letter
            ''' case. Whatever text code builds from a member follows this spelling. Renaming a
            ''' member changes that text while its number stays the same, and reordering changes the
            ''' number while the text stays the same.
            ''' </summary>
            spglAccountChangeHistorySelect
            spglAccountGroupsFormSelect
            spglAccountGroupsSelect
            spglAccountTypesSelect
            spglAnnualReportMissingMOSelect
            spglAnnualReportMissingSelect
            spglAnnualReportMOSDACMissingSelect
            spglBatchSelect
            spglBeginningBalancesSelect
            spglBudgetsBalanceSelect
            spglBudgetsSelect
            spglCashReceiptsSelect
            spglChangeAccountReferencesSelect
            spglChangeAccountsSelect
            spglChangeAccountStructureFormSelect
            spglChangeAccountStructuresSelect
            spglChangePostAccountFormSelect
            spglChangePostAccountSelect
            spglChangeReferencesSelect
            spglChartOfAccountsAccountGroupsSelect
            spglChartOfAccountsAddNewSelect
            spglChartOfAccountsBaseFormSelect
            spglChartOfAccountsFormSelect
            spglChartOfAccountsInquirySelect
            spglChartOfAccountsMaskSelect
            spglChartOfAccountsReferencesSelect
            spglChartOfAccountsSelect
            spglChartOfAccountsTransferSelect
            spglCheckingAccountsFormSelect
            spglCheckingAccountsFundsSelect
            spglCheckingAccountsSelect
            spglCheckPrintSelect
            spglCheckReconciliationEntriesSelect
            spglCheckReconciliationFormSelect
            spglChecksBatchSelect
            spglChecksExportSelect
            spglChecksSelect
            spglChecksVoidFormSelect
            spglCrosswalkAccountsSelect
            spglDirectDepositBanksSelect
            spglDirectDepositCheckDistributionsSelect
            spglDirectDepositDebitRecordsSelect
            spglDirectDepositEntitiesChecksSelect
            spglDirectDepositEntitiesSelect
            spglDirectDepositHeadersSelect
            spglFiscalYearsAddNewSelect
            spglFiscalYearsMaxYearSelect
            spglFiscalYearsSelect
            spglFlexWizardBaseFormSelect
            spglFlexWizardFormSelect
            spglFlexWizardStructureSelect
            spglFundCashAccountCheckingAccountSelect
            spglFundsBaseFormSelect
            spglFundsChartOfAccountsSelect
            spglFundsFiscalYearsSelect
            spglFundsFormSelect
            spglFundsSelect
            spglGeneralLedgerBatchesSelect
            spglIABudgetSummaryReportMissingSelect
            spglManualJournalEntriesBalanceSelect
            spglManualJournalEntriesSelect
            spglNDAnnualReportMissingSelect
            spglNextCheckNumberSelect
            spglReallocateBalancesSelect
            spglReceivedFromsChartOfAccountsSelect
            spglReceivedFromsFormSelect
            spglReceivedFromsSelect
            spglReferencesSelect
            spglStateReportsBaseInfoSelect
            spglStateReportsChartOfAccountsSelect
            spglStateReportsFormSelect
            spglStateReportsFundsOptionsSelect
            spglStateReportsFundsSelect
            spglStateReportsIAARSelect
            spglStateReportsILARSelect
            spglStateReportsKSBSRMissingSelect
            spglStateReportsKSBSRSelect
            spglStateReportsNamesSelect
            spglStateReportsNDARSelect
            spglStateReportsNEARSelect
            spglStateReportsRevenueSelect
            spglStateReportsSDARMissingSelect
            spglStateReportsSDARSelect
            spglStateReportsSelect
            spglStateReportsValuesReportColumnSelect
            spglStateReportsValuesSelect
            spglStateReportsWYARSelect
            spglStateReportsYearsSelect
            spglStructureSegmentsSelect
            spglStructuresSelect
            spglStructureTypesSelect
            spglStructureTypesStructureSegmentsSelect
            spglTransactionsSelect
            spglTransferSelect
            spglWyParrascopeOptionsFormSelect
            spglWyParrascopeTransactionsSelect
            ''' <summary>
            ''' Visual Basic identifiers are case-insensitive. A new member that matches an existing
            ''' one except for letter case counts as a duplicate and will not compile, even if the
            ''' two texts it is meant to produce differ only in case.
            ''' </summary>
            sphrBenefitLevelsSelect
            sphrBenefitsCOBRAPaymentsSelect
            sphrBenefitsCOBRASelect
            sphrBenefitsDependentsSelect
            sphrBenefitsEmployeesFormSelect
            sphrBenefitsEmployeesSelect
            sphrBenefitsFormSelect
            sphrBenefitsPaymentsSelect
            sphrBenefitsSelect
            sphrBenefitTypesSelect
            sphrBuildingsFormSelect
            sphrBuildingsSelect
            sphrCertificatesCertificateTypesFormSelect
            sphrCertificatesCertificateTypesSelect
            sphrCertificateScreenLayoutsSelect
            sphrCertificatesEducationHistorySelect
            sphrCertificatesFormSelect
            sphrCertificatesSelect
            sphrCertificateTypesEndorsementsFormSelect
            sphrCertificateTypesEndorsementsSelect
            sphrCertificateTypesEndorsementTypesSelect
            sphrCertificateTypesSelect
            sphrChecklistInstancesFormSelect
            sphrChecklistInstancesSelect
            sphrChecklistsFormSelect
            sphrChecklistsSelect
            sphrChecklistTaskInstancesSelect
            sphrChecklistTasksSelect
            sphrContinuingEducationPaymentsSelect
            sphrContinuingEducationSelect
            sphrCoursesFormSelect
            sphrCoursesSelect
            sphrCourseTypesSelect
            sphrDegreesSelect
            sphrDepartmentsSelect
            sphrDependentsFormSelect
            sphrDependentsSelect
            sphrEducationFormSelect
            sphrEducationHistorySelect
            sphrEEOTotalsSelect
            sphrEmployerHistoryFormSelect
            sphrEmployerHistoryImportSelect
            sphrEmployerHistorySelect
            sphrEmploymentHistorySelect
            sphrEndorsementsFormSelect
            sphrEndorsementsSelect
            sphrEndorsementTypesSelect
            sphrEvaluationRatingsFormSelect
            sphrEvaluationRatingsSelect
            sphrEvaluationRatingTypesSelect
            sphrEvaluationsSelect
            sphrEvaluationTypesSelect
            sphrFMLALeavesFormSelect
            sphrFMLALeavesSelect
            sphrFMLAPaymentsSelect
            sphrFMLAReasonDateSelect
            sphrGradeLevelsSelect
            sphrLanesDegreesEmployeesSelect
            sphrLanesDegreesSelect
            sphrLanesPositionTitlesSelect
            sphrMilitaryServiceSelect
            sphrMiscellaneousPaymentsSelect
            sphrPositionsEmployeesFormSelect
            sphrPositionsEmployeesSelect
            sphrPositionsFormSelect
            sphrPositionsSelect
            sphrPositionTitlesFormSelect
            sphrPositionTitlesSelect
            sphrPositionTypesSelect
            sphrPositionTypesUsageSelect
            sphrRoomsSelect
            sphrSchoolsFormSelect
            sphrSchoolsSelect
            sphrSchoolTypesSelect
            sphrSickBankBalancesSelect
            sphrSickBankDepositsGridSelect
            sphrSickBankDepositsSelect
            sphrSickBanksFormSelect
            sphrSickBanksHistorySelect
            sphrSickBanksSelect
            sphrSitesSelect
            sphrSystemSelect
            sphrTrainingEventsEmployeesSelect
            sphrTrainingEventsFormSelect
            sphrTrainingEventsSelect
            sphrTrainingFormSelect
            sphrTrainingSelect
            sphrTrainingTypesSelect
            sphrWorkersCompensationClaimsPaymentsSelect
            sphrWorkersCompensationClaimsSelect
            sphrWorkersCompensationInjuriesFormSelect
            sphrWorkersCompensationInjuriesSelect
            sphrWorkersCompensationLostWorkSelect
            sphrWorkersCompensationTreatmentsSelect
            ''' <summary>
            ''' Enum.Parse and Enum.TryParse compare names case-sensitively unless ignoreCase is
            ''' passed. Text coming from elsewhere must match these spellings exactly, letter case
            ''' included, to map back to a member.
            ''' </summary>
            spngBenefitTotalsRecalculationEmployeeDeductionsSelect
            spngBenefitTotalsRecalculationFormSelect
            spngCalculateBudgetFormSelect
            spngDollarCalculationsSelect
            spngEmployeeDeductionCalculationsSelect
            spngEmployeeNegotiationRatesFormSelect
            spngEmployeeNegotiationRatesSelect
            spngExportPayCodesFormSelect
            spngExportPayCodesOptionsFormSelect
            spngLanesFormSelect
            spngLanesSelect
            spngPackageDeductionsFormSelect
            spngPackageDeductionsRatesSelect
            spngPackageDeductionsSelect
            spngPackageImportDetailsFormSelect
            spngPackageImportDetailsSelect
            spngPackagesFormSelect
            spngPackagesFTECalculationFormSelect
            spngPackagesPayCodesSelect
            spngPackagesPayGroupsSelect
            spngPackagesSelect
            spngPercentageCalculationsSelect
            spngRecalculateFTEFormSelect
            spngSalarySchedulesDetailsFormSelect
            spngSalarySchedulesFormSelect
            spngSalarySchedulesOutOfRangeSelect
            spngSalarySchedulesSelect
            spngSalarySchedulesTotalsSelect
            spngSalaryTotalCalculationsFormSelect
            spngSalaryTotalCalculationsSelect
            spngStepsSelect
            spngUpdatePayrollContractsSelect
            spngUpdatePayrollPayCodesSelect
            ''' <summary>
            ''' Converting an Integer to this enum does no range check. A number below 0 or above
            ''' the last member still converts without error, and ToString then returns the digits
            ''' instead of a name. Enum.IsDefined reports whether a number belongs to a declared
            ''' member.
            ''' </summary>
            sppr403bContributionsSelect
            sppr403bFormSelect
            spprAdjustChecksSelect
            spprBatchSelect
            spprBeginningBalanceDeductionsImportSelect
            spprBeginningBalanceDeductionsSelect
            spprBeginningBalancesFormSelect
            spprBeginningBalanceTaxesImportSelect
            spprBeginningBalanceTaxesSelect
            spprBeginningBalanceWagesImportSelect
            spprBeginningBalanceWagesSelect
            spprCalculatePayrollFormSelect
            spprChecksDeductionsSelect
            spprChecksEarningsSelect
            spprCheckWritingSoftwareChecksSelect
            spprCheckWritingSoftwareFormSelect
            spprCheckWritingSoftwarePayeeChecksSelect
            spprCreatePayrollWagesFormSelect
            spprDeductionLimitsSelect
            spprDeductionPayablesSelect
            spprDeductionRatesSelect
            spprDeductionsBaseFormSelect
            spprDeductionsFormSelect
            spprDeductionsPayCodesSelect
            spprDeductionsSelect
            spprDeductionTaxAdjustmentsImportSelect
            spprDeductionTaxAdjustmentsSelect
            spprEmployeeAbsenceEntrySelect
            spprEmployeeCheckCalculationFormSelect
            spprEmployeeCheckWizardFormSelect
            spprEmployeeCustomDatesImportSelect
            spprEmployeeCustomDatesSelect
            spprEmployeeCustomFieldsFormSelect
            spprEmployeeCustomNumericImportSelect
            spprEmployeeCustomNumericSelect
            spprEmployeeCustomReferenceImportSelect
            spprEmployeeCustomReferenceSelect
            spprEmployeeCustomTextImportSelect
            spprEmployeeCustomTextSelect
            spprEmployeeDatesSelect
            spprEmployeeDeductionsBaseFormSelect
            spprEmployeeDeductionsFormSelect
            spprEmployeeDeductionsFrequencySelect
            spprEmployeeDeductionsImportSelect
            spprEmployeeDeductionsSelect
            spprEmployeeDeductionsShareSelect
            spprEmployeeDirectDepositFormSelect
            spprEmployeeDirectDepositFrequencySelect
            spprEmployeeDirectDepositSelect
            spprEmployeeLeaveDetailsSelect
            spprEmployeeLeavesBalancesSelect
            spprEmployeeLeavesFormSelect
            spprEmployeeLeavesSelect
            spprEmployeesCommentValuesFormSelect
            spprEmployeesEmploymentFormSelect
            spprEmployeesEmploymentImportSelect
            spprEmployeesFormSelect
            spprEmployeesNameAndAddressImportSelect
            spprEmployeesRacesPIVOTSelect
            spprEmployeesRacesSelect
            spprEmployeesSelect
            spprEmployeesSSNVSSelect
            spprEmployeeTaxesBaseFormSelect
            spprEmployeeTaxesFormSelect
            spprEmployeeTaxesFrequencySelect
            spprEmployeeTaxesSelect
            spprEmployeeTaxInfoSelect
            spprEmployeeWagesBaseFormSelect
            spprEmployeeWagesChartOfAccountsSelect
            spprEmployeeWagesCrossReferenceSelect
            spprEmployeeWagesFormSelect
            spprEmployeeWagesImportSelect
            spprEmployeeWagesSelect
            spprForm941Select
            spprFormW2BatchSelect
            spprFormW2DetailImportSelect
            spprFormW2DetailSelect
            spprFormW2FileEmployeesSelect
            spprFormW2FileSelect
            spprFormW2FormSelect
            spprFormW2PrintSelect
            spprFormW2Select
            spprGeneralLedgerDistributionDetailSelect
            spprGLAccountInfoByBatchSelect
            spprIABedsAssignmentSelect
            spprIABedsDemographicsSelect
            ''' <summary>
            ''' ToString returns this member's mixed "IaBeds" casing as written, which differs from
            ''' the neighbouring "IABeds" members. Changing the case of any of them changes the text
            ''' produced, even though Visual Basic code that refers to the member still compiles.
            ''' </summary>
            spprIaBedsFormSelect
            spprIABedsProgramSelect
            spprIARetirementSelect
            spprIAUnemploymentSelect
            spprICESAFormSelect
            spprIXRATRODetailsSelect
            spprIXRATROFormSelect
            spprIXRATROPayPeriodEntriesSelect
            spprIXRATROSelect
            spprIXRATROValidationSelect
            spprIXRATROWagesSelect
            spprILIMRFSelect
            spprILITRFSelect
            spprILUnemploymentSelect
            spprInquiryFormSelect
            spprInquryDetailSelect
            spprKCRetirementSelect
            spprKSRetirementSelect
            spprKsUnemploymentFormSelect
            spprLeavesFormSelect
            spprLeavesSelect
            spprMoRetirement2Select
            spprMORetirementMissingSelect
            spprMORetirementSelect
            spprMOSISCoreSelect
            spprMOSISSchoolSelect
            spprMOUnemploymentSelect
            spprNDEmployeeCompensationSelect
            spprNDPersDeferredCompensationSelect
            spprNDPersSelect
            spprNDTFFRSelect
            spprNDUnemploymentSelect
            spprNERetirementSelect
            spprNEStaffAssignmentFormSelect
            spprNEStaffAssignmentSelect
            spprNEStaffTemplateSelect
            spprNEUnemploymentSelect
            spprPayCodesBaseFormSelect
            spprPayCodesChartOfAccountsSelect
            spprPayCodesFormSelect
            spprPayCodesSelect
            spprPayeeCheckWizardFormSelect
            spprPayeeEarningsChartOfAccountsSelect
            spprPayeeEarningsSelect
            spprPayeesFormSelect
            spprPayeesSelect
            spprPayGroupsFormSelect
            spprPayGroupsSelect
            spprPayPeriodEntriesChartOfAccountsSelect
            spprPayPeriodEntriesCrossReferenceSelect
            spprPayPeriodEntriesDuplicateSelect
            spprPayPeriodEntriesFormSelect
            spprPayPeriodEntriesImportSelect
            spprPayPeriodEntriesSelect
            spprPayrollBatches12thSelect
            spprPayrollBatchesSelect
            spprPayrollBatchTestSelect
            spprPayrollDeductionsChartOfAccountsSelect
            spprPayrollDeductionsCrossReferenceSelect
            spprPayrollDeductionsSelect
            spprPayrollDirectDepositSelect
            spprPayrollEarningsChartOfAccountsSelect
            spprPayrollEarningsCrossReferenceSelect
            spprPayrollEarningsSelect
            spprPayrollFeedbackSelect
            spprPayrollInProgressSelect
            spprPayrollMessagesSelect
            spprPayrollOptionsDatesSelect
            spprPayrollOptionsEmployeesSelect
            spprPayrollOptionsPayGroupsSelect
            spprPayrollRunFormSelect
            spprPayrollTaxesChartOfAccountsSelect
            spprPayrollTaxesSelect
            spprPrintChecksFormSelect
            spprRefPersonnelDatesSelect
            spprRefPersonnelTextSelect
            spprRegisterCumulativeSelect
            spprSDRetirementSelect
            spprSDUnemploymentSelect
            spprStateReportsBaseInfoSelect
            spprStateReportsBatchesSelect
            spprStateReportsDatesSelect
            spprStateReportsDeductionsSelect
            spprStateReportsFiscalYearsSelect
            spprStateReportsFormSelect
            spprStateReportsHoursSelect
            spprStateReportsLeavesSelect
            spprStateReportsPayGroupsSelect
            spprStateReportsRatesSelect
            spprStateReportsReferencesSelect
            spprStateReportsSelect
            spprStateReportsTaxesSelect
            spprTaxesBaseFormSelect
            spprTaxesFormSelect
            spprTaxesPayablesSelect
            spprTaxesSelect
            spprTaxTableMasterFormSelect
            spprTaxTableMasterMultiplierSelect
            spprTaxTableMasterSelect
            spprTaxTablesFormSelect
            spprTaxTablesMultiplierSelect
            spprTaxTablesRulesSelect
            spprTaxTablesScreenLayoutSelect
            spprTaxTablesSelect
            spprTaxTestSelect
            spprTimeCardsImportSelect
            spprTimeCardsPostSelect
            spprTimeCardsSelect
            spprTimeTotalsSelect
            spprUnpostedEmployeeChecksSelect
            spprUnpostedPayeeChecksSelect
            spprUnpostedPayrollDeductionsChartOfAccountsSelect
            spprUnpostedPayrollDeductionsCrossReferenceSelect
            spprUnpostedPayrollDeductionsSelect
            spprUnpostedPayrollEarningsChartOfAccountsSelect
            spprUnpostedPayrollEarningsCrossReferenceSelect
            spprUnpostedPayrollEarningsSelect
            spprUnpostedPayrollTaxesChartOfAccountsSelect
            spprUnpostedPayrollTaxesSelect
            spprWorkersCompensationByClassOptionsSelect
            spprWorkersCompensationByClassSelect
            spprWorkersCompensationClassesSelect
            spprWYRetirementSelect
            spprWYUnemploymentSelect
            spprWYWorkersCompensationSelect
            ''' <summary>
            ''' Each member's number depends on everything declared above it, including all the
            ''' members of earlier groups. When a member is added to any earlier group, every member
            ''' from here on gets a different value, even though nothing in this part changed.
            ''' </summary>
            sprwAdditionalFieldsSelect
            sprwCategoriesFormSelect
            sprwCategoriesReportsSelect
            sprwCategoriesSelect
            sprwCategoriesViewGroupsSelect
            sprwDefaultDataTypesSelect
            sprwDefaultSectionFontsSelect
            sprwDefaultSettingsFormSelect
            sprwDefaultSettingsSelect
            sprwFormatsSelect
            sprwFormulasFormSelect
            sprwFormulasSelect
            sprwFormulasViewsSelect
            sprwMapCategoriesSelect
            sprwMapClausesSelect
            sprwMapDeprecatedFieldsSelect
            sprwMapFieldsSelect
            sprwMapFlexibleFieldsSelect
            sprwMapIgnoredFieldsSelect
            sprwMapIgnoredQueriesSelect
            sprwMapIgnoredReportsSelect
            sprwMapReportParametersSelect
            sprwMapSystemFieldsSelect
            sprwMapViewGroupsSelect
            sprwMenusCategoriesFormSelect
            sprwOperatorsSelect
            sprwParameterTypesSelect
            sprwQueryBuildJoinsSelect
            sprwQueuesSelect
            sprwReportExportFormSelect
            sprwReportExportFormulaSelect
            sprwReportListsSelect
            sprwReportParametersFormSelect
            sprwReportParametersReportSelectionSelect
            sprwReportParametersSelect
            sprwReportSelectionSelect
            sprwReportsNewStandardReportKeySelect
            sprwReportsSelect
            sprwReportTemplatesSelect
            sprwRunReportFormSelect
            sprwRunReportParametersSelect
            sprwSavedSettingsSelect
            sprwSubReportsFormSelect
            sprwSystemValuesSelect
            sprwVariablesSelect
            sprwViewGroupJoinColumnsSelect
            sprwViewGroupJoinsSelect
            sprwViewGroupKeySelect
            sprwViewGroupMembersSelect
            sprwViewGroupsDetailSelect
            sprwViewGroupsFormulasSelect
            sprwViewGroupsModulesSelect
            sprwViewGroupsReportsSelect
            sprwViewGroupsSelect
            sprwViewJoinColumnsSelect
            sprwViewsDetailSelect
            sprwViewsSelect
            ''' <summary>
            ''' Several members here share long prefixes, such as the Users and Forms runs. Each
            ''' member is separate and takes its own number, so removing one of them lowers every
            ''' member that follows it by one.
            ''' </summary>
            spsuAddressesSelect
            spsuAliasesSelect
            spsuAuditSelect
            spsuBatchesSelect
            spsuCombineIDSelect
            spsuCommentTypesDateSelect
            spsuCommentTypesTextSelect
            spsuCommonTasksDefaultsSelect
            spsuCommonTasksUsersSelect
            spsuCustomersModulesSelect
            spsuCustomersSelect
            spsuCustomFieldsReferenceSelect
            spsuCustomFieldsRefrenceFormSelect
            spsuCustomFieldsSelect
            spsuDefaultFormTypePermissionSelect
            spsuDirectDepositFormSelect
            spsuEmailAddressesSelect
            spsuEntitiesSelect
            spsuFederalFormBoxesSelect
            spsuFederalFormBoxValuesSelect
            spsuFederalFormNamesSelect
            spsuFederalFormPrintFormatsSelect
            spsuFederalFormPrintOptionsSelect
            spsuFederalFormsPrintFormSelect
            spsuFederalFormsSelect
            spsuFileImportFormSelect
            spsuFiscalYearsSelect
            spsuFormActivitySelect
            spsuFormControlsSelect
            spsuFormInformationSelect
            spsuFormsFormControlsSelect
            spsuFormsFormsSelect
            spsuFormsReportsSelect
            spsuFormsSelect
            spsuFormsSystemFieldsSelect
            spsuFormsViewGroupsSelect
            spsuFormTypesPermissionTypesSelect
            spsuFormTypesSelect
            spsuImportSpecificationFieldsSelect
            spsuImportSpecificationsSelect
            spsuLookUpListsSelect
            spsuLookUpValuesSelect
            spsuModuleInformationSelect
            spsuPurgeFormSelect
            spsuPurgeProcessingMonthsSelect
            spsuRecordChangesSelect
            spsuRecordDeletionsSelect
            spsuScreenPreferencesSelect
            spsuScreenSettingsSelect
            spsuScreenSplitterPreferencesSelect
            spsuStatesProvincesSelect
            spsuStoredProceduresSelect
            spsuSystemFieldsFormSelect
            spsuSystemFieldsSelect
            spsuSystemLogSelect
            spsuTableColumnsSelect
            spsuUserOptionsFormSelect
            spsuUsersAccountGroupsSelect
            spsuUsersActivitySelect
            spsuUsersApprovalTreesSelect
            spsuUserSecurityFormSelect
            spsuUserSecurityModulesFormSelect
            spsuUserSecurityReportsFormSelect
            spsuUsersFormsFormControlsSelect
            spsuUsersFormsFormsSelect
            spsuUsersFormsSelect
            spsuUsersModulesSelect
            spsuUsersReportsSelect
            spsuUsersRoomsSelect
            spsuUsersSelect
            spsuUsersViewGroupsSelect
            spsuUsersWebReportsSelect
            spsuVersionAttemptSelect
            spsuWebLinkSetupOptionsFormSelect
            spsuWizardCheckDetailsSelect
            spsuWizardFieldsSelect
            spsuWizardSectionsFormSelect
            spsuWizardSectionsSelect
            spsuWizardSetupFieldsSelect
            spsuWizardsFormSelect
            spsuWizardsSelect
            spwlAddEmployeesAsUsersFormSelect
            spwlCashReceiptsBatchSelect
            spwlCashReceiptsSelect
            spwlInquiryFormSelect
            spwlLockoutSelect
            spwlPurchaseOrderBatchSelect
            spwlPurchaseOrderBatchTotalSelect
            spwlPurchaseOrdersFormSelect
            spwlReceivedFromsVerifySelect
            spwlRequisitionCommentsSelect
            spwlRequisitionsFormSelect
            spwlRoomInventoryFormSelect
            spwlUsersRoomsFormSelect
            spwlVendorsVerifySelect
            ''' <summary>
            ''' Visual Basic does not allow an enum to be declared Partial, although the structures
            ''' around it are. Every select name therefore has to be in this one declaration. New
            ''' members added after this last one keep all existing values unchanged, which is the
            ''' only place a member can be added without renumbering others.
            ''' </summary>
            spwlW2YearsSelect
        End Enum

#End Region

    End Structure
#End Region

End Structure
