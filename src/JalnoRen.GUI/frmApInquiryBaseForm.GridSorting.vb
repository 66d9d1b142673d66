' Keeps the inquiry grid's band 0 sort and group-by layout across changes, finds rows by purchase
' order or requisition number, and switches the purchase order edit controls and panels.
' SortedColumnsSave copies band 0's sorted columns, in order, into a GridSorts array, and
' SortedColumnsRestore replays that array onto the band and reactivates a row. The two Find
' methods filter a separate DataView over the grid's table, so the grid's own view is left alone,
' and then activate the first match. Under Option Compare Text, string comparisons in this file
' ignore case.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports SU = NortaNix.SU
Imports EVDEREL
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win

Partial Public Class frmApInquiryBaseForm
    Inherits frmApMaint

#Region " expenunds "
    ''' <summary>
    ''' The inquiry modes that a sort can apply to, with _none meaning no mode.
    ''' </summary>
    Protected Enum GridSortOption
        _none
        Invoice
        PurchaseOrder
        Requisition
    End Enum

    ''' <summary>
    ''' Holds one sorted column from band 0: its key, its sort direction and whether it is a
    ''' group-by column.
    ''' </summary>
    Protected Structure GridSorts

        Dim ColumnKey As String
        Dim IsGroupByColumn As Boolean
        Dim SortIndicator As SortIndicator

        Public Sub New(ByVal ColumnKey As String, _
            ByVal SortIndicator As SortIndicator, ByVal IsGroupByColumn As Boolean)

            Me.ColumnKey = ColumnKey
            Me.IsGroupByColumn = IsGroupByColumn
            Me.SortIndicator = SortIndicator

        End Sub

    End Structure

#End Region

#Region " Methods "
    ''' <summary>
    ''' When DoEdit is True, the adjustment field can be edited only while the cancelled box is
    ''' unchecked. When DoEdit is False, both fields are locked and the Save and Cancel toolbar
    ''' tools are hidden.
    ''' </summary>
    Private Sub SetEditablePoFields(ByVal DoEdit As Boolean)
        Try
            Me.chkCancelled.Editable = DoEdit
            barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = DoEdit
            barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = DoEdit

            If DoEdit Then
                txtAdjustment.Editable = Not CType(chkCancelled, UltraCheckEditor).Checked
            Else
                txtAdjustment.Editable = DoEdit
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name(), "")

        End Try
    End Sub

    ''' <summary>
    ''' Jumps the grid to the first detail row whose purchase order number matches, skipping rows
    ''' whose DetailSubtype1Lk is not 0 or whose DetailDeletedBt flag is set.
    ''' </summary>
    Friend Overridable Sub FindPoDetailKey(ByVal PoNumberToFind As String)
        Try
            Dim dv As DataView

            ' An empty number leaves the active cell unchanged.
            If PoNumberToFind = "" Then Exit Sub

            dv = New DataView
            dv.Table = grdInquiry.DataView.Table
            ' The value is wrapped by SelectString before it goes into the filter, and it is
            ' joined with two fixed conditions that must equal 0.
            dv.RowFilter = SU.Fields.PoNumberTx.ToString & " = " & _
                SelectString(PoNumberToFind, "Text") & " and " & _
                SU.Fields.DetailSubtype1Lk.ToString & " =0 and " & _
                SU.Fields.DetailDeletedBt.ToString & " =0"

            If dv.Count > 0 Then grdInquiry.ActivateCell(dv.Item(0), SU.Fields.PoNumberTx.ToString)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name(), "")

        End Try

    End Sub

    Friend Overridable Sub FindReqDetailKey(ByVal ReqNumberToFind As String)
        Try

            If ReqNumberToFind = "" Then Exit Sub

            ' A new view over the same table lets the filter run without disturbing the rows the
            ' grid shows.
            Dim dv As New DataView
            dv.Table = grdInquiry.DataView.Table
            dv.RowFilter = SU.Fields.RequisitionNumberTx.ToString & " = " & SelectString(ReqNumberToFind, "Text")

            If dv.Count > 0 Then grdInquiry.ActivateCell(dv.Item(0), SU.Fields.RequisitionNumberTx.ToString)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name(), "")

        End Try

    End Sub

    Private Sub HidePanels()
        panInvoice.Visible = False
        panRequisition.Visible = False
        panPurchaseOrder.Visible = False
    End Sub

    ''' <summary>
    ''' Does nothing here. Subclasses can override it to save their own sort state.
    ''' </summary>
    Protected Overridable Sub SortedColumnsSave()

    End Sub

    ''' <summary>
    ''' Keeps band 0 sorting in the array, in order, for SortedColumnsRestore.
    ''' </summary>
    Protected Sub SortedColumnsSave(ByRef SortedColumnArray() As GridSorts)
        Try
            Dim band As UltraGridBand = grdInquiry.DisplayLayout.Bands(0)
            ' With no sorted columns this makes an empty array, so a later restore clears the sort
            ' and adds nothing back.
            ReDim SortedColumnArray(band.SortedColumns.Count - 1)
            For i As Integer = 0 To band.SortedColumns.Count - 1
                SortedColumnArray(i) = New GridSorts(band.SortedColumns(i).Key, band.SortedColumns(i).SortIndicator, band.SortedColumns(i).IsGroupByColumn)
            Next

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name(), "")

        End Try
    End Sub

    Protected Sub SortedColumnsRestore(ByRef SortedColumnArray() As GridSorts, _
        ByVal ActiveRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Try
            Dim band As UltraGridBand
            Dim i As Integer

            band = grdInquiry.DisplayLayout.Bands(0)

            ' Clearing first stops earlier sorts from staying ahead of the saved ones.
            band.SortedColumns.Clear()
            For i = 0 To SortedColumnArray.GetUpperBound(0)
                If Not SortedColumnArray(i).ColumnKey Is Nothing Then
                    ' Columns are added in saved order to keep sort precedence. Entries with no
                    ' key are skipped.
                    band.SortedColumns.Add(SortedColumnArray(i).ColumnKey, False, SortedColumnArray(i).IsGroupByColumn)
                    ' The saved indicator is applied after the add, so a descending sort comes
                    ' back as descending.
                    band.SortedColumns(SortedColumnArray(i).ColumnKey).SortIndicator = SortedColumnArray(i).SortIndicator
                End If
            Next
            band = Nothing
            ' Group-by rows are not reactivated, only data rows are.
            If Not ActiveRow Is Nothing Then If Not ActiveRow.IsGroupByRow Then ActiveRow.Activate()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name(), "")

        End Try
    End Sub

#End Region

End Class
