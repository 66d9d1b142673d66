Option Compare Text
Option Explicit On 

Imports JalnoRen
Public Class frmApPoInquiry
    Inherits frmApInquiryBaseForm
    ''' <summary>
    ''' Stays Nothing until FormLoadedDataView builds the default sorts, so save or restore before
    ''' then gets Nothing.
    ''' </summary>
    Private PoGridSorts() As GridSorts

#Region " Form Members"

    ''PO Detail
    Private mintPurchaseOrderKey As Integer = 0
#End Region

#Region " Constructor "
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region


    Private Sub frmApPoInquiry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtRequisitionKey.IgnoreEdit = True
        txtInvoiceKey.IgnoreEdit = True
    End Sub

#Region " Form Properties "
    ''If the PurchaseOrderKey is set then this is a drill from a PO Detail screen.
    Friend WriteOnly Property PurchaseOrderKey() As Integer
        Set(ByVal Value As Integer)
            ' Only stored here; FormLoadedDataView reads it, so it must be set before the form
            ' loads its data.
            mintPurchaseOrderKey = Value

        End Set
    End Property
#End Region

#Region " Form Methods "

    'This is needed for currency fields.
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        lblVendorAddress.Text = e.SelectedDataRow(NortaNix.SU.Fields.VendorBillAddress.ToString).ToString + ControlChars.CrLf + e.SelectedDataRow(NortaNix.SU.Fields.VendorName.ToString).ToString + ControlChars.CrLf + e.SelectedDataRow(NortaNix.SU.Fields.VendorAddress.ToString).ToString

        ' Reads the first row of the PO info table, so an order with no info row throws here.
        txtPoBalance.NewData(dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.PurchaseOrder.ToString + NortaNix.SU.AdditionalSelectInfo.PoPurchaseOrderInfo.ToString).Rows(0)(NortaNix.SU.Fields.PoBalance.ToString), SasControls.ValidationCodes.Min0NotRequired)

        ''This is used in the print section
        grdInquiry.OverridePrintHeading = Me.Text + ": " + txtPurchaseOrderKey.TextBoxText

        MyBase.EditAdditional(e)
    End Sub

    Friend Overrides Sub FindPoDetailKey(ByVal PoNumberToFind As String)
        Try
            Dim View As DataView

            ' An empty number leaves the active row unchanged.
            If PoNumberToFind = "" Then
                Exit Sub
            End If

            ' A separate view keeps the grid's own filter and sort untouched.
            View = New DataView
            View.Table = grdInquiry.DataView.Table

            View.RowFilter = NortaNix.SU.Fields.ApInvoiceKey.ToString + " =0"

            ' The first row with ApInvoiceKey 0 becomes active; if there is none, nothing changes.
            If View.Count > 0 Then
                grdInquiry.ActivateCell(View(0), NortaNix.SU.Fields.PurchaseOrderKey.ToString)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If DesignMode Then Exit Sub

        ' The flag is set before the base load runs, from whether a saved preferences row exists.
        Dim Row As DataRow = BusLayer.GetDataRow(frmSuSetScreenPreferences.ProcedureSelect.ToString, ScreenPreferencesParameters(False))
        bolGridPreferencesSet = (Row IsNot Nothing)

        MyBase.FormLoadedDataView(FormDataIsLoaded)

        ''Setup the grid sort 
        SortedColumnsPurchaseOrderDefault()

        'If a Purchase Order Key was passed then find the purchase order.
        If mintPurchaseOrderKey > 0 Then
            ' Zero, the default, means the form was opened directly, so no find is done.
            dcMainDataControl.DataFind(mintPurchaseOrderKey)
        End If


    End Sub

    Protected Overrides Sub ViewOptionChanged()
        If DesignMode Then Exit Sub

        Try
            ' Captured before the restore so that row can be passed back in after re-sorting.
            Dim ActiveRow As Infragistics.Win.UltraWinGrid.UltraGridRow = grdInquiry.ActiveRow
            mintGridSortOption = GridSortOption.PurchaseOrder
            SortedColumnsRestore(PoGridSorts, ActiveRow)


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region

#Region " Sorting "

    ''We are only setting the default for the first time the screen is load.  When the view option is
    ''changed it will do a refresh.  The refresh will set all this as the default so it is important
    ''that the retained sort options set in SaveUserChanges be called before being cleared out.
    Protected Overrides Sub SortedColumnsSave()
        SortedColumnsSave(PoGridSorts)


    End Sub

    Private Sub SortedColumnsPurchaseOrderDefault()
        Try

            ' Default order is PO number, then vendor number, then Status descending, then
            ' received date.
            PoGridSorts = New GridSorts() {New GridSorts(NortaNix.SU.Fields.PurchaseOrderNumber.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, True), New GridSorts(NortaNix.SU.Fields.VendorNumber.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, True), New GridSorts("Status", Infragistics.Win.UltraWinGrid.SortIndicator.Descending, False), New GridSorts(NortaNix.SU.Fields.ReceivingDockReceivedDate.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, False)}


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try
    End Sub


#End Region


End Class
