' Applies grid layout settings to an Infragistics UltraWinGrid-based SuGrid once its band 0 has
' columns, setting headers, visibility, widths, input lengths, cell activation, sort order,
' filters and drop-down lists. The settings are chosen first by the parent form's name (frmSearch,
' frmSelect or any other form), then by the data view's table name, AdditionalSelectInfo,
' OwnerName or DataTableName, with nested cases by owning form. Option Compare Text makes every =
' and Select Case string comparison in this file case-insensitive, while .NET methods such as
' Contains and Replace keep their own ordinal, case-sensitive rules. ColumnFormat runs first, the
' context-specific calls follow, and the grid's Initialized flag is set only if the whole sequence
' completes.
Option Compare Text

#Region "Imports"

Imports System.Data.Common
Imports System.Data.SqlClient
Imports CookComputing.XmlRpc
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports SasBaseClasses
Imports SasBaseClasses.BaseModule
Imports JalnoRen.SasControls
Imports JalnoRen.SasData
Imports JalnoRen.JalnoRen.Common
Imports NortaNix

#End Region

Partial Public Class SasBusiness

#Region "Control Properties"

    ''' <summary>
    ''' Moved from sasbase.vb due to size
    ''' </summary>
    ''' <param name="suGrid1"></param>
    ''' <remarks></remarks>
    Friend Overridable Sub SetControlProperties(ByRef _
    suGrid1 As SuGrid)
        ' The whole configuration sits in one Try, so an exception from any grid or data call
        ' stops the remaining settings for this grid and skips the Initialized assignment at the
        ' end; the Catch below decides whether to log it.
        Try
            With suGrid1
                ' A grid whose first band has no columns yet has nothing to configure, so the
                ' method returns here before ColumnFormat and without setting Initialized, leaving
                ' the grid looking unconfigured to any code that checks that flag.
                If .DisplayLayout.Bands(0).Columns.Count = 0 _
                Then
                    Exit Sub
                End If
                ' When PreferencesSet is True the method also returns early, so none of the
                ' default settings below run and Initialized is not set on this path either.
                If .PreferencesSet Then
                    Exit Sub
                End If
                ' Runs ahead of every form- and table-specific step below, for each grid that
                ' passed the two guards above.
                .ColumnFormat()

                ' Under Option Compare Text this comparison ignores case, so a form named
                ' "FRMSEARCH" or "frmsearch" takes this branch as well.
                If .ParentForm.Name = "frmSearch" Then
                    ' Both Federal ID columns are hidden only when the system setting is False;
                    ' when it is True this block leaves their visibility as ColumnFormat set it.
                    If Not NortaNix.SystemSettings. _
                    PrintFederalID Then
                        .ColumnHide(SU.Fields.FederalID.ToString, True)
                        .ColumnHide(SU.Fields.FederalIDLasFour.ToString, _
                                True)
                    End If

                    ' The data view's table name is matched against search and select procedure
                    ' names converted with ToString, plus the literal "DatabaseSearch"; a table
                    ' name that matches none of them gets no table-specific settings, but the
                    ' Sequence step after this Select still runs.
                    Select Case .DataView.Table.TableName
                        Case "DatabaseSearch"
                            For Each column In _
                            suGrid1.DisplayLayout.Bands(0).Columns
                                Select Case column.Key
                                    Case "name"
                                        column.Header.Caption = _
                                            "Database Name"
                                    Case Else
                                        column.Hidden = True
                                End Select
                            Next
                        ' The three searches share one Description width derived from the grid
                        ' font: with a font size of 8 the width is 22 * 8 = 176, and with 10 it is
                        ' 220.
                        Case SU.Procedures.Search.spSuSearch.ToString, _
                                SU.Procedures.Search.spEmployeeSearch. _
                                ToString, _
                                SU.Procedures.Search.spTcPayrollTasksSearch _
                                .ToString
                            .ColumnWidth(SU.Fields.Description.ToString, _
                                         22 * .Font.Size, 0)
                        Case SU.Procedures.Select.spAUserEntitiesSelect. _
                                ToString
                            ' Headers come from the form caption with " Search" replaced: a form
                            ' titled "Group Search" gives "Group ID" here and "Group Description"
                            ' below. String.Replace is case-sensitive whatever Option Compare
                            ' says, so a caption without the exact text " Search" is used
                            ' unchanged as the header.
                            .ColumnHeader(SU.Fields.GroupID.ToString, _
                                suGrid1.ParentForm.Text.Replace( _
                                " Search", " ID"))
                            .ColumnHeader(SU.Fields.Description.ToString, _
                                suGrid1.ParentForm.Text.Replace( _
                                " Search", " Description"))
                        Case SU.Procedures.Search.spGeneratedInvoicesSearch _
                                .ToString
                            ' The same ColumnHideExcluding call with InvoiceKey, True and band 0
                            ' is also made for the Entities table further down.
                            .ColumnHideExcluding(SU.Fields.InvoiceKey.ToString, True, 0)
                        Case SU.Procedures.Search.spDeductionPayeesSearch _
                                .ToString
                            ' Contains is a case-sensitive .NET call and the trailing space is
                            ' part of the match: a caption such as "Pay Stub Search" renames the
                            ' three check-number headers, while "Stubs" or "stub payees" leaves
                            ' them unchanged.
                            If .ParentForm.Text.Contains("Stub ") Then
                                .ColumnHeader("LastCheckNumber", "Last Stub Number")
                                .ColumnHeader("LastCheckNumberInBatch", "Last Stub Number in Batch")
                                .ColumnHeader("LastCheckNumberPrinted", "Last Stub Number Printed")
                            End If
                    End Select
                    ' Placed after the table-name Select, so Sequence is hidden for every grid on
                    ' the search form, whichever table case matched or if none did.
                    .ColumnHide(SU.Fields.Sequence.ToString, True)
                ' On the select form only the customers procedure gets a setting; every other
                ' table name there passes straight through to the Initialized step.
                ElseIf .ParentForm.Name = "frmSelect" Then
                    Select Case .DataView.Table.TableName
                        Case SU.Procedures.Search.spGetCustomers.ToString
                            .ColumnHide(SU.Fields.CSTZIPCODEPYRLKUPKEY.ToString, True, 0)
                    End Select
                Else
                    ' Any form other than the search and select forms is configured by
                    ' AdditionalSelectInfo: Advanced gets the task configuration drop-downs, and
                    ' every other value falls to the DataTableName switch in Case Else.
                    Select Case .AdditionalSelectInfo
                        Case SU.AdditionalSelectInfo.Advanced
                            ' Both IG columns of band 0 get the combo box column style from
                            ' SuGrid's own ColumnStyles enumeration rather than the Infragistics
                            ' ColumnStyle used elsewhere.
                            .ColumnStyleSet(SU.Fields.IGation.ToString, _
                                SuGrid.ColumnStyles.ComboBox, 0)
                            .ColumnStyleSet(SU.Fields.IGServiceFee.ToString, _
                                SuGrid.ColumnStyles.ComboBox, 0)
                            ' Both configuration columns take COMMON_TASK_LIMIT as the length and
                            ' a width scaled by font size, for example 12 * 10 = 120 with a font
                            ' size of 10.
                            .ColumnLength(SU.Fields.Configuration.ToString, _
                                          COMMON_TASK_LIMIT, _
                                          12 * .Font.Size)
                            .ColumnLength(SU.Fields.ConfigurationServiceFee.ToString, _
                                          COMMON_TASK_LIMIT, _
                                          12 * .Font.Size)
                            ' Adds two Boolean columns whose keys are the TaskID field name with
                            ' "Combine" and "With" appended; those same suffix strings are passed
                            ' to the two DropDownList calls below.
                            .ColumnAdd(SU.Fields.TaskID.ToString & "Combine",
                                       "", _
                                       True, _
                                       ColumnStyle.Default, _
                                       GetType(Boolean), _
                                       False, _
                                       -1)
                            .ColumnAdd(SU.Fields.TaskID.ToString & "With",
                                       "", _
                                       True, _
                                       ColumnStyle.Default, _
                                       GetType(Boolean), _
                                       False, _
                                       -1)
                            ' The lookup view and its key column depend on the owning screen:
                            ' Deduction, Package, PayCode, Employee or ReportSelectionPayrollData,
                            ' ProductionGroup and Leave each select a search procedure and key
                            ' field. Employee and ReportSelectionPayrollData share the employee
                            ' search, and keyField starts as PayCodeID until a case assigns it.
                            Dim dv As DataView = Nothing
                            Dim keyField As SU.Fields = SU.Fields.PayCodeID
                            Select Case .OwnerName
                                Case SU.Forms.Deduction.ToString
                                    dv = GetDataView(SU.Procedures.Search. _
                                   spDeductionsSearch.ToString)
                                    keyField = SU.Fields.DeductionID
                                Case SU.Forms.Package.ToString
                                    dv = GetDataView(SU.Procedures.Search. _
                                   spPackagesSearch.ToString)
                                    keyField = SU.Fields.PackageID
                                Case SU.Forms.PayCode.ToString
                                    dv = GetDataView(SU.Procedures.Search. _
                                   spPayCodeSearch.ToString)
                                    keyField = SU.Fields.PayCodeID
                                Case SU.Forms.Employee.ToString, _
                                     SU.Forms.ReportSelectionPayrollData.ToString
                                    dv = GetDataView(SU.Procedures.Search. _
                                   spEmployeeSearch.ToString)
                                    keyField = SU.Fields.EmployeeID
                                Case SU.Forms.ProductionGroup.ToString
                                    dv = GetDataView(SU.Procedures.Search. _
                                   spProductionGroups.ToString)
                                    keyField = SU.Fields.TreeID
                                Case SU.Forms.Leave.ToString
                                    dv = GetDataView(SU.Procedures.Search. _
                                   spLeavesSearch.ToString)
                                    keyField = SU.Fields.LeaveID
                            End Select
                            ' The view is sorted by the key field's name, for example
                            ' "DeductionID" when the owner is the Deduction screen. One DataView
                            ' instance is passed to both drop-downs, so both see this sort.
                            dv.Sort = keyField.ToString
                            ' Both drop-downs take the same sorted view, key field,
                            ' COMMON_TASK_LIMIT and band 0; they differ in target column, IG field
                            ' and the "Combine" or "With" suffix that matches the Boolean columns
                            ' added above.
                            .DropDownList(0, _
                                SU.Fields.Configuration.ToString, _
                                SU.Fields.Description.ToString, _
                                keyField.ToString, _
                                SU.Fields.IGTask.ToString, _
                                "", _
                                "Combine", _
                                0, _
                                COMMON_TASK_LIMIT, True, dv, False, "")
                            .DropDownList(0, _
                                SU.Fields.ConfigurationServiceFee.ToString, _
                                SU.Fields.Description.ToString, _
                                keyField.ToString, _
                                SU.Fields.IGConfigurationServiceFee.ToString, _
                                "", _
                                "With", _
                                0, _
                                COMMON_TASK_LIMIT, True, dv, False, "")
                        Case Else
                            ' The grid's DataTableName is assigned to a Tables enumeration
                            ' variable, and each Case below matches one member of that
                            ' enumeration.
                            Dim tableName As SU.Tables = .DataTableName
                            Select Case tableName
                                Case SU.Tables.Tasks
                                    ' Tasks grids hide the stub and approval key columns but
                                    ' explicitly show ReportSelectionDescription by passing False,
                                    ' then give it a readable header.
                                    .ColumnHide(SU.Fields.TaskStub.ToString, _
                                                True)
                                    .ColumnHide(SU.Fields.ApprovalStatusKeyLkUpKey.ToString, _
                                                True)
                                    .ColumnHide(SU.Fields.ReportSelectionDescription.ToString, False)
                                    .ColumnHeader(SU.Fields.ReportSelectionDescription.ToString, _
                                                 "Report Selection Description")
                                    ' Builds the sort string "OverrideSequence Desc,Description":
                                    ' override sequence descending first, with ties ordered by
                                    ' description.
                                    .SortFields = SU.Fields.OverrideSequence.ToString & " Desc," & _
                                                  SU.Fields.Description.ToString
                                    .ColumnCellActivation(SU.Fields.Description.ToString, Activation.ActivateOnly, 0)
                                    .ColumnHide(SU.Fields.ApprovalStatusDescription.ToString, True)
                                    .ColumnHide(SU.Fields.ReportSetDirectory.ToString, True)
                                    ' The filter on AvailableWebLink with Equals and True is added
                                    ' before that column is hidden on the next line, so the
                                    ' condition works through a column the user does not see.
                                    .ColumnFilterAdd(SU.Fields.AvailableWebLink.ToString, 0, FilterComparisionOperator.Equals, True, True)
                                    .ColumnHide(SU.Fields.AvailableWebLink.ToString, True)
                                Case SU.Tables.Entities
                                    .ColumnHideExcluding(SU.Fields.InvoiceKey.ToString, True, 0)
                                    ' Only the Entity screen makes this grid editable with
                                    ' ColumnUpdatesOnCellExit; on any other screen the Entities
                                    ' grid keeps its existing edit setting.
                                    If .SasForm.Name = SU.Forms.Entity.ToString Then
                                        .Editable = GridEditOptions.ColumnUpdatesOnCellExit
                                    End If
                                Case SU.Tables.EntityGroups
                                    ' GroupID is set as the grid's ID column before its input
                                    ' length and width are set.
                                    .IDColumnKeyFieldName = SU.Fields.GroupID
                                    .ColumnLength(SU.Fields.GroupID.ToString, _
                                                  COMMON_TASK_LIMIT, _
                                                  10 * .Font.Size)
                                    ' Description is limited to 40 with a width of 40 times the
                                    ' font size, for example 40 * 8 = 320 at a font size of 8.
                                    .ColumnLength(SU.Fields.Description.ToString, _
                                                  40, 40 * .Font.Size)
                                    ' Adds two helper columns whose keys are the GroupID field
                                    ' name with "Validation" and "OriginalValue" appended.
                                    .ColumnAdd(SU.Fields.GroupID.ToString & "Validation", True)
                                    .ColumnAdd(SU.Fields.GroupID.ToString & "OriginalValue", True)
                                    .ColumnSort(2)
                                Case SU.Tables.EntityGroupMaster
                                    ' Value gets a length of 50 and a width of 20 times the font
                                    ' size, while its ValueKey column is hidden.
                                    .ColumnLength(SU.Fields.Value.ToString, _
                                                  50, 20 * .Font.Size)
                                    .ColumnHide(SU.Fields.ValueKey.ToString, _
                                                True)
                                Case SU.Tables.EntityGroupMasterPayroll
                                    ' EntityGroupMasterPayroll grids are split again by data view
                                    ' table name; both listed searches hide Sequence, Type and
                                    ' WebOption, the demographics search also relabels the ID and
                                    ' name headers, and any other table name gets no settings
                                    ' here.
                                    Select Case .DataView.Table.TableName
                                        Case SU.Procedures.Search.spBackupsSearch.ToString
                                            .ColumnHide(SU.Fields.Sequence.ToString, True)
                                            .ColumnHide(SU.Fields.Type.ToString, True)
                                            .ColumnHide(SU.Fields.WebOption.ToString, True)
                                        Case SU.Procedures.Search.spEntitiesPayrollDemographicsSearch.ToString
                                            .ColumnHeader(SU.Fields.EmployeeID.ToString, "Employee/Payee ID")
                                            .ColumnHeader(SU.Fields.Name.ToString, "Employee/Payee Name")
                                            .ColumnHide(SU.Fields.Sequence.ToString, True)
                                            .ColumnHide(SU.Fields.Type.ToString, True)
                                            .ColumnHide(SU.Fields.WebOption.ToString, True)
                                    End Select
                                Case SU.Tables.Fields
                                    .ColumnHide(SU.Fields.StubInvoiceKey.ToString, True)
                                    ' The hide flag is the comparison itself: True on every screen
                                    ' except StubInvoice, so Description is visible only on the
                                    ' StubInvoice screen.
                                    .ColumnHide(SU.Fields.Description.ToString, suGrid1.SasForm.Name <> SU.Forms.StubInvoice.ToString)
                                    .ColumnHeader(SU.Fields.FieldName.ToString, "Field Name")
                                    .ColumnSort(1)
                                Case SU.Tables.ReportSelectionFields
                                    ' Only the Purge screen sets up the PurgeOption drop-down; on
                                    ' any other parent form this table gets no settings.
                                    Select Case .ParentForm.Name
                                        Case SU.Forms.Purge.ToString
                                            .DropDownList(.DropDownCollection("PurgeOption"), 0, "PurgeOptionKey", "Purge Option", 14, False)
                                            .ColumnCellDeactivation("PurgeOptionKey", Activation.ActivateOnly, True, 0)
                                    End Select
                                Case SU.Tables.ImportFieldStandard
                                    ' Hides the import definition's internal columns, adds
                                    ' validation helper columns and orders rows by TabIndex.
                                    .ColumnHide(SU.Fields.FieldName.ToString, True)
                                    .ColumnHide(SU.Fields.StubInvoiceKey.ToString, True)
                                    .ColumnHide(dsImport.Fields.ControlName.ToString, True)
                                    .ColumnHide(dsImport.Fields.EditType.ToString, True)
                                    .ColumnHide(dsImport.Fields.TextFieldName.ToString, True)
                                    .ColumnHide(dsImport.Fields.TabIndex.ToString, True)
                                    .ColumnHide(dsImport.Fields.MaxLength.ToString, True)
                                    .ColumnHide(dsImport.Fields.DisplayOnly.ToString, True)
                                    .ColumnHeader(dsImport.Fields.DisplayName.ToString, "Field")
                                    .ColumnAdd(SU.Fields.ArrayString.ToString & "Validation", True)
                                    .ColumnAdd(SU.Fields.Paycode.ToString & "Validation", True)
                                    .ColumnAdd(SU.Fields.EmployeeIDLkUp.ToString & "Validation", True)
                                    .SortFields = dsImport.Fields.TabIndex.ToString
                                    .ColumnCellActivation(SU.Fields.AvailableAudit.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.BatchTotalLimit2.ToString, Activation.ActivateOnly, 0)
                                    .ColumnStyle(SU.Fields.BatchTotalLimit2.ToString, ColumnStyle.CheckBox, 0)
                                    .ColumnLength(SU.Fields.EmployeeIDLkUp.ToString, 30, 0)
                                    ' The empty PayrollImport case leaves CustomImport untouched
                                    ' on that screen only; every other parent form hides it.
                                    Select Case .ParentForm.Name
                                        Case SU.Forms.PayrollImport.ToString
                                        Case Else
                                            .ColumnHide(SU.Fields.CustomImport.ToString, True)
                                    End Select
                                Case SU.Tables.ColumnProperties
                                    ' The column key comes from SuGrid's SpecialColumnKeys
                                    ' enumeration rather than from a data field.
                                    .ColumnCellDeactivation(JalnoRen.SasControls.SuGrid.SpecialColumnKeys.LabelFieldKey.ToString, Activation.ActivateOnly, True, 0)
                                ' An empty case: FieldsAllData grids get no table-specific
                                ' settings but still reach the Initialized step.
                                Case SU.Tables.FieldsAllData
                                Case SU.Tables.ReportSetsWithSelection
                                    .ColumnCellActivation(SU.Fields.Description.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.SetName.ToString, Activation.ActivateOnly, 0)
                                    ' ReportSelectionDescription becomes a visible drop-down list
                                    ' column with a "Report Selection" header, set through the
                                    ' Infragistics ColumnStyle enumeration.
                                    .ColumnStyle(SU.Fields.ReportSelectionDescription.ToString, ColumnStyle.DropDownList)
                                    .ColumnHide(SU.Fields.ReportSelectionDescription.ToString, False)
                                    .ColumnHeader(SU.Fields.ReportSelectionDescription.ToString, "Report Selection")
                                    ' Alignment is set directly on the band 0 Infragistics column
                                    ' found by key.
                                    .DisplayLayout.Bands(0).Columns(SU.Fields.ReportSelectionDescription.ToString).CellAppearance.TextHAlign = HAlign.Left
                                    .ColumnLength(SU.Fields.ReportSetsWithSelection.ToString, 255, 0)
                                Case SU.Tables.Screens
                                    .ColumnHide(SU.Fields.ScreenID.ToString, True)
                                    .ColumnHide(dsScreenPreferences.Fields.FieldName.ToString, True)
                                    .ColumnHide(dsScreenPreferences.Fields.ControlName.ToString, True)
                                    .ColumnHide(dsScreenPreferences.Fields.Header.ToString, True)
                                    .SortFields = SU.Fields.ScreenID.ToString
                                    .ColumnCellActivation(SU.Fields.AvailableAudit.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.BatchTotalLimit2.ToString, Activation.ActivateOnly, 0)
                                Case SU.Tables.Reports
                                    .ColumnCellActivation(SU.Fields.DisplayDirectory.ToString, Activation.ActivateOnly, 0)
                                    ' The ReportDirectory column is relabelled "Web Link Reports"
                                    ' when the customer has the Hosting module and is hidden
                                    ' otherwise.
                                    If NortaNix.SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.Hosting.ToString, False) Then
                                        .ColumnHeader(SU.Fields.ReportDirectory.ToString, "Web Link Reports")
                                    Else
                                        .ColumnHide(SU.Fields.ReportDirectory.ToString, True)
                                    End If
                                    ' On the WebLink screen the report description is only set to
                                    ' ActivateOnly; on any other screen it becomes a drop-down
                                    ' list built from the ReportDescription field.
                                    If suGrid1.SasForm.Name = SU.Forms.WebLink.ToString Then
                                        .ColumnCellActivation(SU.Fields.ReportDescription.ToString, Activation.ActivateOnly, 0)
                                    Else
                                        .DropDownList(0, SU.Fields.ReportDescription.ToString, SU.Fields.ReportDescription.ToString, SU.Fields.ReportDescription.ToString, SU.Fields.ReportDescription.ToString, "Account Group ID", 0, COMMON_TASK_LIMIT, True, False, "")
                                    End If
                                Case SU.Tables.AccountGroups
                                    ' The format uses hh and tt, so LastActivity shows a 12-hour
                                    ' clock with an AM/PM designator rather than a 24-hour time.
                                    .SetColumnFormat("LastActivity", _
                                                     "MM/dd/yyyy hh:mm tt", 0)
                                Case SU.Tables.AppTree
                                    ' AppTree grids get the approval tree drop-down on every
                                    ' screen; on the WebLink screen the description column is
                                    ' additionally set to ActivateOnly.
                                    .DropDownList(0, SU.Fields.ApprovalTreeDescription.ToString, SU.Fields.ApprovalTreeDescription.ToString, SU.Fields.ApprovalTreeID.ToString, SU.Fields.ApprovalTreeID.ToString, "Approval Tree ID", 0, COMMON_TASK_LIMIT, True, False, "")
                                    .ColumnCellActivation(SU.Fields.AutoEmail.ToString, Activation.ActivateOnly, 0)
                                    If suGrid1.SasForm.Name = SU.Forms.WebLink.ToString Then
                                        .ColumnCellActivation(SU.Fields.ApprovalTreeDescription.ToString, Activation.ActivateOnly, 0)
                                    End If
                                Case SU.Tables.Approvals
                                    .ColumnCellActivation("WebOption", Activation.ActivateOnly, 0)
                                    ' The column is added to the underlying DataTable only when
                                    ' IndexOf reports it missing, so a second call for the same
                                    ' table does not hit the DuplicateNameException that
                                    ' DataColumnCollection.Add raises for an existing name.
                                    If .DataView.Table.Columns.IndexOf("SelectUnselectAll") < 0 Then
                                        .DataView.Table.Columns.Add("SelectUnselectAll", GetType(Decimal))
                                    End If
                                    .ColumnHeader("SelectUnselectAll", "Select/Unselect All")
                                    ' The Summaries count acts as a first-run guard: summaries and
                                    ' sort columns are built only when band 0 has none yet.
                                    ' SortedColumns is cleared first so that SelectUnselectAll
                                    ' becomes the first sort key and WebOption the second.
                                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                        .GroupBySummariesInitialize()
                                        .GroupByBooleanSummaryAdd("AddRights", 0)
                                        .GroupByBooleanSummaryAdd("RemoveRights", 0)
                                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                                        .SortedColumnsAdd("SelectUnselectAll", 0, False, True)
                                        .SortedColumnsAdd("WebOption", 0, False, False)
                                    End If
                                Case SU.Tables.RoleScreens
                                    ' RoleScreens configures four bands, passed as the last
                                    ' argument; band 0 holds screens, while bands 1 to 3 hide
                                    ' ControlNameRightID and show a Permission column with its own
                                    ' value list.
                                    .ColumnHide(SU.Fields.RoleID.ToString, True)
                                    .ColumnHide(SU.Fields.ScreenID.ToString, True)
                                    .ColumnHide(SU.Fields.ModuleLkUp.ToString, True)
                                    .ColumnHide(SU.Fields.ControlNameRightID.ToString, False)
                                    .ColumnHeader(SU.Fields.ControlNameRightID.ToString, "Screen Permission")
                                    .ColumnWidth(SU.Fields.ControlNameRightID.ToString, 16 * .Font.Size, 0)
                                    .ColumnHeader(SU.Fields.ReportRightID.ToString, "Report Permission")
                                    .ColumnWidth(SU.Fields.ReportRightID.ToString, 16 * .Font.Size, 0)
                                    ' Band 0's report permission list is built with ValueListAdd
                                    ' and the key "FN"; bands 1, 2 and 3 each make their own
                                    ' ValueListAdd call with "FNR".
                                    .ColumnValueList(SU.Fields.ReportRightID.ToString, ValueListAdd(suGrid1, suGrid1.ValidationInformation, "FN", False), 0)
                                    .ColumnHeader(SU.Fields.Subsystem.ToString, "Module")
                                    .ColumnSortIndicator(SU.Fields.Subsystem.ToString, SortIndicator.Ascending, 0)
                                    .ColumnPerformAutoResize(SU.Fields.Subsystem.ToString, PerformAutoSizeType.VisibleRows, 0)
                                    .ColumnCellActivation(SU.Fields.ControlNameRightID.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.ReportRightID.ToString, Activation.NoEdit, 0)
                                    .ColumnHeader(SU.Fields.RightDescriptionKey.ToString, "Permission", 1)
                                    .ColumnWidth(SU.Fields.RightDescriptionKey.ToString, 16 * .Font.Size, 1)
                                    ' Band 0 shows ControlNameRightID (set False earlier in this
                                    ' case), whereas bands 1 to 3 hide it.
                                    .ColumnHide(SU.Fields.ControlNameRightID.ToString, True, 1)
                                    .ColumnWidth(SU.Fields.ScreenName.ToString, 30 * .Font.Size, 1)
                                    .ColumnValueList(SU.Fields.RightDescriptionKey.ToString, ValueListAdd(suGrid1, suGrid1.ValidationInformation, "FNR", False), 1)
                                    .ColumnSortIndicator(SU.Fields.ScreenName.ToString, SortIndicator.Ascending, 1)
                                    .ColumnCellActivation(SU.Fields.ScreenName.ToString, Activation.ActivateOnly, 1)
                                    .ColumnHeader(SU.Fields.RightDescriptionKey.ToString, "Permission", 2)
                                    .ColumnHide(SU.Fields.ControlNameRightID.ToString, True, 2)
                                    .ColumnWidth(SU.Fields.RightDescriptionKey.ToString, 16 * .Font.Size, 2)
                                    .ColumnValueList(SU.Fields.RightDescriptionKey.ToString, ValueListAdd(suGrid1, suGrid1.ValidationInformation, "FNR", False), 2)
                                    .ColumnSortIndicator(SU.Fields.ScreenName.ToString, SortIndicator.Ascending, 2)
                                    .ColumnCellActivation(SU.Fields.ScreenName.ToString, Activation.ActivateOnly, 2)
                                    ' Bands 2 and 3 switch their name column to SuGrid's ComboBox
                                    ' style; band 2 uses ScreenName and band 3 uses Description.
                                    .ColumnStyleSet(SU.Fields.ScreenName.ToString, SuGrid.ColumnStyles.ComboBox, 2)
                                    .ColumnHeader(SU.Fields.RightDescriptionKey.ToString, "Permission", 3)
                                    .ColumnHide(SU.Fields.ControlNameRightID.ToString, True, 3)
                                    .ColumnWidth(SU.Fields.RightDescriptionKey.ToString, 16 * .Font.Size, 3)
                                    .ColumnValueList(SU.Fields.RightDescriptionKey.ToString, ValueListAdd(suGrid1, suGrid1.ValidationInformation, "FNR", False), 3)
                                    .ColumnSortIndicator(SU.Fields.Description.ToString, SortIndicator.Ascending, 3)
                                    .ColumnCellActivation(SU.Fields.Description.ToString, Activation.ActivateOnly, 3)
                                    .ColumnStyleSet(SU.Fields.Description.ToString, SuGrid.ColumnStyles.ComboBox, 3)
                                Case SU.Tables.RoleFields
                                    ' RoleFields follows the RoleScreens pattern for bands 0 to 2,
                                    ' but band 0's ControlNameRightID uses NoEdit here instead of
                                    ' ActivateOnly.
                                    .ColumnHide(SU.Fields.RoleID.ToString, True)
                                    .ColumnHide(SU.Fields.ScreenID.ToString, True)
                                    .ColumnHide(SU.Fields.ModuleLkUp.ToString, True)
                                    .ColumnHeader(SU.Fields.ControlNameRightID.ToString, "Screen Permission")
                                    .ColumnWidth(SU.Fields.ControlNameRightID.ToString, 16 * .Font.Size, 0)
                                    .ColumnHide(SU.Fields.ControlNameRightID.ToString, False)
                                    .ColumnHeader(SU.Fields.ReportRightID.ToString, "Report Permission")
                                    .ColumnWidth(SU.Fields.ReportRightID.ToString, 16 * .Font.Size, 0)
                                    .ColumnValueList(SU.Fields.ReportRightID.ToString, ValueListAdd(suGrid1, suGrid1.ValidationInformation, "FN", False), 0)
                                    .ColumnHeader(SU.Fields.Subsystem.ToString, "Module")
                                    .ColumnPerformAutoResize(SU.Fields.Subsystem.ToString, PerformAutoSizeType.VisibleRows, 0)
                                    .ColumnWidth(SU.Fields.RightDescriptionKey.ToString, 16 * .Font.Size, 0)
                                    .ColumnSortIndicator(SU.Fields.Subsystem.ToString, SortIndicator.Ascending, 0)
                                    .ColumnCellActivation(SU.Fields.ControlNameRightID.ToString, Activation.NoEdit, 0)

                                    .ColumnHide(SU.Fields.ControlNameRightID.ToString, True, 1)
                                    .ColumnHeader(SU.Fields.RightDescriptionKey.ToString, "Permission", 1)

                                    ' Reads the layout's value list keyed "FN", the same key
                                    ' passed to ValueListAdd for band 0 a few lines above, instead
                                    ' of making another ValueListAdd call.
                                    .ColumnValueList(SU.Fields.RightDescriptionKey.ToString, .DisplayLayout.ValueLists("FN"), 1)
                                    ' needed because of field name expansion
                                    .ColumnWidth(SU.Fields.FieldName.ToString, 25 * .Font.Size, 1)
                                    .ColumnWidth(SU.Fields.RightDescriptionKey.ToString, 16 * .Font.Size, 1)

                                    .ColumnSortIndicator(SU.Fields.FieldName.ToString, SortIndicator.Ascending, 1)
                                    .ColumnCellActivation(SU.Fields.FieldName.ToString, Activation.ActivateOnly, 1)

                                    ' Band 2 repeats band 1's permission header and "FN" value
                                    ' list, but sorts and sizes on Description instead of
                                    ' FieldName.
                                    .ColumnHeader(SU.Fields.RightDescriptionKey.ToString, "Permission", 2)
                                    .ColumnValueList(SU.Fields.RightDescriptionKey.ToString, .DisplayLayout.ValueLists("FN"), 2)
                                    .ColumnWidth(SU.Fields.Description.ToString, 25 * .Font.Size, 2)
                                    .ColumnWidth(SU.Fields.RightDescriptionKey.ToString, 16 * .Font.Size, 2)

                                    .ColumnSortIndicator(SU.Fields.Description.ToString, SortIndicator.Ascending, 2)
                                    .ColumnCellActivation(SU.Fields.Description.ToString, Activation.ActivateOnly, 2)
                                Case SU.Tables.Rooms
                                    ' The room drop-down is set up first; the report destination,
                                    ' parameter, unbatching and page size columns are then hidden
                                    ' in band 0, and ColumnCellDeactivation is applied to
                                    ' RoomDescription.
                                    .DropDownList(0, SU.Fields.RoomDescription.ToString, SU.Fields.RoomDescription.ToString, SU.Fields.RoomID.ToString, SU.Fields.RoomID.ToString, "Room ID", 0, COMMON_TASK_LIMIT, True, False, "")
                                    .ColumnHide(SU.Fields.ReportDestination.ToString, True, 0)
                                    .ColumnHide(SU.Fields.ParmValue.ToString, True, 0)
                                    .ColumnHide(SU.Fields.EnableUnbatching.ToString, True, 0)
                                    .ColumnHide(SU.Fields.PageSize.ToString, True, 0)
                                    .ColumnCellDeactivation(SU.Fields.RoomDescription.ToString, Activation.ActivateOnly, True, 0)
                                Case SU.Tables.ReportSets
                                    ' The WebLink screen keeps the set columns visible with
                                    ' ActivateOnly; any other screen hides Description and SetName
                                    ' but still sorts by them with the same "OverrideSequence
                                    ' Desc,Description" string used for Tasks.
                                    If suGrid1.SasForm.Name = SU.Forms.WebLink.ToString Then
                                        .ColumnCellActivation(SU.Fields.Description.ToString, Activation.ActivateOnly, 0)
                                        .ColumnCellActivation(SU.Fields.SetName.ToString, Activation.ActivateOnly, 0)
                                        .ColumnCellActivation(SU.Fields.ReportSetDirectory.ToString, Activation.ActivateOnly, 0)
                                    Else
                                        .ColumnHide(SU.Fields.Description.ToString, True)
                                        .ColumnHide(SU.Fields.SetName.ToString, True)
                                        .SortFields = SU.Fields.OverrideSequence.ToString & " Desc," & _
                                                      SU.Fields.Description.ToString
                                    End If
                                Case SU.Tables.XMLTemplateFieldsReportFields
                                    .ColumnHide(SU.Fields.LayoutID.ToString, True)
                                    .ColumnHide(SU.Fields.LayoutKey.ToString, True)
                                    .ColumnHide(SU.Fields.GroupSequence.ToString, True)
                                    .ColumnHide(SU.Fields.LayoutType.ToString, True)
                                    .ColumnHide(SU.Fields.GroupByKey.ToString, True)
                                    .ColumnHide(SU.Fields.UserDefinedLayout.ToString, True)
                                    .ColumnHide(SU.Fields.SystemLayout.ToString, True)
                                    .ColumnHeader(SU.Fields.GroupByFieldName.ToString, "Group By")
                                    ' No band argument is passed to this ColumnSortIndicator call,
                                    ' unlike the band 1 call further down.
                                    .ColumnSortIndicator(SU.Fields.GroupSequence.ToString, SortIndicator.Ascending)
                                    .ColumnCellActivation(SU.Fields.LayoutName.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.GroupByFieldName.ToString, Activation.ActivateOnly, 0)
                                    ' The lookup view is filtered by passing the FontProperties
                                    ' field name as @Description; that single view feeds both the
                                    ' header and footer property drop-downs.
                                    Dim dvProperties As DataView = New DataView()
                                    dvProperties = GetDataView(SU.Procedures.Search.spIGLookupsSearch.ToString, _
                                                               "@Description", _
                                                               SU.Fields.FontProperties.ToString)
                                    ' Header and footer drop-downs differ only in target column
                                    ' and caption; both use ScreenName for display, Table for the
                                    ' value, and 8 and 12 as the numeric arguments.
                                    .DropDownList(0, _
                                                  SU.Fields.HeaderPropertiesLkUpKey.ToString, _
                                                  SU.Fields.ScreenName.ToString, _
                                                  SU.Fields.Table.ToString, _
                                                  "", _
                                                  SU.Fields.Table.ToString, _
                                                  "Header Properties", _
                                                  8, 12, True, dvProperties, False, "")
                                    .DropDownList(0, _
                                                  SU.Fields.FooterPropertiesLkUpKey.ToString, _
                                                  SU.Fields.ScreenName.ToString, _
                                                  SU.Fields.Table.ToString, _
                                                  "", _
                                                  SU.Fields.Table.ToString, _
                                                  "Footer Properties", _
                                                  8, 12, True, dvProperties, False, "")
                                    ' Band 1 holds the template's field rows: its ID and control
                                    ' columns are hidden and its FieldWidth and LabelCaption
                                    ' inputs are constrained.
                                    .ColumnHide(SU.Fields.ScreenID.ToString, True, 1)
                                    .ColumnHide(SU.Fields.ScreenFieldID.ToString, True, 1)
                                    .ColumnHide(SU.Fields.ScreenControlName.ToString, True, 1)
                                    .ColumnHide(SU.Fields.ScreenControlID.ToString, True, 1)
                                    .ColumnHide(SU.Fields.StubInvoiceKey.ToString, True, 1)
                                    .ColumnHide(SU.Fields.LayoutName.ToString, True, 1)
                                    ' The validation mask is the ten digit characters, and the
                                    ' band 1 FieldWidth length of 3 allows at most three of them.
                                    .ColumnValidateMaskSet(SU.Fields.FieldWidth.ToString, "0123456789")
                                    .ColumnLength(SU.Fields.FieldWidth.ToString, 3, 0, 1)
                                    .ColumnLength(SU.Fields.LabelCaption.ToString, 128, 0, 1)
                                    .ColumnHeader(SU.Fields.LabelCaption.ToString, "Label", 1)
                                    .ColumnHeader(SU.Fields.FieldName.ToString, "Field Name", 1)
                                    .ColumnSortIndicator(SU.Fields.ScreenID.ToString, SortIndicator.Ascending, 1)
                                    .ColumnCellActivation(SU.Fields.FieldName.ToString, Activation.ActivateOnly, 1)
                                Case SU.Tables.NotesSubject
                                    ' NotesSubject grids on the audit info form take one of two
                                    ' paths by data view table name; on any other form the
                                    ' table-name switch further down applies.
                                    If .ParentForm.Name = "frmSuAuditInfo" Then
                                        ' AndAlso stops evaluation when DataView is Nothing, so
                                        ' .Table is never read from a missing view and the
                                        ' per-band drop-down path runs instead.
                                        If suGrid1.DataView IsNot Nothing AndAlso _
                                        suGrid1.DataView.Table.TableName = SU.Procedures.Search.spSupportForSelect.ToString Then
                                            .ColumnHide("UpdateTrigger", True, 0)
                                            .ColumnHide("DeleteTrigger", True, 0)
                                            .ColumnCellActivation(SU.Fields.NotesSubject.ToString, Activation.ActivateOnly, 0)
                                            .ColumnCellActivation("UpdateTriggerRecords", Activation.ActivateOnly, 0)
                                            .ColumnCellActivation("DeleteTriggerRecords", Activation.ActivateOnly, 0)
                                        Else
                                            ' Every band of the layout is set up the same way, so
                                            ' child bands get the same lookup drop-downs, column
                                            ' captions and date formats as band 0.
                                            Dim band As Integer
                                            For band = 0 To .DisplayLayout.Bands.Count - 1
                                                ' The employee and entity drop-downs take a string
                                                ' array of the report selection description and
                                                ' sequence fields, whereas the deduction, package,
                                                ' pay code, leave and tax lists take a single rights
                                                ' field.
                                                .DropDownList(band, _
                                                    SU.Fields.EmployeeName.ToString, _
                                                    SU.Fields.Description.ToString, _
                                                    SU.Fields.EmployeeID.ToString, _
                                                    "", _
                                                    "Employee ID", _
                                                    8, _
                                                    COMMON_TASK_LIMIT, True, False, _
                                                    New String() {SU.Fields.ReportSelectionDescription.ToString, SU.Fields.ReportSelectionSequence.ToString}, _
                                                    False)
                                                .DropDownList(band, _
                                                             SU.Fields.Description.ToString, SU.Fields.Description.ToString, SU.Fields.EntityID.ToString, _
                                                              "", _
                                                              "Entity ID", _
                                                              8, _
                                                              0, True, False, _
                                                              New String() {SU.Fields.ReportSelectionDescription.ToString, SU.Fields.ReportSelectionSequence.ToString}, _
                                                              False)
                                                .DropDownList(band, SU.Fields.AcknowledgementLetterDescription.ToString, SU.Fields.AcknowledgementLetterID.ToString, 8, 12, False)
                                                .DropDownList(band, SU.Fields.DeductionDescription.ToString, SU.Fields.DeductionDescription.ToString, SU.Fields.DeductionID.ToString, _
                                                             "", _
                                                             "Deduction ID", _
                                                              8, _
                                                              0, True, False, _
                                                            SU.Fields.DeductionRightID.ToString)
                                                .DropDownList(band, SU.Fields.DeductionSecondaryDescription.ToString, SU.Fields.DeductionDescription.ToString, SU.Fields.DeductionID.ToString, _
                                                              "", _
                                                              "Deduction ID", _
                                                              8, _
                                                              0, True, False, _
                                                              SU.Fields.DeductionRightID.ToString)
                                                .DropDownList(band, SU.Fields.PackageDescription.ToString, SU.Fields.PackageDescription.ToString, SU.Fields.PackageID.ToString, _
                                                              "", _
                                                              "Package ID", _
                                                              8, _
                                                              0, True, False, _
                                                              SU.Fields.PackageRightID.ToString)
                                                .DropDownList(band, SU.Fields.PayCodeDescription.ToString, SU.Fields.PayCodeDescription.ToString, SU.Fields.PayCodeID.ToString, _
                                                              "", _
                                                              "Pay Code ID", _
                                                              8, _
                                                              0, True, False, _
                                                              SU.Fields.PayCodeRightID.ToString)
                                                .DropDownList(band, SU.Fields.PayScheduleDescription.ToString, SU.Fields.PayScheduleID.ToString, 8, 12, False)
                                                .DropDownList(band, SU.Fields.LeaveDescription.ToString, SU.Fields.LeaveDescription.ToString, SU.Fields.LeaveID.ToString, _
                                                              "", _
                                                              "Leave ID", _
                                                              8, COMMON_TASK_LIMIT, True, False, _
                                                              SU.Fields.LeaveRightID.ToString)
                                                .DropDownList(band, SU.Fields.TaxDescription.ToString, SU.Fields.TaxDescription.ToString, SU.Fields.TaxID.ToString, _
                                                              "", _
                                                              "Tax ID", _
                                                              8, _
                                                              0, True, False, _
                                                              SU.Fields.TaxRightID.ToString)
                                                ' The user view is fetched once per band and shared
                                                ' by the three user drop-downs that follow, for the
                                                ' changed-by, created-by and deleted-by columns.
                                                Dim dvUsers As DataView = GetDataView(SU.Procedures.Search.spUserSearch.ToString, "AllUsers", True)
                                                .DropDownList(band, SU.Fields.CreatedUser.ToString, SU.Fields.UserFirstAndLastName.ToString, SU.Fields.UserDBID.ToString, _
                                                              "", _
                                                              "", "Changed by User ID", _
                                                8, _
                                                COMMON_TASK_LIMIT, True, dvUsers, False, SU.Fields.UserUserName.ToString)
                                                .DropDownList(band, SU.Fields.CreatedByUserName.ToString, SU.Fields.UserFirstAndLastName.ToString, SU.Fields.UserDBID.ToString, _
                                                              "", _
                                                              "", "Created by User ID", _
                                                8, _
                                                COMMON_TASK_LIMIT, True, dvUsers, False, SU.Fields.UserUserName.ToString)
                                                .DropDownList(band, SU.Fields.DeletedByUserName.ToString, SU.Fields.UserFirstAndLastName.ToString, SU.Fields.UserDBID.ToString, _
                                                              "", _
                                                              "", "Deleted by User ID", _
                                                8, _
                                                COMMON_TASK_LIMIT, True, dvUsers, False, SU.Fields.UserUserName.ToString)
                                                ' After the named drop-downs are set, each column of
                                                ' the band is adjusted by exactly one of three
                                                ' branches, checked in order.
                                                For Each column In .DisplayLayout.Bands(band).Columns()
                                                    ' The first column always loses any value list, is
                                                    ' shown, and is captioned from its key.
                                                    If column.Index = 0 Then
                                                        column.ValueList = Nothing
                                                        column.Header.Caption = _
                                                        EVDEREL.EVDERELStrings.FriendlyName(column.Key)
                                                        column.Hidden = False
                                                    ElseIf column.Key.EndsWith("LkUpKey", _
                                                    StringComparison.CurrentCultureIgnoreCase) _
                                                    AndAlso column.ValueList Is Nothing Then
                                                        ' Reached only by non-first columns whose key ends
                                                        ' in LkUpKey, in any case, and that have no value
                                                        ' list yet, so columns that already have a value
                                                        ' list keep it. Such a column that is hidden stays
                                                        ' hidden, because the unhide branch below is an
                                                        ' ElseIf.
                                                        Dim dv As DataView = _
                                                        New DataView()
                                                        ' A lookup view is fetched for each such column,
                                                        ' passing DBNull.Value as @Description.
                                                        dv = GetDataView(SU.Procedures.Search. _
                                                       spIGLookupsSearch.ToString, _
                                                       "@Description", DBNull.Value)
                                                        ' The regex strips a trailing LkUpKey ignoring case
                                                        ' before FriendlyName runs, so a key such as
                                                        ' "PayTypeLkUpKey" or "PayTypelkupkey" passes
                                                        ' "PayType"; the same caption is used as the
                                                        ' drop-down caption and the header.
                                                        Dim strCaption As String = EVDEREL.EVDERELStrings.FriendlyName( _
                                                        System.Text.RegularExpressions.Regex.Replace(column.Key, "LkUpKey$", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                                                        .DropDownList(band, _
                                                    column.Key, _
                                                    SU.Fields.ScreenName.ToString, _
                                                    SU.Fields.Table.ToString, _
                                                    "", _
                                                    SU.Fields.Table.ToString, _
                                                    strCaption, 8, 12, True, dv, False, "")
                                                        ' The header is set after the DropDownList call, so
                                                        ' the caption derived from the stripped key is what
                                                        ' the column ends up showing.
                                                        column.Header.Caption = strCaption
                                                    ElseIf column.Hidden Then
                                                        ' Any other hidden column, including an LkUpKey
                                                        ' column that already has a value list, is made
                                                        ' visible and given a friendly caption; visible
                                                        ' columns keep their caption.
                                                        column.Hidden = False
                                                        column.Header.Caption = _
                                                        EVDEREL.EVDERELStrings.FriendlyName(column.Key)
                                                    End If
                                                Next
                                                ' Created, modified and deleted dates use the same
                                                ' 12-hour format with AM/PM for each band.
                                                .SetColumnFormat(SU.Fields.CreatedDate.ToString, "MM/dd/yyyy hh:mm tt", band)
                                                .SetColumnFormat(SU.Fields.ModifiedDate.ToString, "MM/dd/yyyy hh:mm tt", band)
                                                .SetColumnFormat(SU.Fields.DeletedDate.ToString, "MM/dd/yyyy hh:mm tt", band)
                                            Next
                                        End If
                                    Else
                                        ' Outside the audit info form, settings depend on the data
                                        ' view's table name; a grid without a DataView gets none
                                        ' here.
                                        If suGrid1.DataView IsNot Nothing Then
                                            Select Case _
                                                suGrid1.DataView.Table.TableName
                                                Case "spBackupsSearch"
                                                    .ColumnHide("BackupFileName", True)
                                                    .ColumnHide("FileSize", True)
                                                    .ColumnHide("BackupOnServer", True)
                                                    .ColumnHide("BackupCopy", True)
                                                    ' The DataView is sorted newest first and the band 0
                                                    ' indicator is set to Descending on the same column,
                                                    ' so the header arrow matches the actual order.
                                                    .DataView.Sort = "CreatedTime Desc"
                                                    .ColumnSortIndicator("CreatedTime", _
                                    SortIndicator.Descending, 0)
                                                Case "spRestoresSearch"
                                                    .DataView.Sort = "RestoredTime Desc"
                                                    .ColumnSortIndicator( _
                                                        "RestoredTime", _
                                                        SortIndicator.Descending, _
                                                        0)
                                                ' The three connection listings share one layout:
                                                ' only dbname and hostname stay visible, with
                                                ' friendly captions, and every other column is
                                                ' hidden. Option Compare Text makes both the table
                                                ' names and column keys match regardless of case.
                                                Case "sp_who", _
                                                    "sp_who2", _
                                                    "spConnections"
                                                    For Each column In _
                                           suGrid1.DisplayLayout.Bands(0). _
                                       Columns
                                                        Select Case _
                                                    column.Key
                                                            Case "dbname"
                                                                column. _
                                                            Header. _
                                                        Caption = _
                                                    "Database Name"
                                                            Case "hostname"
                                                                column. _
                                                            Header. _
                                                        Caption = _
                                                    "Connection Name"
                                                            Case Else
                                                                column. _
                                                            Hidden = _
                                                True
                                                        End Select
                                                    Next
                                                ' Hides the source file, suppress and report module
                                                ' columns and shows Description as a check box.
                                                Case SU.Procedures.Select.spSashostFileSelect.ToString()
                                                    .ColumnHide(SU.Fields.SourceFile.ToString, True)
                                                    .ColumnHide("Suppress", True)
                                                    .ColumnHide("ReportModules", True)
                                                    .ColumnStyle(SU.Fields.Description.ToString, ColumnStyle.CheckBox)
                                                Case SU.Procedures.Search.spIGLookupsSearch.ToString()
                                                    ' Lookup grids keyed on TableType are labelled as
                                                    ' country code and name with the Table column
                                                    ' hidden; every other key field gets generic ID and
                                                    ' Description headers.
                                                    Select Case .PrimaryKeyFieldName
                                                        Case SU.Fields.TableType
                                                            .ColumnHeader(SU.Fields.ControlNameRightID.ToString, "Country Code")
                                                            .ColumnHeader(SU.Fields.ScreenName.ToString, "Country Name")
                                                            .ColumnHide(SU.Fields.Table.ToString, True)
                                                        Case Else
                                                            .ColumnHeader(SU.Fields.ControlNameRightID.ToString, "ID")
                                                            .ColumnHeader(SU.Fields.ScreenName.ToString, "Description")
                                                    End Select
                                                Case dsEmailOptions.TableNames.Recipients.ToString
                                                    ' With the Infragistics ExtendLastColumn fit style
                                                    ' the last visible column stretches to fill the grid
                                                    ' width.
                                                    .DisplayLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn
                                                    .ColumnCellActivation(dsEmailOptions.Fields.Results.ToString, _
                                                                          Activation.ActivateOnly, 0)
                                                    With .DisplayLayout.Bands(0)
                                                        .Columns(dsEmailOptions.Fields.DisplayName.ToString). _
                                                            Header.Caption = "Recipient Name"
                                                        ' The attachment path column is hidden unless the
                                                        ' GodMode system setting is on.
                                                        If Not NortaNix.SystemSettings.GodMode Then
                                                            .Columns(dsEmailOptions.Fields.AttachmentPath.ToString). _
                                                                Hidden = True
                                                        End If
                                                    End With
                                            End Select
                                        End If
                                    End If
                            End Select
                        End Select
                End If
                ' Reached only when neither early exit ran and no exception was thrown, so a grid
                ' that failed part-way through configuration is not flagged as initialized.
                .Initialized = True
            End With
        Catch ex As Exception
            ' The exception is logged, with this method's name obtained through reflection, only
            ' when the grid has a SasForm that is not closing; otherwise it is dropped without a
            ' log entry.
            If suGrid1.SasForm IsNot Nothing AndAlso Not suGrid1.SasForm.FormIsClosing Then
                LogSystemException(ex, System.Reflection.MethodBase. _
                                   GetCurrentMethod().Name, "")
            End If
        End Try
    End Sub

#End Region

End Class
