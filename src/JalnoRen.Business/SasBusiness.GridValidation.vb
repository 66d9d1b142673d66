' Validates SuGrid contents for the business layer through two ValidateControl overloads. The
' first chooses checks by the bound table's name, walks that grid's rows, flags bad cells through
' ValidationChange and returns whether the grid passed; unrecognised tables pass untouched. The
' second handles one cell's grid data error: it resolves the drop-down's value member, and either
' accepts a looked-up value or restores the cell's original value. Option Compare Text makes the
' Select Case string matches below case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports JalnoRen.SasData
Imports System.Runtime.InteropServices
Imports NortaNix
Imports System.IO
Imports System.Management
Imports EVDEREL.EVDERELMisc
Imports System.Reflection
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars


Partial Public Class SasBusiness

  ''' <summary>
  ''' bReturn starts False, so an exception before it is assigned makes the grid fail.
  ''' </summary>
  Protected Overridable Function ValidateControl(ByVal suGrid1 As SuGrid) As Boolean
    Dim bReturn As Boolean
    Try

      Dim g As SuGrid = suGrid1

      ' A grid with no bound view has nothing to check and passes.
      If g.DataView Is Nothing Then
        Return True
      End If

      Select Case g.DataView.Table.TableName
        Case NameOf(SU.Procedures.[Select])
          Dim dv As DataView, bValid As Boolean, bDumbo As Boolean
          Dim row As UltraGridRow, fdr() As DataRowView
          dv = g.DataView
          ' Sorting by ID makes FindRows search the ID column, which the duplicate check relies
          ' on.
          dv.Sort = SU.Fields.ID.ToString()
          bValid = True
          ' bDumbo stays True until some row has both ID and Quantity, so a grid with no complete
          ' row fails at the end.
          bDumbo = True
          If Not g.ActiveRow Is Nothing Then
            With g.ActiveRow
              ' Commits pending edits, then drops an active row left blank in both fields so an
              ' untouched new row is not flagged.
              .Update()
              If .Cells.Item(SU.Fields.ID.ToString()).Value Is System.DBNull.Value And .Cells.Item(SU.Fields.Quantity.ToString()).Value Is System.DBNull.Value Then
                .Delete(False)
              End If
            End With
          End If
          For Each row In g.Rows
            Dim bTest As Boolean = True
            If row.Cells.Item(SU.Fields.ID.ToString()).Value Is System.DBNull.Value Then
              g.ValidationChange(row.Cells.Item(SU.Fields.ID.ToString()), "Invalid Data", ValidationCodes.InvalidData)
              bTest = False
            Else
              If row.Cells.Item(SU.Fields.Quantity.ToString()).Value Is System.DBNull.Value Then
                g.ValidationChange(row.Cells.Item(SU.Fields.Quantity.ToString()), "Invalid Data", ValidationCodes.InvalidData)
                bTest = False
              Else
                bDumbo = False
                fdr = dv.FindRows(row.Cells.Item(SU.Fields.ID.ToString).Value)
                ' An upper bound above zero means two or more rows share this ID; ID 5 on two rows
                ' gives two matches, upper bound 1.
                If fdr.GetUpperBound(0) > 0 Then
                  g.ValidationChange(row.Cells.Item(SU.Fields.ID.ToString()), "Duplicate ID", ValidationCodes.InvalidData)
                  bTest = False
                End If
              End If
            End If
            bValid = bValid And bTest
            ' Extra checks run only for rows that passed the basic ones.
            If bTest = True Then bValid = bValid And ValidateAdditional(suGrid1, row)
          Next
          If bValid = True Then
            ' With the view sorted by Quantity, FindRows looks up each row's ID among Quantity
            ' values; row A with ID 7 is flagged if any row has Quantity 7.
            dv.Sort = SU.Fields.Quantity.ToString()

            For Each row In g.Rows
              fdr = dv.FindRows(row.Cells.Item(SU.Fields.ID.ToString()).Value)
              If fdr.GetUpperBound(0) >= 0 Then
                g.ValidationChange(row.Cells.Item(SU.Fields.ID.ToString()), "ID Exists in 'With ID' Column", ValidationCodes.InvalidData)
                bReturn = False
                bValid = False
              End If
            Next
          End If

          dv.Sort = ""
          g.ColumnSort(2)
          bReturn = bValid And Not bDumbo

        Case SU.Tables.SystemExceptions.ToString
          Dim bValid As Boolean = True
          For Each row As UltraGridRow In g.Rows
            ' A row fails only when Release, AssignedTo and Finalization are all false and the row
            ' has no AddRights cell or AddRights is true.
            If Not ToBoolean(row.Cells.Item(SU.Fields.Release.ToString).Value) Then
              If Not ToBoolean(row.Cells.Item(SU.Fields.AssignedTo.ToString).Value) Then
                If Not ToBoolean(row.Cells.Item(SU.Fields.Finalization.ToString).Value) Then
                  If row.Cells.IndexOf("AddRights") < 0 OrElse ToBoolean(row.Cells("AddRights").Value) = True Then
                    g.ValidationChange(row.Cells.Item(SU.Fields.Release.ToString), "Invalid Data", ValidationCodes.InvalidData)
                    g.ValidationChange(row.Cells.Item(SU.Fields.AssignedTo.ToString), "Invalid Data", ValidationCodes.InvalidData)
                    g.ValidationChange(row.Cells.Item(SU.Fields.Finalization.ToString), "Invalid Data", ValidationCodes.InvalidData)
                    bValid = False
                    Continue For
                  End If
                End If
              End If
            End If
            ' Passing rows get all three cells reset to CellOK, clearing marks left by an earlier
            ' run.
            g.ValidationChange(row.Cells.Item(SU.Fields.Release.ToString), "", ValidationCodes.CellOK)
            g.ValidationChange(row.Cells.Item(SU.Fields.AssignedTo.ToString), "", ValidationCodes.CellOK)
            g.ValidationChange(row.Cells.Item(SU.Fields.Finalization.ToString), "", ValidationCodes.CellOK)
          Next
          bReturn = bValid

        Case Else
          bReturn = True
      End Select
    Catch ex As Exception
      LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
    End Try

    Return bReturn
  End Function

  Protected Overridable Function ValidateControl(ByVal suGrid1 As SuGrid, ByVal e As UltraWinGrid.ErrorEventArgs) As Boolean
    ' Without error info or a cell there is nothing to validate, so False is returned.
    If e.DataErrorInfo Is Nothing OrElse e.DataErrorInfo.Cell Is Nothing Then
      Return False
    End If

    Dim InvalidValue As String = e.DataErrorInfo.InvalidValue.ToString()
    Dim cell As UltraGridCell = e.DataErrorInfo.Cell
    Try
      Dim strValueMember As String = cell.Column.Key
      Dim bBlankable As Boolean
      ' A drop-down's Required setting and value member take precedence; other cells fall back to
      ' OptionalField with the column key.
      If Not cell.ValueListResolved Is Nothing AndAlso TypeOf cell.ValueListResolved Is suGridDropDown Then
        With CType(cell.ValueListResolved, suGridDropDown)
          bBlankable = Not .Required
          strValueMember = .ValueMemberResolved
        End With
      Else
        bBlankable = OptionalField(suGrid1, cell.Column.Key)
      End If
      Select Case strValueMember
        Case SU.Fields.Site.ToString
          ' Only drop-down styles are handled; other cells go straight to the restore below.
          If cell.StyleResolved = UltraWinGrid.ColumnStyle.DropDown Or cell.StyleResolved = UltraWinGrid.ColumnStyle.DropDownValidate Then
            ' A blank value in a blankable cell leaves the Select and still reaches the restore; a
            ' required blank is marked invalid.
            If InvalidValue = "" Then
              If bBlankable Then
                Exit Select
              End If
              suGrid1.ValidationChange(cell, "", ValidationCodes.InvalidData)
              ValidateControl = False
              Exit Function
            Else
              ' A found lookup row is applied by SearchScreen, and the error counts as resolved
              ' only when the cell's Tag then reads CellOK.
              Dim rString As DataRow = ValidateControlLookupOnly(suGrid1, cell, e)
              If rString IsNot Nothing Then
                SearchScreen(suGrid1, cell, rString)
                If CByte(cell.Tag) = ValidationCodes.CellOK Then
                  Return True
                End If
              End If
            End If
          End If

      End Select
      ' Any path reaching here returns False after reverting the cell; failures during the revert
      ' are ignored.
      Try
        e.DataErrorInfo.Cell.Value = e.DataErrorInfo.Cell.OriginalValue
        suGrid1.ValidationChange(e.DataErrorInfo.Cell, ValidationCodes.Undo)
      Catch ex As Exception
      End Try

    Catch ex As Exception
      ' The exception message is shown on the cell itself.
      LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
      suGrid1.ValidationChange(cell, ex.Message, ValidationCodes.InvalidData)
      ValidateControl = False
    End Try
  End Function

End Class
