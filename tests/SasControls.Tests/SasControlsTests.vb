Imports NortaNix
Imports System.Reflection

''' <summary>
''' The entry controls' validation, the data control's change tracking, the search view cache of
''' an entry, a grid column's lookup list and the splitter's saved position, through the real
''' controls on a shown form.
''' </summary>
Public Class SasControlsTests

    Private Shared Function ShowOnForm(ByVal ParamArray Controls() As Control) As Form
        Dim frm As New Form
        frm.Controls.AddRange(Controls)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    <Fact>
    Public Sub EntryValidationFlagsEmptyRequiredAndWrongTypedValues()
        Dim txtRequired As New SuEntry With {.Required = True}
        Dim txtDate As New SuEntry With {.EditType = EditTypes.DateType}
        Using frm As Form = ShowOnForm(txtRequired, txtDate)
            ' An empty required field fails with its own message.
            txtRequired.ValidCode = ValidationCodes.Changed
            Assert.False(txtRequired.ValidateControl())
            Assert.Equal(ValidationCodes.InvalidFormat, txtRequired.ValidCode)
            Assert.Equal("This is a required field.", txtRequired.ValidationMessageError)

            ' Text that is not a date fails a date entry.
            txtDate.TextBoxText = "not a date"
            Assert.Equal(ValidationCodes.Changed, txtDate.ValidCode)
            Assert.False(txtDate.ValidateControl())
            Assert.Equal(ValidationCodes.InvalidFormat, txtDate.ValidCode)

            ' A date passes and is shown in the date format.
            txtDate.TextBoxText = "3/4/2024"
            txtDate.ValidCode = ValidationCodes.Changed
            Assert.True(txtDate.ValidateControl())
            Assert.Equal("03/04/2024", txtDate.TextBoxText)
        End Using
    End Sub

    <Fact>
    Public Sub DataControlReportsChangeAfterBoundControlEdit()
        Dim ds As New DataSet
        ds.Tables.Add("Vendor").Columns.Add(SU.Fields.VendorName.ToString)
        ds.Tables(0).Rows.Add("Acme")
        Dim dc As New SuDataControl
        Dim txtName As New SuEntry With {.DataFieldName = SU.Fields.VendorName, .SuDataControl = dc}
        Using frm As Form = ShowOnForm(txtName)
            dc.DataEdit(ds)
            Assert.Equal("Acme", txtName.TextBoxText)
            Assert.False(dc.DataIsChanged)

            txtName.TextBoxText = "Acme Supply"
            Assert.True(dc.DataIsChanged)
        End Using
    End Sub

    <Fact>
    Public Sub SelectedListReadsTheRowsUnderTheGroupsOfAGroupedGrid()
        Dim dt As New DataTable("Employee")
        dt.Columns.Add(SU.Fields.EmployeeKey.ToString, GetType(Integer))
        dt.Columns.Add(SU.Fields.Department.ToString, GetType(String))
        dt.Columns.Add(SU.Fields.Selected.ToString, GetType(Boolean))
        dt.Rows.Add(1, "Roads", True)
        dt.Rows.Add(2, "Parks", False)
        dt.Rows.Add(3, "Roads", True)
        Dim grd As New SuGrid
        Using frm As Form = ShowOnForm(grd)
            grd.DataView = dt.DefaultView
            ' The form turns grouping on, and the user drags Department into the group-by box.
            grd.GroupByInitialize("", False, False)
            grd.DisplayLayout.Bands(0).SortedColumns.Add(SU.Fields.Department.ToString, False, True)
            Assert.Equal("1,3", grd.SelectedList(SU.Fields.Selected.ToString, True, False, SU.Fields.EmployeeKey.ToString))
        End Using
    End Sub

    ' A fiscal month typed with a two-digit year of this century keeps it.
    <Fact>
    Public Sub FiscalEntryKeepsATwoDigitYearInThisCentury()
        Dim txtFiscal As New SuEntry With {.EditType = EditTypes.FiscalType}
        Using frm As Form = ShowOnForm(txtFiscal)
            txtFiscal.TextBoxText = "1224"
            txtFiscal.ValidCode = ValidationCodes.Changed
            txtFiscal.ValidateControl()
            Assert.Equal("12/2024", txtFiscal.TextBoxText)
        End Using
    End Sub

    ' The spread's text replace, which fills the financial statements' headings, ends and reaches
    ' every match, also past a cell whose text matches only in case and so stays as it is.
    <Fact>
    Public Sub SpreadReplaceEndsAndReachesEveryMatch()
        Dim spr As New SuSpread
        Dim sheet As New FarPoint.Win.Spread.SheetView With {.RowCount = 2, .ColumnCount = 2}
        spr.Sheets.Clear()
        spr.Sheets.Add(sheet)
        sheet.Cells(0, 0).Text = "{Prev} Actual"
        sheet.Cells(0, 1).Text = "Total"
        sheet.Cells(1, 0).Text = "{PREV} Budget"
        Dim replace As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() spr.CellReplace(0, "{PREV}", "2023", False))
        Assert.True(replace.Wait(10000))
        Assert.Equal("2023 Budget", sheet.Cells(1, 0).Text)
    End Sub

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

    ' "(Custom)..." from a column's header filter menu opens the custom filter dialog with the
    ' controls' icon; after the user cancels it, a value then picked from the menu is still reported.
    <Fact>
    Public Sub CustomHeaderFilterDialogOpensAndCancels()
        Dim dt As New DataTable("Vendor")
        dt.Columns.Add(SU.Fields.VendorName.ToString)
        dt.Rows.Add("Acme")
        Dim grd As New SuGrid With {.AllowFiltering = True, .DataView = dt.DefaultView}
        Dim reported As Integer = 0
        AddHandler grd.RowFilterActuallyChanged, Sub() reported += 1
        Using frm As Form = ShowOnForm(grd), answer As New Timer With {.Interval = 100}
            Dim view As DataGridView = grd.Controls.OfType(Of DataGridView).Single
            Dim header As Drawing.Rectangle = view.GetCellDisplayRectangle(0, -1, False)
            ' The user right-clicks the column header and picks an item of the filter menu that opens.
            Dim pick = Sub(Text As String)
                           For Each msg As Integer In {&H204, &H205}
                               GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(view, {Message.Create(view.Handle, msg, New IntPtr(If(msg = &H204, 2, 0)), New IntPtr(((header.Y + 5) << 16) Or (header.X + 5)))})
                           Next
                           Dim menus = CType(GetType(ToolStripManager).GetField("toolstrips", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), List(Of WeakReference))
                           menus.Select(Function(w) TryCast(w.Target, ContextMenuStrip)).Last(Function(m) m IsNot Nothing AndAlso m.Visible).Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = Text).PerformClick()
                       End Sub
            AddHandler answer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList.ForEach(Sub(f) f.DialogResult = DialogResult.Cancel)
            answer.Start()
            pick("(Custom)...")
            Assert.Equal(1, reported)
            pick("Acme")
            Assert.Equal(2, reported)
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
