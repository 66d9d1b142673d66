' Cell-level validation routines for editable grids in Payroll, each taking the grid and one cell
' and returning whether that cell passes. Outcomes are recorded on the grid through
' ValidationChange, which stores a message and a validation code on a cell, or through
' CellIsValidated on success. ValidateRelatedColumns makes a companion column required until its
' partner column holds a value. ValidateIABeds checks plant dropdowns, generates and de-duplicates
' bed IDs, and fills a row from the plant record, then rechecks the bed ID. Option Compare Text
' makes the string comparisons here case-insensitive, including the column-key matches in each
' Select Case.
Option Compare Text
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree

Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' The check only runs when the selected column exists and the related column is visible;
    ''' otherwise it returns True. A non-null Int32 or a true Boolean in the selected column counts
    ''' as a selection and releases the related cell. Anything else, including a null Int32,
    ''' requires the related cell to be filled. For example, with a null Int32 selected cell and a
    ''' false Boolean related cell, the related cell is marked "This &lt;CodeName&gt; is not
    ''' selected." and False is returned.
    ''' </summary>
    Private Function ValidateRelatedColumns(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByVal SelectedColumnKey As String, ByVal RelatedColumnKey As String, ByVal CodeName As String) As Boolean
        If suGrid1.ColumnExists(SelectedColumnKey) AndAlso Not suGrid1.ColumnHidden(RelatedColumnKey) Then
            If suGrid1.DisplayLayout.Bands(0).Columns(SelectedColumnKey).DataType.Name = "Int32" AndAlso suGridCell.Row.Cells(SelectedColumnKey).Value IsNot DBNull.Value Then
                If suGrid1.ValidationCode(suGridCell.Row.Cells(RelatedColumnKey)) = ValidationCodes.Invalid Then
                    ' Only an Invalid code is cleared, so a Duplicate or other code already on the
                    ' related cell is left in place.
                    suGrid1.ValidationChange(suGridCell.Row.Cells(RelatedColumnKey), "", ValidationCodes.None)
                End If
            ElseIf suGrid1.DisplayLayout.Bands(0).Columns(SelectedColumnKey).DataType.Name = "Boolean" AndAlso EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SelectedColumnKey).Value) Then
                If suGrid1.ValidationCode(suGridCell.Row.Cells(RelatedColumnKey)) = ValidationCodes.Invalid Then
                    suGrid1.ValidationChange(suGridCell.Row.Cells(RelatedColumnKey), "", ValidationCodes.None)
                End If
            Else
                ' What counts as filled depends on the related column's type: a Boolean must be
                ' true, an Int32 must be non-null, and any other type needs non-empty display
                ' text.
                If suGrid1.DisplayLayout.Bands(0).Columns(RelatedColumnKey).DataType.Name = "Boolean" Then
                    If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(RelatedColumnKey).Value) Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(RelatedColumnKey), "This " & CodeName & " is not selected.", ValidationCodes.Invalid)
                        Return False
                    End If
                ElseIf suGrid1.DisplayLayout.Bands(0).Columns(RelatedColumnKey).DataType.Name = "Int32" Then
                    If suGridCell.Row.Cells(RelatedColumnKey).Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(RelatedColumnKey), "This " & CodeName & " is not selected.", ValidationCodes.Invalid)
                        Return False
                    End If
                ElseIf Not suGridCell.Row.Cells(RelatedColumnKey).Text.Length > 0 Then
                    suGrid1.ValidationChange(suGridCell.Row.Cells(RelatedColumnKey), "This " & CodeName & " is not selected.", ValidationCodes.Invalid)
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Dispatches on the column key; keys not listed fall through and return True without touching
    ''' the cell's validation state. Any exception is logged and reported as False.
    ''' </summary>
    Private Function ValidateIABeds(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell) As Boolean
        Dim suGridDropDown As suGridDropDown
        Dim suDataRow As DataRow
        Try
            Select Case suGridCell.Column.Key
                Case SU.Fields.Plant1ID.ToString, SU.Fields.Plant2ID.ToString, SU.Fields.Plant3ID.ToString, SU.Fields.Plant4ID.ToString, SU.Fields.Plant5ID.ToString, SU.Fields.Plant6ID.ToString
                    suGridDropDown = suGridCell.ValueListResolved
                    ' A plant cell whose value list is not resolved fails without a validation
                    ' message being set.
                    If suGridDropDown Is Nothing Then Return False
                    suDataRow = suGridDropDown.SelectedDataRow(suGridCell.Value)
                    ' Only a plant whose dropdown row has the IABed flag set passes.
                    If Not EVDERELMisc.BooleanValue(suDataRow, SU.Fields.IABed.ToString) Then
                        suGrid1.ValidationChange(suGridCell, "Invalid Data.", ValidationCodes.Invalid)
                        Return False
                    Else
                        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.None)
                    End If
                Case SU.Fields.IABedID.ToString
                    ' Assumes the grid is bound to a DataSet and searches its first table, so all
                    ' rows of that table take part in the checks below.
                    Dim DataView As New DataView(CType(CType(suGrid1.DataSource, DataSet).Tables(0), System.Data.DataTable))
                    ' Used as-is when no existing ID starts with "000".
                    Dim IABedID As String = "000000000001"
                    If suGridCell.Text.Trim = "" Then
                        ' Among IDs starting with "000", a descending sort puts the highest first.
                        ' For equal-length zero-padded strings this also matches numeric order.
                        ' The highest is passed to Increment with step 1 and length 12.
                        DataView.RowFilter = SU.Fields.IABedID.ToString & " Like '000*'"
                        If DataView.Count > 0 Then
                            DataView.Sort = SU.Fields.IABedID.ToString & " Desc"
                            IABedID = EVDERELStrings.Increment(DataView.Item(0).Item(SU.Fields.IABedID.ToString).ToString, 1, 12, False)
                        End If
                        suGridCell.SetValue(IABedID, True)
                    Else
                        ' Another row with the same bed ID counts as a duplicate only if its
                        ' PlantID differs, so rows sharing this row's plant are ignored. Single
                        ' quotes are doubled so the typed text cannot break the filter expression.
                        DataView.RowFilter = SU.Fields.IABedID.ToString & "='" & suGridCell.Text.Replace("'", "''") & "' And " & SU.Fields.PlantID.ToString & " <> " & EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.PlantID.ToString).Value).ToString
                        If DataView.Count > 0 Then
                            ' Flagged with the Duplicate code rather than Invalid.
                            suGrid1.ValidationChange(suGridCell, "Duplicate Value.", ValidationCodes.Duplicate)
                            Return False
                        End If
                    End If
                    ' Reached both after an ID is generated for a blank cell and after a typed ID
                    ' proves unique.
                    suGrid1.ValidationChange(suGridCell, "", ValidationCodes.None)
                Case SU.Fields.PlantID.ToString
                    ' The non-duplicable check runs first; if it fails, the method returns False
                    ' without running the lookup below.
                    If Not ValidateNonDuplicableField(suGrid1, suGridCell) Then Return False
                    If suGridCell.Value Is Nothing OrElse suGridCell.Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell, "Invalid Data.", ValidationCodes.Invalid)
                        Return False
                    Else
                        ' No row from the Plant select procedure means the PlantID does not exist.
                        Dim PlantDataRow As DataRow = GetDataRow(SU.Procedures.Select.Plant.ToString, "@" & SU.Fields.PlantID.ToString, suGridCell.Value)
                        If PlantDataRow Is Nothing Then
                            suGrid1.ValidationChange(suGridCell, "Invalid Data.", ValidationCodes.Invalid)
                            Return False
                        Else
                            ' DoValidate is held False while the row is overwritten and is set
                            ' back to True after the bed ID is rechecked.
                            suGrid1.DoValidate = False
                            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.None)
                            Dim c As UltraGridCell
                            ' Every cell that is not AllowEdit takes the plant row's value under
                            ' the same column key. A column missing from the plant row raises an
                            ' exception, which ends in the Catch and a False result.
                            For Each c In suGridCell.Row.Cells
                                If c.Column.CellActivation <> Activation.AllowEdit Then
                                    c.Value = PlantDataRow(c.Column.Key)
                                End If
                            Next
                            suGrid1.RowUpdate(suGridCell.Row)
                            ' The bed ID is revalidated because its duplicate test depends on this
                            ' row's PlantID, which may have just changed.
                            ValidateControl(suGrid1, suGridCell.Row.Cells(SU.Fields.IABedID.ToString))
                            suGrid1.DoValidate = True
                        End If
                    End If
            End Select
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Cells that are not editable, are hidden, or are the row-pointer column always pass. When
    ''' blank, RehireDate, MiddleInitial and Suffix may be empty, while Handicap, PlantID, OwnerID
    ''' and CheckDigit may not. Any other blank passes only when Imported is True. Filled cells get
    ''' per-column format and range checks.
    ''' </summary>
    Private Function ValidateNEAssignments(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByVal Imported As Boolean) As Boolean
        Dim Valid As Boolean
        Dim EmployeeDataRow As DataRow
        Try
            If suGridCell.Column.CellActivation <> Activation.AllowEdit OrElse suGrid1.ColumnHidden(suGridCell.Column.Key, suGridCell.Band.Index) OrElse suGridCell.Column.Key = SuGrid.SpecialColumnKeys.ActiveRowPointer.ToString Then Return True
            Valid = True
            If suGridCell.Value Is DBNull.Value OrElse suGridCell.Text.Trim = "" Then
                Select Case suGridCell.Column.Key
                    Case SU.Fields.RehireDate.ToString, "MiddleInitial", SU.Fields.Suffix.ToString
                        Valid = True
                    Case SU.Fields.Handicap.ToString, SU.Fields.PlantID.ToString, SU.Fields.OwnerID.ToString, SU.Fields.CheckDigit.ToString
                        Valid = False
                    Case Else
                        Valid = Imported
                End Select
            Else
                Select Case suGridCell.Column.Key
                    Case SU.Fields.PlantID.ToString
                        ' The employee lookup runs only for top-band rows that are being entered
                        ' rather than imported.
                        If suGridCell.Band.Index = 0 And Not Imported Then
                            If suGridCell.Text.Trim <> "" Then
                                ' The cell text is looked up as an employee ID; a miss marks the
                                ' cell invalid. A hit copies plant code, Ben_ID, location and the
                                ' first letter of the middle name into the row.
                                EmployeeDataRow = GetDataRow(SU.Procedures.LookUp.Employees.ToString, "@ID", suGridCell.Text)
                                If EmployeeDataRow Is Nothing Then
                                    suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Invalid)
                                    Return False
                                End If
                                suGridCell.Row.Cells(SU.Fields.PlantCode.ToString).Value = EmployeeDataRow(SU.Fields.PlantCode.ToString)
                                suGridCell.Row.Cells(SU.Fields.Ben_ID.ToString).Value = EmployeeDataRow(SU.Fields.Ben_ID.ToString)
                                suGridCell.Row.Cells(SU.Fields.LocationID.ToString).Value = EmployeeDataRow(SU.Fields.LocationID.ToString)
                                suGridCell.Row.Cells("MiddleInitial").Value = EVDERELStrings.Substring(EVDERELStrings.StringValue(EmployeeDataRow, SU.Fields.MiddleName.ToString), 0, 1)
                                ' The second lookup sends the cell value as @PlantID and the edit
                                ' row's PayRateID as @PaidHours. LocPayrollID is filled from
                                ' LocationCode only when a row comes back.
                                EmployeeDataRow = GetDataRow(SU.Procedures.LookUp.EmployeeLocPayroll.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.PlantID.ToString, suGridCell.Value), New SqlClient.SqlParameter("@" & SU.Fields.PaidHours.ToString, suGrid1.SuDataControl.SuDataControl.EditDataRow.Item(SU.Fields.PayRateID.ToString))})
                                If EmployeeDataRow IsNot Nothing Then
                                    suGridCell.Row.Cells(SU.Fields.LocPayrollID.ToString).Value = EmployeeDataRow(SU.Fields.LocationCode.ToString)
                                End If
                                ' This early return clears the code directly and skips the
                                ' CellIsValidated call at the end.
                                suGrid1.ValidationChange(suGridCell, ValidationCodes.None)
                                Return True
                            End If
                        End If
                    Case SU.Fields.OwnerID.ToString
                        If suGridCell.Text.Trim = "" Then suGridCell.Value = suGrid1.ValidationInformation
                        ' A six-character value gets a dash after two characters, e.g. "123456"
                        ' becomes "12-3456", and is accepted without a digit check. Seven
                        ' characters must be two digits, a dash and four digits, so "12-3456"
                        ' passes and "12/3456" fails. Any other length is invalid.
                        If suGridCell.Text.Length = 6 Then
                            suGridCell.Value = suGridCell.Text.Substring(0, 2) & "-" & suGridCell.Text.Substring(2, 4)
                        ElseIf suGridCell.Text.Length = 7 Then
                            Valid = EVDERELNumbers.IsNumeric(suGridCell.Text.Substring(0, 2)) AndAlso suGridCell.Text.Substring(2, 1) = "-" AndAlso EVDERELNumbers.IsNumeric(suGridCell.Text.Substring(3, 4))
                        Else
                            Valid = False
                        End If
                    Case SU.Fields.HireDate.ToString, SU.Fields.RehireDate.ToString
                        ' The dates are compared only when a rehire date is present. Any
                        ' DateCompare result other than 1 clears both cells. A result of 1 marks
                        ' both cells invalid, so editing either date updates the pair.
                        If suGridCell.Row.Cells(SU.Fields.RehireDate.ToString).Value IsNot DBNull.Value Then
                            If EVDEREL.EVDERELDates.DateCompare(suGridCell.Row.Cells(SU.Fields.HireDate.ToString).Value, suGridCell.Row.Cells(SU.Fields.RehireDate.ToString).Value) <> 1 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.HireDate.ToString), "", ValidationCodes.None)
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.RehireDate.ToString), "", ValidationCodes.None)
                            Else
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.HireDate.ToString), "Invalid data.", ValidationCodes.Invalid)
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.RehireDate.ToString), "Invalid data.", ValidationCodes.Invalid)
                                Return False
                            End If
                        End If
                    Case SU.Fields.CheckDigit.ToString
                        ' Exactly three characters are required; the content is not checked.
                        Valid = suGridCell.Text.Length = 3
                    Case SU.Fields.OccurrenceNumber.ToString
                        ' Accepted range is 1 to 100 inclusive, so 0 or 101 fails.
                        Valid = 1 <= EVDERELNumbers.IntegerValue(suGridCell.Value) And EVDERELNumbers.IntegerValue(suGridCell.Value) <= 100
                End Select
            End If
            ' Any column not handled above keeps Valid as True and is marked validated.
            If Not Valid Then
                suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Invalid)
            Else
                suGrid1.CellIsValidated(suGridCell)
            End If
            Return Valid
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only blank cells can fail here. DutyID, LastName, FirstName, Title, Nickname and
    ''' MiddleInitial may be blank, while any other editable, visible column must be filled. Any
    ''' non-blank value passes without a format check.
    ''' </summary>
    Private Function ValidateNESnapshot(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell) As Boolean
        Dim Valid As Boolean
        Try
            If suGridCell.Column.CellActivation <> Activation.AllowEdit OrElse suGrid1.ColumnHidden(suGridCell.Column.Key, suGridCell.Band.Index) OrElse suGridCell.Column.Key = SuGrid.SpecialColumnKeys.ActiveRowPointer.ToString Then Return True
            Valid = True
            If suGridCell.Value Is DBNull.Value OrElse suGridCell.Text.Trim = "" Then
                Select Case suGridCell.Column.Key
                    Case SU.Fields.DutyID.ToString, SU.Fields.LastName.ToString, SU.Fields.FirstName.ToString, SU.Fields.Title.ToString, SU.Fields.Nickname.ToString, "MiddleInitial"
                        Valid = True
                    Case Else
                        Valid = False
                End Select
            End If
            If Not Valid Then
                suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Invalid)
            Else
                suGrid1.CellIsValidated(suGridCell)
            End If
            Return Valid
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

End Class
