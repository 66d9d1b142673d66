' Displays requisition inquiry data in a grid and logs user activity on load and close when the AP
' activity-history system setting is on. A caller can set a requisition key before loading, and
' once the base class has loaded the data view the form installs a default sort and finds that
' requisition. The ReqGridSorts array is shared state: the default sort fills it,
' SortedColumnsSave stores into it and ViewOptionChanged restores from it. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text

Imports NortaNix
Imports EVDEREL.EVDERELMisc
Imports System.Reflection

<CLSCompliant(False)> Partial Public Class frmApRequisitionInquiry

#Region "Variables, Controls and Objects Declarations"

  ''' <summary>
  ''' Stays Nothing until FormLoadedDataView runs, so save or restore before loading receives no
  ''' sort array.
  ''' </summary>
  Private ReqGridSorts() As GridSorts
  ''' <summary>
  ''' Zero means no requisition to find, and negative keys are skipped as well.
  ''' </summary>
  Private mintRequisitionKey As Integer = 0

#End Region

  Private Sub frmApRequisitionInquiry_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    ' The setting is read fresh on each close, so changing it takes effect without reopening the
    ' form.
    If EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.ActivityHistory.ToString, SU.LookUpValues.Modules.AP)) Then
      CType(BusLayer, Business.AccountsPayable).suUserActivitySave(SystemSettings.CurrentUserKey, DateTime.Now, Nothing, Nothing, Nothing, Nothing, False, Nothing)
    End If
  End Sub

  Private Sub frmApRequisitionInquiry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Mirrors the closing handler, so each session can record both an opening and a closing
    ' activity entry.
    If EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.ActivityHistory.ToString, SU.LookUpValues.Modules.AP)) Then
      CType(BusLayer, Business.AccountsPayable).suUserActivitySave(SystemSettings.CurrentUserKey, DateTime.Now, Nothing, Nothing, Nothing, Nothing, False, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Must be set before the form loads data, since FormLoadedDataView reads it only once, after the
  ''' base load.
  ''' </summary>
  Friend WriteOnly Property RequisitionKey() As Integer
    Set(ByVal Value As Integer)
      mintRequisitionKey = Value
    End Set
  End Property

  ''' <summary>
  ''' Builds a three-line label from the selected row's vendor name, address and city, joined with
  ''' CrLf.
  ''' </summary>
  Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
    'set the vendor address label
    lblVendorAddress.Text = e.SelectedDataRow(SU.Fields.VendorName.ToString).ToString & ControlChars.CrLf _
    & e.SelectedDataRow(SU.Fields.VendorAddress.ToString).ToString & ControlChars.CrLf _
    & e.SelectedDataRow(SU.Fields.VendorCity.ToString).ToString

    'set grid print heading
    grdInquiry.OverridePrintHeading = Me.Text & ": " & txtRequisitionKey.TextBoxText
    MyBase.EditAdditional(e)
  End Sub

  Friend Overrides Sub FindReqDetailKey(ByVal ReqNumberToFind As String)
    'private sub to find the first detail level line in the grid for the search criteria

    Try

      'if the search string is empty, don't do anything
      If ReqNumberToFind = "" Then Exit Sub

      'filter to find the detail line
      Dim dv As New DataView
      dv.Table = grdInquiry.DataView.Table
      ' Keeps only rows whose RowType and PartNumberKey are both zero, and the first match in the
      ' view's order gets its cell activated.
      dv.RowFilter = SU.Fields.RowType.ToString & "=0 And " _
          & SU.Fields.PartNumberKey.ToString & "=0"

      'if we found any, then activate the requisition number cell
      If dv.Count > 0 Then
        grdInquiry.ActivateCell(dv(0), SU.Fields.RequisitionNumber.ToString)
      End If

    Catch ex As Exception
      ' Errors are logged rather than rethrown, so a failed search leaves the active cell
      ' unchanged.
      LogError(ex, MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    If Me.DesignMode Then Exit Sub

    Dim drTemp As DataRow

    'get the screen preferences
    drTemp = BusLayer.GetDataRow(My.Forms.frmSuSetScreenPreferences.ProcedureSelect.ToString, ScreenPreferencesParameters(False))
    ' True only when a screen-preferences row exists, and it is set before the base load runs.
    bolGridPreferencesSet = Not (drTemp Is Nothing)

    MyBase.FormLoadedDataView(FormDataIsLoaded)

    'set the default sort
    SortedColumnsRequisitionsDefault()

    'find this requisition
    If mintRequisitionKey > 0 Then
      ' Runs after the default sort is in place, so the row is located in the sorted view.
      dcMainDataControl.DataFind(mintRequisitionKey)
    End If
  End Sub

  Protected Overrides Sub ViewOptionChanged()
    If Me.DesignMode Then Exit Sub

    Try
      'set the sort array
      Dim u As Infragistics.Win.UltraWinGrid.UltraGridRow = grdInquiry.ActiveRow
      ' Sets the sort option before restoring, so the base restore sees this value with the saved
      ' array and the current active row.
      mintGridSortOption = GridSortOption.PurchaseOrder
      MyBase.SortedColumnsRestore(ReqGridSorts, u)
    Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Protected Overrides Sub SortedColumnsSave()
    'save the sorts
    MyBase.SortedColumnsSave(ReqGridSorts)
  End Sub

  Private Sub SortedColumnsRequisitionsDefault()

    ' The default sorts by requisition number descending, then buyer name and requisition date
    ' ascending, and replaces any sorts saved earlier.
    Try

      'set the sort array
      ReqGridSorts = New GridSorts() _
        {New GridSorts(SU.Fields.RequisitionNo.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending, True), _
        New GridSorts(SU.Fields.BuyerName.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, True), _
        New GridSorts(SU.Fields.RequisitionDate.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, True)}
    Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod.Name, "")
    End Try

  End Sub

End Class
