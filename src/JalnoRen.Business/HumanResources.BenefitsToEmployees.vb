' Supplies the human resources rules that sit on top of SasBusiness: grid row lookups, cell
' validation, and the choice of search procedure and its parameters. It also provides batch
' operations that enroll, update or copy a benefit, or post a sick bank deposit, for every
' employee in a DataView. The validation and search overrides branch on a table name, column key,
' form name or field name, handle the cases they know and hand everything else to the base class.
' Each batch method opens its own connection and a single transaction and runs stored procedures
' for each selected row through GetDataRow or SqlHelper. It commits once after the loop, or rolls
' back and returns the exception message as an UpdateResults. Option Compare Text makes the string
' comparisons in this file, including the Select Case branches on names and the checks against "",
' ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports JalnoRen.SasControls.SuControlParent
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports NortaNix

Partial Public Class HumanResources
    Inherits SasBusiness

#Region "Search Functions"
    ''' <summary>
    ''' Only rows from the HR_EmployeeList search table are replaced, by a row fetched from the
    ''' matching select procedure keyed on the cell's value. Any other table goes to the base class.
    ''' </summary>
    Protected Overrides Function ValidateAdditionalRow(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByVal dr As DataRow) As DataRow
        Try
            If dr IsNot Nothing AndAlso dr.Table IsNot Nothing Then
                Select Case dr.Table.TableName
                    Case SU.Procedures.Search.HR_EmployeeList.ToString
                        Return GetDataRow(SU.Procedures.Select.HR_EmployeeList.ToString, _
                         New SqlParameter() {New SqlParameter("@Key", suGridCell.Value)})

                End Select
            End If
            Return MyBase.ValidateAdditionalRow(suGrid1, suGridCell, dr)
        Catch ex As Exception
            ' After the exception is logged, control falls through so the caller gets back the row
            ' it passed in.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return dr
    End Function
#End Region

#Region "Validate Control"
    ''' <summary>
    ''' Returns True when the cell is valid. A table and column this override recognises returns its
    ''' own answer and skips the base check. Unmatched tables or columns, and any exception, end in
    ''' MyBase.ValidateControl at the bottom.
    ''' </summary>
    Friend Overrides Function ValidateControl(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell) As Boolean
        Dim existingRow As DataRow
        Dim dv As DataView

        Try
            If suGrid1.DataView IsNot Nothing Then
                Select Case suGrid1.DataView.Table.TableName
                    Case SU.Procedures.Select.HR_EmployeeToBenefitPlans.ToString
                        Select Case suGridCell.Column.Key
                            Case SU.Fields.StartDate.ToString, SU.Fields.EndDate.ToString
                                ' Both columns of the pair go to ValidatePairedDates with the same
                                ' two field names, so an edit to either end is handled by one
                                ' call.
                                Return ValidatePairedDates(suGrid1, suGridCell, SU.Fields.StartDate.ToString, SU.Fields.EndDate.ToString)

                            Case SU.Fields.Label1StartDate.ToString, SU.Fields.Label1EndDate.ToString
                                Return ValidatePairedDates(suGrid1, suGridCell, SU.Fields.Label1StartDate.ToString, SU.Fields.Label1EndDate.ToString)

                        End Select
                    Case SU.Procedures.Select.HR_BenefitDescriptions.ToString
                        Select Case suGridCell.Column.Key
                            Case SU.Fields.BenefitDescription.ToString
                                ' A blank or whitespace-only description is rejected before any
                                ' duplicate checks run.
                                If suGridCell.Text.Trim = "" Then
                                    suGrid1.ValidationChange(suGridCell, "Required Field", ValidationCodes.Required)
                                    Return False
                                End If
                                ' Without a benefit type there is no key to check duplicates
                                ' against, so the cell is accepted with an empty message.
                                If suGridCell.Row.Cells(SU.Fields.BenefitTypeKey.ToString).Value Is DBNull.Value Then
                                    suGrid1.ValidationChange(suGridCell, "", ValidationCodes.NoInvalidData)
                                    Return True
                                End If
                                ' A new DataView over the same table is filtered so that the
                                ' grid's own view and its filter are left untouched.
                                dv = New DataView(suGrid1.DataView.Table)
                                With dv
                                    ' For a type key of 5 and the text Dental, the filter is
                                    ' "BenefitTypeKey = 5 And BenefitDescription = " followed by
                                    ' SQLExpression's form of Dental. The key is concatenated
                                    ' unquoted.
                                    .RowFilter = SU.Fields.BenefitTypeKey.ToString() & " = " & suGridCell.Row.Cells(SU.Fields.BenefitTypeKey.ToString()).Value.ToString() & " And " & _
                                                    SU.Fields.BenefitDescription.ToString & " = " & EVDERELData.SQLExpression(suGridCell.Text)
                                    ' A duplicate needs more than one match, so a single matching
                                    ' row is allowed, such as the edited row when it already holds
                                    ' this text.
                                    If .Count > 1 Then
                                        suGrid1.ValidationChange(suGridCell, "Duplicate Description", ValidationCodes.Duplication)
                                        Return False
                                    End If
                                End With
                                ' The grid table only holds loaded rows, so the database is also
                                ' asked for a saved description with the same type and text. Any
                                ' row it returns counts as a duplicate.
                                existingRow = GetDataRow(SU.Procedures.LookUp.HR_BenefitDescription.ToString, New SqlParameter() {New SqlParameter("@" & SU.Fields.BenefitTypeKey.ToString, suGridCell.Row.Cells(SU.Fields.BenefitTypeKey.ToString).Value), _
                                                                                 New SqlParameter("@" & SU.Fields.BenefitDescription.ToString, suGridCell.Text)})
                                If existingRow IsNot Nothing Then
                                    suGrid1.ValidationChange(suGridCell, "Duplicate Description", ValidationCodes.Duplication)
                                    Return False
                                End If
                                ' Required and RequiredNotFound are combined with Or so that one
                                ' call clears both marks.
                                suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Required Or ValidationCodes.RequiredNotFound)
                                Return True
                        End Select

                    ' This check ignores which column was edited. A row with UseAgeLimit ticked
                    ' but CheckBoxField unticked returns False, and the message goes on the
                    ' UseAgeLimit cell even when the checkbox itself was edited.
                    Case SU.Procedures.Search.HR_EmployeeRelationships.ToString
                        If EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.CheckBoxField.ToString).Value) = False AndAlso _
                                EVDERELMisc.ToBoolean(suGridCell.Row.Cells("UseAgeLimit").Value) = True Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells("UseAgeLimit"), "This row is not selected", ValidationCodes.Required)
                            Return False
                        End If
                        suGrid1.ValidationChange(suGridCell.Row.Cells("UseAgeLimit"), "", ValidationCodes.Required Or ValidationCodes.RequiredNotFound)
                        Return True


                    Case SU.Procedures.Select.HR_Employer.ToString
                        Select Case suGridCell.Column.Key
                            Case SU.Fields.LastName.ToString, SU.Fields.LegalBusinessName.ToString
                                ' At least one of the two names must have text. Both cells are
                                ' marked, or both are cleared, so their marks stay in step
                                ' whichever one was edited.
                                If suGridCell.Row.Cells(SU.Fields.LastName.ToString).Text = "" AndAlso suGridCell.Row.Cells(SU.Fields.LegalBusinessName.ToString).Text = "" Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.LastName.ToString), "Last Name and Legal Business Name cannot both be blank.", ValidationCodes.Required)
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.LegalBusinessName.ToString), "Last Name and Legal Business Name cannot both be blank.", ValidationCodes.Required)
                                    Return False
                                Else
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.LastName.ToString), "", ValidationCodes.Required Or ValidationCodes.RequiredNotFound)
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.LegalBusinessName.ToString), "", ValidationCodes.Required Or ValidationCodes.RequiredNotFound)
                                    Return True
                                End If

                        End Select

                    Case SU.Procedures.Search.HR_EmployeeTraining.ToString
                        Select Case suGridCell.Column.Key
                            Case SU.Fields.TrainingStartDate.ToString, SU.Fields.TrainingEndDate.ToString
                                Return ValidatePairedDates(suGrid1, suGridCell, SU.Fields.TrainingStartDate.ToString, SU.Fields.TrainingEndDate.ToString)

                        End Select

                    Case SU.Tables.EmployeeDetail.ToString
                        Select Case suGridCell.Column.Key
                            Case SU.Fields.FirstApplDate.ToString, SU.Fields.Hiredate.ToString
                                Return ValidatePairedDates(suGrid1, suGridCell, SU.Fields.FirstApplDate.ToString, SU.Fields.Hiredate.ToString)

                        End Select
                    Case SU.Tables.HR_Goals.ToString
                        Select Case suGridCell.Column.Key
                            Case SU.Fields.GoalDateField.ToString, SU.Fields.DateGoalMet.ToString

                                ' This check runs only when the control being validated is a date
                                ' entry with text and the row already has a goal date. When
                                ' DateCompare of the entered date against the goal date returns 1,
                                ' the goal date cell is marked invalid.
                                If TypeOf suGrid1.ValidationInformation Is suDateTimeEntry AndAlso suGridCell.Row.Cells(SU.Fields.GoalDateField.ToString).Value IsNot DBNull.Value AndAlso _
                                        DirectCast(suGrid1.ValidationInformation, suDateTimeEntry).TextBoxText <> "" AndAlso _
                                        EVDERELDates.DateCompare(CType(DirectCast(suGrid1.ValidationInformation, suDateTimeEntry), SuControlParent).DateValue, suGridCell.Row.Cells(SU.Fields.GoalDateField.ToString).Value) = 1 Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.GoalDateField.ToString), "Invalid Data", ValidationCodes.Required)
                                    Return False
                                End If

                                ' When the first check passes, the goal date and date goal met
                                ' pair still go through ValidatePairedDates.
                                Return ValidatePairedDates(suGrid1, suGridCell, SU.Fields.GoalDateField.ToString, SU.Fields.DateGoalMet.ToString)

                        End Select
                End Select
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return MyBase.ValidateControl(suGrid1, suGridCell)
    End Function

#End Region


#Region "Search Function"

    Protected Overrides Function MainSearchProcedure(ByVal SasBaseForm As ISasForms, ByRef Parameters() As SqlClient.SqlParameter, ByVal FullSearch As Boolean) As String
        Select Case SasBaseForm.Name
            Case SU.Forms.HR_Employer.ToString
                If FullSearch Then
                    Parameters = New SqlParameter() {New SqlParameter("@EmployerHistoryOnly", 0)}
                    Return SU.Procedures.Search.HR_EmployerHistory.ToString
                End If
                Return SU.Procedures.Search.HR_Employer.ToString
            Case SU.Forms.HR_Employee.ToString
                If FullSearch Then
                    Parameters = New SqlParameter() {New SqlParameter("@EmployeesOnly", 0)}
                    Return SU.Procedures.Search.HR_Employee.ToString
                End If
                Return SU.Procedures.Search.HR_Employee_keyword.ToString
        End Select

        Return MyBase.MainSearchProcedure(SasBaseForm, Parameters, FullSearch)
    End Function

    Protected Overrides Function SearchProcedure(ByVal suEntry1 As SuControlParent, ByRef Parameters() As System.Data.IDbDataParameter, ByVal FullSearch As Boolean) As String
        ' The procedure name comes from the two-argument overload. The Select below only fills in
        ' Parameters, except in the Case Else branch, which returns the base result instead of
        ' this name.
        Dim str As String = SearchProcedure(suEntry1, FullSearch)
        Try
            Select Case suEntry1.DataFieldName
                Case SU.Fields.BenefitDescriptionKey
                    ' When ValidationInformation is not a SuControlParent, Parameters is left as
                    ' it came in.
                    If TypeOf suEntry1.ValidationInformation Is SuControlParent Then
                        Parameters = New SqlParameter() {New SqlParameter("@BenefitKey", CType(suEntry1.ValidationInformation, SuControlParent).PrimaryKeyValue)}
                        Exit Select
                    End If
                Case SU.Fields.EmployerKey, SU.Fields.EmployeeDetailKey
                    ' Both fields are searched with the primary key of the parent data control,
                    ' passed as @EmployeeKey.
                    Parameters = New SqlParameter() {New SqlParameter("@EmployeeKey", suEntry1.SuDataControl.SuDataControl.PrimaryKey)}
                Case SU.Fields.HR_GoalsKey
                    Parameters = New SqlParameter() {New SqlParameter("@Key", suEntry1.SuDataControl.SuDataControl.PrimaryKey)}
                Case SU.Fields.PositionTypeUsageDescription
                    ' HR_Employee and HR_Missionvision search Internal position types, and
                    ' HR_Position searches External ones. Any other form leaves Parameters
                    ' unchanged.
                    Select Case suEntry1.ParentForm.Name
                        Case SU.Forms.HR_Employee.ToString, SU.Forms.HR_Missionvision.ToString
                            Parameters = New SqlParameter() {New SqlParameter("@PositionTypeUsageDescription", "Internal")}
                        Case SU.Forms.HR_Position.ToString
                            Parameters = New SqlParameter() {New SqlParameter("@PositionTypeUsageDescription", "External")}

                    End Select
                Case Else
                    Return MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        ' Also reached after a logged exception, so the name from the overload is still returned.
        Return str
    End Function
#End Region

#Region "AddBenefits"
    ''' <summary>
    ''' Enrolls every employee in SelectedEmployees in one benefit, with all fields taken from
    ''' BenefitDetails. The work runs in one transaction, so a failure for any employee undoes the
    ''' whole batch. Success returns UpdateResults(0, ""), and a failure returns
    ''' SystemExceptionMessage's result.
    ''' </summary>
    Public Function AddBenefits(ByVal SelectedEmployees As DataView, _
                            ByVal BenefitDetails As DataRow, _
                            ByVal RelationshipList As String, _
                            ByVal UseAgeLimitList As String) As UpdateResults
        Dim myConnection As New SqlConnection(ConnectionString)
        Dim myTransaction As SqlTransaction = Nothing
        Dim ResultsRow As DataRow
        Dim ResultObject As New UpdateResults(0, "")
        Dim Parameters() As SqlParameter
        Try

            Try
                myConnection.Open()

                ' The transaction is passed to every call in the loop, so all inserts run on this
                ' connection and commit or roll back together.
                myTransaction = myConnection.BeginTransaction

                For Each dr As DataRowView In SelectedEmployees
                    ' Add the employee to the benefit plan
                    Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, dr(SU.Fields.EmployeeKey.ToString)), _
                                        New SqlParameter("@" & SU.Fields.BenefitTypeKey.ToString, BenefitDetails(SU.Fields.BenefitTypeKey.ToString)), _
                                        New SqlParameter("@" & SU.Fields.BenefitDescriptionKey.ToString, BenefitDetails(SU.Fields.BenefitDescriptionKey.ToString)), _
                                        New SqlParameter("@" & SU.Fields.PercentBasedOnTypeKey.ToString, BenefitDetails(SU.Fields.PercentBasedOnTypeKey.ToString)), _
                                        New SqlParameter("@" & SU.Fields.StartDate.ToString, BenefitDetails(SU.Fields.StartDate.ToString)), _
                                        New SqlParameter("@" & SU.Fields.Percentage.ToString, BenefitDetails(SU.Fields.Percentage.ToString)), _
                                        New SqlParameter("@" & SU.Fields.EndDate.ToString, BenefitDetails(SU.Fields.EndDate.ToString)), _
                                        New SqlParameter("@" & SU.Fields.IRas_ErasKey.ToString, BenefitDetails(SU.Fields.IRas_ErasKey.ToString)), _
                                        New SqlParameter("@" & SU.Fields.DecimalValue.ToString, BenefitDetails(SU.Fields.DecimalValue.ToString)), _
                                        New SqlParameter("@" & SU.Fields.ReferenceIDNumber.ToString, BenefitDetails(SU.Fields.ReferenceIDNumber.ToString)), _
                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ' The returned row carries the new EmployeeToBenefitPlanKey, which keys the
                    ' relationship insert that follows, along with the type and employee keys.
                    ResultsRow = GetDataRow(SU.Procedures.Insert.HR_EmployeesToBenefitPlans.ToString, Parameters, myTransaction)

                    ' Relationship rows are written when either list has text, and both lists are
                    ' passed even when one of them is empty.
                    If RelationshipList <> "" Or UseAgeLimitList <> "" Then

                        Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeToBenefitPlanKey.ToString, ResultsRow(SU.Fields.EmployeeToBenefitPlanKey.ToString)), _
                                        New SqlParameter("@" & SU.Fields.BenefitTypeKey.ToString, ResultsRow(SU.Fields.BenefitTypeKey.ToString)), _
                                        New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, ResultsRow(SU.Fields.EmployeeKey.ToString)), _
                                        New SqlParameter("@RelationshipLkUpKeys", RelationshipList), _
                                        New SqlParameter("@AgeLimitRelationshipLkUpKeys", UseAgeLimitList), _
                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        SqlHelper.ExecuteNonQuery(myTransaction, CommandType.StoredProcedure, _
                                          SU.Procedures.Insert.Relationships_Employees_UsedInBenefitPlan.ToString, Parameters)
                    End If
                Next

                ' The commit happens only after every employee has been processed.
                myTransaction.Commit()

            Catch ex As Exception
                If myTransaction IsNot Nothing Then
                    ' The check for Nothing covers a failure in Open or BeginTransaction, before
                    ' any transaction exists.
                    myTransaction.Rollback()
                End If

                ' The exception is converted into the returned result instead of being thrown to
                ' the caller.
                ResultObject = SystemExceptionMessage(ex)
            End Try


        Finally

            ' The Finally block closes and disposes the connection on both success and failure.
            If myConnection IsNot Nothing AndAlso myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            myConnection.Dispose()
        End Try

        Return ResultObject

    End Function
#End Region
#Region "UpdateBenefits, CopyBenefits"
    ''' <summary>
    ''' Updates each selected employee's enrollment in the benefit with these details; the
    ''' relationship lists are applied as AddBenefits applies them.
    ''' </summary>
    Public Function UpdateBenefits(ByVal SelectedEmployees As DataView, _
                            ByVal BenefitDetails As DataRow, _
                            ByVal RelationshipList As String, _
                            ByVal UseAgeLimitList As String) As UpdateResults
        ' The update procedure takes no parameters beyond the shared benefit fields, so an empty
        ' array is passed.
        Return BenefitsToEmployees(SU.Procedures.Update.hrBenefitsEmployeesUpdate.ToString, SelectedEmployees, BenefitDetails, New SqlParameter() {}, RelationshipList, UseAgeLimitList)
    End Function

    ''' <summary>
    ''' Adds the benefit to each selected employee as a copy of the employee's enrollment in
    ''' BenefitToCopyKey, with its dependents when WithDependents is set.
    ''' </summary>
    Public Function CopyBenefits(ByVal SelectedEmployees As DataView, _
                            ByVal BenefitDetails As DataRow, _
                            ByVal BenefitToCopyKey As Integer, _
                            ByVal WithDependents As Boolean, _
                            ByVal RelationshipList As String, _
                            ByVal UseAgeLimitList As String) As UpdateResults
        ' The two copy parameters are appended after the benefit fields and before
        ' @CurrentUserKey.
        Return BenefitsToEmployees(SU.Procedures.Process.sphrBenefitsEmployeesCopyProcess.ToString, SelectedEmployees, BenefitDetails, _
                                   New SqlParameter() {New SqlParameter("@BenefitToCopyKey", BenefitToCopyKey), New SqlParameter("@WithDependents", WithDependents)}, _
                                   RelationshipList, UseAgeLimitList)
    End Function

    ''' <summary>
    ''' One transaction: for each selected employee the procedure with the benefit details (and
    ''' the extra parameters), then the relationship rows for the plan row it returns.
    ''' </summary>
    Private Function BenefitsToEmployees(ByVal ProcedureName As String, ByVal SelectedEmployees As DataView, ByVal BenefitDetails As DataRow, _
                            ByVal ExtraParameters() As SqlParameter, ByVal RelationshipList As String, ByVal UseAgeLimitList As String) As UpdateResults
        Dim myConnection As New SqlConnection(ConnectionString)
        Dim myTransaction As SqlTransaction = Nothing
        Dim ResultObject As New UpdateResults(0, "")
        Try
            myConnection.Open()
            myTransaction = myConnection.BeginTransaction
            For Each dr As DataRowView In SelectedEmployees
                ' A new list is built for each employee, because an SqlParameter cannot belong to
                ' more than one command's parameter collection at a time.
                Dim Parameters As New List(Of SqlParameter)
                Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, dr(SU.Fields.EmployeeKey.ToString)))
                ' The benefit fields are read from BenefitDetails by enum name. A column missing
                ' from BenefitDetails throws, which rolls back the batch.
                For Each Field As SU.Fields In New SU.Fields() {SU.Fields.BenefitTypeKey, SU.Fields.BenefitDescriptionKey, SU.Fields.PercentBasedOnTypeKey, SU.Fields.StartDate, SU.Fields.Percentage, _
                                                                SU.Fields.EndDate, SU.Fields.IRas_ErasKey, SU.Fields.DecimalValue, SU.Fields.ReferenceIDNumber}
                    Parameters.Add(New SqlParameter("@" & Field.ToString, BenefitDetails(Field.ToString)))
                Next
                For Each Parameter As SqlParameter In ExtraParameters
                    ' The extra parameters are cloned by name and value for the same reason, so
                    ' the one ExtraParameters array can be reused on every pass of the loop.
                    Parameters.Add(New SqlParameter(Parameter.ParameterName, Parameter.Value))
                Next
                Parameters.Add(New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                ' The procedure must return a row holding EmployeeToBenefitPlanKey, BenefitTypeKey
                ' and EmployeeKey whenever a relationship list is given. Those three values key
                ' the insert below.
                Dim ResultsRow As DataRow = GetDataRow(ProcedureName, Parameters.ToArray, myTransaction)

                If RelationshipList <> "" Or UseAgeLimitList <> "" Then
                    SqlHelper.ExecuteNonQuery(myTransaction, CommandType.StoredProcedure, SU.Procedures.Insert.Relationships_Employees_UsedInBenefitPlan.ToString, _
                        New SqlParameter("@" & SU.Fields.EmployeeToBenefitPlanKey.ToString, ResultsRow(SU.Fields.EmployeeToBenefitPlanKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.BenefitTypeKey.ToString, ResultsRow(SU.Fields.BenefitTypeKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, ResultsRow(SU.Fields.EmployeeKey.ToString)), _
                        New SqlParameter("@RelationshipLkUpKeys", RelationshipList), _
                        New SqlParameter("@AgeLimitRelationshipLkUpKeys", UseAgeLimitList), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                End If
            Next
            myTransaction.Commit()
        Catch ex As Exception
            ' Connection is Nothing once a transaction can no longer be used, as after a commit or
            ' when the server has already ended it. In that case Rollback is skipped rather than
            ' throwing again inside the Catch.
            If myTransaction IsNot Nothing AndAlso myTransaction.Connection IsNot Nothing Then myTransaction.Rollback()
            ResultObject = SystemExceptionMessage(ex)
        Finally
            ' Unlike AddBenefits, the connection here is always created before the Try, so it is
            ' never Nothing at this point.
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            myConnection.Dispose()
        End Try
        Return ResultObject
    End Function
#End Region

#Region "SickBankDeposits"
    ''' <summary>
    ''' Posts a sick bank deposit for each selected employee in one transaction: the employee's
    ''' leave for the sick bank is looked up (and added when there is none), then the time entry
    ''' is added. Each parameter set is completed with the row's @EmployeeKey.
    ''' </summary>
    Public Function SickBankDeposits(ByVal LeaveParameters() As SqlParameter, ByVal LeaveLookupParameters() As SqlParameter, _
                                     ByVal TimeParameters() As SqlParameter, ByVal SelectedEmployees As DataView) As UpdateResults
        Dim myConnection As New SqlConnection(ConnectionString)
        Dim myTransaction As SqlTransaction = Nothing
        Dim ResultObject As New UpdateResults(0, "")
        Try
            myConnection.Open()
            myTransaction = myConnection.BeginTransaction
            For Each drv As DataRowView In SelectedEmployees
                ' The key is read from each selected row and appended to all three parameter sets
                ' for that employee.
                Dim EmployeeKey As Object = drv(SU.Fields.EmployeeKey.ToString)
                ' The leave row is inserted only when the lookup returns no row. This keeps it to
                ' one insert per employee, and a later row in the same batch sees it, because the
                ' lookup runs inside the same transaction.
                If GetDataRow(SU.Procedures.LookUp.spprEmployeeLeavesLookUp.ToString, EmployeeParameters(LeaveLookupParameters, EmployeeKey), myTransaction) Is Nothing Then
                    SqlHelper.ExecuteNonQuery(myTransaction, CommandType.StoredProcedure, SU.Procedures.Insert.spprEmployeeLeavesInsert.ToString, EmployeeParameters(LeaveParameters, EmployeeKey))
                End If
                ' The time entry is inserted for every employee, whether or not a leave row had to
                ' be created first.
                SqlHelper.ExecuteNonQuery(myTransaction, CommandType.StoredProcedure, SU.Procedures.Insert.spprTimeCardsInsert.ToString, EmployeeParameters(TimeParameters, EmployeeKey))
            Next
            myTransaction.Commit()
        Catch ex As Exception
            If myTransaction IsNot Nothing AndAlso myTransaction.Connection IsNot Nothing Then myTransaction.Rollback()
            ResultObject = SystemExceptionMessage(ex)
        Finally
            If myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            myConnection.Dispose()
        End Try
        Return ResultObject
    End Function

    ''' <summary>
    ''' A copy of the parameters with @EmployeeKey added.
    ''' </summary>
    Private Shared Function EmployeeParameters(ByVal Parameters() As SqlParameter, ByVal EmployeeKey As Object) As SqlParameter()
        ' Each parameter is cloned by name and value, so the caller's arrays can be reused for
        ' every employee. Properties such as type, size and direction are not carried over.
        Dim Copy As New List(Of SqlParameter)
        For Each Parameter As SqlParameter In Parameters
            Copy.Add(New SqlParameter(Parameter.ParameterName, Parameter.Value))
        Next
        ' @EmployeeKey is appended last, after the caller's parameters.
        Copy.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey))
        Return Copy.ToArray
    End Function
#End Region
End Class
