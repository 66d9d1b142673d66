' Recomputes the stored salary schedule of one negotiation package from a table of rate rows, then
' saves the changed schedule in a single transaction. Rate rows are handled in step and year
' order. For each step, a row seeds a base value and compounds it year by year through
' PercentIncrement, either geometrically or by plain addition. It also sets cell salaries from the
' fixed or immediate amounts, and then interpolates fractional partial-step rows from their
' whole-step neighbours. Two DataViews share the one schedule table, so values written through one
' are read back through the other by later steps and rows.
Option Compare Text

Imports EVDEREL
Imports NortaNix.SU
Imports JalnoRen.Data
Imports System.Data.SqlClient

Partial Public Class Negotiations
    Inherits SasBusiness

    ''' <summary>
    ''' Returns the initial result built below when the recalculation and save succeed, or the
    ''' result of SystemExceptionMessage when anything throws; the schedule is written to the
    ''' database only after every rate row has been applied in memory.
    ''' </summary>
    Public Function RecalculatePercents(ByVal dsPctCalc As DataSet, _
                                        ByVal PackageKey As Integer) _
                                        As NortaNix.UpdateResults

        Dim UpdResults As New NortaNix.UpdateResults(0, "")
        ' Created before the Try so that the Finally block can always close and dispose it, even
        ' when loading or calculation fails.
        Dim SqlConnection As New SqlClient.SqlConnection(ConnectionString)
        Dim SqlTrans As SqlClient.SqlTransaction = Nothing
        Dim SqlScheduleDel As New SqlClient.SqlCommand
        Dim SqlScheduleIns As New SqlClient.SqlCommand
        Dim SqlScheduleSel As New SqlClient.SqlCommand

        Try
            Dim PkgRow As DataRow
            Dim dsRecalculate As DataSet
            Dim dvHourly As DataView
            Dim dvSchedule As DataView
            Dim dvSchedul2 As DataView
            Dim clWindow As Integer
            Dim UseGeometricIncrements As Boolean
            Dim DeleteScheduleRows As Boolean
            Dim DblLast As Boolean
            Dim decAmount As Decimal
            Dim decImmediate As Decimal
            Dim decPctIncrease As Decimal
            Dim decPctIncreaseYr As Decimal
            Dim intRound As Integer
            Dim intStartYear As Integer
            Dim decIncrement As Decimal
            Dim drvHrly As DataRowView
            Dim intYear As Integer
            Dim intStep As Integer
            Dim decPercent As Decimal
            Dim decNewSalary As Decimal
            Dim decLastSalary As Decimal
            Dim decPartialStep As Decimal
            Dim decStepIncrement As Decimal
            Dim decLastIncrement As Decimal
            Dim drvPartial As DataRowView
            Dim intPartYear As Integer

            ' This data set is both the working copy being recalculated and the data set saved at
            ' the end.
            dsRecalculate = GetDataSet(Procedures.Search.NgSalaryScheduleSearch.ToString, _
                             "@PackageKey", PackageKey)

            ' Two views over the same table: dvSchedule finds the cell being written, while
            ' dvSchedul2 looks up neighbouring cells without disturbing dvSchedule's filter, which
            ' matters while the partial-step loop is enumerating dvSchedule.
            dvSchedule = New DataView(dsRecalculate.Tables(0))
            dvSchedul2 = New DataView(dsRecalculate.Tables(0))
            PkgRow = GetDataRow(Procedures.[Select].NegotiationsPackage.ToString, "@Key", PackageKey)
            ' clWindow is the package's starting year; it separates the first schedule year, whose
            ' salaries come from Amount, from later years, which use ImmediateIncrease or continue
            ' from the previous year.
            clWindow = EVDERELNumbers.IntegerValue(PkgRow, Fields.StartingYear.ToString)

            dvHourly = New DataView(dsPctCalc.Tables(0))
            RecalcDeleteNulls(dvHourly)
            ' Sorting by step range, then year range, makes lower steps and earlier years run
            ' first, so later lookups of earlier cells see values already recalculated in this
            ' call.
            dvHourly.Sort = Fields.StartingStep.ToString & _
                        ", " & Fields.EndingStep.ToString & _
                        ", " & Fields.StartingYear.ToString & _
                        ", " & Fields.EndingYear.ToString

            For Each drvHrly In dvHourly

                UseGeometricIncrements = EVDERELMisc.BooleanValue(drvHrly.Row, Fields.UseGeometricIncrements.ToString)
                DblLast = EVDERELMisc.BooleanValue(drvHrly.Row, Fields.ApplyToLast.ToString)
                ' A null PercentIncrease only matters below, where together with a zero yearly
                ' percent it resets the base to 100.
                DeleteScheduleRows = drvHrly(Fields.PercentIncrease.ToString) Is System.DBNull.Value
                decAmount = EVDERELNumbers.DecimalValue(drvHrly.Row, Fields.Amount.ToString)
                decImmediate = EVDERELNumbers.DecimalValue(drvHrly.Row, Fields.ImmediateIncrease.ToString)
                decPctIncrease = EVDERELNumbers.DecimalValue(drvHrly.Row, Fields.PercentIncrease.ToString)
                decPctIncreaseYr = EVDERELNumbers.DecimalValue(drvHrly.Row, Fields.PercentIncreaseYear.ToString)
                decIncrement = 100
                intRound = EVDERELNumbers.IntegerValue(drvHrly.Row, Fields.RoundTo.ToString)
                intStartYear = EVDERELNumbers.IntegerValue(drvHrly.Row, Fields.StartingYear.ToString)

                'Beginning and Ending Salary Step Loop
                For intStep = EVDERELNumbers.IntegerValue(drvHrly.Row, Fields.StartingStep.ToString) To EVDERELNumbers.IntegerValue(drvHrly.Row, Fields.EndingStep.ToString)

                    decPercent = 100
                    ' In the schedule table the SalaryStep column is matched against year numbers
                    ' and SalaryYear against step numbers. For a row starting in the package's
                    ' first year, the base for this step is the previous step's amount raised by
                    ' the yearly percent; e.g. 120 at 5% geometric gives 126. It stays 100 unless
                    ' exactly one cell matches.
                    If intStep > 1 And intStartYear = clWindow Then
                        dvSchedule.RowFilter = Fields.SalaryStep.ToString & " = " & clWindow & _
                                            " And " & Fields.SalaryYear.ToString & " = " & (intStep - 1).ToString & _
                                            " And " & Fields.PartialStep.ToString & " = False And PartialStep = False"

                        If dvSchedule.Count = 1 Then
                            decPercent = PercentIncrement(UseGeometricIncrements, EVDERELNumbers.DecimalValue(dvSchedule, Fields.SalaryAmount.ToString), decPctIncreaseYr, intRound)
                        End If
                    End If

                    decIncrement = decPercent

                    If DeleteScheduleRows And decPctIncreaseYr = 0 Then
                        decIncrement = 100

                    ElseIf (intStartYear > clWindow) And (decPctIncreaseYr = 0) Then
                        dvSchedule.RowFilter = Fields.SalaryStep.ToString & " = " & (intStartYear - 1).ToString & _
                                            " And " & Fields.SalaryYear.ToString & " = " & intStep.ToString & _
                                            " And " & Fields.PartialStep.ToString & " = False And PartialStep = False"

                        If dvSchedule.Count = 1 Then
                            decIncrement = PercentIncrement(UseGeometricIncrements, EVDERELNumbers.DecimalValue(dvSchedule, Fields.SalaryAmount.ToString), EVDERELNumbers.DecimalValue(drvHrly.Row, Fields.PercentIncrease.ToString), intRound)
                        End If

                    End If

                    'Increment Across Schedule Years
                    For intYear = intStartYear To EVDERELNumbers.IntegerValue(drvHrly.Row, Fields.EndingYear.ToString)

                        ' Only the first matching whole-step cell for this year and step is
                        ' written; when there is no cell, nothing is written but the increment
                        ' still compounds.
                        dvSchedule.RowFilter = Fields.SalaryStep.ToString & " = " & intYear.ToString & _
                                            " And " & Fields.SalaryYear.ToString & " = " & intStep.ToString & _
                                            " And " & Fields.PartialStep.ToString & " = False And PartialStep = False"

                        If dvSchedule.Count <> 0 Then
                            dvSchedule.Item(0).Item(Fields.SalaryAmount.ToString) = decIncrement
                            ' In the package's first year, steps above 1 get their Salary from
                            ' Amount when ApplyToLast is set or Amount is nonzero.
                            If intYear = clWindow AndAlso _
                               EVDERELNumbers.IntegerValue(dvSchedule, Fields.SalaryYear.ToString) > 1 AndAlso _
                               (DblLast Or decAmount <> 0) Then

                                ' get last years salary and apply amount
                                If UseGeometricIncrements Then
                                    ' Geometric mode adds Amount to the Salary of the previous
                                    ' step in the same first year. Steps run upward within a rate
                                    ' row, so that cell may already have been set earlier in this
                                    ' loop; e.g. 30000 plus 1500 gives 31500. With no such cell,
                                    ' Amount alone is used.
                                    dvSchedul2.RowFilter = Fields.SalaryStep.ToString & " = " & clWindow.ToString & _
                                            " And " & Fields.SalaryYear.ToString & " = " & (EVDERELNumbers.IntegerValue(dvSchedule, Fields.SalaryYear.ToString) - 1).ToString
                                    If dvSchedul2.Count = 0 Then
                                        dvSchedule.Item(0).Item(Fields.Salary.ToString) = decimal.Round(decAmount, intRound)
                                    Else
                                        dvSchedule.Item(0).Item(Fields.Salary.ToString) = decimal.Add(EVDERELNumbers.DecimalValue(dvSchedul2, Fields.Salary.ToString), decimal.Round(decAmount, intRound))
                                    End If
                                Else
                                    dvSchedule.Item(0).Item(Fields.Salary.ToString) = decimal.Round(decAmount, intRound)
                                End If

                            ElseIf intYear > clWindow AndAlso (DblLast Or decImmediate <> 0) Then
                                dvSchedule.Item(0).Item(Fields.Salary.ToString) = decimal.Round(decImmediate, intRound)
                            End If
                        End If

                        ' Compounds once per year. Starting from 100 at 3% with 2 decimals,
                        ' geometric mode gives 103.00 then 106.09, while additive mode gives 103
                        ' then 106.
                        decIncrement = PercentIncrement(UseGeometricIncrements, decIncrement, decPctIncrease, intRound)
                    Next
                Next

                ' Selects the partial-step cells inside this rate row's year and step ranges that
                ' carry an Increment or StepAmount; none of the filtered columns are written in
                ' the loop below.
                dvSchedule.RowFilter = Fields.SalaryStep.ToString & " >= " & drvHrly.Item(Fields.StartingYear.ToString).ToString & _
                                       " And " & Fields.SalaryStep.ToString & " <= " & drvHrly.Item(Fields.EndingYear.ToString).ToString & _
                                       " And " & Fields.SalaryYear.ToString & " >= " & drvHrly.Item(Fields.StartingStep.ToString).ToString & _
                                       " And " & Fields.SalaryYear.ToString & " <= " & drvHrly.Item(Fields.EndingStep.ToString).ToString & _
                                       " And " & Fields.PartialStep.ToString & " = True And (" & _
                                       Fields.Increment.ToString & " Is Not Null or " & Fields.StepAmount.ToString & " Is Not Null)"

                For Each drvPartial In dvSchedule
                    intPartYear = EVDERELNumbers.IntegerValue(drvPartial.Row, Fields.SalaryStep.ToString)
                    ' The fraction is the SalaryStep value minus its integer reading; e.g. 2.5
                    ' read as 2 leaves 0.5.
                    decPartialStep = decimal.Subtract(EVDERELNumbers.DecimalValue(drvPartial.Row, Fields.SalaryStep.ToString), CType(intPartYear, Decimal))
                    ' Reads the whole-step cell just below the partial one, for the same
                    ' SalaryYear.
                    dvSchedul2.RowFilter = Fields.SalaryStep.ToString & " = " & intPartYear.ToString & _
                                           " And " & Fields.SalaryYear.ToString & " = " & drvPartial(Fields.SalaryYear.ToString).ToString
                    decLastSalary = EVDERELNumbers.DecimalValue(dvSchedul2, Fields.Salary.ToString)
                    decLastIncrement = EVDERELNumbers.DecimalValue(dvSchedul2, Fields.SalaryAmount.ToString)

                    dvSchedul2.RowFilter = Fields.SalaryStep.ToString & " = " & (intPartYear + 1).ToString & _
                           " And " & Fields.SalaryYear.ToString & " = " & drvPartial(Fields.SalaryYear.ToString).ToString
                    ' Salary and SalaryAmount are interpolated linearly between the lower and
                    ' upper whole-step cells; e.g. 40000 and 42000 with fraction 0.5 give 41000,
                    ' rounded to RoundTo places.
                    decNewSalary = EVDERELNumbers.DecimalValue(dvSchedul2, Fields.Salary.ToString)
                    decStepIncrement = EVDERELNumbers.DecimalValue(dvSchedul2, Fields.SalaryAmount.ToString)

                    'Calculate Partial Step Salary
                    drvPartial(Fields.Salary.ToString) = decimal.Round((((decimal.Subtract(decNewSalary, decLastSalary) * decPartialStep) + decLastSalary)), intRound)

                    'Calculate Partial Step Increment
                    drvPartial(Fields.SalaryAmount.ToString) = decimal.Round((((decimal.Subtract(decStepIncrement, decLastIncrement) * decPartialStep) + decLastIncrement)), intRound)
                Next

            Next

            ' The connection opens only after all calculation, so a failure before this point
            ' returns the error result with no transaction to roll back.
            SqlConnection.Open()
            SqlTrans = SqlConnection.BeginTransaction()
            NgSalaryScheduleProcs(SqlScheduleDel, SqlScheduleIns, SqlScheduleSel, SqlConnection, SqlTrans)
            ' The delete, select and insert commands are built on the same connection and
            ' transaction, so the whole schedule is committed or rolled back together.
            SqlHelper.UpdateDataset(SqlScheduleDel, SqlScheduleSel, SqlScheduleIns, dsRecalculate, dsRecalculate.Tables(0).TableName)

            If Not SqlTrans Is Nothing Then
                SqlTrans.Commit()
            End If
        Catch Ex As Exception
            ' The failure result replaces the initial success result, and the rollback runs only
            ' if a transaction was begun.
            UpdResults = SystemExceptionMessage(Ex)
            If Not SqlTrans Is Nothing Then
                SqlTrans.Rollback()
            End If
        Finally
            ' Runs on success and on failure alike, closing the connection if it is still open.
            If Not SqlConnection Is Nothing Then
                If SqlConnection.State <> ConnectionState.Closed Then
                    SqlConnection.Close()
                End If
            End If
            SqlConnection.Dispose()
        End Try

        Return UpdResults
    End Function

    ''' <summary>
    ''' Returns the old value raised by PctIncrement as a percentage when Geometric is set,
    ''' otherwise with PctIncrement added as a plain amount, rounded to Decimals places; e.g. 200
    ''' and 5 give 210 geometric or 205 additive.
    ''' </summary>
    Private Function PercentIncrement(ByVal Geometric As Boolean, _
                                      ByVal OldIncrement As Decimal, _
                                      ByVal PctIncrement As Decimal, _
                                      ByVal Decimals As Integer) As Decimal
        Dim NewIncrement As Decimal

        If Geometric Then
            NewIncrement = decimal.Round((OldIncrement * (1 + (PctIncrement / 100))), Decimals)
        Else
            NewIncrement = decimal.Round(OldIncrement + PctIncrement, Decimals)
        End If

        Return NewIncrement
    End Function

End Class
