Imports System.Math
Imports Infragistics.Win.UltraWinGrid
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Structure SU

  Partial Public Structure Procedures
    ''' <summary>
    ''' Members have no written values, so each takes its position: _none is 0,
    ''' spfaAssetsScannedTruncate is 1 and spprTaxTestTruncate is 9. The names are in alphabetical
    ''' order, ignoring case. A name added anywhere but the end raises every later member by one, so
    ''' any copy of these numbers kept as a plain Integer, for example in a table or a file, would
    ''' then name a different procedure. Adding at the end keeps every existing number but breaks
    ''' the alphabetical order. ToString returns the member name exactly, so
    ''' Truncate.spprTaxTestTruncate.ToString() gives "spprTaxTestTruncate", and a rename changes
    ''' that text too. CType from an Integer does no range check: CType(500, Truncate) is accepted
    ''' and yields a value with no name, whose ToString is "500".
    ''' </summary>
    Public Enum Truncate As Integer
      ''' <summary>
      ''' 0 is also the value of any Truncate variable or field never assigned, so a default can't
      ''' be mistaken for a real procedure. Giving 0 to a real entry would remove the only way to
      ''' tell "not set" apart from a choice.
      ''' </summary>
      _none
      ''' <summary>This constant is used to identify the query associated with the spfaAssetsScannedTruncate table component.</summary>
      spfaAssetsScannedTruncate
      ''' <summary>This constant is used to identify the query associated with the spfaCatchUpTruncate table component.</summary>
      spfaCatchUpTruncate
      ''' <summary>This constant is used to identify the query associated with the spfaDepreciationTruncate table component.</summary>
      spfaDepreciationTruncate
      ''' <summary>This constant is used to identify the query associated with the spfaReplacementCostTruncate table component.</summary>
      spfaReplacementCostTruncate
      ''' <summary>This constant is used to identify the query associated with the spfcStagingTablesTruncate table component.</summary>
      spfcStagingTablesTruncate
      ''' <summary>This constant is used to identify the query associated with the spglCrosswalkAccountsTruncate table component.</summary>
      spglCrosswalkAccountsTruncate
      ''' <summary>This constant is used to identify the query associated with the spprMOSISSchoolTruncate table component.</summary>
      spprMOSISSchoolTruncate
      ''' <summary>This constant is used to identify the query associated with the spprNEStaffAssignmentTruncate table component.</summary>
      spprNEStaffAssignmentTruncate
      ''' <summary>This constant is used to identify the query associated with the spprTaxTestTruncate table component.</summary>
      spprTaxTestTruncate
      AssetScan
      DepreciationBaseSummary
      DepreciationBumpSummary
      Description
      FaImportStageTruncate
      PrMOSISImport
      prNEStaffAssignmentTruncate
      prStateReportEmployeesTruncate
      tmpFaProcessReplacementCost
    End Enum

    ''' <summary>
    ''' The numbering rule is the same as in Truncate. _none is 0, spap1099AdjustmentsUpdate is 1
    ''' and the last member, spwlW2YearsUpdate, is 426. Names are grouped by prefix and sorted
    ''' alphabetically with case ignored, so spglCheckingAccountsUpdate comes before
    ''' spglCheckReconciliationEntriesUpdate. With 426 entries, an insert near the top renumbers
    ''' hundreds of members; anywhere the raw Integer is stored or compared instead of the member
    ''' has to be checked when this list changes. ToString gives the bare name, e.g.
    ''' Update.spsuUsersUpdate.ToString() is "spsuUsersUpdate".
    ''' </summary>
    Public Enum Update As Integer
      ''' <summary>
      ''' An unassigned Update variable reads as _none, not as spap1099AdjustmentsUpdate.
      ''' </summary>
      _none
      ''' <summary>This constant is used to identify the query associated with the spap1099AdjustmentsUpdate table component.</summary>
      spap1099AdjustmentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapAccountsPayableBatchesUpdate table component.</summary>
      spapAccountsPayableBatchesUpdate
      ''' <summary>This constant is used to identify the query associated with the spapAdjustChecksUpdate table component.</summary>
      spapAdjustChecksUpdate
      ''' <summary>This constant is used to identify the query associated with the spapApprovalTreeMasksUpdate table component.</summary>
      spapApprovalTreeMasksUpdate
      ''' <summary>This constant is used to identify the query associated with the spapApprovalTreesUpdate table component.</summary>
      spapApprovalTreesUpdate
      ''' <summary>This constant is used to identify the query associated with the spapApprovalTreesUsersUpdate table component.</summary>
      spapApprovalTreesUsersUpdate
      ''' <summary>This constant is used to identify the query associated with the spapBatchUpdate table component.</summary>
      spapBatchUpdate
      ''' <summary>This constant is used to identify the query associated with the spapChecksUpdate table component.</summary>
      spapChecksUpdate
      ''' <summary>This constant is used to identify the query associated with the spapCostCentersUpdate table component.</summary>
      spapCostCentersUpdate
      ''' <summary>This constant is used to identify the query associated with the spapForm1099Update table component.</summary>
      spapForm1099Update
      ''' <summary>This constant is used to identify the query associated with the spapInvoiceDetailsAssetsUpdate table component.</summary>
      spapInvoiceDetailsAssetsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapInvoiceDetailsUpdate table component.</summary>
      spapInvoiceDetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapInvoicesUpdate table component.</summary>
      spapInvoicesUpdate
      ''' <summary>This constant is used to identify the query associated with the spapPurchaseOrderDetailsUpdate table component.</summary>
      spapPurchaseOrderDetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapPurchaseOrdersUpdate table component.</summary>
      spapPurchaseOrdersUpdate
      ''' <summary>This constant is used to identify the query associated with the spapRequisitionCommentsUpdate table component.</summary>
      spapRequisitionCommentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapRequisitionDetailBidsUpdate table component.</summary>
      spapRequisitionDetailBidsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapRequisitionDetailsUpdate table component.</summary>
      spapRequisitionDetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapRequisitionsUpdate table component.</summary>
      spapRequisitionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapRequisitionsUsersUpdate table component.</summary>
      spapRequisitionsUsersUpdate
      ''' <summary>This constant is used to identify the query associated with the spapShipToAddressesUpdate table component.</summary>
      spapShipToAddressesUpdate
      ''' <summary>This constant is used to identify the query associated with the spapVendorGroupsUpdate table component.</summary>
      spapVendorGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapVendorsChartOfAccountsUpdate table component.</summary>
      spapVendorsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapVendorsCustomTextUpdate table component.</summary>
      spapVendorsCustomTextUpdate
      ''' <summary>This constant is used to identify the query associated with the spapVendorsUpdate table component.</summary>
      spapVendorsUpdate
      ''' <summary>This constant is used to identify the query associated with the spapVendorsVendorGroupsUpdate table component.</summary>
      spapVendorsVendorGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaAssetDisposalsUpdate table component.</summary>
      spfaAssetDisposalsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaAssetsChartOfAccountsUpdate table component.</summary>
      spfaAssetsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaAssetsCustomReferenceUpdate table component.</summary>
      spfaAssetsCustomReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaAssetsCustomTextUpdate table component.</summary>
      spfaAssetsCustomTextUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaAssetsScannedUpdate table component.</summary>
      spfaAssetsScannedUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaAssetsUpdate table component.</summary>
      spfaAssetsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaAssetTransactionsUpdate table component.</summary>
      spfaAssetTransactionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaBatchUpdate table component.</summary>
      spfaBatchUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaBuildingsUpdate table component.</summary>
      spfaBuildingsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaClassesUpdate table component.</summary>
      spfaClassesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaConditionsUpdate table component.</summary>
      spfaConditionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaDepartmentsUpdate table component.</summary>
      spfaDepartmentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaDisposalTypesUpdate table component.</summary>
      spfaDisposalTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaFixedAssetsBatchesUpdate table component.</summary>
      spfaFixedAssetsBatchesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaOwnersUpdate table component.</summary>
      spfaOwnersUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaRoomInventoryUpdate table component.</summary>
      spfaRoomInventoryUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaRoomsUpdate table component.</summary>
      spfaRoomsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaSitesUpdate table component.</summary>
      spfaSitesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaSubClassesAssetsUpdate table component.</summary>
      spfaSubClassesAssetsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaSubClassesChartOfAccountsUpdate table component.</summary>
      spfaSubClassesChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaSubClassesUpdate table component.</summary>
      spfaSubClassesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaUnpostedCatchUpDepreciationUpdate table component.</summary>
      spfaUnpostedCatchUpDepreciationUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaUnpostedDepreciationUpdate table component.</summary>
      spfaUnpostedDepreciationUpdate
      ''' <summary>This constant is used to identify the query associated with the spfaUnpostedReplacementCostsUpdate table component.</summary>
      spfaUnpostedReplacementCostsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcAddressesUpdate table component.</summary>
      spfcAddressesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcAssetDisposalsUpdate table component.</summary>
      spfcAssetDisposalsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcAssetsChartOfAccountsUpdate table component.</summary>
      spfcAssetsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcAssetsCustomLookupFieldsUpdate table component.</summary>
      spfcAssetsCustomLookupFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcAssetsCustomTextUpdate table component.</summary>
      spfcAssetsCustomTextUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcAssetsUpdate table component.</summary>
      spfcAssetsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcAssetTransactionsUpdate table component.</summary>
      spfcAssetTransactionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcBuildingsUpdate table component.</summary>
      spfcBuildingsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcClassesUpdate table component.</summary>
      spfcClassesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcConditionsUpdate table component.</summary>
      spfcConditionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcCustomFieldsUpdate table component.</summary>
      spfcCustomFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcCustomLookupFieldsUpdate table component.</summary>
      spfcCustomLookupFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcCustomLookupListsUpdate table component.</summary>
      spfcCustomLookupListsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcDepartmentsUpdate table component.</summary>
      spfcDepartmentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcDisposalTypesUpdate table component.</summary>
      spfcDisposalTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcEntitiesUpdate table component.</summary>
      spfcEntitiesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcFiscalYearsUpdate table component.</summary>
      spfcFiscalYearsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcOwnersUpdate table component.</summary>
      spfcOwnersUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcRoomsUpdate table component.</summary>
      spfcRoomsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcSitesUpdate table component.</summary>
      spfcSitesUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcSubClassesChartOfAccountsUpdate table component.</summary>
      spfcSubClassesChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spfcSubClassesUpdate table component.</summary>
      spfcSubClassesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglAccountChangeHistoryUpdate table component.</summary>
      spglAccountChangeHistoryUpdate
      ''' <summary>This constant is used to identify the query associated with the spglAccountGroupsUpdate table component.</summary>
      spglAccountGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglAccountTypesUpdate table component.</summary>
      spglAccountTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglBatchUpdate table component.</summary>
      spglBatchUpdate
      ''' <summary>This constant is used to identify the query associated with the spglBeginningBalancesUpdate table component.</summary>
      spglBeginningBalancesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChangeAccountReferencesUpdate table component.</summary>
      spglChangeAccountReferencesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChangeAccountStructuresUpdate table component.</summary>
      spglChangeAccountStructuresUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChangeAccountsUpdate table component.</summary>
      spglChangeAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChangeReferencesUpdate table component.</summary>
      spglChangeReferencesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChartOfAccountsAccountGroupsUpdate table component.</summary>
      spglChartOfAccountsAccountGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChartOfAccountsCheckingAccountUpdate table component.</summary>
      spglChartOfAccountsCheckingAccountUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChartOfAccountsNumberUpdate table component.</summary>
      spglChartOfAccountsNumberUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChartOfAccountsTriggersUpdate table component.</summary>
      spglChartOfAccountsTriggersUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChartOfAccountsUpdate table component.</summary>
      spglChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglCheckingAccountsFundsUpdate table component.</summary>
      spglCheckingAccountsFundsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglCheckingAccountsUpdate table component.</summary>
      spglCheckingAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglCheckReconciliationEntriesUpdate table component.</summary>
      spglCheckReconciliationEntriesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglChecksUpdate table component.</summary>
      spglChecksUpdate
      ''' <summary>This constant is used to identify the query associated with the spglCrosswalkAccountsUpdate table component.</summary>
      spglCrosswalkAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglDirectDepositBanksUpdate table component.</summary>
      spglDirectDepositBanksUpdate
      ''' <summary>This constant is used to identify the query associated with the spglDirectDepositCheckDistributionsUpdate table component.</summary>
      spglDirectDepositCheckDistributionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglDirectDepositDebitRecordsUpdate table component.</summary>
      spglDirectDepositDebitRecordsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglDirectDepositEntitiesChecksUpdate table component.</summary>
      spglDirectDepositEntitiesChecksUpdate
      ''' <summary>This constant is used to identify the query associated with the spglDirectDepositEntitiesUpdate table component.</summary>
      spglDirectDepositEntitiesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglDirectDepositHeadersUpdate table component.</summary>
      spglDirectDepositHeadersUpdate
      ''' <summary>This constant is used to identify the query associated with the spglFiscalYearsAddNewBatchUpdate table component.</summary>
      spglFiscalYearsAddNewBatchUpdate
      ''' <summary>This constant is used to identify the query associated with the spglFiscalYearsUpdate table component.</summary>
      spglFiscalYearsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglFundsChartOfAccountsUpdate table component.</summary>
      spglFundsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglFundsUpdate table component.</summary>
      spglFundsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglGeneralLedgerBatchesUpdate table component.</summary>
      spglGeneralLedgerBatchesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglIABudgetSummaryReportUpdate table component.</summary>
      spglIABudgetSummaryReportUpdate
      ''' <summary>This constant is used to identify the query associated with the spglReceivedFromsChartOfAccountsUpdate table component.</summary>
      spglReceivedFromsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglReceivedFromsUpdate table component.</summary>
      spglReceivedFromsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglReferencesUpdate table component.</summary>
      spglReferencesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsBaseInfoUpdate table component.</summary>
      spglStateReportsBaseInfoUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsChartOfAccountsUpdate table component.</summary>
      spglStateReportsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsFundsOptionsUpdate table component.</summary>
      spglStateReportsFundsOptionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsFundsUpdate table component.</summary>
      spglStateReportsFundsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsNamesUpdate table component.</summary>
      spglStateReportsNamesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsRevenueUpdate table component.</summary>
      spglStateReportsRevenueUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsSDARUpdate table component.</summary>
      spglStateReportsSDARUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsUpdate table component.</summary>
      spglStateReportsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsValuesMissingUpdate table component.</summary>
      spglStateReportsValuesMissingUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsValuesUpdate table component.</summary>
      spglStateReportsValuesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsWYARUpdate table component.</summary>
      spglStateReportsWYARUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStateReportsYearsUpdate table component.</summary>
      spglStateReportsYearsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStructureSegmentsUpdate table component.</summary>
      spglStructureSegmentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStructuresUpdate table component.</summary>
      spglStructuresUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStructureTypesStructureSegmentsUpdate table component.</summary>
      spglStructureTypesStructureSegmentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglStructureTypesUpdate table component.</summary>
      spglStructureTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the spglTransactionsEntryDateUpdate table component.</summary>
      spglTransactionsEntryDateUpdate
      ''' <summary>This constant is used to identify the query associated with the spglTransactionsUpdate table component.</summary>
      spglTransactionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spglTransferUpdate table component.</summary>
      spglTransferUpdate
      ''' <summary>This constant is used to identify the query associated with the spglWyParrascopeTransactionsUpdate table component.</summary>
      spglWyParrascopeTransactionsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrBenefitLevelsUpdate table component.</summary>
      sphrBenefitLevelsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrBenefitsCOBRAUpdate table component.</summary>
      sphrBenefitsCOBRAUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrBenefitsDependentsUpdate table component.</summary>
      sphrBenefitsDependentsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrBenefitsEmployeesCobraUpdate table component.</summary>
      sphrBenefitsEmployeesCobraUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrBenefitsEmployeesUpdate table component.</summary>
      sphrBenefitsEmployeesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrBenefitsUpdate table component.</summary>
      sphrBenefitsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrBenefitTypesUpdate table component.</summary>
      sphrBenefitTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrBuildingsUpdate table component.</summary>
      sphrBuildingsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrCertificatesCertificateTypesUpdate table component.</summary>
      sphrCertificatesCertificateTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrCertificateScreenLayoutsUpdate table component.</summary>
      sphrCertificateScreenLayoutsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrCertificatesEducationHistoryUpdate table component.</summary>
      sphrCertificatesEducationHistoryUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrCertificatesUpdate table component.</summary>
      sphrCertificatesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrCertificateTypesEndorsementsUpdate table component.</summary>
      sphrCertificateTypesEndorsementsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrCertificateTypesUpdate table component.</summary>
      sphrCertificateTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrChecklistInstancesUpdate table component.</summary>
      sphrChecklistInstancesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrChecklistsUpdate table component.</summary>
      sphrChecklistsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrChecklistTaskInstancesUpdate table component.</summary>
      sphrChecklistTaskInstancesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrChecklistTasksUpdate table component.</summary>
      sphrChecklistTasksUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrContinuingEducationUpdate table component.</summary>
      sphrContinuingEducationUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrCoursesUpdate table component.</summary>
      sphrCoursesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrCourseTypesUpdate table component.</summary>
      sphrCourseTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrDegreesUpdate table component.</summary>
      sphrDegreesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrDepartmentsUpdate table component.</summary>
      sphrDepartmentsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrDependentsUpdate table component.</summary>
      sphrDependentsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEducationHistoryUpdate table component.</summary>
      sphrEducationHistoryUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEEOTotalsUpdate table component.</summary>
      sphrEEOTotalsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEmployerHistoryUpdate table component.</summary>
      sphrEmployerHistoryUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEmploymentHistoryUpdate table component.</summary>
      sphrEmploymentHistoryUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEndorsementsUpdate table component.</summary>
      sphrEndorsementsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEndorsementTypesUpdate table component.</summary>
      sphrEndorsementTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEvaluationRatingsUpdate table component.</summary>
      sphrEvaluationRatingsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEvaluationRatingTypesUpdate table component.</summary>
      sphrEvaluationRatingTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEvaluationsUpdate table component.</summary>
      sphrEvaluationsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrEvaluationTypesUpdate table component.</summary>
      sphrEvaluationTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrFMLALeavesUpdate table component.</summary>
      sphrFMLALeavesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrGradeLevelsUpdate table component.</summary>
      sphrGradeLevelsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrLanesDegreesUpdate table component.</summary>
      sphrLanesDegreesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrLanesPositionTitlesUpdate table component.</summary>
      sphrLanesPositionTitlesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrMilitaryServiceUpdate table component.</summary>
      sphrMilitaryServiceUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrMiscellaneousPaymentsUpdate table component.</summary>
      sphrMiscellaneousPaymentsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrPositionsEmployeesUpdate table component.</summary>
      sphrPositionsEmployeesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrPositionsUpdate table component.</summary>
      sphrPositionsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrPositionTitlesUpdate table component.</summary>
      sphrPositionTitlesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrPositionTypesUpdate table component.</summary>
      sphrPositionTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrRoomsUpdate table component.</summary>
      sphrRoomsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrSchoolsUpdate table component.</summary>
      sphrSchoolsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrSchoolTypesUpdate table component.</summary>
      sphrSchoolTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrSickBanksUpdate table component.</summary>
      sphrSickBanksUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrSitesUpdate table component.</summary>
      sphrSitesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrSystemUpdate table component.</summary>
      sphrSystemUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrTrainingEventsEmployeesUpdate table component.</summary>
      sphrTrainingEventsEmployeesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrTrainingEventsUpdate table component.</summary>
      sphrTrainingEventsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrTrainingTypesUpdate table component.</summary>
      sphrTrainingTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrTrainingUpdate table component.</summary>
      sphrTrainingUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrWorkersCompensationClaimsUpdate table component.</summary>
      sphrWorkersCompensationClaimsUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrWorkersCompensationInjuriesUpdate table component.</summary>
      sphrWorkersCompensationInjuriesUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrWorkersCompensationLostWorkUpdate table component.</summary>
      sphrWorkersCompensationLostWorkUpdate
      ''' <summary>This constant is used to identify the query associated with the sphrWorkersCompensationTreatmentsUpdate table component.</summary>
      sphrWorkersCompensationTreatmentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngBenefitTotalsRecalculationUpdate table component.</summary>
      spngBenefitTotalsRecalculationUpdate
      ''' <summary>This constant is used to identify the query associated with the spngDollarCalculationsUpdate table component.</summary>
      spngDollarCalculationsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngEmployeeDeductionCalculationsUpdate table component.</summary>
      spngEmployeeDeductionCalculationsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngEmployeeNegotiationRatesUpdate table component.</summary>
      spngEmployeeNegotiationRatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spngLanesUpdate table component.</summary>
      spngLanesUpdate
      ''' <summary>This constant is used to identify the query associated with the spngPackageDeductionsRatesUpdate table component.</summary>
      spngPackageDeductionsRatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spngPackageDeductionsUpdate table component.</summary>
      spngPackageDeductionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngPackageImportDetailsUpdate table component.</summary>
      spngPackageImportDetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngPackagesPayCodesUpdate table component.</summary>
      spngPackagesPayCodesUpdate
      ''' <summary>This constant is used to identify the query associated with the spngPackagesPayGroupsUpdate table component.</summary>
      spngPackagesPayGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngPackagesUpdate table component.</summary>
      spngPackagesUpdate
      ''' <summary>This constant is used to identify the query associated with the spngPercentageCalculationsUpdate table component.</summary>
      spngPercentageCalculationsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngSalarySchedulesUpdate table component.</summary>
      spngSalarySchedulesUpdate
      ''' <summary>This constant is used to identify the query associated with the spngSalaryTotalCalculationsUpdate table component.</summary>
      spngSalaryTotalCalculationsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngStepsUpdate table component.</summary>
      spngStepsUpdate
      ''' <summary>This constant is used to identify the query associated with the spngUpdatePayrollContractsUpdate table component.</summary>
      spngUpdatePayrollContractsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprAdjustChecksUpdate table component.</summary>
      spprAdjustChecksUpdate
      ''' <summary>This constant is used to identify the query associated with the spprBatchUpdate table component.</summary>
      spprBatchUpdate
      ''' <summary>This constant is used to identify the query associated with the spprBeginningBalanceDeductionsUpdate table component.</summary>
      spprBeginningBalanceDeductionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprBeginningBalanceTaxesUpdate table component.</summary>
      spprBeginningBalanceTaxesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprBeginningBalanceWagesUpdate table component.</summary>
      spprBeginningBalanceWagesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprCalculatePayrollBatchUpdate table component.</summary>
      spprCalculatePayrollBatchUpdate
      ''' <summary>This constant is used to identify the query associated with the spprChecksDeductionsUpdate table component.</summary>
      spprChecksDeductionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprChecksEarningsUpdate table component.</summary>
      spprChecksEarningsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprDeductionLimitsUpdate table component.</summary>
      spprDeductionLimitsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprDeductionPayablesUpdate table component.</summary>
      spprDeductionPayablesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprDeductionRatesUpdate table component.</summary>
      spprDeductionRatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprDeductionsExcludeAfterDateUpdate table component.</summary>
      spprDeductionsExcludeAfterDateUpdate
      ''' <summary>This constant is used to identify the query associated with the spprDeductionsPayCodesUpdate table component.</summary>
      spprDeductionsPayCodesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprDeductionsUpdate table component.</summary>
      spprDeductionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprDeductionTaxAdjustmentsUpdate table component.</summary>
      spprDeductionTaxAdjustmentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeCustomDatesUpdate table component.</summary>
      spprEmployeeCustomDatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeCustomNumericUpdate table component.</summary>
      spprEmployeeCustomNumericUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeCustomReferenceUpdate table component.</summary>
      spprEmployeeCustomReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeCustomTextUpdate table component.</summary>
      spprEmployeeCustomTextUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeDatesUpdate table component.</summary>
      spprEmployeeDatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeDeductionBalancesUpdate table component.</summary>
      spprEmployeeDeductionBalancesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeDeductionsFrequencyUpdate table component.</summary>
      spprEmployeeDeductionsFrequencyUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeDeductionsShareUpdate table component.</summary>
      spprEmployeeDeductionsShareUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeDeductionsUpdate table component.</summary>
      spprEmployeeDeductionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeDirectDepositFrequencyUpdate table component.</summary>
      spprEmployeeDirectDepositFrequencyUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeDirectDepositUpdate table component.</summary>
      spprEmployeeDirectDepositUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeLeaveDetailsUpdate table component.</summary>
      spprEmployeeLeaveDetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeLeavesUpdate table component.</summary>
      spprEmployeeLeavesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeesRacesUpdate table component.</summary>
      spprEmployeesRacesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeesSSNVSUpdate table component.</summary>
      spprEmployeesSSNVSUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeesTriggersUpdate table component.</summary>
      spprEmployeesTriggersUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeesUpdate table component.</summary>
      spprEmployeesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeesYearsOfServiceUpdate table component.</summary>
      spprEmployeesYearsOfServiceUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeTaxesFrequencyUpdate table component.</summary>
      spprEmployeeTaxesFrequencyUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeTaxesUpdate table component.</summary>
      spprEmployeeTaxesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeWagesChartOfAccountsUpdate table component.</summary>
      spprEmployeeWagesChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeWagesCrossReferenceBulkUpdate table component.</summary>
      spprEmployeeWagesCrossReferenceBulkUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeWagesCrossReferenceUpdate table component.</summary>
      spprEmployeeWagesCrossReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeWagesGroupUpdate table component.</summary>
      spprEmployeeWagesGroupUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeWagesPaymentsUpdate table component.</summary>
      spprEmployeeWagesPaymentsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeWagesUpdate table component.</summary>
      spprEmployeeWagesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprForm941Update table component.</summary>
      spprForm941Update
      ''' <summary>This constant is used to identify the query associated with the spprFormW2DetailUpdate table component.</summary>
      spprFormW2DetailUpdate
      ''' <summary>This constant is used to identify the query associated with the spprFormW2Update table component.</summary>
      spprFormW2Update
      ''' <summary>This constant is used to identify the query associated with the spprGeneralLedgerDistributionDetailUpdate table component.</summary>
      spprGeneralLedgerDistributionDetailUpdate
      ''' <summary>This constant is used to identify the query associated with the spprIABedsAssignmentUpdate table component.</summary>
      spprIABedsAssignmentUpdate
      ''' <summary>This constant is used to identify the query associated with the spprIABedsDemographicsUpdate table component.</summary>
      spprIABedsDemographicsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprIABedsProgramUpdate table component.</summary>
      spprIABedsProgramUpdate
      ''' <summary>This constant is used to identify the query associated with the spprIXRATRODetailsUpdate table component.</summary>
      spprIXRATRODetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprIXRATROPayPeriodEntriesUpdate table component.</summary>
      spprIXRATROPayPeriodEntriesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprIXRATROUpdate table component.</summary>
      spprIXRATROUpdate
      ''' <summary>This constant is used to identify the query associated with the spprIXRATROWagesUpdate table component.</summary>
      spprIXRATROWagesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprLeavesUpdate table component.</summary>
      spprLeavesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprMOSISCoreUpdate table component.</summary>
      spprMOSISCoreUpdate
      ''' <summary>This constant is used to identify the query associated with the spprMOSISSchoolSalariesUpdate table component.</summary>
      spprMOSISSchoolSalariesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprMOSISSchoolUpdate table component.</summary>
      spprMOSISSchoolUpdate
      ''' <summary>This constant is used to identify the query associated with the spprNDEmployeeCompensationUpdate table component.</summary>
      spprNDEmployeeCompensationUpdate
      ''' <summary>This constant is used to identify the query associated with the spprNEStaffAssignmentDatesUpdate table component.</summary>
      spprNEStaffAssignmentDatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprNEStaffAssignmentUpdate table component.</summary>
      spprNEStaffAssignmentUpdate
      ''' <summary>This constant is used to identify the query associated with the spprNEStaffTemplateUpdate table component.</summary>
      spprNEStaffTemplateUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayCodesChartOfAccountsUpdate table component.</summary>
      spprPayCodesChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayCodesLeaveKeyUpdate table component.</summary>
      spprPayCodesLeaveKeyUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayCodesUpdate table component.</summary>
      spprPayCodesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayeeEarningsChartOfAccountsUpdate table component.</summary>
      spprPayeeEarningsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayeeEarningsUpdate table component.</summary>
      spprPayeeEarningsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayeesUpdate table component.</summary>
      spprPayeesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayGroupsUpdate table component.</summary>
      spprPayGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayPeriodEntriesChartOfAccountsUpdate table component.</summary>
      spprPayPeriodEntriesChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayPeriodEntriesChildTablesUpdate table component.</summary>
      spprPayPeriodEntriesChildTablesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayPeriodEntriesCrossReferenceDeductionUpdate table component.</summary>
      spprPayPeriodEntriesCrossReferenceDeductionUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayPeriodEntriesCrossReferenceTaxUpdate table component.</summary>
      spprPayPeriodEntriesCrossReferenceTaxUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayPeriodEntriesCrossReferenceUpdate table component.</summary>
      spprPayPeriodEntriesCrossReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayPeriodEntriesDatesUpdate table component.</summary>
      spprPayPeriodEntriesDatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayPeriodEntriesUpdate table component.</summary>
      spprPayPeriodEntriesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollBatches12thUpdate table component.</summary>
      spprPayrollBatches12thUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollBatchesUpdate table component.</summary>
      spprPayrollBatchesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollDeductionsChartOfAccountsUpdate table component.</summary>
      spprPayrollDeductionsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollDeductionsCrossReferenceUpdate table component.</summary>
      spprPayrollDeductionsCrossReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollDeductionsUpdate table component.</summary>
      spprPayrollDeductionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollDirectDepositUpdate table component.</summary>
      spprPayrollDirectDepositUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollEarningsChartOfAccountsUpdate table component.</summary>
      spprPayrollEarningsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollEarningsCrossReferenceUpdate table component.</summary>
      spprPayrollEarningsCrossReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollEarningsUpdate table component.</summary>
      spprPayrollEarningsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollFeedbackUpdate table component.</summary>
      spprPayrollFeedbackUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollInProgressUpdate table component.</summary>
      spprPayrollInProgressUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollMessagesUpdate table component.</summary>
      spprPayrollMessagesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollOptionsDatesUpdate table component.</summary>
      spprPayrollOptionsDatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollOptionsEmployeesUpdate table component.</summary>
      spprPayrollOptionsEmployeesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollOptionsPayGroupsUpdate table component.</summary>
      spprPayrollOptionsPayGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollTaxesChartOfAccountsUpdate table component.</summary>
      spprPayrollTaxesChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprPayrollTaxesUpdate table component.</summary>
      spprPayrollTaxesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprRefPersonnelDatesUpdate table component.</summary>
      spprRefPersonnelDatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprRefPersonnelTextUpdate table component.</summary>
      spprRefPersonnelTextUpdate
      ''' <summary>This constant is used to identify the query associated with the spprRegisterCumulativeUpdate table component.</summary>
      spprRegisterCumulativeUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsBaseInfoUpdate table component.</summary>
      spprStateReportsBaseInfoUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsBatchesUpdate table component.</summary>
      spprStateReportsBatchesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsDatesUpdate table component.</summary>
      spprStateReportsDatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsDeductionsUpdate table component.</summary>
      spprStateReportsDeductionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsFiscalYearsUpdate table component.</summary>
      spprStateReportsFiscalYearsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsHoursUpdate table component.</summary>
      spprStateReportsHoursUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsLeavesUpdate table component.</summary>
      spprStateReportsLeavesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsPayGroupsUpdate table component.</summary>
      spprStateReportsPayGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsRatesUpdate table component.</summary>
      spprStateReportsRatesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsReferencesUpdate table component.</summary>
      spprStateReportsReferencesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsTaxesUpdate table component.</summary>
      spprStateReportsTaxesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprStateReportsUpdate table component.</summary>
      spprStateReportsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTaxesUpdate table component.</summary>
      spprTaxesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTaxTableMasterMultiplierUpdate table component.</summary>
      spprTaxTableMasterMultiplierUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTaxTableMasterUpdate table component.</summary>
      spprTaxTableMasterUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTaxTablesMultiplierUpdate table component.</summary>
      spprTaxTablesMultiplierUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTaxTablesRulesUpdate table component.</summary>
      spprTaxTablesRulesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTaxTablesScreenLayoutUpdate table component.</summary>
      spprTaxTablesScreenLayoutUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTaxTablesUpdate table component.</summary>
      spprTaxTablesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTaxTestUpdate table component.</summary>
      spprTaxTestUpdate
      ''' <summary>This constant is used to identify the query associated with the spprTimeCardsUpdate table component.</summary>
      spprTimeCardsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedEmployeeChecksUpdate table component.</summary>
      spprUnpostedEmployeeChecksUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayeeChecksUpdate table component.</summary>
      spprUnpostedPayeeChecksUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayrollDeductionsChartOfAccountsUpdate table component.</summary>
      spprUnpostedPayrollDeductionsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayrollDeductionsCrossReferenceUpdate table component.</summary>
      spprUnpostedPayrollDeductionsCrossReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayrollDeductionsUpdate table component.</summary>
      spprUnpostedPayrollDeductionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayrollEarningsChartOfAccountsUpdate table component.</summary>
      spprUnpostedPayrollEarningsChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayrollEarningsCrossReferenceUpdate table component.</summary>
      spprUnpostedPayrollEarningsCrossReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayrollEarningsUpdate table component.</summary>
      spprUnpostedPayrollEarningsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayrollTaxesChartOfAccountsUpdate table component.</summary>
      spprUnpostedPayrollTaxesChartOfAccountsUpdate
      ''' <summary>This constant is used to identify the query associated with the spprUnpostedPayrollTaxesUpdate table component.</summary>
      spprUnpostedPayrollTaxesUpdate
      ''' <summary>This constant is used to identify the query associated with the spprWorkersCompensationClassesUpdate table component.</summary>
      spprWorkersCompensationClassesUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwAdditionalFieldsUpdate table component.</summary>
      sprwAdditionalFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwCategoriesReportsUpdate table component.</summary>
      sprwCategoriesReportsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwCategoriesUpdate table component.</summary>
      sprwCategoriesUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwDefaultDataTypesUpdate table component.</summary>
      sprwDefaultDataTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwDefaultSectionFontsUpdate table component.</summary>
      sprwDefaultSectionFontsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwDefaultSettingsUpdate table component.</summary>
      sprwDefaultSettingsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwFormatsUpdate table component.</summary>
      sprwFormatsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwFormulasUpdate table component.</summary>
      sprwFormulasUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwMapCategoriesUpdate table component.</summary>
      sprwMapCategoriesUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwMapFlexibleFieldsUpdate table component.</summary>
      sprwMapFlexibleFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwOperatorsUpdate table component.</summary>
      sprwOperatorsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwParameterTypesUpdate table component.</summary>
      sprwParameterTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwQueuesUpdate table component.</summary>
      sprwQueuesUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwReportListsUpdate table component.</summary>
      sprwReportListsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwReportParametersUpdate table component.</summary>
      sprwReportParametersUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwReportSelectionUpdate table component.</summary>
      sprwReportSelectionUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwReportsUpdate table component.</summary>
      sprwReportsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwReportTemplatesUpdate table component.</summary>
      sprwReportTemplatesUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwSavedSettingsUpdate table component.</summary>
      sprwSavedSettingsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwVariablesUpdate table component.</summary>
      sprwVariablesUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwViewGroupJoinColumnsUpdate table component.</summary>
      sprwViewGroupJoinColumnsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwViewGroupJoinsUpdate table component.</summary>
      sprwViewGroupJoinsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwViewGroupMembersUpdate table component.</summary>
      sprwViewGroupMembersUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwViewGroupsUpdate table component.</summary>
      sprwViewGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwViewJoinColumnsUpdate table component.</summary>
      sprwViewJoinColumnsUpdate
      ''' <summary>This constant is used to identify the query associated with the sprwViewsUpdate table component.</summary>
      sprwViewsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuAddressesUpdate table component.</summary>
      spsuAddressesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuAuditUpdate table component.</summary>
      spsuAuditUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuBatchesLockUpdate table component.</summary>
      spsuBatchesLockUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuBatchesUpdate table component.</summary>
      spsuBatchesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuBeginningYearBatchUpdate table component.</summary>
      spsuBeginningYearBatchUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCommentTypesDateUpdate table component.</summary>
      spsuCommentTypesDateUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCommentTypesTextUpdate table component.</summary>
      spsuCommentTypesTextUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCommonTasksDefaultsUpdate table component.</summary>
      spsuCommonTasksDefaultsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCommonTasksUsersUpdate table component.</summary>
      spsuCommonTasksUsersUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCustomersModulesUpdate table component.</summary>
      spsuCustomersModulesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCustomersSystemFieldsUpdate table component.</summary>
      spsuCustomersSystemFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCustomersUpdate table component.</summary>
      spsuCustomersUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCustomFieldsReferenceUpdate table component.</summary>
      spsuCustomFieldsReferenceUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCustomFieldsTypeUpdate table component.</summary>
      spsuCustomFieldsTypeUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuCustomFieldsUpdate table component.</summary>
      spsuCustomFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuEmailAddressesUpdate table component.</summary>
      spsuEmailAddressesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuEntitiesRacesUpdate table component.</summary>
      spsuEntitiesRacesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuEntitiesUpdate table component.</summary>
      spsuEntitiesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFederalFormBoxesUpdate table component.</summary>
      spsuFederalFormBoxesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFederalFormBoxValuesUpdate table component.</summary>
      spsuFederalFormBoxValuesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFederalFormNamesUpdate table component.</summary>
      spsuFederalFormNamesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFederalFormPrintFormatsUpdate table component.</summary>
      spsuFederalFormPrintFormatsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFederalFormPrintOptionsUpdate table component.</summary>
      spsuFederalFormPrintOptionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFederalFormsUpdate table component.</summary>
      spsuFederalFormsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFiscalYearsUpdate table component.</summary>
      spsuFiscalYearsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFormActivityUpdate table component.</summary>
      spsuFormActivityUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFormControlsUpdate table component.</summary>
      spsuFormControlsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFormsFormControlsUpdate table component.</summary>
      spsuFormsFormControlsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFormsFormsUpdate table component.</summary>
      spsuFormsFormsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFormsReportsUpdate table component.</summary>
      spsuFormsReportsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFormsUpdate table component.</summary>
      spsuFormsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFormTypesPermissionTypesUpdate table component.</summary>
      spsuFormTypesPermissionTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuFormTypesUpdate table component.</summary>
      spsuFormTypesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuImportSpecificationFieldsUpdate table component.</summary>
      spsuImportSpecificationFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuImportSpecificationsUpdate table component.</summary>
      spsuImportSpecificationsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuLookUpListsUpdate table component.</summary>
      spsuLookUpListsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuLookUpValuesUpdate table component.</summary>
      spsuLookUpValuesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuRecordChangesUpdate table component.</summary>
      spsuRecordChangesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuRecordDeletionsUpdate table component.</summary>
      spsuRecordDeletionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuScreenPreferencesUpdate table component.</summary>
      spsuScreenPreferencesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuScreenSettingsUpdate table component.</summary>
      spsuScreenSettingsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuScreenSplitterPreferencesUpdate table component.</summary>
      spsuScreenSplitterPreferencesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuStatesProvincesUpdate table component.</summary>
      spsuStatesProvincesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuSystemFieldsUpdate table component.</summary>
      spsuSystemFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuSystemLogUpdate table component.</summary>
      spsuSystemLogUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuTriggersUpdate table component.</summary>
      spsuTriggersUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersAccountGroupsUpdate table component.</summary>
      spsuUsersAccountGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersActivityUpdate table component.</summary>
      spsuUsersActivityUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersApprovalTreesUpdate table component.</summary>
      spsuUsersApprovalTreesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersFormsFormControlsUpdate table component.</summary>
      spsuUsersFormsFormControlsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersFormsFormsUpdate table component.</summary>
      spsuUsersFormsFormsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersFormsUpdate table component.</summary>
      spsuUsersFormsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersModulesUpdate table component.</summary>
      spsuUsersModulesUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersPasswordUpdate table component.</summary>
      spsuUsersPasswordUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersReportsUpdate table component.</summary>
      spsuUsersReportsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersRoomsUpdate table component.</summary>
      spsuUsersRoomsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersUpdate table component.</summary>
      spsuUsersUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersViewGroupsUpdate table component.</summary>
      spsuUsersViewGroupsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersWebReportsUpdate table component.</summary>
      spsuUsersWebReportsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuVersionAttemptUpdate table component.</summary>
      spsuVersionAttemptUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuVersionDBUpdate table component.</summary>
      spsuVersionDBUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuWizardCheckDetailsUpdate table component.</summary>
      spsuWizardCheckDetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuWizardFieldsUpdate table component.</summary>
      spsuWizardFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuWizardSectionsUpdate table component.</summary>
      spsuWizardSectionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuWizardSetupFieldsUpdate table component.</summary>
      spsuWizardSetupFieldsUpdate
      ''' <summary>This constant is used to identify the query associated with the spsuWizardsUpdate table component.</summary>
      spsuWizardsUpdate
      ''' <summary>This constant is used to identify the query associated with the spwlLockoutUpdate table component.</summary>
      spwlLockoutUpdate
      ''' <summary>This constant is used to identify the query associated with the spwlPurchaseOrderDetailsUpdate table component.</summary>
      spwlPurchaseOrderDetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spwlPurchaseOrdersUpdate table component.</summary>
      spwlPurchaseOrdersUpdate
      ''' <summary>This constant is used to identify the query associated with the spwlRequisitionDetailBidsUpdate table component.</summary>
      spwlRequisitionDetailBidsUpdate
      ''' <summary>This constant is used to identify the query associated with the spwlRequisitionDetailsUpdate table component.</summary>
      spwlRequisitionDetailsUpdate
      ''' <summary>This constant is used to identify the query associated with the spwlRequisitionsUpdate table component.</summary>
      spwlRequisitionsUpdate
      ''' <summary>This constant is used to identify the query associated with the spwlW2ConsentUpdate table component.</summary>
      spwlW2ConsentUpdate
      ''' <summary>This constant is used to identify the query associated with the spwlW2YearsUpdate table component.</summary>
      spwlW2YearsUpdate
      _1099Adjust
      Addresses
      AdjustmentsEntriesUpd
      AdjustPostedEntries
      ApApprovalTreeEmailsUpdate
      ApApprovalTreeUpdate
      ApApprovalTreeUsersUpdate
      APCheckWizardVendors
      APControlTableUpdate
      APCostCenters
      apentities_u
      apentitiesalternates_u
      apentitiesbranches_u
      Apentrydetailreset
      APForm1099
      APInvoiceDetail
      ApInvoiceDetails
      APInvoicePayments
      ApInvoices
      APPostedDetailChartOfAccount
      ApprovalRelations
      ApprovalTrees
      ApprovalUserDataItems
      ApprovalUsers
      APPurchaseOrderDetailUpdate
      APPurchaseOrderHeaders_Update
      APPurchaseOrderRequisitionUpdate
      APPurchaseOrderUpdate
      APRequisitionApprovalDetails_Update
      APRequisitionApprovals_Update
      ApRequisitionInventories
      ApRequisitionOtherCharges
      ApRequisitions
      ApRequisitions_GLPmt
      ApTran
      ApVendorFollowUp
      APVendorGroups
      ApVendorNote
      BankRegisterClear
      Batch
      BatchCheckMessage
      Batches
      BatchLocked
      BeginningBalanceTaxes
      CheckListInstancesUpdate
      CheckListTaskInstancesUpdate
      CustomFieldByUpdate
      CustomFieldsReferenceUpdate
      CvApOfficeContactUpdate
      DirectDepositHeaders
      DirectDeposits
      EmailAddress_Update
      EmployeeDeduction
      EmployeeDeductionBenefit
      EmployeeDeductionFrequencies
      EmployeeDeductionItems
      EmployeeDeductions
      EmployeeDeductionsAdjustment
      EmployeeDetailBatchUpd
      EmployeeDirectDeposit
      EmployeeEmailUpdate
      EmployeeEmployment
      EmployeePayCodes
      EmployeeWageCoa
      EntityOffice
      FA_Web_Device_Reports
      faaccounts
      FaAcctSubClasses
      faassets
      faassetscustom
      faassetscustomuser
      faAssetsScanned
      FaAssetsUpdate
      FaBatchesUpdate
      FaBuilding
      FaChartOfAcctAccts
      FaClass
      faconditions_update
      fadepartments_update
      fadisposalreasons_update
      faowners_update
      faSites
      FaTrans
      FederalFormPrintOptions
      FixedAssetsUpdateSubClassFloor
      FormActivityUpdate
      GeneralLedgerFunds
      GL_CrossWalk
      GL_ReconciliationStatements
      GL_ReconciliationTransactions
      GL_ReconciliationTransactionsReconcile
      GlAccountDefaultsUpdate
      GLAccountGroups
      GlAccountStructureUpdate
      GLBatchesUpdate
      GlChartOfAccountsUpdate
      GlControlCheck
      GlDirectDepositBanks
      GlDirectDepositDebits
      GLFundsActivity
      GlFundsChartOfAccounts
      GlFundTriggers
      GlJournalTransfer
      GlManualJournal
      GLStateReportBudgetBatchesUpdate
      GLStateReportsChartOfAccounts
      GLStateReportsIABudgetSummary
      GlStateReportsRevenueUpdate
      GLStateReportsValues
      GLStateReportValuesDelete
      Hr_Endorsements
      Hr_EndorsementTypes
      Hr_EvaluationRatingTypes
      HrBenefit
      HrBenefitLevel
      hrBenefitsEmployeesUpdate
      HrBenefitsTypesUpdate
      HrBuildingsUpdate
      HrCertificateCertificateTypes
      HrCertificates
      HrCoursesUpdate
      HrCourseTypesUpdate
      HrDepartmentsUpdate
      HrDependents
      HREducationHistory
      HREmpCertReqUpdate
      HREmpCertUpdate
      HrEmployeePositionsUpdate
      HrEmployees
      HrMilitaryServiceUpdate
      HRMiscellaneousPayments
      HrMiscellaneousPaymentUpdate
      HrPosition
      HrPositionEmployeesUpdate
      HrPositionTitleUpdate
      HrPositionType
      HrRoomsUpdate
      HrSchoolTypesUpdate
      hrSitesUpdate
      HrTrainingEvents
      HrTrainingTypes
      HumanResourceCertificateTypesUpdate
      HumanResourceCheckListsUpdate
      HumanResourceCheckListTasksUpdate
      IaSecurityGroupItemsUpdate
      IaSecurityGroupsUpdate
      IaSecurityItemsUpdate
      ImpSpc
      ImpSpcHdr
      InvoiceDetailCheckKey
      NegotiationSalaryTotalCalculationsUpdate
      NegotiationsPackageDetails
      NegotiationStepsUpdate
      NegotiationsVolumePercentages
      NgLanes
      NgLanesDtl
      NgLanesTo
      NgPackagesUpdate
      NgSalaryScheduleDetails
      NgStepsAdmin
      Package
      PayrollBatchDeductionDefaults
      PayrollBatchDeductionPayGroups
      PayrollContractPayments
      PayrollTemporaryPayrollGroupStatus
      PostedDetailChartOfAccount
      PPEntriesWageXRefTax
      Pr941Update
      PrBatchCalculatingReset
      PrBatchPostUpdate
      PrBeginningBalanceWagesUpdate
      PrCustomizedTableValues
      PrDeductionAdjustmentsUpdate
      PrDeductionIntervals
      PrDeductionPayablesUpdate
      PRDeductions
      PrDeductionsCrossReferences
      PrDeductionsHistoricalRates
      PrDeductionsTableRates
      PrDeductionTypes
      PrEmployeeAddressesUpdate
      PrEmployeeCoaAttachmentUpdate
      PrEmployeeCrossReferenceUpdate
      PrEmployeeDeduction
      PrEmployeeDeductionUpdates
      PrEmployeeLeaveDetail
      PrEmployeeLeaves
      PrEmployeePhoneNumbersUpdate
      PrEmployees
      PrEmployeeStateTaxesUpdate
      PrEmployeesUpdate
      PrEmployeeTaxesUpdate
      PrEmployeeTaxInfoUpdate
      PrEmployeeTriggers
      PrEmployeeWagesEISUpdate
      prLeaveEmployeesUpdate
      PrMOSISCore
      PrMOSISSalaryOverride
      prNE03020MOSIS_SchoolUpdate
      prNEStaffAssignmentDatesUpdate
      PrNEStaffTemplate
      prPayCodeLimitUpdate
      prPayCodeSchedDayUpdate
      prPayCodeTaxScheduleUpdate
      PrPayees
      prPayGroupsUpdate
      PrPayPeriodEntriesCoaUpdate
      PrPayPeriodEntriesUpdate
      PrPayPeriodEntryBatchLastWorkedDate
      PrPayPeriodEntryDeductionXrefs
      prPayPeriodEntryPayCodesUpdate
      prPrPayCodesUpdate
      prStateReportDeductionsUpdate
      prStateReportDetailsUpdate
      prStateReportGrossWagesUpdate
      prStateReportLeaveCodesUpdate
      prStateReportRangesUpdate
      prStateReportsUpdate
      prStateReportUnemploymentUpdate
      PrTaxesTextCrossReferenceUpdate
      PrTaxesUpdate
      PrTaxFrequencyUpdate
      PrTaxTableDetailUpdate
      PrTaxTableMasterUpdate
      PrTaxTables
      PrTaxTLimits
      PrTimeCardsUpdate
      PrW2LocationDepartment
      PrW2s
      PrWorkersCompUpdate
      PurchaseOrder
      PurchaseOrderDetail
      QueryDefs
      Report
      ReportCategories
      ReportCategoryReports
      ReportOptions
      ReportProperties
      ReportSubTotals
      Requisition
      RequisitionAccounts
      RequisitionDetail
      RequisitionDetailPO
      RequisitionNotes
      Rw_Formulas
      RwReportParameterLists
      RwReportParameters
      RwReportSelectionUpdate
      sas_GLReferences_Update
      sas_MailingAddress_Update
      sas_ReceivedFrom_Update
      spARFileBatchUpdate
      spEMPLOYEES_PER_INSURANCE_UPDATE
      spfaAssetDisposalUpdate
      spGLStateReportLines_Update
      spGLStateReports_Update
      spLastFileLoadsUpdate
      spNG_Update_EmployeeNegotiationRates
      spReportSelectionsUpdate
      sprIncrementYearsOfServiceUpdate
      spsuPayrl215
      spsuPayrl216
      spUserReportCritUpdate
      spwlUserPasswordUpdate
      spwlUsersRoomsUpdate
      SUCustomerUpdate
      suLeavesUpdate
      SuScreenPreference
      suSystemFieldValuesUpdate
      suUserApplicationUpdate
      suUserDataAccessUpdate
      suUserDiagnosticUpdate
      suUserFeatureUpdate
      suUserReportsUpdate
      suUsersGroupsUpdate
      suUsersMenusUpdate
      suUsersRegionsUpdate
      SuUsersSecurityCategories
      SuUsersSecurityReports
      SuUsersSecuritySubReports
      suWizardSectionNarrativeUpdate
      suWizardSectionUpdate
      SystemData
      TableTriggers
      TaskTime
      tblUsers
      tpr_sp_IXRATROPayPeriodEntryUpd
      tprIXRATROHistoryUpdate
      tprIXRATROUpdate
      Update_APRequisitionApprovalApproval
      Update_GL_Batches_Batch_Approve
      Update_suCustomFields
      UpdateCreateZeroBalance
      UpdateCustomDateValue
      UpdateCustomNumericValue
      UpdateCustomReferencedValue
      UpdateCustomStringValue
      UpdateDataFormatKeys
      UpdateDefaultSettings
      UpdateNegotiationPackageDeduction
      UpdateNegotiationPackageDeductionRate
      UpdateNegotiationPackageDollarCalculation
      UpdateReportLanguages
      UpdateReportParameterChoices
      UpdateReportRegions
      UpdateSectionFont
      uprOptionsDate
      UserActivityUpdate
      UserPreferenceUpdate
      Users
      VerificationSent
      vsp_LkupCustomerLinkUpdate
      WorkersCompInjuries
      WorkersCompInjuriesMonthlyExpenses
      WorkersCompInjuriesNotes
      WorkersCompInjuriesPaymentHistory
      WyomingParrascopeTransactions
    End Enum

    ''' <summary>
    ''' By position, spapApprovalTreeUsersValidate is 1 and spwlUserIDEmailAddressValidate is 20.
    ''' Truncate, Update and Validate number themselves separately, so one integer names unrelated
    ''' procedures in each: 1 is spfaAssetsScannedTruncate, spap1099AdjustmentsUpdate and
    ''' spapApprovalTreeUsersValidate. A bare Integer means something only together with the enum
    ''' type it came from.
    ''' </summary>
    Public Enum Validate As Integer
      ''' <summary>
      ''' The default of an unassigned Validate variable is this 0, not the first validation.
      ''' </summary>
      _none
      ''' <summary>This constant is used to identify the query associated with the spapApprovalTreeUsersValidate table component.</summary>
      spapApprovalTreeUsersValidate
      ''' <summary>This constant is used to identify the query associated with the spapInvoicesBatchValidate table component.</summary>
      spapInvoicesBatchValidate
      ''' <summary>This constant is used to identify the query associated with the spapInvoicesCheckValidate table component.</summary>
      spapInvoicesCheckValidate
      ''' <summary>This constant is used to identify the query associated with the spapProcessingMonthValidate table component.</summary>
      spapProcessingMonthValidate
      ''' <summary>This constant is used to identify the query associated with the spglAccountChangeValidate table component.</summary>
      spglAccountChangeValidate
      ''' <summary>This constant is used to identify the query associated with the spglChartOfAccountsInactiveValidate table component.</summary>
      spglChartOfAccountsInactiveValidate
      ''' <summary>This constant is used to identify the query associated with the spglChartOfAccountsValidate table component.</summary>
      spglChartOfAccountsValidate
      ''' <summary>This constant is used to identify the query associated with the spglCrosswalkAccountsValidate table component.</summary>
      spglCrosswalkAccountsValidate
      ''' <summary>This constant is used to identify the query associated with the spglFundsInactiveValidate table component.</summary>
      spglFundsInactiveValidate
      ''' <summary>This constant is used to identify the query associated with the spglFundsValidate table component.</summary>
      spglFundsValidate
      ''' <summary>This constant is used to identify the query associated with the spglProcessingMonthValidate table component.</summary>
      spglProcessingMonthValidate
      ''' <summary>This constant is used to identify the query associated with the spglTransferValidate table component.</summary>
      spglTransferValidate
      ''' <summary>This constant is used to identify the query associated with the spprDeductionRatesValidate table component.</summary>
      spprDeductionRatesValidate
      ''' <summary>This constant is used to identify the query associated with the spprEmployeeLeavesDeleteValidate table component.</summary>
      spprEmployeeLeavesDeleteValidate
      ''' <summary>This constant is used to identify the query associated with the spsuCombineIDValidate table component.</summary>
      spsuCombineIDValidate
      ''' <summary>This constant is used to identify the query associated with the spsuFiscalYearValidate table component.</summary>
      spsuFiscalYearValidate
      ''' <summary>This constant is used to identify the query associated with the spsuFutureFiscalYearValidate table component.</summary>
      spsuFutureFiscalYearValidate
      ''' <summary>This constant is used to identify the query associated with the spsuProcessingMonthValidate table component.</summary>
      spsuProcessingMonthValidate
      ''' <summary>This constant is used to identify the query associated with the spsuUsersWebReportsValidate table component.</summary>
      spsuUsersWebReportsValidate
      ''' <summary>This constant is used to identify the query associated with the spwlUserIDEmailAddressValidate table component.</summary>
      spwlUserIDEmailAddressValidate
      ChartOfAccountNumber
      CheckPaidDate
      Checks
      CombineChartOfAccounts
      DeductionRateTable
      FiscalYearStarted
      GL_CrossWalk
      GlCashAccountValidate
      GLCrosswalk
      GlFundValidate
      GlJournalTransfer
      InvoiceBatch
      Invoicebatchkey
      PayablesMonthFunds
      ReceivablesMonthFunds
      ReportAccess
      spwlApproverValidate
      UserIDEmail
      ValidateChangeAccountStructure
      ' Some callers write NONE for _none; it is the same value.
      NONE = _none
    End Enum
  End Structure

  ''' <summary>
  ''' By position, C is 1, F is 2, V is 3 and S is 4. Sorting by value (C, F, V, S) and sorting by
  ''' name (C, F, S, V) therefore give different orders. ToString returns the single letter, e.g.
  ''' RWColumnTypes.V.ToString() is "V", so anything compared against that text depends on the
  ''' letters staying as they are.
  ''' </summary>
  Public Enum RWColumnTypes As Integer
    ''' <summary>
    ''' At 0, this is what an unassigned column type holds, so it is none of the four kinds.
    ''' </summary>
    _none
    ''' <summary>This constant is used to identify colums to be displayed as Category or Report properties.</summary>
    C
    ''' <summary>This constant is used to identify colums to be displayed as Formula properties.</summary>
    F
    ''' <summary>This constant is used to identify colums to be displayed as variable properties.</summary>
    V
    ''' <summary>This constant is used to identify colums to be displayed as Selection properties.</summary>
    S
    AddIn
    CN
    CodeLookup
    Filter
    Formula
    Formulas
    GC
    rwColumnTypeFormula
    rwColumnTypeVariable
    rwColumnTypeView
    rwFormula
    Sort
    System
    SystemField
    SystemFields
    TextBoxConstant
    Unknown
    Value
    Variable
    Variables
    View
    ViewGroupDetails
  End Enum

  ''' <summary>
  ''' The written values are the same as position would give, 0 through 4. Because they are written
  ''' out, the lines can be reordered without changing any number. Boolean and Date are Visual Basic
  ''' keywords and need the brackets to serve as member names; ToString still returns "Boolean" and
  ''' "Date" without brackets.
  ''' </summary>
  Public Enum RWDataTypeCategories As Integer
    ''' <summary>
    ''' 0 is the default of an unassigned variable of this type, so it stands for "no category" and
    ''' not for any of the four.
    ''' </summary>
    _none = 0
    ''' <summary>For boolean data type.</summary>
    [Boolean] = 1
    ''' For date data types.
    [Date] = 2
    ''' For decimal and integer type data types.
    Number = 3
    ''' For text type data types.
    Text = 4
    date_time = 5
    DateAndTime = 6
    DateTime = 7
    Numeric = 8
    rwCategoryNumeric = 9
    [String] = 10
    ' Some callers write None for _none; it is the same value.
    None = _none
  End Enum

  ''' <summary>
  ''' Every number is written out and the listing order is not numeric. Integer is 1, Date 2,
  ''' Decimal 3, Percent 5, Text 7, Boolean 8, Month 9 and SpecialPrintDate 12; SpecialPage through
  ''' SpecialRecordCount hold 14 to 18. The values 4, 6, 10, 11 and 13 belong to no member: CType(4,
  ''' RWDataTypes) yields a value with no name, Enum.IsDefined returns False for it and ToString
  ''' gives "4". A new member needs a free number, because Visual Basic accepts two members with the
  ''' same value and ToString then reports only one of the two names.
  ''' </summary>
  Public Enum RWDataTypes As Integer
    ''' <summary>
    ''' Same-named members here and in RWDataTypeCategories carry different numbers. Text is 7 here
    ''' and 4 there, Boolean 8 here and 1 there, and only Date is 2 in both. Converting one enum to
    ''' the other through its integer does not match names: RWDataTypes.Text cast to
    ''' RWDataTypeCategories is 7, which is no category at all. 0 is the default for an unassigned
    ''' variable.
    ''' </summary>
    _none = 0
    ''' <summary>System data type of boolean(unicode).</summary>
    [Boolean] = 8
    ''' <summary>System data type of date in the format of mm/dd/yyyy.</summary>
    [Date] = 2
    ''' Used for Data types 'Currency', 'Dollar' and 'Decimal'.
    [Decimal] = 3
    ''' <summary>System data type of Integer.</summary>
    [Integer] = 1
    ' Custom added data types according to the requirement. Need not be present in the database.
    ''' <summary>System data type of Integer. Will be rendered as a dropdown of months Jan-Dec.</summary>
    Month = 9
    ' Custom added data types according to the requirement. Need not be present in the database.
    ''' <summary>System data type of Integer. Built for normalized value "1.00=100%". Will show popup "100 = 100%".</summary>
    Percent = 5
    ''' <summary>System data type of SpecialPage. Represents Page Current/Total.</summary>
    SpecialPage = 14
    ''' <summary>System data type of SpecialPrintDate of the format 'Modified Date MM/dd/yyyy'.</summary>
    SpecialPrintDate = 12
    ' Only visible in Subs or Totals for a report
    ''' <summary>System data type of SpecialRecordCount. Represents Count(datasource).</summary>
    SpecialRecordCount = 18
    ''' <summary>System data type of SpecialReportName.</summary>
    SpecialReportName = 15
    ''' <summary>System data type of SpecialSubHeading.</summary>
    SpecialSubHeading = 16
    ''' <summary>System data type of SpecialUserID.</summary>
    SpecialUserID = 17
    ''' <summary>System data type of text.</summary>
    Text = 7
    A = 19
    C = 20
    [Char] = 21
    CompanyId = 22
    ControllerID = 23
    Currency = 24
    CurrentDate = 25
    CurrentDateTime = 26
    D = 27
    DataSecurity_Unit = 28
    DataSecurity_User = 29
    DataSecurity_UserID = 30
    DateAndTime = 31
    DateField = 32
    DateFormat = 33
    DateFormula = 34
    DateMonthYear = 35
    DateSpecial2 = 36
    DateTime = 37
    dtBoolean = 38
    dtCurrency = 39
    dtDate = 40
    dtDateNow = 41
    dtPageNumber = 42
    dtPercent = 43
    dtRecordCount = 44
    dtReportName = 45
    dtReportSubheading = 46
    dtReportUser = 47
    dtString = 48
    N = 49
    Na = 50
    ntVarchar = 51
    Number = 52
    Numeric = 53
    NumericFormula = 54
    PageNumberSpecial = 55
    PageNumberX_of_Y = 56
    Pages = 57
    PercentOf = 58
    PrintDate = 59
    PrintDateSpecial = 60
    RecordCountSpecial = 61
    ReportName = 62
    ReportNameSpecial = 63
    rwMemo = 64
    SubHeading = 65
    SubHeadingSpecial = 66
    T = 67
    Time = 68
    TimeOfDay = 69
    Undefined = 70
    UserIDSpecial = 71
    X = 72
    ' Some callers write None for _none; it is the same value.
    None = _none
  End Enum

  ''' <summary>
  ''' With no _none member, All takes 0 and is also what an unassigned variable holds, so a default
  ''' means "all" rather than "nothing". Views is 1, Formulas 2 and Variables 3. Putting a _none at
  ''' the top would shift all four and change what an unset value means.
  ''' </summary>
  Public Enum RWDatasourceTypes As Integer
    All
    Views
    Formulas
    ''' <summary>
    ''' A type added after Variables gets 4 and leaves the other numbers as they are.
    ''' </summary>
    Variables
    _none
    CodeLookups
    Fields
    Formula
    Link
    rwdsFormula
    SubReport
    SystemFields
    U
    User
    Variable
    ViewGroupFormula
  End Enum

  ''' <summary>
  ''' By position, _none is 0, S is 1, C is 2 and G is 3. ToString gives only the letter ("S", "C"
  ''' or "G"); the words in the trailing comments are not part of the name.
  ''' </summary>
  Public Enum RWReportTypes As Integer
    _none
    S 'Single
    C 'Column
    G 'Group
    ActiveReport
    Aggregate
    B
    Calendar
    Crosstab
    Crosstab_Table
    Crosstabs
    Custom
    Entity
    Flex
    FlexXTab
    Group
    GroupBy
    J
    Label
    Listing
    ParameterForm
    Report
    rwCrosstabLandscape
    rwRegLandscape
    rwTypeCrosstab
    Section
    [Select]
    Standard
    StandardLabels
    ' Some callers write None for _none; it is the same value.
    None = _none
  End Enum

  ''' <summary>
  ''' Every real member has a written number, and the lines are sorted by name, not by value. The
  ''' values in use are 1, 3 to 9, 11, 14 to 20 and 22 to 36, which is 31 members. The values 2, 10,
  ''' 12, 13 and 21 are free, and 37 is the first number above all of them, since ACCTGRP holds 36.
  ''' </summary>
  Public Enum RwParameterTypes As Integer
    ''' <summary>
    ''' An unassigned parameter type reads as this 0, which no real member uses.
    ''' </summary>
    _none = 0
    ''' <summary>The ACCTGRP constants represent parameters specific to account groups.</summary>
    ACCTGRP = 36
    ''' <summary>
    ''' A member written without "= n" takes the value of the line above plus one, not the next free
    ''' number. Left bare, ADDRSSTYP would become 37 (ACCTGRP + 1). A bare member placed after
    ''' CHCKTYP = 27 would become 28, the same as EMPL, and Visual Basic raises no error for that.
    ''' </summary>
    ADDRSSTYP = 30
    ''' <summary>The BTCH constants represent parameters specific to batches.</summary>
    BTCH = 1
    CHCKBTCH = 29
    CHCKNGACCT = 18
    CHCKNMBR = 26
    CHCKTYP = 27
    COANMBR = 19
    CRRNTYR = 23
    DED = 32
    EIN = 20
    EMPL = 28
    ENDNGDT = 3
    ENTRYTYP = 11
    JRNLCD = 14
    MINAMNT = 16
    NWYR = 25
    ''' <summary>The PAYGRP constants represent parameters specific to pay groups.</summary>
    PAYGRP = 31
    ''' <summary>The PO constants represent parameters specific to purchase orders.</summary>
    PO = 35
    PRCSNGMNTH = 22
    PRTNMBR = 15
    ''' <summary>
    ''' PRVSYR1 to PRVSYR5 hold 5 to 9 in step, so PRVSYR1 + (n - 1) equals PRVSYRn for n from 1 to
    ''' 5. Giving any of the five a different number breaks that run.
    ''' </summary>
    PRVSYR1 = 5
    PRVSYR2 = 6
    PRVSYR3 = 7
    PRVSYR4 = 8
    PRVSYR5 = 9
    PYRLLTYP = 4
    RCPTNMBR = 34
    STTS = 17
    TXTWDTH = 24
    ''' <summary>The VEN constants represent parameters specific to vendors.</summary>
    VEN = 33
    Account = 37
    AccountID = 38
    Address = 39
    Addresses = 40
    AddtlAddr = 41
    ADLocationTypes = 42
    AsOfDate = 43
    Bank = 44
    BankAccount = 45
    BankAccountKey = 46
    Banks = 47
    Batch = 48
    Batch_Payroll = 49
    Batch_Type = 50
    BatchArray = 51
    BatchSearch = 52
    BeginingPage = 53
    BeginningCheckNumber = 54
    CALENDAR_YEAR_END_YEAR = 55
    CalendarYear = 56
    CheckBatchDescription = 57
    CheckBook = 58
    CheckingAccount = 59
    CheckingAccountID = 60
    CheckingAccountKey = 61
    CheckNumber = 62
    CheckSearch = 63
    CheckStartingAndEndingNumber = 64
    CheckType = 65
    CheckTypeDescription = 66
    CheckTypeTitle = 67
    COA = 68
    DefaultText = 69
    DisplayDate = 70
    EmployeeID = 71
    EmployeeID_Criteria = 72
    EmployeeKey = 73
    EmpStatus = 74
    Exclude = 75
    FEDID = 76
    Inc0 = 77
    IncludeMonths = 78
    JournalCode = 79
    LastOfMonthParameter = 80
    Localities = 81
    Login = 82
    LowReportSequence = 83
    MaximumColumnWidth = 84
    MaximumTextWidth = 85
    MaxTextWidth = 86
    [Module] = 87
    Month = 88
    MonthYear = 89
    Negotiations = 90
    NumberOfRecords = 91
    PartStatus = 92
    PayDate = 93
    Payee_Location = 94
    PayType = 95
    PeriodDate = 96
    PeriodElapsedDaysEnd = 97
    PeriodUserDefinedLength = 98
    PeriodYearNumeric = 99
    ProcedureLookup = 100
    RadioButtonSelection = 101
    RangeBegin = 102
    RankBy = 103
    RefName = 104
    REPORT_DATE = 105
    Report_On = 106
    Report_Paper_Orientation = 107
    ReportCriteria = 108
    ReportDateMonth = 109
    ReportTitle = 110
    rpAgencies = 111
    rpEmployees = 112
    rpEmployeeSupersedings = 113
    RptDate = 114
    rpUsers = 115
    rw_value = 116
    RWAG_ADDRESS = 117
    SingleSelectString = 118
    States = 119
    [String] = 120
    SystemTaxFormSet = 121
    TaxFormAddress = 122
    TextFieldWidth = 123
    VendorID = 124
    ViewGroup = 125
    WhatToCheck = 126
    Year = 127
  End Enum

  ''' <summary>
  ''' Column names of single tables, for the forms that import SU.Columns.
  ''' </summary>
  Public Structure Columns
    ''' <summary>
    ''' The as_AssetBatch columns.
    ''' </summary>
    Public Enum suAssetBatch
      PostedToGeneralLedger
      KeyFieldPost
    End Enum

    Private x As Boolean
  End Structure

  Partial Public Structure SystemFields
    ''' <summary>
    ''' Visual Basic requires a Structure to declare at least one instance member variable or event.
    ''' Nested enums are types and do not count, and this private field is the only instance member
    ''' declared here.
    ''' </summary>
    Private x As Boolean

    ''' <summary>
    ''' Settings are numbered by position: AccountsPayableGeneralLedgerNumber is 1 and
    ''' WarnIfRequisitionOverBudget is 75. Names are alphabetical with digits before letters, so
    ''' Copy2Count (12) comes before CopyBCount (13). A new name sorted between Password (49) and
    ''' PerjuryStatement (50) would push PerjuryStatement to 51 and everything after it up by one.
    ''' The enums FA, GL, HR and NG follow the same rule, each with _none as its 0 default.
    ''' </summary>
    Public Enum AP As Integer
      _none
      AccountsPayableGeneralLedgerNumber
      ACHHeaderLabelRecord
      AllowOverrideOfDefaultApprovalTree
      AllowShowAllSequencesforApprovals
      ApprovedBy
      ApproverMessage
      AssumeDecimal
      AutoCalculateTotal
      AutocreatePurchaseOrder
      CarriageReturn
      CompanyIdentification
      Copy2Count
      CopyBCount
      CopyCCount
      DefaultRequisitionVendor
      EmailDirectDepositStubs
      EmailMessage
      EmailSubject
      ''' <summary>
      ''' Export1099Address to Export1099Year hold 19 to 33 as one unbroken run of fifteen values.
      ''' An insert above the run or inside it moves all fifteen.
      ''' </summary>
      Export1099Address
      Export1099Combined
      Export1099Contact
      Export1099Email
      Export1099LastFiling
      Export1099Minimum
      Export1099Name1
      Export1099Name2
      Export1099NameControl
      Export1099Phone
      Export1099State
      Export1099StateID
      Export1099TestFile
      Export1099TransmitterControlCode
      Export1099Year
      ''' <summary>
      ''' FromDisplayName (34) and FromEmailAddress (35) also exist in HR, where they hold 3 and 4.
      ''' ToString returns the same text from both enums, so the name alone does not say which
      ''' module a setting belongs to; the enum type does.
      ''' </summary>
      FromDisplayName
      FromEmailAddress
      FullyApprovedMessage
      ImmediateDestination
      ImmediateDestinationName
      ImmediateOrigin
      ImmediateOriginName
      InvoiceTransferPath
      Last1099PrintFormat
      LeftMargin
      Minimum
      MinimumBidAmount
      MinimumInventoryAmount
      MultipleRequisitionChangesMessage
      OriginatingDFIIdentification
      Password
      PerjuryStatement
      PreprintedForms
      PreprintedPurchaseOrderForms
      PreprintedPurchaseOrderNumbers
      PrintInstructionsForRecipient
      PurchaseOrderLength
      PurchaseOrderNumberSameAsRequisitionNumber
      PurchaseOrderPrefix
      ReportKey
      RequireChartOfAccountNumber
      RequisitionFromDisplayName
      RequisitionFromEmailAddress
      RequisitionLength
      RequisitionPrefix
      SendEmailToApprovers
      SendEmailToSubmitters
      SendFirstEmailOnlyToApprovers
      SendFirstEmailOnlyToSubmitters
      ShowAlternateApprovers
      SingleRequisitionApprovedMessage
      SingleRequisitionRejectedMessage
      TopMargin
      UserName
      VerificationBy
      WarnIfPurchaseOrderOverBudget
      WarnIfRequisitionOverBudget
      ActivityHistory
      ap12
      ap13
      ap14
      ap43
      ap44
      ap51
      ap54
      ap58
      ap71
      ap_APPROVER_TREE_NOTIFICATION
      AP_BankAccountKeyAllowBlank
      ap_receiving_rejection_message
      ap_req_accepted_email_message
      ap_req_APPROVAL_MESSAGE
      ap_REQ_FROM_EMAIL_ADDRESS
      ap_REQ_FROM_NAME
      ap_REQ_SMTP_LOGIN
      ap_REQ_SMTP_PASSWORD
      ap_requisition_approval_email
      ap_requisition_email
      ap_SENDING_APPROVAL_MESSAGE
      AP_Vendor_Required_Flag
      ApAutoCalculateTotal
      ApInvoiceTransferPath
      ApplyCreditAllUsers
      ApPoSameAsReq
      ApWarnPoOverBudget
      AutoCalculateInvoiceTotal
      AutoCreatePO
      BranchingApprovalLevels
      Calc_Total
      File1099Combined
      File1099CompanyName
      File1099CompanyNameContinuation
      File1099ContactName
      File1099ContactPhone
      File1099ControlCode
      File1099EmailAddress
      File1099LastFiling
      File1099MailingAddress
      File1099Minimum
      File1099NameControl
      File1099StateEmployerID
      File1099StateProvinceCode
      File1099Test
      InventoryAmount
      IvTransferPath
      MInInventoryAmount
      POLongDescription
      PositivePay_CarriageReturn
      PositivePay_CompanyId
      PositivePay_FileHeader
      PositivePay_ImmediateDestination
      PositivePay_ImmediateDestinationName
      PositivePay_ImmediateOrigin
      PositivePay_ImmediateOriginName
      PositivePay_OriginationDFI
      PurchaseSameAsRequisition
      RequireChartOfAccount
      RequisitionAllowOverride
      RequisitionAllowShowAllSequence
      RequisitionApprovedEmailNotification
      RequisitionApproverMessage
      RequisitionApproverSendEmail
      RequisitionApproverSendFirstEmail
      RequisitionChartOfAccountNumberRequired
      RequisitionDefaultVendorKey
      RequisitionEmailApproval
      RequisitionEmailDisposition
      RequisitionEmailFromAddress
      RequisitionEmailFromName
      RequisitionEmailLoginName
      RequisitionEmailPw
      RequisitionFullyApprovedMessage
      RequisitionMinimumBidAmount
      RequisitionMultipleSelectionsForEditMessage
      RequisitionOverBudgetWarn
      RequisitionRejectedEmailNotification
      RequisitionRejectedMessage
      RequisitionSubmitterSendEmail
      RequisitionSubmitterSendFirstEmail
      SendRequisitionEmail
      SequentialApproval
      TaxFormSet
      Track_User_Activity
      UserActivityTracking
      UserRequisitionPermissionCreated
      UseSmtpServer
      WarningReqOverBudget
      WarningVendor
      WarnPOOverBudget
      WarnRequisitionOverBudget
    End Enum

    ''' <summary>
    ''' By position, AccountsPayableFileType is 1, FiscalYearBeginDate 2, FiscalYearEndDate 3,
    ''' GeneralLedgerFileType 4, LastAssetScan 5 and ReplacementCostPerformedFlag 6. Each
    ''' SystemFields enum counts from 0 on its own. So 1 is AccountsPayableGeneralLedgerNumber in
    ''' AP, AccountsPayableFileType here, AccountsPayableAccount in GL, EmailPassword in HR and
    ''' NegotiationYear in NG.
    ''' </summary>
    Public Enum FA As Integer
      _none
      AccountsPayableFileType
      FiscalYearBeginDate
      FiscalYearEndDate
      GeneralLedgerFileType
      LastAssetScan
      ReplacementCostPerformedFlag
    End Enum

    ''' <summary>
    ''' By position, the values run from AccountsPayableAccount at 1 to StructureKey at 25. Most
    ''' Account and Type members sit side by side, with the Account on an odd number and its Type
    ''' one above it. Examples are AccountsPayableAccount 1 and AccountsPayableType 2,
    ''' FundBalanceAccount 13 and FundBalanceType 14, and PurchaseOrdersAccount 23 and
    ''' PurchaseOrdersType 24.
    ''' </summary>
    Public Enum GL As Integer
      _none
      AccountsPayableAccount
      AccountsPayableType
      BudgetedExpendituresAccount
      BudgetedExpendituresType
      BudgetedFundBalanceAccount
      BudgetedFundBalanceType
      BudgetedRevenueAccount
      BudgetedRevenueType
      ''' <summary>
      ''' The cash group breaks the pairing. CashAccount is 9, CashAccountPostingType 10 and
      ''' CashAccountType 11, so the member one above CashAccount is not CashAccountType.
      ''' FiscalYearTested takes 12, which puts FundBalanceAccount back on an odd number at 13.
      ''' </summary>
      CashAccount
      CashAccountPostingType
      CashAccountType
      FiscalYearTested
      FundBalanceAccount
      FundBalanceType
      LessAccountsPayableAccount
      LessAccountsPayableType
      LessExpendituresAccount
      LessExpendituresType
      LessPurchaseOrdersAccount
      LessPurchaseOrdersType
      LessRevenueAccount
      LessRevenueType
      PurchaseOrdersAccount
      PurchaseOrdersType
      StructureKey
      AccumulatedDepreciationAccount
      CurrentProfitAndLossAccount
      DefaultGlPostingType
      DepositClearingAccount
      DepositSuspenseAccount
      DepreciationDefaultAccount
      DiscountAccount
      EncumberedAccount
      ExpenseAccount
      ExpenseType
      FixedAssetAccount
      JournalAccount
      PaymentAccount
      PostingType
      RetainedEarningsAccount
      RevenueAccount
      RevenueType
      UnappliedCashAccount
      UnappliedPaymentAccount
      UserDueFromAccount
      UserDueToAccount
    End Enum

    ''' <summary>
    ''' By position, EmailPassword is 1, EmailUserName 2, FromDisplayName 3, FromEmailAddress 4 and
    ''' ShowInactiveEmployees 5. A new name sorted before FromDisplayName would make it 4, the value
    ''' FromEmailAddress holds now.
    ''' </summary>
    Public Enum HR As Integer
      _none
      EmailPassword
      EmailUserName
      FromDisplayName
      FromEmailAddress
      ShowInactiveEmployees
      EmailFromAddress
      EmailFromDisplayName
      EnforceEmployeeUsage
      ShowInactiveEmployee
      UPSActive
    End Enum

    ''' <summary>
    ''' By position, NegotiationYear is 1 and UpdateStepLane is 2. A name sorted between them would
    ''' move UpdateStepLane to 3.
    ''' </summary>
    Public Enum NG As Integer
      _none
      NegotiationYear
      UpdateStepLane
      BranchKey
      FiscalYearEnd
      NegotiationYearEnd
      Next_Year
    End Enum

    ''' <summary>
    ''' Setting names that callers read straight from SystemFields with ToString.
    ''' </summary>
    Public Const AddressLine1 As String = "AddressLine1"
    Public Const AddressLine2 As String = "AddressLine2"
    Public Const City As String = "City"
    Public Const DefaultAccount As String = "DefaultAccount"
    Public Const EmployerAccountNumber As String = "EmployerAccountNumber"
    Public Const FederalID As String = "FederalID"
    Public Const FirstMonthOfFiscalYearKey As String = "FirstMonthOfFiscalYearKey"
    Public Const State As String = "State"
    Public Const Zip As String = "Zip"
  End Structure

End Structure
