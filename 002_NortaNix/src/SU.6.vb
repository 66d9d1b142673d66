Partial Public Structure SU
    Partial Public Structure Procedures
        ''' <summary>
        ''' Process names the batch procedures, kept in alphabetical order. No member has an
        ''' explicit value, so each takes its position: _none is 0 and the rest count up by one,
        ''' ending at 243 for spsuUsersPurgeProcess. Adding, removing or reordering a member
        ''' renumbers every member after it. Any integer already stored or compared against a member
        ''' would then point at a different procedure.
        ''' </summary>
        Public Enum Process
            ''' <summary>
            ''' _none is 0, the value a Process variable holds before anything is assigned. It
            ''' therefore stands for no procedure chosen, and it must stay first to keep that
            ''' meaning.
            ''' </summary>
            _none
            ''' <summary>
            ''' This is the first real procedure, with value 1. If a member's name is turned into
            ''' text with ToString, or text is turned back with Enum.Parse, the spelling here, case
            ''' included, is the text that results or must match. Renaming a member changes that
            ''' text.
            ''' </summary>
            spap1099GenerateProcess
            spapAccountsPayableBatchesCopyProcess
            spapAddBatchChecksProcess
            spapAssignBatchDirectDepositProcess
            spapBatchPurgeProcess
            spapChecksClearRegisterProcess
            spapChecksUpdateProcess
            spapChecksVoidMonthProcess
            spapChecksVoidProcess
            spapClearOutstandingPurchaseOrdersProcess
            spapClearOutstandingRequisitionsProcess
            spapExpenseOutstandingPayablesPostProcess
            spapForm1099CopyProcess
            spapForm1099PurgeProcess
            spapGenerateCateteriaCompensationInvoiceProcess
            spapGenerateCustomFieldViewProcess
            spapInvoicesCopyProcess
            spapInvoicesPostProcess
            spapInvoicesPurgeProcess
            spapInvoicesVoidProcess
            spapPurchaseOrderDetailsAdjustmentProcess
            spapPurchaseOrderNewNumberProcess
            spapPurchaseOrdersAccrualProcess
            spapPurchaseOrdersCopyProcess
            spapPurchaseOrdersMoveProcess
            spapPurchaseOrdersPostProcess
            spapPurchaseOrdersPurgeProcess
            spapRecurringBatchProcess
            spapRemoveBatchChecksProcess
            spapRemoveBatchDirectDepositProcess
            spapRenumberProcess
            spapRequisitionNewNumberProcess
            spapRequisitionsPurgeProcess
            spapRequisitionSubmitProcess
            spapShipToPurgeProcess
            spapSplitNumberProcess
            spapVendorsPurgeProcess
            ''' <summary>
            ''' Members are grouped by their leading prefix, and the groups run in alphabetical
            ''' order too. A new member therefore slots in by name within its group, which shifts
            ''' the values of everything after it.
            ''' </summary>
            spfaAssetsMoveProcess
            spfaAssetsPurgeProcess
            spfaBatchPostProcess
            spfaCatchUpInitializeProcess
            spfaCatchUpPostProcess
            spfaCatchupReplacementCostProcess
            spfaDepreciationInitializeProcess
            spfaDepreciationPostProcess
            spfaDisposalDepreciationProcess
            spfaDisposalSubtotalProcess
            spfaGenerateCustomFieldViewProcess
            spfaGenerateCustomReferenceViewProcess
            spfaPurgeProcess
            spfaReplacementCostInitializeProcess
            spfaReplacementCostPostProcess
            spfaRoomInventoryConditionVarianceProcess
            spfaRoomInventoryLocationVarianceProcess
            spfaRoomInventoryUndisposeVarianceProcess
            spfaScannedVarianceProcess
            spfaUndisposeProcess
            spfaUpdateLocationProcess
            spfcIDCleanUpProcess
            spglBatchPostProcess
            spglBeginningBalancesReconcileProcess
            spglBudgetsPostProcess
            spglCashReceiptsPostProcess
            spglChangeAccountStructureCleanUpProcess
            spglChangeAccountStructureInitializeProcess
            spglChangeAccountStructurePostProcess
            spglChangeAccountStructureRefreshProcess
            spglChangePostAccountProcess
            spglChartOfAccountsPurgeProcess
            spglChartOfAccountsReferencesBuildProcess
            spglChecksChangeDateProcess
            spglChecksPurgeProcess
            spglChecksRenumberProcess
            spglChecksReplaceProcess
            spglCopyBatchProcess
            spglCopyFundProcess
            spglCopyFundReferenceProcess
            spglCrosswalkAccountsProcess
            spglDirectDepositHeadersCreateProcess
            spglDirectDepositPurgeProcess
            spglFiscalYearsAddNewProcess
            spglFlexWizardParameterProcess
            spglFundsFiscalYearsPurgeProcess
            spglFundsPurgeProcess
            spglGenerateAccountPartViewProcess
            spglGeneratePartViewsProcess
            spglReceivedFromsPurgeProcess
            spglRecurringBatchProcess
            spglRegenerateBeginningYearEntriesAllProcess
            spglRegenerateBeginningYearEntriesProcess
            spglRegenerateBeginningYearGAAPEntriesProcess
            spglReversingGaapPostProcess
            spglStateReportsChartOfAccountsProcess
            spglStateReportsPurgeProcess
            spglStateReportsSDARProcess
            spglStateReportsWYARCombineProcess
            spglStateReportsWYARProcess
            spglTransactionsPurgeProcess
            spglTransferProcess
            spglZeroChecksRenumberProcess
            sphrBenefitLevelsMoveProcess
            sphrBenefitsEmployeesCopyProcess
            sphrBenefitsPurgeProcess
            sphrChecklistInstancesPurgeProcess
            sphrPurgeProcess
            sphrTrainingEventsPurgeProcess
            spngBatchPurgeProcess
            spngBenefitTotalsRecalculationProcess
            spngPackagesChangesProcess
            spngPackagesCopyProcess
            spngPackagesPurgeProcess
            spngPurgeProcess
            spngSalarySchedulesCloseProcess
            spngSalarySchedulesCopyProcess
            spngUpdatePayrollDeductionsProcess
            spngUpdatePayrollProcess
            spprBatchCopyProcess
            spprBatchPurgeProcess
            spprBeginningBalancesPostBatchesProcess
            spprBeginningBalancesPostPayeeProcess
            spprBeginningBalancesPostProcess
            spprChecksClearRegisterProcess
            spprChecksVoidMonthProcess
            spprChecksVoidProcess
            spprDeductionRatesConvertProcess
            spprDeductionRatesMoveProcess
            spprDeductionsPurgeProcess
            spprDeductionTaxAdjustmentsPurgeProcess
            spprDeductionTaxAdjustmentsUpdateProcess
            spprEmployeeCheckingAccountProcess
            spprEmployeeLeavesCopyProcess
            spprEmployeesPurgeProcess
            spprEmployeeTransferCustomFieldsProcess
            spprEmployeeWagesBatchCopyProcess
            spprEmployeeWagesCopyProcess
            spprEmployeeWagesCrossReferenceBulkProcess
            spprEmployeeWagesCrossReferencesCopyProcess
            spprEmployeeWagesCrossReferencesDefaultsProcess
            spprEmployeeWagesDeleteProcess
            spprEmployeeWagesPurgeProcess
            spprForm941GenerateProcess
            spprForm941PurgeProcess
            spprFormW2GenerateProcess
            spprFormW2PurgeProcess
            spprGeneralLedgerDistributionDetailRefreshProcess
            spprGenerateCustomEmployeeSortsGridViewProcess
            spprGenerateCustomEmployeeSortsViewProcess
            spprGenerateCustomLookupFieldViewProcess
            spprGenerateEmployeePersonnelDatesProcess
            spprGenerateEmployeePersonnelNumericProcess
            spprGenerateEmployeePersonnelReferenceProcess
            spprGenerateEmployeePersonnelTextProcess
            spprGenerateEmployeesRacesPivotViewProcess
            spprIABedsLocalIDProcess
            spprIABedsProcess
            spprIABedsRestartProcess
            spprIABedsTransferProcess
            spprIXRATROPayPeriodEntriesCopyProcess
            spprIXRATROProcess
            spprIXRATROWagesCopyProcess
            spprMOSISCoreProcess
            spprNDEmployeeCompensationProcess
            spprNDEmployeeCompensationTransferProcess
            spprNEStaffTemplateProcess
            spprPayCodesPurgeProcess
            spprPayeesPurgeProcess
            spprPayPeriodEntriesPurgeProcess
            spprPayPeriodEntriesUpdateProcess
            spprPayrollEarningsPurgeProcess
            spprPayrollRunProcess
            spprPRCBudgetProcess
            spprPRCCleanupOldDataProcess
            spprPRCContractsProcess
            spprPRCDeductionsProcess
            spprPRCDeductionsValidationProcess
            spprPRCDirectDepositSplitsProcess
            spprPRCEmployeeChecksProcess
            spprPRCEmployeeChecksViewsUpdateProcess
            spprPRCIBADChecksProcess
            spprPRCLeavesProcess
            spprPRCMainProcess
            spprPRCPayeeChecksProcess
            spprPRCPayeeEarningsProcess
            spprPRCPayrollRegisterViewsUpdateProcess
            spprPRCPayrollValidationProcess
            spprPRCStageEligibleEmployeesProcess
            spprPRCTaxesProcess
            spprPRCUnitsProcess
            spprPRCUpdateChecksProcess
            spprPRCUpdateChecksValidationProcess
            spprPRCVerifyDateSequencesProcess
            spprPRCVerifyTaxTablesProcess
            spprSDRetirementThirdDigitProcess
            spprTaxTableMasterCopyProcess
            spprTaxTablesCopyProcess
            spprTaxTablesUpdateProcess
            spprTaxTestProcess
            spprTimeCardsPurgeProcess
            spprUsersUpdateAccountGroupsProcess
            spprUsersUpdateProcess
            sprwCategoriesReportsProcess
            sprwQueryBuildProcess
            sprwReportSaveAsProcess
            sprwSubReportUsageCheckProcess
            spsuAppStartupProcess
            spsuBatchChangeProcessingMonthProcess
            spsuBatchPostProcess
            spsuBatchPurgeProcess
            spsuBatchRepostProcess
            spsuBatchUnpostProcess
            spsuClearPermissionProcess
            spsuCombineEntityAddressProcess
            spsuCombineEntityEmailAddressProcess
            spsuCombineEntityEmployeeProcess
            spsuCombineEntityInvoiceProcess
            spsuCombineEntityProcess
            spsuCombineEntityRoleProcess
            spsuCombineFederalFormValuesProcess
            spsuCombineIDProcess
            spsuConvertIDProcess
            spsuDBBackupProcess
            spsuDBDeleteTriggersProcess
            spsuDBInsertTriggersProcess
            spsuDBIntegrityCheckProcess
            spsuDBReindexProcess
            spsuDBRestoreProcess
            spsuDBScrambleDataProcess
            spsuDBShrinkLogfileProcess
            spsuDBShrinkProcess
            spsuDBUpdateTriggersProcess
            spsuEntitiesPurgeProcess
            spsuFiscalYearsPopulateProcess
            spsuFormActivityPurgeProcess
            spsuGenerateFederalFormBoxViewProcess
            spsuMergeDBProcess
            spsuMultipleProcedureRunProcess
            spsuPopulateCommonTasksUsersProcess
            spsuRecordChangesBackfillProcess
            spsuRecordChangesPurgeProcess
            spsuSystemLogPurgeProcess
            spsuUsersInactivateProcess
            spsuUsersLastPasswordUpdateProcess
            spsuUsersPurgeProcess
        End Enum

        ''' <summary>
        ''' References is a separate enum with its own numbering from 0, so its values never line up
        ''' with Process. References 1 is spsuDBGetReferences, while Process 1 is
        ''' spap1099GenerateProcess, and casting one enum's integer to the other gives an unrelated
        ''' member.
        ''' </summary>
        Public Enum References
            ''' <summary>
            ''' As in Process, 0 is the default value and stands for no reference procedure chosen.
            ''' </summary>
            _none
            ''' <summary>
            ''' This is the only reference lookup, with value 1. Adding a member before it would
            ''' change that number.
            ''' </summary>
            spsuDBGetReferences
        End Enum
    End Structure
End Structure
