' Lets a user find a posted accounts payable check, accounts payable invoice or payroll check,
' load its allocation or detail rows into a grid, and save the edited rows back through the
' business layer as an adjustment. The accrual system setting chooses the accounts payable path:
' accrual mode searches posted invoices by vendor and invoice number, and cash mode searches
' posted checks by checking account, check type and check number. Each search fills the key text
' boxes first and then calls a display method, which binds the grid, writes the summary label and
' clears the new and changed flags. Editing any key text box unbinds the grid, so Execute has
' nothing to save until a record is displayed again. Text comparisons here are case-insensitive
' because of Option Compare Text.
Option Compare Text

Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports NortaNix
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELNumbers
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' Maintenance form with an accounts payable tab and a payroll tab; the active tab decides which
''' grid is searched, displayed, printed and saved.
''' </summary>
<CLSCompliant(False)> Public Class frmGlAdjustPostedEntries
    Inherits frmGLMaint


    ''' <summary>
    ''' Binds the form's controls to the business layer, then gives each group of key text boxes its
    ''' own shared validation dictionary.
    ''' </summary>
    Private Sub frmGlVoidChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        ' Exits in the designer so no business layer or system setting code runs at design time.
        If DesignMode Then Exit Sub
        Try
            ' Only the entry group for the current cash or accrual mode is bound to the accounts
            ' payable business layer.
            If NortaNix.SystemSettings.Accrual Then
                SetBusinessLayer(grpAccrual, "AP")
            Else
                SetBusinessLayer(grpCash, "AP")
            End If
            SetBusinessLayer(grdAPDetail, "AP")
            SetBusinessLayer(tpPR, "PR")

            TopControl = Me.txtApCheckTypeLkUpKey
            CashAccrualOptions()
            ' The same dictionary instance is assigned to all three accounts payable check
            ' controls, so each one's validation can see the other two key controls.
            Dim validationInformation As New Dictionary(Of SU.Fields, SasControls.SuControlParent)
            validationInformation.Add(SU.Fields.aptr_CheckingAccountKey, txtApCheckingAccountKey)
            validationInformation.Add(SU.Fields.aptr_CheckTypeLkUpKey, txtApCheckTypeLkUpKey)
            validationInformation.Add(SU.Fields.aptr_CheckNumber, txtApCheckNumber)
            txtApCheckNumber.ValidationInformation = validationInformation
            txtApCheckingAccountKey.ValidationInformation = validationInformation
            txtApCheckTypeLkUpKey.ValidationInformation = validationInformation
            ' The Tag records which module the check number belongs to, separating accounts
            ' payable checks from payroll checks that use the same field keys.
            txtApCheckNumber.Tag = SU.LookUpValues.Modules.AccountsPayable

            ' A new dictionary is created so that the payroll controls do not share entries with
            ' the accounts payable controls.
            validationInformation = New Dictionary(Of SU.Fields, SasControls.SuControlParent)
            validationInformation.Add(SU.Fields.aptr_CheckingAccountKey, txtPrCheckingAccountKey)
            validationInformation.Add(SU.Fields.aptr_CheckTypeLkUpKey, txtPrCheckTypeLkupKey)
            validationInformation.Add(SU.Fields.aptr_CheckNumber, txtPrCheckNumber)
            txtPrCheckNumber.ValidationInformation = validationInformation
            txtPrCheckingAccountKey.ValidationInformation = validationInformation
            txtPrCheckTypeLkupKey.ValidationInformation = validationInformation
            txtPrCheckNumber.Tag = SU.LookUpValues.Modules.Payroll

            validationInformation = New Dictionary(Of SU.Fields, SasControls.SuControlParent)
            validationInformation.Add(SU.Fields.apin_VendorKey, txtVendorKey)
            validationInformation.Add(SU.Fields.apin_InvoiceNumber, txtInvoiceNumber)
            txtVendorKey.ValidationInformation = validationInformation
            txtInvoiceNumber.ValidationInformation = validationInformation

            dcMainDataControl.IdentityControl = Nothing

            grdPRDetail.GroupByInitialize("[value]", True, True)
            ' Group-by rows in the payroll grid cannot be selected.
            grdPRDetail.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None

        Catch exErr As Exception
            LogError(exErr, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Always returns False, replacing the base form's result.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub


    ''' <summary>
    ''' Points the data control, focus targets and printable grid at the newly selected tab before
    ''' the base handler runs.
    ''' </summary>
    Private Sub tcMain_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcMain.SelectedTabChanged
        Try
            Select Case e.Tab.Key
                Case tpAP.Tab.Key
                    dcMainDataControl.DataGroup = "AP"
                    ' Resets TopControl and suEntryID for the accounts payable tab, because the
                    ' payroll branch overwrites them.
                    CashAccrualOptions()
                    PrintableGrid = grdAPDetail

                Case tpPR.Tab.Key
                    dcMainDataControl.DataGroup = "PR"
                    TopControl = txtPrCheckTypeLkupKey
                    suEntryID = txtPrCheckNumber
                    PrintableGrid = grdPRDetail
            End Select
        Catch exerr As Exception
            LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        ' Runs after the Try block, so the base handler still runs when the switch above throws.
        MyBase.SelectedTabChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Sets the accounts payable tab for the current mode: the unused entry group is made
    ''' read-only, and the focus and entry ID controls point at the active group's key fields.
    ''' </summary>
    Private Sub CashAccrualOptions()
        Try
            'Select the correct entry control to show.
            If NortaNix.SystemSettings.Accrual Then
                GroupControlsEditable(grpCash, False)
                ' KeyFieldName is set only in accrual mode; in cash mode it keeps whatever value
                ' it already had.
                KeyFieldName = SU.Fields.apin_InvoiceKey
                grdAPDetail.Text = "Invoice Detail"
                Me.TopControl = txtVendorKey
                suEntryID = txtInvoiceNumber
            Else
                GroupControlsEditable(grpAccrual, False)
                Me.TopControl = txtApCheckTypeLkUpKey
                suEntryID = txtApCheckNumber
            End If
        Catch exerr As Exception
            LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empty override, so the base class does nothing when the data group changes.
    ''' </summary>
    Protected Overrides Sub DataGroupChanged(ByVal Sender As Object, ByVal e As SasControls.DataGroupEventArgs)
    End Sub

    Protected Overrides Sub RecordNew(ByVal ToolKey As String)
        Me.dcMainDataControl.DataNew(False, True, True)
    End Sub

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean
        Return True
    End Function


    ''' <summary>
    ''' Find is routed to the same tab- and mode-specific search as MainSearch.
    ''' </summary>
    Protected Overrides Sub RecordFind()
        MainSearch()
    End Sub

    ''' <summary>
    ''' Chooses the search from the active tab and, on the accounts payable tab, from the accrual
    ''' setting; any other tab key does nothing.
    ''' </summary>
    Protected Overrides Sub MainSearch()
        Select Case Me.tcMain.ActiveTab.Key
            Case Me.tpAP.Tab.Key
                If NortaNix.SystemSettings.Accrual Then
                    APAccrualSearch()
                Else
                    APCheckSearch()
                End If
            Case Me.tpPR.Tab.Key
                PRCheckSearch()
        End Select
    End Sub

    ''' <summary>
    ''' Opens the posted-for-void payroll check search, filtered by the checking account and check
    ''' type already typed.
    ''' </summary>
    Private Sub PRCheckSearch()

        Try
            Dim dr As DataRow = Nothing
            Dim searchResult As NortaNix.SearchSelection = SearchScreen(
                "Payroll Checks Search",
                False,
                SU.Procedures.Search.PrCheck_PostedForVoid.ToString,
                Nothing,
                dr, SearchFilters(txtPrCheckingAccountKey, txtPrCheckTypeLkupKey))
            ' dr holds the chosen row only when the user made a selection; cancelling leaves the
            ' form unchanged.
            If searchResult = NortaNix.SearchSelection.Selected Then
                ' The key boxes are filled before PrCheckDisplay because setting their text fires
                ' PRTextBoxTextChanged, which clears the grid; the display call then rebinds it
                ' and resets DataIsNew.
                txtPrCheckTypeLkupKey.TextBoxText = dr(SU.Fields.aptr_CheckTypeID.ToString).ToString
                txtPrCheckNumber.TextBoxText = dr(SU.Fields.aptr_CheckNumber.ToString).ToString
                txtPrCheckingAccountKey.TextBoxText = dr(SU.Fields.aptr_CheckingAccountID.ToString).ToString
                PrCheckDisplay(dr)
            End If
        Catch exerr As Exception
            LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the check's transaction allocations into the payroll grid and builds the employee,
    ''' batch, date and net amount summary.
    ''' </summary>
    Private Sub PrCheckDisplay(ByVal drReturned As DataRow)
        Try
            ' The selected check row becomes BatchDataRow.
            BatchDataRow = drReturned

            Dim ds As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.PrTransactionAllocations.ToString, "@CheckKey", drReturned(SU.Fields.aptr_TransactionAllocationKey.ToString))
            Dim sort As New DataView
            sort.Table = ds.Tables(0)
            ' The earnings filter only decides whether to show the warning; the grid is bound
            ' either way.
            sort.RowFilter = SU.Fields.tran_Tablename.ToString & " = '" & SU.Tables.prEarnings.ToString & "'"
            If sort.Count = 0 Then
                MessageBox.Show("This check does not have an earnings record and must be handled with manual journal entries.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Clears the filter so the grid shows every allocation row, not just the earnings
            ' rows.
            sort.RowFilter = ""
            grdPRDetail.DataView = sort

            ' The employee identification and employee number are joined with no separator inside
            ' the parentheses; the date uses MM/dd/yyyy, and an amount of 1234.5 shows as
            ' 1,234.50.
            lblPR.Text = "Employee: " & StringValue(drReturned, SU.Fields.empl_LastName.ToString) & " " & StringValue(drReturned, SU.Fields.empl_FirstName.ToString) & " (" & StringValue(drReturned, SU.Fields.paye_EmployeeIdentification.ToString) & StringValue(drReturned, SU.Fields.empl_EmployeeNumberKey.ToString) & ")" & Environment.NewLine &
                "Batch: " & StringValue(drReturned, SU.Fields.batc_BatchIdentification.ToString) & Environment.NewLine &
                "Check Date: " & DateValue(drReturned, SU.Fields.aptr_CheckDate.ToString).ToString("MM/dd/yyyy") & Environment.NewLine &
                "Net Check: " & DecimalValue(drReturned, SU.Fields.aptr_CheckAmount.ToString).ToString("#,##0.00")

            ' Marks the loaded check as existing and unchanged, undoing the DataIsNew flag set
            ' when the key boxes were filled.
            dcMainDataControl.DataIsNew = False
            dcMainDataControl.DataIsChanged = False
            StatusMessage("")

        Catch exerr As Exception
            LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the payroll search, using the posted-for-void accounts payable check search and
    ''' the accounts payable key boxes.
    ''' </summary>
    Private Sub APCheckSearch()
        Try
            Dim dr As DataRow = Nothing
            Dim searchResult As NortaNix.SearchSelection = SearchScreen(
                "Accounts Payable Checks Search",
                False,
                SU.Procedures.Search.ApChecks_PostedForVoid.ToString,
                Nothing,
                dr,
                SearchFilters(txtApCheckingAccountKey, txtApCheckTypeLkUpKey))
            If searchResult = NortaNix.SearchSelection.Selected Then
                txtApCheckTypeLkUpKey.TextBoxText = dr(SU.Fields.aptr_CheckTypeID.ToString).ToString
                txtApCheckNumber.TextBoxText = dr(SU.Fields.aptr_CheckNumber.ToString).ToString
                txtApCheckingAccountKey.TextBoxText = dr(SU.Fields.aptr_CheckingAccountID.ToString).ToString
                APCheckDisplay(dr)
            End If
        Catch exerr As Exception
            LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the accounts payable check's allocations to the grid and builds its summary label.
    ''' </summary>
    Private Sub APCheckDisplay(ByVal dr As DataRow)
        Try
            BatchDataRow = dr
            Dim ds As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.ApTransactionAllocations.ToString, New SqlParameter("@CheckKey", dr(SU.Fields.aptr_TransactionAllocationKey.ToString)))
            grdAPDetail.DataView = ds.Tables(0).DefaultView
            ' Employee name, vendor name and the vnmg name are all joined, so whichever payee
            ' fields are present appear; empty ones leave extra spaces.
            lblAP.Text = "Vendor: " & StringValue(dr, SU.Fields.empl_LastName.ToString) & " " & StringValue(dr, SU.Fields.empl_FirstName.ToString) & " " & StringValue(dr, SU.Fields.vend_Name.ToString).Trim & " " & StringValue(dr, SU.Fields.vnmg_Name.ToString).Trim & " (" &
                StringValue(dr, SU.Fields.vend_VendorIDKey.ToString) & StringValue(dr, SU.Fields.aptr_PayeeIdentification.ToString) & ")" & Environment.NewLine &
                "Batch: " & StringValue(dr, SU.Fields.batc_BatchIdentification.ToString) & Environment.NewLine &
                "Check Date: " & DateValue(dr, SU.Fields.aptr_CheckDate.ToString).ToString("MM/dd/yyyy") & Environment.NewLine &
                "Check Amount: " & DecimalValue(dr, SU.Fields.aptr_CheckAmount.ToString).ToString("#,##0.00")

            dcMainDataControl.DataIsNew = False
            dcMainDataControl.DataIsChanged = False
            StatusMessage("")

        Catch exerr As Exception
            LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Displays a posted invoice's detail lines in accrual mode.
    ''' </summary>
    Private Sub APInvoiceDisplay(ByVal dr As DataRow)

        Try
            ' The batch is read separately through the invoice's batch key; that row, not the
            ' invoice row, becomes BatchDataRow and supplies the batch identification.
            Dim drbat As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.Batch.ToString, "@Key", dr(SU.Fields.apin_BatchKey.ToString))

            BatchDataRow = drbat
            Dim ds As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.ApInvoiceDetail.ToString, New SqlParameter("@InvoiceKey", dr(SU.Fields.apin_InvoiceKey.ToString)))
            grdAPDetail.DataView = ds.Tables(0).DefaultView
            lblAP.Text = "Vendor: " & StringValue(dr, SU.Fields.vend_Name.ToString) & " (" & StringValue(dr, SU.Fields.vend_VendorIDKey.ToString) & ")" & Environment.NewLine &
                "Invoice Batch: " & StringValue(drbat, SU.Fields.batc_BatchIdentification.ToString) & Environment.NewLine &
                "Invoice Date: " & DateValue(dr, SU.Fields.apin_InvoiceDate.ToString).ToString("MM/dd/yyyy") & Environment.NewLine &
                "Invoice Amount: " & DecimalValue(dr, SU.Fields.apin_InvoiceAmount.ToString).ToString("#,##0.00")

            dcMainDataControl.DataIsNew = False
            dcMainDataControl.DataIsChanged = False
            StatusMessage("")

        Catch exerr As Exception
            LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' Searches posted detail invoices, excluding voids, optionally filtered by the vendor already
    ''' typed.
    ''' </summary>
    Private Sub APAccrualSearch()
        Try

            Dim dr As DataRow = Nothing
            Dim cFilter As NortaNix.ColumnFilter() = Nothing
            ' With no vendor typed, cFilter stays Nothing and the search is not filtered by
            ' vendor.
            If txtVendorKey.TextBoxText <> "" Then
                cFilter = SasControls.SharedFunctions.SearchColumnFiltersAdd(cFilter, SU.Fields.vend_VendorIDKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtVendorKey.TextBoxText, True)
            End If

            Dim searchResult As NortaNix.SearchSelection = SearchScreen(
                "Accounts Payable Invoices Search",
                False,
                SU.Procedures.Search.ApInvoices.ToString, New SqlParameter() {
                        New SqlParameter("@Posted", True),
                        New SqlParameter("@DetailInvoicesOnly", True),
                        New SqlParameter("@IncludeVoids", False)},
                dr,
                cFilter)
            If searchResult = NortaNix.SearchSelection.Selected Then
                ' Both key boxes are loaded with ValidationCodes.Valid; the invoice number gets a
                ' DBNull value, while the vendor box gets the vendor key from the row.
                txtInvoiceNumber.NewData(dr(SU.Fields.apin_InvoiceNumber.ToString).ToString, DBNull.Value, SasControls.ValidationCodes.Valid)
                txtVendorKey.NewData(dr(SU.Fields.vend_VendorIDKey.ToString).ToString, dr(SU.Fields.apin_VendorKey.ToString), SasControls.ValidationCodes.Valid)
                APInvoiceDisplay(dr)
            End If
        Catch exerr As Exception
            LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds equality filters on checking account and check type from whichever boxes have text,
    ''' in that order.
    ''' </summary>
    Private Function SearchFilters(ByVal txtCheckingAccountKey As SasControls.SuControlParent, ByVal txtCheckTypeLkUpKey As SasControls.SuControlParent) As NortaNix.ColumnFilter()
        ' Returns Nothing when both boxes are empty; if an exception occurs it is swallowed and
        ' whatever filters were already built are returned.
        Dim cFilter As NortaNix.ColumnFilter() = Nothing
        Try
            If txtCheckingAccountKey.TextBoxText <> "" Then
                cFilter = SasControls.SharedFunctions.SearchColumnFiltersAdd(cFilter, SU.Fields.aptr_CheckingAccountID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText, True)
            End If
            If txtCheckTypeLkUpKey.TextBoxText <> "" Then
                cFilter = SasControls.SharedFunctions.SearchColumnFiltersAdd(cFilter, SU.Fields.aptr_CheckTypeID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckTypeLkUpKey.TextBoxText, True)
            End If
        Catch exerr As Exception
        End Try
        Return cFilter
    End Function

    ''' <summary>
    ''' Any payroll key edit marks the record as new and drops the grid, so rows loaded for the old
    ''' key can't be saved under the new one.
    ''' </summary>
    Private Sub PRTextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtPrCheckTypeLkupKey.TextBoxTextChanged, txtPrCheckNumber.TextBoxTextChanged, txtPrCheckingAccountKey.TextBoxTextChanged
        dcMainDataControl.DataIsNew = True
        grdPRDetail.DataView = Nothing
    End Sub

    ''' <summary>
    ''' A failed validation also drops the payroll grid; a valid one leaves it as it is.
    ''' </summary>
    Private Sub prChecksTextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtPrCheckTypeLkupKey.TextBoxValidated, txtPrCheckNumber.TextBoxValidated, txtPrCheckingAccountKey.TextBoxValidated
        If Not DirectCast(sender, SasControls.SuControlParent).IsValid Then
            grdPRDetail.DataView = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same as the payroll handler, covering both the cash check keys and the accrual invoice keys.
    ''' </summary>
    Private Sub APTextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtApCheckTypeLkUpKey.TextBoxTextChanged, txtApCheckNumber.TextBoxTextChanged, txtApCheckingAccountKey.TextBoxTextChanged, txtInvoiceNumber.TextBoxTextChanged, txtVendorKey.TextBoxTextChanged
        dcMainDataControl.DataIsNew = True
        grdAPDetail.DataView = Nothing
    End Sub

    Private Sub ApChecksTextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtApCheckTypeLkUpKey.TextBoxValidated, txtApCheckNumber.TextBoxValidated, txtApCheckingAccountKey.TextBoxValidated, txtInvoiceNumber.TextBoxValidated, txtVendorKey.TextBoxValidated
        If Not DirectCast(sender, SasControls.SuControlParent).IsValid Then
            grdAPDetail.DataView = Nothing
        End If
    End Sub

    ''' <summary>
    ''' When an amount cell is cleared, the reversal and correction description cells on that row
    ''' are blanked and set to ActivateOnly.
    ''' </summary>
    Private Sub grdAPDetail_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdAPDetail.CellValidated
        Try
            Select Case e.Cell.Column.Key
                Case SU.Fields.aptr_Amount.ToString
                    If e.Cell.Value Is DBNull.Value Then
                        grdAPDetail.CellSetValue(e.Cell.Row.Cells("ReversalTransactionDescription"), DBNull.Value)
                        grdAPDetail.CellSetValue(e.Cell.Row.Cells("CorrectionTransactionDescription"), DBNull.Value)
                        grdAPDetail.CellActivation(e.Cell.Row, "ReversalTransactionDescription", Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
                        grdAPDetail.CellActivation(e.Cell.Row, "CorrectionTransactionDescription", Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
                    End If
            End Select
        Catch exerr As Exception
        End Try

    End Sub

    ''' <summary>
    ''' When a lookup by key fails, the active tab's key boxes are marked KeyNotFound, and the data
    ''' control's EditDataRow is passed to the matching display method.
    ''' </summary>
    Protected Overrides Sub DataFindFailed(ByVal Sender As Object, ByVal e As DataEventArgs)
        Try
            Select Case Me.tcMain.ActiveTab.Key
                Case tpAP.Tab.Key
                    If NortaNix.SystemSettings.Accrual Then
                        'Accrual view display
                        txtVendorKey.ValidationChange("", SasControls.ValidationCodes.KeyNotFound)
                        txtInvoiceNumber.ValidationChange("", SasControls.ValidationCodes.KeyNotFound)
                        APInvoiceDisplay(Me.dcMainDataControl.EditDataRow)
                    Else
                        'cash view display
                        txtApCheckingAccountKey.ValidationChange("", SasControls.ValidationCodes.KeyNotFound)
                        txtApCheckNumber.ValidationChange("", SasControls.ValidationCodes.KeyNotFound)
                        txtApCheckTypeLkUpKey.ValidationChange("", SasControls.ValidationCodes.KeyNotFound)
                        APCheckDisplay(Me.dcMainDataControl.EditDataRow)
                    End If
                Case tpPR.Tab.Key
                    txtPrCheckingAccountKey.ValidationChange("", SasControls.ValidationCodes.KeyNotFound)
                    txtPrCheckNumber.ValidationChange("", SasControls.ValidationCodes.KeyNotFound)
                    txtPrCheckTypeLkupKey.ValidationChange("", SasControls.ValidationCodes.KeyNotFound)
                    PrCheckDisplay(Me.dcMainDataControl.EditDataRow)
            End Select
        Catch exErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the active tab's grid dataset as the adjustment and resets the form on success.
    ''' </summary>
    Protected Overrides Sub Execute()
        'save here
        Try
            Dim result As NortaNix.UpdateResults
            Try
                ' result starts as Nothing and is set only by the tab branches below.
                result = Nothing
                Me.FormBusy(True, "Executing...")
                Select Case tcMain.ActiveTab.Key
                    Case tpAP.Tab.Key
                        ' Returns early when no record is displayed or the grid fails validation;
                        ' the outer Finally still clears the busy state.
                        If grdAPDetail.DataView Is Nothing OrElse Not grdAPDetail.Validate() Then Exit Sub
                        result = BusLayer.SaveDataset(grdAPDetail.DataView.Table.DataSet)
                    Case tpPR.Tab.Key
                        If grdPRDetail.DataView Is Nothing OrElse Not grdPRDetail.Validate() Then Exit Sub
                        result = BusLayer.SaveDataset(grdPRDetail.DataView.Table.DataSet)
                End Select
                Me.FormBusy(False, "")
                ' An ErrorNumber of zero means success; otherwise the status bar shows the
                ' business layer's ResultMessage.
                If result.ErrorNumber = 0 Then
                    ' Clears the keys, both grids and both labels so the next adjustment starts
                    ' from a fresh search.
                    Me.dcMainDataControl.DataNew()
                    grdAPDetail.DataView = Nothing
                    grdPRDetail.DataView = Nothing
                    lblPR.Text = ""
                    lblAP.Text = ""
                    StatusMessage("Adjustment is posted.")
                Else
                    StatusMessage("Error posting adjustment.", True, result.ResultMessage)
                End If
            Catch exerr As Exception
                LogError(exerr, Reflection.MethodBase.GetCurrentMethod().Name)
            End Try
        Finally
            ' Runs after an early return, an exception or a normal finish, so the form is never
            ' left busy.
            If FormIsBusy() Then Me.FormBusy(False, "")
        End Try
    End Sub


End Class
