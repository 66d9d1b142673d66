' Validates the text typed into lookup-style entry controls against database lookups and
' field-specific business rules, and reports each outcome through the control's ValidationChange
' with a ValidationCodes value. ValidateControlLookup is the entry point. It gets the control's
' lookup procedure, fetches candidate rows through its second overload (which opens a search
' screen when several rows match), and then sends the result to additional validation or to
' ValidateIDColumn. The six-argument ValidateIDColumn wraps the four-argument one, which applies
' the per-field rules and may replace the row it receives by reference; the wrapper then stores
' that row as the control's search row or as the data control's edit row. Two grid members decide
' whether a cell edit is cancelled and supply overridable data-set hooks. Option Compare Text
' makes every string =, <> and > comparison below case-insensitive, including form names, table
' names and check formats.
Option Compare Text

Imports System.Data.SqlClient
Imports EVDEREL
Imports NortaNix.SU
Imports JalnoRen.SasControls
Imports JalnoRen.Data
Imports NortaNix

Partial Public Class SasBusiness

#Region "Validate"
    ''' <summary>
    ''' Returns True when the entry is accepted. Every rejection also sets a message and code on the
    ''' control. If an exception occurs, it is logged and execution falls off the end, so the
    ''' function returns the default False.
    ''' </summary>
    Friend Overridable Function ValidateControlLookup(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent) As Boolean
        Try

            Dim commandParameters() As SqlParameter = Nothing
            ' An empty procedure name means this control has no lookup. commandParameters is
            ' passed on unchanged to the fetch and to ValidateIDColumn, so it must stay paired
            ' with this procedure name.
            Dim strLookupProcedure As String = LookupProcedure(suEntry1, commandParameters)
            ' And does not short-circuit, so all three tests run. A non-combo, non-ID control with
            ' no procedure has nothing to look up and can only go through additional validation.
            If strLookupProcedure = "" And Not (TypeOf suEntry1 Is SuComboEntry) And Not suEntry1.IDColumn Then
                If suEntry1.RequiresAdditionalValidation Then
                    Return ValidateAdditional(suEntry1)
                Else
                    suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                    Return True
                End If
            End If

            Dim dr As DataRow = Nothing

            ' A combo whose search row is already set (picked from its list) reuses that row
            ' without querying. A combo with no search row and no procedure reaches the code below
            ' with dr still Nothing.
            If TypeOf suEntry1 Is SuComboEntry And Not suEntry1.SearchDataRow Is Nothing Then
                'See if TextBoxText is associated with SearchDataRow
                dr = suEntry1.SearchDataRow
            Else
                If strLookupProcedure <> "" Then
                    dr = ValidateControlLookup(suEntry1, dr, strLookupProcedure, commandParameters)
                End If
            End If

            ' AllowAddNew stays True when no data control is attached. So whenever bolAllowAddNew
            ' is False, SuDataControl is known to be non-null, and the AndAlso below relies on
            ' that before it dereferences it.
            Dim bolAllowAddNew As Boolean = True
            If Not suEntry1.SuDataControl Is Nothing Then
                bolAllowAddNew = suEntry1.SuDataControl.AllowAddNew
            End If

            ' dr is Nothing when the query returned no rows, the user left the search screen
            ' without selecting, or no query ran.
            If dr Is Nothing Then
                ' And binds tighter than Or, so the inner test reads DataIsNew Or (Not AllowSaveAs
                ' And Not AllowChangeID). For example, with AllowAddNew False, an existing record
                ' and AllowSaveAs True, every term is False, so an unmatched ID is passed to
                ' ValidateIDColumn as a new key instead of being rejected.
                If suEntry1.IDColumn And (suEntry1.TextBoxText <> "" Or Not suEntry1.Required) Then
                    'Verify and get exact record
                    If Not bolAllowAddNew _
                        AndAlso (suEntry1.SuDataControl.DataIsNew _
                        Or Not suEntry1.SuDataControl.AllowSaveAs _
                        And Not suEntry1.SuDataControl.AllowChangeID) Then
                        suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.DataMisMatch)
                        Return False
                    Else
                        suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                        ' The complete code is set first so ValidateIDColumn can overwrite it with
                        ' a more specific result. The literal True marks the key as a new record.
                        Return ValidateIDColumn(suEntry1, dr, True, False, strLookupProcedure, commandParameters)
                    End If
                Else
                    ' This branch is reached by controls that are not ID columns and by required
                    ' ID columns left empty. AllowLookUpNotFound lets unmatched text stand, and
                    ' the indexed SearchDataRow setter clears the stored row.
                    If suEntry1.AllowLookUpNotFound Then
                        If suEntry1.RequiresAdditionalValidation Then
                            Return ValidateAdditional(suEntry1, dr)
                        Else
                            suEntry1.SearchDataRow(False, False, ValidationCodes.ValidateComplete) = Nothing
                            suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                            Return True
                        End If
                    Else
                        If TypeOf suEntry1 Is SuComboEntry Then
                            suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.DataMisMatch)
                            Return False
                        Else
                            ' A non-combo entry is emptied to DBNull and its search row is
                            ' cleared. An empty box at this point means a required value is
                            ' missing, so that message replaces the generic one.
                            suEntry1.ChangeData(DBNull.Value, "", "Invalid Entry", "", ValidationCodes.DataMisMatch)
                            suEntry1.SearchDataRow = Nothing
                            If suEntry1.TextBoxText = "" Then
                                suEntry1.ValidationMessageError = "This is a required field."
                            End If
                            Return False
                        End If
                    End If
                End If
            ElseIf suEntry1.IDColumn Then
                Return ValidateIDColumn(suEntry1, dr, False, False, strLookupProcedure, commandParameters)
            Else
                ' The matched row is stored before additional validation runs, so it stays set
                ' even when that validation fails.
                suEntry1.SearchDataRow(False, True, ValidationCodes.ValidateComplete) = dr
                If suEntry1.RequiresAdditionalValidation Then
                    If ValidateAdditional(suEntry1, dr) Then
                        suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                        Return True
                    Else
                        ' The generic message is supplied only when ValidateAdditional left no
                        ' message of its own.
                        If suEntry1.ValidationMessageError = "" Then
                            suEntry1.ValidationChange("Invalid data.", "", ValidationCodes.DataMisMatch)
                        End If
                        Return False
                    End If
                Else
                    suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                    Return True
                End If
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Runs the lookup procedure and returns a single matching row. Exactly one row is taken
    ''' directly. Several rows open SearchScreen: when the user's choice is Selected, dr keeps
    ''' whatever value it has after that call, and any other outcome clears it. Zero rows return dr
    ''' as passed in, which is Nothing from the caller above.
    ''' </summary>
    Protected Function ValidateControlLookup(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal dr As DataRow, ByVal strLookupProcedure As String, ByVal commandParameters() As SqlParameter) As DataRow
        Try
            Dim ds As DataSet = GetDataSet(strLookupProcedure, commandParameters)
            If Not ds Is Nothing Then
                ' The view covers the whole first table, so the search screen lists every row the
                ' procedure returned.
                If ds.Tables(0).Rows.Count > 1 Then
                    Dim dv As DataView = ds.Tables(0).DefaultView
                    Dim sel As NortaNix.SearchSelection = SearchScreen(suEntry1, dv, dr, False, strLookupProcedure, commandParameters, Nothing, Nothing)
                    If sel <> SearchSelection.Selected Then
                        dr = Nothing
                    End If

                Else
                    If ds.Tables(0).Rows.Count = 1 Then
                        dr = ds.Tables(0).Rows(0)
                    End If
                End If
            End If
            ds.Dispose()
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return dr
    End Function

    ''' <summary>
    ''' Runs the per-field rules and, only when they pass, decides where the row goes. A new record
    ''' becomes the search row. An existing record is marked changed and becomes the data control's
    ''' edit row. Any failure, or an exception, returns the default False and stores nothing.
    ''' </summary>
    Friend Overridable Function ValidateIDColumn(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByRef dr As DataRow, ByRef bolNewRecord As Boolean, ByRef bolFoundNewRow As Boolean, ByVal strLookupProcedure As String, ByVal commandParameters() As SqlParameter) As Boolean
        Try
            ' The inner call may replace dr and set both flags by reference. The branches below
            ' depend on those updated values, not on the values the caller passed in.
            If ValidateIDColumn(suEntry1, dr, bolNewRecord, bolFoundNewRow) Then

                If bolNewRecord Then
                    If Not TypeOf suEntry1 Is SuComboEntry Then
                        'If combo entry then update on Selected Combo Item Change, because search datarow is used to update combobox
                        suEntry1.SearchDataRow(False, True, ValidationCodes.ValidateComplete) = dr
                    End If

                    '"If Not" because datacontrol might have a handler
                    If Not suEntry1.ValidCode = ValidationCodes.GeneralError Then
                        suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                    End If
                Else

                    ' An existing record is reported as ValidateChanged rather than complete,
                    ' which separates loading a stored record from accepting new input.
                    suEntry1.ValidationChange("", "", ValidationCodes.ValidateChanged)
                    If Not suEntry1.SuDataControl Is Nothing Then
                        Dim bolDifferentTable As Integer
                        ' The table-name test is case-insensitive. A row whose table is not named
                        ' after the procedure did not come from that procedure's result, for
                        ' example a combo's list row.
                        If strLookupProcedure = "" OrElse dr.Table.TableName = strLookupProcedure Then
                            bolDifferentTable = 0
                        Else
                            bolDifferentTable = 1
                        End If

                        ' Only non-composite combos re-fetch a foreign row, and only when the
                        ' inner validation did not just supply a fresh row. That case is shown by
                        ' bolFoundNewRow being set by the property-list rule.
                        If bolDifferentTable And TypeOf suEntry1 Is SuComboEntry _
                            And Not suEntry1.CompositeKey _
                            And Not bolFoundNewRow Then

                            dr = GetDataRow(strLookupProcedure, commandParameters)
                        End If

                        suEntry1.SuDataControl.EditDataRow = dr
                    End If
                End If

                Return True
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Applies the rule for the control's DataFieldName and returns False to reject or stop. dr is
    ''' ByRef and may be fetched, replaced or cleared. NewRecord and FoundNewDataRow tell the
    ''' wrapper how to store the row. Fields with no rule fall to the default primary-key check.
    ''' </summary>
    Friend Overridable Function ValidateIDColumn(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByRef dr As DataRow, ByRef NewRecord As Boolean, ByRef FoundNewDataRow As Boolean) As Boolean

        Try
            Select Case suEntry1.DataFieldName
                ' Description must be unique. For a combo, only typed text (no search row) is
                ' looked up, and any hit is a duplicate. For other controls, a hit conflicts when
                ' it is posted or belongs to another batch type. For example, an unposted row
                ' whose batch type equals the data control's batch type passes and returns True at
                ' the end.
                Case SU.Fields.Description
                    If Not suEntry1.SuDataControl Is Nothing Then
                        Dim bolNewDatarow As Boolean = False

                        If TypeOf suEntry1 Is SuComboEntry Then
                            If suEntry1.SearchDataRow Is Nothing Then
                                dr = GetDataRow(SU.Procedures.LookUp.Description.ToString(), "@Description", suEntry1.TextBoxText)
                                If Not dr Is Nothing Then
                                    bolNewDatarow = True
                                End If
                            Else
                                Return True
                            End If
                        Else
                            If dr Is Nothing Then
                                dr = GetDataRow(SU.Procedures.LookUp.Description.ToString(), "@Description", suEntry1.TextBoxText)
                            End If
                            If Not dr Is Nothing Then
                                If BooleanValue(dr, Fields.Posted.ToString) Or StringValue(dr, Fields.BatchTypeLkUpKey.ToString) <> suEntry1.SuDataControl.BatchType.ToString Then
                                    bolNewDatarow = True
                                End If
                            End If
                        End If

                        ' A duplicate on new data gets only a warning (second argument) with a
                        ' complete code, while an existing record gets a mismatch. Both return
                        ' False, so the wrapper stores no row.
                        If bolNewDatarow Then
                            If suEntry1.SuDataControl.DataIsNew Then
                                suEntry1.ValidationChange("", "This description already exists and will be changed when saved.", ValidationCodes.ValidateComplete)
                            Else
                                suEntry1.ValidationChange("This description is already in use.", "", ValidationCodes.DataMisMatch)
                            End If

                            Return False

                        End If
                    End If


                ' On the three listed forms, rows are re-read by the control's primary key. Other
                ' forms skip this rule and return True.
                Case SU.Fields.PropertyListKey
                    Dim strParentFormName As String = suEntry1.ParentForm.Name
                    Select Case strParentFormName
                        Case SU.Forms.Property.ToString, SU.Forms.WorkCenter.ToString, SU.Forms.Apartment.ToString
                            Dim prms() As SqlParameter = {New SqlParameter("@Key", suEntry1.PrimaryKeyValue)}
                            Dim ds As DataSet = GetDataSet(suEntry1.ProcedureSelect.ToString, prms)
                            If ds.Tables(0).Rows.Count > 0 Then
                                If ds.Tables(0).Rows.Count > 1 Then
                                    Dim dv As DataView = ds.Tables(0).DefaultView
                                    Dim sel As NortaNix.SearchSelection = SearchScreen(suEntry1, dv, dr, False, suEntry1.ProcedureSelect.ToString, prms, Nothing, Nothing)
                                    If sel = SearchSelection.Selected Then
                                        Dim intRec As Integer
                                        Dim dt As DataTable = dr.Table
                                        If dt.Rows.Count > 1 Then
                                            ' All rows except the selected one are deleted,
                                            ' walking backwards so that Added rows, which Delete
                                            ' removes at once, do not shift indexes not yet
                                            ' visited. AcceptChanges then removes the rows only
                                            ' marked deleted, leaving the table with the selected
                                            ' row alone.
                                            For intRec = dt.Rows.Count - 1 To 0 Step -1
                                                If Not dt.Rows(intRec) Is dr Then
                                                    dt.Rows(intRec).Delete()
                                                End If
                                            Next
                                            dt.AcceptChanges()
                                        End If
                                    Else
                                        dr = Nothing
                                        Return False
                                    End If

                                ElseIf ds.Tables(0).Rows.Count = 1 Then
                                    dr = ds.Tables(0).Rows(0)
                                    ' A single row is taken directly. The flag stops the wrapper
                                    ' from re-fetching it.
                                    FoundNewDataRow = True
                                End If
                            End If
                    End Select

                ' The check key has three parts held by separate controls that
                ' ValidationInformation maps by field. A missing part in that dictionary throws,
                ' and the Catch turns this into False. Controls that are not composite skip the
                ' rule.
                Case SU.Fields.CheckingAccountKey, SU.Fields.CheckNumber, SU.Fields.CheckTypeLkUpKey
                    If Not suEntry1.CompositeKey Then Exit Select
                    Dim dicFields As Dictionary(Of Fields, SuControlParent) = suEntry1.ValidationInformation
                    If suEntry1.TextBoxText = "" Then
                        suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.DataMisMatch)
                        Return False
                    Else
                        If TypeOf suEntry1 Is SuComboEntry Then
                            If suEntry1.PrimaryKeyValue Is DBNull.Value Then
                                suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.DataMisMatch)
                                Return False
                            End If
                        End If
                    End If

                    ' Or evaluates every part. While any part is still blank, validation is
                    ' cleared rather than failed, so a partly entered key shows no error.
                    If dicFields(Fields.CheckNumber).TextBoxText = "" Or dicFields(Fields.CheckingAccountKey).PrimaryKeyValue Is DBNull.Value _
                        Or dicFields(Fields.CheckTypeLkUpKey).PrimaryKeyValue Is DBNull.Value Then
                        suEntry1.ValidationChange("", "", ValidationCodes.ClearValid)
                        Return False
                    End If

                    ' CInt throws on a check number it cannot convert, which the Catch logs and
                    ' turns into False.
                    Dim commandParameters() As SqlParameter = {New SqlParameter("@CheckingAccountKey", dicFields(Fields.CheckingAccountKey).PrimaryKeyValue), _
                                                                New SqlParameter("@CheckNumber", CInt(dicFields(Fields.CheckNumber).TextBoxValue)), _
                                                                New SqlParameter("@CheckTypeLkUpKey", dicFields(Fields.CheckTypeLkUpKey).PrimaryKeyValue)}
                    dr = GetDataRow(dicFields(Fields.CheckNumber).ProcedureSelect.ToString(), commandParameters)
                    If dr Is Nothing Then
                        ' Only Bank Reconciliation accepts an unknown check, treating it as a new
                        ' record.
                        If suEntry1.SasForm.Name = SU.Forms.BankReconciliation.ToString Then
                            suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                            NewRecord = True
                            Return True
                        End If
                        InvalidCheckMessage(suEntry1, dicFields(Fields.CheckNumber), "Check not found.")
                        Return False
                    End If

                    ' The form's module decides which check format is required. On Free Check, a
                    ' module stored in the check number control's Tag overrides it. Community
                    ' accepts any format, and modules not listed impose no format rule.
                    Dim strModuleKey As LookUpValues.Modules = suEntry1.SasForm.Module
                    If suEntry1.SasForm.Name = SU.Forms.FreeCheck.ToString _
                        AndAlso TypeOf dicFields(Fields.CheckNumber).Tag Is SU.LookUpValues.Modules Then
                        strModuleKey = dicFields(Fields.CheckNumber).Tag
                    End If

                    Select Case strModuleKey
                        Case LookUpValues.Modules.Community
                        Case LookUpValues.Modules.AccountsPayable
                            If StringValue(dr, Fields.CheckFormat.ToString) <> "AP" Then
                                dicFields(Fields.CheckNumber).ValidationChange("This is not an Accounts Payable check.", "", ValidationCodes.DataMisMatch, True)
                                Return False
                            End If
                        Case LookUpValues.Modules.Payroll
                            If StringValue(dr, Fields.CheckFormat.ToString) <> "PR" Then
                                dicFields(Fields.CheckNumber).ValidationChange("This is not a Payroll check.", "", ValidationCodes.DataMisMatch, True)
                                Return False
                            End If
                    End Select

                    ' These are form-specific state rules. Issue, print and void forms need a
                    ' posted, unvoided check, and the voiding forms also reject cleared checks.
                    ' The void and reissue registers need a check that is already voided and
                    ' posted.
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.FreeCheck.ToString
                            If dr(SU.Fields.DateVoid.ToString) IsNot DBNull.Value Then
                                InvalidCheckMessage(suEntry1, dicFields(Fields.CheckNumber), "Check is voided.")
                                Return False
                            Else
                                If CBool(dr(SU.Fields.Posted.ToString)) = False Then
                                    InvalidCheckMessage(suEntry1, dicFields(Fields.CheckNumber), "Check is not posted.")
                                    Return False
                                End If
                            End If

                        Case SU.Forms.ChecksIssued.ToString, SU.Forms.Refunds.ToString, SU.Forms.PrintChecks.ToString, SU.Forms.CheckVoiding.ToString, SU.Forms.VoidReissueChecks.ToString, SU.Forms.VoidChecks.ToString
                            If dr(SU.Fields.DateVoid.ToString) IsNot DBNull.Value Then
                                InvalidCheckMessage(suEntry1, dicFields(Fields.CheckNumber), "Check is voided.")
                                Return False
                            Else
                                If CBool(dr(SU.Fields.Posted.ToString)) = False Then
                                    InvalidCheckMessage(suEntry1, dicFields(Fields.CheckNumber), "Check is not posted.")
                                    Return False
                                End If
                            End If
                            ' > "" is True for any non-empty Cleared value.
                            If StringValue(dr, SU.Fields.Cleared.ToString) > "" Then
                                Select Case suEntry1.SasForm.Name
                                    Case SU.Forms.CheckVoiding.ToString, SU.Forms.VoidReissueChecks.ToString, SU.Forms.VoidChecks.ToString
                                        InvalidCheckMessage(suEntry1, dicFields(Fields.CheckNumber), "Check is cleared.")
                                        Return False
                                    Case Else
                                End Select

                            End If

                        Case SU.Forms.CheckVoidRegister.ToString, SU.Forms.CheckReissueRegister.ToString
                            If dr(SU.Fields.DateVoid.ToString) Is DBNull.Value Then
                                InvalidCheckMessage(suEntry1, dicFields(Fields.CheckNumber), "Check is not voided.")
                                Return False
                            Else
                                If CBool(dr(SU.Fields.Posted.ToString)) = False Then
                                    InvalidCheckMessage(suEntry1, dicFields(Fields.CheckNumber), "Check is not posted.")
                                    Return False
                                End If
                            End If

                        Case Else

                    End Select

                    ' CompositeKey is known True here, so when the wrapper receives True it skips
                    ' its combo re-fetch and loads this same row again as the edit row.
                    suEntry1.ValidationChange("", "", ValidationCodes.ValidateChanged)
                    suEntry1.SuDataControl.EditDataRow = dr
                    Return True
                ' The cast throws for non-combo controls, which the Catch turns into False. When a
                ' row exists but nothing is selected, a new list row is created and its aliased
                ' key column is filled, unless FieldAlias reports NoKeySelected. Every path that
                ' does not throw returns True.
                Case SU.Fields.CustomReportKey
                    If Not dr Is Nothing And suEntry1.SearchDataRow Is Nothing Then
                        Dim drAddNewRow As DataRow = CType(suEntry1, SuComboEntry).ComboListNewSearchDataRow(dr)
                        Dim idfldsMatch() As Fields = FieldAlias(Nothing, Fields.CustomReportKey, drAddNewRow)
                        If idfldsMatch(0) <> SU.Fields.NoKeySelected Then
                            drAddNewRow(idfldsMatch(0).ToString) = dr(SU.Fields.CustomReportKey.ToString)
                        End If
                        Return True
                    ElseIf Not suEntry1.SearchDataView Is Nothing Then
                        Return True
                    End If

                ' A zero value blanks the text with a complete code and returns False, so zero
                ' shows as empty without an error. A nonzero value passes.
                Case SU.Fields.LetUserUpdateTotalVoucher
                    If suEntry1.TextBoxValue <> 0 Then
                        Exit Select
                    Else
                        suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                        suEntry1.TextBoxText = ""
                        Return False
                    End If

                ' Report titles must be unique. A matching row whose ReportName equals the
                ' control's Tag is the control's own report and passes. Any other match is
                ' rejected.
                Case SU.Fields.Title
                    dr = GetDataRow(SU.Procedures.LookUp.Title.ToString, "@ID", suEntry1.TextBoxText)
                    If dr Is Nothing Then
                        suEntry1.ValidationChange("", "", ValidationCodes.ValidateComplete)
                        Return True
                    ElseIf EVDERELStrings.ToString(suEntry1.Tag) <> StringValue(dr, SU.Fields.ReportName.ToString) Then
                        suEntry1.ValidationChange("Report name already exists.", "", ValidationCodes.DataMisMatch, True)
                        Return False
                    End If

                ' When the data control forbids switching records, a found row with a different
                ' primary key is a duplicate. For example, current key 5 against row key 7 is
                ' rejected, while row key 5 passes.
                Case Else
                    If Not suEntry1.SuDataControl Is Nothing Then
                        If Not dr Is Nothing AndAlso Not suEntry1.SuDataControl.AllowRecordChange AndAlso suEntry1.SuDataControl.PrimaryKey <> CLng(dr(suEntry1.SuDataControl.PrimaryKeyName.ToString)) Then
                            suEntry1.ValidationChange("This description is already in use.", "", ValidationCodes.DataMisMatch)
                            Return False
                        End If
                    End If
            End Select

            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Clears the control being validated and puts the error on the check number control. When both
    ''' arguments are the same control, the second call replaces the clear with the error.
    ''' </summary>
    Private Sub InvalidCheckMessage(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal txtCheckNumber As JalnoRen.SasControls.SuControlParent, ByVal ErrorMessage As String)
        suEntry1.ValidationChange("", "", ValidationCodes.ClearValid)
        txtCheckNumber.ValidationChange(ErrorMessage, "", ValidationCodes.DataMisMatch)
    End Sub

    ''' <summary>
    ''' Returns True to cancel the edit. Or evaluates every test, so a non-editable cell or column,
    ''' a band that disallows updates, or a grid set to NoUpdate all cancel. For OwnerUpdateOnly,
    ''' only the UpdateByUserKey column stays editable; every other column is cancelled.
    ''' </summary>
    Friend Overridable Function CancelEdit(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal GridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        If GridCell.Activation <> Infragistics.Win.UltraWinGrid.Activation.AllowEdit _
        Or GridCell.Column.CellActivation <> Infragistics.Win.UltraWinGrid.Activation.AllowEdit _
        Or GridCell.Band.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False _
        Or suGrid1.Editable = GridEditOptions.NoUpdate Then

            Return True

        ElseIf suGrid1.Editable = GridEditOptions.NoUpdate Then
            Return True
        ElseIf suGrid1.Editable = GridEditOptions.OwnerUpdateOnly Then
            If GridCell.Column.Key = SU.Fields.UpdateByUserKey.ToString Then
                Return False
            End If
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing here. A derived class may override it to supply a data set for a grid by
    ''' numeric key or by string ID.
    ''' </summary>
    Friend Overridable Function ExtraDataSet(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal PrimaryKey As Long) As DataSet
        Return Nothing
    End Function
    Friend Overridable Function ExtraDataSet(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal ID As String) As DataSet
        Return Nothing
    End Function

#End Region


End Class
