' Runs the invoice entry screen for one accounts-payable invoice batch: a header of vendor,
' purchase order, amounts and optional prepaid check fields above a detail grid of distribution
' lines. BatchSet loads the batch row and fixes the processing month, recurring flag and prepaid
' check key, which later handlers read to lock fields, filter check types and query balances. Grid
' edits and header validations feed DistributedTotals, CoaBalances and PurchaseOrderDistribution,
' which refresh the three status bars. Saving passes through DataIsValid, then SaveAdditional,
' which fills the prepaid row and splits percentage lines. Under Option Compare Text, string
' comparisons in the class ignore case.
Option Compare Text

Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL

Partial Public Class frmApInvoices
    Inherits frmApMaint

#Region "Properties"

    ''' <summary>
    ''' Indexes into the purchase order detail status bar; PurchaseOrderDistribution writes panels 1
    ''' to 3 by number, and those numbers match these values.
    ''' </summary>
    Public Enum PoPanels
        PoDetailLabel = 0
        PurchaseOrderDetailAmount = 1
        PurchaseOrderDetailBalance = 2
        PoBalanceUnposted = 3
    End Enum

    ''' <summary>
    ''' Indexes into sbGL. Each Go panel sits after the figure it opens: sbGL_ButtonClick opens an
    ''' account inquiry for it, and the load handler disables all three when the user lacks inquiry
    ''' rights.
    ''' </summary>
    Public Enum GlPanels
        ChartOfAccountDescription = 0
        Balance = 1
        BalanceGo = 2
        FundBalance = 3
        FundBalanceGo = 4
        ApprovedReqs = 5
        ApprovedReqsGo = 6
    End Enum

    ''' <summary>
    ''' Indexes into sbInv, which DistributedTotals and AddNewAdditional rewrite with the
    ''' distributed, remaining and batch total figures.
    ''' </summary>
    Public Enum InvPanels
        Distributed = 0
        Remaining = 1
        BatchTotal = 2
    End Enum

#End Region

#Region "Class Wide Declarations"

    ''' <summary>
    ''' Horizontal gap in pixels added after the widest control when ScreenPreferencesSetupControl
    ''' starts a new header column; it is also passed as the column offset to the header preference
    ''' calls.
    ''' </summary>
    Private Const HEADER_COLUMN_OFFSET As Integer = 18
    ''' <summary>
    ''' Processing month of the batch, set in BatchSet; used as the bound for check and invoice date
    ''' validation and as the month for balance, vendor account and inquiry lookups.
    ''' </summary>
    Private mdatProcessingMonth As Date
    ''' <summary>
    ''' Read from system data. When set, DataIsValid overwrites the invoice amount with the
    ''' distributed total, and DistributedTotals bases the batch total on the grid rather than on
    ''' the typed amount.
    ''' </summary>
    Private mbolAutoCalculateTotal As Boolean = False
    ''' <summary>
    ''' Read from system data; when set, SaveAdditional marks an unknown purchase order for creation
    ''' without asking the user.
    ''' </summary>
    Private mbolAutoCreatePurchaseOrder As Boolean = False
    ''' <summary>
    ''' Set in SaveAdditional when the typed purchase order will be created by the save; SaveDone
    ''' reads it after a successful save to reload the purchase order box, then clears it.
    ''' </summary>
    Private mbolCreatedNewPurchaseOrder As Boolean = False
    ''' <summary>
    ''' Whether the current vendor is a 1099 recipient; when set, distributed line amounts are
    ''' copied into Prior1099 by ReceivedInFull and the grid cell handler, and it is passed on when
    ''' purchase order lines are loaded.
    ''' </summary>
    Private mbol1099 As Boolean = False
    Private mbolRecurring As Boolean = False
    ''' <summary>
    ''' Holds the grid's PreferencesSet value, because BatchSet and the grid preference tool clear
    ''' the grid's own flag; AddNewAdditional and EditAdditional reapply the grid layout when this
    ''' is set.
    ''' </summary>
    Private mbolGridPreferencesSet As Boolean = False
    ''' <summary>
    ''' Invoice total already in the batch, as returned for the add or the edit; DistributedTotals
    ''' adds the current invoice to it for the Batch Total panel.
    ''' </summary>
    Private mdecBatchTotal As Decimal = 0
    ''' <summary>
    ''' Inventory amount from system data; when above zero, each loaded purchase order line also has
    ''' its asset flag validated.
    ''' </summary>
    Private mdecInventoryAmount As Decimal = 0
    ''' <summary>
    ''' Check key from the batch row; above zero marks a prepaid check batch, whose check fields are
    ''' filled from the batch and locked.
    ''' </summary>
    Private mintCheckKey As Integer = 0
    ''' <summary>
    ''' Key of the purchase order linked to the current invoice, zero when none; it decides whether
    ''' the Search tool shows and is handed to the purchase order inquiry.
    ''' </summary>
    Private mintPoKey As Integer = 0
    ''' <summary>
    ''' Header panel height captured at load, before preferences move the controls;
    ''' ScreenPreferencesSetupControl wraps to a new column when a control's bottom would pass it.
    ''' </summary>
    Private mintPanelHeight As Integer
    ''' <summary>
    ''' Purchase order ID last loaded or saved. txtPurchaseOrderKey_TextBoxValidated reloads lines
    ''' only when the typed ID differs from it, and SaveDone puts it back into the text box.
    ''' </summary>
    Private mstrPurchaseOrder As String = ""
    ''' <summary>
    ''' Report key chosen by ReportWizardInformation for the check type and checking account; zero
    ''' means no printable format exists.
    ''' </summary>
    Private _ReportKey As Integer = 0
    ''' <summary>
    ''' Maximum text width read from the selected report and passed to the report run as a default;
    ''' 55 until a report is read.
    ''' </summary>
    Private _MaximumTextWidth As Integer = 55
    ''' <summary>
    ''' Whether the selected report is produced by writing a file instead of printing; it decides
    ''' RecordPrint's path and which print entry the menu shows.
    ''' </summary>
    Private _CheckWritingSoftware As Boolean = False
    ''' <summary>
    ''' Check type and format word chosen by ReportWizardInformation; the word appears in
    ''' RecordPrint's message when no report exists.
    ''' </summary>
    Private _CheckType As SU.LookUpValues.CheckTypes
    Private _CheckFormat As String = "check"

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Wires the header controls to the data control and to each other before any data is shown,
    ''' reads the accounts-payable system settings and prepares the status bar images. Any exception
    ''' is logged and loading continues.
    ''' </summary>
    Private Sub frmApInvoices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim bmpNew As System.Drawing.Bitmap
        Dim suDic As Dictionary(Of SU.Fields, SasControls.SuControlParent)

        Try

            '
            ' Give the data control the primary field for each table
            '
            dcMainDataControl.IdentityControl(1) = txtInvoiceNumber
            ' Slot 0 holds the vendor and slot 1 the invoice number, so the data control
            ' identifies an invoice by vendor plus invoice number.
            dcMainDataControl.IdentityControl(0) = txtVendorKey

            '
            ' Default check date to today
            '
            CType(txtCheckDate, SuControlParent).DefaultText = Date.Today.ToString("MM/dd/yyyy")
            CType(txtDueDate, SasControls.SuControlParent).DefaultText = Date.Today.ToString("MM/dd/yyyy")
            ' Defaults are today's date in month/day/year text, used when a new record leaves the
            ' box empty.
            CType(txtInvoiceDate, SasControls.SuControlParent).DefaultText = Date.Today.ToString("MM/dd/yyyy")

            ' The invoice description and check sequence validate in the context of the chosen
            ' vendor, and grid lines in the context of the checking account, so each receives that
            ' other control as its validation information.
            CType(txtInvoiceDescription, SuControlParent).ValidationInformation = txtVendorKey
            CType(txtCheckSequence, SuControlParent).ValidationInformation = txtVendorKey
            grdDetail.ValidationInformation = txtCheckingAccountKey

            ' Check number, checking account and check type share one dictionary holding the four
            ' related controls, so whichever of them validates can read the others' current
            ' values.
            suDic = New Dictionary(Of SU.Fields, SuControlParent)
            suDic.Add(SU.Fields.CheckingAccountKey, txtCheckingAccountKey)
            suDic.Add(SU.Fields.CheckTypeLkUpKey, txtCheckTypeLkUpKey)
            suDic.Add(SU.Fields.CheckNumber, txtCheckNumber)
            suDic.Add(SU.Fields.VendorCollectionKey, txtVendorKey)
            CType(txtCheckNumber, SuControlParent).ValidationInformation = suDic
            CType(txtCheckingAccountKey, SuControlParent).ValidationInformation = suDic
            CType(txtCheckTypeLkUpKey, SuControlParent).ValidationInformation = suDic

            '
            ' When the focus is set in TSuBusinessBase.Activate it will use this to set the focus
            '
            TopControl = txtPurchaseOrderKey

            '
            ' Save the height of the header panel before the user change the order of things
            '
            mintPanelHeight = panHeader.Height

            '
            ' Get System Data
            '
            mbolAutoCalculateTotal = EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.AutoCalculateInvoiceTotal.ToString, SU.LookUpValues.Modules.AccountsPayable))
            mbolAutoCreatePurchaseOrder = EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.AutoCreatePurchaseOrder.ToString, SU.LookUpValues.Modules.AccountsPayable))
            ' System data comes back as text; the helpers turn it into the Boolean and Decimal
            ' values held in the fields.
            mdecInventoryAmount = EVDERELNumbers.DecimalValue(BusLayer.SystemDataRead(SU.SystemFields.AP.InventoryAmount.ToString, SU.LookUpValues.Modules.AccountsPayable))

            '
            ' Clean up button background (transparent bitmap does not show up with XP control)
            '
            bmpNew = imgList.Images(Images.AddNew)
            ' Silver pixels become transparent so the button background shows through; the Go
            ' bitmap below is one instance reused on three panels.
            bmpNew.MakeTransparent(System.Drawing.Color.Silver)
            cmdSearch.BackgroundImage = bmpNew
            cmdSearch.BackgroundImageLayout = ImageLayout.Center
            bmpNew = My.Resources.Go
            bmpNew.MakeTransparent(System.Drawing.Color.Silver)
            sbGL.Panels(GlPanels.BalanceGo).Appearance.Image = bmpNew
            sbGL.Panels(GlPanels.FundBalanceGo).Appearance.Image = bmpNew
            sbGL.Panels(GlPanels.ApprovedReqsGo).Appearance.Image = bmpNew
            ' Without account inquiry rights the Go panels keep their image but cannot be clicked,
            ' so no inquiry opens from them.
            If Not DirectCast(BusLayer, JalnoRen.Business.AccountsPayable).COAInquiryRights Then
                sbGL.Panels(GlPanels.BalanceGo).Enabled = False
                sbGL.Panels(GlPanels.FundBalanceGo).Enabled = False
                sbGL.Panels(GlPanels.ApprovedReqsGo).Enabled = False
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub


#End Region

#Region " Form Maint Overrides "

    ''' <summary>
    ''' Called by the base form once its data view is loaded; the batch is set up before the loaded
    ''' flag is recorded.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        BatchSet()
        bolFormDataIsLoaded = FormDataIsLoaded
    End Sub

    ''' <summary>
    ''' Resets the screen for a new invoice: zeroed totals, a fresh batch total from the database,
    ''' hidden balance bars, cleared purchase order state, prepaid fields and the saved grid layout.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)

        Try

            '
            ' Reset distributed balance
            '
            sbInv.Panels(InvPanels.Distributed).Text = "Distributed: 0.00"

            '
            ' Reset remaining balance in status bar
            '
            sbInv.Panels(InvPanels.Remaining).Text = "Remaining: 0.00"

            ' 
            ' Reset the vendor address 
            ' 
            lblVendorAddress.Text = ""

            ' Reads the stored invoice total of the batch; with no invoices the helper yields zero
            ' and the panel shows Batch Total: 0.00.
            mdecBatchTotal = EVDERELNumbers.DecimalValue(BusLayer.GetDataRow(SU.Procedures.[Select].APInvoiceBatchTotal.ToString, "@InvoiceBatchKey", BatchKey), SU.Fields.InvoiceAmount.ToString)
            sbInv.Panels(InvPanels.BatchTotal).Text = "Batch Total: " & EVDERELStrings.FormatDecimal(mdecBatchTotal, "#,##0.00")

            '
            ' Hide the Coa status bar
            '
            sbGL.Visible = False
            ' Clearing the purchase order key and ID lets the next purchase order entry load its
            ' lines, because the validated handler compares the typed ID with mstrPurchaseOrder.
            sbPoDetail.Visible = False
            mintPoKey = 0
            mbol1099 = False
            mstrPurchaseOrder = ""

            ' In a prepaid check batch the new invoice's check fields are copied from the batch
            ' row before ViewPrepaid decides what is editable.
            CreditCardVendorCheck()

            ViewPrepaid()

            ' No purchase order is linked yet, so the purchase order line search tool is hidden.
            barMenu.Tools(frmMaint.Tools.Search.ToString).SharedProps.Visible = False

            TopControl.ControlFocus()

            ' Reapplies the saved grid layout, then clears the grid's flag again so the field
            ' stays the only record of it.
            If mbolGridPreferencesSet Then
                ScreenPreferencesSetupScreen(grdDetail, False, 1)
                grdDetail.PreferencesSet = False
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' For prepaid check batches only, fills checking account, check type, check number and check
    ''' date from the batch row and sets the check sequence to 1, all with the Add code. Called from
    ''' both add and edit, so each invoice in such a batch carries the batch's check.
    ''' </summary>
    Private Sub CreditCardVendorCheck()
        If mintCheckKey > 0 Then
            txtCheckNumber.SearchDataRow = BatchDataRow
            txtCheckingAccountKey.NewData(BatchDataRow, SasControls.ValidationCodes.Add)
            txtCheckTypeLkUpKey.NewData(BatchDataRow, SasControls.ValidationCodes.Add)
            txtCheckNumber.NewData(BatchDataRow, SasControls.ValidationCodes.Add)
            txtCheckDate.NewData(BatchDataRow, SasControls.ValidationCodes.Add)
            txtCheckSequence.NewData(1, SasControls.ValidationCodes.Add)
        End If
    End Sub

    ''' <summary>
    ''' Checks the invoice before the base validation: at least one distributed line with a line
    ''' type, detail total against invoice amount, and clearing of check field errors that do not
    ''' apply. If an exception is logged, the function returns the Boolean default False.
    ''' </summary>
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean
        Try
            Dim dvMain As DataView
            Dim decDetailTotal As Decimal

            ' Counts current rows that have a non-empty line type and are marked to distribute;
            ' rows merely present in the grid do not count.
            dvMain = New DataView(grdDetail.DataView.Table, SU.Fields.DistributeLineType.ToString & " is not null and " & SU.Fields.DistributeLineType.ToString & " <> '' And " & SU.Fields.DistributeLine.ToString & " = True", "", DataViewRowState.CurrentRows)
            If dvMain.Count = 0 Then
                StatusMessage = "Invoice must have at least one detail line."
                Return False
            Else
                ' The view is disposed only on the path that continues; the empty branch returns
                ' first.
                dvMain.Dispose()
            End If
            '
            ' Make sure detail total is equal to the invoice amount.
            '
            decDetailTotal = grdDetail.ColumnTotal(SU.Fields.Amount.ToString, SU.Fields.DistributeLine.ToString, True, 2)
            ' With auto calculate the invoice amount simply becomes the total; otherwise a
            ' mismatch marks the amount box invalid with a message, which the base validation then
            ' sees.
            If mbolAutoCalculateTotal Then
                txtInvoiceAmount.ChangeData(decDetailTotal, SasControls.ValidationCodes.Recalculated)
            Else
                If decDetailTotal <> txtInvoiceAmount.TextBoxValue Then
                    txtInvoiceAmount.ValidationChange("Invoice amount does not equal total distributed amount. ", "", ValidationCodes.PrimaryKey, True)
                End If
            End If
            ' With no check type the check fields are not in use, so earlier errors on all four
            ' are cleared with Recalculated; in a recurring batch only date and number are
            ' cleared, as those stay locked while the account can still be edited.
            If txtCheckTypeLkUpKey.TextBoxText = "" Then
                ' no check type selected
                txtCheckDate.ValidationChange("", "", ValidationCodes.Recalculated)
                txtCheckingAccountKey.ValidationChange("", "", ValidationCodes.Recalculated)
                txtCheckNumber.ValidationChange("", "", ValidationCodes.Recalculated)
                txtCheckTypeLkUpKey.ValidationChange("", "", ValidationCodes.Recalculated)
            ElseIf mbolRecurring Then
                txtCheckDate.ValidationChange("", "", ValidationCodes.Recalculated)
                txtCheckNumber.ValidationChange("", "", ValidationCodes.Recalculated)
            End If

            ' The base validation runs last so it sees the codes set above.
            Return MyBase.DataIsValid(ValidationToolTip, StatusMessage)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    ''' <summary>
    ''' Loads form state for an existing invoice: batch total, vendor address, status bars for the
    ''' active line, the 1099 flag, the purchase order link and the check fields, ending with a
    ''' refresh of the totals.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)

        Dim drKey As DataRow

        Try
            ' Reads the InvoiceAmount field from the table named by TotalPurchaseOrderAmount in
            ' the edit data set.
            mdecBatchTotal = EVDERELNumbers.DecimalValue(e.EditDataSet, SU.AdditionalSelectInfo.TotalPurchaseOrderAmount.ToString, SU.Fields.InvoiceAmount.ToString)

            '
            ' Save the Vendor Address
            '
            lblVendorAddress.Text = EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Address.ToString, SU.Fields.FullAddress.ToString)

            ' Status bars are refreshed only when a line is active; otherwise they keep their
            ' current state.
            If Not grdDetail.ActiveRow Is Nothing Then
                CoaBalances(grdDetail.ActiveRow)
                PurchaseOrderDistribution(grdDetail.ActiveRow)
            End If

            mbol1099 = EVDERELMisc.ToBoolean(CType(txtVendorKey, SuControlParent).SearchDataRowField(SU.Fields.Recipient1099, True))

            ' Purchase order key and ID come from the selected row and seed mstrPurchaseOrder, so
            ' validating the same ID again later does not reload lines over the saved ones.
            mintPoKey = EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.PurchaseOrderKey.ToString)
            mstrPurchaseOrder = EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.PurchaseOrderID.ToString)
            If mintPoKey = 0 Then
                barMenu.Tools(frmMaint.Tools.Search.ToString).SharedProps.Visible = False
            Else
                barMenu.Tools(frmMaint.Tools.Search.ToString).SharedProps.Visible = True
                ' Looks up whether the linked purchase order is already invoiced, passing this
                ' invoice's key; if so the purchase order box gets a warning with the
                ' VendorMatchInvoiceBuyer code, which EntryIdTextBoxGotFocusSkip accepts and the
                ' purchase order handler restores after a reload.
                drKey = BusLayer.GetDataRow(SU.Procedures.LookUp.PurchaseOrderInvoiced.ToString, New SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@" & SU.Fields.PurchaseOrderKey.ToString, mintPoKey), _
                     New SqlClient.SqlParameter("@" & SU.Fields.InvoiceKey.ToString, dcMainDataControl.PrimaryKey)})
                If EVDERELMisc.BooleanValue(drKey, SU.Fields.PurchaseOrderClosed.ToString) Then
                    CType(txtPurchaseOrderKey, SuControlParent).ValidationChange("", "Purchase Order is already invoiced.", SasControls.ValidationCodes.VendorMatchInvoiceBuyer)
                End If
            End If


            If mbolGridPreferencesSet Then
                ScreenPreferencesSetupScreen(grdDetail, False, 1)
                grdDetail.PreferencesSet = False
            End If

            ' Edited invoices in a prepaid check batch get the batch's check values again.
            CreditCardVendorCheck()

            ViewPrepaid()

            DistributedTotals()

            dcMainDataControl.Item(False) = False

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs before the invoice is written. Decides whether an unknown purchase order ID is to be
    ''' created, copies payee and prepaid data into the prepaid row, and splits percentage lines of
    ''' the detail table. Setting e.Cancel stops the save.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)

        Try
            mbolCreatedNewPurchaseOrder = False

            '
            ' The following checks to be done only when there is text in the purchase order text box
            '
            If txtPurchaseOrderKey.TextBoxText > "" AndAlso _
                txtPurchaseOrderKey.PrimaryKeyValue Is DBNull.Value Then
                ' Reached only when text was typed but the box found no purchase order, so its
                ' PrimaryKeyValue is DBNull; under Option Compare Text, > "" holds for any
                ' non-empty text.
                If mbolAutoCreatePurchaseOrder Then
                    mbolCreatedNewPurchaseOrder = True
                Else
                    ' Yes marks the ID for creation, No blanks the ID so the invoice saves without
                    ' a purchase order, and Cancel aborts the whole save.
                    Select Case MessageBox.Show("Purchase order """ & txtPurchaseOrderKey.TextBoxText & """ does not exist. Would you like the system to create it for you?", _
                                    SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case DialogResult.Cancel
                            e.Cancel = True
                            Exit Sub
                        Case DialogResult.No
                            e.SelectedDataRow(SU.Fields.PurchaseOrderID.ToString) = ""
                        Case DialogResult.Yes
                            mbolCreatedNewPurchaseOrder = True
                    End Select
                End If
            End If

            ' The typed ID goes into the row being saved and into mstrPurchaseOrder, so SaveDone
            ' can look the new purchase order up by ID.
            If mbolCreatedNewPurchaseOrder Then
                e.SelectedDataRow(SU.Fields.PurchaseOrderID.ToString) = txtPurchaseOrderKey.TextBoxText
                mstrPurchaseOrder = txtPurchaseOrderKey.TextBoxText
            End If

            '
            ' Make the payee type vendor if there is a check type selected. 
            ' Else if the user selects a check type and then un-selects it we must set this flag back to false
            '
            If txtCheckTypeLkUpKey.TextBoxText <> "" Then
                ' A batch without a vendor key takes the payee from the invoice's vendor; a batch
                ' with one uses the batch vendor. Either way row 0 of the Prepaid table must exist
                ' in the edit data set.
                If BatchDataRow(SU.Fields.VendorKey.ToString) Is DBNull.Value Then
                    With e.EditDataSet.Tables(SU.Tables.Prepaid.ToString).Rows(0)
                        .Item(SU.Fields.PayeeKey.ToString) = txtVendorKey.PrimaryKeyValue
                        ' In a recurring batch the check date is the due date
                        If EVDERELMisc.BooleanValue(BatchDataRow, SU.Fields.RecurringFlag.ToString) Then
                            ' CDate needs a parseable due date here; in a recurring batch the
                            ' check date saved is that due date.
                            .Item(SU.Fields.CheckDate.ToString) = CDate(txtDueDate.TextBoxText)
                        End If
                    End With
                Else
                    With e.EditDataSet.Tables(SU.Tables.Prepaid.ToString).Rows(0)
                        .Item(SU.Fields.PayeeKey.ToString) = BatchDataRow(SU.Fields.VendorKey.ToString)
                    End With
                End If
                With e.EditDataSet.Tables(SU.Tables.Prepaid.ToString).Rows(0)
                    .Item(SU.Fields.PayeeType.ToString) = SU.LookUpValues.PayeeTypes.Vendor
                    .Item(SU.Fields.Prepaid.ToString) = True
                End With
            ElseIf EVDERELMisc.BooleanValue(e.EditDataSet, SU.Tables.Prepaid.ToString, SU.Fields.Prepaid.ToString) Then
                ' Clearing the check type after an earlier save leaves Prepaid True in the row;
                ' this turns it back off so the invoice is no longer marked prepaid.
                e.EditDataSet.Tables(SU.Tables.Prepaid.ToString).Rows(0)(SU.Fields.Prepaid.ToString) = False
            End If

            ' Splitting runs last on the edit data set's detail table, after the header fields are
            ' settled, so the split lines are saved with the invoice.
            SplitDataEntryDetail(dcMainDataControl.EditDataSet.Tables(SU.Tables.InvoiceDetail.ToString))

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' The grid table is copied before the base call so its detail rows can be added to the saved
    ''' record's detail table afterward, matched on InvoiceDetailKey.
    ''' </summary>
    Protected Overrides Sub SaveCopy(ByVal e As SasControls.DataEventArgs)
        Dim dtGrid As DataTable

        Try
            ' Save grid before calling base form
            dtGrid = grdDetail.DataView.Table.Copy

            MyBase.SaveCopy(e)

            ' After saving the main row, add the detail row
            mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(SU.Tables.InvoiceDetail.ToString), dtGrid, SU.Fields.InvoiceDetailKey.ToString)

            dtGrid.Dispose()

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' After a successful save that created a purchase order, fetches the new purchase order row by
    ''' ID and loads it into the combo so the box holds a real key, then runs the base completion.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
        Try
            If e.ErrorNumber = 0 And mbolCreatedNewPurchaseOrder Then
                txtPurchaseOrderKey.ComboListNewSearchDataRow(BusLayer.GetDataRow(SU.Procedures.LookUp.PurchaseOrderKey.ToString, "@ID", mstrPurchaseOrder))
                mbolCreatedNewPurchaseOrder = False
                ' the line above will reset the textbox so have to add it back in
                txtPurchaseOrderKey.TextBoxText = mstrPurchaseOrder
            End If
            MyBase.SaveDone(e)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Tells the base form whether focus arriving on the entry ID box should be skipped. For a new
    ''' record it is skipped until the vendor is valid and the invoice number carries one of the
    ''' five listed codes; any other code returns True.
    ''' </summary>
    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean

        If MyBase.EntryIdTextBoxGotFocusSkip() Then
            Return True
        Else
            If dcMainDataControl.DataIsNew Then
                If Not txtVendorKey.IsValid Then
                    Return True
                Else
                    Select Case txtInvoiceNumber.ValidCode
                        Case SasControls.ValidationCodes.Add, SasControls.ValidationCodes.Save, _
                            SasControls.ValidationCodes.SearchReturned, SasControls.ValidationCodes.Recalculated, _
                            SasControls.ValidationCodes.VendorMatchInvoiceBuyer
                            Return False
                        Case Else
                            Return True
                    End Select
                End If
            End If

            Return False
        End If

    End Function

#End Region

#Region " Methods "

#Region " Grid SplitDataEntryDetail "
    ''' <summary>
    ''' Turns each line marked with a bare % split and a non-zero amount into one line per target
    ''' line, where targets are lines that are not % splits and have an account. Called from
    ''' SaveAdditional on the edit detail table.
    ''' </summary>
    Private Sub SplitDataEntryDetail(ByVal DetailTable As DataTable)
        '
        'Split detail line if necessay
        '
        Dim dvMain As DataView
        Dim dvPercentLines As DataView
        Dim intRowCount As Integer
        Dim decLinesTotal As Decimal
        dvMain = New DataView(DetailTable)
        ' A typed ratio such as 10% does not match, because the filter needs SplitPercent to be
        ' exactly '%'.
        dvMain.RowFilter = SU.Fields.SplitPercent.ToString & "='%' And " & SU.Fields.Amount.ToString & " <>0"

        If dvMain.Count > 0 Then
            dvPercentLines = New DataView(DetailTable)
            ' Target lines; their amounts set the proportions for every split.
            dvPercentLines.RowFilter = "(Not SplitPercent='%' or SplitPercent is null) and not ChartOfAccountKey is null"

            intRowCount = dvPercentLines.Count
            ' The target rows are taken here too, because the rewritten and added rows can enter
            ' the live view and shift its positions.
            Dim rowsTarget(intRowCount - 1) As DataRow
            For intTarget As Integer = 0 To intRowCount - 1
                rowsTarget(intTarget) = dvPercentLines(intTarget).Row
            Next
            ' With no targets there is nothing to split into, so the % lines are saved unchanged.
            If intRowCount > 0 Then
                decLinesTotal = 0

                ' Example: targets of 30.00 and 70.00 give a total of 100.00, the denominator used
                ' in SplitPercents.
                For Each drvMain As DataRowView In dvPercentLines
                    decLinesTotal += EVDERELNumbers.DecimalValue(drvMain.Item(SU.Fields.Amount.ToString))
                Next

                ' Rows written by a split get an empty SplitPercent, so they no longer match the
                ' source filter.
                For Each drvItem As DataRowView In dvMain
                    SplitPercents(drvItem, rowsTarget, intRowCount, decLinesTotal)
                Next

            End If
        End If

    End Sub

    ''' <summary>
    ''' Spreads one source line over the targets. The source row itself becomes the first piece;
    ''' each further piece is a new row copying fund, line type and asset fields from the source.
    ''' Account fields come from the target, and the last piece takes whatever is left, so the
    ''' pieces sum to the original amount.
    ''' </summary>
    Private Sub SplitPercents(ByVal drvSplitItem As DataRowView, ByVal rowsTarget() As DataRow, ByVal intRowCount As Integer, ByVal decTotal As Decimal)
        Dim drNew As DataRow
        Dim decSplitTotal As Decimal
        Dim decSplitAmount As Decimal
        Dim decTotalBalance As Decimal
        Dim x As Integer

        Try
            decSplitTotal = EVDERELNumbers.DecimalValue(drvSplitItem.Item(SU.Fields.Amount.ToString))
            decSplitAmount = 0
            decTotalBalance = decSplitTotal

            ' Example: source 100.00 over targets of 30.00 and 70.00 gives round(100 × 30 / 100) =
            ' 30.00, then the remaining 70.00. With a target total of zero and three targets:
            ' 33.33, 33.33, then 33.34.
            For x = 0 To intRowCount - 1
                If x = 0 Then
                    'Use the existing line item for the first detail entry
                    drNew = drvSplitItem.Row
                Else
                    'For each additional perncentage detail lines create a new row.
                    drNew = drvSplitItem.Row.Table.NewRow
                    With drvSplitItem
                        drNew.Item(SU.Fields.FundKey.ToString) = .Item(SU.Fields.FundKey.ToString)
                        drNew.Item(SU.Fields.DistributeLineType.ToString) = .Item(SU.Fields.DistributeLineType.ToString)
                        drNew.Item(SU.Fields.AssetTag.ToString) = .Item(SU.Fields.AssetTag.ToString)
                        drNew.Item(SU.Fields.AssetFlag.ToString) = .Item(SU.Fields.AssetFlag.ToString)
                    End With
                End If

                ' With a single target the first piece is also the last and keeps the full amount.
                If x = intRowCount - 1 Then
                    'Last line should have the left over total
                    decSplitAmount = decTotalBalance
                Else
                    ' When decTotal is zero, the amount is shared equally among the targets.
                    If decTotal = 0 Then
                        ' Rounding is to cents with midpoint away from zero, so 0.005 becomes
                        ' 0.01; any rounding difference lands on the last piece.
                        decSplitAmount = Math.Round(decSplitTotal / intRowCount, 2, MidpointRounding.AwayFromZero)
                    Else
                        decSplitAmount = Math.Round(decSplitTotal * EVDERELNumbers.DecimalValue(rowsTarget(x).Item(SU.Fields.Amount.ToString)) / decTotal, 2, MidpointRounding.AwayFromZero)
                    End If
                End If
                decTotalBalance -= decSplitAmount

                With rowsTarget(x)
                    drNew.Item(SU.Fields.ChartOfAccountKey.ToString) = .Item(SU.Fields.ChartOfAccountKey.ToString)
                    drNew.Item(SU.Fields.SubCodeKey.ToString) = .Item(SU.Fields.SubCodeKey.ToString)
                    drNew.Item(SU.Fields.ChartOfAccountDescription.ToString) = .Item(SU.Fields.ChartOfAccountDescription.ToString)
                    drNew.Item(SU.Fields.AccountType.ToString) = .Item(SU.Fields.AccountType.ToString)
                    drNew.Item(SU.Fields.StatementRep.ToString) = .Item(SU.Fields.StatementRep.ToString)
                End With
                ' An empty SplitPercent marks the row as already split, so a later save does not
                ' split it again.
                drNew.Item(SU.Fields.SplitPercent.ToString) = ""
                drNew.Item(SU.Fields.Amount.ToString) = decSplitAmount
                ' add new row only if the detail line is a percentage.
                If x <> 0 Then
                    drvSplitItem.Row.Table.Rows.Add(drNew)
                End If
            Next

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Batch Edit "
    ''' <summary>
    ''' Opens the batch form for this screen's batch through the base BatchEdit.
    ''' </summary>
    Protected Overrides Sub BatchEdit()

        BatchEdit(New JalnoRen.GUI.frmApInvoiceBatch)

    End Sub

#End Region

#Region " Batch Set "

    ''' <summary>
    ''' Loads the batch row and applies the batch-wide settings in order: processing month, title,
    ''' search filter, data control batch key, recurring and prepaid check handling, then business
    ''' layer, activation, an empty new record and screen preferences.
    ''' </summary>
    Private Sub BatchSet()

        Try

            '
            ' Get processing month for vendor invoice balance and purchase order balance
            '
            BatchDataRow = BusLayer.GetDataRow(SU.Procedures.[Select].ApInvoiceBatchSelectSingle.ToString, "@Key", BatchKey)
            ' The batch row must carry a processing month; otherwise CDate throws, the exception
            ' is logged and the remaining setup steps do not run.
            mdatProcessingMonth = CDate(BatchDataRow(SU.Fields.ProcessingMonth.ToString))

            Me.Text = "Invoices - " & BatchDataRow(SU.Fields.BatchDescription.ToString).ToString

            '
            ' Send batch key criteria to the search form
            '
            SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchKey", BatchKey)}
            '
            ' Give the data control the active batch key
            '
            dcMainDataControl.BatchKey = BatchKey

            '
            ' Get recurring flag
            '
            mbolRecurring = EVDERELMisc.BooleanValue(BatchDataRow, SU.Fields.RecurringFlag.ToString)
            '
            ' If the batch is a prepaid check there will be a check key that will be set on the batch and
            ' need to disable all checking information.
            '
            mintCheckKey = EVDERELNumbers.IntegerValue(BatchDataRow, SU.Fields.CheckKey.ToString)
            ' A prepaid check batch locks the prepaid group, the check sequence and its search
            ' button, and the four check controls skip validation because their values come from
            ' the batch.
            If mintCheckKey > 0 Then
                GroupControlsEditable(grpPrepaid, False, False, True)
                ControlEditable(txtCheckSequence, False, False, True)
                cmdSearch.Enabled = False
                CType(txtCheckTypeLkUpKey, SasControls.SuControlParent).IgnoreValidate = True
                CType(txtCheckingAccountKey, SasControls.SuControlParent).IgnoreValidate = True
                CType(txtCheckNumber, SasControls.SuControlParent).IgnoreValidate = True
                CType(txtCheckDate, SasControls.SuControlParent).IgnoreValidate = True
            End If
            ' Both dates are validated against the processing month.
            txtCheckDate.ValidationInformation = mdatProcessingMonth
            txtInvoiceDate.ValidationInformation = mdatProcessingMonth

            SetBusinessLayer(panInner)

            Activate()

            TopControl.ControlFocus()

            dcMainDataControl.DataNew()

            '
            ' Set Screen Preferences information
            '
            SetScreenPreferences()
            '
            ' Save grid preference value to restore when leaving this form.
            '
            mbolGridPreferencesSet = grdDetail.PreferencesSet
            ' The value is kept in mbolGridPreferencesSet and the grid's flag cleared;
            ' AddNewAdditional and EditAdditional reapply the layout from the kept value.
            grdDetail.PreferencesSet = False

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Post Entries "
    ''' <summary>
    ''' Saves pending work, checks that the batch holds invoices, asks for a posting month through
    ''' the post dialog, and posts. On success the form closes; Finally clears the busy state even
    ''' if posting throws.
    ''' </summary>
    Protected Overrides Sub PostEntries()
        '
        ' Vars for sub form
        '
        Dim frmPost As JalnoRen.GUI.frmApBatchPost
        Dim Results As NortaNix.UpdateResults

        Try

            ' Cancelling the save prompt cancels the post.
            If MaintSave(True, True, False) = DialogResult.Cancel Then
                Exit Sub
            End If

            ' Starts an empty record so no invoice is open for editing while the batch is posted.
            dcMainDataControl.DataNew()

            '
            ' See if there is any data to post
            '
            If dcMainDataControl.SearchDataView.Count = 0 Then
                ' The search view holds the batch's invoices; with none there is nothing to post.
                MessageBox.Show("There are no entries in this batch.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            '
            ' Next Screen User is warned the batch is cleared and ready for posting.  User can
            ' post the batch for a processing month later than the current active one.
            '
            frmPost = New JalnoRen.GUI.frmApBatchPost
            frmPost.SearchDataRow = BatchDataRow
            frmPost.BatchType = BatchType
            SubFormPermission(frmPost)
            frmPost.ShowDialog(Me)
            If Not frmPost.CancelPost Then
                FormBusy(True, "Posting batch...")
                ' Posts for the month chosen in the dialog, which may be later than the batch's
                ' own month.
                Results = mBusLayer.BatchPost(BatchKey, BatchType, False, frmPost.NewProcessingMonth)
                FormBusy(False)

                If Results.ErrorNumber <> 0 Then
                    StatusMessage("Error posting batch.", True, Results.ResultMessage)
                Else
                    StatusMessage("Posting is complete.")
                    MessageBox.Show("Posting is complete.", SystemSettings.ApplicationTitle)
                    FormIsClosing = True
                    Me.Close()
                End If

            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
#End Region

#Region " Text Box Events "
    ''' <summary>
    ''' Any change of check type, including clearing it, re-evaluates the prepaid fields and the
    ''' print entries.
    ''' </summary>
    Private Sub txtCheckTypeLkUpKey_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtCheckTypeLkUpKey.TextBoxTextChanged

        ViewPrepaid()

    End Sub

#End Region

#Region "Check Number and Check Date Event"

    ''' <summary>
    ''' Makes the check fields editable only when a check type is chosen and refreshes the print
    ''' entries. In prepaid check batches editability is left as BatchSet set it; in recurring
    ''' batches only the checking account follows the check type, while the check number panel stays
    ''' locked.
    ''' </summary>
    Private Sub ViewPrepaid()
        '
        'Determine if Prepaid Frame is visible
        '
        Dim bolEnable As Boolean
        Try

            bolEnable = Not (txtCheckTypeLkUpKey.PrimaryKeyValue Is DBNull.Value)

            '
            ' Check number, Check date and Checking Account are not editable for prepaid check batches or checking enabled
            '
            If mintCheckKey = 0 Then
                If mbolRecurring Then
                    ControlEditable(txtCheckingAccountKey, bolEnable, bolEnable, Not bolEnable)
                    ' the check date and check number need to be checked to be not editable
                    GroupControlsEditable(panCheckNumber, False, False, True)
                Else
                    GroupControlsEditable(panPrepaid, bolEnable, bolEnable, Not bolEnable)
                End If
                ' if prepaid checking is not enabled then required should be false
                If Not bolEnable Then txtCheckTypeLkUpKey.Required = False
            End If

            '
            ' Enable the reports if there is a check type selected
            '
            If bolEnable Then
                ' With a check type, ReportWizardInformation picks the report and the print entry;
                ' without one, both entries hide and the report state resets.
                ReportWizardInformation()
            Else
                barMenu.Tools(frmMaint.Tools.SaveAndPrint.ToString).SharedProps.Visible = False
                barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
                _ReportKey = 0
                _CheckWritingSoftware = False
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Check Box Events "

    Private Sub chkReceivedInFull_CheckStateChangedByUser(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReceivedInFull.CheckStateChangedByUser
        ReceivedInFull()
    End Sub

    ''' <summary>
    ''' When the box is checked, marks every grid line distributed and received in full, copies
    ''' amounts into Prior1099 for 1099 vendors, and sets the invoice amount to the sum of all line
    ''' amounts. Unchecking changes nothing. Also called after a purchase order is loaded.
    ''' </summary>
    Private Sub ReceivedInFull()

        Dim decTotal As Decimal
        Dim drvMain As DataRowView
        Dim drEdit As DataRow

        '
        ' If the Received In Full check box is checked then all lines should be checked and set to Yes
        '
        Try
            If chkReceivedInFull.Checked Then
                decTotal = 0
                For Each drvMain In grdDetail.DataView
                    drEdit = drvMain.Row
                    drEdit.BeginEdit()
                    drEdit(SU.Fields.DistributeLine.ToString) = True
                    drEdit(SU.Fields.ReceivedInFullStatus.ToString) = SU.LookUpValues.ReceivedInFullStatuss.Yes
                    If mbol1099 Then drEdit(SU.Fields.Prior1099.ToString) = drEdit(SU.Fields.Amount.ToString)
                    ' The sum covers every line in the grid view, since all are now distributed.
                    ' Example: lines of 40.00, 60.00 and 25.50 set the invoice amount to 125.50.
                    decTotal += EVDERELNumbers.DecimalValue(drvMain.Row, SU.Fields.Amount.ToString)
                    drEdit.EndEdit()
                Next
                txtInvoiceAmount.NewData(decTotal, SasControls.ValidationCodes.Recalculated)
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Search Clicks "
    ''' <summary>
    ''' Grid lines validate in the context of the checking account, so each line's account cell is
    ''' reset to None and validated again; report information is then refreshed for the new account.
    ''' </summary>
    Private Sub txtCheckingAccountKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCheckingAccountKey.TextBoxValidated
        Dim Row As UltraGridRow

        Try
            For Each Row In grdDetail.Rows
                Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Tag = ValidationCodes.None
                '
                ' Validate the vendor and account 
                '
                BusLayer.ValidateData(grdDetail, Row.Cells(SU.Fields.ChartOfAccountKey.ToString))
            Next
            ReportWizardInformation()

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' On entering the check number box, asks the database for the vendor's next automatic payment
    ''' number. This happens only for an editable box, the automatic payment type, a chosen account
    ''' and an empty number, so a typed number is not replaced.
    ''' </summary>
    Private Sub txtCheckNumber_TextBoxGotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCheckNumber.TextBoxGotFocus

        Dim paramsScalar() As SqlClient.SqlParameter
        Dim Key As Integer

        Try
            If CType(txtCheckNumber, SasControls.SuControlParent).Editable Then
                '
                ' For automatic payments the check number is the next one for the vendor
                '
                If EVDERELNumbers.IntegerValue(txtCheckTypeLkUpKey.PrimaryKeyValue) = SU.LookUpValues.CheckTypes.AutomaticPayment And _
                        Not txtCheckingAccountKey.PrimaryKeyValue Is DBNull.Value And _
                        txtCheckNumber.TextBoxText = "" Then

                    Key = EVDERELNumbers.IntegerValue(txtCheckSequence.TextBoxValue)
                    ' A blank or sequence below 1 is sent as 1.
                    If Key < 1 Then Key = 1
                    paramsScalar = New SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@BatchKey", BatchKey), _
                    New SqlClient.SqlParameter("@EntityKey", txtVendorKey.PrimaryKeyValue), _
                    New SqlClient.SqlParameter("@CheckSequence", Key), _
                    New SqlClient.SqlParameter("@CheckTypeLkUpKey", SU.LookUpValues.CheckTypes.AutomaticPayment), _
                    New SqlClient.SqlParameter("@CheckingAccountKey", txtCheckingAccountKey.PrimaryKeyValue)}

                    txtCheckNumber.NewData(EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(SU.Procedures.[Select].SelectVendorDefaultCheck.ToString, paramsScalar), 1), SasControls.ValidationCodes.None)
                End If
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' The amount box's search button fills it with the distributed grid total and refreshes the
    ''' panels.
    ''' </summary>
    Private Sub txtInvoiceAmount_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtInvoiceAmount.SearchClick
        txtInvoiceAmount.ChangeData(grdDetail.ColumnTotal(SU.Fields.Amount.ToString, SU.Fields.DistributeLine.ToString, True, 2))
        DistributedTotals()
    End Sub

    Private Sub txtInvoiceAmount_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtInvoiceAmount.TextBoxValidated
        DistributedTotals()
    End Sub

    ''' <summary>
    ''' Reacts to a purchase order ID. A blank or unknown ID unlinks all purchase order lines; a
    ''' changed, valid ID starts a new record and loads the purchase order header, its lines and
    ''' their validations. Typing again the ID last loaded does nothing, which keeps edits to loaded
    ''' lines.
    ''' </summary>
    Private Sub txtPurchaseOrderKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtPurchaseOrderKey.TextBoxValidated
        Dim dvGrid As DataView
        Dim drv As DataRowView
        Dim drLkUp As DataRow
        Dim dsPurchaseOrder As DataSet
        Dim intKey As Integer
        Dim intVendorKey As Integer
        Dim code As ValidationCodes
        Dim Message As String
        Dim bolDisplayZeroPosition As Boolean
        Dim bolExpensed As Boolean
        Dim drEdit As DataRow
        Dim cell As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try
            '
            ' If the text is blank or the purchase order does not exist then all detail lines must be cleared out. 
            '
            If txtPurchaseOrderKey.TextBoxText = "" Or txtPurchaseOrderKey.SearchDataRow Is Nothing Then
                barMenu.Tools(frmMaint.Tools.Search.ToString).SharedProps.Visible = False

                ' Only lines tied to a purchase order detail are unlinked; their amounts and
                ' accounts stay in the grid.
                dvGrid = New DataView(grdDetail.DataView.Table, SU.Fields.PurchaseOrderDetailKey.ToString & " is not null", "", DataViewRowState.CurrentRows)
                If dvGrid.Count > 0 Then
                    ' Data is being cleared from the screen so uncheck the received in full checkbox.
                    chkReceivedInFull.Checked = False

                    ' Set grid PurchaseOrderKey columns to DBNull() for all lines.
                    For Each drv In dvGrid
                        drv(SU.Fields.PurchaseOrderDetailKey.ToString) = DBNull.Value
                        drv(SU.Fields.ReceivedInFullStatus.ToString) = DBNull.Value
                    Next
                End If

            ElseIf txtPurchaseOrderKey.TextBoxText <> mstrPurchaseOrder Then
                '
                ' Reset the PO Number
                '
                mstrPurchaseOrder = txtPurchaseOrderKey.TextBoxText

                '
                ' Return if the PO Number is not valid
                '
                If txtPurchaseOrderKey.IsValid Then
                    '
                    '  Save the vaalidation code so we can re-apply it after doing the lookup
                    '
                    code = txtPurchaseOrderKey.ValidCode
                    ' The code and warning are kept because RecordNew and the NewData calls below
                    ' reset the box's validation state; a VendorMatchInvoiceBuyer warning is put
                    ' back afterward.
                    Message = txtPurchaseOrderKey.ValidationMessageWarning

                    barMenu.Tools(frmMaint.Tools.Search.ToString).SharedProps.Visible = True

                    '
                    ' Get the PO info
                    '
                    drLkUp = BusLayer.GetDataRow(SU.Procedures.LookUp.PurchaseOrderKey.ToString, "@ID", txtPurchaseOrderKey.TextBoxText)
                    ' The lookup by ID gives the purchase order key and its vendor, both passed to
                    ' the header search.
                    intKey = EVDERELNumbers.IntegerValue(drLkUp, SU.Fields.PurchaseOrderKey.ToString)
                    intVendorKey = EVDERELNumbers.IntegerValue(drLkUp, SU.Fields.VendorCollectionKey.ToString)

                    '
                    ' Get the data and update the fields
                    '
                    dsPurchaseOrder = mBusLayer.GetDataSet(SU.Procedures.[Select].PurchaseOrderSearchHeader.ToString, New SqlClient.SqlParameter() _
                        {New SqlClient.SqlParameter("@Key", intKey), _
                         New SqlClient.SqlParameter("@VendorKey", intVendorKey)})
                    ' When the header search returns no rows nothing is loaded and the current
                    ' record stays as it is.
                    If Not dsPurchaseOrder Is Nothing AndAlso dsPurchaseOrder.Tables.Count <> 0 AndAlso dsPurchaseOrder.Tables(0).Rows.Count <> 0 Then
                        ' RecordNew clears the form first, so the loaded purchase order starts a
                        ' fresh invoice; mintPoKey and the header fields are set after it.
                        RecordNew(frmMaint.Tools.[New].ToString)
                        FormBusy(True, "Loading Purchase Order")

                        ' Save zero position for later use in loading the detail
                        mintPoKey = intKey

                        ' Save 1099 flag to be used when adding a detail line.
                        mbol1099 = EVDERELMisc.BooleanValue(dsPurchaseOrder, SU.Fields.Recipient1099.ToString)

                        ' Save the Vendor Address
                        lblVendorAddress.Text = dsPurchaseOrder.Tables(SU.Tables.Address.ToString).Rows(0)(SU.Fields.FullAddress.ToString).ToString

                        ' DisplayZeroPo
                        bolDisplayZeroPosition = CType(barMenu.Tools(frmMaint.Tools.DisplayZeroPos.ToString), StateButtonTool).Checked

                        With dsPurchaseOrder.Tables(SU.Tables.PurchaseOrder.ToString).Rows(0)
                            ' Header boxes take the purchase order's ID, vendor and description;
                            ' the invoice amount starts at the purchase order's unposted balance.
                            txtPurchaseOrderKey.NewData(.Item(SU.Fields.PurchaseOrderID.ToString), mintPoKey, .Item(SU.Fields.PurchaseOrderDescription.ToString).ToString, ValidationCodes.Add)
                            txtVendorKey.NewData(.Item(SU.Fields.VendorPurchaseOrderKey.ToString), .Item(SU.Fields.VendorCollectionKey.ToString), .Item(SU.Fields.VendorPurchaseOrderID.ToString).ToString, ValidationCodes.Add)
                            txtInvoiceDescription.NewData(.Item(SU.Fields.PurchaseOrderDescription.ToString), ValidationCodes.Add)
                            txtInvoiceAmount.NewData(.Item(SU.Fields.BalanceUnposted.ToString), ValidationCodes.None)

                            '
                            ' If the balance was zero then the display zero code is true so set ours to see the correct balance
                            '
                            If Not bolDisplayZeroPosition AndAlso CDec(.Item(SU.Fields.BalanceUnposted.ToString)) = 0 Then
                                bolDisplayZeroPosition = True
                            End If
                        End With

                        bolExpensed = False
                        For Each drEdit In dsPurchaseOrder.Tables(SU.Tables.PurchaseOrderDetail.ToString).Rows
                            ' Peformance improvement only copy over lines with a balance unless detmermined that lines without balances must be displayed
                            If bolDisplayZeroPosition Or EVDERELNumbers.DecimalValue(drEdit, SU.Fields.PurchaseOrderDetailBalance.ToString) <> 0 Then
                                DirectCast(BusLayer, JalnoRen.Business.AccountsPayable).PurchaseOrderDetailLineAdd(grdDetail, drEdit, bolExpensed, mbol1099)
                            End If
                        Next

                        ' Refresh lets the grid take the new rows before each line's account, and
                        ' when the inventory amount is above zero its asset flag, is validated.
                        Refresh()
                        For Each cell In grdDetail.Rows
                            ' Validate the vendor and account 
                            BusLayer.ValidateData(grdDetail, cell.Cells(SU.Fields.ChartOfAccountKey.ToString))
                            ' If the inventory amount preference is > 0 then have to validate it against the total on the PO
                            If mdecInventoryAmount > 0 Then BusLayer.ValidateData(grdDetail, cell.Cells(SU.Fields.AssetFlag.ToString))
                        Next

                        ' Move the scroll to the bottom of the grid 
                        grdDetail.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.LastRow)

                        If grdDetail.Rows.Count > 0 Then grdDetail.ColumnsAutoResize()

                        barMenu.Tools(frmMaint.Tools.Search.ToString).SharedProps.Visible = True
                        '
                        ' If the PO is expensed human intervention is required to 
                        ' say this purchase order should not be invoiced (project status = Invoiced)
                        '
                        If Not bolExpensed Then
                            FormBusy(False, "")
                        Else
                            FormBusy(False, "This Purchase Order has been expensed.")
                        End If

                        '
                        ' When the data is queried into the table these columns are changed, so retore them to their previous value. 
                        '
                        If code = ValidationCodes.VendorMatchInvoiceBuyer Then CType(txtPurchaseOrderKey, SuControlParent).ValidationChange("", Message, code)

                        ' ReceivedInFull acts only if the box is still checked; the totals are
                        ' then refreshed for the loaded lines.
                        ReceivedInFull()
                        DistributedTotals()

                    End If
                End If
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Finally clears the busy state on every path, including when no purchase order was
            ' loaded.
            FormBusy(False)
        End Try

    End Sub

    ''' <summary>
    ''' After the vendor is added, saved or recalculated, loads the vendor's primary address,
    ''' refreshes the 1099 flag, resets the check number code and passes the grid, vendor and
    ''' processing month to SetVendorCoaNumbers. Other validation codes do nothing.
    ''' </summary>
    Private Sub txtVendorKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtVendorKey.TextBoxValidated
        Dim sqlScalar() As System.Data.SqlClient.SqlParameter
        Dim drx As DataRow
        Try

            Select Case e.ValidateCode
                Case SasControls.ValidationCodes.Add, SasControls.ValidationCodes.Save
                    GoTo VendorValidated

                Case SasControls.ValidationCodes.Recalculated
                    GoTo VendorValidated

                    '
                    ' Get the vendor's primary address
                    '
VendorValidated:
                    sqlScalar = New SqlClient.SqlParameter() _
                               {New SqlClient.SqlParameter("@Key", txtVendorKey.PrimaryKeyValue), New SqlClient.SqlParameter("@AddressType", "Pri")}
                    ' Address type Pri selects the primary address; when no row comes back the
                    ' label keeps its text.
                    drx = mBusLayer.GetDataRow(SU.Procedures.[Select].AddressSelect.ToString, sqlScalar)
                    If drx IsNot Nothing Then
                        lblVendorAddress.Text = drx(SU.Fields.FullAddress.ToString).ToString
                    End If
                    mbol1099 = EVDERELMisc.ToBoolean(CType(txtVendorKey, SuControlParent).SearchDataRowField(SU.Fields.Recipient1099, True))

                    If txtCheckNumber.TextBoxText <> "" Then
                        ' Setting the check number text to blank so it will get incremented properly should it be changed
                        ' Check types should be number so can increment
                        txtCheckNumber.ValidCode = SasControls.ValidationCodes.None
                    End If

                    SetVendorCoaNumbers(grdDetail, txtVendorKey, mdatProcessingMonth)

            End Select

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Grid Events"

#Region " After Row Activate "

    ''' <summary>
    ''' Shows account balances and purchase order figures for the newly active line; with no active
    ''' line both bars hide.
    ''' </summary>
    Private Sub grdDetail_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDetail.AfterRowActivate
        '
        ' Fill in the Balance and Fund Balance 
        '
        Try

            If grdDetail.ActiveRow Is Nothing Then
                sbGL.Visible = False
                sbPoDetail.Visible = False
                Exit Sub
            End If

            CoaBalances(grdDetail.ActiveRow)
            PurchaseOrderDistribution(grdDetail.ActiveRow)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Cell Validated "

    ''' <summary>
    ''' Handles both cell validation and returns from a cell search. Depending on the column it
    ''' fills line type values, turns a split percentage into an amount, or marks the line as
    ''' changed; then it refreshes totals, account balances and purchase order figures as needed.
    ''' Delete and search-click operations do nothing.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdDetail.CellValidated, grdDetail.SearchReturned
        Dim decPercentRatio As Decimal
        Dim bolCheckLine As Boolean
        Dim bolCoaChanged As Boolean
        Dim bolPoChanged As Boolean
        Dim sValues() As String
        Dim dcPercent As Decimal

        Try
            Select Case e.Operation
                Case SasControls.ButtonPressed.DeleteCell, SasControls.ButtonPressed.SearchClick
                    ' Nothing done
                Case SasControls.ButtonPressed.Edit, SasControls.ButtonPressed.SearchReturned

                    bolCheckLine = False
                    bolCoaChanged = False

                    ' Whether the edited cell's value differs from before; an account or amount
                    ' cell that did not change triggers no refresh.
                    bolPoChanged = grdDetail.CellValueHasChanged(e.Cell)

                    Select Case e.Cell.Column.Key

                        ' Toggling distribute always counts, since it moves the line into or out
                        ' of the totals.
                        Case SU.Fields.DistributeLine.ToString
                            bolCheckLine = True


                        Case SU.Fields.ChartOfAccountKey.ToString
                            bolCoaChanged = bolPoChanged

                        Case SU.Fields.Amount.ToString
                            bolCheckLine = bolPoChanged

                        Case SU.Fields.DistributeLineType.ToString
                            ' Line type V fills the cell with the vendor's payable account and H
                            ' with the invoice description; other entries stay as typed.
                            If e.Cell.Text.ToUpper = "V" Then
                                'Create Vendor account
                                e.Cell.Value = DirectCast(txtVendorKey, SuControlParent).SearchDataRowField(SU.Fields.ChartOfAccountKeyAp, True)
                            ElseIf e.Cell.Text.ToUpper = "H" Then
                                'Create Invoice value
                                e.Cell.Value = txtInvoiceDescription.TextBoxText
                            End If

                            ' An empty line type marks the cell and the whole record invalid and
                            ' leaves the Select early.
                            If e.Cell.Text = "" Then
                                grdDetail.ValidationChange(e.Cell, "This is a required value.", ValidationCodes.PrimaryKey)
                                dcMainDataControl.DataValid = False
                                Exit Select
                            End If
                        ' A bare % is left for SplitDataEntryDetail to spread on save. R% takes R
                        ' percent of the invoice amount and R%B takes R percent of base B. Example
                        ' with an invoice of 250.00: 10% gives 25.00, 10%500 gives 50.00, and
                        ' plain 15 gives 37.50. A zero ratio leaves the amount alone.
                        Case SU.Fields.SplitPercent.ToString
                            If e.Cell.Text > "" Then
                                decPercentRatio = 0
                                If e.Cell.Text.IndexOf("%") >= 0 Then
                                    If e.Cell.Text = "%" Then
                                        Exit Select
                                    End If
                                    ' RemoveEmptyEntries drops the empty piece after a trailing %,
                                    ' so 10% yields one value and 10%500 two.
                                    sValues = e.Cell.Text.Split(New String() {"%"}, StringSplitOptions.RemoveEmptyEntries)
                                    decPercentRatio = EVDERELNumbers.DecimalValue(sValues(0))
                                    If decPercentRatio <> 0 Then
                                        dcPercent = 0
                                        If sValues.GetUpperBound(0) > 0 Then
                                            dcPercent = EVDERELNumbers.DecimalValue(sValues(1))
                                        End If
                                        If dcPercent = 0 Then
                                            dcPercent = CType(txtInvoiceAmount, SasControls.SuControlParent).TextBoxValue
                                        End If
                                        bolCheckLine = True
                                        ' Rounded to cents with midpoint away from zero, the same
                                        ' rule SplitPercents uses.
                                        e.Row.Cells(SU.Fields.Amount.ToString).Value = Math.Round(dcPercent * CType(decPercentRatio, Decimal) / 100, 2, MidpointRounding.AwayFromZero)
                                    End If
                                Else
                                    decPercentRatio = EVDERELNumbers.DecimalValue(e.Cell.Text)
                                    If decPercentRatio <> 0 Then
                                        e.Row.Cells(SU.Fields.Amount.ToString).Value = Math.Round(CType(txtInvoiceAmount, SasControls.SuControlParent).TextBoxValue * CType(decPercentRatio, Decimal) / 100, 2, MidpointRounding.AwayFromZero)
                                        bolCheckLine = True
                                    End If
                                End If

                            End If

                    End Select

                    If bolCheckLine Then
                        ' For a 1099 vendor, a distributed line with an amount copies it into
                        ' Prior1099.
                        If mbol1099 And Not e.Row.Cells(SU.Fields.Amount.ToString).Value Is DBNull.Value And EVDERELMisc.ToBoolean(e.Row.Cells(SU.Fields.DistributeLine.ToString).Value) Then
                            'If distribute field prior to 1099 should be set to the same as distribute amount
                            e.Row.Cells(SU.Fields.Prior1099.ToString).Value = e.Row.Cells(SU.Fields.Amount.ToString).Value
                        End If
                        DistributedTotals()
                    End If

                    ' Balances refresh when the account changed or the line's amounts changed;
                    ' purchase order figures only for the latter.
                    If bolCheckLine Or bolCoaChanged Then CoaBalances(e.Row)

                    If bolCheckLine Then PurchaseOrderDistribution(e.Row)

            End Select

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#End Region

#Region " Get COA and Balance "
    ''' <summary>
    ''' Refreshes sbGL for the given row through CoaBalancesBackground.
    ''' </summary>
    Private Sub CoaBalances(ByVal Row As UltraGridRow)
        If dcMainDataControl.InDataSaveEvents Then Exit Sub

        ' The balance lookups run on the UI thread through the delegate, so the grid is not
        ' changed while they read it. All panel changes go through GLPanelsUpdate.
        ' Nothing is looked up while the data control is in its save events.
        Dim bgThread As New CoaBalancesBackgroundDelegate(AddressOf CoaBalancesBackground)
        bgThread.Invoke(Row)
    End Sub
    Public Delegate Sub CoaBalancesBackgroundDelegate(ByVal Row As UltraGridRow)
    ''' <summary>
    ''' Fills sbGL for a row that has an account key and account type text 9; any other row hides
    ''' the whole bar. Shows the description, budget balance less this invoice's distributed lines
    ''' on the same account, approved requisitions when non-zero, and fund balance less lines with
    ''' the same statement rep. An exception ends the refresh with no message.
    ''' </summary>
    Private Sub CoaBalancesBackground(ByVal Row As UltraGridRow)

        Dim params() As SqlClient.SqlParameter
        Dim drCOA As DataRow
        Dim decApproved As Decimal
        Dim decBudget As Decimal
        Dim objFund As Object
        Dim decFund As Decimal

        Try
            If Not Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Value Is DBNull.Value _
            And Row.Cells(SU.Fields.AccountType.ToString).Text = "9" Then
                GLPanelsUpdate(GlPanels.ChartOfAccountDescription, True, "Chart of Account Description: " & Row.Cells(SU.Fields.ChartOfAccountDescription.ToString).Text)
                params = New SqlClient.SqlParameter() _
                {New SqlClient.SqlParameter("@ChartOfAccountKey", Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Value), _
                New SqlClient.SqlParameter("@ProcessingMonth", mdatProcessingMonth), _
                 New SqlClient.SqlParameter("@InvoiceKey", dcMainDataControl.PrimaryKey)}

                drCOA = mBusLayer.GetDataRow(SU.Procedures.[Select].SelectChartOfAccount.ToString, params)
                '
                ' Get the budget balance
                '
                If Not drCOA Is Nothing Then
                    ' Example: a budget balance of 5,000.00 and distributed lines of 1,200.00 on
                    ' the same account show Budget Balance: 3,800.00.
                    decBudget = EVDERELNumbers.DecimalValue(drCOA, SU.Fields.BudgetBalance.ToString) - GridTotal(SU.Fields.ChartOfAccountKey.ToString, Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Text)
                    GLPanelsUpdate(GlPanels.Balance, True, "Budget Balance: " & decBudget.ToString("#,##0.00"))

                    '
                    ' Get the approved amount and balance
                    '
                    decApproved = EVDERELNumbers.DecimalValue(drCOA, "ApprovedRequisitions")
                    ' Zero approved requisitions hide both the figure and its Go panel.
                    If decApproved <> 0 Then
                        GLPanelsUpdate(GlPanels.ApprovedReqs, True, "Approved Requisitions: " & decApproved.ToString("#,##0.00"))
                        GLPanelsUpdate(GlPanels.ApprovedReqsGo, True, "")
                    Else
                        GLPanelsUpdate(GlPanels.ApprovedReqs, False, "")
                        GLPanelsUpdate(GlPanels.ApprovedReqsGo, False, "")
                    End If

                Else
                    GLPanelsUpdate(GlPanels.ApprovedReqs, False, "")
                    GLPanelsUpdate(GlPanels.ApprovedReqsGo, False, "")
                End If

                '
                ' FundBalance based on statement rep lookup
                '
                If Row.Cells(SU.Fields.StatementRep.ToString).Value Is DBNull.Value Then
                    GLPanelsUpdate(GlPanels.FundBalance, False, "")
                    GLPanelsUpdate(GlPanels.FundBalanceGo, False, "")
                Else
                    ' The fund query reuses the account, month and invoice parameters; a missing
                    ' or null result hides both fund panels.
                    objFund = mBusLayer.ExecuteScalar(SU.Procedures.[Select].SelectCoaFundBalance.ToString, params)
                    If objFund Is Nothing OrElse objFund Is DBNull.Value Then
                        GLPanelsUpdate(GlPanels.FundBalance, False, "")
                        GLPanelsUpdate(GlPanels.FundBalanceGo, False, "")
                    Else
                        ' Only lines whose statement rep text matches this row's are subtracted.
                        decFund = EVDERELNumbers.DecimalValue(objFund) - GridTotal(SU.Fields.StatementRep.ToString, Row.Cells(SU.Fields.StatementRep.ToString).Text)
                        GLPanelsUpdate(GlPanels.FundBalance, True, "Fund Balance: " & decFund.ToString("#,##0.00"))
                        GLPanelsUpdate(GlPanels.FundBalanceGo, True, "")
                    End If
                End If

                ' Show the right panels
                GLPanelsUpdate(-1, True, "")
            Else
                ' COA number not available
                GLPanelsUpdate(-1, False, "")
            End If
        Catch
        End Try
    End Sub
    Private Delegate Sub GLPanelsUpdateDelegate(ByVal PanelKey As Integer, ByVal Visible As Boolean, ByVal PanelText As String)
    Private Sub GLPanelsUpdate(ByVal PanelKey As Integer, ByVal Visible As Boolean, ByVal PanelText As String)
        ' Called from CoaBalancesBackground. Off the UI thread, Invoke waits for the UI
        ' thread, so updates land in call order. A negative PanelKey sets the visibility of the
        ' whole bar instead of one panel.
        If sbGL.InvokeRequired Then
            Dim d As New GLPanelsUpdateDelegate(AddressOf GLPanelsUpdate)
            Me.Invoke(d, New Object() {PanelKey, Visible, PanelText})
        Else
            If PanelKey < 0 Then
                sbGL.Visible = Visible
            Else
                If sbGL.Panels(PanelKey).Visible <> Visible Then sbGL.Panels(PanelKey).Visible = Visible
                ' Text is written only for a visible panel with text, so Go panels keep their
                ' image and hidden panels keep their old text.
                If Visible AndAlso PanelText <> "" Then sbGL.Panels(PanelKey).Text = PanelText
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the account inquiry from a Go panel for the active line: the budget and requisition
    ''' panels use the row's account key, the fund panel the row's statement rep. Clicks on other
    ''' panels pass 0.
    ''' </summary>
    Private Sub sbGL_ButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinStatusBar.PanelEventArgs) Handles sbGL.ButtonClick
        Dim intCoa As Integer

        Try
            If grdDetail.ActiveRow Is Nothing Then Exit Sub

            intCoa = 0

            Select Case e.Panel.Index
                Case GlPanels.BalanceGo, GlPanels.ApprovedReqsGo
                    intCoa = EVDERELNumbers.IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value)
                Case GlPanels.FundBalanceGo
                    intCoa = EVDERELNumbers.IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.StatementRep.ToString).Value)
            End Select

            CoaInquiry(intCoa, mdatProcessingMonth)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Sums Amount over distributed lines whose cell text in CoaColumnKey equals CoaText. Under
    ''' Option Compare Text the match ignores case. A row that throws while being read adds nothing.
    ''' This is also called from CoaBalancesBackground.
    ''' </summary>
    Private Function GridTotal(ByVal CoaColumnKey As String, ByVal CoaText As String) As Decimal
        Dim dcTotal As Decimal

        dcTotal = 0

        For Each Row As UltraGridRow In grdDetail.Rows
            Try
                If EVDERELMisc.ToBoolean(Row.Cells(SU.Fields.DistributeLine.ToString).Value) Then
                    ' Example: distributed lines of 100.00, 50.00 and 25.00 matching CoaText total
                    ' 175.00; an undistributed line on the same account adds nothing.
                    If Row.Cells(CoaColumnKey).Text = CoaText Then
                        dcTotal += EVDERELNumbers.DecimalValue(Row.Cells(SU.Fields.Amount.ToString).Value)
                    End If
                End If
            Catch ex As Exception
                ' Nothing needed
            End Try
        Next

        Return dcTotal
    End Function
#End Region

#Region " Distributed and Remaining Detail "

    ''' <summary>
    ''' Rewrites sbInv from the distributed grid total. Remaining is invoice amount minus
    ''' distributed: 500.00 invoiced with 320.00 distributed shows 180.00. The batch total adds the
    ''' distributed total under auto calculate, otherwise the typed invoice amount.
    ''' </summary>
    Private Sub DistributedTotals()

        Dim decTotalGrid As Decimal

        Try
            decTotalGrid = grdDetail.ColumnTotal(SU.Fields.Amount.ToString, SU.Fields.DistributeLine.ToString, True, 2)

            '
            ' Update the status bar panels
            '
            sbInv.Panels(InvPanels.Distributed).Text = "Distributed: " & EVDERELStrings.FormatDecimal(decTotalGrid, "#,##0.00")
            sbInv.Panels(InvPanels.Remaining).Text = "Remaining: " & EVDERELStrings.FormatDecimal(txtInvoiceAmount.TextBoxValue - decTotalGrid, "#,##0.00")

            If mbolAutoCalculateTotal Then
                sbInv.Panels(InvPanels.BatchTotal).Text = "Batch Total: " & EVDERELStrings.FormatDecimal(mdecBatchTotal + decTotalGrid, "#,##0.00")
            Else
                sbInv.Panels(InvPanels.BatchTotal).Text = "Batch Total: " & EVDERELStrings.FormatDecimal(mdecBatchTotal + txtInvoiceAmount.TextBoxValue, "#,##0.00")
            End If

            '
            ' If the control is not valid autoground and the totals match it should be. 
            ' This only applies when a row in invoice detail is deleted and the invoice amount is not valid. 
            '
            If Not txtInvoiceAmount.IsValid() AndAlso decTotalGrid = txtInvoiceAmount.TextBoxValue Then
                txtInvoiceAmount.ValidationChange("", SasControls.ValidationCodes.Recalculated)
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " P.O. Distribution Details "

    ''' <summary>
    ''' Shows purchase order detail figures for a row tied to a purchase order line and hides the
    ''' bar otherwise. Amount and balance come from the database for that detail line and this
    ''' invoice; the last panel subtracts the unposted amount and, when the row is distributed, the
    ''' row's own amount.
    ''' </summary>
    Private Sub PurchaseOrderDistribution(ByVal Row As UltraGridRow)
        Dim drDetail As DataRow
        Dim decBalance As Decimal

        '
        ' Amount paid not included in the balance that will be saved
        '
        Dim decPaid As Decimal

        Try

            If Not Row Is Nothing AndAlso Not txtPurchaseOrderKey.PrimaryKeyValue Is DBNull.Value AndAlso Not Row.Cells(SU.Fields.PurchaseOrderDetailKey.ToString).Value Is DBNull.Value Then
                decPaid = 0

                If EVDERELMisc.ToBoolean(Row.Cells(SU.Fields.DistributeLine.ToString).Value) Then
                    decPaid = EVDERELNumbers.DecimalValue(Row.Cells(SU.Fields.Amount.ToString).Value)
                End If

                drDetail = BusLayer.GetDataRow(SU.Procedures.[Select].PurchaseOrderDetailSearchSingle.ToString, New SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@PurchaseOrderDetailKey", Row.Cells(SU.Fields.PurchaseOrderDetailKey.ToString).Value), _
                     New SqlClient.SqlParameter("@InvoiceKey", dcMainDataControl.PrimaryKey)})

                ' Example: balance 1,000.00, unposted 200.00 and a distributed row of 150.00 show
                ' Balance - Unposted: 650.00; with the row not distributed it shows 800.00.
                decBalance = EVDERELNumbers.DecimalValue(drDetail, SU.Fields.PurchaseOrderDetailBalance.ToString)

                sbPoDetail.Panels(1).Text = "Amount: " & EVDERELNumbers.DecimalValue(drDetail, SU.Fields.PurchaseOrderDetailAmount.ToString).ToString("#,##0.00")
                sbPoDetail.Panels(2).Text = "Balance: " & decBalance.ToString("#,##0.00")

                ' Tricky, because we have reduced the grid amount, we must add that amount back
                ' to get the true distribution balance. To reduce the the amount passed in we add the existing distribution amount to deduct it.

                sbPoDetail.Panels(3).Text = "Balance - Unposted: " & (decBalance - EVDERELNumbers.DecimalValue(drDetail, "Unposted" & SU.Fields.Amount.ToString) - decPaid).ToString("#,##0.00")
                sbPoDetail.Visible = True
            Else
                sbPoDetail.Visible = False
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Additional Menu Events "

    ''' <summary>
    ''' Handles this form's menu tools. Copy and Generate save first and stop if the save is
    ''' cancelled; Generate refreshes the invoice list after its dialog closes. Inquiry tools reuse
    ''' an open form when ShowLoadedForm finds one. DisplayZeroPos needs no action here, because the
    ''' purchase order handler reads its checked state.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim frm As JalnoRen.GUI.frmApCafeInv
        Dim formPoInquiry As frmApPoInquiry
        Dim formApInquiry As JalnoRen.GUI.frmApInquiry

        Select Case e.Tool.Key

            Case frmMaint.Tools.Copy.ToString
                If MaintSave(True, True, False) = DialogResult.Cancel Then
                    Exit Sub
                End If
                CopyInvoice()

            Case frmMaint.Tools.DisplayZeroPos.ToString 'Display zero position toggle
                'Toggles between display zero position and display position not in detail 
            Case frmMaint.Tools.Generate.ToString
                If MaintSave(True, True, False) = DialogResult.Cancel Then
                    Exit Sub
                End If
                frm = New frmApCafeInv
                frm.BatchKey = BatchKey
                SubFormPermission(frm)
                frm.ShowDialog(Me)

                dcMainDataControl.SearchDataViewRefresh()

            Case frmMaint.Tools.PurchaseOrderInquiry.ToString
                If Not ShowLoadedForm(SU.Forms.frmApPoInquiry.ToString) Then
                    formPoInquiry = New frmApPoInquiry
                    formPoInquiry.PurchaseOrderKey = mintPoKey
                    formPoInquiry.Show()
                End If

            Case frmMaint.Tools.Search.ToString
                PurchaseOrderDetailSearch()

            Case frmMaint.Tools.SetScreenPreferences.ToString
                ScreenPreferencesSet(panHeader, mBusLayer, e.Tool.CaptionResolved, Nothing, True, HEADER_COLUMN_OFFSET, 0, False)

            Case frmMaint.Tools.SetScreenPreferences2.ToString
                ScreenPreferencesSet(mBusLayer, e.Tool.CaptionResolved, grdDetail, False)
                ' The grid flag is kept in the field and cleared on the grid, as in BatchSet.
                mbolGridPreferencesSet = grdDetail.PreferencesSet
                grdDetail.PreferencesSet = False
            Case frmMaint.Tools.VendorInquiry.ToString
                If Not ShowLoadedForm(SU.Forms.frmApInquiry.ToString) Then

                    formApInquiry = New JalnoRen.GUI.frmApInquiry
                    formApInquiry.VendorKey = EVDERELNumbers.IntegerValue(txtVendorKey.PrimaryKeyValue)
                    formApInquiry.Show()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Runs the purchase order detail line search for a linked purchase order and shows the
    ''' expensed message when the search reports it closed; without a linked purchase order nothing
    ''' happens.
    ''' </summary>
    Private Sub PurchaseOrderDetailSearch()
        Dim Closed As Boolean
        If txtPurchaseOrderKey.PrimaryKeyValue IsNot DBNull.Value Then
            '
            ' frmMaint calls a screen for the purchase order detail line selection and posts 
            ' the user selection back to this routine
            '
            Closed = False
            DirectCast(BusLayer, JalnoRen.Business.AccountsPayable).PurchaseOrderDetailSearch(EVDERELNumbers.IntegerValue(txtPurchaseOrderKey.PrimaryKeyValue), grdDetail, HelpNamespace, Closed, mbol1099)
            If Closed Then
                FormBusy(False, "This Purchase Order has been expensed.")
            Else
                FormBusy(False, "")
            End If
        End If

    End Sub

#End Region

#Region " Screen Preferences "

    ''' <summary>
    ''' Lays out header and grid from saved preferences. Recurring batches then limit check types,
    ''' lock the check number panel and require an invoice number of at most 10 characters.
    ''' </summary>
    Private Sub SetScreenPreferences()

        '
        ' Be careful not to unselect required columns
        ' Screen set up will make header and detail fields visible if set in the Library wizard
        '
        ScreenPreferencesSetupScreen(panHeader, Nothing, HEADER_COLUMN_OFFSET, 0, True)
        ScreenPreferencesSetupScreen(grdDetail, False, 1)

        '
        ' If this is a recurring batch, set the check type filter in the detail screen
        ' then disable the check number group (which includes check date). 
        ' Check type is filtered in the detail grid so DO NOT disable the group
        '
        If mbolRecurring Then
            FilterCheckType()
            GroupControlsEditable(panCheckNumber, False, False, False)
            txtInvoiceNumber.MaxLength = 10
            txtInvoiceNumber.Required = True
        End If

    End Sub

    ''' <summary>
    ''' Limits the check type list: recurring batches match PrintedOnCheck to the AutomaticPayment
    ''' value, other batches need a non-null NotPrintedOnCheck.
    ''' </summary>
    Private Sub FilterCheckType()

        If mbolRecurring Then
            ' Print a check option only
            txtCheckTypeLkUpKey.SearchDataView.RowFilter = SU.Fields.PrintedOnCheck.ToString & " = " & SU.LookUpValues.CheckTypes.AutomaticPayment
        Else
            ' Only those that can be printed on a check or force pay
            txtCheckTypeLkUpKey.SearchDataView.RowFilter = SU.Fields.NotPrintedOnCheck.ToString & " Is not null"
        End If

    End Sub

    ''' <summary>
    ''' Adds preference rows for the two containers this form offers. The prepaid group gets its own
    ''' row, sequenced one before the check type so it sorts first, plus rows for its four check
    ''' controls, all marked hidden when the group is hidden. The sequence panel gets one row for
    ''' its box.
    ''' </summary>
    Protected Overrides Sub ScreenPreferencesAddRow(ByVal dsScreenPreferences As Business.dsScreenPreferences, ByVal ctl As System.Windows.Forms.Control, ByVal Header As Boolean)

        If ctl Is grpPrepaid Then
            dsScreenPreferences.ScreenPreferencesAddRow(FormKey, SystemSettings.CurrentUserKey, False, SU.Fields.Prepaid.ToString, grpPrepaid.Text, grpPrepaid.Name, False, CType(txtCheckTypeLkUpKey, SuControlParent).FieldSequence - 1, Not grpPrepaid.Visible, Header)
            dsScreenPreferences.ScreenPreferencesAddRow(FormKey, SystemSettings.CurrentUserKey, CType(txtCheckTypeLkUpKey, SuControlParent).Repeat, CType(txtCheckTypeLkUpKey, SuControlParent).DataFieldName.ToString, CType(txtCheckTypeLkUpKey, SuControlParent).LabelText, CType(txtCheckTypeLkUpKey, SuControlParent).ControlName, True, CType(txtCheckTypeLkUpKey, SuControlParent).FieldSequence, Not grpPrepaid.Visible, Header)
            dsScreenPreferences.ScreenPreferencesAddRow(FormKey, SystemSettings.CurrentUserKey, CType(txtCheckingAccountKey, SuControlParent).Repeat, CType(txtCheckingAccountKey, SuControlParent).DataFieldName.ToString, CType(txtCheckingAccountKey, SuControlParent).LabelText, CType(txtCheckingAccountKey, SuControlParent).ControlName, True, CType(txtCheckingAccountKey, SuControlParent).FieldSequence, Not grpPrepaid.Visible, Header)
            dsScreenPreferences.ScreenPreferencesAddRow(FormKey, SystemSettings.CurrentUserKey, CType(txtCheckNumber, SuControlParent).Repeat, CType(txtCheckNumber, SuControlParent).DataFieldName.ToString, CType(txtCheckNumber, SuControlParent).LabelText, CType(txtCheckNumber, SuControlParent).ControlName, True, CType(txtCheckNumber, SuControlParent).FieldSequence, Not grpPrepaid.Visible, Header)
            dsScreenPreferences.ScreenPreferencesAddRow(FormKey, SystemSettings.CurrentUserKey, CType(txtCheckDate, SuControlParent).Repeat, CType(txtCheckDate, SuControlParent).DataFieldName.ToString, CType(txtCheckDate, SuControlParent).LabelText, CType(txtCheckDate, SuControlParent).ControlName, True, CType(txtCheckDate, SuControlParent).FieldSequence, Not grpPrepaid.Visible, Header)
        ElseIf ctl Is panSequence Then
            ' Check sequence is a special case. Not a repeat but fixed
            dsScreenPreferences.ScreenPreferencesAddRow(txtCheckSequence, FormKey, SystemSettings.CurrentUserKey, Header)
        End If

    End Sub

    ''' <summary>
    ''' Grid columns that preferences cannot hide: account, amount and line type.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesControlRequired(ByVal ctl As Infragistics.Win.UltraWinGrid.UltraGridColumn) As Boolean

        Select Case ctl.Key
            Case SU.Fields.ChartOfAccountKey.ToString, SU.Fields.Amount.ToString, SU.Fields.DistributeLineType.ToString
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Every control implementing the interface is offered in preferences.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesControlInclude(ByVal ctl As Interfaces.ISasControls) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Of ordinary controls, only the prepaid group and the sequence panel are offered.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesControlInclude(ByVal ctl As System.Windows.Forms.Control) As Boolean
        If ctl Is grpPrepaid Or ctl Is panSequence Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Called after layout with the final running top and the widest right edge. When any
    ''' preference was placed, the address label moves to 25 pixels right of that edge and its width
    ''' changes by the distance moved, so its right edge stays put. Example: left 400 and MaxWidth
    ''' 300 give left 325 and 75 more width.
    ''' </summary>
    Protected Overrides Sub ScreenSetupComplete(ByVal dv As System.Data.DataView, ByVal MaxHeight As Integer, ByVal MaxWidth As Integer)

        Dim txt As Infragistics.Win.Misc.UltraLabel

        ' If no rows posted Maxheight = 0 than let the default control show. 

        If MaxHeight = 0 And MaxWidth = 0 Then
            'First time no rows exist
        Else
            ' The vendor address label starts off small, but grows to be the maximum empty height.
            ' Since the Max width can change as fields move left, the vendor address must be resized based on the max width 
            If lblVendorAddress.Left <> MaxWidth + 25 Then
                txt = lblVendorAddress
                txt.Width += lblVendorAddress.Left - (MaxWidth + 25)
                lblVendorAddress.Left = MaxWidth + 25
            End If
        End If

        ' Recurring batches reapply the check type filter and lock the check number panel after
        ' every layout.
        If mbolRecurring Then
            FilterCheckType()
            GroupControlsEditable(panCheckNumber, False, False, True)
        End If

    End Sub
    ''' <summary>
    ''' Reads this user's preferences for the header or grid and places the header controls in
    ''' FieldSequence order, top to bottom, starting a new column as the panel fills. The first
    ''' placed control becomes TopControl. Returns True when preferences exist, False with none or
    ''' on error.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesSetupScreen(ByVal ParentControl As System.Windows.Forms.Control, ByVal suGrid1 As SasControls.SuGrid, ByVal ColumnOffset As Integer, ByVal MaxRows As Integer, ByVal Header As Boolean) As Boolean
        'Get Screen Preference fields to be saved
        Dim ds As DataSet
        Dim dv As DataView
        Dim bolHasValues As Boolean
        Dim ctl As Control
        Dim sasCtl As Interfaces.ISasControls
        Dim intHeight As Integer
        Dim intLeft As Integer
        Dim intTop As Integer
        Dim intTabSequence As Integer
        Dim intMaxWidth As Integer

        Try
            bolHasValues = False

            ds = BusLayer.GetDataSet(frmSuSetScreenPreferences.ProcedureSelect.ToString, ScreenPreferencesParameters(Header))
            dv = New DataView

            dv.Table = ds.Tables(0)

            If dv.Count > 0 Then
                Visible = True
                intHeight = 8
                intLeft = 8
                intTabSequence = 0
                intTop = intHeight
                intMaxWidth = 0
                TopControl = Nothing

                dv.Sort = SU.Fields.FieldSequence.ToString

                For x As Integer = 0 To dv.Count - 1

                    ctl = GetControl(ParentControl, dv(x).Row.Item(SU.Fields.ControlName.ToString).ToString)
                    If TypeOf ctl Is Interfaces.ISasControls Then
                        sasCtl = DirectCast(ctl, Interfaces.ISasControls)
                        sasCtl.FieldSequence = CShort(dv(x).Row.Item(SU.Fields.FieldSequence.ToString))
                        ' Check controls inside the check number and prepaid panels, and the check
                        ' type box, only take their Repeat value; their position comes from the
                        ' prepaid group.
                        If ctl.Parent Is panCheckNumber Or _
                           ctl.Parent Is panPrepaid Or _
                           ctl Is txtCheckTypeLkUpKey Then
                            sasCtl.Repeat = CBool(dv(x).Row.Item(SU.Fields.Repeat.ToString))
                        ElseIf Not CBool(dv(x).Row.Item(SU.Fields.ControlHidden.ToString)) Or sasCtl.Required Then
                            sasCtl.Repeat = CBool(dv(x).Row.Item(SU.Fields.Repeat.ToString))
                            If ctl Is txtCheckSequence Then
                                ' The check sequence box moves as its whole panel.
                                ScreenPreferencesSetupControl(panSequence, intTabSequence, intHeight, intLeft, intMaxWidth, intTop)
                            Else
                                ScreenPreferencesSetupControl(ctl, intTabSequence, intHeight, intLeft, intMaxWidth, intTop)
                            End If

                            ' Save the first visible control
                            If TopControl Is Nothing And TypeOf ctl Is Interfaces.ISasControls Then
                                TopControl = ctl
                                ctl.Focus()
                            End If
                        Else
                            ' don't repeat so don't show 
                            If ctl Is txtCheckSequence Then
                                panSequence.Visible = False
                            Else
                                ' Hidden controls also have Repeat turned off.
                                ctl.Visible = False
                                sasCtl.Repeat = False
                            End If
                        End If
                    ElseIf dv(x).Row.Item(SU.Fields.ControlName.ToString).ToString = SU.Fields.Prepaid.ToString Then
                        ' The prepaid group's row, matched by the Prepaid field name, shows or
                        ' hides the group as a whole.
                        If CBool(dv(x).Row.Item(SU.Fields.ControlHidden.ToString)) Then
                            grpPrepaid.Visible = False
                        Else
                            ScreenPreferencesSetupControl(grpPrepaid, intTabSequence, intHeight, intLeft, intMaxWidth, intTop)
                        End If
                    End If


                Next

                ' intHeight is passed as MaxHeight: it holds the running top after the last
                ' control, while intTop stays at the start top used for new columns.
                ScreenSetupComplete(dv, intHeight, intMaxWidth)

                bolHasValues = True
            End If

            Return bolHasValues

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Places one control at the running top and advances it. Example with a panel height of 200,
    ''' start top 8 and controls 60 high: tops 8, 68 and 128; then 188 + 60 exceeds 200, so the
    ''' fourth goes to a new column at the widest right edge plus 18, top 8. While intLeft is zero
    ''' the control keeps its designed left.
    ''' </summary>
    Private Sub ScreenPreferencesSetupControl(ByVal ctl As System.Windows.Forms.Control, ByRef intTabSequence As Integer, ByRef intTop As Integer, ByRef intLeft As Integer, ByRef intMaxWidth As Integer, ByVal intStartTop As Integer)
        Try
            If intTop + ctl.Height > mintPanelHeight Then
                ' control will not fit. Put in next column
                intLeft = intMaxWidth + HEADER_COLUMN_OFFSET
                intTop = intStartTop
            End If
            ctl.Visible = True
            ctl.TabIndex = intTabSequence
            intTabSequence += 1
            ctl.Top = intTop
            intTop += ctl.Height
            If intLeft > 0 Then
                ctl.Left = intLeft
            End If
            ' Save the maximum width
            If ctl.Left + ctl.Width > intMaxWidth Then
                intMaxWidth = ctl.Left + ctl.Width
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Invoice Copy "

    ''' <summary>
    ''' Opens the copy dialog for this batch; if it returns a new invoice key, the invoice list is
    ''' refreshed and the copy is found and shown. Finally clears the busy state.
    ''' </summary>
    Private Sub CopyInvoice()

        Dim frmCopy As JalnoRen.GUI.frmApInvoiceCopy

        Try
            FormBusy(True, "Copy Invoice")

            frmCopy = New JalnoRen.GUI.frmApInvoiceCopy
            frmCopy.BatchKey = BatchKey
            frmCopy.RecurringBatch = mbolRecurring
            SubFormPermission(frmCopy)
            '
            ' Display the form
            '
            frmCopy.ShowDialog(Me)

            If frmCopy.InvoiceKey > 0 Then
                ' Need to force an update of the search dataview
                dcMainDataControl.SearchDataViewRefresh()
                ' make the added check the current one
                dcMainDataControl.DataFind(frmCopy.InvoiceKey)
            End If


        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            FormBusy(False, "")
        End Try

    End Sub

#End Region

#Region "Import"
    ''' <summary>
    ''' Supplies the batch key, today's date and the batch's check key as extra values for the
    ''' import.
    ''' </summary>
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As Business.dsImport, ByVal ToolKey As String)
        dsImportSpecs.AdditionalValues.Rows.Add(dsImportSpecs.AdditionalValuesNewRow(BatchKey, Date.Today, mintCheckKey))
    End Sub
    ''' <summary>
    ''' Split percent and received-in-full status columns are left out of imports; other columns
    ''' follow the base rule.
    ''' </summary>
    Protected Overrides Function FileImportControls(ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn) As Boolean
        Select Case col.Key
            Case SU.Fields.SplitPercent.ToString, SU.Fields.ReceivedInFullStatus.ToString
                Return False
        End Select
        Return MyBase.FileImportControls(col)
    End Function
    ''' <summary>
    ''' Invoice amount, purchase order and received-in-full controls are left out of imports; every
    ''' other control is included.
    ''' </summary>
    Protected Overrides Function FileImportControls(ByVal ctl As Interfaces.ISasControls) As Boolean
        Select Case ctl.DataFieldName
            Case SU.Fields.InvoiceAmount, SU.Fields.PurchaseOrderKey, SU.Fields.ReceivedInFull
                Return False
        End Select
        Return True
    End Function
    ''' <summary>
    ''' The detail search with no parameters supplies the table layout for an import.
    ''' </summary>
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet
        Return BusLayer.GetDataSet(SU.Procedures.[Select].ApInvoiceDetailSearch.ToString)
    End Function
    ''' <summary>
    ''' Adds import fields per container; grid fields get tab offset 15 and header fields 0. Prepaid
    ''' fields are offered only outside prepaid check batches, and check number and date only
    ''' outside recurring batches, matching where they are editable on screen.
    ''' </summary>
    Protected Overrides Sub FileImportOtherControl(ByVal ctl As System.Windows.Forms.Control, ByVal dsImportSpecs As Business.dsImport)

        If ctl Is grdDetail Then
            FileImportFields(grdDetail, dsImportSpecs, 15)
        ElseIf ctl Is grpHeader Then
            FileImportFields(panHeader, dsImportSpecs, 0)
        ElseIf ctl Is grpPrepaid Then
            If mintCheckKey = 0 Then
                FileImportFields(grpPrepaid, dsImportSpecs, grpPrepaid.TabIndex)
                FileImportAddField(txtCheckTypeLkUpKey, grpPrepaid.TabIndex, dsImportSpecs)
                FileImportAddField(txtCheckingAccountKey, grpPrepaid.TabIndex, dsImportSpecs)
                If Not mbolRecurring Then
                    FileImportAddField(txtCheckNumber, grpPrepaid.TabIndex, dsImportSpecs)
                    FileImportAddField(txtCheckDate, grpPrepaid.TabIndex, dsImportSpecs)
                End If
            End If
        ElseIf ctl Is panSequence Then
            ' This portion of the screen is not repeatable so treat differently
            FileImportFields(panSequence, dsImportSpecs, panSequence.TabIndex)
        End If

    End Sub

    ''' <summary>
    ''' Adds one import field row for a control, its order being the control's tab index plus the
    ''' offset.
    ''' </summary>
    Private Sub FileImportAddField(ByVal ctl As SasControls.SuControlParent, ByVal TabOffset As Integer, ByVal dsImportSpecs As dsImport)
        dsImportSpecs.ImportSpecificationFieldsAddRow(False, ctl.DataTableName.ToString, ctl.DataFieldName.ToString, ctl.TextFieldName.ToString, ctl.LabelText, ctl.Name, ctl.EditType, ctl.TabIndex + TabOffset, ctl.MaxLength, "", False)
    End Sub
    ''' <summary>
    ''' The four check fields are not required in an import; any other control follows its Required
    ''' setting.
    ''' </summary>
    Protected Overrides Function FileImportControlRequired(ByVal ctl As Interfaces.ISasControls) As Boolean
        Select Case ctl.DataFieldName
            Case SU.Fields.CheckingAccountKey, SU.Fields.CheckNumber, SU.Fields.CheckDate, SU.Fields.CheckTypeLkUpKey
                ' Can always be obtained from here
                Return False
        End Select
        Return ctl.Required
    End Function
    ''' <summary>
    ''' Amount and line type are required in imported detail lines; other columns follow the base
    ''' rule.
    ''' </summary>
    Protected Overrides Function FileImportControlRequired(ByVal grd As SasControls.SuGrid, ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn) As Boolean
        Select Case col.Key
            Case SU.Fields.Amount.ToString, SU.Fields.DistributeLineType.ToString
                Return True
        End Select
        Return MyBase.FileImportControlRequired(grd, col)
    End Function
#End Region

#Region "Run Report codes"
    ''' <summary>
    ''' The check-writing tool saves the record; other tools do nothing here.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As ToolClickEventArgs)
        Try
            Dim toolset As String
            toolset = e.Tool.Key
            Select Case toolset
                Case frmMaint.Tools.CheckWritingSoftware.ToString
                    RecordSave(False, True, False)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Chooses the report for the current check type and checking account and shows the matching
    ''' print entry. Automatic payment and check types read their report key from the account row;
    ''' other types get none. For a found report it reads the text width and whether output goes to
    ''' check-writing software.
    ''' </summary>
    Private Sub ReportWizardInformation()
        '
        ' Get the report for the selected check type and checking account
        '
        Dim bRow As DataRow
        Try
            bRow = BusLayer.GetDataRow(SU.Procedures.[Select].SelectAccountReportKey.ToString, "@Key", txtCheckingAccountKey.PrimaryKeyValue)
            ' CheckType key are Direct deposit 784, check is 781
            Select Case EVDERELNumbers.IntegerValue(txtCheckTypeLkUpKey.PrimaryKeyValue)
                Case SU.LookUpValues.CheckTypes.AutomaticPayment
                    _ReportKey = EVDERELNumbers.IntegerValue(bRow, SU.Fields.ApAchReportKey.ToString)
                    _CheckType = SU.LookUpValues.CheckTypes.AutomaticPayment
                    _CheckFormat = "direct deposit"
                Case SU.LookUpValues.CheckTypes.Check
                    _ReportKey = EVDERELNumbers.IntegerValue(bRow, SU.Fields.ApCheckReportKey.ToString)
                    _CheckType = SU.LookUpValues.CheckTypes.Check
                    _CheckFormat = "check"
                Case SU.LookUpValues.CheckTypes.CreditCard, SU.LookUpValues.CheckTypes.PettyCash
                    ' This is not a check format
                    _ReportKey = 0
                    _CheckType = SU.LookUpValues.CheckTypes.NotSet
                Case Else
                    _ReportKey = 0
                    _CheckType = SU.LookUpValues.CheckTypes.NotSet
            End Select

            ' Without a report, file output is off; the print entry still shows for a set check
            ' type, so RecordPrint can tell the user no format exists.
            If _ReportKey = 0 Then
                _CheckWritingSoftware = False
            Else
                ' maximum width for this report - current default 55
                bRow = BusLayer.GetDataRow(SU.Procedures.[Select].ReportSelectSingle.ToString, "@Key", _ReportKey)
                _MaximumTextWidth = EVDERELNumbers.IntegerValue(bRow, SU.Fields.FormLetterMaximumTextWidth.ToString)
                ' select print technique
                _CheckWritingSoftware = EVDERELMisc.BooleanValue(bRow, SU.Fields.CheckWritingSoftware.ToString)
            End If
            ' hide the check printing when there is no report format available or use a software
            barMenu.Tools(frmMaint.Tools.SaveAndPrint.ToString).SharedProps.Visible = Not _CheckWritingSoftware And Not _CheckType = SU.LookUpValues.CheckTypes.NotSet
            ' SaveAndPrint shows for printed reports and the run report toolbar for file output;
            ' both hide for types with no check format.
            barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = _CheckWritingSoftware And Not _CheckType = SU.LookUpValues.CheckTypes.NotSet

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Prints or exports the check for the current invoice. With no report it shows a message
    ''' naming the format; with check-writing software it asks for a file name and writes the file;
    ''' otherwise it opens the report on screen with account, check number, check type and text
    ''' width as defaults.
    ''' </summary>
    Protected Overloads Overrides Sub RecordPrint()
        Dim frm As frmRwRunReport
        Dim Defaults As NortaNix.ReportDefaults
        Dim strCheckType As String

        Try
            If _ReportKey = 0 Then
                MessageBox.Show("There is no " & _CheckFormat & " format for this checking account.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            If _CheckWritingSoftware Then
                dlgChecksSave.Title = "Checks File Name"
                If dlgChecksSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                    CheckWritingSoftware(dlgChecksSave.FileName, EVDERELNumbers.IntegerValue(txtCheckNumber.TextBoxValue))
                End If
            Else

                '
                ' Get current report values
                '
                Defaults = New NortaNix.ReportDefaults(FormKey)
                Defaults.SetValues(SU.RwParameterTypes.CheckingAccount, txtCheckingAccountKey.TextBoxText)
                Defaults.SetValues(SU.RwParameterTypes.CheckNumber, EVDERELNumbers.IntegerValue(txtCheckNumber.TextBoxValue))

                ' The enum name is passed, except for automatic payments, which get the spaced
                ' text.
                strCheckType = _CheckType.ToString
                Select Case _CheckType
                    Case SU.LookUpValues.CheckTypes.AutomaticPayment
                        strCheckType = "Automatic Payment"
                End Select
                Defaults.SetValues(SU.RwParameterTypes.CheckType, strCheckType)
                Defaults.SetValues(SU.RwParameterTypes.MaximumTextWidth, _MaximumTextWidth)

                '
                ' Call form with specific report number (_ReportKey = lookup from check type and bank account
                '
                frm = New frmRwRunReport
                frm.FormPermission = FormPermission
                frm.ParentKey = _ReportKey
                frm.RunReportOnly = frmRwRunReport.ReportOnly.ToScreen
                frm.ReportDefaults = Defaults
                frm.Show()
            End If


        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Asks the business layer to write the check file for this batch and checking account, passing
    ''' the check number twice along with the check type and report; a failure shows in the status
    ''' bar.
    ''' </summary>
    Protected Sub CheckWritingSoftware(ByVal FileName As String, ByVal CheckNumber As Integer)
        Dim uResults As NortaNix.UpdateResults
        uResults = DirectCast(BusLayer, JalnoRen.Business.AccountsPayable).CreateCheckFile(FileName, BatchKey, EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), CheckNumber, CheckNumber, _CheckType, _ReportKey)
        If uResults.ErrorNumber <> 0 Then StatusMessage("Error writing file", True, uResults.ResultMessage)
    End Sub
#End Region

#Region " Check Sequence Click "

    ''' <summary>
    ''' Proposes the next check sequence: 1 when the search returns no rows, otherwise one more than
    ''' the value read after sorting the sequences in descending order.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Dim dvPrepaid As DataView

        Try
            dvPrepaid = BusLayer.SearchDataView(txtCheckSequence, SU.Fields.CheckSequence.ToString, True)

            If dvPrepaid Is Nothing OrElse dvPrepaid.Count = 0 Then
                txtCheckSequence.TextBoxText = "1"
            Else
                dvPrepaid.Sort = SU.Fields.CheckSequence.ToString & " Desc"
                txtCheckSequence.TextBoxText = (EVDERELNumbers.IntegerValue(dvPrepaid, SU.Fields.CheckSequence.ToString) + 1).ToString
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region "Override subroutine"
    ''' <summary>
    ''' On F5, when the base check passes, sets the data control's F5Pwd flag and revalidates the
    ''' check date if it was invalid. Any exception is ignored.
    ''' </summary>
    Protected Overrides Sub F5Key()

        Try
            If F5KeyValidate() Then
                dcMainDataControl.F5Pwd = True
                ' validate the field that requires f5
                If Not txtCheckDate.IsValid Then
                    txtCheckDate.ValidateControl(SasControls.ValidationCodes.None)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#End Region

End Class
