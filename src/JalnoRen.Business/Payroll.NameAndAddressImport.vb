' Applies a batch of imported employee rows to the payroll master data inside one SQL transaction.
' For each imported row it loads the employee's stored records with the employee select procedure.
' It then decides, area by area (direct deposit, federal tax info, address and phone), whether to
' call an update or an insert procedure. Each parameter list takes imported values for the fields
' being imported and the stored values for everything else. All commands share one connection and
' transaction, so the batch either commits as a whole or, on any exception, is rolled back and an
' error result is returned. Option Compare Text makes = and <> string comparisons in this file
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Imports NortaNix
Imports JalnoRen.Data
Imports SasBaseClasses
Imports EVDEREL

Partial Public Class Payroll
    Inherits SasBusiness


#Region " Private Methods "

	''' <summary>
	''' Imports Employees Name And Address from a temporary table
	''' </summary>
	''' <param name="ds">Imports Employees Name And Address into payroll master tables</param>
	Private Function PrEmployeesNameAndAddressImport(ByVal ds As DataSet) As UpdateResults

		Dim macon As New SqlClient.SqlConnection(ConnectionString)
		' Starts as Nothing so the catch block can tell whether BeginTransaction was reached
		' before the failure; once set, every select, update and insert in the loop runs on this
		' one transaction.
		Dim matran As SqlClient.SqlTransaction = Nothing
		' Success result returned only after the commit; the catch path returns its own result
		' instead of changing this one.
		Dim returnResults As New UpdateResults(0, "")
		Dim EmployeeHomeKey As Integer
		' Reused as the change flag for both the tax info section and the existing-address
		' section, so each section assigns it before testing it.
		Dim HomeAddress As Boolean
		Dim DirectDepositAccount As Boolean
		Try
			' AcceptChanges commits pending edits in the caller's dataset and clears every row
			' state before the table is copied.
			ds.AcceptChanges()
			macon.Open()
			matran = macon.BeginTransaction
			Dim dstemp As DataSet
			Dim drtemp As DataRow
			Dim drtemp0 As DataRow
			Dim drtemp2 As DataRow
			Dim dtaAddress As DataTable
			' An upper bound of -1 makes these parameter arrays start empty; each one is replaced
			' by a new array literal before it is passed to a procedure.
			Dim spars0(-1) As SqlClient.SqlParameter
			Dim spars2(-1) As SqlClient.SqlParameter
			Dim spars3(-1) As SqlClient.SqlParameter
			Dim dv As DataView
			Dim spars0dv(-1) As SqlClient.SqlParameter
			' The loop walks a copy of the first table rather than the caller's table itself.
			dtaAddress = ds.Tables(0).Copy
			For Each rowTempImport As DataRow In dtaAddress.Rows()
				'rowPayroll
				EmployeeHomeKey = EVDERELNumbers.IntegerValue(rowTempImport, SU.Fields.EmployeeTaxInfoKey.ToString)
				' The import row's EmployeeTaxInfoKey value is passed as @Key to the employee
				' select procedure, inside the transaction. Table 0 of the result must hold the
				' employee row, and the EmployeeTaxInfo, Addresses and PhoneNumbers tables are
				' read from it by name. If table 0 is empty, Rows(0) throws and the whole batch is
				' rolled back.
				dstemp = GetDataSet(SU.Procedures.Select.PrEmployeesSelect.ToString, New SqlParameter() {New SqlParameter("@Key", EmployeeHomeKey)}, CommandType.StoredProcedure, matran)
				'rowHome
				drtemp0 = dstemp.Tables(0).Rows(0)
				' The direct deposit update runs unless all four IfITemIsNull checks return True.
				' VB's And on Booleans evaluates every call rather than stopping at the first
				' False.
				DirectDepositAccount = Not (IfITemIsNull(rowTempImport, drtemp0, SU.Fields.DirectRoutingNumber1) _
				And IfITemIsNull(rowTempImport, drtemp0, SU.Fields.DirectBankAccountNumber1) _
				And IfITemIsNull(rowTempImport, drtemp0, SU.Fields.Grp1AmtOrPct) _
				 And IfITemIsNull(rowTempImport, drtemp0, SU.Fields.Grp1AmtOrPctValue))

				If DirectDepositAccount Then
					' Only the routing number, bank account number, Grp1AmtOrPct and
					' Grp1AmtOrPctValue come from the import row. Every other parameter, including
					' RowDateTime, is sent back as read from the stored employee row. RowCreatedBy
					' and RowCreatedDateTime go in as Original_ parameters, and the current user
					' key comes from SystemSettings.
					spars0 = New SqlClient.SqlParameter() _
					 {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, drtemp0.Item(SU.Fields.EmployeeKey.ToString)), _
					 New SqlParameter("@" & SU.Fields.DirectDepositAccountKey.ToString, drtemp0.Item(SU.Fields.DirectDepositAccountKey.ToString)), _
					  New SqlParameter("@" & SU.Fields.DirectBankAccountNumber1.ToString, rowTempImport.Item(SU.Fields.DirectBankAccountNumber1.ToString)), _
					   New SqlParameter("@" & SU.Fields.DirectDepositAccountTypeTableKey.ToString, drtemp0.Item(SU.Fields.DirectDepositAccountTypeTableKey.ToString)), _
						New SqlParameter("@" & SU.Fields.DirectRoutingNumber1.ToString, rowTempImport.Item(SU.Fields.DirectRoutingNumber1.ToString)), _
						 New SqlParameter("@" & SU.Fields.SendLangTableKey.ToString, drtemp0.Item(SU.Fields.SendLangTableKey.ToString)), _
						 New SqlParameter("@" & SU.Fields.Grp1AmtOrPct.ToString, rowTempImport.Item(SU.Fields.Grp1AmtOrPct.ToString)), _
						  New SqlParameter("@" & SU.Fields.Grp1AmtOrPctValue.ToString, rowTempImport.Item(SU.Fields.Grp1AmtOrPctValue.ToString)), _
							New SqlParameter("@" & SU.Fields.RecvLangTableKey.ToString, drtemp0.Item(SU.Fields.RecvLangTableKey.ToString)), _
							 New SqlParameter("@" & SU.Fields.HrsPerWEPPTableKey.ToString, drtemp0.Item(SU.Fields.HrsPerWEPPTableKey.ToString)), _
							  New SqlParameter("@" & SU.Fields.DefaultEarningsField.ToString, drtemp0.Item(SU.Fields.DefaultEarningsField.ToString)), _
							   New SqlParameter("@" & SU.Fields.DirectDepositAccountCode.ToString, drtemp0.Item(SU.Fields.DirectDepositAccountCode.ToString)), _
								New SqlParameter("@" & SU.Fields.DirectDepositMaxPayAmount.ToString, drtemp0.Item(SU.Fields.DirectDepositMaxPayAmount.ToString)), _
								 New SqlParameter("@" & SU.Fields.DirectDepositClassTableKey.ToString, drtemp0.Item(SU.Fields.DirectDepositClassTableKey.ToString)), _
								  New SqlParameter("@" & SU.Fields.DirectDepositMapCodeTableKey.ToString, drtemp0.Item(SU.Fields.DirectDepositMapCodeTableKey.ToString)), _
								   New SqlParameter("@" & SU.Fields.DirectDepositPayMethodTypeTableKey.ToString, drtemp0.Item(SU.Fields.DirectDepositPayMethodTypeTableKey.ToString)), _
								   New SqlParameter("@" & SU.Fields.DirectDepositPrenoteTableKey.ToString, drtemp0.Item(SU.Fields.DirectDepositPrenoteTableKey.ToString)), _
									New SqlParameter("@" & SU.Fields.RowDateTime.ToString, drtemp0.Item(SU.Fields.RowDateTime.ToString)), _
									 New SqlParameter("@Original_" & SU.Fields.RowCreatedBy.ToString, drtemp0.Item(SU.Fields.RowCreatedBy.ToString)), _
									  New SqlParameter("@Original_" & SU.Fields.RowCreatedDateTime.ToString, drtemp0.Item(SU.Fields.RowCreatedDateTime.ToString)), _
									   New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
					' Runs on matran; an exception here jumps to the catch block, which rolls back
					' every row processed so far in this batch.
					SqlHelper.ExecuteNonQuery(matran, CommandType.StoredProcedure, SU.Procedures.Update.PrEmployeesUpdate.ToString, spars0)
				End If

				'rowPayrollTaxInfo
				'rowHomeTaxInfo
				drtemp2 = dstemp.Tables(SU.Tables.EmployeeTaxInfo.ToString).Rows(0)
				'Now comes the real compare between "HOME" and the imported stuff

				HomeAddress = Not (IfITemIsNull(rowTempImport, drtemp2, SU.Fields.PRFedFilingStatusTableKey) _
				 And IfITemIsNull(rowTempImport, drtemp2, SU.Fields.AdditionalTaxAmt) _
				  And IfITemIsNull(rowTempImport, drtemp2, SU.Fields.FedExemptionAllowNbr) _
				   And IfITemIsNull(rowTempImport, drtemp2, SU.Fields.FedTaxExtraWithholdAmt) _
				   And IfITemIsNull(rowTempImport, drtemp2, SU.Fields.RowDateTime) _
				   And IfItemIsFalse(rowTempImport, drtemp2, SU.Fields.W4CompilationYear))

				' Tax info is updated unless all five IfITemIsNull checks return True and
				' IfItemIsFalse on W4CompilationYear also returns True; any one False result
				' forces the update.
				If HomeAddress Then
					' The import row supplies the federal filing status, additional tax amount,
					' federal extra withholding, federal exemption count, W4CompilationYear and
					' RowDateTime. Unlike the direct deposit update, RowDateTime here comes from
					' the import rather than the stored row. All state, local, exemption flag and
					' W-4 amount fields are copied from the stored tax info row drtemp2.
					spars2 = New SqlClient.SqlParameter() _
					 {New SqlParameter("@" & SU.Fields.EmployeeTaxInfoKey.ToString, drtemp2.Item(SU.Fields.EmployeeTaxInfoKey.ToString)), _
					 New SqlParameter("@" & SU.Fields.PRFedFilingStatusTableKey.ToString, rowTempImport.Item(SU.Fields.PRFedFilingStatusTableKey.ToString)), _
						New SqlParameter("@" & SU.Fields.PRStateTaxTableKey.ToString, drtemp2.Item(SU.Fields.PRStateTaxTableKey.ToString)), _
						 New SqlParameter("@" & SU.Fields.PRAdditionalStateTaxTableKey.ToString, drtemp2.Item(SU.Fields.PRAdditionalStateTaxTableKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.WorkBasedOnLocAddressKey.ToString, drtemp2.Item(SU.Fields.WorkBasedOnLocAddressKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.PRStateFilingStatusTableKey.ToString, drtemp2.Item(SU.Fields.PRStateFilingStatusTableKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.StateExemptionAllowNbr.ToString, drtemp2.Item(SU.Fields.StateExemptionAllowNbr.ToString)), _
						  New SqlParameter("@" & SU.Fields.FedTaxOverrideAmt.ToString, drtemp2.Item(SU.Fields.FedTaxOverrideAmt.ToString)), _
						  New SqlParameter("@" & SU.Fields.FedTaxOverridePct.ToString, drtemp2.Item(SU.Fields.FedTaxOverridePct.ToString)), _
						  New SqlParameter("@" & SU.Fields.FedTaxOverrideTypeTableKey.ToString, drtemp2.Item(SU.Fields.FedTaxOverrideTypeTableKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.StateTaxExtraWithholdAmt.ToString, drtemp2.Item(SU.Fields.StateTaxExtraWithholdAmt.ToString)), _
						  New SqlParameter("@" & SU.Fields.StateTaxOverrideAmt.ToString, drtemp2.Item(SU.Fields.StateTaxOverrideAmt.ToString)), _
						  New SqlParameter("@" & SU.Fields.StateTaxOverridePct.ToString, drtemp2.Item(SU.Fields.StateTaxOverridePct.ToString)), _
						  New SqlParameter("@" & SU.Fields.StateTaxOverrideTypeTableKey.ToString, drtemp2.Item(SU.Fields.StateTaxOverrideTypeTableKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.StateTaxExemptFlag.ToString, drtemp2.Item(SU.Fields.StateTaxExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.PRAdditionalStateFilingStatusTableKey.ToString, drtemp2.Item(SU.Fields.PRAdditionalStateFilingStatusTableKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.AdditionalStateExemptionAllowNbr.ToString, drtemp2.Item(SU.Fields.AdditionalStateExemptionAllowNbr.ToString)), _
						  New SqlParameter("@" & SU.Fields.AdditionalStateTaxExtraWithholdAmt.ToString, drtemp2.Item(SU.Fields.AdditionalStateTaxExtraWithholdAmt.ToString)), _
					   New SqlParameter("@" & SU.Fields.AdditionalTaxAmt.ToString, rowTempImport.Item(SU.Fields.AdditionalTaxAmt.ToString)), _
					   New SqlParameter("@" & SU.Fields.FedTaxExtraWithholdAmt.ToString, rowTempImport.Item(SU.Fields.FedTaxExtraWithholdAmt.ToString)), _
					  New SqlParameter("@" & SU.Fields.FedExemptionAllowNbr.ToString, rowTempImport.Item(SU.Fields.FedExemptionAllowNbr.ToString)), _
					   New SqlParameter("@" & SU.Fields.W4CompilationYear.ToString, rowTempImport.Item(SU.Fields.W4CompilationYear.ToString)), _
					   New SqlParameter("@" & SU.Fields.RowDateTime.ToString, rowTempImport.Item(SU.Fields.RowDateTime.ToString)), _
						  New SqlParameter("@" & SU.Fields.PRLocalTaxTableKey.ToString, drtemp2.Item(SU.Fields.PRLocalTaxTableKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.LocalTaxExtraWithholdAmt.ToString, drtemp2.Item(SU.Fields.LocalTaxExtraWithholdAmt.ToString)), _
						  New SqlParameter("@" & SU.Fields.FedTaxExemptFlag.ToString, drtemp2.Item(SU.Fields.FedTaxExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.FICAExemptFlag.ToString, drtemp2.Item(SU.Fields.FICAExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.MedicareExemptFlag.ToString, drtemp2.Item(SU.Fields.MedicareExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.FUTAExemptFlag.ToString, drtemp2.Item(SU.Fields.FUTAExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.SUTAExemptFlag.ToString, drtemp2.Item(SU.Fields.SUTAExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.SDIExemptFlag.ToString, drtemp2.Item(SU.Fields.SDIExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.StateUnemploymentExemptFlag.ToString, drtemp2.Item(SU.Fields.StateUnemploymentExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.LocalTaxExemptFlag.ToString, drtemp2.Item(SU.Fields.LocalTaxExemptFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.EICFilingStatusTableKey.ToString, drtemp2.Item(SU.Fields.EICFilingStatusTableKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.DependentsAmt.ToString, drtemp2.Item(SU.Fields.DependentsAmt.ToString)), _
						  New SqlParameter("@" & SU.Fields.OtherIncomeAmt.ToString, drtemp2.Item(SU.Fields.OtherIncomeAmt.ToString)), _
						  New SqlParameter("@" & SU.Fields.DeductionsAmt.ToString, drtemp2.Item(SU.Fields.DeductionsAmt.ToString)), _
						  New SqlParameter("@" & SU.Fields.MultipleJobsFlag.ToString, drtemp2.Item(SU.Fields.MultipleJobsFlag.ToString)), _
						  New SqlParameter("@" & SU.Fields.StateAllowanceAmt.ToString, drtemp2.Item(SU.Fields.StateAllowanceAmt.ToString)), _
						  New SqlParameter("@" & SU.Fields.ResidentStateTableKey.ToString, drtemp2.Item(SU.Fields.ResidentStateTableKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.NonResidentAlienFlag.ToString, drtemp2.Item(SU.Fields.NonResidentAlienFlag.ToString)), _
						  New SqlParameter("@Original_" & SU.Fields.RowCreatedBy.ToString, drtemp2.Item(SU.Fields.RowCreatedBy.ToString)), _
						  New SqlParameter("@Original_" & SU.Fields.RowCreatedDateTime.ToString, drtemp2.Item(SU.Fields.RowCreatedDateTime.ToString)), _
						  New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
					' The parameter names are "@" plus each field's ToString text, so they must
					' match the procedure's parameter names exactly.
					SqlHelper.ExecuteNonQuery(matran, CommandType.StoredProcedure, SU.Procedures.Update.PrEmployeeTaxInfoUpdate.ToString, spars2)
				End If

				'rowAddresses
				If dstemp.Tables(SU.Tables.Addresses.ToString).Rows.Count = 0 Then
					'Insert New Addresse
					If rowTempImport.Item(SU.Fields.GeoCodeTableKey.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.AddressLine1.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.AddressLine2.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.AddressLine3.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.County.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.City.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.ZIP.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.ZIP4.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.StateTableKey.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.Description.ToString) IsNot DBNull.Value Or _
					rowTempImport.Item(SU.Fields.CountryTableKey.ToString) IsNot DBNull.Value Then
						' Reached only when the employee has no stored address and at least one of
						' the eleven address fields in the import row is not DBNull; VB's Or tests
						' all eleven. The address type parameter is sent as the ToString text of
						' the EmployeeAddress lookup value.
						spars3 = New SqlClient.SqlParameter() _
						 {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, drtemp0(SU.Fields.EmployeeKey.ToString)), _
						 New SqlParameter("@" & SU.Fields.AddressTypeTableKey.ToString, SU.LookUpValues.AddressTypes.EmployeeAddress.ToString), _
						  New SqlParameter("@" & SU.Fields.GeoCodeTableKey.ToString, rowTempImport.Item(SU.Fields.GeoCodeTableKey.ToString)), _
							  New SqlParameter("@" & SU.Fields.AddressLine1.ToString, rowTempImport.Item(SU.Fields.AddressLine1.ToString)), _
							   New SqlParameter("@" & SU.Fields.AddressLine2.ToString, rowTempImport.Item(SU.Fields.AddressLine2.ToString)), _
							   New SqlParameter("@" & SU.Fields.AddressLine3.ToString, rowTempImport.Item(SU.Fields.AddressLine3.ToString)), _
							   New SqlParameter("@" & SU.Fields.County.ToString, rowTempImport.Item(SU.Fields.County.ToString)), _
						   New SqlParameter("@" & SU.Fields.City.ToString, rowTempImport.Item(SU.Fields.City.ToString)), _
							 New SqlParameter("@" & SU.Fields.ZIP.ToString, rowTempImport.Item(SU.Fields.ZIP.ToString)), _
							   New SqlParameter("@" & SU.Fields.ZIP4.ToString, rowTempImport.Item(SU.Fields.ZIP4.ToString)), _
							   New SqlParameter("@" & SU.Fields.StateTableKey.ToString, rowTempImport.Item(SU.Fields.StateTableKey.ToString)), _
							 New SqlParameter("@" & SU.Fields.Description.ToString, rowTempImport.Item(SU.Fields.Description.ToString)), _
							  New SqlParameter("@" & SU.Fields.CountryTableKey.ToString, rowTempImport.Item(SU.Fields.CountryTableKey.ToString)), _
							  New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
						' Nothing is inserted when every imported address field is DBNull, so such
						' an employee stays without an address.
						SqlHelper.ExecuteNonQuery(matran, CommandType.StoredProcedure, SU.Procedures.Insert.PrEmployeeAddressesInsert.ToString, spars3)
					End If

				Else
					'Compare, First row

					drtemp = dstemp.Tables(SU.Tables.Addresses.ToString).Rows(0)
					'Now comes the real compare between "HOME" and the imported stuff

					HomeAddress = Not (IfITemIsNull(rowTempImport, drtemp, SU.Fields.City) _
					 And IfITemIsNull(rowTempImport, drtemp, SU.Fields.AddressLine1) _
					  And IfITemIsNull(rowTempImport, drtemp, SU.Fields.AddressLine2) _
					   And IfITemIsNull(rowTempImport, drtemp, SU.Fields.AddressLine3) _
					   And IfITemIsNull(rowTempImport, drtemp, SU.Fields.GeoCodeTableKey) _
					   And IfITemIsNull(rowTempImport, drtemp, SU.Fields.County) _
					   And IfITemIsNull(rowTempImport, drtemp, SU.Fields.ZIP) _
					   And IfITemIsNull(rowTempImport, drtemp, SU.Fields.ZIP4) _
					   And IfITemIsNull(rowTempImport, drtemp, SU.Fields.StateTableKey) _
					   And IfITemIsNull(rowTempImport, drtemp, SU.Fields.Description) _
					  And IfITemIsNull(rowTempImport, drtemp, SU.Fields.CountryTableKey))

					' Only the first stored address row is compared and updated; any further rows
					' in the Addresses table are not touched by this code.
					If HomeAddress Then
						' The stored AddressKey and creation audit values identify the row, while
						' every address field comes from the import row, including fields that are
						' DBNull there.
						spars2 = New SqlClient.SqlParameter() _
						 {New SqlParameter("@" & SU.Fields.AddressKey.ToString, drtemp.Item(SU.Fields.AddressKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.GeoCodeTableKey.ToString, rowTempImport.Item(SU.Fields.GeoCodeTableKey.ToString)), _
							  New SqlParameter("@" & SU.Fields.AddressLine1.ToString, rowTempImport.Item(SU.Fields.AddressLine1.ToString)), _
							   New SqlParameter("@" & SU.Fields.AddressLine2.ToString, rowTempImport.Item(SU.Fields.AddressLine2.ToString)), _
							   New SqlParameter("@" & SU.Fields.AddressLine3.ToString, rowTempImport.Item(SU.Fields.AddressLine3.ToString)), _
							   New SqlParameter("@" & SU.Fields.County.ToString, rowTempImport.Item(SU.Fields.County.ToString)), _
						   New SqlParameter("@" & SU.Fields.City.ToString, rowTempImport.Item(SU.Fields.City.ToString)), _
							 New SqlParameter("@" & SU.Fields.ZIP.ToString, rowTempImport.Item(SU.Fields.ZIP.ToString)), _
							   New SqlParameter("@" & SU.Fields.ZIP4.ToString, rowTempImport.Item(SU.Fields.ZIP4.ToString)), _
							   New SqlParameter("@" & SU.Fields.StateTableKey.ToString, rowTempImport.Item(SU.Fields.StateTableKey.ToString)), _
							 New SqlParameter("@" & SU.Fields.Description.ToString, rowTempImport.Item(SU.Fields.Description.ToString)), _
							  New SqlParameter("@" & SU.Fields.CountryTableKey.ToString, rowTempImport.Item(SU.Fields.CountryTableKey.ToString)), _
							   New SqlParameter("@Original_" & SU.Fields.RowCreatedBy.ToString, drtemp.Item(SU.Fields.RowCreatedBy.ToString)), _
						  New SqlParameter("@Original_" & SU.Fields.RowCreatedDateTime.ToString, drtemp.Item(SU.Fields.RowCreatedDateTime.ToString)), _
						  New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

						' Uses the shared spars2 variable; it was filled for the tax info update
						' earlier in the loop and is rebuilt here before this call.
						SqlHelper.ExecuteNonQuery(matran, CommandType.StoredProcedure, SU.Procedures.Update.PrEmployeeAddressesUpdate.ToString, spars2)
					End If
				End If

				'rowPhone
				If rowTempImport.Item(SU.Fields.PhoneTableKey.ToString) IsNot DBNull.Value AndAlso _
					EVDERELStrings.StringValue(rowTempImport, SU.Fields.PhoneNumber.ToString) <> "" Then
					' Reached only when the import row has a phone type key and a phone number
					' whose StringValue result is not empty. The view filters the phone numbers
					' returned by the employee select so they can be matched by phone type.
					dv = New DataView(dstemp.Tables(SU.Tables.PhoneNumbers.ToString))
					' The imported key is spliced into the filter as text. For a key of 3, the
					' filter is the PhoneTableKey field text, then " = 3 And ", then the PhoneKey
					' field text and " is not null ". Rows without a PhoneKey never match, so they
					' lead to an insert.
					dv.RowFilter = SU.Fields.PhoneTableKey.ToString & " = " & rowTempImport.Item(SU.Fields.PhoneTableKey.ToString).ToString & " And " & SU.Fields.PhoneKey.ToString & " is not null "
					' No match means there is no stored number of this type, so one is inserted;
					' otherwise the first matching row in view order is updated, and any later
					' matches are left alone.
					If dv.Count = 0 Then
						'Insert Row
						'New Phone
						spars0dv = New SqlClient.SqlParameter() _
						 {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, drtemp0(SU.Fields.EmployeeKey.ToString)), _
						 New SqlParameter("@" & SU.Fields.PhoneNumber.ToString, rowTempImport.Item(SU.Fields.PhoneNumber.ToString)), _
						  New SqlParameter("@" & SU.Fields.PhoneTableKey.ToString, rowTempImport.Item(SU.Fields.PhoneTableKey.ToString)), _
						   New SqlParameter("@" & SU.Fields.PhoneAreaCode.ToString, rowTempImport.Item(SU.Fields.PhoneAreaCode.ToString)), _
							New SqlParameter("@" & SU.Fields.PhoneExtension.ToString, rowTempImport.Item(SU.Fields.PhoneExtension.ToString)), _
							New SqlParameter("@" & SU.Fields.PhoneCountryCode.ToString, rowTempImport.Item(SU.Fields.PhoneCountryCode.ToString)), _
							New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
						' The new phone row takes the employee key from drtemp0 and every phone
						' field from the import row.
						SqlHelper.ExecuteNonQuery(matran, CommandType.StoredProcedure, SU.Procedures.Insert.PrEmployeePhoneNumbersInsert.ToString, spars0dv)
					Else
						'Update Row
						spars0dv = New SqlClient.SqlParameter() _
						 {New SqlParameter("@" & SU.Fields.PhoneKey.ToString, dv.Item(0).Row.Item(SU.Fields.PhoneKey.ToString)), _
						  New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, dv.Item(0).Row.Item(SU.Fields.EmployeeKey.ToString)), _
						 New SqlParameter("@" & SU.Fields.PhoneNumber.ToString, rowTempImport.Item(SU.Fields.PhoneNumber.ToString)), _
						  New SqlParameter("@" & SU.Fields.PhoneTableKey.ToString, dv.Item(0).Item(SU.Fields.PhoneTableKey.ToString)), _
						   New SqlParameter("@" & SU.Fields.PhoneAreaCode.ToString, rowTempImport.Item(SU.Fields.PhoneAreaCode.ToString)), _
							New SqlParameter("@" & SU.Fields.PhoneExtension.ToString, rowTempImport.Item(SU.Fields.PhoneExtension.ToString)), _
							New SqlParameter("@" & SU.Fields.PhoneCountryCode.ToString, rowTempImport.Item(SU.Fields.PhoneCountryCode.ToString)), _
							New SqlParameter("@Original_" & SU.Fields.RowCreatedBy.ToString, dv.Item(0).Row.Item(SU.Fields.RowCreatedBy.ToString)), _
							  New SqlParameter("@Original_" & SU.Fields.RowCreatedDateTime.ToString, dv.Item(0).Row.Item(SU.Fields.RowCreatedDateTime.ToString)), _
							New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
						' The phone key, employee key and type come from the matched view row, and
						' the number parts from the import. dv.Item(0).Item and
						' dv.Item(0).Row.Item both read that same matched row.
						SqlHelper.ExecuteNonQuery(matran, CommandType.StoredProcedure, SU.Procedures.Update.PrEmployeePhoneNumbersUpdate.ToString, spars0dv)
					End If

				End If
			Next

			' The commit happens once, after every import row has been applied, so partial batches
			' are never saved.
			matran.Commit()

		Catch ex As Exception
			If (matran IsNot Nothing) Then
				' Rolls back every command run for this batch, including those for rows that
				' succeeded before the failing one.
				matran.Rollback()
			End If

			' The early return skips returnResults; the Finally block still closes and disposes
			' the connection.
			Return SystemExceptionMessage(ex)

		Finally
			' Closes only a connection that is not already closed, for example when Open itself
			' failed.
			If (macon IsNot Nothing) AndAlso (macon.State <> ConnectionState.Closed) Then

				'Close connection
				macon.Close()

			End If

			' Dispose runs on every path, success or failure, after the optional Close.
			macon.Dispose()
		End Try

		'Return Results
		Return returnResults

	End Function

#End Region


End Class
