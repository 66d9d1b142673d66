' Validates one accounts-receivable grid row after a cell changes, judging the row by its object,
' function, state, fund type, project and source cells. WY_ARValidate reads the row's texts,
' clears or rejects conflicting entries, then takes either the object path or the
' function-and-state path, and looks each code up in its cell's drop-down. Each verdict goes
' through WY_ARValidateInvalid, which keeps a per-cell boolean flag column and the grid's visual
' state in step. WY_ARValidateClear blanks a conflicting cell. Because of Option Compare Text,
' every = and <> string test here ignores case.
Option Compare Text

Imports System.Reflection
Imports Infragistics.Win
Imports JalnoRen.SasControls
Imports NortaNix.SU

Partial Public Class GeneralLedger
    Inherits SasBusiness

    ''' <summary>
    ''' Returns True only when every check on the edited cell's row passes; even when it returns
    ''' False, the cells it already checked keep their invalid or OK marks.
    ''' </summary>
    Private Function WY_ARValidate(ByRef suGrid1 As SasControls.SuGrid, ByVal suGridCell As UltraWinGrid.UltraGridCell) As Boolean
        Dim IsValid As Boolean
        Try
            ' Reads all cell texts once at the start; later steps test these copies, so the
            ' branches below reset the local [Function], State or [Object] by hand after clearing
            ' a cell.
            Dim GridRow As UltraWinGrid.UltraGridRow = suGridCell.Row
            Dim [Object] As String = GridRow.Cells(Fields.fcc_src_code.ToString).Text
            Dim [Function] As String = GridRow.Cells(Fields.fcc_function_cd.ToString).Text
            Dim State As String = GridRow.Cells(Fields.fcc_fund_st_cd.ToString).Text
            Dim FundType As String = GridRow.Cells(Fields.fcc_fund_typ_cd.ToString).Text
            Dim Project As String = GridRow.Cells(Fields.fcc_prj_num.ToString).Text
            Dim Source As String = GridRow.Cells(Fields.fcc_inv_src_cd.ToString).Text
            IsValid = True
            Dim ObjectValid As Boolean = True
            Dim ObjectRecord As DataRow = Nothing
            Dim ObjectEditStep As Boolean = False

            ' The first matching branch wins. A blank fund type is rejected only when that is the
            ' cell being edited, and a row with neither object nor function gets both cells
            ' flagged.
            If suGridCell.Column.Key = Fields.fcc_fund_typ_cd.ToString AndAlso FundType = "" Then
                suGrid1.ValidationChange(suGridCell, SasControls.ValidationCodes.ValidationInvalid)
                Return False
            ElseIf [Object] = "" AndAlso [Function] = "" Then
                WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_src_code.ToString, Fields.fc_src_code.ToString, True)
                WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_function_cd.ToString, Fields.fc_function_cd.ToString, True)
                Return False
            ElseIf suGridCell.Column.Key = Fields.fcc_src_code.ToString AndAlso [Object] <> "" Then
                WY_ARValidateClear(suGrid1, suGridCell.Row, Fields.fcc_function_cd.ToString, Fields.fc_function_cd.ToString)
                WY_ARValidateClear(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString)
                [Function] = ""
                State = ""
            ElseIf suGridCell.Column.Key = Fields.fcc_function_cd.ToString AndAlso [Function] <> "" Then
                WY_ARValidateClear(suGrid1, suGridCell.Row, Fields.fcc_src_code.ToString, Fields.fc_src_code.ToString)
                [Object] = ""
            ElseIf suGridCell.Column.Key = Fields.fcc_fund_st_cd.ToString AndAlso [Object] <> "" AndAlso State <> "" Then
                WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString, True)
                Return False
            End If
            ' A fresh DataView over the project drop-down's table lets these filters narrow the
            ' rows without touching the drop-down's own search view. It is filtered by fund type,
            ' and by project number when one is given.
            Dim ProjectDataView As New DataView(CType(suGridCell.Row.Cells(Fields.fcc_prj_num.ToString).ValueListResolved, suGridDropDown).SearchDataView.Table)
            If Project = "" Then
                ProjectDataView.RowFilter = "FundType = '" & FundType & "'"
            Else
                ProjectDataView.RowFilter = "FundType = '" & FundType & "' And  ProjectNumber = '" & Project & "'"
            End If

            ' Object path: the object must resolve to a drop-down row, and its ValidationCode
            ' decides further edits.
            If [Object] <> "" Then
                Dim DropDown As suGridDropDown = CType(suGridCell.Row.Cells(Fields.fcc_src_code.ToString).ValueListResolved, suGridDropDown)
                ObjectRecord = DropDown.SelectedDataRowByDisplayMember([Object])
                If ObjectRecord Is Nothing Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_src_code.ToString, Fields.fc_src_code.ToString, True)
                    Return False
                Else
                    Dim ValidationCode As String = EVDEREL.EVDERELStrings.StringValue(ObjectRecord, "ValidationCode")
                    Select Case ValidationCode
                        Case "X"
                            ' Code "X" rejects fund type "01". "O" needs nothing more, and "TR"
                            ' demands the extra cells checked at the end of the method.
                            ObjectValid = FundType <> "01"
                        Case "O"
                        Case "TR"
                            ObjectEditStep = True
                    End Select
                    ' Passing Not ObjectValid clears an earlier flag on the object cell when it
                    ' now passes.
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_src_code.ToString, Fields.fc_src_code.ToString, Not ObjectValid)
                    If Not ObjectValid Then
                        Return False
                    End If
                    ' With no project entered, a fund type that has no project rows leaves the
                    ' project cell OK, while a first row whose Revenue1 is null flags the empty
                    ' project.
                    If Project = "" AndAlso ProjectDataView.Count = 0 Then
                        WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, False)
                    ElseIf Project = "" AndAlso ProjectDataView(0)("Revenue1") Is DBNull.Value Then
                        WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, True)
                        IsValid = False
                    Else
                        If Project = "" Then
                            ' Narrows to project rows whose Revenue1 or Revenue2 equals the
                            ' object. Any remaining row flags the empty project and fails the row;
                            ' none leaves it OK.
                            ProjectDataView.RowFilter += " And (Revenue1='" & [Object] & "' or Revenue2='" & [Object] & "')"
                            IsValid = IsValid And ProjectDataView.Count = 0
                            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, ProjectDataView.Count > 0)
                        Else
                            ' With a project entered, it must exist for this fund type. Its first
                            ' row passes if Revenue1 is null or either revenue column names the
                            ' object.
                            If ProjectDataView.Count = 0 Then
                                WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, True)
                                IsValid = False
                            Else
                                If ProjectDataView(0)("Revenue1") Is DBNull.Value OrElse EVDEREL.EVDERELStrings.StringValue(ProjectDataView, "Revenue1") = [Object] OrElse EVDEREL.EVDERELStrings.StringValue(ProjectDataView, "Revenue2") = [Object] Then
                                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, False)
                                Else
                                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, True)
                                    IsValid = False
                                End If
                            End If
                        End If
                    End If
                End If
                ' On the object path the source must also resolve in its drop-down, or it is
                ' flagged and the row fails.
                Dim SourceDropDown As suGridDropDown = CType(suGridCell.Row.Cells(Fields.fcc_inv_src_cd.ToString).ValueListResolved, suGridDropDown)
                Dim SourceRecord As DataRow = SourceDropDown.SelectedDataRowByDisplayMember(Source)
                WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_inv_src_cd.ToString, Fields.fc_inv_src_cd.ToString, SourceRecord Is Nothing)
                IsValid = IsValid And Not SourceRecord Is Nothing
            ElseIf [Function] <> "" And State = "" Then
                WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString, True)
                Return False
            ElseIf [Function] <> "" Then
                Dim FunctionRecord As DataRow = CType(suGridCell.Row.Cells(Fields.fcc_function_cd.ToString).ValueListResolved, suGridDropDown).SelectedDataRowByDisplayMember([Function])
                Dim StateRecord As DataRow = CType(suGridCell.Row.Cells(Fields.fcc_fund_st_cd.ToString).ValueListResolved, suGridDropDown).SelectedDataRowByDisplayMember(State)
                ' Function and state must both resolve to drop-down rows; an unknown one is
                ' flagged and ends validation at once.
                If FunctionRecord Is Nothing Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_function_cd.ToString, Fields.fc_function_cd.ToString, True)
                    Return False
                End If
                If StateRecord Is Nothing Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString, True)
                    Return False
                End If
                ' These four flags come from the function and state ValidationCodes. StateEdit is
                ' set only for codes "S" and "S|TE" with fund type "01".
                Dim FundTypeEdit As Boolean = False
                Dim SourceEdit As Boolean = False
                Dim StateEdit As Boolean = False
                Dim FunctionEdit As Boolean = False
                Dim FunctionCode As String = EVDEREL.EVDERELStrings.StringValue(FunctionRecord, "ValidationCode")
                Select Case FunctionCode
                    Case "X"
                        ObjectValid = FundType <> "01"
                    Case "S" ' State
                        StateEdit = (FundType = "01")
                    Case "S|TE" ' State or TransEdit
                        FunctionEdit = True
                        StateEdit = (FundType = "01")
                    Case "D|TE", "TE" ' District or TransEdit
                        FundTypeEdit = True
                End Select
                If Not ObjectValid Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_function_cd.ToString, Fields.fc_function_cd.ToString, True)
                    Return False
                End If
                ' The state code is read only after the function code has passed, so an "X" here
                ' rejects fund type "01" on the state cell.
                Dim StateCode As String = EVDEREL.EVDERELStrings.StringValue(StateRecord, "ValidationCode")
                Select Case StateCode
                    Case "X"
                        ObjectValid = FundType <> "01"
                    Case "TE"
                        SourceEdit = True
                    Case "O"
                End Select
                If Not ObjectValid Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString, True)
                    Return False
                End If
                ' Reconciles function and state. Function "TE" with state "TE" clears both flags.
                ' Function "D|TE" with a state that is not "TE" flags the state. State "TE" with a
                ' function that is neither "TE", "D|TE" nor "S|TE" flags the function. Any other
                ' mix clears both.
                If (FundTypeEdit OrElse FunctionEdit) AndAlso SourceEdit Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_function_cd.ToString, Fields.fc_function_cd.ToString, False)
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString, False)
                ElseIf FundTypeEdit OrElse SourceEdit Then
                    If FundTypeEdit AndAlso Not SourceEdit Then
                        WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_function_cd.ToString, Fields.fc_function_cd.ToString, False)
                        WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString, True)
                        IsValid = False
                    ElseIf Not FundTypeEdit AndAlso Not FunctionEdit Then
                        If SourceEdit Then
                            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_function_cd.ToString, Fields.fc_function_cd.ToString, True)
                            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString, False)
                            IsValid = False
                        End If
                    End If
                Else
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_function_cd.ToString, Fields.fc_function_cd.ToString, False)
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_fund_st_cd.ToString, Fields.fc_fund_st_cd.ToString, False)
                End If
                ' And binds tighter than Or, so this is FundTypeEdit Or (FunctionEdit And
                ' SourceEdit). For example, function "D|TE" turns on the final checks whatever the
                ' state code.
                ObjectEditStep = FundTypeEdit Or FunctionEdit And SourceEdit
                ' On this path the source is required. When StateEdit is on, a source whose
                ' Category is "D" is rejected.
                If Source = "" Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_inv_src_cd.ToString, Fields.fc_inv_src_cd.ToString, True)
                    IsValid = False
                Else
                    Dim SourceRecord As DataRow = CType(suGridCell.Row.Cells(Fields.fcc_inv_src_cd.ToString).ValueListResolved, suGridDropDown).SelectedDataRowByDisplayMember(Source)
                    If SourceRecord Is Nothing Then
                        WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_inv_src_cd.ToString, Fields.fc_inv_src_cd.ToString, True)
                        IsValid = False
                    Else
                        If Not StateEdit Then
                            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_inv_src_cd.ToString, Fields.fc_inv_src_cd.ToString, False)
                        ElseIf EVDEREL.EVDERELStrings.StringValue(SourceRecord, "Category") = "D" Then
                            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_inv_src_cd.ToString, Fields.fc_inv_src_cd.ToString, True)
                            IsValid = False
                        Else
                            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_inv_src_cd.ToString, Fields.fc_inv_src_cd.ToString, False)
                        End If
                    End If
                End If

                'WRI-3934  Add the Function to the search
                ProjectDataView.Sort = "Function"

                ' Same project rules as the object path, but matched on the row's Function, or on
                ' the literal value "XXXX", instead of the revenue columns.
                If Project = "" AndAlso ProjectDataView.Count = 0 Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, False)
                ElseIf Project = "" AndAlso ProjectDataView(0)("Revenue1") Is DBNull.Value Then
                    WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, True)
                    IsValid = False
                Else
                    If Project = "" Then
                        'WRI-3934   Change the filter to select the required information
                        ProjectDataView.RowFilter += " And (Function ='" & [Function] & "' or Function = 'XXXX')"
                        ' With no project entered, any project row for this fund type whose
                        ' Function matches, or equals "XXXX", flags the empty project and fails
                        ' the row.
                        IsValid = IsValid And ProjectDataView.Count = 0
                        WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, ProjectDataView.Count > 0)
                    Else
                        If ProjectDataView.Count = 0 Then
                            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, True)
                            IsValid = False
                        Else
                            If ProjectDataView(0)("Revenue1") Is DBNull.Value OrElse EVDEREL.EVDERELStrings.StringValue(ProjectDataView, "Function") = [Function] OrElse EVDEREL.EVDERELStrings.StringValue(ProjectDataView, "Function") = "XXXX" Then
                                WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, False)
                            Else
                                WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prj_num.ToString, Fields.fc_prj_num.ToString, True)
                                IsValid = False
                            End If
                        End If
                    End If
                End If
            End If
            ' When the object or function codes set ObjectEditStep, both the fcc_exp_typ_cd and
            ' fcc_prp_cd cells must be non-blank. An empty ValidationKey means only their visual
            ' state changes, with no flag column written.
            ObjectValid = Not ObjectEditStep OrElse suGridCell.Row.Cells(Fields.fcc_exp_typ_cd.ToString).Text <> ""
            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_exp_typ_cd.ToString, "", Not ObjectValid)
            If Not ObjectValid Then
                IsValid = False
            End If
            ObjectValid = Not ObjectEditStep OrElse suGridCell.Row.Cells(Fields.fcc_prp_cd.ToString).Text <> ""
            WY_ARValidateInvalid(suGrid1, suGridCell.Row, Fields.fcc_prp_cd.ToString, "", Not ObjectValid)
            If Not ObjectValid Then
                IsValid = False
            End If
            Return IsValid
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, "")
            Return False
        Finally
            ' Commits the row's pending cell and flag changes on every exit, including early
            ' returns and the exception path.
            suGridCell.Row.Update()
        End Try
    End Function

    ''' <summary>
    ''' Records one cell's verdict. If ValidationKey names a flag column it is set to Invalid, and
    ''' the cell is shown as invalid or as OK, so calling it with False also clears an old error.
    ''' </summary>
    Private Sub WY_ARValidateInvalid(ByRef suGrid1 As JalnoRen.SasControls.SuGrid, ByVal GridRow As UltraWinGrid.UltraGridRow, ByVal CellKey As String, ByVal ValidationKey As String, ByVal Invalid As Boolean)
        If ValidationKey <> "" Then
            GridRow.Cells(ValidationKey).Value = Invalid
        End If
        If Invalid Then
            suGrid1.ValidationChange(GridRow.Cells(CellKey), SasControls.ValidationCodes.ValidationInvalid)
        Else
            suGrid1.ValidationChange(GridRow.Cells(CellKey), SasControls.ValidationCodes.ValidationChangeCharacterOK)
        End If
    End Sub

    ''' <summary>
    ''' Blanks a cell to DBNull, resets its flag column to False and shows it as OK. Unlike
    ''' WY_ARValidateInvalid it always writes the flag column, so ValidationKey must name an
    ''' existing column.
    ''' </summary>
    Private Sub WY_ARValidateClear(ByRef suGrid1 As JalnoRen.SasControls.SuGrid, ByVal GridRow As UltraWinGrid.UltraGridRow, ByVal CellKey As String, ByVal ValidationKey As String)
        GridRow.Cells(CellKey).Value = DBNull.Value
        GridRow.Cells(ValidationKey).Value = False
        suGrid1.ValidationChange(GridRow.Cells(CellKey), SasControls.ValidationCodes.ValidationChangeCharacterOK)
    End Sub

End Class
