' Chooses the stored procedure and SQL parameters for an entry control's lookup, checks that a
' posting date's fiscal year (and for payables or receivables, its funds) has been started, copies
' font settings into extra row columns, and supplies filters and sorts for search grids.
' LookupProcedure returns the procedure name and hands the parameters back through its ByRef
' array, so the caller runs both together. Each method catches its own exceptions, logs them with
' LogSystemException and falls back to a default result ("" or the procedure name, False, or
' Nothing). Option Compare Text makes the = and > string operators here case-insensitive.
Option Compare Text
Option Explicit On
Option Strict On

Imports Infragistics.Win.UltraWinGrid
Imports ColumnFilter = NortaNix.ColumnFilter
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms

Imports NortaNix
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls

Partial Public Class SasBusiness
    Implements IBusiness

#Region " Search "

    ''' <summary>
    ''' Returns "" when the control has neither procedure set, leaving Parameters untouched. Two
    ''' cases return a different procedure than the configured one. Some branches set no parameters,
    ''' so the name can come back with Parameters still holding whatever the caller passed in. After
    ''' a logged exception the name already chosen is still returned.
    ''' </summary>
    Protected Overridable Function LookupProcedure(ByRef suEntry1 As SuControlParent, ByRef Parameters() As SqlParameter) As String
        Dim LookupProc As String = ""
        Try
            Dim ControlText As String
            Dim ControlPrimaryKeys As Dictionary(Of SU.Fields, SuControlParent)

            With suEntry1
                ' A configured Select procedure takes precedence over a LookUp procedure.
                If .ProcedureSelect <> SU.Procedures.Select.NONE Then
                    LookupProc = .ProcedureSelect.ToString
                ElseIf .ProcedureLookup <> SU.Procedures.LookUp.NONE Then
                    LookupProc = .ProcedureLookup.ToString
                Else
                    Return ""
                End If

                ' The trimmed text is the @ID value in most cases below.
                ControlText = .TextBoxText.Trim

                Select Case .DataFieldName
                    Case SU.Fields.Abbreviation
                        ' Sales tax abbreviations are looked up within the current batch, with a
                        ' null @Key.
                        If .DataTableName = SU.Tables.IN055SalesTax Then
                            Parameters = New SqlParameter() {New SqlParameter("@Key", DBNull.Value), New SqlParameter("@" & SU.Fields.BatchKey.ToString, .SuDataControl.BatchKey), New SqlParameter("@ID", ControlText)}
                        Else
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText)}
                        End If

                    Case SU.Fields.CheckNumberLkUpKey
                        ' Needs a dictionary holding both CheckTypeLkUpKey and CheckingAccountKey
                        ' controls; a missing entry makes Item throw, which is logged, and the
                        ' name is returned without new parameters. The check number uses the
                        ' control's value rather than its trimmed text.
                        If TypeOf suEntry1.ValidationInformation Is Dictionary(Of SU.Fields, SuControlParent) Then
                            ControlPrimaryKeys = CType(suEntry1.ValidationInformation, Dictionary(Of SU.Fields, SuControlParent))
                            Parameters = New SqlParameter() {New SqlParameter("@CheckNumber", suEntry1.TextBoxValue), New SqlParameter("@CheckTypeLkUpKey", ControlPrimaryKeys.Item(SU.Fields.CheckTypeLkUpKey).PrimaryKeyValue), New SqlParameter("@CheckingAccountKey", ControlPrimaryKeys.Item(SU.Fields.CheckingAccountKey).PrimaryKeyValue)}
                        Else
                            Return ""
                        End If

                    Case SU.Fields.CountryCodeLkUpKey
                        Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText), New SqlParameter("@Description", "CountryCode")}

                    Case SU.Fields.CustomFieldLkUpKey
                        Parameters = New SqlParameter() {New SqlParameter("@CustomFieldLkUpKey", suEntry1.SuDataControl.Tag), New SqlParameter("@Description", ControlText)}

                    Case SU.Fields.DefaultSortItem
                        'IN004
                        Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText)}

                    Case SU.Fields.FiscalYearEnd
                        'IN029
                        Parameters = New SqlParameter() {New SqlParameter("@FiscalYearEnd", ControlText)}

                    ' ValidationInformation may be Nothing, a single vendor control, or a
                    ' dictionary whose DefaultSortItem entry supplies the vendor key; any other
                    ' type leaves Parameters as passed in.
                    Case SU.Fields.GLAccountID
                        If .ValidationInformation Is Nothing Then
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText)}
                        ElseIf TypeOf .ValidationInformation Is SuControlParent Then
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText), New SqlParameter("@VendorKey", CType(.ValidationInformation, SuControlParent).PrimaryKeyValue)}
                        ElseIf TypeOf suEntry1.ValidationInformation Is Dictionary(Of SU.Fields, SuControlParent) Then
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText), New SqlParameter("@VendorKey", CType(.ValidationInformation, Dictionary(Of SU.Fields, SuControlParent)).Item(SU.Fields.DefaultSortItem).PrimaryKeyValue)}
                        End If

                    Case SU.Fields.InvoiceNumber
                        ' Parameters are built only when the control is both an ID column and part
                        ' of a composite key. Otherwise the procedure name is returned with
                        ' Parameters unchanged.
                        If (.IDColumn) And (.CompositeKey) Then
                            If TypeOf suEntry1.ValidationInformation Is Dictionary(Of SU.Fields, SuControlParent) Then
                                ControlPrimaryKeys = CType(suEntry1.ValidationInformation, Dictionary(Of SU.Fields, SuControlParent))
                                Parameters = New SqlParameter() {New SqlParameter("@InvoiceNumber", ControlText), New SqlParameter("@VendorKey", ControlPrimaryKeys.Item(SU.Fields.VendorKey).PrimaryKeyValue)}
                            Else
                                ' Without a dictionary, the vendor key comes from the data
                                ' control's first identity control.
                                Parameters = New SqlParameter() {New SqlParameter("@InvoiceNumber", ControlText), New SqlParameter("@VendorKey", .SuDataControl.IdentityControl(0).PrimaryKeyValue)}
                            End If
                        End If

                    Case SU.Fields.PositionTitleID
                        Parameters = New SqlParameter() {New SqlParameter("@PositionTitleID", ControlText), New SqlParameter("@EmployeeKey", .SuDataControl.BatchKey)}
                        ' Always uses IN1618, whatever procedure the control has configured, with
                        ' the batch key as @EmployeeKey.
                        Return SU.Procedures.LookUp.IN1618.ToString

                    Case SU.Fields.ProjectID
                        ' ValidationInformation itself is passed as the structure segment key, not
                        ' a control's key.
                        Parameters = New SqlParameter() {New SqlParameter("@StructureSegmentKey", .ValidationInformation), New SqlParameter("@ID", ControlText)}

                    Case SU.Fields.SubProjectID
                        Parameters = New SqlParameter() {New SqlParameter("@StructureSegmentKey", .SuDataControl.BatchKey), New SqlParameter("@ID", ControlText)}

                    Case SU.Fields.ReportCode
                        ' An empty report code skips the lookup. Non-numeric text makes CInt
                        ' throw; that is logged and the name is still returned.
                        If ControlText = "" Then
                            Return ""
                        End If

                        Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.FormDefinitionKey.ToString, .SuDataControl.BatchKey), New SqlParameter("@ReportSelectionNumber", CInt(ControlText))}

                    Case SU.Fields.RoomNumber
                        ' A combo box takes the room type key from its active row; otherwise the
                        ' building control's key scopes the room ID.
                        If TypeOf suEntry1 Is SuComboEntry Then
                            Dim drRooms As DataRow = CType(suEntry1, SuComboEntry).ActiveRow
                            Parameters = New SqlParameter() {New SqlParameter("@Key", EVDEREL.EVDERELNumbers.IntegerValue(drRooms, SU.Fields.RoomTypeLkUpKey.ToString))}
                        ElseIf TypeOf suEntry1.ValidationInformation Is SuControlParent Then
                            Parameters = New SqlParameter() {New SqlParameter("@BuildingKey", CType(suEntry1.ValidationInformation, SuControlParent).PrimaryKeyValue), New SqlParameter("@ID", ControlText)}
                        End If

                    Case SU.Fields.RoomTypeLkUpKey
                        ' ValidationInformation must be a building SuControlParent here. With no
                        ' building key chosen, the unscoped search procedure is returned with only
                        ' @ID.
                        If CType(.ValidationInformation, SuControlParent).PrimaryKeyValue Is DBNull.Value Then
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText)}
                            Return .ProcedureSearch.ToString
                        Else
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText), New SqlParameter("@BuildingKey", CType(.ValidationInformation, SuControlParent).PrimaryKeyValue)}
                        End If

                    Case SU.Fields.SourceCode, SU.Fields.StateCode
                        ' Without a linked country control, a fixed country key is used.
                        If TypeOf .ValidationInformation Is SuControlParent = False Then
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText), New SqlParameter("@CountryCodeLkUpKey", 745)}
                        ElseIf CType(.ValidationInformation, SuControlParent).TextBoxText Is DBNull.Value Then
                            ' When the linked country control's text is DBNull, the country key is
                            ' read from this control's Tag, which must convert to an Integer.
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText), New SqlParameter("@CountryCodeLkUpKey", CInt(CType(suEntry1, Control).Tag))}
                        Else
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText), New SqlParameter("@CountryCodeLkUpKey", CType(.ValidationInformation, SuControlParent).PrimaryKeyValue)}
                        End If

                    Case SU.Fields.SummarySegmentEndDate
                        'IN029
                        Parameters = New SqlParameter() {New SqlParameter("@FiscalYearEnd", CDate(ControlText))}

                    Case Else
                        ' Any other lookup-key field passes ValidationInformation as @Description.
                        If .DataFieldName.ToString().EndsWith("LkUpKey") Then
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText), New SqlParameter("@Description", .ValidationInformation)}
                        ElseIf TypeOf suEntry1 Is SuComboEntry AndAlso Not suEntry1.PrimaryKeyValue Is DBNull.Value AndAlso (TypeOf suEntry1.PrimaryKeyValue Is Short Or TypeOf suEntry1.PrimaryKeyValue Is Integer) AndAlso LookupProc.EndsWith("Select") Then
                            Parameters = New SqlParameter() {New SqlParameter("@Key", suEntry1.PrimaryKeyValue)}
                        Else
                            Parameters = New SqlParameter() {New SqlParameter("@ID", ControlText)}
                        End If
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return LookupProc
    End Function

    ''' <summary>
    ''' Returns True when the fiscal year for the entered date has been started. It returns False
    ''' after showing an Invalid validation message, or after a logged exception. The text must
    ''' parse as a date in every path.
    ''' </summary>
    Friend Overridable Function MonthVerify(ByVal suEntry1 As SuControlParent) As Boolean
        Dim Parameters() As SqlParameter
        Dim FundsNotStarted As String
        Dim ValidateProcedure As SU.Procedures.Validate

        Try
            If suEntry1.DataFieldName = SU.Fields.PostingMonth Then
                ' Built for every PostingMonth entry but sent only by the payables and receivables
                ' funds check below. ValidationInformation must convert to an Integer batch key.
                Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.BatchKey.ToString, CInt(suEntry1.ValidationInformation)), New SqlParameter("@" & SU.Fields.PostingDate.ToString, CDate(suEntry1.TextBoxText))}
                ValidateProcedure = SU.Procedures.Validate.NONE

                Select Case suEntry1.SasForm.Module
                    Case SU.LookUpValues.Modules.AccountsPayable
                        ValidateProcedure = SU.Procedures.Validate.PayablesMonthFunds
                    Case SU.LookUpValues.Modules.AccountsReceivable
                        ValidateProcedure = SU.Procedures.Validate.ReceivablesMonthFunds
                    ' Other modules only check that the fiscal year has started, the same test
                    ' used for non-PostingMonth fields.
                    Case Else
                        If CInt(SqlHelper.ExecuteScalar(ConnectionString(), CommandType.StoredProcedure, SU.Procedures.Validate.FiscalYearStarted.ToString, New SqlParameter() {New SqlParameter("@" & SU.Fields.PostingDate.ToString, CDate(suEntry1.TextBoxText))})) = 0 Then
                            suEntry1.ValidationChange("Fiscal Year for " & EVDEREL.EVDERELDates.Format(suEntry1.TextBoxText, "MM/yyyy") & " has not been started.", ValidationCodes.Invalid)
                            Return False
                        End If
                        Return True
                End Select

                ' The funds procedure returns the names of unstarted funds as text. Any non-empty
                ' result fails validation and lists those funds in the message.
                FundsNotStarted = CStr(SqlHelper.ExecuteScalar(ConnectionString(), CommandType.StoredProcedure, ValidateProcedure.ToString, Parameters))
                ' A null result converts to Nothing, which compares equal to "", so no row counts
                ' as all funds started.
                If FundsNotStarted > "" Then
                    suEntry1.ValidationChange("Fiscal Year for " & EVDEREL.EVDERELDates.Format(suEntry1.TextBoxText, "MM/yyyy") & " has not been started for the following funds: " & FundsNotStarted, ValidationCodes.Invalid)
                    Return False
                End If
                Return True
            End If

            ' Fields other than PostingMonth only need their fiscal year started.
            If CInt(SqlHelper.ExecuteScalar(ConnectionString(), CommandType.StoredProcedure, SU.Procedures.Validate.FiscalYearStarted.ToString, New SqlParameter() {New SqlParameter("@" & SU.Fields.PostingDate.ToString, CDate(suEntry1.TextBoxText))})) = 0 Then
                suEntry1.ValidationChange("Fiscal Year for " & EVDEREL.EVDERELDates.Format(suEntry1.TextBoxText, "MM/yyyy") & " has not been started.", ValidationCodes.Invalid)
                Return False
            End If
            Return True
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' Reached only after an exception, so a check that could not run counts as invalid.
        Return False
    End Function

    ''' <summary>
    ''' For the footer and detail font name entries, the rest of the chosen font is stored in the
    ''' matching extra columns. Other fields change nothing. The row must already have these
    ''' columns, or the assignment throws and is logged. Any columns written before the failure keep
    ''' their new values.
    ''' </summary>
    Friend Overridable Sub SaveAdditionalValues(ByVal suEntry1 As SUEntry, ByVal drExtraValues As DataRow)
        Try
            With CType(suEntry1, SuControlParent)
                Select Case .DataFieldName
                    Case SU.Fields.FooterFontName
                        drExtraValues(SU.Fields.FooterFontBold.ToString) = .TextBoxFontGet.Bold
                        drExtraValues(SU.Fields.FooterFontItalic.ToString) = .TextBoxFontGet.Italic
                        drExtraValues(SU.Fields.FooterFontUnderline.ToString) = .TextBoxFontGet.Underline
                        drExtraValues(SU.Fields.FooterFontStrikeout.ToString) = .TextBoxFontGet.Strikeout
                        drExtraValues(SU.Fields.FooterFontSize.ToString) = .TextBoxFontGet.Size
                        ' The color is stored as its 32-bit ARGB integer.
                        drExtraValues(SU.Fields.FooterForeColor.ToString) = .TextBoxForeColor.ToArgb

                    Case SU.Fields.DetailFontName
                        drExtraValues(SU.Fields.DetailFontBold.ToString) = .TextBoxFontGet.Bold
                        drExtraValues(SU.Fields.DetailFontItalic.ToString) = .TextBoxFontGet.Italic
                        drExtraValues(SU.Fields.DetailFontUnderline.ToString) = .TextBoxFontGet.Underline
                        drExtraValues(SU.Fields.DetailFontStrikeout.ToString) = .TextBoxFontGet.Strikeout
                        drExtraValues(SU.Fields.DetailFontSize.ToString) = .TextBoxFontGet.Size
                        drExtraValues(SU.Fields.DetailForeColor.ToString) = .TextBoxForeColor.ToArgb
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Saved search settings win unless IgnoreSaved is True. Fields with no rule of their own
    ''' return the saved filters when IgnoreSaved is False, and Nothing when it is True. Nothing is
    ''' also returned after a logged exception.
    ''' </summary>
    Friend Overridable Function SearchColumnFilters(ByVal suEntry1 As SuControlParent, ByVal IgnoreSaved As Boolean) As NortaNix.ColumnFilter()
        Dim NextGenKey As Integer

        Try
            If suEntry1.SearchSettingsSaved And Not IgnoreSaved Then
                Return suEntry1.SearchColumnFilters
            End If

            Select Case suEntry1.DataFieldName
                Case SU.Fields.CheckNumberLkUpKey
                    ' Hides rows whose check number key is null.
                    Return New ColumnFilter() {New ColumnFilter(SU.Fields.CheckNumberLkUpKey.ToString, FilterComparisionOperator.NotEquals, DBNull.Value)}

                Case SU.Fields.DefaultSortGroup
                    Return New ColumnFilter() {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, "True")}

                Case SU.Fields.AccountTypeKey, SU.Fields.CountyKey, SU.Fields.DeductionKey, SU.Fields.DeductionTypeKey, SU.Fields.DefaultSortItem, SU.Fields.LeaveCodeKey, SU.Fields.ProgramKey, SU.Fields.SalesTaxKey, SU.Fields.VendorKey
                    Return New ColumnFilter() {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, "True")}

                Case SU.Fields.NextGenBranchKey, SU.Fields.NextGenBranchID
                    ' The branch and department forms see every location. Other forms read the
                    ' branch key from the NextGeneration system settings.
                    If suEntry1.ParentForm.Name = SU.Forms.NextGenBranches.ToString OrElse suEntry1.ParentForm.Name = SU.Forms.NextGenDepartments.ToString Then
                        NextGenKey = 0
                    Else
                        NextGenKey = EVDEREL.EVDERELNumbers.IntegerValue(SystemDataRead(SU.SystemFields.NG.BranchKey.ToString, SU.LookUpValues.Modules.NextGeneration))
                    End If

                    ' Example: a stored branch key of 3 on any form but SystemSetup gives Active =
                    ' True and LocationKey = 3. A key of 0, or the SystemSetup form, gives Active
                    ' = True only. The first test uses ParentForm and this one uses SasForm.
                    If NextGenKey > 0 AndAlso suEntry1.SasForm.Name <> SU.Forms.SystemSetup.ToString Then
                        Return New ColumnFilter() {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, "True"), New ColumnFilter(SU.Fields.LocationKey.ToString, FilterComparisionOperator.Equals, NextGenKey)}
                    End If

                    Return New ColumnFilter() {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, "True")}

                Case SU.Fields.SourceCode, SU.Fields.StateCode
                    ' Filters by the linked country control's text when it has any, otherwise by
                    ' "US".
                    If suEntry1.ValidationInformation IsNot Nothing AndAlso CType(suEntry1.ValidationInformation, SuControlParent).TextBoxText > "" Then
                        Return New ColumnFilter() {New ColumnFilter(SU.Fields.CountryCode.ToString, FilterComparisionOperator.Equals, CType(suEntry1.ValidationInformation, SuControlParent).TextBoxText)}
                    End If

                    Return New ColumnFilter() {New ColumnFilter(SU.Fields.CountryCode.ToString, FilterComparisionOperator.Equals, "US")}

                Case Else
                    ' With IgnoreSaved set, no Return runs here, so the method ends by returning
                    ' Nothing.
                    If Not IgnoreSaved Then
                        Return suEntry1.SearchColumnFilters
                    End If
            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Sorts are never computed here; the control's own setting is returned as is.
    ''' </summary>
    Friend Overridable Function SearchColumnSorts(ByVal suEntry1 As SuControlParent) As ColumnSort()
        Return suEntry1.SearchColumnSorts
    End Function

#End Region

End Class
