' Applies rows of imported employment data to employees that already exist, with every write in
' one SQL transaction. For each import row the employee's stored data is loaded and the main
' employee update procedure is called only when a field check reports a difference. After that,
' three helpers add race links and date entries and add or update custom field values. Each helper
' filters one of the employee's loaded tables through its DefaultView to decide whether to write.
' Any exception rolls back the whole import, and Option Compare Text makes string comparisons in
' this file case-insensitive.
Option Compare Text

Imports JalnoRen.Data
Imports NortaNix
Imports System.Data.SqlClient

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Payroll Module"

#Region "Employees"

#Region "Import"

    ''' <summary>
    ''' Returns UpdateResults(0, "") when every import row is applied and committed, or whatever
    ''' SystemExceptionMessage builds from the exception after a rollback. Only the first table of
    ''' ds is read, and each of its rows must carry an EmployeeKey column plus the columns named by
    ''' the field checks and the lookup-driven helpers below.
    ''' </summary>
    Private Function PrEmployeesEmploymentImport(ByVal ds As DataSet) As NortaNix.UpdateResults
        'Wrap all SQL updates associated with the importing in a transaction
        Dim TaxConnection As New SqlClient.SqlConnection(ConnectionString)
        ' Starts as Nothing so the Catch block can tell whether a transaction was ever begun
        ' before it tries to roll back.
        Dim trans As SqlClient.SqlTransaction = Nothing
        ' Nothing in the method changes this object, so success always returns the same empty
        ' result.
        Dim Results As New NortaNix.UpdateResults(0, "")

        Try 'PrEmployeesEmploymentImport
            ' Commits any pending changes in the caller's dataset, so its rows are in the
            ' Unchanged state before the first table is copied.
            ds.AcceptChanges()
            'Get all possible raw race values
            Dim drvRace As DataView = GetDataView(SU.Procedures.Search.PrLookUpListRowsByDescription.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.Race.ToString)
            'Get all possible raw date Types
            Dim drvDateType As DataView = GetDataView(SU.Procedures.Search.PrLookUpListRowsByDescription.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.DateTypes.ToString)
            'Get all Custom field ID's/Keys
            Dim drvCustomFields As DataView = GetDataView(SU.Procedures.Search.PrCustomizedFieldsByID.ToString, "@ID", SU.LookUpValues.CustomFields.PayrollEmployee.ToString)

            ' The three lookup views above are read before this connection opens, so they are not
            ' part of the transaction. Each one drives a helper loop that runs once per import
            ' row.
            TaxConnection.Open()
            ' Every read and write from here on is given this transaction, so a failure on any row
            ' undoes the changes already made for earlier rows.
            trans = TaxConnection.BeginTransaction

            ' Iterates a copy of the table, so nothing done during the import touches the caller's
            ' DataTable.
            Dim dtImport As DataTable = ds.Tables(0).Copy

            ' Rows are handled in table order. An EmployeeKey with no matching employee leaves
            ' Rows(0) below without a row, so the exception goes to Catch and the whole import is
            ' rolled back.
            For Each drImport As DataRow In dtImport.Rows
                Dim EmployeeKey As Integer
                Dim dsEmployee As DataSet
                Dim drEmployee As DataRow
                Dim bDirtyRow As Boolean
                EmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(drImport, SU.Fields.EmployeeKey.ToString)
                ' The select receives trans, so it runs inside the open transaction. A later
                ' import row with the same EmployeeKey therefore reads the changes written for the
                ' earlier row.
                dsEmployee = GetDataSet(SU.Procedures.Select.PrEmployees.ToString, New SqlParameter() {New SqlParameter("@Key", EmployeeKey)}, CommandType.StoredProcedure, trans)
                'Grab the employee from the dataset.
                drEmployee = dsEmployee.Tables(SU.Tables.Employees.ToString).Rows(0)
                'Check Each necessary field for Deltas
                bDirtyRow = Not (IfITemIsNull(drImport, drEmployee, SU.Fields.InitialHireDate) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.CurrentHireDate) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.CustomReferenceLkup1Key) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.TerminationDate) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.UnitAssginmentYearHoursWorked) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.BusinessUnitKey) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.JobKey) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.SourceSystemAddressKey) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.FileNumber) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.ServiceLineCreditDate) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.LifeTimeHoursWorked) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.CalendarYearHoursWorked) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.AssignmentYearHoursWorked) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.OrganizationalUnitHomeOrgLkupKey) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.SescoCreditCardNumber) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.SescoInitiationDate) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.SescoType) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.SescoAccountNumber) And _
                            IfITemIsNull(drImport, drEmployee, SU.Fields.SescoRatedAccountNumber))
                ' bDirtyRow is True when any one of the nineteen IfITemIsNull calls returns False.
                ' VB's And does not short-circuit, so all of them run every time. The update sends
                ' exactly those nineteen fields from the import row.
                If bDirtyRow Then

                    'update the employee record with changes.
                    Dim prmEmployee(43) As SqlParameter
                    ' The array has 44 slots, indexes 0 to 43. The keys identifying the record
                    ' come from the stored employee row. Each field that the import does not
                    ' supply is sent back with its stored value, so the update procedure rewrites
                    ' it unchanged.
                    prmEmployee(0) = New SqlParameter("@" + SU.Fields.EmployeeKey.ToString, drEmployee.Item(SU.Fields.EmployeeKey.ToString))
                    prmEmployee(1) = New SqlParameter("@" + SU.Fields.PersonKey.ToString, drEmployee.Item(SU.Fields.PersonKey.ToString))
                    ' From here to index 17, and again at 23 to 25, values come from drImport.
                    ' These are the same nineteen fields tested in the dirtiness check.
                    prmEmployee(2) = New SqlParameter("@" + SU.Fields.SourceSystemAddressKey.ToString, drImport.Item(SU.Fields.SourceSystemAddressKey.ToString))
                    prmEmployee(3) = New SqlParameter("@" + SU.Fields.FileNumber.ToString, drImport.Item(SU.Fields.FileNumber.ToString))
                    prmEmployee(4) = New SqlParameter("@" + SU.Fields.BusinessUnitKey.ToString, drImport.Item(SU.Fields.BusinessUnitKey.ToString))
                    prmEmployee(5) = New SqlParameter("@" + SU.Fields.JobKey.ToString, drImport.Item(SU.Fields.JobKey.ToString))
                    prmEmployee(6) = New SqlParameter("@" + SU.Fields.OrganizationalUnitHomeOrgLkupKey.ToString, drImport.Item(SU.Fields.OrganizationalUnitHomeOrgLkupKey.ToString))
                    prmEmployee(7) = New SqlParameter("@" + SU.Fields.InitialHireDate.ToString, drImport.Item(SU.Fields.InitialHireDate.ToString))
                    prmEmployee(8) = New SqlParameter("@" + SU.Fields.CurrentHireDate.ToString, drImport.Item(SU.Fields.CurrentHireDate.ToString))
                    prmEmployee(9) = New SqlParameter("@" + SU.Fields.TerminationDate.ToString, drImport.Item(SU.Fields.TerminationDate.ToString))
                    prmEmployee(10) = New SqlParameter("@" + SU.Fields.ServiceLineCreditDate.ToString, drImport.Item(SU.Fields.ServiceLineCreditDate.ToString))
                    prmEmployee(11) = New SqlParameter("@" + SU.Fields.LifeTimeHoursWorked.ToString, drImport.Item(SU.Fields.LifeTimeHoursWorked.ToString))
                    prmEmployee(12) = New SqlParameter("@" + SU.Fields.CalendarYearHoursWorked.ToString, drImport.Item(SU.Fields.CalendarYearHoursWorked.ToString))
                    prmEmployee(13) = New SqlParameter("@" + SU.Fields.AssignmentYearHoursWorked.ToString, drImport.Item(SU.Fields.AssignmentYearHoursWorked.ToString))
                    prmEmployee(14) = New SqlParameter("@" + SU.Fields.UnitAssginmentYearHoursWorked.ToString, drImport.Item(SU.Fields.UnitAssginmentYearHoursWorked.ToString))
                    prmEmployee(15) = New SqlParameter("@" + SU.Fields.CustomReferenceLkup1Key.ToString, drImport.Item(SU.Fields.CustomReferenceLkup1Key.ToString))
                    prmEmployee(16) = New SqlParameter("@" + SU.Fields.SescoType.ToString, drImport.Item(SU.Fields.SescoType.ToString))
                    prmEmployee(17) = New SqlParameter("@" + SU.Fields.SescoInitiationDate.ToString, drImport.Item(SU.Fields.SescoInitiationDate.ToString))
                    ' Indexes 18 to 22 and 26 to 40 are copied from drEmployee as loaded at the
                    ' top of this iteration, so the update does not change them.
                    prmEmployee(18) = New SqlParameter("@" + SU.Fields.OnSite.ToString, drEmployee.Item(SU.Fields.OnSite.ToString))
                    prmEmployee(19) = New SqlParameter("@" + SU.Fields.SescoStartDate.ToString, drEmployee.Item(SU.Fields.SescoStartDate.ToString))
                    prmEmployee(20) = New SqlParameter("@" + SU.Fields.SescoEndDate.ToString, drEmployee.Item(SU.Fields.SescoEndDate.ToString))
                    prmEmployee(21) = New SqlParameter("@" + SU.Fields.CustomNumber1.ToString, drEmployee.Item(SU.Fields.CustomNumber1.ToString))
                    prmEmployee(22) = New SqlParameter("@" + SU.Fields.CustomNumber2.ToString, drEmployee.Item(SU.Fields.CustomNumber2.ToString))
                    prmEmployee(23) = New SqlParameter("@" + SU.Fields.SescoAccountNumber.ToString, drImport.Item(SU.Fields.SescoAccountNumber.ToString))
                    prmEmployee(24) = New SqlParameter("@" + SU.Fields.SescoRatedAccountNumber.ToString, drImport.Item(SU.Fields.SescoRatedAccountNumber.ToString))
                    prmEmployee(25) = New SqlParameter("@" + SU.Fields.SescoCreditCardNumber.ToString, drImport.Item(SU.Fields.SescoCreditCardNumber.ToString))
                    prmEmployee(26) = New SqlParameter("@" + SU.Fields.SescoSamasAmount.ToString, drEmployee.Item(SU.Fields.SescoSamasAmount.ToString))
                    prmEmployee(27) = New SqlParameter("@" + SU.Fields.PayrollTaxReportingStateLkupKey.ToString, drEmployee.Item(SU.Fields.PayrollTaxReportingStateLkupKey.ToString))
                    prmEmployee(28) = New SqlParameter("@" + SU.Fields.WorkersCompensationTaxReportingStateLkupKey.ToString, drEmployee.Item(SU.Fields.WorkersCompensationTaxReportingStateLkupKey.ToString))
                    prmEmployee(29) = New SqlParameter("@" + SU.Fields.OccupationReportingStateLkupKey.ToString, drEmployee.Item(SU.Fields.OccupationReportingStateLkupKey.ToString))
                    prmEmployee(30) = New SqlParameter("@" + SU.Fields.OrganizationalUnitWorkOrgLkupKey.ToString, drEmployee.Item(SU.Fields.OrganizationalUnitWorkOrgLkupKey.ToString))
                    prmEmployee(31) = New SqlParameter("@" + SU.Fields.PaymentMethodLkupKey.ToString, drEmployee.Item(SU.Fields.PaymentMethodLkupKey.ToString))
                    prmEmployee(32) = New SqlParameter("@" + SU.Fields.PayGroupLkupKey.ToString, drEmployee.Item(SU.Fields.PayGroupLkupKey.ToString))
                    prmEmployee(33) = New SqlParameter("@" + SU.Fields.PositionOTStatusLkupKey.ToString, drEmployee.Item(SU.Fields.PositionOTStatusLkupKey.ToString))
                    prmEmployee(34) = New SqlParameter("@" + SU.Fields.PayrollPositionLkupKey.ToString, drEmployee.Item(SU.Fields.PayrollPositionLkupKey.ToString))
                    prmEmployee(35) = New SqlParameter("@" + SU.Fields.PayrollProcessingLevel1Key.ToString, drEmployee.Item(SU.Fields.PayrollProcessingLevel1Key.ToString))
                    prmEmployee(36) = New SqlParameter("@" + SU.Fields.PayrollProcessingLevel2Key.ToString, drEmployee.Item(SU.Fields.PayrollProcessingLevel2Key.ToString))
                    prmEmployee(37) = New SqlParameter("@" + SU.Fields.PayrollProcessingLevel3Key.ToString, drEmployee.Item(SU.Fields.PayrollProcessingLevel3Key.ToString))
                    prmEmployee(38) = New SqlParameter("@" + SU.Fields.PayrollProcessingLevel4Key.ToString, drEmployee.Item(SU.Fields.PayrollProcessingLevel4Key.ToString))
                    prmEmployee(39) = New SqlParameter("@" + SU.Fields.PayrollProcessingLevel5Key.ToString, drEmployee.Item(SU.Fields.PayrollProcessingLevel5Key.ToString))
                    prmEmployee(40) = New SqlParameter("@" + SU.Fields.EmployeeClassificationLkupKey.ToString, drEmployee.Item(SU.Fields.EmployeeClassificationLkupKey.ToString))
                    ' The two Original_ parameters also carry the values just loaded from the
                    ' employee row, not values from the import.
                    prmEmployee(41) = New SqlParameter("@Original_" + SU.Fields.PlacementCounter.ToString, drEmployee.Item(SU.Fields.PlacementCounter.ToString))
                    prmEmployee(42) = New SqlParameter("@Original_" + SU.Fields.AutomaticPayIsOn.ToString, drEmployee.Item(SU.Fields.AutomaticPayIsOn.ToString))
                    ' Every write in this import records SystemSettings.CurrentUserKey as the
                    ' acting user.
                    prmEmployee(43) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' Runs on the shared transaction, so the change stays uncommitted until every
                    ' import row has been processed.
                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.PrEmployees.ToString, prmEmployee)
                End If 'end bDirty

                ' The race, date and custom-field loops run for every import row, whether or not
                ' the employee record was updated. The import column name is the race lookup
                ' description with spaces removed, so a description "Two Words" reads column
                ' "TwoWords".
                For Each drvRaceRow As DataRowView In drvRace
                    'Each Race
                    PrImportRaceLkupKey(drImport, drvRaceRow(SU.Fields.LookupListRowDescription.ToString()).ToString().Replace(" ", ""), _
                                        drvRaceRow(SU.Fields.ReferenceKey.ToString()), dsEmployee.Tables(SU.Tables.EmployeeRace.ToString).DefaultView, trans)
                Next

                ' Date types use the lookup short description unchanged as the import column name.
                For Each drvDateRow As DataRowView In drvDateType
                    'Each Date Type
                    PrImportDateValues(drImport, drvDateRow(SU.Fields.LookupListRowShortDescription.ToString()).ToString(), drvDateRow(SU.Fields.ReferenceKey.ToString()), _
                                       dsEmployee.Tables(SU.Tables.EmployeeDates.ToString).DefaultView, trans)
                Next

                ' Custom field columns are named "CustomField" plus the field key, so key 7 reads
                ' column "CustomField7". A missing column makes the DataRow indexer throw, which
                ' rolls back the import.
                For Each drvCustomFieldRow As DataRowView In drvCustomFields
                    'Each Custom field
                    PrImportCustomReferences(drImport, "CustomField" + drvCustomFieldRow(SU.Fields.CustomizedFieldsKey.ToString()).ToString(), _
                                        drvCustomFieldRow(SU.Fields.CustomizedFieldsKey.ToString()), dsEmployee.Tables(SU.Tables.CustomizedTableValues.ToString).DefaultView, trans)
                Next
            Next
            ' The commit happens only after every row succeeds, so a partly applied import is
            ' never kept.
            trans.Commit()
            Return Results
        Catch ex As Exception
            ' trans is still Nothing if the failure came from the lookups or from opening the
            ' connection, and then there is nothing to roll back.
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
            Return SystemExceptionMessage(ex)

        Finally
            ' The Finally block runs after either Return, closing the connection that any
            ' uncommitted transaction was bound to.
            If Not TaxConnection Is Nothing AndAlso TaxConnection.State <> ConnectionState.Closed Then
                TaxConnection.Close()
            End If
            TaxConnection.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Writes one custom field value for the employee when the import column is not DBNull. It
    ''' inserts when the employee has no stored row for the field, or the stored row's
    ''' CustomizedTableValueKey is DBNull, and updates otherwise. The RowFilter stays on the table's
    ''' DefaultView after the call, and the next call replaces it.
    ''' </summary>
    Private Sub PrImportCustomReferences(ByVal drImport As DataRow, ByVal CustomFieldFieldName As String, ByVal CustomFieldKey As Integer, _
                            ByVal CustomFieldDataView As DataView, ByVal trans As SqlTransaction)
        ' A null import value leaves any stored value as it is, so an import cannot clear a custom
        ' field.
        If drImport(CustomFieldFieldName) Is DBNull.Value Then
            'Do nothing since there is no data to input.
        Else
            'Check to see if Employee has a value for that custom field
            CustomFieldDataView.RowFilter = SU.Fields.CustomizedFieldsKey.ToString & "=" & CustomFieldKey.ToString()
            'If not then Add that value
            If CustomFieldDataView.Count = 0 OrElse CustomFieldDataView(0).Item(SU.Fields.CustomizedTableValueKey.ToString) Is DBNull.Value Then
                ' Insert path: four parameters. The key comes from the method argument and the
                ' value comes from the import column.
                Dim prmEmployeeRace(3) As SqlParameter
                prmEmployeeRace(0) = New SqlParameter("@" + SU.Fields.EmployeeKey.ToString, drImport.Item(SU.Fields.EmployeeKey.ToString))
                prmEmployeeRace(1) = New SqlParameter("@" + SU.Fields.CustomizedFieldsValue.ToString, drImport.Item(CustomFieldFieldName))
                prmEmployeeRace(2) = New SqlParameter("@" + SU.Fields.CustomizedFieldsKey.ToString, CustomFieldKey)
                prmEmployeeRace(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.PrCustomizedTableValues.ToString, prmEmployeeRace)
            Else
                'If so then update the value
                Dim prmEmployeeRace(5) As SqlParameter
                ' When several stored rows match the filter, only the first one is updated.
                prmEmployeeRace(0) = New SqlParameter("@" + SU.Fields.CustomizedTableValueKey.ToString, CustomFieldDataView(0).Item(SU.Fields.CustomizedTableValueKey.ToString))
                prmEmployeeRace(1) = New SqlParameter("@" + SU.Fields.EmployeeKey.ToString, drImport.Item(SU.Fields.EmployeeKey.ToString))
                prmEmployeeRace(2) = New SqlParameter("@" + SU.Fields.CustomizedFieldsValue.ToString, drImport.Item(CustomFieldFieldName))
                ' The Original_ values come from the matched stored row, so they reflect the state
                ' loaded at the start of this import row.
                prmEmployeeRace(3) = New SqlParameter("@Original_" + SU.Fields.PlacementCounter.ToString, CustomFieldDataView(0).Item(SU.Fields.PlacementCounter.ToString))
                prmEmployeeRace(4) = New SqlParameter("@Original_" + SU.Fields.AutomaticPayIsOn.ToString, CustomFieldDataView(0).Item(SU.Fields.AutomaticPayIsOn.ToString))
                prmEmployeeRace(5) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.PrCustomizedTableValues.ToString, prmEmployeeRace)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds an employee date when the import column holds a value that EVDERELDates.IsDate accepts
    ''' and no stored row has both this date type key and this value. It never updates or deletes.
    ''' If the employee already has a different date of the same type, the new one is added next to
    ''' it.
    ''' </summary>
    Private Sub PrImportDateValues(ByVal drImport As DataRow, ByVal DateFieldName As String, ByVal DateTypeLkUpKey As Integer, _
                                   ByVal EmployeeDatesDataView As DataView, ByVal trans As SqlTransaction)
        ' Blank or unrecognised values are skipped, so they leave the stored dates untouched.
        If EVDEREL.EVDERELDates.IsDate(drImport(DateFieldName)) Then
            'PrEmployeeDate
            'Find the Date Type and value in the Employee Date dataset.
            EmployeeDatesDataView.RowFilter = SU.Fields.DateTypeLkupKey.ToString() & "=" & DateTypeLkUpKey.ToString & " And " & _
                        SU.Fields.DateValue.ToString & "= '" & drImport(DateFieldName).ToString() & "'"
            'If not found then Add the date
            If EmployeeDatesDataView.Count = 0 Then
                ' The inserted value is the raw import item, not the string used in the filter
                ' above.
                Dim prmEmployeeRace(3) As SqlParameter
                prmEmployeeRace(0) = New SqlParameter("@" + SU.Fields.EmployeeKey.ToString, drImport.Item(SU.Fields.EmployeeKey.ToString))
                prmEmployeeRace(1) = New SqlParameter("@" + SU.Fields.DateTypeLkupKey.ToString, DateTypeLkUpKey)
                prmEmployeeRace(2) = New SqlParameter("@" + SU.Fields.DateValue.ToString, drImport.Item(DateFieldName))
                prmEmployeeRace(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.PrEmployeeDates.ToString, prmEmployeeRace)
            Else
                'If so then do nothing.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Links a race to the employee when the import column for that race reads as True and the link
    ''' is not already stored. False or unchecked values never remove an existing link, so the
    ''' import can only add races.
    ''' </summary>
    Private Sub PrImportRaceLkupKey(ByVal drImport As DataRow, ByVal RaceFieldName As String, ByVal RaceLkupKey As Integer, ByVal EmployeeRaceDataView As DataView, ByVal trans As SqlTransaction)
        Dim bChecked As Boolean
        ' The column name is the race description with spaces removed, built by the caller.
        bChecked = EVDEREL.EVDERELMisc.BooleanValue(drImport, RaceFieldName)
        If bChecked Then
            'PrEmployeeRace
            'Check to see if Employee has that Race Key associated with them
            EmployeeRaceDataView.RowFilter = SU.Fields.RaceLkupKey.ToString & "=" & RaceLkupKey.ToString()
            'If not then Add that values
            If EmployeeRaceDataView.Count = 0 Then
                ' Three parameters: employee key, race key and acting user. This runs only when
                ' the filter found no existing link, so the same race is not inserted twice from
                ' the loaded data.
                Dim prmEmployeeRace(2) As SqlParameter
                prmEmployeeRace(0) = New SqlParameter("@" + SU.Fields.EmployeeKey.ToString, drImport.Item(SU.Fields.EmployeeKey.ToString))
                prmEmployeeRace(1) = New SqlParameter("@" + SU.Fields.RaceLkupKey.ToString, RaceLkupKey)
                prmEmployeeRace(2) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.PrEmployeeRace.ToString, prmEmployeeRace)
            Else
                'If so then do nothing.
            End If
        End If
    End Sub

#End Region ' Import

#End Region 'Employees

#End Region 'Payroll Module

End Class ' Payroll
