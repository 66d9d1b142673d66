' Edits one fixed-asset record on three tabs: general, acquisition/depreciation and custom fields.
' The form plugs into the base form's lifecycle through its overrides for adding, editing,
' validating, printing and searching. Validation events on the key lookups chain filters down the
' hierarchy: site narrows building and room, building narrows room, and class narrows sub-class.
' Choosing a new sub-class opens a dialog, and only the defaults the user ticks are copied from
' that sub-class's data. Quantity, purchase cost and accumulated depreciation drive the total cost
' and book value, and a negative book value blocks validation of the acquisition tab. The
' depreciation type decides whether the first-year type and the account grids can be used.
Option Compare Text

Imports SU = NortaNix.SU
Imports EVDERELStrings = EVDEREL.EVDERELStrings
Imports EVDERELNumbers = EVDEREL.EVDERELNumbers
Imports Infragistics.Win.UltraWinGrid
Imports SC = JalnoRen.SasControls
Imports NortaNix
Imports System.Windows.Forms
Public Class frmFaAssets
    ''' <summary>
    ''' The position of each member is used as an index into the Boolean array returned by the
    ''' replacement-options dialog, so ReplacementCostChangeFactor reads entry 0 and
    ''' InventoryAccounts reads entry 5; reordering members changes which flag is read.
    ''' </summary>
    Private Enum ChangeOpts
        ReplacementCostChangeFactor
        UsefulLife
        DepreciationType
        DepreciationFirstYearType
        DepreciationAccounts
        InventoryAccounts
    End Enum
    ''' <summary>
    ''' In the designer this handler returns at once, so no data access runs at design time; at run
    ''' time it links dependent lookups and loads the custom-field definitions.
    ''' </summary>
    Private Sub frmFaAssets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsExtraData As DataSet
        If DesignMode Then
            Exit Sub
        End If
        Try
            ' Each ValidationInformation points a lookup at the control it depends on, so building
            ' is checked against site and room against building.
            Me.txtBuildingKey.ValidationInformation = Me.txtSiteKey
            Me.txtRoomKey.ValidationInformation = Me.txtBuildingKey

            'Edit control processing
            Me.txtSubClassKey.ValidationInformation = Me.txtClassKey

            'Default the entered date to today.
            Me.txtEnteredDate.DefaultText = Date.Today.ToString("MM/dd/yyyy")

            'Setup additional edit handling
            Me.txtChartOfAccountKeyCredits.ValidationInformation = Me.txtChartOfAccountKeyDebits
            ' The debit and credit account lookups point at each other, as do the two account
            ' grids, so each side of a pair is validated against the other.
            Me.txtChartOfAccountKeyDebits.ValidationInformation = Me.txtChartOfAccountKeyCredits
            Me.grdDebits.ValidationInformation = Me.grdCredits
            Me.grdCredits.ValidationInformation = Me.grdDebits

            ' Grid processing
            dsExtraData = Me.mBusLayer.GetDataSet(SU.Procedures.Select.AssetsCustomFieldsSelect.ToString())
            ' Both custom-field grids share one dataset instance loaded once here; the Tag set
            ' below tells each grid which category of custom field it shows.
            Me.grdAssetsCustomReference.ExtraDataSet = dsExtraData
            Me.grdAssetsCustomText.ExtraDataSet = dsExtraData

            Me.grdAssetsCustomText.Tag = SU.LookUpValues.CustomFields.AssetCustomTextFields
            Me.grdAssetsCustomReference.Tag = SU.LookUpValues.CustomFields.AssetCustomReferenceFields

        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failure part-way leaves the form open with
            ' only the steps before it applied.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtClassKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtClassKey.TextBoxValidated
        Try
            ' The sub-class list is refiltered only after a successful validation, so a rejected
            ' class key leaves the previous filter in place.
            If e.ValidateCode = SC.ValidationCodes.InfoValidated Then
                SubClassFilters()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtSiteKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtSiteKey.TextBoxValidated
        Try
            If e.ValidateCode = SC.ValidationCodes.InfoValidated Then
                ' Building filters are applied before room filters because the room list depends
                ' on both the site and the building.
                BuildingFilters(Me.txtSiteKey, Me.txtBuildingKey)
                RoomFilters(Me.txtSiteKey, Me.txtBuildingKey, Me.txtRoomKey)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txtBuildingKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtBuildingKey.TextBoxValidated
        Try
            If e.ValidateCode = SC.ValidationCodes.InfoValidated Then
                RoomFilters(Me.txtSiteKey, Me.txtBuildingKey, Me.txtRoomKey)
            ElseIf Me.txtBuildingKey.TextBoxText = "" Then
                ' Clearing the building unlocks the site again; EditAdditional locks the site
                ' while a building is set.
                Me.txtSiteKey.Editable = True
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtRoomKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtRoomKey.TextBoxValidated
        Try
            If Me.txtRoomKey.TextBoxText = "" Then
                ' Clearing the room unlocks the building, in the same way as the building and site
                ' pair above.
                Me.txtBuildingKey.Editable = True
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#Region "Search Assets"
    Private Sub txtVendorKey_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtVendorKey.SearchClick
        Try
            ' Opens the vendor search and passes the current record's primary key as the AssetsKey
            ' parameter.
            SearchScreen("Show Details", False, SU.Procedures.Search.Vendor.ToString(), New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.AssetsKey.ToString, Me.dcMainDataControl.PrimaryKey)})

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Clears every filter on the first band of the sub-class drop-down, then filters on ClassID
    ''' only when a class key is entered. An empty class therefore leaves the full list. Option
    ''' Compare Text makes the greater-than-empty test true for any non-empty text.
    ''' </summary>
    Protected Sub SubClassFilters()
        With Me.txtSubClassKey
            Me.txtSubClassKey.UltraCombo.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
            If Me.txtClassKey.TextBoxText > "" Then
                .ColumnFilterAdd(SU.Fields.ClassID.ToString, FilterComparisionOperator.Equals, Me.txtClassKey.TextBoxText)
            End If
        End With
    End Sub
    
    ''' <summary>
    ''' Acts only when the sub-class text differs from OriginalText. OriginalText is updated before
    ''' the dialog opens, so validating the same value again does not reopen it.
    ''' </summary>
    Private Sub txtSubClassKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtSubClassKey.TextBoxValidated
        Dim frmReplacementOptions As frmFaSubClassReplacementOptions
        Dim Changes() As Boolean
        Dim dsSearch As DataSet
        Try
            Select Case e.ValidateCode
                Case SC.ValidationCodes.CallSearch, SC.ValidationCodes.InfoValidated
                    If Me.txtSubClassKey.OriginalText <> Me.txtSubClassKey.TextBoxText Then
                        Me.txtSubClassKey.OriginalText = Me.txtSubClassKey.TextBoxText
                        frmReplacementOptions = New frmFaSubClassReplacementOptions
                        frmReplacementOptions.ShowDialog(Me)
                        Changes = frmReplacementOptions.ChangeOptions
                        ' Or evaluates every operand, so the array must hold at least six entries
                        ' or the indexing throws, which the handler catches and logs. The
                        ' sub-class data is fetched only when at least one option is ticked.
                        If Changes(ChangeOpts.UsefulLife) Or _
                           Changes(ChangeOpts.ReplacementCostChangeFactor) Or _
                           Changes(ChangeOpts.DepreciationFirstYearType) Or _
                           Changes(ChangeOpts.DepreciationType) Or _
                           Changes(ChangeOpts.DepreciationAccounts) Or _
                           Changes(ChangeOpts.InventoryAccounts) Then

                            ' The sub-class dataset is looked up by the selected sub-class primary
                            ' key and holds all the tables the chosen options read from below.
                            dsSearch = Me.BusLayer.GetDataSet(SU.Procedures.Select.SubClass.ToString(), "@Key", Me.txtSubClassKey.PrimaryKeyValue)
                            If Changes(ChangeOpts.DepreciationType) Then
                                Me.txtDepreciationTypeLkupKey.DataEdit(dsSearch)
                            End If
                            ' This runs whether or not the depreciation type was copied, so the
                            ' first-year field and the account grids are enabled or cleared to
                            ' match the current type.
                            DepreciationTypeShow()  ' Must be called after First Year Depreciation Type loaded.
                            If Changes(ChangeOpts.DepreciationAccounts) Then
                                ' Both grids are emptied before the sub-class accounts are added,
                                ' so the new accounts replace the old rows instead of adding to
                                ' them. The credit and debit rows come from
                                ' DepTypeFoundationAccount tables suffixed with AssetCredit and
                                ' AssetDebit.
                                Me.grdCredits.DeleteAllRows()
                                Me.grdDebits.DeleteAllRows()
                                Me.grdCredits.DataAdd(dsSearch, SU.Tables.DepTypeFoundationAccount.ToString() & SU.AdditionalSelectInfo.AssetCredit.ToString())
                                Me.grdDebits.DataAdd(dsSearch, SU.Tables.DepTypeFoundationAccount.ToString() & SU.AdditionalSelectInfo.AssetDebit.ToString())
                            End If
                            If Changes(ChangeOpts.DepreciationFirstYearType) Then
                                Me.txtFirstYearDepreciationTypeLkUpKey.DataEdit(dsSearch)
                            End If
                            If Changes(ChangeOpts.InventoryAccounts) Then
                                ' Each inventory account lookup reads the table named by the
                                ' DepTypeFoundationAccount prefix plus its own
                                ' AdditionalSelectInfo, so the credit and debit lookups get
                                ' different tables.
                                Me.txtChartOfAccountKeyCredits.DataEdit(dsSearch.Tables(SU.Tables.DepTypeFoundationAccount.ToString() & Me.txtChartOfAccountKeyCredits.AdditionalSelectInfo.ToString()))
                                Me.txtChartOfAccountKeyDebits.DataEdit(dsSearch.Tables(SU.Tables.DepTypeFoundationAccount.ToString() & Me.txtChartOfAccountKeyDebits.AdditionalSelectInfo.ToString()))
                            End If
                            If Changes(ChangeOpts.ReplacementCostChangeFactor) Then
                                Me.txtReplacementCostChangeFactor.DataEdit(dsSearch)
                            End If
                            If Changes(ChangeOpts.UsefulLife) Then
                                Me.txtUsefulLife.DataEdit(dsSearch)
                            End If
                        End If
                    End If
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all three inputs of the cost calculation, so a change to any of them
    ''' recomputes total cost and book value at once.
    ''' </summary>
    Private Sub TextBoxTextQuantityPurchaseCostChanged(ByVal Sender As Object, ByVal e As System.EventArgs) _
        Handles txtPurchaseCost.TextBoxTextChanged, txtQuantity.TextBoxTextChanged, txtDepreciationAccumulated.TextBoxTextChanged
        Me.ValidateBookValue()
    End Sub

    ''' <summary>
    ''' Total cost is quantity times purchase cost, and book value is total cost minus accumulated
    ''' depreciation. For example, quantity 2 at 500 gives 1000; with 1200 accumulated the book
    ''' value is -200, so accumulated depreciation is flagged. An exception is logged and the
    ''' function then returns the Boolean default, False.
    ''' </summary>
    Private Function ValidateBookValue() As Boolean
        Try
            Me.txtTotalCost.NewData(Me.txtQuantity.TextBoxValue * Me.txtPurchaseCost.TextBoxValue, SC.ValidationCodes.InfoValidated)
            Me.txtBookValue.NewData(Me.txtTotalCost.TextBoxValue - Me.txtDepreciationAccumulated.TextBoxValue, SC.ValidationCodes.InfoValidated)
            If Me.txtBookValue.TextBoxValue < 0 Then
                'Flag the field that makes the book value negative.
                If Me.txtQuantity.TextBoxValue < 0 Then
                    Me.txtQuantity.ValidationChange("Value cannot be negative.", "", SC.ValidationCodes.ValidationConflict, True)
                    Return False
                ElseIf Me.txtPurchaseCost.TextBoxValue < 0 Then
                    Me.txtPurchaseCost.ValidationChange("Value cannot be negative.", "", SC.ValidationCodes.ValidationConflict, True)
                    Return False
                Else
                    Me.txtDepreciationAccumulated.ValidationChange("Value cannot exceed Total Cost.", "", SC.ValidationCodes.ValidationConflict, True)
                    Return False
                End If
            Else
                ' A valid book value clears any earlier conflict on accumulated depreciation, so a
                ' warning from an earlier edit does not remain.
                Me.txtDepreciationAccumulated.ValidationChange("", "", SC.ValidationCodes.InfoValidated, True)
                ' An empty replacement cost is marked with LookupValue instead of being left
                ' unvalidated.
                If Me.txtReplacementCost.TextBoxText = "" Then
                    Me.txtReplacementCost.ValidationChange("", "", SC.ValidationCodes.LookupValue)
                End If
                Return True
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Keeps the credit and debit account lookups on the same account type. An empty debit account
    ''' clears the AccountTypeKey filter on both lookups. A selected debit row filters both to that
    ''' row's type. Text with no selected row leaves the filters unchanged.
    ''' </summary>
    Protected Sub FundFilters()
        With Me.txtChartOfAccountKeyDebits
            If .TextBoxText = "" Then
                Me.txtChartOfAccountKeyDebits.ColumnFilterClear(SU.Fields.AccountTypeKey.ToString)
                Me.txtChartOfAccountKeyCredits.ColumnFilterClear(SU.Fields.AccountTypeKey.ToString)
            ElseIf Me.txtChartOfAccountKeyDebits.SearchDataRow IsNot Nothing Then
                Dim sValue As String
                sValue = EVDERELStrings.StringValue(Me.txtChartOfAccountKeyDebits.SearchDataRow, SU.Fields.AccountTypeKey.ToString)
                Me.txtChartOfAccountKeyDebits.ColumnFilterAdd(SU.Fields.AccountTypeKey.ToString, FilterComparisionOperator.Equals, sValue, True)
                Me.txtChartOfAccountKeyCredits.ColumnFilterAdd(SU.Fields.AccountTypeKey.ToString, FilterComparisionOperator.Equals, sValue, True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Selecting a depreciation type enables the first-year type only for Flowthrough;
    ''' DepreciationTypeShow also sets required, default value and the grids.
    ''' </summary>
    Private Sub txtDepreciationTypeLkupKey_TextBoxRowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles txtDepreciationTypeLkupKey.TextBoxRowSelected
        'Edit control processing
        Me.txtFirstYearDepreciationTypeLkUpKey.Enabled = EVDERELNumbers.IntegerValue(Me.txtDepreciationTypeLkupKey.PrimaryKeyValue) = SU.LookUpValues.DepTypes.Flowthrough
    End Sub
    Private Sub txtDepreciationTypeLkupKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtDepreciationTypeLkupKey.TextBoxValidated
        DepreciationTypeShow()
    End Sub
    ''' <summary>
    ''' One flag, true only for Flowthrough, drives the first-year field and the account grids. Any
    ''' other type resets the first-year type to StandardDepreciation, marks it validated, and
    ''' disables and empties both account grids.
    ''' </summary>
    Private Sub DepreciationTypeShow()
        Dim bEnableDepTypeGrids As Boolean
        bEnableDepTypeGrids = EVDERELNumbers.IntegerValue(Me.txtDepreciationTypeLkupKey.PrimaryKeyValue) = SU.LookUpValues.DepTypes.Flowthrough
        Me.txtFirstYearDepreciationTypeLkUpKey.Enabled = bEnableDepTypeGrids
        Me.txtFirstYearDepreciationTypeLkUpKey.Required = bEnableDepTypeGrids
        If bEnableDepTypeGrids Then
            Me.txtFirstYearDepreciationTypeLkUpKey.ValidCode = SC.ValidationCodes.LookupValue
        Else
            Me.txtFirstYearDepreciationTypeLkUpKey.NewData(DBNull.Value, SU.LookUpValues.FirstYearDepreciationTypes.StandardDepreciation, SC.ValidationCodes.InfoValidated)
        End If
        Me.grpDepreciationAccounts.Enabled = bEnableDepTypeGrids
        Me.ControlEnabled(Me.grdCredits, bEnableDepTypeGrids)
        Me.ControlEnabled(Me.grdDebits, bEnableDepTypeGrids)
    End Sub
    ''' <summary>
    ''' Disabling a grid deletes all its rows, so a grid that is not in use keeps no stale accounts;
    ''' enabling it leaves its rows as they are.
    ''' </summary>
    Private Sub ControlEnabled(ByVal grd As SC.SuGrid, ByVal Enabled As Boolean)
        grd.Enabled = Enabled
        ' Reset the data if disabled.
        If Not Enabled Then
            grd.DeleteAllRows()
        End If
    End Sub
    ''' <summary>
    ''' A new record unlocks site, building and class and always disables vendor search. Filters are
    ''' reapplied, and SubClassFilters removes its filter when no class is entered.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        MyBase.AddNewAdditional(e)

        'Edit control processing
        Me.txtBuildingKey.Editable = True
        Me.txtSiteKey.Editable = True
        Me.txtClassKey.Editable = True

        ' ReadOnly Fields (Always).
        Me.txtVendorKey.EnableSearchButton(False)

        ' Always Allow Node Change
        Me.BuildingFilters(Me.txtSiteKey, Me.txtBuildingKey)
        Me.RoomFilters(Me.txtSiteKey, Me.txtBuildingKey, Me.txtRoomKey)
        Me.SubClassFilters()

    End Sub

    ''' <summary>
    ''' Runs the work for the tab given by e.DataGroup and then the base handler. The Finally block
    ''' resets DataIsChanged, even after an error, so values recomputed here do not mark the record
    ''' as changed.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Dim dvSearch As DataView
        Dim sSearch As String
        Dim dtPurchaseDate As Date
        Try
            Select Case e.DataGroup
                Case Me.tpGeneral.Tab.Key
                    'Edit control processing
                    Me.txtBuildingKey.Editable = (Me.txtRoomKey.TextBoxText = "")
                    Me.txtSiteKey.Editable = (Me.txtBuildingKey.TextBoxText = "")
                    Me.BuildingFilters(Me.txtSiteKey, Me.txtBuildingKey)
                    Me.RoomFilters(Me.txtSiteKey, Me.txtBuildingKey, Me.txtRoomKey)

                    ' Vendor search only for assets from accounts payable.
                    Me.txtVendorKey.EnableSearchButton(EVDEREL.EVDERELMisc.BooleanValue(e.SelectedDataRow, "APAsset"))

                Case Me.tpAcquisitionDepreciation.Tab.Key
                    'Most Recently Entered Depreciation Information
                    sSearch = SU.Tables.AssetsDepreciation.ToString() & SU.AdditionalSelectInfo.DepreciationAccumulated.ToString
                    ' Rows are sorted newest EffectiveDate first, with ties broken by the highest
                    ' hremp_Key, so row 0 is the latest entry.
                    dvSearch = New DataView
                    dvSearch.Table = Me.dcMainDataControl.EditDataSet.Tables(sSearch)
                    dvSearch.Sort = SU.Fields.EffectiveDate.ToString & " DESC, " & SU.Fields.hremp_Key.ToString & " DESC"
                    Me.txtDepreciationAccumulated.SearchDataView = dvSearch
                    If Me.txtDepreciationAccumulated.SearchDataView.Table.Rows.Count > 0 Then
                        dtPurchaseDate = CDate(Me.txtDepreciationAccumulated.SearchDataView()(0)(SU.Fields.EffectiveDate.ToString))
                        Me.txtDepreciationCurrentYear.LabelText = "Depreciation " & EVDEREL.EVDERELDates.Format(dtPurchaseDate, "MM/yyyy")
                        ' Both totals sum Amount over non-reversing rows only. The current figure
                        ' keeps rows dated the first of the latest row's month, so a latest date
                        ' on the 15th filters on the 1st and counts only rows dated that day. The
                        ' accumulated figure sums all non-reversing rows.
                        Me.txtDepreciationCurrentYear.ChangeData(EVDEREL.EVDERELData.DataTableTotal(Me.dcMainDataControl.EditDataSet.Tables(sSearch), SU.Fields.isReversing.ToString & "=0 And " & SU.Fields.EffectiveDate.ToString & "='" & dtPurchaseDate.ToString("MM/01/yyyy") & "'", SU.Fields.Amount.ToString), SC.ValidationCodes.ReadOnly)
                        Me.txtDepreciationAccumulated.ChangeData(EVDEREL.EVDERELData.DataTableTotal(Me.dcMainDataControl.EditDataSet.Tables(sSearch), SU.Fields.isReversing.ToString & "=0", SU.Fields.Amount.ToString), SC.ValidationCodes.ReadOnly)
                    Else
                        Me.txtDepreciationCurrentYear.LabelText = "Depreciation (none)"
                        Me.txtDepreciationCurrentYear.ChangeData("", SC.ValidationCodes.ReadOnly)
                        Me.txtDepreciationAccumulated.ChangeData("", SC.ValidationCodes.ReadOnly)
                    End If

                    'View Book Value
                    ValidateBookValue()

                    'Most Recently Entered Replacement Cost Information
                    sSearch = SU.Tables.AssetsDepreciation.ToString() & SU.AdditionalSelectInfo.ReplacementCost.ToString
                    dvSearch = New DataView
                    dvSearch.Table = Me.dcMainDataControl.EditDataSet.Tables(sSearch)
                    dvSearch.Sort = SU.Fields.EffectiveDate.ToString & " DESC, " & SU.Fields.hremp_Key.ToString & " DESC"
                    Me.txtReplacementCost.SearchDataView = dvSearch
                    If Me.txtReplacementCost.SearchDataView.Table.Rows.Count > 0 Then
                        ' Replacement cost shows the amount of the newest row alone, not a total,
                        ' and its label carries that row's month.
                        Me.txtReplacementCost.LabelText = "Replacement Cost " & EVDEREL.EVDERELDates.Format(Me.txtReplacementCost.SearchDataView()(0)(SU.Fields.EffectiveDate.ToString), "MM/yyyy")
                        Me.txtReplacementCost.ChangeData(Me.txtReplacementCost.SearchDataView()(0)(SU.Fields.Amount.ToString).ToString, SC.ValidationCodes.ReadOnly)
                    Else
                        Me.txtReplacementCost.ChangeData("", SC.ValidationCodes.ReadOnly)
                        Me.txtReplacementCost.LabelText = "Replacement Cost (none)"
                    End If

                    'Edit control processing
                    Me.DepreciationTypeShow()
                    ' The class is locked once it has a value, so it can be chosen only while
                    ' empty.
                    Me.txtClassKey.Editable = (Me.txtClassKey.TextBoxText = "")
                    Me.SubClassFilters()
                    Me.FundFilters()

                Case Me.tpCustomFields.Tab.Key
                    ' The custom fields tab needs no loading here, only focus on the text grid.
                    Me.grdAssetsCustomText.Focus()
            End Select
            ' The base handler runs after the tab-specific setup, and only when that setup did not
            ' throw.
            MyBase.EditAdditional(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            dcMainDataControl.DataIsChanged = False

        End Try
    End Sub

    ''' <summary>
    ''' Only the acquisition/depreciation tab checks the book value. A failure sets DataValid to
    ''' False; a pass leaves it unchanged.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As SasControls.DataEventArgs)
        'Check the book value if the Acquisition tab is active
        If e.DataGroup = tpAcquisitionDepreciation.Tab.Key Then
            If ValidateBookValue() = False Then
                dcMainDataControl.DataValid = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a tab page name to its page. Unknown names, or an error, return Nothing.
    ''' </summary>
    Protected Overrides Function GetControl(ByVal ControlName As String) As System.Windows.Forms.Control
        Try
            Select Case ControlName
                Case Me.tpAcquisitionDepreciation.Name
                    Return Me.tpAcquisitionDepreciation
                Case Me.tpGeneral.Name
                    Return Me.tpGeneral
                Case Me.tpCustomFields.Name
                    Return Me.tpCustomFields
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Prints the grids of the active tab. The general tab includes grdAssets only when the
    ''' splitter's second panel is shown. Any other tab prints nothing.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim grds() As SC.SuGrid
        Dim sKey As String

        sKey = Me.tcAssets.ActiveTab.Key
        Select Case sKey
            Case Me.tpGeneral.Tab.Key
                If splGeneral.Panel2Collapsed Then
                    ReDim grds(0)
                    grds(0) = Me.grdExpenseAccounts
                    PrintGrid(grds)
                Else
                    ReDim grds(1)
                    grds(0) = Me.grdExpenseAccounts
                    grds(1) = Me.grdAssets
                    PrintGrid(grds)
                End If

            Case Me.tpAcquisitionDepreciation.Tab.Key
                ReDim grds(1)
                grds(0) = Me.grdCredits
                grds(1) = Me.grdDebits
                PrintGrid(grds)

            Case Me.tpCustomFields.Tab.Key
                ReDim grds(1)
                grds(0) = Me.grdAssetsCustomText
                grds(1) = Me.grdAssetsCustomReference
                PrintGrid(grds)

        End Select
    End Sub


    ''' <summary>
    ''' Vendor searches are handled here and report True. Every other control goes to the base
    ''' handler, and its result is returned.
    ''' </summary>
    Protected Overrides Function SearchHandled(ByVal ctl As System.Windows.Forms.Control) As Boolean
        Select Case True
            Case ctl Is Me.txtVendorKey
                Me.txtVendorKey.SearchScreen()
            Case Else
                Return MyBase.SearchHandled(ctl)
        End Select
        Return True

    End Function

End Class
