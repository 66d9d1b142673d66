// Stand-in for the vendor's grid library (Infragistics UltraWinGrid.ExcelExport and .DocumentExport,
// Infragistics.Documents.Excel), written for this project. The exporters write a grid's visible
// columns and filtered-in rows: to a workbook through NPOI (.xls as HSSF, .xlsx as XSSF, chosen by
// the file's extension) and to a plain PDF document of text lines.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Text;
using Infragistics.Win.UltraWinGrid;
using NPOI.SS.UserModel;

namespace Infragistics.Documents.Excel
{
    public enum WorkbookFormat { Excel97To2003 = 0, Excel2007 = 1 }

    public class Workbook
    {
        internal readonly IWorkbook Book;
        public Workbook() : this(WorkbookFormat.Excel97To2003) { }
        public Workbook(WorkbookFormat format)
        {
            CurrentFormat = format;
            Book = format == WorkbookFormat.Excel2007 ? (IWorkbook)new NPOI.XSSF.UserModel.XSSFWorkbook() : new NPOI.HSSF.UserModel.HSSFWorkbook();
            Worksheets = new WorksheetCollection(this);
        }
        public WorkbookFormat CurrentFormat { get; }
        public WorksheetCollection Worksheets { get; }

        public void Save(string fileName)
        {
            using (var fs = new FileStream(fileName, FileMode.Create, FileAccess.Write)) Book.Write(fs);
        }
        public void Save(Stream stream) => Book.Write(stream);

        internal static WorkbookFormat FormatFor(string fileName) =>
            string.Equals(Path.GetExtension(fileName), ".xlsx", StringComparison.OrdinalIgnoreCase) ? WorkbookFormat.Excel2007 : WorkbookFormat.Excel97To2003;
    }

    public class WorksheetCollection : IEnumerable<Worksheet>
    {
        private readonly Workbook owner;
        private readonly List<Worksheet> list = new List<Worksheet>();
        internal WorksheetCollection(Workbook owner) { this.owner = owner; }
        public Worksheet Add(string name) { var w = new Worksheet(owner.Book.CreateSheet(name)); list.Add(w); return w; }
        public Worksheet this[int index] => list[index];
        public Worksheet this[string name] => list.Find(w => string.Equals(w.Name, name, StringComparison.OrdinalIgnoreCase));
        public int Count => list.Count;
        public IEnumerator<Worksheet> GetEnumerator() => list.GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    public class Worksheet
    {
        internal readonly ISheet Sheet;
        internal Worksheet(ISheet sheet) { Sheet = sheet; }
        public string Name => Sheet.SheetName;

        // Writes a value with the cell type that fits it: number, date, true/false or text.
        public void SetCellValue(int rowIndex, int columnIndex, object value)
        {
            var row = Sheet.GetRow(rowIndex) ?? Sheet.CreateRow(rowIndex);
            var cell = row.GetCell(columnIndex) ?? row.CreateCell(columnIndex);
            switch (value)
            {
                case null: case DBNull _: cell.SetCellType(CellType.Blank); break;
                case bool b: cell.SetCellValue(b); break;
                case DateTime d:
                    cell.SetCellValue(d);
                    var style = Sheet.Workbook.CreateCellStyle();
                    style.DataFormat = Sheet.Workbook.CreateDataFormat().GetFormat(d.TimeOfDay == TimeSpan.Zero ? "m/d/yyyy" : "m/d/yyyy h:mm");
                    cell.CellStyle = style;
                    break;
                case byte _: case short _: case int _: case long _: case float _: case double _: case decimal _:
                    cell.SetCellValue(Convert.ToDouble(value, CultureInfo.InvariantCulture)); break;
                default: cell.SetCellValue(Convert.ToString(value, CultureInfo.CurrentCulture)); break;
            }
        }

        public object GetCellValue(int rowIndex, int columnIndex)
        {
            var cell = Sheet.GetRow(rowIndex)?.GetCell(columnIndex);
            if (cell == null) return null;
            switch (cell.CellType)
            {
                case CellType.Numeric: return DateUtil.IsCellDateFormatted(cell) ? (object)cell.DateCellValue : cell.NumericCellValue;
                case CellType.Boolean: return cell.BooleanCellValue;
                case CellType.String: return cell.StringCellValue;
                default: return null;
            }
        }

        public void SetColumnWidth(int columnIndex, int pixels) => Sheet.SetColumnWidth(columnIndex, Math.Min(255 * 256, Math.Max(1, pixels) * 256 / 7));
    }
}

namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
    using Infragistics.Documents.Excel;

    public class UltraGridExcelExporter : Component
    {
        public UltraGridExcelExporter() { }
        public UltraGridExcelExporter(IContainer container) { container?.Add(this); }

        public Workbook Export(UltraGridBase grid, string fileName)
        {
            var book = new Workbook(Workbook.FormatFor(fileName));
            Export(grid, book);
            book.Save(fileName);
            return book;
        }

        public Workbook Export(UltraGridBase grid, Workbook workbook)
        {
            string name = string.IsNullOrEmpty(grid.Text) ? "Sheet1" : grid.Text;
            foreach (char c in new[] { ':', '\\', '/', '?', '*', '[', ']' }) name = name.Replace(c, ' ');
            if (name.Length > 31) name = name.Substring(0, 31);
            var sheet = workbook.Worksheets.Add(name);
            int r = 0;
            foreach (var line in GridLines.Rows(grid, true))
            {
                for (int c = 0; c < line.Count; c++) sheet.SetCellValue(r, c, line[c]);
                r++;
            }
            var cols = GridLines.Columns(grid);
            for (int c = 0; c < cols.Count; c++) sheet.SetColumnWidth(c, cols[c].Width);
            return workbook;
        }
    }

    // The lines an exporter writes: the column captions (when the band shows its headers), then the
    // typed values of each filtered-in row, with child rows after their parent.
    internal static class GridLines
    {
        internal static List<UltraGridColumn> Columns(UltraGridBase grid)
        {
            var band = grid.DisplayLayout.Bands.Count > 0 ? grid.DisplayLayout.Bands[0] : null;
            return band == null ? new List<UltraGridColumn>() : band.VisibleColumns().FindAll(c => c.Style != ColumnStyle.Button);
        }

        internal static IEnumerable<List<object>> Rows(UltraGridBase grid, bool typed)
        {
            var band = grid.DisplayLayout.Bands.Count > 0 ? grid.DisplayLayout.Bands[0] : null;
            if (band == null) yield break;
            var cols = Columns(grid);
            if (band.ColHeadersVisible)
            {
                var h = new List<object>();
                foreach (var c in cols) h.Add(c.Header.Caption);
                yield return h;
            }
            foreach (var line in RowLines(grid.Rows.GetFilteredInNonGroupByRows(), typed)) yield return line;
        }

        private static IEnumerable<List<object>> RowLines(IEnumerable<UltraGridRow> rows, bool typed)
        {
            foreach (var row in rows)
            {
                if (row.IsFilteredOut || row.Hidden) continue;
                var cols = row.Band.VisibleColumns().FindAll(c => c.Style != ColumnStyle.Button);
                var line = new List<object>();
                foreach (var c in cols)
                {
                    var cell = row.Cells[c];
                    object v = cell.Value;
                    line.Add(!typed || cell.ValueListResolved != null || v is string || v == null || v is DBNull ? (object)cell.Text : v);
                }
                yield return line;
                if (row.Band.Layout != null && row.Band.Layout.Bands.Count > 1)
                    foreach (UltraGridChildBand cb in row.ChildBands)
                        foreach (var l in RowLines(cb.Rows.GetFilteredInNonGroupByRows(), typed)) yield return l;
            }
        }
    }
}

namespace Infragistics.Win.UltraWinGrid.DocumentExport
{
    using Infragistics.Win.UltraWinGrid.ExcelExport;

    public class UltraGridDocumentExporter : Component
    {
        public UltraGridDocumentExporter() { }
        public UltraGridDocumentExporter(IContainer container) { container?.Add(this); }

        /// <summary>
        /// The library writes the chosen format and draws the grid's layout and appearance. This
        /// stub ignores the format argument and always writes PDF bytes of plain Courier text,
        /// whatever the file's extension. Each column is cut to its pixel width divided by 7,
        /// clamped to 4–40 characters, so a 140-pixel column gives 20. Any title or cell character
        /// outside printable ASCII shows as '?'.
        /// </summary>
        public void Export(UltraGridBase grid, string fileName, GridExportFileFormat format)
        {
            var lines = new List<string>();
            var cols = GridLines.Columns(grid);
            var widths = new List<int>();
            foreach (var c in cols) widths.Add(Math.Max(4, Math.Min(40, c.Width / 7)));
            foreach (var line in GridLines.Rows(grid, false))
            {
                var sb = new StringBuilder();
                for (int i = 0; i < line.Count; i++)
                {
                    string t = Convert.ToString(line[i]) ?? "";
                    int w = i < widths.Count ? widths[i] : 12;
                    if (t.Length > w) t = t.Substring(0, w);
                    sb.Append(t.PadRight(w + 1));
                }
                lines.Add(sb.ToString().TrimEnd());
            }
            File.WriteAllBytes(fileName, SimplePdf.Build(grid.Text, lines));
        }
        /// <summary>
        /// This overload also ignores format and passes PDF on.
        /// </summary>
        public void Export(UltraGridBase grid, string fileName, object format) => Export(grid, fileName, GridExportFileFormat.PDF);
    }

    // A minimal PDF: landscape letter pages of Courier text lines.
    internal static class SimplePdf
    {
        internal static byte[] Build(string title, List<string> lines)
        {
            const int perPage = 48;
            var pages = new List<List<string>>();
            for (int i = 0; i < Math.Max(1, lines.Count); i += perPage) pages.Add(lines.GetRange(i, Math.Min(perPage, Math.Max(0, lines.Count - i))));
            var objects = new List<string>();
            int pagesObj = 2, fontObj = 3;
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>");
            objects.Add(null);
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier >>");
            var kids = new List<int>();
            foreach (var page in pages)
            {
                var sb = new StringBuilder("BT /F1 8 Tf 10 TL 36 576 Td\n");
                if (!string.IsNullOrEmpty(title)) sb.Append("(").Append(Escape(title)).Append(") Tj T* T*\n");
                foreach (var l in page) sb.Append("(").Append(Escape(l)).Append(") Tj T*\n");
                sb.Append("ET");
                string content = sb.ToString();
                objects.Add("<< /Length " + Encoding.ASCII.GetByteCount(content) + " >>\nstream\n" + content + "\nendstream");
                int contentObj = objects.Count;
                objects.Add("<< /Type /Page /Parent " + pagesObj + " 0 R /MediaBox [0 0 792 612] /Contents " + contentObj + " 0 R /Resources << /Font << /F1 " + fontObj + " 0 R >> >> >>");
                kids.Add(objects.Count);
            }
            objects[1] = "<< /Type /Pages /Kids [" + string.Join(" ", kids.ConvertAll(k => k + " 0 R")) + "] /Count " + kids.Count + " >>";
            var ms = new MemoryStream();
            var offsets = new List<long>();
            void W(string s) { var b = Encoding.ASCII.GetBytes(s); ms.Write(b, 0, b.Length); }
            W("%PDF-1.4\n");
            for (int i = 0; i < objects.Count; i++) { offsets.Add(ms.Position); W((i + 1) + " 0 obj\n" + objects[i] + "\nendobj\n"); }
            long xref = ms.Position;
            W("xref\n0 " + (objects.Count + 1) + "\n0000000000 65535 f \n");
            foreach (var o in offsets) W(o.ToString("D10") + " 00000 n \n");
            W("trailer\n<< /Size " + (objects.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
            return ms.ToArray();
        }

        private static string Escape(string s)
        {
            var sb = new StringBuilder();
            foreach (char c in s)
            {
                if (c == '(' || c == ')' || c == '\\') sb.Append('\\').Append(c);
                else if (c < 32 || c > 126) sb.Append('?');
                else sb.Append(c);
            }
            return sb.ToString();
        }
    }
}
