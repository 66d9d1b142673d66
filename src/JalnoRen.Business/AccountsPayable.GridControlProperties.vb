' Sets up how AP data grids look and which cells can be edited. It works from the name of the form
' that hosts the grid and from the name of the table or procedure that feeds it. For each
' combination it hides or renames columns, adds drop-down lookups, sets cell activation, adds
' group-by summaries and sort order, or hands the grid to the base class defaults. The method
' exits early for a grid with no columns or with preferences already set. Otherwise it applies the
' common column format, works out the table name, picks a form and table branch, and marks the
' grid initialized. Option Compare Text makes every string match below, including the Select Case
' labels, ignore case.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.SUProjectConstants
Imports SasBaseClasses
Imports JalnoRen.SasInterfaces
Imports JalnoRen.SasControls
Imports EVDEREL

Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars


Imports ActiveReports.Document
Imports ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle


Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " CONTROL PROPERTIES "

    ''' <summary>
    ''' Works only through side effects on the grid it is given. The two early exits leave
    ''' Initialized unset, and so does any exception. Only a run that reaches the end of the With
    ''' block sets it. Results differ by three keys: the parent form name (frmSearch, frmSelect or
    ''' anything else), the resolved table or procedure name, and for some tables the SasForm,
    ''' OwnerName or Parent text. Any combination not listed below goes to
    ''' MyBase.SetControlProperties, except in the frmSelect branch, which has no default case.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGrid1 As SasControls.SuGrid)
        ' Each setting takes effect as soon as its call runs, so a failure partway through leaves
        ' the earlier settings in place. The Catch below only logs. It never rethrows, so callers
        ' see no error.
        Try
            ' Every call starting with a dot inside this block acts on suGrid1. Lines that name
            ' suGrid1 directly act on the same grid.
            With suGrid1

                ' An empty band 0 means there is nothing to configure yet. The method returns
                ' before ColumnFormat, so a later call with columns present still goes through the
                ' full setup.
                If suGrid1.DisplayLayout.Bands(0).Columns.Count = 0 Then
                    Exit Sub
                End If
                ' When the grid reports PreferencesSet, its current layout is left exactly as it
                ' is. None of the hides, drop-downs or sorts below run, and Initialized is not set
                ' here.
                If .PreferencesSet Then
                    Exit Sub
                End If

                ' Runs before any branch, so every grid that gets past the two guards has its
                ' columns formatted. That includes grids that end up with only the base-class
                ' defaults.
                .ColumnFormat()

                ' DataTableName is converted to SU.Tables and the member name is used. For
                ' example, a value equal to SU.Tables.Users yields "Users". A value that is not a
                ' defined member turns into its number as text and matches none of the table
                ' cases. The bound DataView, when present, overrides this name below.
                Dim tableName As String = CType(.DataTableName, SU.Tables).ToString

                ' The name of the table behind the DataView takes priority over DataTableName. The
                ' frmSelect branch does not use tableName at all; it reads the DataView table name
                ' itself.
                If suGrid1.DataView IsNot Nothing Then
                    tableName = suGrid1.DataView.Table.TableName
                End If

                ' ParentForm must not be Nothing. A grid with no parent form throws here, and the
                ' Catch handles it. The compare ignores case because of Option Compare Text.
                If .ParentForm.Name = "frmSearch" Then
                    ' The FederalID columns are hidden for every search grid when the
                    ' PrintFederalID setting is off. This includes grids that fall to the base
                    ' defaults, because the hide runs before the table dispatch.
                    If Not SystemSettings.PrintFederalID Then
                        .ColumnHide(CType(SU.Fields.FederalID, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.PrintFederalID, SU.Fields).ToString, True)
                    End If
                    ' Only two search results get special treatment on frmSearch. Every other
                    ' search table takes the base-class defaults.
                    Select Case tableName
                        Case CType(SU.Procedures.Search.APCheckSearch, SU.Procedures.Search).ToString
                            ' Any existing sort is cleared first, so CheckNumber becomes the only
                            ' sort column in band 0 rather than being appended to an earlier sort.
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            .SortedColumnsAdd(CType(SU.Fields.CheckNumber, SU.Fields).ToString, 0, True, False)
                            .ColumnHide(CType(SU.Fields.ExtendedDesc, SU.Fields).ToString, True)

                        Case CType(SU.Procedures.Search.TaxFormsSearch, SU.Procedures.Search).ToString
                            ' The column key is a literal string here, not an SU.Fields member, so
                            ' the hide depends on the procedure returning a column with exactly
                            ' that name.
                            .ColumnHide("TaxFormsEmail", True)

                        ' Only this case calls the base defaults in the frmSearch branch. The
                        ' check and tax form searches above skip them entirely.
                        Case Else
                            ' frmSearch GENERAL SETTINGS
                            MyBase.SetControlProperties(suGrid1)

                    End Select
                ' The selection form applies the PrintCheck deactivation to every grid first,
                ' whatever its table. Only two data sources get more setup, and a grid without a
                ' DataView gets nothing else.
                ElseIf .ParentForm.Name = "frmSelect" Then
                    .ColumnCellDeactivation(CType(SU.Fields.PrintCheck, SU.Fields).ToString, Activation.ActivateOnly, False, 0)

                    If .DataView IsNot Nothing Then
                        ' The table name is read straight from the DataView, not from tableName.
                        ' The DataTableName fallback never applies in this branch, and unmatched
                        ' tables get no base defaults.
                        Select Case .DataView.Table.TableName
                            Case CType(SU.Procedures.Search.VendorSearch, SU.Procedures.Search).ToString
                                ' Moves Primary to visible position 1 and makes its cells editable
                                ' in band 0, so a row can be flagged from the selection grid. The
                                ' AP_Vendor_Detail case repeats this before adding its own setup.
                                .ColumnVisiblePositionSet("Primary", 1)
                                .ColumnCellActivation("Primary", Activation.AllowEdit, 0)

                            Case CType(SU.Tables.AP_Vendor_Detail, SU.Tables).ToString
                                .ColumnVisiblePositionSet("Primary", 1)
                                .ColumnCellActivation("Primary", Activation.AllowEdit, 0)
                                ' Hides the COA and parent key columns so that only the account
                                ' number and description lookups below are shown. CoaID is still
                                ' passed to the drop-down as its last argument.
                                .ColumnHide(CType(SU.Fields.CoaUpdateDate, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.CoaID, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.ParentID, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.AmountType, SU.Fields).ToString, True)
                                ' The account drop-down uses the ComboText edit type with width 20
                                ' and the caption "Chart of Account Number". The next line adds a
                                ' shorter-form drop-down for cost centers.
                                .DropDownList(0, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, "Chart of Account Number", EditTypes.ComboText, 20, False, True, CType(SU.Fields.CoaID, SU.Fields).ToString)
                                .DropDownList(0, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, EditTypes.Combo, 12, False)

                        End Select
                    End If
                Else
                    ' Every other form is dispatched on tableName. Some cases check the form again
                    ' inside, and unmatched tables go to the base defaults at the end.
                    Select Case tableName
                        Case CType(SU.Tables.Users, SU.Tables).ToString
                            ' Hides the two audit user columns. UpdatedByUserID is still passed as
                            ' the last argument of both user drop-downs below.
                            .ColumnHide(CType(SU.Fields.UpdatedByUserID, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.CreatedByUserID, SU.Fields).ToString, True)
                            .DropDownList(0, CType(SU.Fields.UserID, SU.Fields).ToString, CType(SU.Fields.UserID, SU.Fields).ToString, CType(SU.Fields.DisplayName, SU.Fields).ToString, CType(SU.Fields.DisplayName, SU.Fields).ToString, "User ID", EditTypes.Combo, 12, True, False, CType(SU.Fields.UpdatedByUserID, SU.Fields).ToString)
                            ' AlternateUserID draws its values from the same UserID and
                            ' DisplayName source as UserID, but its fourth argument is UserName
                            ' rather than DisplayName.
                            .DropDownList(0, CType(SU.Fields.AlternateUserID, SU.Fields).ToString, CType(SU.Fields.UserID, SU.Fields).ToString, CType(SU.Fields.DisplayName, SU.Fields).ToString, CType(SU.Fields.UserName, SU.Fields).ToString, "Alternate User ID", EditTypes.Combo, 12, False, False, CType(SU.Fields.UpdatedByUserID, SU.Fields).ToString)
                            .ColumnSort(3)

                        ' This sales tax setup indexes Bands 1, 2 and 3 directly, so the bound
                        ' data must have at least four bands. With fewer, one of the band lookups
                        ' fails and the Catch handles it after band 0 has already been set up.
                        Case CType(SU.Tables.tsysSalesTaxes, SU.Tables).ToString
                            .DropDownList(0, CType(SU.Fields.VendorCoaID, SU.Fields).ToString, CType(SU.Fields.VendorCoaName, SU.Fields).ToString, EditTypes.Combo, 12, False)
                            ' Unlike the single-column overloads, this drop-down takes an array of
                            ' two column names, EmployeeCoaID and PayeeID, plus a closing False
                            ' argument. The ship-to drop-down below follows the same pattern with
                            ' ShipToCoaID.
                            .DropDownList(0, CType(SU.Fields.EmployeeID, SU.Fields).ToString,
                                          CType(SU.Fields.Name, SU.Fields).ToString,
                                          CType(SU.Fields.EmployeeNumber, SU.Fields).ToString,
                                          CType(SU.Fields.EmployeeNumber, SU.Fields).ToString,
                                          "Employee ID",
                                          EditTypes.Combo, 12, False, False,
                                          New String() {CType(SU.Fields.EmployeeCoaID, SU.Fields).ToString, CType(SU.Fields.PayeeID, SU.Fields).ToString},
                                          False)
                            .DropDownList(0, CType(SU.Fields.VendorShipToID, SU.Fields).ToString,
                                          CType(SU.Fields.Name, SU.Fields).ToString,
                                          CType(SU.Fields.VendorShipToName, SU.Fields).ToString,
                                          CType(SU.Fields.VendorShipToName, SU.Fields).ToString,
                                          "Ship To Address ID",
                                          EditTypes.Combo, 12, False, False,
                                          New String() {CType(SU.Fields.ShipToCoaID, SU.Fields).ToString, CType(SU.Fields.PayeeID, SU.Fields).ToString},
                                          False)
                            ' DisplayName and UpdatedByUserID become ActivateOnly in band 0, so
                            ' they can be focused but not edited. DisplayName also carries the
                            ' ascending sort indicator.
                            .ColumnCellActivation(CType(SU.Fields.DisplayName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.UpdatedByUserID, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnSortIndicator(CType(SU.Fields.DisplayName, SU.Fields).ToString, UltraWinGrid.SortIndicator.Ascending)
                            ' The three jurisdiction columns are styled as check boxes in band 1.
                            .ColumnStyle(CType(SU.Fields.JurisdictionCoaID, SU.Fields).ToString, UltraWinGrid.ColumnStyle.CheckBox, 1)
                            .ColumnStyle(CType(SU.Fields.FilingJurisdictionCoaID, SU.Fields).ToString, UltraWinGrid.ColumnStyle.CheckBox, 1)
                            .ColumnStyle(CType(SU.Fields.PayableJurisdictionID, SU.Fields).ToString, UltraWinGrid.ColumnStyle.CheckBox, 1)
                            Dim oColumn As UltraGridColumn
                            ' In band 1, every column except FilingJurisdictionCoaID becomes
                            ' ActivateOnly. This includes the two other check box columns just
                            ' styled, so only the filing jurisdiction check box stays editable.
                            ' The key compare ignores case under Option Compare Text.
                            For Each oColumn In .DisplayLayout.Bands(1).Columns
                                If oColumn.Key <> CType(SU.Fields.FilingJurisdictionCoaID, SU.Fields).ToString Then
                                    oColumn.CellActivation = Activation.ActivateOnly
                                End If
                            Next

                            .DropDownList(2, CType(SU.Fields.TaxAccountID, SU.Fields).ToString, CType(SU.Fields.TaxAccountDescription, SU.Fields).ToString, EditTypes.Combo, 12, False)
                            ' Band 2's AllowAddNew is set by casting the literal 6 to the enum. An
                            ' Add button column using the delete image index is then placed in
                            ' band 2. Band 3 below gets the same pair of steps.
                            .DisplayLayout.Bands(2).Override.AllowAddNew = CType(6, UltraWinGrid.AllowAddNew)
                            suGrid1.NewButtonColumn(CType(SasControls.SuGrid.SpecialColumnKeys.Add, SasControls.SuGrid.SpecialColumnKeys).ToString, "", suGrid1.ImageDeleteIndex, 0, 2)
                            .ColumnSortIndicator(CType(SU.Fields.TaxAccountID, SU.Fields).ToString, UltraWinGrid.SortIndicator.Ascending, 2)

                            ' The SateJurisCodeID column in band 3 is either renamed to "Web Link
                            ' Reports" or hidden, depending on whether the customer has the
                            ' TaxFunctions module. It is never left with its default header.
                            If SystemSettings.CustomerHasModule(CType(SU.LookUpValues.Modules.TaxFunctions, SU.LookUpValues.Modules).ToString, False) Then
                                .ColumnHeader(CType(SU.Fields.SateJurisCodeID, SU.Fields).ToString, "Web Link Reports", 3)
                            Else
                                .ColumnHide(CType(SU.Fields.SateJurisCodeID, SU.Fields).ToString, True, 3)
                            End If
                            ' Band 3 lists tax groups, with an ascending sort indicator on
                            ' TaxGroupID set after the add button column.
                            .DropDownList(3, CType(SU.Fields.TaxGroupID, SU.Fields).ToString, CType(SU.Fields.TaxGroupDescription, SU.Fields).ToString, EditTypes.Combo, 12, False)
                            .DisplayLayout.Bands(3).Override.AllowAddNew = CType(6, UltraWinGrid.AllowAddNew)
                            suGrid1.NewButtonColumn(CType(SasControls.SuGrid.SpecialColumnKeys.Add, SasControls.SuGrid.SpecialColumnKeys).ToString, "", suGrid1.ImageDeleteIndex, 0, 3)
                            .ColumnSortIndicator(CType(SU.Fields.TaxGroupID, SU.Fields).ToString, UltraWinGrid.SortIndicator.Ascending, 3)

                        Case CType(SU.Tables.PayeeInformation, SU.Tables).ToString
                            ' For PayeeInformation the base defaults run first. The form-specific
                            ' hides below therefore come after them and decide the final
                            ' visibility of those columns.
                            MyBase.SetControlProperties(suGrid1)
                            ' This Select uses the grid's SasForm name, not ParentForm. Forms
                            ' other than the three listed keep only the base defaults.
                            Select Case suGrid1.SasForm.Name
                                Case CType(SU.Forms.GeneralSalesTaxAuthorities, SU.Forms).ToString
                                    .ColumnHide(CType(SU.Fields.DesignatedAuthorityFlag, SU.Fields).ToString, True, 0)
                                ' Both tax form option forms hide the same five band 0 columns and
                                ' two band 1 columns. The 1099 user form also hides FieldName and
                                ' BoxNumber, and shows Label read-only under the header "Field
                                ' Name".
                                Case CType(SU.Forms.TaxFormOptions, SU.Forms).ToString, CType(SU.Forms.TaxFormOptionsUser1099, SU.Forms).ToString
                                    .ColumnHide(CType(SU.Fields.DetailCosts, SU.Fields).ToString, True, 0)
                                    .ColumnHide(CType(SU.Fields.SingleCosts, SU.Fields).ToString, True, 0)
                                    .ColumnHide(CType(SU.Fields.DesignatedAuthorityFlag, SU.Fields).ToString, True, 0)
                                    .ColumnHide(CType(SU.Fields.TaxFormID, SU.Fields).ToString, True, 0)
                                    .ColumnHide(CType(SU.Fields.PayeeEquationText, SU.Fields).ToString, True, 0)

                                    .ColumnHide(CType(SU.Fields.FormLevel, SU.Fields).ToString, True, 1)
                                    .ColumnHide(CType(SU.Fields.FormRecordLevel, SU.Fields).ToString, True, 1)
                                    If suGrid1.SasForm.Name = CType(SU.Forms.TaxFormOptionsUser1099, SU.Forms).ToString Then
                                        .ColumnHide(CType(SU.Fields.FieldName, SU.Fields).ToString, True, 1)
                                        .ColumnHide(CType(SU.Fields.BoxNumber, SU.Fields).ToString, True, 1)
                                        .ColumnHeader(CType(SU.Fields.Label, SU.Fields).ToString, "Field Name", 1)
                                        .ColumnCellActivation(CType(SU.Fields.Label, SU.Fields).ToString, Activation.ActivateOnly, 1)
                                    End If
                            End Select

                        Case CType(SU.Tables.Company, SU.Tables).ToString
                            ' The company drop-down is added only when more than one federal ID
                            ' exists. With zero or one, CompanyID stays a plain column.
                            If SystemSettings.NumberOfFederalIDs > 1 Then
                                .DropDownList(0, CType(SU.Fields.CompanyID, SU.Fields).ToString, CType(SU.Fields.CompanyName, SU.Fields).ToString, EditTypes.Combo, 12, True)
                            End If

                        Case CType(SU.Tables.InvoiceTransactions, SU.Tables).ToString
                            ' On invoice transactions the company and payee names can be focused
                            ' but not edited.
                            .ColumnCellActivation(CType(SU.Fields.CompanyName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.PayeeName, SU.Fields).ToString, Activation.ActivateOnly, 0)

                        Case CType(SU.Procedures.Search.APStartingStubNumberSearch, SU.Procedures.Search).ToString
                            ' The stub headers are applied only when the grid's Parent control
                            ' text is exactly "Starting Stub Number Search", ignoring case. Any
                            ' other host of the same search keeps its check number headers.
                            If .Parent.Text = "Starting Stub Number Search" Then
                                .ColumnHeader("LastCheckNumber", "Last Stub Number")
                                .ColumnHeader("LastCheckNumberInBatch", "Last Stub Number in Batch")
                            End If

                        Case CType(SU.Procedures.Select.GetGeneralLedgerCombine, SU.Procedures.Select).ToString
                            ' The from/to account setup applies only on the accounts combine form.
                            ' Any other form showing this data gets the base defaults instead.
                            If .ParentForm.Name = CType(SU.Forms.GeneralLedgerAccountsCombine, SU.Forms).ToString Then
                                ' Both chart of accounts columns get a text box with a button.
                                .ColumnStyleSet(CType(SU.Fields.FromChartOfAccounts, SU.Fields).ToString, SasControls.SuGrid.ColumnStyles.TextBoxAndButton, 0)
                                .ColumnStyleSet(CType(SU.Fields.ToChartOfAccounts, SU.Fields).ToString, SasControls.SuGrid.ColumnStyles.TextBoxAndButton, 0)
                                ' The pixel width scales with the font size. For example, a
                                ' 9-point font gives CInt(12 * 9) = 108, and 8.25 points gives 99.
                                ' The length argument is fixed at 10.
                                .ColumnLength(CType(SU.Fields.FromCoaAccountNum, SU.Fields).ToString, 10, CInt(12 * .Font.Size))
                                .ColumnLength(CType(SU.Fields.ToCoaAccountNum, SU.Fields).ToString, 10, CInt(12 * .Font.Size))

                                ' The new column keys are built by appending "Validation" to the
                                ' field member name, for example "FromCoaAccountNumValidation".
                                .ColumnAdd(CType(SU.Fields.FromCoaAccountNum, SU.Fields).ToString & "Validation", True)
                                .ColumnAdd(CType(SU.Fields.ToCoaAccountNum, SU.Fields).ToString & "Validation", True)

                                ' The two account drop-downs are captioned "Combine" and "With".
                                ' Each takes its values from the cost center columns and passes
                                ' ParentID as its last argument.
                                .DropDownList(0, CType(SU.Fields.FromCoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, CType(SU.Fields.FromCoaID, SU.Fields).ToString, "Combine", EditTypes.Combo, 12, True, True, CType(SU.Fields.ParentID, SU.Fields).ToString)
                                .DropDownList(0, CType(SU.Fields.ToCoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, CType(SU.Fields.ToCoaID, SU.Fields).ToString, "With", EditTypes.Combo, 12, True, True, CType(SU.Fields.ParentID, SU.Fields).ToString)
                            Else
                                MyBase.SetControlProperties(suGrid1)
                            End If

                        Case CType(SU.Tables.Account_History, SU.Tables).ToString
                            ' Account history is configured per form. Forms other than the three
                            ' listed get no settings and no base defaults.
                            Select Case .ParentForm.Name
                                Case CType(SU.Forms.AccountsPayableCheckStubPrint, SU.Forms).ToString
                                    ' PayeeMemo is set with the ActivateOnly argument and True for
                                    ' band 0. The check and addendum cases use the same call on
                                    ' other columns.
                                    .ColumnCellDeactivation(CType(SU.Fields.PayeeMemo, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                                    ' Summaries and sort columns are added only while band 0 has
                                    ' no summaries. A repeat call on an already grouped grid skips
                                    ' this whole block, so summaries and sorts are not doubled.
                                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                        .GroupBySummaryAdd(CType(SU.Fields.PaymentListIndicator, SU.Fields).ToString)
                                        .GroupBySummaryAdd(CType(SU.Fields.PayeeMemo, SU.Fields).ToString)
                                        ' InvoiceDate is the only sort column added with both
                                        ' flags True. The following three are added with both
                                        ' False, in the order given.
                                        .SortedColumnsAdd(CType(SU.Fields.InvoiceDate, SU.Fields).ToString, 0, True, True)
                                        .SortedColumnsAdd(CType(SU.Fields.InvoiceNumber, SU.Fields).ToString, 0, False, False)
                                        .SortedColumnsAdd(CType(SU.Fields.Comment, SU.Fields).ToString, 0, False, False)
                                        .SortedColumnsAdd(CType(SU.Fields.ExpenseAmount, SU.Fields).ToString, 0, False, False)
                                    End If

                                Case CType(SU.Forms.AccountsPayableCheckSelect, SU.Forms).ToString
                                    ' DetailText gets the column style whose enum value is the
                                    ' literal 11. The same cast is used for DetailText, Notes and
                                    ' SystemEditForm elsewhere in this method.
                                    .ColumnStyle(CType(SU.Fields.DetailText, SU.Fields).ToString, CType(11, UltraWinGrid.ColumnStyle))
                                    .ColumnHide(CType(SU.Fields.CoaID, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.PayeeID, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.EmployeeCoaID, SU.Fields).ToString, True)
                                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                        ' The group-by caption pattern "[caption] : [value]" and
                                        ' the summary collection are set up before the three
                                        ' summaries are added. The whole block runs only on the
                                        ' first configuration.
                                        .GroupByInitialize("[caption] : [value]", False, False)
                                        .GroupBySummariesInitialize()
                                        .GroupBySummaryAdd(CType(SU.Fields.DetailGroup, SU.Fields).ToString)
                                        .GroupBySummaryAdd(CType(SU.Fields.PayeeMemo, SU.Fields).ToString)
                                        .GroupBySummaryAdd(CType(SU.Fields.DetailMemo, SU.Fields).ToString)
                                    End If
                                    ' Lets DetailDescription wrap, and lets each row grow to fit
                                    ' it. The column is looked up by a literal key.
                                    .DisplayLayout.Bands(0).Columns("DetailDescription").CellMultiLine = DefaultableBoolean.True
                                    .DisplayLayout.Bands(0).Override.RowSizing = RowSizing.AutoFree

                                Case CType(SU.Forms.AccountsPayableManageChecks, SU.Forms).ToString

                                    ' Two extra "Validation" columns are added, keyed from
                                    ' PayToName and CoaAccountNum.
                                    .ColumnAdd(CType(SU.Fields.PayToName, SU.Fields).ToString & "Validation", True)
                                    .ColumnAdd(CType(SU.Fields.CoaAccountNum, SU.Fields).ToString & "Validation", True)

                                    .ColumnHide(CType(SU.Fields.CoaUpdateDate, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.CoaID, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.ParentID, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.PayeeJurisCodeID, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.Distribution, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.BankDetailControlNumber, SU.Fields).ToString, True)

                                    ' Here the account drop-down passes True in the slot where the
                                    ' invoice and frmSelect setups pass False. The other arguments
                                    ' match those setups.
                                    .DropDownList(0, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString,
                                        "Chart of Account Number", EditTypes.ComboText, 20, True, True, CType(SU.Fields.CoaID, SU.Fields).ToString)
                                    .DropDownList(0, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, EditTypes.Combo, 12, False)
                                    .ColumnLength(CType(SU.Fields.PaymentType, SU.Fields).ToString, 20, 0)
                                    ' The PaymentValue column gets its value list from the
                                    ' CheckPaymentTypes lookup list, using LookupDescriptionID and
                                    ' Code as the two trailing field arguments.
                                    GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.CheckPaymentTypes, SU.Fields.PaymentValue, True, SU.Fields.LookupDescriptionID, SU.Fields.Code)

                                    .ColumnSortIndicator(CType(SU.Fields.CheckTypeID, SU.Fields).ToString, UltraWinGrid.SortIndicator.Ascending)

                            End Select

                        Case CType(SU.Procedures.Select.SelectGeneralLedgerChecks, SU.Procedures.Select).ToString
                            .ColumnLength(CType(SU.Fields.CheckMemo, SU.Fields).ToString, 1000, 0, 0)
                            .DropDownList(0, CType(SU.Fields.VenderID, SU.Fields).ToString, CType(SU.Fields.Name, SU.Fields).ToString, CType(SU.Fields.VendorID, SU.Fields).ToString, CType(SU.Fields.VendorID, SU.Fields).ToString,
                            "Vender ID", EditTypes.Combo, 12, True, False, CType(SU.Fields.VendorName, SU.Fields).ToString)
                            .DropDownList(0, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString,
                                "Chart of Account Number", EditTypes.ComboText, 20, True, True, CType(SU.Fields.CoaID, SU.Fields).ToString)
                            .DropDownList(0, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, EditTypes.Combo, 12, False)
                            .ColumnAdd(CType(SU.Fields.AccountNumber, SU.Fields).ToString & "Validation", True)
                            .ColumnAdd(CType(SU.Fields.CompanyID, SU.Fields).ToString & "Validation", True)
                            ' ValidationInformation supplies the view settings,
                            ' CheckViewSummaryTypeID and VoidUsed, that decide between the summary
                            ' view and the detail view.
                            Dim oRow As DataRow = suGrid1.ValidationInformation
                            ' A summary type above zero hides the check type, company, account
                            ' number and comment columns, and none of the check type lookup is
                            ' built. A value of zero or below takes the detail path.
                            If EVDERELNumbers.IntegerValue(oRow, CType(SU.Fields.CheckViewSummaryTypeID, SU.Fields).ToString) > 0 Then
                                .ColumnHide(CType(SU.Fields.CheckType, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.CompanyID, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.AccountNumber, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.Comment, SU.Fields).ToString, True)
                            Else
                                .DropDownList(0, CType(SU.Fields.CompanyID, SU.Fields).ToString, CType(SU.Fields.CompanyName, SU.Fields).ToString, EditTypes.Combo, 12, False)
                                ' Loads the check lookup list through the CheckSearch procedure,
                                ' passing the Check description name as the @Description
                                ' parameter. This returned view is filtered and sorted before it
                                ' reaches the drop-down.
                                Dim odvCheckSearch As DataView = GetDataView(CType(SU.Procedures.Search.CheckSearch, SU.Procedures.Search).ToString, "@Description", CType(SU.LookUpValues.LookUpListDescriptions.Check, SU.LookUpValues.LookUpListDescriptions).ToString)
                                If EVDERELMisc.BooleanValue(oRow, CType(SU.Fields.VoidUsed, SU.Fields).ToString) = True Then
                                    ' With VoidUsed set, the filter string becomes
                                    ' "LookupDescriptionID = 784", so the list is cut down to the
                                    ' rows with that ID. The account number and comment columns
                                    ' are hidden as well.
                                    odvCheckSearch.RowFilter = CType(SU.Fields.LookupDescriptionID, SU.Fields).ToString & " = " & CStr(784)
                                    .ColumnHide(CType(SU.Fields.AccountNumber, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.Comment, SU.Fields).ToString, True)
                                Else
                                    ' Without VoidUsed, every row whose Description is not null
                                    ' stays in the list.
                                    odvCheckSearch.RowFilter = CType(SU.Fields.Description, SU.Fields).ToString & " Is not null"
                                End If
                                ' The list is ordered by Code, which is also the display column of
                                ' the check type drop-down.
                                odvCheckSearch.Sort = CType(SU.Fields.Code, SU.Fields).ToString
                                ' Passing the filtered and sorted view directly means the
                                ' CheckType drop-down shows only the rows that passed the filter,
                                ' in Code order.
                                .DropDownList(0, CType(SU.Fields.CheckType, SU.Fields).ToString, CType(SU.Fields.LookupDescriptionID, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, String.Empty, CType(SU.Fields.Code, SU.Fields).ToString, "Check Type", EditTypes.ComboText, 0, False, odvCheckSearch, False, String.Empty)
                                .ColumnHeader(CType(SU.Fields.CheckType, SU.Fields).ToString, "Check Type")
                            End If

                        Case CType(SU.Procedures.Select.GetAPCheckAddendums, SU.Procedures.Select).ToString
                            ' For check addendums, Distribution is deactivated in band 0. It is
                            ' also the last sort column added below.
                            .ColumnCellDeactivation(CType(SU.Fields.Distribution, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                            If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                .GroupBySummaryAdd(CType(SU.Fields.PaymentListIndicator, SU.Fields).ToString)
                                ' Sorting runs by summary type, company, lookup description, the
                                ' literal "CheckGrouping" key and Distribution, in that order.
                                ' Only this first sort column, and Distribution, pass False as the
                                ' last flag.
                                .SortedColumnsAdd(CType(SU.Fields.CheckViewSummaryTypeID, SU.Fields).ToString, 0, False, False)
                                .SortedColumnsAdd(CType(SU.Fields.CompanyName, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.LookupDescriptionName, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd("CheckGrouping", 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.Distribution, SU.Fields).ToString, 0, False, False)
                            End If

                        Case CType(SU.Procedures.Select.SelectAPCheck, SU.Procedures.Select).ToString
                            ' SelectDeselect is added to the underlying DataTable as a Decimal
                            ' column only if it is missing, so repeat calls do not add it twice.
                            ' This needs a DataView, and other views over the same table see the
                            ' new column too.
                            If .DataView.Table.Columns.IndexOf(CType(SU.Fields.SelectDeselect, SU.Fields).ToString) < 0 Then
                                .DataView.Table.Columns.Add(CType(SU.Fields.SelectDeselect, SU.Fields).ToString, GetType(Decimal))
                            End If
                            ' The column stays hidden whether it was just added or already there.
                            .ColumnHide(CType(SU.Fields.SelectDeselect, SU.Fields).ToString, True)
                            ' Status and StubPrinted become group-by summaries. PrintCheck gets a
                            ' Boolean summary in band 0.
                            If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                .GroupByInitialize("[caption] : [value]", False, False)
                                .GroupBySummariesInitialize()
                                .GroupBySummaryAdd(CType(SU.Fields.Status, SU.Fields).ToString)
                                .GroupBySummaryAdd(CType(SU.Fields.StubPrinted, SU.Fields).ToString)
                                .GroupByBooleanSummaryAdd(CType(SU.Fields.PrintCheck, SU.Fields).ToString, 0)
                            End If

                        Case CType(SU.Procedures.Select.SelectManualCheck, SU.Procedures.Select).ToString
                            ' Manual checks use the same hidden SelectDeselect column as
                            ' SelectAPCheck and are added to the table only when missing.
                            If .DataView.Table.Columns.IndexOf(CType(SU.Fields.SelectDeselect, SU.Fields).ToString) < 0 Then
                                .DataView.Table.Columns.Add(CType(SU.Fields.SelectDeselect, SU.Fields).ToString, GetType(Decimal))
                            End If
                            .ColumnHide(CType(SU.Fields.SelectDeselect, SU.Fields).ToString, True)
                            If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                .GroupBySummaryAdd(CType(SU.Fields.Status, SU.Fields).ToString)
                                .GroupBySummaryAdd(CType(SU.Fields.StubPrinted, SU.Fields).ToString)
                                .GroupByBooleanSummaryAdd(CType(SU.Fields.PrintCheck, SU.Fields).ToString, 0)
                                ' Sort Order
                                .DisplayLayout.Bands(0).SortedColumns.Clear()
                                ' The order is SelectDeselect, PaymentDueDate, CheckName, then
                                ' VendorID.
                                .SortedColumnsAdd(CType(SU.Fields.SelectDeselect, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.PaymentDueDate, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.CheckName, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.VendorID, SU.Fields).ToString, 0, False, True)
                            End If

                        ' Both automatic check procedures share one setup. It differs from manual
                        ' checks only in the sort order, SelectDeselect then SortOrder.
                        Case CType(SU.Procedures.Select.AutomaticCheckByAccountType, SU.Procedures.Select).ToString, CType(SU.Procedures.Select.AutomaticCheckByVendor, SU.Procedures.Select).ToString
                            If .DataView.Table.Columns.IndexOf(CType(SU.Fields.SelectDeselect, SU.Fields).ToString) < 0 Then
                                .DataView.Table.Columns.Add(CType(SU.Fields.SelectDeselect, SU.Fields).ToString, GetType(Decimal))
                            End If
                            .ColumnHide(CType(SU.Fields.SelectDeselect, SU.Fields).ToString, True)
                            If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                .GroupBySummaryAdd(CType(SU.Fields.Status, SU.Fields).ToString)
                                .GroupBySummaryAdd(CType(SU.Fields.StubPrinted, SU.Fields).ToString)
                                .GroupByBooleanSummaryAdd(CType(SU.Fields.PrintCheck, SU.Fields).ToString, 0)
                                ' Sort Order
                                .DisplayLayout.Bands(0).SortedColumns.Clear()
                                .SortedColumnsAdd(CType(SU.Fields.SelectDeselect, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.SortOrder, SU.Fields).ToString, 0, False, True)
                            End If

                        ' Only grids outside frmSelect reach this case, because frmSelect handles
                        ' AP_Vendor_Detail in its own branch above. Forms other than the two
                        ' listed get nothing.
                        Case CType(SU.Tables.AP_Vendor_Detail, SU.Tables).ToString
                            Select Case .ParentForm.Name
                                Case CType(SU.Forms.AccountsPayableInvoiceSelect, SU.Forms).ToString
                                    .ColumnStyle(CType(SU.Fields.DetailText, SU.Fields).ToString, CType(11, UltraWinGrid.ColumnStyle))
                                    .ColumnHide(CType(SU.Fields.VendorName, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.CoaID, SU.Fields).ToString, True)
                                    ' The invoice selection grouping uses AmountTypeID,
                                    ' PaymentListIndicator and AmountType. Its sort is
                                    ' PostingDate, AmountSequence, then DetailText.
                                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                        .GroupByInitialize("[caption] : [value]", False, False)
                                        .GroupBySummariesInitialize()
                                        .GroupBySummaryAdd(CType(SU.Fields.AmountTypeID, SU.Fields).ToString)
                                        .GroupBySummaryAdd(CType(SU.Fields.PaymentListIndicator, SU.Fields).ToString)
                                        .GroupBySummaryAdd(CType(SU.Fields.AmountType, SU.Fields).ToString)
                                        .SortedColumnsAdd(CType(SU.Fields.PostingDate, SU.Fields).ToString, 0, False, True)
                                        .SortedColumnsAdd(CType(SU.Fields.AmountSequence, SU.Fields).ToString, 0, False, True)
                                        .SortedColumnsAdd(CType(SU.Fields.DetailText, SU.Fields).ToString, 0, False, False)
                                    End If

                                Case CType(SU.Forms.InvoiceTransactions, SU.Forms).ToString
                                    ' Caps Memo at 30, DescriptionLong at 1000 and
                                    ' ShortDescriptionUpper at 10. DescriptionLong is then made
                                    ' multi-line, with rows that size themselves.
                                    .ColumnLength(CType(SU.Fields.Memo, SU.Fields).ToString, 30, 0, 0)
                                    .ColumnLength(CType(SU.Fields.DescriptionLong, SU.Fields).ToString, 1000, 0, 0)
                                    .ColumnLength(CType(SU.Fields.ShortDescriptionUpper, SU.Fields).ToString, 10, 0, 0)
                                    .DisplayLayout.Bands(0).Columns(CType(SU.Fields.DescriptionLong, SU.Fields).ToString).CellMultiLine = DefaultableBoolean.True
                                    .DisplayLayout.Bands(0).Override.RowSizing = RowSizing.AutoFree

                                    ' With the pattern "#,###.00##", 1234.5 shows as "1,234.50"
                                    ' and 1234.56789 as "1,234.5679". 0.5 shows as ".50", because
                                    ' the integer part uses only optional digits.
                                    .SetColumnFormat(CType(SU.Fields.DefaultExpenseAmount, SU.Fields).ToString, "#,###.00##", 0)
                                    .SetColumnFormat(CType(SU.Fields.DefaultPaymentAmount, SU.Fields).ToString, "#,###.00##", 0)

                                    ' Adds "Validation" columns for CoaAccountNum and
                                    ' AmountTypeID, then hides the COA keys, ParentID and
                                    ' AmountType, as the frmSelect vendor detail setup does.
                                    .ColumnAdd(CType(SU.Fields.CoaAccountNum, SU.Fields).ToString & "Validation", True)
                                    .ColumnAdd(CType(SU.Fields.AmountTypeID, SU.Fields).ToString & "Validation", True)
                                    .ColumnHide(CType(SU.Fields.CoaUpdateDate, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.CoaID, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.ParentID, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.AmountType, SU.Fields).ToString, True)
                                    .DropDownList(0, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, "Chart of Account Number", EditTypes.ComboText, 20, False, True, CType(SU.Fields.CoaID, SU.Fields).ToString)
                                    .DropDownList(0, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, EditTypes.Combo, 12, False)

                                    ' The sort indicator goes on AmountDescription, not on the
                                    ' account number.
                                    .ColumnSortIndicator(CType(SU.Fields.AmountDescription, SU.Fields).ToString, UltraWinGrid.SortIndicator.Ascending)
                            End Select

                        ' Invoice distribution repeats the invoice transaction column limits and
                        ' formats, but on the Detail amount columns. It also adds vendor, ship-to
                        ' and employee drop-downs.
                        Case CType(SU.Procedures.Select.SelectInvoiceDistribution, SU.Procedures.Select).ToString
                            .ColumnLength(CType(SU.Fields.DescriptionLong, SU.Fields).ToString, 1000, 0, 0)
                            .ColumnLength(CType(SU.Fields.Memo, SU.Fields).ToString, 30, 0, 0)
                            .ColumnLength(CType(SU.Fields.ShortDescriptionUpper, SU.Fields).ToString, 10, 0, 0)
                            .SetColumnFormat(CType(SU.Fields.DetailExpenseAmount, SU.Fields).ToString, "#,###.00##", 0)
                            .SetColumnFormat(CType(SU.Fields.DetailPaymentAmount, SU.Fields).ToString, "#,###.00##", 0)
                            ' Hides the name and key columns that the drop-downs below pass as
                            ' their last argument: VendorName, ShipToID, CoaID and the rest.
                            .ColumnHide(CType(SU.Fields.VendorName, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.ShipToID, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.PayeeID, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.EmployeeCoaID, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.CoaID, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.ParentID, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.AmountType, SU.Fields).ToString, True)
                            .DropDownList(0, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, "Chart of Account Number", EditTypes.ComboText, 20, False, True, CType(SU.Fields.CoaID, SU.Fields).ToString)
                            .DropDownList(0, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, EditTypes.Combo, 12, False)
                            ' The vendor drop-down is keyed on VenderID, shows Name and VendorID,
                            ' and passes True in the same slot that the COA drop-downs above pass
                            ' False.
                            .DropDownList(0, CType(SU.Fields.VenderID, SU.Fields).ToString, CType(SU.Fields.Name, SU.Fields).ToString, CType(SU.Fields.VendorID, SU.Fields).ToString, CType(SU.Fields.VendorID, SU.Fields).ToString, "Vender ID", EditTypes.Combo, 12, True, False, CType(SU.Fields.VendorName, SU.Fields).ToString)
                            .DropDownList(0, CType(SU.Fields.VendorShipToID, SU.Fields).ToString, CType(SU.Fields.Name, SU.Fields).ToString, CType(SU.Fields.VendorShipToName, SU.Fields).ToString, CType(SU.Fields.VendorShipToName, SU.Fields).ToString, "Ship To ID", EditTypes.Combo, 12, False, False, CType(SU.Fields.ShipToID, SU.Fields).ToString)
                            .DropDownList(0, CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.Name, SU.Fields).ToString, CType(SU.Fields.EmployeeNumber, SU.Fields).ToString, CType(SU.Fields.EmployeeNumber, SU.Fields).ToString, "Employee ID", EditTypes.Combo, 12, False, False, CType(SU.Fields.EmployeeName, SU.Fields).ToString)

                        Case CType(SU.Procedures.Search.ReportSearch, SU.Procedures.Search).ToString
                            ' Hides the report location and version columns. The "Friendly" name
                            ' column is shown as "Report Name" and the last column is stretched to
                            ' fill the grid.
                            .ColumnHide(CType(SU.Fields.ReportPath, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.ReportFile, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.ReportName, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.ReportType, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.ReportVersion, SU.Fields).ToString, True)
                            .ColumnHeader("Friendly" & CType(SU.Fields.ReportName, SU.Fields).ToString, "Report Name")
                            .DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

                        Case CType(SU.Procedures.Select.GetVendorCheckTypes, SU.Procedures.Select).ToString, CType(SU.Procedures.Select.GetVendorCheckTypesCoa, SU.Procedures.Select).ToString
                            Dim oColumn As UltraGridColumn
                            ' In band 0 every column becomes ActivateOnly except the three listed,
                            ' which keep whatever activation they already had.
                            For Each oColumn In .DisplayLayout.Bands(0).Columns
                                Select Case oColumn.Key
                                    Case CType(SU.Fields.ApDetailNumber, SU.Fields).ToString
                                        ' Nothing is changed for this field
                                    Case CType(SU.Fields.VendorChartAcctNumber, SU.Fields).ToString
                                        ' Nothing is changed for this field
                                    Case CType(SU.Fields.CheckTypeDescription, SU.Fields).ToString
                                        ' Nothing is changed for this field
                                    Case Else
                                        oColumn.CellActivation = Activation.ActivateOnly
                                End Select
                            Next

                        Case CType(SU.Tables.AP_Payee_Detail, SU.Tables).ToString
                            ' Notes gets the literal 11 style on every form before the per-form
                            ' settings.
                            .ColumnStyle(CType(SU.Fields.Notes, SU.Fields).ToString, CType(11, UltraWinGrid.ColumnStyle))
                            Select Case .ParentForm.Name
                                Case CType(SU.Forms.TaxOptionsTaxForms, SU.Forms).ToString
                                    ' The tax forms layout stops column resizing, makes
                                    ' CheckTypeDescription read-only and multi-line, and sets row
                                    ' sizing on the whole layout Override rather than on band 0.
                                    .DontResizeColumn = True
                                    .ColumnHide(CType(SU.Fields.UpdatedByUserID, SU.Fields).ToString, True)
                                    .ColumnCellDeactivation(CType(SU.Fields.CheckTypeDescription, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                                    .DisplayLayout.Bands(0).Columns(CType(SU.Fields.CheckTypeDescription, SU.Fields).ToString).CellMultiLine = DefaultableBoolean.True
                                    .DisplayLayout.Override.RowSizing = RowSizing.AutoFree
                                    .DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
                                ' Any other form hides DisplayName.
                                Case Else
                                    .ColumnHide(CType(SU.Fields.DisplayName, SU.Fields).ToString, True)
                            End Select

                        Case CType(SU.Tables.Company_Employee_Customer_Vendor, SU.Tables).ToString
                            Select Case .ParentForm.Name
                                ' The vendor companies form swaps the vendor name column for a
                                ' vendor drop-down. Every other form hides VendorID instead.
                                Case CType(SU.Forms.VendorCompanies, SU.Forms).ToString
                                    .ColumnHide(CType(SU.Fields.VendorName, SU.Fields).ToString, True)
                                    .DropDownList(0, CType(SU.Fields.VenderID, SU.Fields).ToString, CType(SU.Fields.Name, SU.Fields).ToString, CType(SU.Fields.VendorID, SU.Fields).ToString, CType(SU.Fields.VendorID, SU.Fields).ToString, "Vendor ID", EditTypes.Combo, 12, True, False, CType(SU.Fields.VendorName, SU.Fields).ToString)
                                Case Else
                                    .ColumnHide(CType(SU.Fields.VendorID, SU.Fields).ToString, True)
                            End Select

                        ' Profit type details have three form-specific setups. After the inner
                        ' Select, four columns are hidden for every form, including unlisted ones.
                        Case CType(SU.Tables.AP_ProfitType_Detail, SU.Tables).ToString
                            Select Case .ParentForm.Name
                                Case CType(SU.Forms.VendorProfitTypes, SU.Forms).ToString
                                    .ColumnAdd(CType(SU.Fields.CoaAccountNum, SU.Fields).ToString & "Validation", True)
                                    .ColumnHide(CType(SU.Fields.DataExport, SU.Fields).ToString, True)
                                    ' The account lookup column uses the edit image. The tax forms
                                    ' case below also gives it the edit button style and makes it
                                    ' focus-only.
                                    .ColumnImage(CType(SU.Fields.AccountLookUp, SU.Fields).ToString, suGrid1.ImageEditIndex)
                                    ' The three inquiry columns become always-visible edit buttons
                                    ' with the Go image only when COAInquiryRights returns True.
                                    ' Otherwise their style is left unchanged.
                                    If COAInquiryRights() Then
                                        .ColumnStyle(CType(SU.Fields.AccountInquiry, SU.Fields).ToString, UltraWinGrid.ColumnStyle.EditButton, 0, ButtonDisplayStyle.Always, suGrid1.ImageGoIndex)
                                        .ColumnStyle(CType(SU.Fields.StatementInquiry, SU.Fields).ToString, UltraWinGrid.ColumnStyle.EditButton, 0, ButtonDisplayStyle.Always, suGrid1.ImageGoIndex)
                                        .ColumnStyle(CType(SU.Fields.HistoryInquiry, SU.Fields).ToString, UltraWinGrid.ColumnStyle.EditButton, 0, ButtonDisplayStyle.Always, suGrid1.ImageGoIndex)
                                    End If
                                    ' Whether the account drop-down is required comes from the AP
                                    ' RequireChartOfAccount system setting, converted to Boolean.
                                    ' The other account drop-downs use a fixed value in this slot.
                                    .DropDownList(0, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, "Chart of Account Number", EditTypes.ComboText, 20, EVDERELMisc.ToBoolean(SystemDataRead(CType(SU.SystemFields.AP.RequireChartOfAccount, SU.SystemFields.AP).ToString, SU.LookUpValues.Modules.AP)), True, CType(SU.Fields.CoaID, SU.Fields).ToString)
                                    ' The account number is then deactivated with the ActivateOnly
                                    ' argument and True for band 0.
                                    .ColumnCellDeactivation(CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                                    ' The inquiry column width is ten times the font size; a
                                    ' 9-point font gives 90.
                                    .ColumnWidth(CType(SU.Fields.AccountInquiry, SU.Fields).ToString, CInt(10 * .Font.Size), 0)
                                    .DisplayLayout.Bands(0).Columns(CType(SU.Fields.ProfitTypeDescription, SU.Fields).ToString).CellMultiLine = DefaultableBoolean.True
                                    .DisplayLayout.Bands(0).Override.RowSizing = RowSizing.AutoFree
                                ' The tax forms layout caps the text lengths, adds validation
                                ' columns and both lookups, and hides the three inquiry buttons
                                ' instead of styling them.
                                Case CType(SU.Forms.TaxOptionsTaxForms, SU.Forms).ToString
                                    .ColumnLength(CType(SU.Fields.Memo, SU.Fields).ToString, 30, 0, 0)
                                    .ColumnLength(CType(SU.Fields.ProfitTypeDescription, SU.Fields).ToString, 1000, 0, 0)
                                    .ColumnLength(CType(SU.Fields.ShortDescriptionUpper, SU.Fields).ToString, 10, 0, 0)
                                    .ColumnAdd(CType(SU.Fields.CoaAccountNum, SU.Fields).ToString & "Validation", True)
                                    .ColumnAdd(CType(SU.Fields.ProfitTypeCode, SU.Fields).ToString & "Validation", True)
                                    .DropDownList(0, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, "Chart of Account Number", EditTypes.ComboText, 20, EVDERELMisc.ToBoolean(SystemDataRead(CType(SU.SystemFields.AP.RequireChartOfAccount, SU.SystemFields.AP).ToString, SU.LookUpValues.Modules.AP)), True, CType(SU.Fields.CoaID, SU.Fields).ToString)
                                    ' Unlike the short cost center drop-down used elsewhere, this
                                    ' one spells out the source columns, the "Cost Center ID"
                                    ' caption and ParentID.
                                    .DropDownList(0, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterID, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, CType(SU.Fields.CostCenterDescr, SU.Fields).ToString, "Cost Center ID", EditTypes.Combo, 12, False, False, CType(SU.Fields.ParentID, SU.Fields).ToString)
                                    .ColumnStyle(CType(SU.Fields.AccountLookUp, SU.Fields).ToString, UltraWinGrid.ColumnStyle.EditButton)
                                    .ColumnImage(CType(SU.Fields.AccountLookUp, SU.Fields).ToString, suGrid1.ImageEditIndex)
                                    .ColumnCellActivation(CType(SU.Fields.AccountLookUp, SU.Fields).ToString, Activation.ActivateOnly, 0)
                                    .ColumnHide(CType(SU.Fields.AccountInquiry, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.StatementInquiry, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.HistoryInquiry, SU.Fields).ToString, True)
                                    .ColumnSortIndicator(CType(SU.Fields.ProfitTypeSort, SU.Fields).ToString, UltraWinGrid.SortIndicator.Ascending)
                                    .DisplayLayout.Bands(0).Columns(CType(SU.Fields.ProfitTypeDescription, SU.Fields).ToString).CellMultiLine = DefaultableBoolean.True
                                    .DisplayLayout.Bands(0).Override.RowSizing = RowSizing.AutoFree
                                ' The distribution form hides the vendor name and inquiry columns.
                                ' Its grouping and sort are added only on the first configuration.
                                Case CType(SU.Forms.AccountsPayableDistribution, SU.Forms).ToString
                                    .ColumnStyle(CType(SU.Fields.DetailText, SU.Fields).ToString, CType(11, UltraWinGrid.ColumnStyle))
                                    .ColumnHide(CType(SU.Fields.VendorName, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.AccountInquiry, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.StatementInquiry, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.HistoryInquiry, SU.Fields).ToString, True)
                                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                        .GroupByInitialize("[caption] : [value]", False, False)
                                        .GroupBySummariesInitialize()
                                        .GroupBySummaryAdd(CType(SU.Fields.DetailGroup, SU.Fields).ToString)
                                        .SortedColumnsAdd(CType(SU.Fields.PaymentDueDate, SU.Fields).ToString, 0, True, True)
                                        .SortedColumnsAdd(CType(SU.Fields.DetailText, SU.Fields).ToString, 0, False, False)
                                    End If
                            End Select
                            ' These hides run after the inner Select, so they apply on every form
                            ' that shows profit type details.
                            .ColumnHide(CType(SU.Fields.ProfitTypeSort, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.CoaUpdateDate, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.CoaID, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.ParentID, SU.Fields).ToString, True)

                        Case CType(SU.Tables.tsgsFavoriteReports, SU.Tables).ToString
                            ' Favorite reports are sorted by ReportDescription. The command,
                            ' screen form and selection columns are renamed "Actual", "Primary"
                            ' and "Alternate".
                            .SortFields = CType(SU.Fields.ReportDescription, SU.Fields).ToString
                            .ColumnHeader(CType(SU.Fields.Command, SU.Fields).ToString, "Actual")
                            .ColumnHeader(CType(SU.Fields.ScreenFormName, SU.Fields).ToString, "Primary")
                            .ColumnHeader(CType(SU.Fields.Selection, SU.Fields).ToString, "Alternate")

                        Case CType(SU.Procedures.Select.SelectSystemForm, SU.Procedures.Select).ToString
                            ' Adds two equality filters in band 0: SystemFormCommand against
                            ' DBNull.Value and SystemFormName against False.
                            .ColumnFilterAdd(CType(SU.Fields.SystemFormCommand, SU.Fields).ToString, 0, FilterComparisionOperator.Equals, DBNull.Value, True)
                            .ColumnFilterAdd(CType(SU.Fields.SystemFormName, SU.Fields).ToString, 0, FilterComparisionOperator.Equals, False, True)
                            .ColumnStyle(CType(SU.Fields.SystemEditForm, SU.Fields).ToString, CType(11, UltraWinGrid.ColumnStyle))

                        Case CType(SU.Procedures.Search.VendorDetailSearch, SU.Procedures.Search).ToString
                            ' The vendor detail search only sets its key field. Here the enum
                            ' member is assigned directly, not its name as a string.
                            .PrimaryKeyFieldName = SU.Fields.VendorCoaID

                        Case CType(SU.Tables.AccountSettings, SU.Tables).ToString
                            .ColumnHide(CType(SU.Fields.CoaID, SU.Fields).ToString, True)
                            ' Account settings show the account number drop-down in place of the
                            ' hidden CoaID, with True passed in the same slot as the check
                            ' management drop-down.
                            .DropDownList(0, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaAccountNum, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, CType(SU.Fields.CoaDescription, SU.Fields).ToString, _
                                "Chart of Account Number", EditTypes.ComboText, 20, True, True, CType(SU.Fields.CoaID, SU.Fields).ToString)

                        Case CType(SU.Tables.CostCenters, SU.Tables).ToString
                            ' Rows are ordered by DescriptionDisplayLevel even though that column
                            ' is hidden.
                            .ColumnHide(CType(SU.Fields.DescriptionDisplayLevel, SU.Fields).ToString, True)
                            .SortFields = CType(SU.Fields.DescriptionDisplayLevel, SU.Fields).ToString
                            .DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
                            ' The cost center name is limited to 50.
                            .ColumnLength(CType(SU.Fields.CostCenterName, SU.Fields).ToString, 50, 0)

                        Case CType(SU.Tables.CompanyCashFlow, SU.Tables).ToString
                            ' Each cash flow form hides a different pair of vendor columns. Other
                            ' forms get no settings.
                            Select Case .ParentForm.Name
                                Case CType(SU.Forms.CompanyCashFlowPayees, SU.Forms).ToString
                                    .ColumnHide(CType(SU.Fields.VendorID, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.VendorName, SU.Fields).ToString, True)
                                Case CType(SU.Forms.CompanyCashFlowCheckPrintOptions, SU.Forms).ToString
                                    .ColumnHide(CType(SU.Fields.VendorCoaName, SU.Fields).ToString, True)
                                    .ColumnHide(CType(SU.Fields.VendorCoaNumber, SU.Fields).ToString, True)
                            End Select

                        Case CType(SU.Procedures.Search.SystemSearchName, SU.Procedures.Search).ToString
                            ' This case keys on OwnerName, not ParentForm. The three AP forms
                            ' listed hide the Repeat and Required preference columns before the
                            ' base defaults run.
                            Select Case .OwnerName
                                Case CType(SU.Forms.AccountsPayableCheckSelect, SU.Forms).ToString, CType(SU.Forms.AccountsPayableInvoiceSelect, SU.Forms).ToString, CType(SU.Forms.AccountsPayableDistribution, SU.Forms).ToString
                                    .ColumnHide(CType(dsScreenPreferences.Fields.Repeat, dsScreenPreferences.Fields).ToString, True)
                                    .ColumnHide(CType(dsScreenPreferences.Fields.Required, dsScreenPreferences.Fields).ToString, True)
                            End Select
                            ' The base defaults run after the form-specific hides for every owner.
                            ' In the PayeeInformation case the order is the reverse.
                            MyBase.SetControlProperties(suGrid1)

                        Case CType(SU.Procedures.Select.SelectScreenPreferences, SU.Procedures.Select).ToString
                            ' Screen preferences hide the equation and description columns, rename
                            ' FieldName to "Field Name" and call ColumnSort with 1.
                            .ColumnHide(CType(SU.Fields.FieldEquation, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.FieldDescription, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.FieldEquationText, SU.Fields).ToString, True)
                            .ColumnHeader(CType(SU.Fields.FieldName, SU.Fields).ToString, "Field Name")
                            .ColumnSort(1)

                        Case Else
                            ' Any table not listed above gets only the base-class defaults.
                            MyBase.SetControlProperties(suGrid1)

                    End Select
                End If

                ' Reached only when neither early exit was taken and nothing threw. Every branch
                ' above, including the ones with no settings, ends up here.
                .Initialized = True
            End With

        Catch ex As Exception
            ' An exception is logged only when the grid has a SasForm that is not closing. When
            ' there is no SasForm, or the form is closing, the exception is dropped without a log
            ' entry.
            If suGrid1.SasForm IsNot Nothing Then
                If Not suGrid1.SasForm.FormIsClosing Then
                    ' The log entry carries the current method's name from reflection and an empty
                    ' third argument.
                    LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
                End If
            End If
        End Try

    End Sub

#End Region


End Class
