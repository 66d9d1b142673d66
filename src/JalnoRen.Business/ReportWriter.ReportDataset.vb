' Builds the single flat table that feeds an ActiveReports report, using a query's select text and
' a dataset of check-calculation tables, and saves report categories with their report links in
' one SQL transaction. SetReportDataset parses the SQL into view fields, has GetReportField map
' each one to a source table and a report column, and then copies source rows in, calling
' SetReportField for values that are not source columns. The field dictionary, the sort dictionary
' and the table list built while parsing are shared by every later step, so all parsing must
' finish before any row is copied. SubReportKeyChange points the subreports in a report at a new
' key, and RwCategoriesSave writes category changes first and then their report links. Option
' Compare Text makes the =, <> and Select Case string tests here ignore case, but Contains, plain
' StartsWith and dictionary keys still match case exactly.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports Microsoft.VisualBasic.ControlChars
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toc
Imports JalnoRen.Data.SqlHelper
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELStrings
Imports NortaNix
Imports NortaNix.SU

Partial Public Class ReportWriter
  Inherits SasBusiness

#Region " Sub Reports "

  ''' <summary>
  ''' Points every subreport control in the report whose key equals iOldKey at iNewKey, so several
  ''' matching subreports in different sections all change.
  ''' </summary>
  Private Function SubReportKeyChange(ByVal oActiveReport As ActiveReport, ByVal iOldKey As Integer, ByVal iNewKey As Integer) As Boolean
    Dim oControl As ARControl
    Dim oSubReportHelper As clsRwARSubreport

    Try

      ' Walks every control of every section; controls that are not SubReport are passed over.
      For iSection As Integer = 0 To oActiveReport.Sections.Count - 1
        For iControl As Integer = 0 To oActiveReport.Sections(iSection).Controls.Count - 1
          oControl = oActiveReport.Sections(iSection).Controls(iControl)

          If TypeOf oControl Is SubReport Then
            ' The helper wraps the control so its key can be read and written; a new wrapper is
            ' built for each subreport found.
            oSubReportHelper = New clsRwARSubreport(CType(oControl, SubReport), -1, Nothing)
            If oSubReportHelper.SubreportKey = iOldKey Then
              oSubReportHelper.SubreportKey = iNewKey
            End If
          End If

        Next
      Next

      ' True only means the scan finished, including when no key matched and nothing changed.
      Return True

    Catch ex As Exception
      ' Any exception stops the scan and yields False, so keys changed before the failure stay
      ' changed.
      Return False
    End Try

  End Function

#End Region

#Region " Report Writer "

  ''' <summary>
  ''' Returns a new DataSet holding one table, with a column per view field found in strSQL, filled
  ''' from the matching tables of DirectDataset and sorted by the ORDER BY fields.
  ''' </summary>
  Friend Function SetReportDataset(ByVal DirectDataset As DataSet, ByVal strSQL As String) As DataSet

    Dim dsReport As New DataSet("ReportDataset")
    Dim dtReport As DataTable

    Dim sViewFields() As String
    Dim sFieldParts() As String
    Dim dictFields As Dictionary(Of String, String)
    Dim dictFieldSort As Dictionary(Of String, Boolean)
    Dim i As Integer

    Dim sTable As String
    Dim lTables As New List(Of String)

    Try
      ' Setup Datatable structure
      dtReport = New DataTable("ReportDatatable")
      dsReport.Tables.Add(dtReport)

      ' Parse select statement for viewfields
      sViewFields = strSQL.Split(New String() {",", " AS ", " ", Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

      dictFields = New Dictionary(Of String, String)

      ' Splitting on commas, " AS ", spaces and line breaks leaves single tokens, so
      ' "vprCheckCalculationWages.GrossPay AS vprCheckCalculationWages_GrossPay" gives two tokens,
      ' and only the second, which holds an underscore, is treated as a view field.
      For Each sViewField As String In sViewFields
        If sViewField.Contains("_") Then
          ' See if field has already been added
          If dtReport.Columns.IndexOf(sViewField) < 0 Then
            ' The part before the first underscore names the source view and the part after it
            ' names the source column.
            Dim sFieldParts2() As String = sViewField.Split("_"c)
            GetReportField(DirectDataset, sViewField, sFieldParts2, dictFields, lTables, dtReport)
          End If
        End If
      Next

      ' ORDER BY clause
      dictFieldSort = New Dictionary(Of String, Boolean)
      ' This Contains test matches case exactly, so a lower-case "order by" adds no sort.
      If strSQL.Contains("ORDER BY ") Then
        Dim sOrderParts() As String = strSQL.Split(New String() {"ORDER BY "}, StringSplitOptions.RemoveEmptyEntries)
        ' Dots become underscores so ORDER BY tokens take the same form as view fields;
        ' "vprCheckCalculationWages.GrossPay DESC, X" becomes the tokens
        ' "vprCheckCalculationWages_GrossPay", "DESC" and "X".
        Dim sOrders() As String = sOrderParts(1).Trim().Replace(".", "_").Split(New String() {",", " "}, StringSplitOptions.RemoveEmptyEntries)
        Dim sOrderField As String
        Dim bAscending As Boolean

        For i = 0 To sOrders.GetUpperBound(0)
          If sOrders(i).Contains("_") Then
            sFieldParts = sOrders(i).Trim().Split("_"c)
            ' Sort fields missing from the select list are still added as report columns, because
            ' GetReportField creates the column for any key it has not seen.
            sOrderField = GetReportField(DirectDataset, sOrders(i).Trim(), sFieldParts, dictFields, lTables, dtReport)
            If sOrderField <> "" Then
              ' True when the token after this field starts with DESC, in any case; that value
              ' later adds " desc" to the field in the sort expression.
              bAscending = (i < sOrders.GetUpperBound(0) AndAlso sOrders(i + 1).StartsWith("DESC", StringComparison.CurrentCultureIgnoreCase))
              ' When a field is listed twice, the first direction is kept.
              If Not dictFieldSort.ContainsKey(sOrderField) Then
                dictFieldSort.Add(sOrderField, bAscending)
              End If
            End If
          End If
        Next
      End If

      Dim dv As DataView
      Dim sb As StringBuilder
      Dim drNewReport As DataRow

      ' Load Data into Report
      For Each sTable1 As String In lTables
        ' The Check table is not copied row by row; its values are spread over every report row in
        ' the block below.
        If sTable1 <> SU.Tables.Check.ToString() Then
          dv = New DataView(DirectDataset.Tables(sTable1))
          sb = New StringBuilder
          ' Only sort fields that belong to this table and exist as its columns go into the sort,
          ' written with the column name alone, for example "GrossPay desc".
          For Each osf As KeyValuePair(Of String, Boolean) In dictFieldSort
            If osf.Key.StartsWith(sTable1 & ".") Then
              sTable = osf.Key.Substring(sTable1.Length + 1)

              If DirectDataset.Tables(sTable1).Columns.Contains(sTable) Then
                StringBuilderAppend(sb, "", ",", sTable)
                If osf.Value Then
                  sb.Append(" desc")
                End If
              End If

            End If
          Next
          dv.Sort = sb.ToString
          ' Each source table adds its own rows one after another, with no join, so a row fills
          ' only the columns mapped to its table and leaves the rest DBNull.
          For Each drValues As DataRowView In dv
            drNewReport = dtReport.NewRow

            ' Field keys have the form "table.column"; the part after the table name is looked for
            ' among the source columns, and if it is absent the value is fetched through
            ' SetReportField.
            For Each sfield As KeyValuePair(Of String, String) In dictFields
              If sfield.Key.StartsWith(sTable1 & ".") Then
                sTable = sfield.Key.Substring(sTable1.Length + 1)
                If DirectDataset.Tables(sTable1).Columns.Contains(sTable) Then
                  ' The field selected exists
                  drNewReport(sfield.Value) = drValues(sTable)
                Else
                  ' Branch of data from value field to new report field
                  SetReportField(drValues.Row, drNewReport, sfield.Value, sTable)
                End If
              End If
            Next

            dtReport.Rows.Add(drNewReport)

          Next

        End If
      Next

      ' The CheckCalculation table is a special situation.  Cannot be joined in the select 
      ' becasue its join condition is not an AND condition. So the data from MOST of the fields
      ' are the last record in the table.  The only exception is from the array table.
      If lTables.Contains(SU.Tables.Check.ToString()) AndAlso _
         DirectDataset.Tables(SU.Tables.Check.ToString()).Rows.Count > 0 Then
        ' Only the first Check row is read, and its values are copied into every report row.
        Dim drValues As DataRow = DirectDataset.Tables(SU.Tables.Check.ToString()).Rows(0)

        ' With no rows from other tables, one blank row is added so the Check values still reach
        ' the report.
        If dtReport.Rows.Count = 0 Then
          Dim newRow As DataRow = dtReport.NewRow
          dtReport.Rows.Add(newRow)
        End If

        For Each drNewReport In dtReport.Rows
          For Each sfield As KeyValuePair(Of String, String) In dictFields
            If sfield.Key.StartsWith(SU.Tables.Check.ToString() & ".") Then
              sTable = sfield.Key.Substring(SU.Tables.Check.ToString().Length + 1)
              If drValues.Table.Columns.Contains(sTable) Then
                ' The field selected exists
                drNewReport(sfield.Value) = drValues(sTable)
              Else
                ' Branch of data from value field to new report field
                SetReportField(drValues, drNewReport, sfield.Value, sTable)
              End If
            End If
          Next
        Next

      End If

    Catch ex As Exception
      ' Any exception is logged and the dataset is returned as far as it was built, so the caller
      ' may get a table with columns but few or no rows.
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

    Return dsReport

  End Function


  ''' <summary>
  ''' Turns one view field into the key "table.column", registering the report column and the source
  ''' table on first sight, and returns that key so the caller can use it for sorting.
  ''' </summary>
  Private Function GetReportField(ByVal DirectDataset As DataSet, ByVal ViewField As String, ByVal FieldParts() As String, ByRef Fields As Dictionary(Of String, String), ByRef Tables As List(Of String), ByRef dt As DataTable) As String
    ' Based on the table, ask for specific field.  This field is placed into the datafield.
    Dim sFieldTable As String = ""

    Try
      ' Only four view prefixes are known; any other leaves the table name empty, giving a key
      ' such as ".Amount" that no source table will fill.
      Select Case FieldParts(0)
        Case "vprCheckCalculationEmployee"
          sFieldTable = SU.Tables.Check.ToString()
        Case "vprCheckCalculationWages"
          sFieldTable = SU.Tables.CheckWage.ToString()
        Case "vprCheckCalculationDeductions"
          sFieldTable = SU.Tables.CheckDeduction.ToString()
        Case "vprCheckCalculationTaxes"
          sFieldTable = SU.Tables.CheckTax.ToString()

      End Select

      ' Key example: "vprCheckCalculationTaxes_Amount" gives the CheckTax table name followed by
      ' ".Amount"; a key seen before adds nothing and just returns the same key.
      If Fields.ContainsKey(sFieldTable & "." & FieldParts(1)) = False Then
        ' The table is registered even when it lacks the column, so its rows are still copied and
        ' the missing field can be supplied by SetReportField.
        If sFieldTable <> "" AndAlso DirectDataset.Tables.Contains(sFieldTable) AndAlso Tables.Contains(sFieldTable) = False Then
          Tables.Add(sFieldTable)
        End If

        If sFieldTable <> "" AndAlso DirectDataset.Tables.Contains(sFieldTable) AndAlso DirectDataset.Tables(sFieldTable).Columns.IndexOf(FieldParts(1)) >= 0 Then
          If Tables.Contains(sFieldTable) = False Then
            Tables.Add(sFieldTable)
          End If
          ' When the source column exists, the report column takes its data type; otherwise it is
          ' added with the default String type.
          dt.Columns.Add(ViewField, DirectDataset.Tables(sFieldTable).Columns.Item(FieldParts(1)).DataType)
        Else
          dt.Columns.Add(ViewField)
        End If

        Fields.Add(sFieldTable & "." & FieldParts(1), ViewField)
      End If

      ' Returned whether or not the key was new.
      Return sFieldTable & "." & FieldParts(1)


    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

    ' Reached only after an exception, and the empty result makes the ORDER BY loop skip the
    ' field.
    Return ""

  End Function


  ''' <summary>
  ''' Supplies a report field that is not a column of the source row by looking it up through a
  ''' stored procedure, chosen by field name; other names leave the report field DBNull.
  ''' </summary>
  Private Sub SetReportField(ByVal drValues As DataRow, ByVal drNew As DataRow, ByVal NewFieldName As String, ByVal FieldName As String)

    Try
      ' With Option Compare Text these names match whatever their case.
      Select Case FieldName
        Case "RateDescription"
          ' Finds the rate by the row's rate key and copies the rate description.
          SetReportField(drValues, drNew, NewFieldName, SU.Procedures.Select.Rate.ToString(), SU.Fields.Rate_RateKey, SU.Fields.Rate_RateDescription)
        Case "TaxTable"
          SetReportField(drValues, drNew, NewFieldName, SU.Procedures.Select.TaxReferenceLookup.ToString(), SU.Fields.QuarterlyTaxReport_QuarterlyTaxReportKey, SU.Fields.OfficialFederalQuarterlyTaxReport_OfficialFederalQuarterlyTaxReportKey)
        Case "AdditionalTaxRateType"
          SetReportField(drValues, drNew, NewFieldName, SU.Procedures.Select.TaxReferenceLookup.ToString(), SU.Fields.CompanyAdditionalGovernmentTaxRate_CompanyAdditionalGovernmentTaxRateKey, SU.Fields.GovernmentAdditionalTaxRateType_GovernmentAdditionalTaxRateTypeKey)

      End Select


    Catch ex As Exception

    End Try

  End Sub

  Private Sub SetReportField(ByVal drValues As DataRow, ByVal drNew As DataRow, ByVal NewFieldName As String, ByVal ProcName As String, ByVal KeyField As SU.Fields, ByVal ReferenceField As SU.Fields)

    Try
      ' A missing key column or a null key leaves the report field DBNull without calling the
      ' database.
      If drValues.Table.Columns.Contains(KeyField.ToString()) AndAlso drValues(KeyField.ToString()) IsNot DBNull.Value Then
        ' Runs once per report row for each such field, with no caching here, so a large report
        ' makes as many lookup calls.
        Dim drLookup As DataRow = GetDataRow(ProcName, "@Key", drValues(KeyField.ToString()))
        If drLookup IsNot Nothing Then
          ' A lookup that finds no row, or any error, including a missing ReferenceField column,
          ' leaves the field unset, since the Catch ignores it.
          drNew(NewFieldName) = drLookup(ReferenceField.ToString())
        End If
      End If

    Catch ex As Exception

    End Try

  End Sub
  ''' <summary>
  ''' Saves the category rows in the dataset, then inserts, deletes or updates the
  ''' category-to-report links, all inside one transaction, and returns the outcome.
  ''' </summary>
  Private Function RwCategoriesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

    Dim SqlConnection1 As New SqlConnection(ConnectionString)
    Dim InsertCommand As New SqlCommand
    Dim UpdateCommand As New SqlCommand
    Dim DeleteCommand As New SqlCommand
    Dim transaction As SqlTransaction = Nothing
    Dim e As SqlParameter()
    Dim ur As New NortaNix.UpdateResults(0, "")

    Try

      ' Every command below is bound to this one open connection and its transaction, so the
      ' category writes and the link writes commit or roll back together.
      SqlConnection1.Open()

      ' Start a local transaction
      transaction = SqlConnection1.BeginTransaction()

      ' Setup Insert Command
      With InsertCommand
        .Connection = SqlConnection1
        .Transaction = transaction
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Insert.ReportCategories.ToString()

        ' Each parameter's source column ties it to a DataRow column, so the update routine can
        ' fill values row by row; @CurrentUserKey has no source column and always sends the
        ' current user.
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportCategories_CategoryName.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_CategoryName.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportCategories_CategoryActive.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_CategoryActive.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportCategories_EmployeePayrollInformationKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_EmployeePayrollInformationKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

      End With

      ' Setup Update Command
      With UpdateCommand
        .Connection = SqlConnection1
        .Transaction = transaction
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Update.ReportCategories.ToString()

        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportCategories_ReportCategoryKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_ReportCategoryKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportCategories_CategoryName.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_CategoryName.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportCategories_CategoryActive.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_CategoryActive.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportCategories_EmployeePayrollInformationKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_EmployeePayrollInformationKey.ToString(), DataRowVersion.Current, Nothing))
        ' These @Original_ values come from DataRowVersion.Original, the values read before
        ' editing, not the edited ones.
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ReportCategoryReports_LegacyReportCategoryReportKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategoryReports_LegacyReportCategoryReportKey.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ReportCategories_DateCreated.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_DateCreated.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

      End With

      ' Setup Delete Command
      With DeleteCommand
        .Connection = SqlConnection1
        .Transaction = transaction
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Delete.ReportCategories.ToString()

        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportCategories_ReportCategoryKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_ReportCategoryKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ReportCategoryReports_LegacyReportCategoryReportKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategoryReports_LegacyReportCategoryReportKey.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ReportCategories_DateCreated.ToString(), SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportCategories_DateCreated.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

      End With

      ' Update the dataset
      UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)

      ' Update Report Categories
      If ds.Tables(0).Rows.Count > 0 Then
        ' The category key comes from the saved dataset after the dataset update, and only new
        ' links use it.
        Dim report_category_key As Integer = IntegerValue(ds, SU.Fields.ReportCategories_ReportCategoryKey.ToString())

        ' Only rows that are modified and either selected or already linked are visited; a row
        ' neither selected nor linked needs no write.
        Dim dv As DataView = New DataView(ds.Tables(SU.Tables.ReportCategories.ToString()), SU.Fields.ReportCategoryReports_Selected.ToString() & "=1 Or Not " & SU.Fields.ReportCategoryReports_ReportCategoryReportKey.ToString() & " Is Null", "", DataViewRowState.ModifiedCurrent)
        For Each drCategoryReports As DataRowView In dv
          ' Selected with no link key means a new link, not selected with a key means a removed
          ' link, and selected with a key means an existing link to update; a null Selected here
          ' raises a cast error that rolls back the whole save.
          If CType(drCategoryReports(SU.Fields.ReportCategoryReports_Selected.ToString()), Boolean) AndAlso _
             drCategoryReports(SU.Fields.ReportCategoryReports_ReportCategoryReportKey.ToString()) Is DBNull.Value Then
            e = New SqlParameter() {New SqlParameter("@" & SU.Fields.ReportCategories_ReportCategoryKey.ToString(), report_category_key), _
                                    New SqlParameter("@" & SU.Fields.SystemReports_ReportAlias.ToString(), drCategoryReports(SU.Fields.SystemReports_ReportAlias.ToString())), _
                                    New SqlParameter("@" & SU.Fields.ReportCategoryReports_LegacyReportCategoryKey.ToString(), drCategoryReports(SU.Fields.ReportCategoryReports_LegacyReportCategoryKey.ToString())), _
                                    New SqlParameter("@" & SU.Fields.ReportCategoryReports_ReportOrder.ToString(), drCategoryReports(SU.Fields.ReportCategoryReports_ReportOrder.ToString())), _
                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                                    New SqlParameter("@CategoryReport", 1)}

            ' The dataset returned by the insert is not used.
            JalnoRen.Data.SqlHelper.ExecuteDataset(transaction, CommandType.StoredProcedure, SU.Procedures.Insert.ReportCategoryReports.ToString(), e)

          ElseIf Not CType(drCategoryReports(SU.Fields.ReportCategoryReports_Selected.ToString()), Boolean) AndAlso _
                 drCategoryReports(SU.Fields.ReportCategoryReports_ReportCategoryReportKey.ToString()) IsNot DBNull.Value Then

            e = New SqlParameter() {New SqlParameter("@" & SU.Fields.ReportCategoryReports_ReportCategoryReportKey.ToString(), drCategoryReports(SU.Fields.ReportCategoryReports_ReportCategoryReportKey.ToString())), _
                                    New SqlParameter("@Original_" & SU.Fields.ReportCategoryReports_LegacyReportCategoryReportKey.ToString(), drCategoryReports(SU.Fields.ReportCategoryReports_LegacyReportCategoryReportKey.ToString())), _
                                    New SqlParameter("@Original_" & SU.Fields.ReportCategories_DateCreated.ToString(), drCategoryReports(SU.Fields.ReportCategories_DateCreated.ToString())), _
                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

            ' The delete passes the original legacy key and creation date along with the link key.
            JalnoRen.Data.SqlHelper.ExecuteNonQuery(transaction, CommandType.StoredProcedure, SU.Procedures.Delete.ReportCategoryReports.ToString(), e)

          Else
            ' An existing link is rewritten with its current alias and order, and it uses the
            ' row's own category key rather than report_category_key.
            e = New SqlParameter() {New SqlParameter("@" & SU.Fields.ReportCategoryReports_ReportCategoryReportKey.ToString(), drCategoryReports(SU.Fields.ReportCategoryReports_ReportCategoryReportKey.ToString())), _
                                    New SqlParameter("@" & SU.Fields.ReportCategories_ReportCategoryKey.ToString(), drCategoryReports(SU.Fields.ReportCategories_ReportCategoryKey.ToString())), _
                                    New SqlParameter("@" & SU.Fields.SystemReports_ReportAlias.ToString(), drCategoryReports(SU.Fields.SystemReports_ReportAlias.ToString())), _
                                    New SqlParameter("@" & SU.Fields.ReportCategoryReports_LegacyReportCategoryKey.ToString(), drCategoryReports(SU.Fields.ReportCategoryReports_LegacyReportCategoryKey.ToString())), _
                                    New SqlParameter("@" & SU.Fields.ReportCategoryReports_ReportOrder.ToString(), drCategoryReports(SU.Fields.ReportCategoryReports_ReportOrder.ToString())), _
                                    New SqlParameter("@Original_" & SU.Fields.ReportCategoryReports_LegacyReportCategoryReportKey.ToString(), drCategoryReports(SU.Fields.ReportCategoryReports_LegacyReportCategoryReportKey.ToString())), _
                                    New SqlParameter("@Original_" & SU.Fields.ReportCategories_DateCreated.ToString(), drCategoryReports(SU.Fields.ReportCategories_DateCreated.ToString())), _
                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                                    New SqlParameter("@CategoryReport", 1)}

            JalnoRen.Data.SqlHelper.ExecuteNonQuery(transaction, CommandType.StoredProcedure, SU.Procedures.Update.ReportCategoryReports.ToString(), e)

          End If


        Next


      End If

      ' Attempt to commit the transaction
      If Not (transaction Is Nothing) Then
        ' Commit happens only after every link write has succeeded.
        transaction.Commit()
      End If

    Catch ex As Exception

      ' The returned result carries the exception message, and every write made in this call is
      ' rolled back.
      ur = SystemExceptionMessage(ex)
      If Not transaction Is Nothing Then
        transaction.Rollback()
      End If

    Finally

      ' The connection is closed and disposed whether the save succeeded or failed.
      If Not (SqlConnection1 Is Nothing) AndAlso SqlConnection1.State <> ConnectionState.Closed Then
        SqlConnection1.Close()
      End If

      SqlConnection1.Dispose()

    End Try

    ' Holds the initial (0, "") result unless an exception replaced it.
    Return ur

  End Function

#End Region

End Class
