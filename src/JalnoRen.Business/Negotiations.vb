' Recalculates a negotiation package's salary schedule from its employees. It clears the old rate
' totals, places each employee on a step and lane, and builds interpolated steps for fractional
' positions the schedule lacks. It then adds each placed employee's rates into the matching
' schedule row and drops partial steps that no employee uses. All five affected tables are saved
' in one transaction. The alias SU points at the data helper used for UpdateDataset and
' ExecuteNonQuery, while names written as NortaNix.SU resolve elsewhere.
Imports SU = JalnoRen.Data.SqlHelper

Partial Public Class Negotiations
    Inherits SasBusiness

    ''' <summary>
    ''' Returns an empty result on success, the out-of-range employee count with "Out of Range" when
    ''' some employees could not be placed, or the exception message when saving fails. The count is
    ''' returned only after the commit, so placed employees are still saved.
    ''' </summary>
    Public Function RecalculateFTE(ByVal dsPackage As DataSet) As NortaNix.UpdateResults
        ' Default success result, replaced only in the Catch block.
        Dim urRecalc As New NortaNix.UpdateResults(0, "")
        Dim cnn As New SqlClient.SqlConnection(ConnectionString())
        Dim trx As SqlClient.SqlTransaction = Nothing
        Dim cmdSel As New SqlClient.SqlCommand()
        Dim cmdIns As New SqlClient.SqlCommand()
        Dim cmdUpd As New SqlClient.SqlCommand()
        Try
            Dim intPackageKey As Integer
            Dim blnSelectInfoLanesDegree As Boolean
            Dim blnSelectInfoLanesPositionTitle As Boolean
            Dim blnAdoptTargetLane As Boolean
            Dim blnFTERoundToFullStep As Boolean
            Dim blnAddingIntoWages As Boolean
            Dim intMinYearlyMoney As Integer
            Dim intMaxYearlyMoney As Integer
            Dim intMaxLane As Integer
            Dim intCountOutOfRange As Integer = 0
            Dim lstAffectedStep As New List(Of Decimal)
            ' Package settings come from dsPackage, while the rows being recalculated come from
            ' the database call below.
            intPackageKey = EVDEREL.EVDERELNumbers.IntegerValue(dsPackage, NortaNix.SU.Fields.PackageKey.ToString)
            blnFTERoundToFullStep = EVDEREL.EVDERELMisc.BooleanValue(dsPackage, NortaNix.SU.Fields.FTERoundToFullStep.ToString)
            blnAdoptTargetLane = EVDEREL.EVDERELMisc.BooleanValue(dsPackage, NortaNix.SU.Fields.AdoptTargetLane.ToString)
            blnAddingIntoWages = EVDEREL.EVDERELMisc.BooleanValue(dsPackage, NortaNix.SU.Fields.AddingIntoWages.ToString)
            intMinYearlyMoney = EVDEREL.EVDERELNumbers.IntegerValue(dsPackage, NortaNix.SU.Fields.MinYearlyMoney.ToString)
            intMaxYearlyMoney = EVDEREL.EVDERELNumbers.IntegerValue(dsPackage, NortaNix.SU.Fields.MaxYearlyMoney.ToString)
            intMaxLane = EVDEREL.EVDERELNumbers.IntegerValue(dsPackage, NortaNix.SU.Fields.MaxLane.ToString)

            ' Each flag is on when the package's Lanes info table reports a positive count for
            ' that lane source.
            blnSelectInfoLanesDegree = (EVDEREL.EVDERELNumbers.IntegerValue(dsPackage, NortaNix.SU.AdditionalSelectInfo.Lanes.ToString, "LanesDegreesCount") > 0)
            blnSelectInfoLanesPositionTitle = (EVDEREL.EVDERELNumbers.IntegerValue(dsPackage, NortaNix.SU.AdditionalSelectInfo.Lanes.ToString, "LanesPositionTitlesCount") > 0)

            ' One dataset holds every table used below: schedule, negotiation rates, employee
            ' wages, position titles and partial steps.
            Dim dsData As DataSet = GetDataSet(NortaNix.SU.Procedures.Select.PackageDataForRecalulateFTE.ToString, "@" & NortaNix.SU.Fields.PackageKey.ToString, intPackageKey)
            Dim dvStepRecalculate As New DataView(dsData.Tables(NortaNix.SU.Tables.NgSalarySchedule.ToString))
            ' Clearing both rate columns on every schedule row lets the employee loop re-sum them
            ' from scratch, so repeated runs do not add on top of earlier totals.
            dvStepRecalculate.RowFilter = NortaNix.SU.Fields.Pay360rate.ToString & " Is not null OR " & NortaNix.SU.Fields.PayOther360rate.ToString & " Is not null "
            For Each drwStepRecalculate As DataRowView In dvStepRecalculate
                drwStepRecalculate(NortaNix.SU.Fields.Pay360rate.ToString) = DBNull.Value
                drwStepRecalculate(NortaNix.SU.Fields.PayOther360rate.ToString) = DBNull.Value
            Next
            Dim dvNgEmployeeNegotiationRates As New DataView(dsData.Tables(NortaNix.SU.Tables.NgEmployeeNegotiationRates.ToString))
            ' In target-lane mode every stored rate lane is zeroed first, so each employee's lane
            ' is chosen again from scratch in the loop.
            If blnAdoptTargetLane Then
                dvNgEmployeeNegotiationRates.RowFilter = NortaNix.SU.Fields.Lane.ToString & " > 0 "
                For Each drwNgEmployeeNegotiationRates As DataRowView In dvNgEmployeeNegotiationRates
                    drwNgEmployeeNegotiationRates(NortaNix.SU.Fields.Lane.ToString) = 0
                Next
            End If

            Dim dvEmployee As New DataView(dsData.Tables(NortaNix.SU.Tables.PREmployeeWages.ToString))
            Dim dvDegreesLane As New DataView(dsData.Tables(NortaNix.SU.Tables.PositionClassificationTitles.ToString))
            ' With the rows sorted by descending lane, the first row matching a degree carries the
            ' highest lane for that degree.
            dvDegreesLane.Sort = NortaNix.SU.Fields.Lane.ToString & " Desc"
            For Each drwEmployee As DataRowView In dvEmployee
                Dim intLane As Integer
                Dim intLane2 As Integer
                Dim intDegreeLane As Integer
                Dim decCurrentStep As Decimal
                Dim blnInRange As Boolean
                Dim blnWriteStep As Boolean
                Dim drwEmp As DataRow
                ' Lane and step start from the wage row, but an existing negotiation-rate row
                ' overrides them further down.
                intLane = EVDEREL.EVDERELNumbers.IntegerValue(drwEmployee.Row, NortaNix.SU.Fields.Lane.ToString)
                decCurrentStep = EVDEREL.EVDERELNumbers.DecimalValue(drwEmployee.Row, NortaNix.SU.Fields.Step.ToString)
                blnInRange = True
                blnWriteStep = False
                ' The adopted lane is the larger of the position-title lane and the degree lane,
                ' and it stays 0 when neither source is enabled or found.
                If blnAdoptTargetLane Then
                    'adopt the max lane
                    intLane = 0
                    If blnSelectInfoLanesPositionTitle Then
                        ' lanes derived from position titles
                        If drwEmployee(NortaNix.SU.Fields.DegreeKey.ToString) IsNot DBNull.Value Then
                            dvDegreesLane.RowFilter = NortaNix.SU.Fields.DegreeKey.ToString & " = " & drwEmployee(NortaNix.SU.Fields.DegreeKey.ToString).ToString
                            intLane2 = EVDEREL.EVDERELNumbers.IntegerValue(dvDegreesLane, NortaNix.SU.Fields.Lane.ToString)
                            If intLane2 > intLane Then
                                intLane = intLane2
                            End If
                        End If
                    End If
                    If blnSelectInfoLanesDegree Then
                        'lanes derived from degrees
                        intDegreeLane = EVDEREL.EVDERELNumbers.IntegerValue(ExecuteScalar(NortaNix.SU.Procedures.Select.DegreesLanes.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, drwEmployee(NortaNix.SU.Fields.EmployeeKey.ToString)),
                                                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageKey.ToString, intPackageKey)}))
                        If intDegreeLane > intLane Then
                            intLane = intDegreeLane
                        End If
                    End If
                End If

                ' Employees without a negotiation-rate row get one seeded from their wage step and
                ' lane. An existing row supplies the step and, unless lanes are being adopted, the
                ' lane.
                dvNgEmployeeNegotiationRates.RowFilter = NortaNix.SU.Fields.EmpKey.ToString & "=" & drwEmployee(NortaNix.SU.Fields.EmpKey.ToString).ToString
                If dvNgEmployeeNegotiationRates.Count = 0 Then
                    drwEmp = dvNgEmployeeNegotiationRates.Table.NewRow
                    drwEmp(NortaNix.SU.Fields.EmpKey.ToString) = drwEmployee(NortaNix.SU.Fields.EmpKey.ToString)
                    drwEmp(NortaNix.SU.Fields.PackageKey.ToString) = intPackageKey
                    drwEmp(NortaNix.SU.Fields.Step.ToString) = decCurrentStep
                    drwEmp(NortaNix.SU.Fields.Lane.ToString) = intLane
                    dvNgEmployeeNegotiationRates.Table.Rows.Add(drwEmp)
                Else
                    drwEmp = dvNgEmployeeNegotiationRates(0).Row
                    decCurrentStep = EVDEREL.EVDERELNumbers.DecimalValue(dvNgEmployeeNegotiationRates, NortaNix.SU.Fields.Step.ToString)
                    If blnAdoptTargetLane Then
                        ' The stored lanes were zeroed above, so this compares against 0, and any
                        ' adopted lane above 0 is marked for writing.
                        blnWriteStep = (intLane <> EVDEREL.EVDERELNumbers.IntegerValue(dvNgEmployeeNegotiationRates, NortaNix.SU.Fields.Lane.ToString))
                    Else
                        intLane = EVDEREL.EVDERELNumbers.IntegerValue(dvNgEmployeeNegotiationRates, NortaNix.SU.Fields.Lane.ToString)
                    End If
                End If

                ' In rounding mode an out-of-bounds step or lane is clamped rather than rejected.
                ' For example, with bounds 1 to 20 a step of 22.5 becomes 20, and a lane of 0
                ' becomes 1. Without rounding, such an employee is counted and gets no further
                ' work.
                If blnFTERoundToFullStep Then
                    If decCurrentStep < intMinYearlyMoney Then
                        decCurrentStep = intMinYearlyMoney
                        blnWriteStep = True
                    ElseIf decCurrentStep > intMaxYearlyMoney Then
                        decCurrentStep = intMaxYearlyMoney
                        blnWriteStep = True
                    End If
                    If intLane < 1 Then
                        intLane = 1
                        blnWriteStep = True
                    ElseIf intLane > intMaxLane Then
                        intLane = intMaxLane
                        blnWriteStep = True
                    End If
                ElseIf decCurrentStep < intMinYearlyMoney Or decCurrentStep > intMaxYearlyMoney Or intLane < 1 Or intLane > intMaxLane Then
                    blnInRange = False
                    intCountOutOfRange += 1
                End If

                If blnInRange Then
                    ' This filter selects the schedule row for the exact step and lane, and the
                    ' partial-step flag is read from that row.
                    dvStepRecalculate.RowFilter = NortaNix.SU.Fields.Step.ToString & " = " & decCurrentStep.ToString & " And " & NortaNix.SU.Fields.Lane.ToString & " = " & intLane.ToString
                    Dim blnPartialStep As Boolean = EVDEREL.EVDERELMisc.BooleanValue(dvStepRecalculate, NortaNix.SU.Fields.PartialStep.ToString)

                    'no partial employee step nor defined step
                    If dvStepRecalculate.Count = 0 AndAlso EVDEREL.EVDERELNumbers.LongValue(decCurrentStep) <> decCurrentStep Then
                        If decCurrentStep > SalaryScheduleMaxStepForLane(intLane, dvStepRecalculate.Table) Then
                            blnPartialStep = True
                        Else
                            'if step not exists yet, we will try to find the highes step that is less than originally
                            'and that is smaller or equal than partial employee step
                            Dim drwStepInsert As DataRow = dvStepRecalculate.Table.NewRow
                            drwStepInsert(NortaNix.SU.Fields.PackageKey.ToString) = intPackageKey
                            drwStepInsert(NortaNix.SU.Fields.Step.ToString) = decCurrentStep
                            drwStepInsert(NortaNix.SU.Fields.Lane.ToString) = intLane
                            ' The new row is marked as a full step, so later highest-step lookups
                            ' for this lane include it.
                            drwStepInsert(NortaNix.SU.Fields.PartialStep.ToString) = False

                            ' The fraction is the step minus the helper's integer value for it.
                            ' For a step of 3.4 whose integer value is 3, the fraction is 0.4. If
                            ' step 3 pays 1000 and step 4 pays 1200, the new row gets 1000 + (1200
                            ' - 1000) * 0.4 = 1080.
                            Dim decPartialStep As Decimal = decCurrentStep - EVDEREL.EVDERELNumbers.IntegerValue(decCurrentStep)
                            Dim drwStepOrig As DataRow
                            dvStepRecalculate.RowFilter = NortaNix.SU.Fields.Step.ToString & " = " & EVDEREL.EVDERELNumbers.IntegerValue(decCurrentStep).ToString & " And " & NortaNix.SU.Fields.Lane.ToString & " = " & intLane.ToString
                            ' Both the whole step and the step after it must exist in this lane.
                            ' If either view is empty, indexing it raises an exception and the
                            ' whole run rolls back.
                            drwStepOrig = dvStepRecalculate(0).Row
                            Dim drwStepNext As DataRow
                            dvStepRecalculate.RowFilter = NortaNix.SU.Fields.Step.ToString & " = " & EVDEREL.EVDERELNumbers.IntegerValue(decCurrentStep).ToString & "+1 And " & NortaNix.SU.Fields.Lane.ToString & " = " & intLane.ToString
                            drwStepNext = dvStepRecalculate(0).Row

                            ' The same linear interpolation between the two neighbouring steps is
                            ' applied to each salary and probability column.
                            drwStepInsert(NortaNix.SU.Fields.JoinedTechnicalPay360salary.ToString) = (EVDEREL.EVDERELNumbers.DecimalValue(drwStepNext, NortaNix.SU.Fields.JoinedTechnicalPay360salary.ToString) - EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.JoinedTechnicalPay360salary.ToString)) * decPartialStep + EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.JoinedTechnicalPay360salary.ToString)
                            drwStepInsert(NortaNix.SU.Fields.Pay360salary.ToString) = (EVDEREL.EVDERELNumbers.DecimalValue(drwStepNext, NortaNix.SU.Fields.Pay360salary.ToString) - EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.Pay360salary.ToString)) * decPartialStep + EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.Pay360salary.ToString)
                            drwStepInsert(NortaNix.SU.Fields.SmoothedTechnicalPay360salary.ToString) = (EVDEREL.EVDERELNumbers.DecimalValue(drwStepNext, NortaNix.SU.Fields.SmoothedTechnicalPay360salary.ToString) - EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.SmoothedTechnicalPay360salary.ToString)) * decPartialStep + EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.SmoothedTechnicalPay360salary.ToString)
                            drwStepInsert(NortaNix.SU.Fields.StepProb.ToString) = (EVDEREL.EVDERELNumbers.DecimalValue(drwStepNext, NortaNix.SU.Fields.StepProb.ToString) - EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.StepProb.ToString)) * decPartialStep + EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.StepProb.ToString)
                            drwStepInsert(NortaNix.SU.Fields.StepProbWeighted.ToString) = (EVDEREL.EVDERELNumbers.DecimalValue(drwStepNext, NortaNix.SU.Fields.StepProbWeighted.ToString) - EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.StepProbWeighted.ToString)) * decPartialStep + EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.StepProbWeighted.ToString)
                            drwStepInsert(NortaNix.SU.Fields.TechnicalPay360salary.ToString) = (EVDEREL.EVDERELNumbers.DecimalValue(drwStepNext, NortaNix.SU.Fields.TechnicalPay360salary.ToString) - EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.TechnicalPay360salary.ToString)) * decPartialStep + EVDEREL.EVDERELNumbers.DecimalValue(drwStepOrig, NortaNix.SU.Fields.TechnicalPay360salary.ToString)
                            dvStepRecalculate.Table.Rows.Add(drwStepInsert)
                            ' The filter goes back to the new row, so the rate totals below are
                            ' added into it.
                            dvStepRecalculate.RowFilter = NortaNix.SU.Fields.Step.ToString & " = " & decCurrentStep.ToString & " And " & NortaNix.SU.Fields.Lane.ToString & " = " & intLane.ToString
                            ' Each new step is recorded once, so a partial-step row and a database
                            ' insert are made for it after the loop.
                            If Not lstAffectedStep.Contains(decCurrentStep) Then lstAffectedStep.Add(decCurrentStep)

                        End If
                    End If
                    ' A partial step, or a step with no schedule row, is either snapped to the
                    ' lane's highest full step in rounding mode or counted as out of range.
                    If blnPartialStep = True Or dvStepRecalculate.Count = 0 Then
                        If blnFTERoundToFullStep Then
                            ' When the lane has no full steps the result is -1 and the filter is
                            ' left unchanged. The minimum check below then stops -1 from being
                            ' written, unless the minimum is below zero.
                            decCurrentStep = SalaryScheduleMaxStepForLane(intLane, dvStepRecalculate.Table)
                            blnWriteStep = True
                            If decCurrentStep >= 0 Then
                                dvStepRecalculate.RowFilter = NortaNix.SU.Fields.Step.ToString & " = " & decCurrentStep.ToString & " And " & NortaNix.SU.Fields.Lane.ToString & " = " & intLane.ToString
                            End If
                        Else
                            intCountOutOfRange += 1
                            blnInRange = False
                        End If
                    End If
                End If

                ' Only placed employees at or above the minimum step update their rate row, wage
                ' lane and schedule totals.
                If blnInRange And decCurrentStep >= intMinYearlyMoney Then
                    If blnWriteStep Then
                        drwEmp(NortaNix.SU.Fields.Step.ToString) = decCurrentStep
                        drwEmp(NortaNix.SU.Fields.Lane.ToString) = intLane
                    End If
                    ' Wage lanes change only when the package adds into wages and the chosen lane
                    ' differs from the stored one.
                    If blnAddingIntoWages And intLane <> EVDEREL.EVDERELNumbers.IntegerValue(drwEmployee.Row, NortaNix.SU.Fields.Lane.ToString) Then
                        drwEmployee(NortaNix.SU.Fields.Lane.ToString) = intLane
                    End If
                    If dvStepRecalculate.Count > 0 Then
                        ' The employee's rate is added to the schedule row's running total, and
                        ' their old total change dollars go into the other-rate total.
                        dvStepRecalculate(0)(NortaNix.SU.Fields.Pay360rate.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(dvStepRecalculate, NortaNix.SU.Fields.Pay360rate.ToString) + EVDEREL.EVDERELNumbers.DecimalValue(drwEmployee.Row, NortaNix.SU.Fields.Pay360rate.ToString)
                        dvStepRecalculate(0)(NortaNix.SU.Fields.PayOther360rate.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(dvStepRecalculate, NortaNix.SU.Fields.PayOther360rate.ToString) + EVDEREL.EVDERELNumbers.DecimalValue(drwEmployee.Row, NortaNix.SU.Fields.OldTotalChangeDollars.ToString)
                    End If
                End If
            Next
            Dim dvSteps As New DataView(dsData.Tables(NortaNix.SU.Tables.NgSchedulePartialSteps.ToString))
            dvSteps.RowFilter = "PartialStep = True"
            ' The loop runs backwards because deleting a row removes it from the filtered view,
            ' which would shift the indices still to be visited.
            For i As Integer = dvSteps.Count - 1 To 0 Step -1
                ' The match is on step alone, across all lanes. A partial step is removed only
                ' when no lane's row for it holds any rate.
                dvStepRecalculate.RowFilter = NortaNix.SU.Fields.Step.ToString & " = " & dvSteps(i)(NortaNix.SU.Fields.Step.ToString).ToString & " And (" & NortaNix.SU.Fields.Pay360rate.ToString & " is not null  or " & NortaNix.SU.Fields.PayOther360rate.ToString & " is not null )"
                If dvStepRecalculate.Count = 0 Then
                    dvStepRecalculate.RowFilter = NortaNix.SU.Fields.Step.ToString & " = " & dvSteps(i)(NortaNix.SU.Fields.Step.ToString).ToString
                    ' Each Delete drops the row out of the view, so deleting index 0 repeatedly
                    ' empties the view.
                    Do While dvStepRecalculate.Count > 0
                        dvStepRecalculate(0).Row.Delete()
                    Loop
                    dvSteps(i).Row.Delete()
                End If
            Next
            ' Each interpolated step created above gets a partial-steps row unless one already
            ' exists.
            For Each decAffectedStep As Decimal In lstAffectedStep
                dvSteps.RowFilter = NortaNix.SU.Fields.Step.ToString & " = " & decAffectedStep.ToString
                If dvSteps.Count = 0 Then
                    Dim drwStepInsert As DataRow = dvSteps.Table.NewRow
                    drwStepInsert(NortaNix.SU.Fields.PackageKey.ToString) = intPackageKey
                    drwStepInsert(NortaNix.SU.Fields.Step.ToString) = decAffectedStep
                    dvSteps.Table.Rows.Add(drwStepInsert)
                End If
            Next
            ' The connection opens only after all in-memory work is done, which keeps the
            ' transaction short.
            cnn.Open()
            trx = cnn.BeginTransaction()
            ' Each table save first binds the select, insert and update commands to this
            ' connection and transaction. Schedule rows and rates are saved before the package's
            ' payroll rows are deleted.
            NgSalaryScheduleProcs(cmdSel, cmdUpd, cmdIns, cnn, trx)
            SU.UpdateDataset(cmdSel, cmdIns, cmdUpd, dsData, NortaNix.SU.Tables.NgSalarySchedule.ToString)
            NgEmployeeNegotiationRatesProcs(cmdSel, cmdUpd, cmdIns, cnn, trx)
            SU.UpdateDataset(cmdSel, cmdIns, cmdUpd, dsData, NortaNix.SU.Tables.NgEmployeeNegotiationRates.ToString)
            SU.ExecuteNonQuery(trx, CommandType.StoredProcedure, NortaNix.SU.Procedures.Delete.PRFTE360Payroll.ToString, New SqlClient.SqlParameter("@PackageKey", intPackageKey))
            ' Wage rows are saved only when lanes may have been pushed into them.
            If blnAddingIntoWages Then
                PREmployeeWagesProcs(cmdSel, cmdUpd, cmdIns, cnn, trx, 0, False)
                SU.UpdateDataset(cmdSel, cmdIns, cmdUpd, dsData, NortaNix.SU.Tables.PREmployeeWages.ToString)
            End If
            NgStepsProcs(cmdSel, cmdUpd, cmdIns, cnn, trx)
            SU.UpdateDataset(cmdSel, cmdIns, cmdUpd, dsData, NortaNix.SU.Tables.NgSchedulePartialSteps.ToString)
            ' Each new step gets one database insert, tagged with the current user.
            For Each decAffectedStep As Decimal In lstAffectedStep
                Dim args4(2) As SqlClient.SqlParameter
                args4(0) = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageKey.ToString, intPackageKey)
                args4(1) = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Step.ToString, decAffectedStep)
                args4(2) = New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                SU.ExecuteNonQuery(trx, CommandType.StoredProcedure, NortaNix.SU.Procedures.Insert.NgStepsWithoutStandardSalaryScheduleSteps.ToString, args4)
            Next
            If trx IsNot Nothing Then
                trx.Commit()
            End If
            If intCountOutOfRange > 0 Then
                Return New NortaNix.UpdateResults(intCountOutOfRange, "Out of Range")
            End If
        Catch ex As Exception
            ' Any failure, including a failed save, rolls back every table together and returns
            ' the exception message instead of a count.
            urRecalc = SystemExceptionMessage(ex)
            If trx IsNot Nothing Then
                trx.Rollback()
            End If
        Finally
            ' The connection is closed on every path, whether the run succeeded, returned early or
            ' failed.
            If cnn IsNot Nothing AndAlso cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
            cnn.Dispose()
        End Try
        Return urRecalc
    End Function

    ''' <summary>
    ''' Returns the highest Step among rows in the given lane whose PartialStep is False, or -1 when
    ''' the lane has none. For example, a lane with full steps 1 to 12 and a partial step 12.5
    ''' yields 12.
    ''' </summary>
    Private Function SalaryScheduleMaxStepForLane(intLane As Integer, dtSchedule As DataTable) As Decimal
        Dim dvFTELane As New DataView(dtSchedule)
        dvFTELane.RowFilter = NortaNix.SU.Fields.PartialStep.ToString & " = False And " & NortaNix.SU.Fields.Lane.ToString & " = " & intLane.ToString
        If dvFTELane.Count > 0 Then
            ' Sorting only when rows exist makes the first row of the view the largest step.
            dvFTELane.Sort = NortaNix.SU.Fields.Step.ToString & " Desc "
            Return EVDEREL.EVDERELNumbers.DecimalValue(dvFTELane, NortaNix.SU.Fields.Step.ToString)
        End If
        Return -1
    End Function

End Class
