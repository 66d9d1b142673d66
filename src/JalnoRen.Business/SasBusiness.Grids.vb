' Prepares Infragistics grid rows after their data is loaded. PreSetGridRow saves each row's key
' value into its "OriginalValue" column and clears account numbers that no longer resolve,
' flagging the cell through ValidationChange. SetGridRow then applies per-table setup to the row:
' drop-down value lists, read-only activation, default flags, text colours and hidden rows.
' SetGridChildRows walks child bands depth-first and calls PreSetGridRow before SetGridRow on each
' child row, so a row is checked before it is formatted. Option Compare Text makes the "=" and
' Select Case string tests below case-insensitive, including the form-name, row-type and "Balance"
' checks.
Option Compare Text

Imports JalnoRen.Interfaces
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.Sql
Imports JalnoRen.DataTypes
Imports JalnoRen.SasControls
Imports JalnoRen.SasControls.CenterMsgBox
Imports JalnoRen.Export
Imports JalnoRen.Data
Imports JalnoRen.DataAccess
Imports JalnoRen.Enums
Imports System.ComponentModel
Imports TT.Interfaces
Imports System.Data.SqlClient
Imports NortaNix
Imports Activation = Infragistics.Win.UltraWinGrid.Activation


Partial Public Class SasBusiness

    Implements IBusiness, IDisposable

#Region "Business Layer Grid Functions"
    ''' <summary>
    ''' Works on one row at a time and swallows its own exceptions, so one bad row never stops the
    ''' recursive walk in SetGridChildRows.
    ''' </summary>
    Protected Sub PreSetGridRow(ByRef suGrid1 As SasControls.SuGrid, ByRef GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Try
            ' Processes pending window messages before the row is touched, so queued UI events
            ' (including a form close) run before the checks below.
            System.Windows.Forms.Application.DoEvents()
            ' Sets the control properties the first time any row of an uninitialized grid is
            ' prepared.
            If Not suGrid1.Initialized Then SetControlProperties(suGrid1)
            With GridRow
                'If the user has not entered a key value into the grid yet save the default GridRows record id for the current row
                If suGrid1.IDColumnKeyFieldName <> Fields.NONE AndAlso suGrid1.ColumnExists(suGrid1.IDColumnKeyFieldName.ToString & "OriginalValue", .Band.Index) AndAlso suGrid1.ColumnExists(suGrid1.IDColumnKeyFieldName.ToString, .Band.Index) Then
                    ' Runs only when an ID key field is set and both it and its "OriginalValue"
                    ' companion exist in this row's band; otherwise nothing is saved.
                    .Cells(suGrid1.IDColumnKeyFieldName.ToString & "OriginalValue").Value = .Cells(suGrid1.IDColumnKeyFieldName.ToString).Value
                End If

                Dim drAccount As DataRow
                Dim ValidationText As String

                ' Runs only when the account column is visible in this band and the cell holds a
                ' value whose displayed text is just its raw value, so no display entry stood in
                ' for the number.
                If Not suGrid1.ColumnHidden(Fields.AccountNumber.ToString, .Band.Index) Then
                    If Not .Cells(Fields.AccountNumber.ToString).Value Is DBNull.Value AndAlso .Cells(Fields.AccountNumber.ToString).Text = .Cells(Fields.AccountNumber.ToString).Value.ToString Then
                        ' The Account lookup decides the message: no row gives the generic text,
                        ' otherwise the account's acronym plus a suffix, e.g. acronym "XYZ" with
                        ' the inactive flag set gives "XYZ is not active for this fiscal year."
                        drAccount = GetDataRow(Procedures.LookUp.Account.ToString, "@Key", .Cells(Fields.AccountNumber.ToString).Value)
                        ValidationText = "This account number is no longer valid."
                        If Not drAccount Is Nothing Then
                            ValidationText = EVDERELStrings.StringValue(drAccount, Fields.AccountAcronym.ToString)
                            If EVDEREL.EVDERELMisc.BooleanValue(drAccount, Fields.AccountIsInactive.ToString) Then
                                ValidationText = ValidationText & " is not active for this fiscal year."
                            Else
                                ValidationText = ValidationText & " is no longer active."
                            End If
                        End If
                        ' The cell is flagged before it is cleared, and it is cleared whichever
                        ' message was built, so the row ends with no account number.
                        suGrid1.ValidationChange(.Cells(Fields.AccountNumber.ToString), ValidationText, SasControls.ValidationCodes.AccountIsInactive)
                        .Cells(Fields.AccountNumber.ToString).Value = DBNull.Value
                    End If
                End If
            End With
        Catch ex As Exception
            ' Errors are logged only when the grid has a form that is not closing, so exceptions
            ' raised during shutdown are silently dropped.
            If Not suGrid1.SasForm Is Nothing AndAlso Not suGrid1.SasForm.FormIsClosing Then LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Top-level rows only serve as entry points here; PreSetGridRow and SetGridRow run on their
    ''' descendants, not on the top-level rows themselves.
    ''' </summary>
    Protected Sub SetGridChildRows(ByRef suGrid1 As SasControls.SuGrid)
        For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In suGrid1.Rows
            If Row.HasChild Then
                SetGridChildRows(suGrid1, Row)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Recurses depth-first: each child row is prepared and set before its own children are
    ''' visited, at every band level.
    ''' </summary>
    Protected Sub SetGridChildRows(ByRef suGrid1 As SasControls.SuGrid, ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        For Each UGCB As Infragistics.Win.UltraWinGrid.UltraGridChildBand In row.ChildBands
            For i As Integer = 0 To UGCB.Rows.Count - 1
                PreSetGridRow(suGrid1, UGCB.Rows(i))
                SetGridRow(suGrid1, UGCB.Rows(i))
                If UGCB.Rows(i).HasChild Then
                    SetGridChildRows(suGrid1, UGCB.Rows(i))
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Row setup is chosen by the grid's DataTableName cast to Tables; tables with no case below
    ''' are left untouched. Being Overridable, a derived class can replace this per-row behaviour.
    ''' </summary>
    Friend Overridable Sub SetGridRow(ByRef suGrid1 As JalnoRen.SasControls.SuGrid, ByRef GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Try
            With GridRow
                Select Case CType(suGrid1.DataTableName, Tables)
                    Case Tables.ContactLead, Tables.ContactPeople
                        ' On the search engine form, contact rows keep their account key cell as
                        ' it is.
                        If Not suGrid1.SasForm.Name = Forms.SearchEngine.ToString Then
                            Dim strAcronym As String = .Cells(Fields.AccountTypeAcronym.ToString).Text
                            Dim dv As DataView
                            ' Drop-downs are cached per account-type acronym: the first row with
                            ' acronym "ABC" builds one with headers "ABC ID" and "ABC Description"
                            ' and stores it, and later "ABC" rows reuse it.
                            Dim dcAccountInfo As SasControls.suGridDropDown = suGrid1.DropDownCollection(strAcronym)
                            If dcAccountInfo Is Nothing Then
                                dv = SearchDataView(suGrid1, GridRow.Cells(Fields.AccountKey.ToString), Fields.AccountKey.ToString, strAcronym, False)
                                dcAccountInfo = suGrid1.DropDownControl(Nothing, 0, Fields.AccountKey.ToString, Fields.AccountName.ToString, 30, dv, strAcronym, False, Fields.AccountDescription.ToString)
                                dcAccountInfo.ColumnHeader(Fields.AccountName.ToString, strAcronym & " ID")
                                dcAccountInfo.ColumnHeader(Fields.AccountDescription.ToString, strAcronym & " Description")
                                suGrid1.DropDownCollection(strAcronym) = dcAccountInfo
                                suGrid1.ColumnAutoCompleteMode(GridRow.Band.Index, Fields.AccountKey.ToString)
                            End If
                            .Cells(Fields.AccountKey.ToString).ValueList = dcAccountInfo
                        End If
                    Case Tables.Customer
                        ' Needs the "OriginalValue" column to exist in the band; if it does not,
                        ' the exception is caught and logged below.
                        .Cells(Fields.AccountName.ToString() & "OriginalValue").Value = .Cells(Fields.AccountName.ToString).Value
                    Case Tables.Location
                        ' Uses the grid's ParentForm name here, while the other cases test
                        ' SasForm.
                        Select Case suGrid1.ParentForm.Name
                            Case Forms.LocationTimeSheet.ToString, Forms.LocationFixedEntry.ToString
                                ' Filters the ProjectSM table of the edit data set by location and
                                ' sorts by project number. A blank location uses the filter "1=0",
                                ' which matches nothing; location 12 gives "LocationNumber=12".
                                Dim dv As New DataView(suGrid1.SuDataControl.EditDataSet.Tables(Tables.ProjectSM.ToString), If(.Cells(Fields.LocationNumber.ToString).Text.Trim = "", "1=0", Fields.LocationNumber.ToString & "=" & .Cells(Fields.LocationNumber.ToString).Text), Fields.ProjectNumber.ToString, DataViewRowState.CurrentRows)
                                If dv.Count = 0 Then
                                    ' With no projects for the location, the project cell can be
                                    ' activated but not edited.
                                    .Cells(Fields.TimeSheetProjectNumber.ToString).Activation = Activation.ActivateOnly
                                Else
                                    ' The value list is keyed "Report" plus the location text,
                                    ' e.g. "Report12", so rows at the same location share a key.
                                    Dim vl As Infragistics.Win.ValueList = ValueListAdd(suGrid1, dv, "Report" & .Cells(Fields.LocationNumber.ToString).Text, Fields.TimeSheetProjectNumber.ToString, Fields.ProjectDescription.ToString, True)
                                    .Cells(Fields.TimeSheetProjectNumber.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
                                    .Cells(Fields.TimeSheetProjectNumber.ToString).ValueList = vl
                                    suGrid1.ColumnAutoCompleteMode(GridRow.Band.Index, Fields.TimeSheetProjectNumber.ToString)
                                End If
                        End Select
                    Case Tables.User
                        ' A null active flag marks a row whose flags are unset, so all three flags
                        ' are defaulted to False together; rows that already hold a value are left
                        ' as they are.
                        If .Cells(Fields.UserIsActive.ToString).Value Is DBNull.Value Then
                            .Cells(Fields.UserIsActive.ToString).Value = False
                            .Cells(Fields.UserIsEmployee.ToString).Value = False
                            .Cells(Fields.UserIsSalesPerson.ToString).Value = False
                        End If
                    Case Tables.ReportSelection
                        ' Only bands that have the project column get the drop-down.
                        If .Band.Columns.IndexOf(Fields.TimeSheetProjectNumber.ToString) >= 0 Then
                            ' The location becomes the @Key of the project search, with report
                            ' selection number 1, and the drop-down is keyed "Report" plus that
                            ' number. Unlike the contact case, it is built again for every row.
                            Dim intKey As Integer = IntegerValue(.Cells(Fields.LocationNumber.ToString).Value)
                            Dim dv As DataView = GetDataView(Procedures.Search.ReportSelectionProjects.ToString, New SqlParameter() {New SqlParameter("@Key", intKey), New SqlParameter("@ReportSelectionNumber", 1)})
                            Dim dcProjectInfo As SasControls.suGridDropDown = suGrid1.DropDownControl(Nothing, 0, Fields.TimeSheetProjectNumber.ToString, Fields.ProjectDescription.ToString, 30, dv, "Report" & CStr(intKey), False)
                            .Cells(Fields.TimeSheetProjectNumber.ToString).ValueList = dcProjectInfo
                            suGrid1.ColumnAutoCompleteMode(.Band.Index, Fields.TimeSheetProjectNumber.ToString)
                        End If
                    Case Tables.AccountAssignmentRemaining
                        ' Sales customers lock the service days-overdue cell; otherwise, rows
                        ' whose definition type text equals "Balance" lock the balance
                        ' days-overdue cell. At most one cell is locked.
                        If EVDERELMisc.ToBoolean(.Cells(Fields.IsSalesCustomerAr.ToString).Value) Then
                            .Cells(Fields.AcctReceivableDaysOverdueForService.ToString).Activation = Activation.ActivateOnly
                        ElseIf .Cells(Fields.DefinitionType.ToString).Text = Fields.Balance.ToString Then
                            .Cells(Fields.AcctReceivableDaysOverdueForBalance.ToString).Activation = Activation.ActivateOnly
                        End If
                    Case Tables.Contact
                        ' Checks that the column exists first, since contact grids may lack it; a
                        ' null inactive flag then defaults all three inactive flags to False.
                        If .Cells.IndexOf(Fields.CustomerIsInactive.ToString) >= 0 Then
                            If .Cells(Fields.CustomerIsInactive.ToString).Value Is DBNull.Value Then
                                .Cells(Fields.CustomerIsInactive.ToString).Value = False
                                .Cells(Fields.CustomerInactiveForced.ToString).Value = False
                                .Cells(Fields.ContactIsInactive.ToString).Value = False
                            End If
                        End If
                    Case Tables.ContactGroup
                        Select Case GridRow.Band.Index
                            Case 0
                                Dim strName As String = .Cells(Fields.ContactGroupDefinitionDescription.ToString).Text
                                ' Band 0 rows get a drop-down list built from the grid's
                                ' validation DataView and keyed by the row's definition
                                ' description.
                                Dim vlSource As Infragistics.Win.ValueList = ValueListAdd(suGrid1, DirectCast(suGrid1.ValidationInformation, DataView), strName, False)
                                .Cells(Fields.TempDefinitionValueNumber.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
                                .Cells(Fields.TempDefinitionValueNumber.ToString).ValueList = vlSource
                            Case 1, 2, 3 'Selections
                                ' Rows whose definition number is 604 get the value list keyed
                                ' "FN" on their operator cell.
                                If IntegerValue(.Cells(Fields.ContactGroupDefinitionNumber.ToString).Value) = 604 Then
                                    Dim vlSource As Infragistics.Win.ValueList = ValueListAdd(suGrid1, DirectCast(suGrid1.ValidationInformation, DataView), "FN", False)
                                    .Cells(Fields.OperatorSearch.ToString).ValueList = vlSource
                                End If
                                ' An operator equal to the row's default shows in dark gray;
                                ' operator 3 with default 3 is gray, while 4 with default 3 uses
                                ' the normal text colour.
                                If IntegerValue(.Cells(Fields.OperatorSearch.ToString).Value) = IntegerValue(.Cells(Fields.DefaultRow.ToString).Value) Then
                                    .Cells(Fields.OperatorSearch.ToString).Appearance.ForeColor = Color.DarkGray
                                Else
                                    .Cells(Fields.OperatorSearch.ToString).Appearance.ForeColor = SystemColors.ControlText
                                End If
                                ' Only band 1 rows are hidden, and only when the customer lacks
                                ' the website-links module. String.Contains is case-sensitive,
                                ' unlike the "=" tests.
                                If GridRow.Band.Index = 1 AndAlso .Cells(Fields.ControlTypeTitle.ToString).Text.Contains("Web Link") AndAlso Not SystemSettings.CustomerHasModule(LookUpValues.Modules.InfoTrackMessagesWebsiteLinks.ToString, False) Then
                                    .Hidden = True
                                End If
                        End Select
                    Case Tables.ContactGroupSelection
                        Select Case GridRow.Band.Index
                            Case 0
                                ' Band 0 definitions with no child selections are hidden; the
                                ' others get the same description-keyed drop-down as ContactGroup.
                                If .HasChild Then
                                    Dim strName As String = .Cells(Fields.ContactGroupDefinitionDescription.ToString).Text
                                    Dim vlSource As Infragistics.Win.ValueList = ValueListAdd(suGrid1, DirectCast(suGrid1.ValidationInformation, DataView), strName, False)
                                    .Cells(Fields.TempDefinitionValueNumber.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
                                    .Cells(Fields.TempDefinitionValueNumber.ToString).ValueList = vlSource
                                Else
                                    GridRow.Hidden = True
                                End If
                            Case 1, 2 'Selections
                                If IntegerValue(.Cells(Fields.OperatorSearch.ToString).Value) = IntegerValue(.Cells(Fields.DefaultRow.ToString).Value) Then
                                    .Cells(Fields.OperatorSearch.ToString).Appearance.ForeColor = Color.DarkGray
                                Else
                                    .Cells(Fields.OperatorSearch.ToString).Appearance.ForeColor = SystemColors.ControlText
                                End If
                        End Select
                    Case Tables.ContractAmendment
                        Select Case .Band.Index
                            Case 0
                                ' Auto-sizes the item text column of band 0 as each row is set.
                                suGrid1.ColumnPerformAutoResize(Fields.GeneralInformationItemText.ToString, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.None, 0)
                                Select Case .Cells(Fields.RowTypeName.ToString).Text
                                    Case "Detail"
                                        ' An image index of -1 removes the arrow button's image,
                                        ' and NoEdit stops the button from being used.
                                        .Cells(SasControls.SuGrid.SpecialColumnKeys.ArrowColumnIndexKey.ToString).ButtonAppearance.Image = -1
                                        .Cells(SasControls.SuGrid.SpecialColumnKeys.ArrowColumnIndexKey.ToString).Activation = Activation.NoEdit
                                        .Cells(Fields.GeneralInformationNumberAnnualHours.ToString).Activation = Activation.NoEdit
                                        .Cells(Fields.GeneralInformationAccountNumber.ToString).Activation = Activation.NoEdit
                                        .Cells(Fields.GeneralInformationIsCostAccount.ToString).Activation = Activation.NoEdit
                                        ' Child pay-rate cells of a Detail row are locked here,
                                        ' and band 1 rows lock them again from their parent's row
                                        ' type, so they end up locked whichever row is set first.
                                        If .HasChild Then
                                            For Each UGCB As Infragistics.Win.UltraWinGrid.UltraGridChildBand In .ChildBands
                                                For i As Integer = 0 To UGCB.Rows.Count - 1
                                                    UGCB.Rows(i).Cells(Fields.PayRateDisplay.ToString).Activation = Activation.NoEdit
                                                    UGCB.Rows(i).Cells(Fields.PayRateName.ToString).Activation = Activation.NoEdit
                                                Next
                                            Next
                                        End If
                                    Case "StubHeading" 'Don't show edit buttons for headings
                                        .Cells(SasControls.SuGrid.SpecialColumnKeys.ArrowColumnIndexKey.ToString).ButtonAppearance.Image = -1
                                        .Cells(SasControls.SuGrid.SpecialColumnKeys.ArrowColumnIndexKey.ToString).Activation = Activation.NoEdit
                                        .Cells(Fields.GeneralInformationIsCostAccount.ToString).Activation = Activation.NoEdit
                                    Case Else
                                        ' On the check-details forms, only the row for the
                                        ' invoice-number item loses its arrow button.
                                        If (suGrid1.SasForm.Name = Forms.CheckDetailsEdit.ToString Or suGrid1.SasForm.Name = Forms.CheckDetailsSearch.ToString) AndAlso .Cells(Fields.GeneralInformationItemText.ToString).Text = "vglCheckDetails.InvoiceNumber" Then
                                            .Cells(SasControls.SuGrid.SpecialColumnKeys.ArrowColumnIndexKey.ToString).ButtonAppearance.Image = -1
                                            .Cells(SasControls.SuGrid.SpecialColumnKeys.ArrowColumnIndexKey.ToString).Activation = Activation.NoEdit
                                        End If
                                End Select
                            Case 1
                                suGrid1.ColumnPerformAutoResize(Fields.GeneralInformationItemLabel.ToString, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.None, 1)
                                ' Looks at the parent row's type, so band 1 rows are locked only
                                ' under Detail parents.
                                If .ParentRow.Cells(Fields.RowTypeName.ToString).Text = "Detail" Then
                                    .Cells(Fields.PayRateDisplay.ToString).Activation = Activation.NoEdit
                                    .Cells(Fields.PayRateName.ToString).Activation = Activation.NoEdit
                                End If
                        End Select
                End Select
            End With
        Catch ex As Exception
            ' Follows the same rule as PreSetGridRow: errors are logged only when the form exists
            ' and is not closing.
            If Not suGrid1.SasForm Is Nothing AndAlso Not suGrid1.SasForm.FormIsClosing Then LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
End Class
