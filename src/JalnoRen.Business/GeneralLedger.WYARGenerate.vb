' Recodes the rows of the ArSummaryCompare table returned by a stored procedure and then saves
' them. One DataView over that table has its RowFilter rewritten for each stage, and the stages
' run in a fixed order: entity, function, object, revenue and project. Each stage writes codes and
' boolean flags back into the matched rows. The function, object and revenue stages match only
' rows whose flag for that stage is still True and then clear it, so a later stage or a later
' mapping row sees what earlier ones left. The caller's tables are only read, and the edited
' DataSet goes to WY_ARSave. Option Compare Text makes the VB string comparisons below
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix

Partial Public Class GeneralLedger
    Inherits SasBusiness

    Public Function WY_ARGenerate(ByRef dtProjects As DataTable, ByRef dtFunctions As DataTable, ByRef dtObjects As DataTable, _
                              ByRef dtRevenues As DataTable, ByRef dtEntities As DataTable, ByVal RollInvalidParts As Boolean, _
                              ByVal RollInvalidFacilities As Boolean, ByVal ExcludeTuitionEntity As Boolean, _
                              ByVal StateReportKey As Integer, ByVal StateReportNameKey As Integer, _
                              ByVal StateReportYearKey As Integer, ByVal FiscalYearEndDate As Date, _
                              ByVal DistrictNumber As String) As UpdateResults
        Dim results As New UpdateResults(0, "")
        Dim ds As DataSet
        Dim dvArSummary As DataView, dvEntity As DataView
        Dim drvArSummary As DataRowView, drvEntity As DataRowView
        Dim dvFunctions As DataView, dvObjects As DataView
        Dim dvRevenues As DataView
        Dim drvFunctions As DataRowView, drvObjects As DataRowView
        Dim drvRevenues As DataRowView
        Dim dvArCoding As DataView, dvProjects As DataView
        Dim drvProjects As DataRowView
        Dim fundFilter, ObjectFilter As String, RevenueFilter As String
        Dim CheckExc As Boolean, CheckInc As Boolean, CheckTE As Boolean

        Try
            ' The procedure receives only the first four characters of DistrictNumber. A null or
            ' shorter value throws here, and the Catch returns the error with nothing saved.
            ds = GetDataSet(SU.Procedures.Process.WY_GenerateAr.ToString, _
                New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey), _
                New SqlParameter("@" & SU.Fields.StateReportNameKey.ToString, StateReportNameKey), _
                New SqlParameter("@" & SU.Fields.StateReportYearKey.ToString, StateReportYearKey), _
                New SqlParameter("@DistrictNumber", DistrictNumber.Substring(0, 4)), _
                New SqlParameter("@" & SU.Fields.FiscalYearEndDate.ToString, FiscalYearEndDate), _
                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))


            ' All later stages share this one view and replace its RowFilter before each loop, so
            ' a filter from an earlier stage never carries over.
            dvArSummary = New DataView(ds.Tables(SU.Tables.ArSummaryCompare.ToString))
            dvEntity = New DataView(dtEntities)

            'Uncheck the entities
            For Each drvEntity In dvEntity
                ' Sets Versioned False on summary rows whose EntityNumber equals some entity's
                ' Entity value. Rows that match no entity keep their Versioned value untouched.
                dvArSummary.RowFilter = SU.Fields.EntityNumber.ToString & "='" & drvEntity(SU.Fields.Entity.ToString).ToString & "'"
                For Each drvArSummary In dvArSummary
                    drvArSummary(SU.Fields.Versioned.ToString) = False
                Next
            Next

            ' Rows with any revenue exception are folded into the district. When
            ' RollInvalidFacilities is set, so are rows still Versioned=True after the entity
            ' pass. Folding clears Versioned and sets EntityNumber to the full DistrictNumber, not
            ' the four-character prefix sent to the procedure.
            dvArSummary.RowFilter = SU.Fields.RevenueException.ToString & " is not null "
            If RollInvalidFacilities Then
                dvArSummary.RowFilter &= " or " & SU.Fields.Versioned.ToString & "=True"
            End If

            For Each drvArSummary In dvArSummary
                drvArSummary(SU.Fields.Versioned.ToString) = False
                drvArSummary(SU.Fields.EntityNumber.ToString) = DistrictNumber
            Next

            'Fund Type
            dvFunctions = New DataView(dtFunctions, "", "Pass, FunctionNumber", DataViewRowState.CurrentRows)
            For Each drvFunctions In dvFunctions 'functions - Pass 1,2,3...,99. within each pass enumerate by fnction number ascending
                ' Only rows whose IsFundType is still True can match, and the loop clears it. With
                ' the Pass, FunctionNumber sort, the first matching function entry wins and later
                ' entries skip that row.
                fundFilter = SU.Fields.IsFundType.ToString & "=True And "
                If RollInvalidParts Then
                    ' With RollInvalidParts, a row matches any FunctionNumber from this entry's
                    ' FunctionNumber to its FunctionNumber2 column, compared as quoted strings.
                    ' For example, an entry 1000 to 1999 takes a row coded 1500 and rewrites it to
                    ' 1000. Without RollInvalidParts only an exact code matches.
                    fundFilter &= SU.Fields.FunctionNumber.ToString & ">='" & drvFunctions(SU.Fields.FunctionNumber.ToString).ToString & "' And " & SU.Fields.FunctionNumber.ToString & "<= '" & drvFunctions(SU.Fields.FunctionNumber.ToString & "2").ToString & "'"
                Else
                    fundFilter &= SU.Fields.FunctionNumber.ToString & "='" & drvFunctions(SU.Fields.FunctionNumber.ToString).ToString & "'"
                End If

                'checkinc -  "TE" - tuition expenditure
                CheckTE = False
                CheckInc = False
                CheckExc = False

                ' X restricts the entry to fund types other than 01. TE and D|TE tag matched rows
                ' PaidToFrom TE. S flags district rows of fund type 01 as Versioned, and S|TE does
                ' the same and also tags rows STE. Any other code only recodes the function
                ' number.
                Select Case drvFunctions("ValidationCode").ToString
                    Case "X"
                        fundFilter &= " And " & SU.Fields.FundType.ToString & "<>'01'"
                    Case "TE", "D|TE"
                        CheckTE = True
                    Case "S"
                        CheckInc = True
                    Case "S|TE"
                        CheckExc = True
                        CheckInc = True
                End Select

                dvArSummary.RowFilter = fundFilter
                For Each drvArSummary In dvArSummary
                    drvArSummary(SU.Fields.IsFundType.ToString) = False
                    drvArSummary(SU.Fields.FunctionNumber.ToString) = drvFunctions(SU.Fields.FunctionNumber.ToString).ToString

                    If CheckTE Then
                        drvArSummary(SU.Fields.PaidToFrom.ToString) = "TE"
                    End If

                    If CheckExc Then
                        drvArSummary(SU.Fields.PaidToFrom.ToString) = "STE"
                    End If

                    If CheckInc Then
                        ' EntityNumber equals DistrictNumber for rows folded in at the start, so
                        ' with S or S|TE those district rows of fund type 01 get Versioned True
                        ' again.
                        If EVDEREL.EVDERELStrings.StringValue(drvArSummary.Row, SU.Fields.EntityNumber.ToString) = DistrictNumber Then
                            If drvArSummary(SU.Fields.FundType.ToString).ToString = "01" Then
                                drvArSummary(SU.Fields.Versioned.ToString) = True
                            End If
                        End If
                    End If
                Next
            Next

            Dim CheckTR As Boolean

            ' Objects follow the same pass order and one-match-per-row rule on IsObjectNumber,
            ' with ObjectNumber to ObjectNumber2 as the range.
            dvObjects = New DataView(dtObjects, "", "Pass, ObjectNumber", DataViewRowState.CurrentRows)
            For Each drvObjects In dvObjects
                ObjectFilter = SU.Fields.IsObjectNumber.ToString & "=True And "
                If RollInvalidParts Then
                    ObjectFilter &= SU.Fields.ObjectNumber.ToString & ">='" & drvObjects(SU.Fields.ObjectNumber.ToString).ToString & "' And " & SU.Fields.ObjectNumber.ToString & "<= '" & drvObjects(SU.Fields.ObjectNumber.ToString & "2").ToString & "'"
                Else
                    ObjectFilter &= SU.Fields.ObjectNumber.ToString & "='" & drvObjects(SU.Fields.ObjectNumber.ToString).ToString & "'"
                End If

                'checkinc -  "TE" - tuition expenditure
                CheckTE = False

                ' X excludes fund type 01 as it does for functions. Only TE sets CheckTE here, so
                ' D|TE and the S codes have no effect at this stage.
                Select Case drvObjects("ValidationCode").ToString
                    Case "X"
                        ObjectFilter &= " And " & SU.Fields.FundType.ToString & "<>'01'"
                    Case "TE"
                        CheckTE = True
                End Select

                dvArSummary.RowFilter = ObjectFilter
                For Each drvArSummary In dvArSummary
                    drvArSummary(SU.Fields.IsObjectNumber.ToString) = False
                    drvArSummary(SU.Fields.ObjectNumber.ToString) = drvObjects(SU.Fields.ObjectNumber.ToString).ToString

                    ' Runs only on rows the function stage already recoded, that is, rows with
                    ' IsFundType False. A TE object on a row not tagged TE or STE sets IsFundType
                    ' back to True. A non-TE object blanks an STE tag, or sets IsObjectNumber back
                    ' to True on a TE-tagged row. Example: a row tagged TE by its function that
                    ' lands on an object without TE ends with IsObjectNumber True.
                    If Not EVDEREL.EVDERELMisc.BooleanValue(drvArSummary.Row, SU.Fields.IsFundType.ToString) Then
                        If CheckTE AndAlso Not (drvArSummary("PaidToFrom").ToString = "TE" Or drvArSummary("PaidToFrom").ToString = "STE") Then
                            drvArSummary(SU.Fields.IsFundType.ToString) = True
                        ElseIf Not CheckTE AndAlso drvArSummary("PaidToFrom").ToString = "STE" Then
                            drvArSummary("PaidToFrom") = ""
                        ElseIf Not CheckTE AndAlso drvArSummary("PaidToFrom").ToString = "TE" Then
                            drvArSummary(SU.Fields.IsObjectNumber.ToString) = True
                        End If
                    End If
                Next
            Next

            dvRevenues = New DataView(dtRevenues, "", "Pass, RevenueNumber", DataViewRowState.CurrentRows)
            For Each drvRevenues In dvRevenues


                ' Revenue entries match on the RevenueException column, with the same
                ' one-match-per-row rule and a RevenueNumber to RevenueNumber2 range. The matched
                ' row's RevenueException is overwritten with the entry's RevenueNumber.
                RevenueFilter = SU.Fields.IsRevenueType.ToString & "=True And "
                If RollInvalidParts Then
                    RevenueFilter &= SU.Fields.RevenueException.ToString & ">='" & drvRevenues(SU.Fields.RevenueNumber.ToString).ToString & "' And " & SU.Fields.RevenueException.ToString & "<= '" & drvRevenues(SU.Fields.RevenueNumber.ToString & "2").ToString & "'"
                Else
                    RevenueFilter &= SU.Fields.RevenueException.ToString & "='" & drvRevenues(SU.Fields.RevenueNumber.ToString).ToString & "'"
                End If

                'checkinc -  "TE" - tuition expenditure
                CheckTR = False

                ' TR tags matched rows PaidToFrom TE, the same tag the function stage uses.
                Select Case drvRevenues("ValidationCode").ToString
                    Case "X"
                        RevenueFilter &= " And " & SU.Fields.FundType.ToString & "<>'01'"
                    Case "TR"
                        CheckTR = True
                End Select

                dvArSummary.RowFilter = RevenueFilter
                For Each drvArSummary In dvArSummary
                    drvArSummary(SU.Fields.IsRevenueType.ToString) = False
                    drvArSummary(SU.Fields.RevenueException.ToString) = drvRevenues(SU.Fields.RevenueNumber.ToString).ToString

                    If CheckTR Then
                        drvArSummary(SU.Fields.PaidToFrom.ToString) = "TE"
                    End If
                Next
            Next

            ' Each project block below searches ArCoding for the project together with the row's
            ' BuildingNumber. It assigns the project only when a match is found, and otherwise
            ' sets IsProjectNumber True.
            dvArCoding = New DataView(ds.Tables(SU.Tables.ArCoding.ToString))
            dvProjects = New DataView(dtProjects)
            dvProjects.Sort = "Function"
            For Each drvProjects In dvProjects
                ' A project with a Function value applies only to rows of its FundType that have
                ' no project yet. XXXX drops the function test and takes every such row, while any
                ' other value also requires an equal FunctionNumber.
                If drvProjects("Function") IsNot DBNull.Value Then
                    If drvProjects("Function").ToString = "XXXX" Then
                        'Exception
                        dvArSummary.RowFilter = SU.Fields.FundType.ToString & "='" & drvProjects("FundType").ToString & "' And " & SU.Fields.ProjectNumber.ToString & " Is null"
                    Else
                        'Inclusion
                        dvArSummary.RowFilter = SU.Fields.FundType.ToString & "='" & drvProjects("FundType").ToString & "' And " & SU.Fields.FunctionNumber.ToString & "='" & drvProjects("Function").ToString & "' And " & SU.Fields.ProjectNumber.ToString & " Is null"
                    End If

                    For Each drvArSummary In dvArSummary
                        ' BuildingNumber is inserted without quotes, so it is compared as a number
                        ' rather than a string.
                        dvArCoding.RowFilter = SU.Fields.ProjectNumber.ToString & "='" & drvProjects(SU.Fields.ProjectNumber.ToString).ToString & "' And " & SU.Fields.BuildingNumber.ToString & "=" & drvArSummary(SU.Fields.BuildingNumber.ToString).ToString

                        If dvArCoding.Count > 0 Then
                            ' Giving the row a project takes it out of the ProjectNumber Is null
                            ' filters, so no later project entry can claim it. Rows without coding
                            ' stay unassigned and can still match later entries.
                            drvArSummary(SU.Fields.ProjectNumber.ToString) = drvProjects(SU.Fields.ProjectNumber.ToString)
                            drvArSummary(SU.Fields.IsProjectNumber.ToString) = False
                        Else
                            drvArSummary(SU.Fields.IsProjectNumber.ToString) = True
                        End If
                    Next
                End If

                'Revenue. (Revenue 1 and Revenue 2)
                If drvProjects("Revenue1") IsNot DBNull.Value Then
                    ' fundFilter is reused here for a revenue match. It selects rows without a
                    ' project in this FundType whose RevenueException equals Revenue1, or equals
                    ' either Revenue1 or Revenue2 when both are set. A project with both a
                    ' Function and Revenue1 runs both blocks.
                    fundFilter = SU.Fields.ProjectNumber.ToString & " is null And " & SU.Fields.FundType.ToString & "='" & drvProjects("FundType").ToString & "' And "
                    If drvProjects("Revenue2") Is DBNull.Value Then
                        fundFilter &= SU.Fields.RevenueException.ToString & "='" & drvProjects("Revenue1").ToString & "'"
                    Else
                        fundFilter &= " ( " & SU.Fields.RevenueException.ToString & "='" & drvProjects("Revenue1").ToString & "' or " & SU.Fields.RevenueException.ToString & "='" & drvProjects("Revenue2").ToString & "')"
                    End If

                    dvArSummary.RowFilter = fundFilter

                    For Each drvArSummary In dvArSummary
                        dvArCoding.RowFilter = SU.Fields.ProjectNumber.ToString & "='" & drvProjects(SU.Fields.ProjectNumber.ToString).ToString & "' And " & SU.Fields.BuildingNumber.ToString & "=" & drvArSummary(SU.Fields.BuildingNumber.ToString).ToString

                        If dvArCoding.Count > 0 Then
                            drvArSummary(SU.Fields.ProjectNumber.ToString) = drvProjects(SU.Fields.ProjectNumber.ToString)
                            drvArSummary(SU.Fields.IsProjectNumber.ToString) = False
                        Else
                            drvArSummary(SU.Fields.IsProjectNumber.ToString) = True
                        End If
                    Next
                End If


                ' A project with neither Function nor Revenue1 claims every unprojected row of its
                ' FundType that has coding for its building.
                If drvProjects("Revenue1") Is DBNull.Value AndAlso drvProjects("Function") Is DBNull.Value Then

                    dvArSummary.RowFilter = SU.Fields.FundType.ToString & "='" & drvProjects("FundType").ToString & "' And " & SU.Fields.ProjectNumber.ToString & " Is null"

                    For Each drvArSummary In dvArSummary
                        dvArCoding.RowFilter = SU.Fields.ProjectNumber.ToString & "='" & drvProjects(SU.Fields.ProjectNumber.ToString).ToString & "' And " & SU.Fields.BuildingNumber.ToString & "=" & drvArSummary(SU.Fields.BuildingNumber.ToString).ToString

                        If dvArCoding.Count > 0 Then
                            drvArSummary(SU.Fields.ProjectNumber.ToString) = drvProjects(SU.Fields.ProjectNumber.ToString)
                            drvArSummary(SU.Fields.IsProjectNumber.ToString) = False
                        Else
                            drvArSummary(SU.Fields.IsProjectNumber.ToString) = True
                        End If
                    Next

                End If
            Next

            ' Clears every non-null PaidToFrom, including the empty string left by the object
            ' stage, so no TE or STE tag reaches the save.
            If ExcludeTuitionEntity Then
                dvArSummary.RowFilter = SU.Fields.PaidToFrom.ToString & " is not null"
                For Each drvArSummary In dvArSummary
                    drvArSummary(SU.Fields.PaidToFrom.ToString) = DBNull.Value
                Next
            End If

            ' Reached only when every stage succeeded. The edited DataSet is saved with False as
            ' the second argument, and the save's result becomes the return value.
            results = WY_ARSave(ds, False, StateReportNameKey, StateReportYearKey, FiscalYearEndDate)

        Catch ex As Exception
            ' Any exception, whether from the procedure, a filter expression or the save, is
            ' returned as an UpdateResults instead of being rethrown.
            results = Me.SystemExceptionMessage(ex)
        End Try

        Return results
    End Function
End Class
