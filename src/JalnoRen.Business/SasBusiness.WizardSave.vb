' Saves report-wizard data to SQL Server. A single subreport row is inserted or updated through
' stored procedures inside the caller's transaction. A parameter row in a DataView is found or
' created and then reset. A whole wizard table is pushed through SqlHelper.UpdateDataset using
' commands prepared by suWizardCommands, and that method opens its own serializable transaction
' when no connection is supplied. Both save methods pass the first table through DataZeroNulls
' before using its values. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports CookComputing.XmlRpc
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Design
Imports DataDynamics.ActiveReports.Document
Imports FarPoint.Excel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Controls.UltraGridExtensions
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL
Imports EVDEREL.EVDERELReflection
Imports JalnoRen.Controls
Imports JalnoRen.Controls.UltraGridExtensions.UltraGridExtender
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class SasBusiness
	Implements IBusiness
	Implements IDisposable

#Region "Declarations"

#End Region
#Region "Methods"


#Region "Wizard Save"

	''' <summary>
	''' Uses only the first row of the first table. A Select lookup by key decides between the
	''' Insert and Update procedures. Exceptions are rethrown after SystemExceptionMessage runs, so
	''' the caller's transaction handling sees the failure.
	''' </summary>
	Protected Function WizardCheckSubreportSave(ByVal ds As DataSet, ByVal trans As SqlClient.SqlTransaction) As UpdateResults

		Dim updateReturn As New UpdateResults(0, "")
		Dim SubreportKey As Integer
		Dim dbInsertCommand As SqlClient.SqlParameter()
		Dim drExisting As DataRow

		Try
			SubreportKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.ReportSubreportKey.ToString)
			' A key of 0 is treated as no subreport, and the method returns code -999 without
			' touching the database.
			If SubreportKey = 0 Then Return New UpdateResults(-999, "No subreport to save")

			DataZeroNulls(ds.Tables(0))

			Dim drChild As DataRow = ds.Tables(0).Rows(0)

			' Each parameter name is "@" plus the field name, so the stored procedure parameter
			' names must match the SU.Fields names exactly. The current user key is appended last.
			dbInsertCommand = New SqlClient.SqlParameter() {
				New SqlClient.SqlParameter("@" & SU.Fields.ReportSubreportKey.ToString, drChild(SU.Fields.ReportSubreportKey.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SubreportReportKey.ToString, drChild(SU.Fields.SubreportReportKey.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SSGSExpression.ToString, drChild(SU.Fields.SSGSExpression.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.Expression.ToString, drChild(SU.Fields.Expression.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.FieldName.ToString, drChild(SU.Fields.FieldName.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.TableName.ToString, drChild(SU.Fields.TableName.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.DropTable.ToString, drChild(SU.Fields.DropTable.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.IsKeyField.ToString, drChild(SU.Fields.IsKeyField.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.GroupBy.ToString, drChild(SU.Fields.GroupBy.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.Argument.ToString, drChild(SU.Fields.Argument.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.Operator.ToString, drChild(SU.Fields.Operator.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.Value.ToString, drChild(SU.Fields.Value.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SubReportBaseOnField.ToString, drChild(SU.Fields.SubReportBaseOnField.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SubReportParameterField.ToString, drChild(SU.Fields.SubReportParameterField.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SubReportParameterOperator.ToString, drChild(SU.Fields.SubReportParameterOperator.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SubReportDropdownList.ToString, drChild(SU.Fields.SubReportDropdownList.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SubReportDropdownDisplay.ToString, drChild(SU.Fields.SubReportDropdownDisplay.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SubReportDropdownValue.ToString, drChild(SU.Fields.SubReportDropdownValue.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.SubReportDropdownListDefaultValue.ToString, drChild(SU.Fields.SubReportDropdownListDefaultValue.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.RowPosition.ToString, drChild(SU.Fields.RowPosition.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.ColPosition.ToString, drChild(SU.Fields.ColPosition.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.TagTableName.ToString, drChild(SU.Fields.TagTableName.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.TagIdField.ToString, drChild(SU.Fields.TagIdField.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.TagDescriptionField.ToString, drChild(SU.Fields.TagDescriptionField.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.TagDescriptionFieldSuffix.ToString, drChild(SU.Fields.TagDescriptionFieldSuffix.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.TagWhereFieldName.ToString, drChild(SU.Fields.TagWhereFieldName.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.TagWhereFieldValue.ToString, drChild(SU.Fields.TagWhereFieldValue.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.TagStartDateFieldName.ToString, drChild(SU.Fields.TagStartDateFieldName.ToString)),
				New SqlClient.SqlParameter("@" & SU.Fields.Delay.ToString, drChild(SU.Fields.Delay.ToString)),
				New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
				}

			' The existence check runs on the same transaction, so it sees rows written earlier in
			' that transaction.
			drExisting = GetDataRow(NameOf(SU.Procedures.Select), New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Key", SubreportKey)}, trans)
			If drExisting Is Nothing Then
				ExecuteStoredProcedure(NameOf(SU.Procedures.Insert), dbInsertCommand, trans)
			Else
				' The update path adds the original changed-by user and changed date. These are
				' taken from the dataset row, not from drExisting, and are passed alongside the
				' new values.
				ParameterAdd(dbInsertCommand, "@Original_ChangedByUserKey", drChild(SU.Fields.ChangedByUserKey.ToString))
				ParameterAdd(dbInsertCommand, "@Original_ChangedDate", drChild(SU.Fields.ChangedDate.ToString))
				ExecuteStoredProcedure(NameOf(SU.Procedures.Update), dbInsertCommand, trans)
			End If

			drChild = Nothing

		Catch ex As Exception
			updateReturn = SystemExceptionMessage(ex)
			Throw
		End Try

		Return updateReturn

	End Function

	''' <summary>
	''' Finds or creates the parameter row for a group-by field, then clears its operator and
	''' argument and turns off enter-by-hand. The friendly name comes from the text after the first
	''' dot. For example, "Orders.CustomerName" splits into {"Orders", "CustomerName"}, so
	''' "CustomerName" is used. "a.b.c" gives "b.c", and a name with no dot is used whole.
	''' </summary>
	Protected Sub AddParameter(ByVal dvParameters As DataView, ByVal GroupByFieldName As String, ByVal ReportKey As Integer, ByVal DefaultDataTypeKey As Integer)

		Dim drParameter As DataRow
		Dim intRowPosition As Integer

		Try

			' DataView.Find searches the view's sort key and returns -1 when nothing matches. The
			' view must therefore be sorted on a single column that holds the field name.
			intRowPosition = dvParameters.Find(GroupByFieldName)
			If intRowPosition >= 0 Then
				drParameter = dvParameters(intRowPosition).Row
			Else
				' Only new rows get the report key and the default data type. An existing row
				' keeps the data type it already has.
				drParameter = dvParameters.Table.NewRow
				drParameter(SU.Fields.ReportParameterField.ToString) = GroupByFieldName
				drParameter(SU.Fields.ReportKey.ToString) = ReportKey
				drParameter(SU.Fields.DataType.ToString) = DefaultDataTypeKey
				dvParameters.Table.Rows.Add(drParameter)
			End If

			' Both paths reset these values, so re-adding a parameter discards any earlier
			' operator, argument or hand-entry choice.
			drParameter(SU.Fields.ReportParameterOperatorKey.ToString) = DBNull.Value
			Dim TableSplit As String() = GroupByFieldName.Split(New Char() {"."c}, 2)
			drParameter(SU.Fields.ReportParameterFriendlyName.ToString) = EVDEREL.EVDERELStrings.FriendlyName(TableSplit(TableSplit.GetUpperBound(0)))
			drParameter(SU.Fields.ReportParameterArgument.ToString) = DBNull.Value
			drParameter(SU.Fields.ReportParameterEnterByHand.ToString) = False

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' When cnMain is Nothing, the method owns the connection and a serializable transaction. It
	''' commits on success, and on failure it rolls back and returns the error result instead of
	''' throwing. When the caller passes a connection, failures are rethrown and committing is left
	''' to the caller.
	''' </summary>
	Protected Function suWizardsSave(ByVal ds As DataSet, ByVal trans As SqlClient.SqlTransaction, ByVal cnMain As SqlClient.SqlConnection) As UpdateResults

		Dim commandUpdate As New SqlClient.SqlCommand
		Dim commandDelete As New SqlClient.SqlCommand
		Dim commandInsert As New SqlClient.SqlCommand
		Dim updateReturn As New UpdateResults(0, "")
		Dim boolOwnTransaction As Boolean = False

		Try
			DataZeroNulls(ds.Tables(0))

			If cnMain Is Nothing Then
				boolOwnTransaction = True
				cnMain = New SqlClient.SqlConnection(ConnectionString)
				cnMain.Open()
				trans = cnMain.BeginTransaction(IsolationLevel.Serializable)
			End If

			'   Set up the insert, update, and delete commands.
			suWizardCommands(commandUpdate, commandDelete, commandInsert, trans, cnMain)

			' Applies the added, changed and deleted rows of the first table, selected by its
			' TableName, using the three prepared commands.
			SqlHelper.UpdateDataset(commandUpdate, commandInsert, commandDelete, ds, ds.Tables(0).TableName)

			' A caller-supplied transaction is not committed here.
			If boolOwnTransaction Then trans.Commit()


		Catch ex As Exception
			updateReturn = SystemExceptionMessage(ex)

			'   rollback the transaction
			If boolOwnTransaction AndAlso Not trans Is Nothing Then
				' The error has already been captured in updateReturn, so after the rollback the
				' method returns that result rather than throwing.
				trans.Rollback()
			Else
				' failure in transaction passed in, throw an error
				Throw
			End If

		Finally
			' Closes and disposes only a connection this method opened. A caller's connection
			' stays open for its further work.
			If boolOwnTransaction Then

				If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
					cnMain.Close()
				End If

				cnMain.Dispose()

			End If

		End Try

		' On success this is still (0, ""). It holds the SystemExceptionMessage result only after
		' an owned transaction has been rolled back.
		Return updateReturn

	End Function


#End Region


#End Region


End Class
