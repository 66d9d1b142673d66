' The partial Payroll class here holds one search, two batch writers and one grid loader.
' ChecksToPrint runs its search procedure either on its own or inside a transaction the caller
' passes in. AdjustCustomFields and AdjustEmailAddresses each open their own connection and run
' stored procedures for every row of a DataView inside one transaction. They commit only when
' every call succeeds; otherwise they roll back and return the result of SystemExceptionMessage.
' EmployeeTaxesXReferences loads cross-reference rows through TaxesXReferences and then formats
' the grid.
Option Compare Text
Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.Data
Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Returns the first table of the check search, or Nothing after logging any exception, so
    ''' callers must test for Nothing. When a transaction is passed, the query runs on that
    ''' transaction's connection and can see its uncommitted changes.
    ''' </summary>
    Public Overrides Function ChecksToPrint(ByVal BatchKey As Integer, ByVal CheckType As SU.LookUpValues.CheckTypes, _
                                            ByVal trans As SqlTransaction) As System.Data.DataTable
        Dim p() As SqlParameter
        Dim ds As DataSet
        Try
            ReDim p(2)
            p(0) = New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey)
            p(1) = New SqlParameter("@" & SU.Fields.CheckTypeLkupKey.ToString, CheckType)
            ' The same CheckType value is sent twice: as its integer lookup key in p(1) and as its
            ' enum member name in p(2).
            p(2) = New SqlParameter("@" & SU.Fields.CheckType.ToString, CheckType.ToString)

            If trans Is Nothing Then
                ds = GetDataSet(SU.Procedures.Search.ChecksToPrint.ToString, CType(p, SqlParameter()))
            Else
                ds = JalnoRen.Data.SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, _
                                    SU.Procedures.Search.ChecksToPrint.ToString, p)
            End If
            ' If the procedure returns no result set, Tables(0) throws, and the catch turns that
            ' into a Nothing return.
            Return ds.Tables(0)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the NewValue column of each row in CustFieldView to the stored custom values, and may
    ''' first change the custom field's type. CustomFieldLkupKey picks the delete, insert and update
    ''' procedures and the key column used for every row. The result is (0, "") on success, -999 for
    ''' an unknown type, or the exception result after a rollback.
    ''' </summary>
    Public Function AdjustCustomFields(ByVal CustFieldView As System.Data.DataView, ByVal CustomFieldKey As Integer, _
            ByVal CustomFieldLkupKey As Integer, ByVal ConvertToNumeric As Boolean, ByVal ConvertToReferenced As Boolean) As UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing
        ' Result stays the success value unless the catch replaces it.
        Dim Result As New UpdateResults(0, "")
        Try
            ' The zero defaults only satisfy definite assignment. Every handled Case overwrites
            ' all four, and Case Else returns before they are read.
            Dim FieldDeleteProc As SU.Procedures.Delete = 0
            Dim FieldInsertProc As SU.Procedures.Insert = 0
            Dim FieldUpdateProc As SU.Procedures.Update = 0
            Dim FieldReferenceKeyField As SU.Fields = 0
            Select Case CustomFieldLkupKey
                Case SU.LookUpValues.CustomFields.EmplText
                    FieldDeleteProc = SU.Procedures.Delete.DeleteCustomStringValue
                    FieldInsertProc = SU.Procedures.Insert.InsertCustomStringValue
                    FieldUpdateProc = SU.Procedures.Update.UpdateCustomStringValue
                    FieldReferenceKeyField = SU.Fields.CustomStringValueKey

                Case SU.LookUpValues.CustomFields.EmplDec
                    FieldDeleteProc = SU.Procedures.Delete.DeleteCustomNumericValue
                    FieldInsertProc = SU.Procedures.Insert.InsertCustomNumericValue
                    FieldUpdateProc = SU.Procedures.Update.UpdateCustomNumericValue
                    FieldReferenceKeyField = SU.Fields.CustomNumericValueKey

                Case SU.LookUpValues.CustomFields.EmplRef
                    FieldDeleteProc = SU.Procedures.Delete.DeleteCustomReferencedValue
                    FieldInsertProc = SU.Procedures.Insert.InsertCustomReferencedValue
                    FieldUpdateProc = SU.Procedures.Update.UpdateCustomReferencedValue
                    FieldReferenceKeyField = SU.Fields.CustomReferencedValueKey

                ' Date values are deleted and updated through the date-value procedures.
                ' Inserts use the target type's procedure, or the date procedure when neither
                ' conversion flag is set.
                Case SU.LookUpValues.CustomFields.EmplDate
                    ' ConvertToNumeric is tested first, so if both flags are set, new values are
                    ' inserted through the numeric procedure.
                    If ConvertToNumeric = True Then
                        FieldInsertProc = SU.Procedures.Insert.InsertCustomNumericValue
                    ElseIf ConvertToReferenced = True Then
                        FieldInsertProc = SU.Procedures.Insert.InsertCustomReferencedValue
                    Else
                        FieldInsertProc = SU.Procedures.Insert.InsertCustomDateValue
                    End If
                    FieldDeleteProc = SU.Procedures.Delete.DeleteCustomDateValue
                    FieldUpdateProc = SU.Procedures.Update.UpdateCustomDateValue
                    FieldReferenceKeyField = SU.Fields.CustomDateValueKey
                Case Else
                    ' This returns before cn.Open, so the Finally block finds the connection
                    ' closed and only disposes it.
                    Return New UpdateResults(-999, "Unable to determine custom field type.")
            End Select
            cn.Open()
            ' With Serializable isolation, rows read by the procedures stay locked against
            ' concurrent changes until Commit or Rollback.
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            Dim p() As SqlParameter = Nothing
            'If converting from boolean to numeric change the custom field type
            If ConvertToNumeric = True Then
                ' GetDataRow is not given trans, so the field definition is read outside the
                ' transaction. The row's ID and RowVersionNumber are passed back as the Original_
                ' parameters. If no row is found, indexing dr throws, and the catch rolls back.
                Dim dr As DataRow = GetDataRow(SU.Procedures.Select.CustomFieldBySelect.ToString, "@Key", CustomFieldKey)
                ReDim p(6)
                p(0) = New SqlParameter("@" & SU.Fields.CustomFieldKey.ToString, dr(SU.Fields.CustomFieldKey.ToString))
                ' The stored type becomes the EmplDec lookup key, while @NewType carries the name
                ' of the Numeric enum member.
                p(1) = New SqlParameter("@" & SU.Fields.DataTypeLkupKey.ToString, SU.LookUpValues.CustomFields.EmplDec)
                p(2) = New SqlParameter("@NewType", SU.LookUpValues.CustomFields.Numeric.ToString)
                p(3) = New SqlParameter("@" & SU.Fields.Number.ToString, dr(SU.Fields.Number.ToString))
                p(4) = New SqlParameter("@Original_" & SU.Fields.ID.ToString, dr(SU.Fields.ID.ToString))
                p(5) = New SqlParameter("@Original_" & SU.Fields.RowVersionNumber.ToString, dr(SU.Fields.RowVersionNumber.ToString))
                p(6) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.CustomFieldByUpdate.ToString, p)

            ElseIf ConvertToReferenced = True Then   'change the custom field type
                ' This mirrors the numeric branch, but sets the EmplRef lookup key and the
                ' Referenced name.
                Dim dr As DataRow = GetDataRow(SU.Procedures.Select.CustomFieldBySelect.ToString, "@Key", CustomFieldKey)
                ReDim p(6)
                p(0) = New SqlParameter("@" & SU.Fields.CustomFieldKey.ToString, dr(SU.Fields.CustomFieldKey.ToString))
                p(1) = New SqlParameter("@" & SU.Fields.DataTypeLkupKey.ToString, SU.LookUpValues.CustomFields.EmplRef)
                p(2) = New SqlParameter("@NewType", SU.LookUpValues.CustomFields.Referenced.ToString)
                p(3) = New SqlParameter("@" & SU.Fields.Number.ToString, dr(SU.Fields.Number.ToString))
                p(4) = New SqlParameter("@Original_" & SU.Fields.ID.ToString, dr(SU.Fields.ID.ToString))
                p(5) = New SqlParameter("@Original_" & SU.Fields.RowVersionNumber.ToString, dr(SU.Fields.RowVersionNumber.ToString))
                p(6) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.CustomFieldByUpdate.ToString, p)

            Else
                'only update records with true values
                CustFieldView.RowFilter = SU.Fields.BooleanCustomValue.ToString & " = True"
            End If

            ' When converting to referenced, only the field definition changes and no row values
            ' are touched. Without any conversion flag, the view has just been filtered to rows
            ' whose BooleanCustomValue is True. With ConvertToNumeric, the caller's filter is used
            ' unchanged.
            If ConvertToReferenced = False Then
                For Each drv As DataRowView In CustFieldView
                    ' An empty NewValue means the value is being cleared. A row that already has a
                    ' value key is deleted, and a row without one is skipped.
                    If EVDEREL.EVDERELStrings.StringValue(drv.Row, "NewValue") = "" Then    'this converting to blank
                        If drv.Row(FieldReferenceKeyField.ToString) IsNot DBNull.Value Then
                            ReDim p(3)
                            p(0) = New SqlParameter("@" & FieldReferenceKeyField.ToString, drv.Row(FieldReferenceKeyField.ToString))
                            p(1) = New SqlParameter("@Original_" & SU.Fields.ID.ToString, drv.Row(SU.Fields.ID.ToString))
                            p(2) = New SqlParameter("@Original_" & SU.Fields.RowVersionNumber.ToString, drv.Row(SU.Fields.RowVersionNumber.ToString))
                            p(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, FieldDeleteProc.ToString, p)
                        End If
                    ElseIf drv.Row(FieldReferenceKeyField.ToString) Is DBNull.Value Then 'New row
                        ' Referenced fields insert by CustomFieldReferencedValueKey and
                        ' ReferencedID. Every other type also sends CustomFieldKey and Value. This
                        ' EmplRef path runs only when the field is already referenced, because a
                        ' conversion to referenced skips the loop.
                        If CustomFieldLkupKey = SU.LookUpValues.CustomFields.EmplRef Then
                            ReDim p(2)
                            p(0) = New SqlParameter("@" & SU.Fields.CustomFieldReferencedValueKey.ToString, drv.Row(SU.Fields.CustomFieldReferencedValueKey.ToString))
                            p(1) = New SqlParameter("@" & SU.Fields.ReferencedID.ToString, drv.Row("NewValue"))
                            p(2) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        Else
                            ReDim p(3)
                            p(0) = New SqlParameter("@" & SU.Fields.CustomFieldReferencedValueKey.ToString, drv.Row(SU.Fields.CustomFieldReferencedValueKey.ToString))
                            p(1) = New SqlParameter("@" & SU.Fields.CustomFieldKey.ToString, CustomFieldKey)
                            p(2) = New SqlParameter("@" & SU.Fields.Value.ToString, drv.Row("NewValue"))
                            p(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        End If
                        ' For a date field with ConvertToNumeric, FieldInsertProc is the numeric
                        ' insert, so new values go through the numeric procedure, not the date
                        ' one.
                        SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, FieldInsertProc.ToString, p)
                    Else    'Existing row
                        ' For existing referenced values, the key, the new ReferencedID and the
                        ' original ID and RowVersionNumber go to the referenced update procedure.
                        If CustomFieldLkupKey = SU.LookUpValues.CustomFields.EmplRef Then
                            ReDim p(5)
                            p(0) = New SqlParameter("@" & FieldReferenceKeyField.ToString, drv.Row(FieldReferenceKeyField.ToString))
                            p(1) = New SqlParameter("@" & SU.Fields.CustomFieldReferencedValueKey.ToString, drv.Row(SU.Fields.CustomFieldReferencedValueKey.ToString))
                            p(2) = New SqlParameter("@" & SU.Fields.ReferencedID.ToString, drv.Row("NewValue"))
                            p(3) = New SqlParameter("@Original_" & SU.Fields.ID.ToString, drv.Row(SU.Fields.ID.ToString))
                            p(4) = New SqlParameter("@Original_" & SU.Fields.RowVersionNumber.ToString, drv.Row(SU.Fields.RowVersionNumber.ToString))
                            p(5) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, FieldUpdateProc.ToString, p)
                        ElseIf ConvertToNumeric = True Then
                            ReDim p(3)
                            p(0) = New SqlParameter("@" & FieldReferenceKeyField.ToString, drv.Row(FieldReferenceKeyField.ToString))
                            p(1) = New SqlParameter("@Original_" & SU.Fields.ID.ToString, drv.Row(SU.Fields.ID.ToString))
                            p(2) = New SqlParameter("@Original_" & SU.Fields.RowVersionNumber.ToString, drv.Row(SU.Fields.RowVersionNumber.ToString))
                            p(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, FieldDeleteProc.ToString, p)
                            ReDim p(3)
                            p(0) = New SqlParameter("@" & SU.Fields.CustomFieldReferencedValueKey.ToString, drv.Row(SU.Fields.CustomFieldReferencedValueKey.ToString))
                            p(1) = New SqlParameter("@" & SU.Fields.CustomFieldKey.ToString, CustomFieldKey)
                            p(2) = New SqlParameter("@" & SU.Fields.Value.ToString, drv.Row("NewValue"))
                            p(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, FieldInsertProc.ToString, p)
                        Else
                            ' This is a plain same-type update. It passes both key columns, the
                            ' field key, the new value and the original ID and RowVersionNumber.
                            ReDim p(6)
                            p(0) = New SqlParameter("@" & FieldReferenceKeyField.ToString, drv.Row(FieldReferenceKeyField.ToString))
                            p(1) = New SqlParameter("@" & SU.Fields.CustomFieldReferencedValueKey.ToString, drv.Row(SU.Fields.CustomFieldReferencedValueKey.ToString))
                            p(2) = New SqlParameter("@" & SU.Fields.CustomFieldKey.ToString, CustomFieldKey)

                            p(3) = New SqlParameter("@" & SU.Fields.Value.ToString, drv.Row("NewValue"))
                            p(4) = New SqlParameter("@Original_" & SU.Fields.ID.ToString, drv.Row(SU.Fields.ID.ToString))
                            p(5) = New SqlParameter("@Original_" & SU.Fields.RowVersionNumber.ToString, drv.Row(SU.Fields.RowVersionNumber.ToString))
                            p(6) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, FieldUpdateProc.ToString, p)
                        End If
                    End If
                Next
            End If

            ' trans is always set by this point, since cn.BeginTransaction has run. Commit happens
            ' only after every row call has succeeded.
            If trans IsNot Nothing Then trans.Commit()

        Catch ex As Exception
            Result = Me.SystemExceptionMessage(ex)
            ' trans is still Nothing when cn.Open or BeginTransaction throws, so Rollback is
            ' guarded.
            If trans IsNot Nothing Then trans.Rollback()
        Finally
            ' The Finally block also runs after the early Return for an unknown type, so the
            ' connection is disposed on every path.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' For every selected row in EmployeeView, this sets the UsageField column to EmailSelected and
    ''' writes the whole email row through EmployeeEmailUpdate, all in one transaction. It returns
    ''' (0, "") on success or the exception result after a rollback.
    ''' </summary>
    Public Function AdjustEmailAddresses(ByVal EmployeeView As System.Data.DataView, ByVal EmailSelected As Boolean, _
            ByVal UsageField As String) As UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand
        Dim cmdInsert As New SqlCommand
        Dim trans As SqlTransaction = Nothing
        Dim Result As New UpdateResults(0, "")
        Try

            cn.Open()
            ' With no argument, BeginTransaction uses the connection's default isolation level,
            ' not the Serializable level used by AdjustCustomFields.
            trans = cn.BeginTransaction

            ' The filter is appended to the caller's current RowFilter, and it stays on the view
            ' after the method returns.
            EmployeeView.RowFilter += " and Selected = True"
            For Each drv As DataRowView In EmployeeView
                'Reset assignment
                drv(UsageField) = EmailSelected

                ' Because UsageField was written into the row first, the matching parameter
                ' carries the new flag. For example, UsageField "PayrollEmail" with EmailSelected
                ' True sends True in p(5). These row edits stay in the DataView even if the
                ' transaction is rolled back.
                Dim p(9) As SqlParameter
                p(0) = New SqlParameter("@" & SU.Fields.PersonnelKey.ToString, drv(SU.Fields.PersonnelKey.ToString))
                p(1) = New SqlParameter("@" & SU.Fields.StartDate.ToString, drv(SU.Fields.StartDate.ToString))
                p(2) = New SqlParameter("@" & SU.Fields.EmailTypeLkupKey.ToString, drv(SU.Fields.EmailTypeLkupKey.ToString))
                p(3) = New SqlParameter("@" & SU.Fields.EmailAddress.ToString, drv(SU.Fields.EmailAddress.ToString))
                p(4) = New SqlParameter("@" & SU.Fields.PrimaryEmail.ToString, drv(SU.Fields.PrimaryEmail.ToString))
                p(5) = New SqlParameter("@" & SU.Fields.PayrollEmail.ToString, drv(SU.Fields.PayrollEmail.ToString))
                p(6) = New SqlParameter("@" & SU.Fields.ReportEmail.ToString, drv(SU.Fields.ReportEmail.ToString))
                p(7) = New SqlParameter("@Original_" & SU.Fields.ID.ToString, drv(SU.Fields.ID.ToString))
                p(8) = New SqlParameter("@Original_" & SU.Fields.RowVersionNumber.ToString, drv(SU.Fields.RowVersionNumber.ToString))
                p(9) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.EmployeeEmailUpdate.ToString, p)

            Next

            ' Commit runs only after every selected row has been updated. One failure rolls back
            ' all the email updates.
            If trans IsNot Nothing Then trans.Commit()

        Catch ex As Exception
            Result = Me.SystemExceptionMessage(ex)
            If trans IsNot Nothing Then trans.Rollback()
        Finally
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return Result

    End Function
    'Selects the Pay code ID numbers this tax is assigned to.
    Public Sub EmployeeTaxesXReferences(ByRef GridControl As JalnoRen.SasControls.SuGrid, _
                                        ByVal EmployeeKey As Long, ByVal TaxKey As Integer?, ByVal ResetSelected As Boolean)
        Try

            ' @TaxKey is sent as DBNull when TaxKey has no value. For example, TaxKey 7 is sent as
            ' 7, and Nothing is sent as DBNull.
            Dim p(1) As SqlParameter
            p(0) = New SqlParameter("@EmployeeKey", EmployeeKey)
            p(1) = New SqlParameter("@TaxKey", System.DBNull.Value)
            If TaxKey.HasValue Then p(1).Value = CInt(TaxKey)

            ' The grid's own DataView is passed, so whatever TaxesXReferences does to it shows up
            ' in the grid formatted below.
            TaxesXReferences(GridControl.DataView, GetDataSet(SU.Procedures.Select.EmployeeTaxesXAssignedSelect.ToString, CType(p, SqlParameter())), _
                            ResetSelected, "Pay Codes", SU.Tables.EmployeeXTaxCode.ToString, SU.Fields.EmployeeTaxKey.ToString)

            ' After loading, the grid is sorted by ID, its ID, Description and Type columns are
            ' sized to the visible rows, and it scrolls to the last row. A filter on Selected =
            ' True is added, and only then is the grid made visible.
            With GridControl
                .ColumnSortIndicator("ID", Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)
                .ColumnAutoResize("ID", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
                .ColumnAutoResize("Description", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
                .ColumnAutoResize("Type", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
                .ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.LastRowInGrid)
                .ColumnFilterAdd(SU.Fields.Selected.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
                .Visible = True
            End With

        Catch ex As Exception
            ' Exceptions are logged and not rethrown, so the caller gets no signal. If the failure
            ' happens before the With block, the grid is left without the formatting and the
            ' Visible setting.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
