' Presents a vendor inquiry grid that switches between invoice, purchase-order and requisition
' views, and each view keeps its own column sort. The view combo is filled from a three-row code
' table and starts on "I", and ViewOptionChanged maps the selected code to one of the view
' methods. Switching views first saves the outgoing view's sort into that view's array through
' SortedColumnsSave. It then updates mintGridSortOption and restores the incoming view's array
' around the active row. When VendorKey was set above zero before loading, the form looks up that
' vendor's data during the load.
Option Compare Text
Imports EVDEREL
Imports NortaNix
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid

Public Class frmApInquiry
    Inherits frmApInquiryBaseForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Private Sub frmApInquiry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' Write-only, and read only in FormLoadedDataView, so it must be set before the form loads to
    ''' have any effect.
    ''' </summary>
    Friend WriteOnly Property VendorKey() As Integer
        Set(ByVal Value As Integer)
            mintVendorKey = Value
        End Set
    End Property
#End Region

#Region " Form Variables "

    Private mintVendorKey As Integer = 0
    ''' <summary>
    ''' One sort list per view; each load resets all three to defaults, and SortedColumnsSave
    ''' overwrites the outgoing view's list on a view change.
    ''' </summary>
    Private InvGridSorts() As GridSorts
    Private PoGridSorts() As GridSorts
    Private ReqGridSorts() As GridSorts
#End Region

    Protected Overrides Sub ViewOptionChanged()
        ' Any value other than "P" or "R" falls back to the invoice view.
        Select Case EVDERELStrings.ToString(txtViewOption.PrimaryKeyValue)
            Case "P"
                PurchaseOrderView()
            Case "R"
                RequisitionView()
            Case Else
                InvoiceView()
        End Select
    End Sub

    Protected Overrides Sub InvoiceView()

        If Me.DesignMode = True Then Exit Sub

        Try
            Dim dr As UltraGridRow = grdInquiry.ActiveRow
            '   Set Gridsort
            If Not mintGridSortOption = GridSortOption.Invoice Then
                SortedColumnsSave()
                mintGridSortOption = GridSortOption.Invoice
            End If
            ' Restore runs even when the view did not change, reapplying the invoice sort; the
            ' active row captured before the switch is handed to it.
            SortedColumnsRestore(InvGridSorts, dr)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Protected Overrides Sub PurchaseOrderView()

        If Me.DesignMode = True Then Exit Sub

        Try
            Dim dr As UltraGridRow = grdInquiry.ActiveRow
            '   Set Gridsort
            If Not mintGridSortOption = GridSortOption.PurchaseOrder Then
                SortedColumnsSave()
                mintGridSortOption = GridSortOption.PurchaseOrder
            End If
            ' Same save-then-switch order as InvoiceView, restoring PoGridSorts.
            SortedColumnsRestore(PoGridSorts, dr)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Protected Overrides Sub RequisitionView()

        If Me.DesignMode = True Then Exit Sub

        Try
            Dim dr As UltraGridRow = grdInquiry.ActiveRow
            '   Set Gridsort
            If Not mintGridSortOption = GridSortOption.Requisition Then
                SortedColumnsSave()
                mintGridSortOption = GridSortOption.Requisition
            End If
            ' Same save-then-switch order as InvoiceView, restoring ReqGridSorts.
            SortedColumnsRestore(ReqGridSorts, dr)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub


    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.sasControls.DataEventArgs)

        ' For the form title "AP Inquiry", vendor name "North Supply" and number "1042", the print
        ' heading becomes "AP Inquiry: North Supply (1042)".
        lblVendorAddress.Text = e.SelectedDataRow(SU.Fields.Address.ToString).ToString & ControlChars.NewLine & e.SelectedDataRow(SU.Fields.Zip.ToString).ToString
        grdInquiry.OverridePrintHeading = String.Format("{0}: {1} ({2})", Me.Text, StringValue(e.EditDataSet, SU.Fields.VendorName.ToString), StringValue(e.EditDataSet, SU.Fields.VendorNumber.ToString))
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try

            If Me.DesignMode = True Then Exit Sub

            ' Only the existence of a preferences row is used here; its contents are ignored.
            Dim drThis As DataRow = BusLayer.GetDataRow(frmSuSetScreenPreferences.ProcedureSelect.ToString, ScreenPreferencesParameters(False)) 'GridLayout not flagged
            bolGridPreferencesSet = Not drThis Is Nothing
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            '   Set default grid sorts
            SortedColumnsInvoiceDefault()
            SortedColumnsPurchaseOrderDefault()
            SortedColumnsRequisitionsDefault()

            ' Only a positive key set through VendorKey starts a lookup; zero or a negative key
            ' skips it.
            If mintVendorKey > 0 Then
                dcMainDataControl.DataFind(mintVendorKey)
            End If

            'Set arrays to combo box
            Dim tblViewOption As New DataTable
            SetReferenceTables(tblViewOption)

            With txtViewOption
                ' The combo keys on its own data field, holds the Code value, shows the ViewOption
                ' text and hides the Code column.
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "ViewOption"
                .SearchDataView = tblViewOption.DefaultView
                .ColumnHide("Code", True)
            End With

            '  Call the combo for the first top view. Value hard coded first time for FinDataControl
            txtViewOption.NewData(DBNull.Value, "I", ValidationCodes.DoNotValidate)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        Finally
            ' Restores the loaded flag and idle state even when an earlier step throws, and also
            ' after the early DesignMode exit.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub SortedColumnsSave()
        '   Save all the sort location
        Select Case mintGridSortOption
            Case GridSortOption.Invoice
                SortedColumnsSave(InvGridSorts)
            Case GridSortOption.PurchaseOrder
                SortedColumnsSave(PoGridSorts)
            Case GridSortOption.Requisition
                SortedColumnsSave(ReqGridSorts)
        End Select
    End Sub
   
    Private Sub SortedColumnsInvoiceDefault()
        ' Invoice default sorts by invoice number and then invoice date, both ascending; the third
        ' constructor flag is True only for the first column.
        InvGridSorts = New GridSorts() {New GridSorts(SU.Fields.InvoiceNumber.ToString, SortIndicator.Ascending, True), New GridSorts(SU.Fields.InvoiceDate.ToString, SortIndicator.Ascending, False)}
    End Sub

    Private Sub SortedColumnsPurchaseOrderDefault()
        ' Purchase-order default sorts by PO number and vendor number ascending, then "Status"
        ' descending, then received date ascending.
        PoGridSorts = New GridSorts() {New GridSorts(SU.Fields.PurchaseOrderNumber.ToString, SortIndicator.Ascending, True), New GridSorts(SU.Fields.VendorNumber.ToString, SortIndicator.Ascending, True), New GridSorts("Status", SortIndicator.Descending, False), New GridSorts(SU.Fields.ReceivingDockReceivedDate.ToString, SortIndicator.Ascending, False)}
    End Sub

    Private Sub SortedColumnsRequisitionsDefault()
        ' Requisition default puts the highest requisition numbers first, then sorts by buyer name
        ' and date ascending.
        ReqGridSorts = New GridSorts() {New GridSorts(SU.Fields.RequisitionNo.ToString, SortIndicator.Descending, True), New GridSorts(SU.Fields.BuyerName.ToString, SortIndicator.Ascending, True), New GridSorts(SU.Fields.RequisitionDate.ToString, SortIndicator.Ascending, True)}
    End Sub

    ''' <summary>
    ''' ByRef because the method replaces the caller's table with a new one; any table passed in is
    ''' discarded.
    ''' </summary>
    Protected Sub SetReferenceTables(ByRef dtViewOption As DataTable)

        Try

            'Setup Combo Box lists arrays
            dtViewOption = New DataTable("ViewOptions")
            dtViewOption.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtViewOption.Columns.Add(New DataColumn("ViewOption", GetType(System.String)))
            ' These codes must match the Select Case in ViewOptionChanged and the "I" used as the
            ' combo's starting value.
            dtViewOption.Rows.Add(New Object() {"I", "Invoice View"})
            dtViewOption.Rows.Add(New Object() {"P", "Purchase Order View"})
            dtViewOption.Rows.Add(New Object() {"R", "Requisition View"})
            ' Marks the three added rows as unchanged.
            dtViewOption.AcceptChanges()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
