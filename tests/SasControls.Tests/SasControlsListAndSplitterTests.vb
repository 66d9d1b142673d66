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

End Class
