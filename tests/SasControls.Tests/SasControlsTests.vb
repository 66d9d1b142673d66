Imports NortaNix

''' <summary>
''' The entry controls' validation and the data control's change tracking, through the real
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

End Class
