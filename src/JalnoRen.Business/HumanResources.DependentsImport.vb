' Imports a table of dependent rows into the database inside one transaction, and builds insert,
' update and delete stored-procedure commands for adapter-style saving of dependents. For each
' incoming row, HrDependentsImport looks up a stored dependent by employee key and names, then
' inserts a new record or updates the match. On an update, most incoming values are passed through
' Coalesce together with the stored ones. HrDependentsProcs binds its three commands to a
' caller-supplied connection and transaction and maps parameters to DataRow columns. Both methods
' name the same procedures, so the import's calls and the adapter commands must stay in step with
' their parameter lists. Option Compare Text makes the string comparisons against "" below text
' comparisons.
Option Compare Text

Imports System.Data.SqlClient
Imports SU = JalnoRen
Imports CookComputing.XmlRpc
Imports JalnoRen

Partial Public Class HumanResources
	Inherits SasBusiness

#Region "Dependents"

	''' <summary>
	''' Reads only ds.Tables(0). The employee key and middle name come from the columns EmployeeKey
	''' and MiddleName, but first and last names come from DependentFirstName and DependentLastName.
	''' Returns res, whose values are 0 and "", when every row commits; otherwise it returns the
	''' result of SystemExceptionMessage.
	''' </summary>
	Private Function HrDependentsImport(ds As DataSet) As NortaNix.UpdateResults
		Dim cn As New SqlConnection(ConnectionString)
		Dim trans As SqlClient.SqlTransaction = Nothing
		' Never changed after construction, so it serves as the success result.
		Dim res As New NortaNix.UpdateResults(0, "")
		' Holds the FederalIdType value for the current row; it is set back to Nothing at the top
		' of each pass so a previous row's 801 cannot carry over.
		Dim relationship As Int32?

		Try
			' Accepts any pending edits in the DataSet; the loop reads only current column values.
			ds.AcceptChanges()
			cn.Open()

			' Every lookup and write in the loop uses this transaction. A later row that repeats
			' an earlier row's employee key and names can therefore find the row just inserted and
			' update it.
			trans = cn.BeginTransaction

			'loop through dependents and check for matches
			For Each dr As DataRow In ds.Tables(0).Rows
				' The explicit = Nothing matters, because a VB local declared inside a loop
				' without an initializer keeps its value from the previous iteration.
				Dim Relation As String = Nothing
				relationship = Nothing
				' Matches on employee key, first, middle and last name; a result of Nothing means
				' no stored dependent matched, so the row is inserted.
				Dim drExist As DataRow = GetDataRow(NortaNix.SU.Procedures.Select.HrDependents.ToString, _
					New SqlParameter() {New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, dr(NortaNix.SU.Fields.EmployeeKey.ToString)), _
					New SqlParameter("@" + NortaNix.SU.Fields.FirstName.ToString, dr("Dependent" + NortaNix.SU.Fields.FirstName.ToString)), _
					New SqlParameter("@" + NortaNix.SU.Fields.MiddleName.ToString, dr(NortaNix.SU.Fields.MiddleName.ToString)), _
					New SqlParameter("@" + NortaNix.SU.Fields.LastName.ToString, dr("Dependent" + NortaNix.SU.Fields.LastName.ToString))}, trans)

				If drExist Is Nothing Then
					' With Option Compare Text, > "" holds for any non-empty string. Hyphens are
					' stripped before saving, so "12-345-6" is sent as "123456", and FederalIdType
					' is set to 801. With no id, both values stay Nothing, and ADO.NET sends no
					' value for a parameter whose Value is Nothing.
					If EVDEREL.EVDERELStrings.StringValue(dr, "Dependent" + NortaNix.SU.Fields.FederalId.ToString) > "" Then
						Relation = EVDEREL.EVDERELStrings.StringValue(dr, "Dependent" + NortaNix.SU.Fields.FederalId.ToString).Replace("-", "")
						relationship = 801
					End If
					' An insert passes the incoming row's values as they are, apart from the
					' cleaned id; the call is made on trans, so it rolls back with the rest.
					JalnoRen.Data.SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Insert.HrDependents.ToString, _
						New SqlParameter() {New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, dr(NortaNix.SU.Fields.EmployeeKey.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.RelationshipKey.ToString, dr(NortaNix.SU.Fields.RelationshipKey.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.GenderKey.ToString, dr(NortaNix.SU.Fields.GenderKey.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.FirstName.ToString, dr("Dependent" + NortaNix.SU.Fields.FirstName.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.MiddleName.ToString, dr(NortaNix.SU.Fields.MiddleName.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.LastName.ToString, dr("Dependent" + NortaNix.SU.Fields.LastName.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.SuffixKey.ToString, dr(NortaNix.SU.Fields.SuffixKey.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.FederalId.ToString, Relation), _
						New SqlParameter("@" + NortaNix.SU.Fields.FederalIdType.ToString, relationship), _
						New SqlParameter("@" + NortaNix.SU.Fields.BirthDate.ToString, dr(NortaNix.SU.Fields.BirthDate.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.Student.ToString, dr(NortaNix.SU.Fields.Student.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.Beneficiary.ToString, dr(NortaNix.SU.Fields.Beneficiary.ToString)), _
						New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)})

				Else
					' The id has a fixed order of precedence: a non-empty incoming id with its
					' hyphens stripped, otherwise the stored id as it is with no stripping,
					' otherwise nothing. In each of the first two cases FederalIdType becomes 801.
					If EVDEREL.EVDERELStrings.StringValue(dr, "Dependent" + NortaNix.SU.Fields.FederalId.ToString) > "" Then
						'use it
						Relation = EVDEREL.EVDERELStrings.StringValue(dr, "Dependent" + NortaNix.SU.Fields.FederalId.ToString).Replace("-", "")
						relationship = 801
					Else
						'grab the existing
						If EVDEREL.EVDERELStrings.StringValue(drExist, NortaNix.SU.Fields.FederalId.ToString) > "" Then
							Relation = EVDEREL.EVDERELStrings.StringValue(drExist, NortaNix.SU.Fields.FederalId.ToString)
							relationship = 801
						End If
					End If
					' The update keys on the matched row's DependentKey. Names always come from
					' the incoming row. Relationship, gender, suffix, birth date, student and
					' beneficiary are each passed through Coalesce with the stored value. The
					' stored row's ChangedBy and ChangedDate are sent as the Original_ parameters,
					' the same pair the adapter update command below reads from the original row
					' version.
					JalnoRen.Data.SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.HrDependents.ToString, _
						New SqlParameter() {New SqlParameter("@" + NortaNix.SU.Fields.DependentKey.ToString, drExist(NortaNix.SU.Fields.DependentKey.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, dr(NortaNix.SU.Fields.EmployeeKey.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.RelationshipKey.ToString, EVDEREL.EVDERELMisc.Coalesce(dr(NortaNix.SU.Fields.RelationshipKey.ToString), drExist(NortaNix.SU.Fields.RelationshipKey.ToString))), _
						New SqlParameter("@" + NortaNix.SU.Fields.GenderKey.ToString, EVDEREL.EVDERELMisc.Coalesce(dr(NortaNix.SU.Fields.GenderKey.ToString), drExist(NortaNix.SU.Fields.GenderKey.ToString))), _
						New SqlParameter("@" + NortaNix.SU.Fields.FirstName.ToString, dr("Dependent" + NortaNix.SU.Fields.FirstName.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.MiddleName.ToString, dr(NortaNix.SU.Fields.MiddleName.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.LastName.ToString, dr("Dependent" + NortaNix.SU.Fields.LastName.ToString)), _
						New SqlParameter("@" + NortaNix.SU.Fields.SuffixKey.ToString, EVDEREL.EVDERELMisc.Coalesce(dr(NortaNix.SU.Fields.SuffixKey.ToString), drExist(NortaNix.SU.Fields.SuffixKey.ToString))), _
						New SqlParameter("@" + NortaNix.SU.Fields.FederalId.ToString, Relation), _
						New SqlParameter("@" + NortaNix.SU.Fields.FederalIdType.ToString, relationship), _
						New SqlParameter("@" + NortaNix.SU.Fields.BirthDate.ToString, EVDEREL.EVDERELMisc.Coalesce(dr(NortaNix.SU.Fields.BirthDate.ToString), drExist(NortaNix.SU.Fields.BirthDate.ToString))), _
						New SqlParameter("@" + NortaNix.SU.Fields.Student.ToString, EVDEREL.EVDERELMisc.Coalesce(dr(NortaNix.SU.Fields.Student.ToString), drExist(NortaNix.SU.Fields.Student.ToString))), _
						New SqlParameter("@" + NortaNix.SU.Fields.Beneficiary.ToString, EVDEREL.EVDERELMisc.Coalesce(dr(NortaNix.SU.Fields.Beneficiary.ToString), drExist(NortaNix.SU.Fields.Beneficiary.ToString))), _
						New SqlParameter("@Original_" + NortaNix.SU.Fields.ChangedBy.ToString, drExist(NortaNix.SU.Fields.ChangedBy.ToString)), _
						New SqlParameter("@Original_" + NortaNix.SU.Fields.ChangedDate.ToString, drExist(NortaNix.SU.Fields.ChangedDate.ToString)), _
						New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)})

				End If
			Next
			' Commits only after every row succeeds, so one failing row leaves none of the import
			' saved.
			trans.Commit()
		Catch ex As Exception
			' trans is still Nothing if Open or BeginTransaction threw, so there is nothing to
			' roll back.
			If trans IsNot Nothing Then trans.Rollback()
			' The Finally block still runs before this value is returned.
			Return SystemExceptionMessage(ex)
		Finally
			' cn is never Nothing here, so the check comes down to closing an open connection
			' before it is disposed.
			If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
			cn.Dispose()
		End Try

		' Reached only when the loop and the commit finished without an exception.
		Return res
	End Function

	''' <summary>
	''' Replaces all three ByRef commands with new ones bound to cnMain and trans. Each parameter's
	''' source column is the field name with no "Dependent" prefix, so rows given to these commands
	''' need FirstName and LastName columns, not the import's input names. Size, direction and
	''' source-column settings follow the full SqlParameter constructor.
	''' </summary>
	Private Sub HrDependentsProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, _
	ByRef cnMain As SqlConnection, ByRef trans As SqlClient.SqlTransaction)
		comInsert = New SqlCommand
		comUpdate = New SqlCommand
		comDelete = New SqlCommand

		With comInsert
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = NortaNix.SU.Procedures.Insert.HrDependents.ToString
			' A ReturnValue parameter with an empty source column, so the procedure's return code
			' is kept on the command rather than written into a row.
			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' Input parameters use DataRowVersion.Current, so they take the row's edited values.
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.RelationshipKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.RelationshipKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.GenderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GenderKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.FirstName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.FirstName.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.MiddleName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.MiddleName.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.LastName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LastName.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.SuffixKey.ToString, SqlDbType.Int, 9, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.SuffixKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.FederalId.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.FederalId.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.FederalIdType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.FederalIdType.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.BirthDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BirthDate.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.Student.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Student.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.Beneficiary.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Beneficiary.ToString, DataRowVersion.Current, Nothing))
			' CurrentUserKey has no source column; its value is read once here, when the command
			' is built, and is not refreshed per row.
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With

		' Same procedure name as the import's update call, with DependentKey identifying the row
		' and the same Original_ pair that the import passes from the stored row.
		With comUpdate
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = NortaNix.SU.Procedures.Update.HrDependents.ToString
			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' DependentKey is taken from the current version, so it must already be set on rows
			' being updated.
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.DependentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DependentKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.RelationshipKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.RelationshipKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.GenderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GenderKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.FirstName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.FirstName.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.MiddleName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.MiddleName.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.LastName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LastName.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.SuffixKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.SuffixKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.FederalId.ToString, SqlDbType.VarChar, 9, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.FederalId.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.FederalIdType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.FederalIdType.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.BirthDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BirthDate.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.Student.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Student.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.Beneficiary.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Beneficiary.ToString, DataRowVersion.Current, Nothing))
			' ChangedBy and ChangedDate read DataRowVersion.Original, so for an edited row they
			' carry the values as loaded, not any edits made since.
			.Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.ChangedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ChangedBy.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.ChangedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ChangedDate.ToString, DataRowVersion.Original, Nothing))
			' Like the insert command, the user key is fixed at build time.
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With

		' Deletes need only DependentKey and the original ChangedBy and ChangedDate values, plus
		' the current user key.
		With comDelete
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = NortaNix.SU.Procedures.Delete.HrDependents.ToString
			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' Read from the current version; for a row marked deleted, ADO.NET adapters supply the
			' original values when the delete command runs.
			.Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.DependentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DependentKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.ChangedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ChangedBy.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.ChangedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ChangedDate.ToString, DataRowVersion.Original, Nothing))
			' Same build-time user key as the other two commands.
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With
	End Sub

#End Region


End Class
