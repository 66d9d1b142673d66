' Validates cells in editable SuGrid grids: it checks that paired dates are in order and resolves
' typed text against a lookup procedure's results. ValidateControlLookup gets a procedure name and
' parameters from LookupProcedure, queries it, and picks one row, using the stored key or the
' search screen when several match. It writes the name and key back into the grid row, then hands
' off to ValidateAdditional for per-field rules. Outcomes are reported through ValidationChange
' codes. Option Compare Text makes every string comparison here, including the Select Case matches
' on column keys, case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports EVDEREL
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports NortaNix

Partial Public Class SasBusiness

  Implements Interfaces.IBusiness, IDisposable

#Region " Validation "

  ''' <summary>
  ''' Returns False when a required date is empty or the pair is out of order, and marks the
  ''' offending cells. An exception is swallowed, so the result is whatever bln held when it was
  ''' thrown.
  ''' </summary>
  Protected Overridable Function ValidatePairedDates(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByVal Date1Key As String, ByVal Date2Key As String) As Boolean

    Dim bln As Boolean = True

    Try
      ' If either column is absent from the row there is nothing to compare, so the pair counts as
      ' valid.
      If suGridCell.Row.Cells.IndexOf(Date1Key) < 0 _
      Or suGridCell.Row.Cells.IndexOf(Date2Key) < 0 Then Return True

      ' With one or both dates empty the order cannot be checked, so each empty cell is an error
      ' only when RequiredField says that column must be filled.
      If suGridCell.Row.Cells(Date1Key).Value Is DBNull.Value _
      OrElse suGridCell.Row.Cells(Date2Key).Value Is DBNull.Value Then
        If suGridCell.Row.Cells(Date1Key).Value Is DBNull.Value And RequiredField(suGrid1, Date1Key) Then
          suGrid1.ValidationChange(suGridCell.Row.Cells(Date1Key), "Invalid Data", ValidationCodes.vcError)
          bln = False
        Else
          suGrid1.ValidationChange(suGridCell.Row.Cells(Date1Key), "", ValidationCodes.vcNone)
        End If
        If suGridCell.Row.Cells(Date2Key).Value Is DBNull.Value And RequiredField(suGrid1, Date2Key) Then
          suGrid1.ValidationChange(suGridCell.Row.Cells(Date2Key), "Invalid Data", ValidationCodes.vcError)
          bln = False
        Else
          suGrid1.ValidationChange(suGridCell.Row.Cells(Date2Key), "", ValidationCodes.vcNone)
        End If
      Else
        ' A DateCompare result of 1 is treated as the pair being out of order, and both cells are
        ' flagged because either one may be the wrong one.
        If EVDEREL.EVDERELDates.DateCompare(suGridCell.Row.Cells(Date1Key).Value, suGridCell.Row.Cells(Date2Key).Value) = 1 Then
          suGrid1.ValidationChange(suGridCell.Row.Cells(Date1Key), "Invalid Data", ValidationCodes.vcError)
          suGrid1.ValidationChange(suGridCell.Row.Cells(Date2Key), "Invalid Data", ValidationCodes.vcError)
          bln = False
        End If
      End If
      ' Clearing both cells on success also removes error marks left by an earlier failing edit of
      ' either date.
      If bln Then
        suGrid1.ValidationChange(suGridCell.Row.Cells(Date1Key), "", ValidationCodes.vcNone)
        suGrid1.ValidationChange(suGridCell.Row.Cells(Date2Key), "", ValidationCodes.vcNone)
      End If
    Catch Ex As Exception

    End Try

    Return bln

  End Function

  Friend Overridable Function ValidateControlLookup(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByVal bolOptional As Boolean) As Boolean

    Dim sp() As SqlParameter = Nothing

    Try

      Dim strUI As String = suGridCell.Text.Trim

      ' LookupProcedure fills sp and returns the procedure to run; an empty name means the column
      ' has no lookup, so only the duplicate and decimal rules apply.
      Dim strINTO As String = LookupProcedure(suGrid1, suGridCell, sp, Nothing)

      If strINTO = "" Then
        ' Only the grid's designated non-duplicable column is checked; any row returned by
        ' SearchGrid for the same text makes this entry an info-level duplicate and fails
        ' validation.
        If suGridCell.Column.Key = suGrid1.NonDuplicableFieldName.ToString Then
          Dim ugr As UltraGridRow = suGrid1.SearchGrid(suGridCell.Column.Index, suGridCell.Row.Index, strUI)
          If Not ugr Is Nothing Then
            suGrid1.ValidationChange(suGridCell, "Duplicate Entry", ValidationCodes.vcInfo)
            Return False
          End If
        End If
        ' With AssumeDecimal, digits typed without a point are read as hundredths, e.g. "1250"
        ' becomes 12.50 and is formatted "12.50", while "12.5" is left alone. Non-numeric text
        ' makes CDec throw, which the Catch below reports on the cell.
        If suGridCell.Column.DataType.Name = "Decimal" And suGrid1.AssumeDecimal Then
          If strUI <> "" AndAlso strUI.IndexOf(".") < 0 Then
            strUI = (CDec(strUI) / 100).ToString("N2")
            suGridCell.Value = strUI
          End If
        End If
        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.vcNone)
        Return True
      End If

      Dim ds As DataSet = Nothing
      ' Blank text skips the query, so ds and dr stay Nothing and the outcome is decided by
      ' bolOptional or by the ID-column rule.
      If strUI <> "" Then ds = GetDataSet(strINTO, sp)

      Dim dr As DataRow = Nothing
      Dim ff() As SU.Fields = Nothing

      Dim fd As SU.Fields, fk As SU.Fields, fn As SU.Fields
      ' As used below, fd names the grid cell that holds the key, fk the result column matched
      ' against it, fn the result column copied into the edited cell, and ff is passed on to
      ' ValidationChange.
      GridValidationFields(suGrid1, suGridCell, fd, fk, fn, ff)

      If Not ds Is Nothing Then
        ' Several matches are first narrowed by the key already stored in the fd cell, found by
        ' sorting the results on fk. The search screen opens only when that finds nothing, and any
        ' answer other than ssSelect leaves no row.
        If ds.Tables(0).Rows.Count > 1 Then
          Dim blnSearchScreen As Boolean = True
          ' A zero enum value means that field is not configured for this column.
          If fd <> 0 And fk <> 0 Then
            If Not suGridCell.Row.Cells(fd.ToString()).Value Is DBNull.Value Then
              Dim dv3 As DataView = ds.Tables(0).DefaultView
              dv3.Sort = fk.ToString
              Dim idx As Integer = dv3.Find(suGridCell.Row.Cells(fd.ToString()).Value)
              If idx >= 0 Then
                blnSearchScreen = False
                dr = dv3.Item(idx).Row
              End If
            End If
          End If
          If blnSearchScreen Then
            Dim rslt As SearchSelection = SearchScreen(suGrid1, suGridCell, ds.Tables(0).DefaultView, dr, strINTO, sp, Nothing, Nothing, False, False)
            If rslt <> SearchSelection.ssSelect Then dr = Nothing
          End If
        ElseIf ds.Tables(0).Rows.Count = 1 Then
          dr = ds.Tables(0).Rows(0)
        End If
      End If

      ' For the ID column the sense is inverted: text that matches no existing record is accepted,
      ' while a match is rejected as Invalid Data.
      If suGridCell.Column.Key = suGrid1.IDColumnKeyFieldName.ToString Then
        If dr Is Nothing Then
          suGrid1.ValidationChange(suGridCell, "", ValidationCodes.vcNone)
          suGrid1.Tag = ValidationCodes.vcNone
          Return True
        Else
          suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.vcError)
          Return False
        End If
      Else
        If dr Is Nothing Then
          ' The stored key is cleared so it cannot stay paired with text that no longer resolves.
          If fd <> CType(0, [SU].Fields) Then suGridCell.Row.Cells(fd.ToString()).Value = DBNull.Value
          If bolOptional And strUI = "" Then
            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.vcNone)
            Return True
          Else
            suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.vcError)
            Return False
          End If
        Else
          ' Name and key are copied back only when the result actually carries those columns.
          If dr.Table.Columns.IndexOf(fn.ToString) >= 0 Then
            suGridCell.Value = dr(fn.ToString)
          End If
          If dr.Table.Columns.IndexOf(fk.ToString) >= 0 Then
            suGridCell.Row.Cells(fd.ToString()).Value = dr(fk.ToString)
          End If
          suGrid1.ValidationChange(suGridCell, dr, ff, ValidationCodes.vcNone)
          ' Committing the row before ValidateAdditional runs lets its rules read the updated
          ' values.
          suGridCell.Row.Update()
          Return ValidateAdditional(suGrid1, suGridCell, dr)
        End If
      End If

    Catch ex As Exception
      ' Any failure is logged and shown on the cell as an error with the exception message.
      LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
      suGrid1.ValidationChange(suGridCell, ex.Message, ValidationCodes.vcError)
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Runs the lookup without changing any cell state. It queries when the cell has text or when e
  ''' is supplied, and returns Nothing if the column has no lookup.
  ''' </summary>
  Friend Function ValidateControlLookupOnly(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByVal e As ErrorEventArgs) As DataRow

    Dim sp() As SqlParameter = Nothing

    Dim dr As DataRow = Nothing
    Dim strINTO As String = LookupProcedure(suGrid1, suGridCell, sp, e)
    If strINTO <> "" AndAlso (suGridCell.Text.Trim <> "" Or Not e Is Nothing) Then
      dr = GetDataRow(strINTO, sp)
    End If

    Return dr

  End Function

  ''' <summary>
  ''' Refreshes dr first, then checks duplicates, then applies column-specific rules. On an
  ''' exception the function ends without a Return, so it yields False.
  ''' </summary>
  Friend Overridable Function ValidateAdditional(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByRef dr As DataRow) As Boolean

    Try
      dr = ValidateAdditionalRow(suGrid1, suGridCell, dr)

      If suGridCell.Column.Key = suGrid1.NonDuplicableFieldName.ToString Then
        Dim ugr As UltraGridRow = suGrid1.SearchGrid(suGridCell.Column.Index, suGridCell.Row.Index, suGridCell.Text)
        If Not ugr Is Nothing Then
          suGrid1.ValidationChange(suGridCell, "Duplicate ID", ValidationCodes.vcInfo)
          Return False
        End If
      End If
      Select Case suGridCell.Column.Key
        ' An employee column fails when the result has an Employee flag that is false. A row
        ' without that column passes.
        Case SU.Fields.EmployeeID.ToString, SU.Fields.EmployeeName.ToString
          If dr.Table.Columns.IndexOf(SU.Fields.Employee.ToString) >= 0 AndAlso EVDEREL.EVDERELMisc.BooleanValue(dr, SU.Fields.Employee.ToString) = False Then
            suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.vcError)
            Return False
          Else
            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.vcNone)
            Return True
          End If
        ' The customer number is stashed in the row's "Combine" column for the row-level check
        ' below; execution then falls through to Return True.
        Case SU.Fields.ToCustomerName.ToString, SU.Fields.ToCustomerNumber.ToString
          If suGrid1.DataTableName = SU.Tables.OrderEntry_Detail Then
            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.CustomerNumber.ToString & "Combine") = dr(SU.Fields.CustomerNumber.ToString)
          End If
        Case SU.Fields.ItemNumber.ToString, SU.Fields.ItemDescription.ToString
          ' Only on the OrderEntry form, and only for the listed detail tables, is the item's unit
          ' of measure and class copied into the row.
          If suGrid1.ParentForm.Name = SU.Forms.OrderEntry.ToString Then
            Select Case suGrid1.DataTableName
              Case SU.Tables.Estimate_Detail, SU.Tables.Invoice_Detail, SU.Tables.Invoice_Misc, SU.Tables.Invoice_Return, SU.Tables.Quote_Detail, SU.Tables.PurchaseOrder_Detail, SU.Tables.Receiving_Detail, SU.Tables.SalesOrder_Detail
                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.UnitOfMeasure.ToString) = EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.UnitOfMeasure.ToString)
                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ItemClass.ToString) = EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.ItemClass.ToString)
            End Select
          End If
          Return True
        ' Mirrors the "To" case, storing the customer number in the "With" column.
        Case SU.Fields.FromCustomerName.ToString, SU.Fields.FromCustomerNumber.ToString
          If suGrid1.DataTableName = SU.Tables.OrderEntry_Detail Then
            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.CustomerNumber.ToString & "With") = dr(SU.Fields.CustomerNumber.ToString)
          End If
      End Select

      Return True

    Catch ex As Exception
      LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

  End Function

  ''' <summary>
  ''' Default cell-level hook accepts everything; subclasses override it.
  ''' </summary>
  Friend Overridable Function ValidateAdditional(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell) As Boolean
    Return True
  End Function

  ''' <summary>
  ''' The row-level rule applies only to order-entry detail rows. Any other table, or an exception,
  ''' passes.
  ''' </summary>
  Friend Overridable Function ValidateAdditional(ByVal suGrid1 As SuGrid, ByVal suGridRow As UltraGridRow) As Boolean

    Try
      If suGrid1.DataView Is Nothing Then Return True
      Select Case suGrid1.DataView.Table.TableName
        Case SU.Procedures.Select.OrderEntry_Detail.ToString
          Select Case suGrid1.DataTableName
            Case SU.Tables.OrderEntry_Detail
              ' The row is rejected when the Combine value converts to True and the With value
              ' does not. The error is placed on the ToCustomerNumber cell.
              If EVDEREL.EVDERELMisc.ToBoolean(suGridRow.Cells(SU.Fields.CustomerNumber.ToString & "Combine").Value) And Not EVDEREL.EVDERELMisc.ToBoolean(suGridRow.Cells(SU.Fields.CustomerNumber.ToString & "With").Value) Then
                suGrid1.ValidationChange(suGridRow.Cells(SU.Fields.ToCustomerNumber.ToString), "Cannot combine an employee with a non-employee.", ValidationCodes.vcError)
                Return False
              End If
          End Select
      End Select

      Return True
    Catch ex As Exception
      LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
    Return True
  End Function

  ''' <summary>
  ''' Re-queries the lookup when no row was supplied or when the row came from a ComboSearch table,
  ''' so later rules read the lookup procedure's own row. On failure the incoming row is returned
  ''' unchanged.
  ''' </summary>
  Protected Overridable Function ValidateAdditionalRow(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByVal dr As DataRow) As DataRow

    Try
      If dr Is Nothing OrElse dr.Table.TableName.EndsWith("ComboSearch") Then
        Dim sp() As SqlParameter = Nothing
        Dim strInto As String = LookupProcedure(suGrid1, suGridCell, sp, Nothing)

        If strInto <> "" Then dr = GetDataRow(strInto, sp)

      End If
    Catch ex As Exception
      LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

    Return dr

  End Function

  ''' <summary>
  ''' Default returns False; subclasses may override it.
  ''' </summary>
  Protected Overridable Function ValidateDuplicateColumn(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell) As Boolean

    Return False

  End Function
#End Region


End Class
