Imports NortaNix

''' <summary>
''' The search view cache of an entry, a grid column's lookup list and the splitter's saved
''' position, through the real controls on a shown form.
''' </summary>
Public Class SasControlsListAndSplitterTests

    Private Shared Function ShowOnForm(ByVal ParamArray Controls() As Control) As Form
        Dim frm As New Form
        frm.Controls.AddRange(Controls)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ' Reading the search view without a refresh gives the view the form gave the entry.
    <Fact>
    Public Sub SearchViewWithoutRefreshIsTheCachedView()
        Dim dt As New DataTable
        dt.Columns.Add(SU.Fields.VendorName.ToString)
        dt.Rows.Add("Acme")
        Dim txtVendor As New SuEntry
        Using frm As Form = ShowOnForm(txtVendor)
            txtVendor.SearchDataView = dt.DefaultView
            Assert.Same(dt.DefaultView, txtVendor.SearchDataView(False, False))
        End Using
    End Sub

    ' A lookup list asked for with a blank line starts with an empty entry that clears the cell.
    <Fact>
    Public Sub ValueListWithBlankLineOffersAnEmptyEntry()
        Dim dt As New DataTable("ReportSelections")
        dt.Columns.Add(SU.Fields.ReportSelectionNumber.ToString, GetType(Integer))
        dt.Rows.Add(7)
        Dim reports As New DataTable("Reports")
        reports.Columns.Add(SU.Fields.ReportSelectionNumber.ToString, GetType(Integer))
        reports.Columns.Add(SU.Fields.ReportDescription.ToString, GetType(String))
        reports.Rows.Add(7, "Vendor list")
        Dim grd As New SuGrid
        Using frm As Form = ShowOnForm(grd)
            grd.DataView = dt.DefaultView
            grd.ValueListAdd(SU.Fields.ReportSelectionNumber.ToString, 0, "Report Selection", SU.Fields.ReportSelectionNumber.ToString, reports.DefaultView, SU.Fields.ReportSelectionNumber.ToString, SU.Fields.ReportDescription.ToString, True)
            Dim items = CType(grd.DisplayLayout.Bands(0).Columns(SU.Fields.ReportSelectionNumber.ToString).ValueList, Infragistics.Win.ValueList).ValueListItems
            Assert.Equal(2, items.Count)
            Assert.IsType(Of DBNull)(items(0).DataValue)
            Assert.Equal("Vendor list", items(1).DisplayText)
        End Using
    End Sub

    ' A second saved position, before the user drags the bar, moves the bar there.
    <Fact>
    Public Sub SecondSavedSplitterPositionIsKept()
        Dim spl As New suSplitter With {.Width = 400, .Height = 300}
        Using frm As Form = ShowOnForm(spl)
            spl.SetSavedSplitterPosition(100)
            spl.SetSavedSplitterPosition(200)
            Application.DoEvents()
            Assert.Equal(200, spl.GetSplitterDistance())
        End Using
    End Sub

End Class
