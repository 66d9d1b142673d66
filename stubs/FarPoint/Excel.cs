// Stand-in for FarPoint Spread for Windows Forms, written for this project: the Excel file
// open/save (through NPOI) and the sheet XML copy (FarPoint.Win.Serializer).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using FarPoint.Win.Spread;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;

namespace FarPoint.Excel
{
    [Flags]
    public enum ExcelSaveFlags { NoFlags = 0, NoFlagsSet = 0, SaveAsViewed = 1, UseOOXMLFormat = 2, SaveCustomColumnHeaders = 4, SaveAsFiltered = 8 }

    public enum ExcelOpenFlags { NoFlagsSet = 0 }

    internal static class ExcelIO
    {
        private const float PixelsPerWidthUnit = 7f / 256f, PixelsPerPoint = 96f / 72f;

        /// <summary>
        /// This stub reads only values, formulas, lock state, horizontal alignment, row heights,
        /// column widths, hidden rows and columns, and merges within one row, while Spread's own
        /// Excel import also brings in fonts, colors and borders.
        /// </summary>
        public static SheetView Read(ISheet source)
        {
            var sheet = new SheetView();
            sheet.SheetName = source.SheetName;
            sheet.Protect = source.Protect;
            int rows = source.LastRowNum + 1, columns = 0;
            for (int r = source.FirstRowNum; r <= source.LastRowNum; r++)
            {
                var row = source.GetRow(r);
                if (row == null) continue;
                columns = Math.Max(columns, row.LastCellNum);
                if (row.ZeroHeight) sheet.Rows[r].Visible = false;
                else if (row.Height != source.DefaultRowHeight) sheet.Rows[r].Height = row.HeightInPoints * PixelsPerPoint;
                foreach (var cell in row.Cells)
                {
                    var d = sheet.Data.Make(r, cell.ColumnIndex);
                    var type = cell.CellType;
                    if (type == NPOI.SS.UserModel.CellType.Formula)
                    {
                        d.Formula = cell.CellFormula;
                        type = cell.CachedFormulaResultType;
                    }
                    switch (type)
                    {
                        case NPOI.SS.UserModel.CellType.Numeric:
                            if (DateUtil.IsCellDateFormatted(cell)) d.Value = cell.DateCellValue;
                            else { d.Value = cell.NumericCellValue; d.ExcelFormat = cell.CellStyle.GetDataFormatString(); }
                            break;
                        case NPOI.SS.UserModel.CellType.String: d.Value = cell.StringCellValue; break;
                        case NPOI.SS.UserModel.CellType.Boolean: d.Value = cell.BooleanCellValue; break;
                    }
                    var style = cell.CellStyle;
                    d.Locked = style.IsLocked;
                    if (style.Alignment == HorizontalAlignment.Right) d.HAlign = CellHorizontalAlignment.Right;
                    else if (style.Alignment == HorizontalAlignment.Center) d.HAlign = CellHorizontalAlignment.Center;
                    else if (style.Alignment == HorizontalAlignment.Left) d.HAlign = CellHorizontalAlignment.Left;
                }
            }
            sheet.RowCount = Math.Max(rows, 1);
            sheet.ColumnCount = Math.Max(columns, 1);
            for (int c = 0; c < columns; c++)
            {
                if (source.IsColumnHidden(c)) sheet.Columns[c].Visible = false;
                sheet.Columns[c].Width = (float)(source.GetColumnWidth(c) * PixelsPerWidthUnit);
            }
            // Merged regions that cover more than one row are dropped in this stub, while Spread
            // keeps them as spans of rows and columns.
            foreach (var region in source.MergedRegions)
                if (region.FirstRow == region.LastRow) sheet.Data.Make(region.FirstRow, region.FirstColumn).ColumnSpan = region.LastColumn - region.FirstColumn + 1;
            return sheet;
        }

        public static void Write(FpSpread spread, string fileName, ExcelSaveFlags flags)
        {
            bool ooxml = (flags & ExcelSaveFlags.UseOOXMLFormat) != 0 || fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase);
            IWorkbook book = ooxml ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
            var names = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (var sheet in spread.Sheets)
            {
                string name = WorkbookUtil(sheet.SheetName, names);
                var target = book.CreateSheet(name);
                int offset = 0;
                if ((flags & ExcelSaveFlags.SaveCustomColumnHeaders) != 0)
                {
                    offset = sheet.ColumnHeaderRows;
                    foreach (var p in sheet.ColumnHeaderArea.Cells)
                        if (p.Key.Item1 < offset && p.Key.Item2 < sheet.ColumnCount && p.Value.Value != null)
                            Row(target, p.Key.Item1).CreateCell(p.Key.Item2).SetCellValue(Convert.ToString(p.Value.Value, CultureInfo.CurrentCulture));
                }
                foreach (var p in sheet.Data.Cells.OrderBy(p => p.Key.Item1).ThenBy(p => p.Key.Item2))
                {
                    int r = p.Key.Item1, c = p.Key.Item2;
                    if (r >= sheet.RowCount || c >= sheet.ColumnCount || !p.Value.HasData) continue;
                    if ((flags & ExcelSaveFlags.SaveAsFiltered) != 0 && !sheet.Rows[r].Visible) continue;
                    var cell = Row(target, r + offset).CreateCell(c);
                    if (p.Value.Formula != null)
                        try { cell.SetCellFormula(p.Value.Formula); continue; } catch (Exception) { }
                    SetValue(book, cell, p.Value.Value);
                }
                for (int c = 0; c < sheet.ColumnCount; c++)
                {
                    target.SetColumnWidth(c, (int)Math.Min(255 * 256, sheet.Columns[c].Width / PixelsPerWidthUnit));
                    if (!sheet.Columns[c].Visible) target.SetColumnHidden(c, true);
                }
                foreach (var p in sheet.Data.Rows)
                    if (!p.Value.Visible && p.Key < sheet.RowCount && (flags & ExcelSaveFlags.SaveAsFiltered) == 0) Row(target, p.Key + offset).ZeroHeight = true;
            }
            if (spread.ActiveSheetIndex >= 0) book.SetActiveSheet(spread.ActiveSheetIndex);
            using (var stream = File.Create(fileName)) book.Write(stream);
        }

        private static IRow Row(ISheet sheet, int r) => sheet.GetRow(r) ?? sheet.CreateRow(r);

        private static string WorkbookUtil(string name, HashSet<string> used)
        {
            string clean = new string((name ?? "Sheet").Select(ch => "[]:*?/\\".IndexOf(ch) >= 0 ? '_' : ch).ToArray());
            clean = clean.Length == 0 ? "Sheet" : clean.Length > 31 ? clean.Substring(0, 31) : clean;
            string unique = clean;
            for (int i = 2; !used.Add(unique); i++) unique = clean.Substring(0, Math.Min(clean.Length, 28)) + "(" + i + ")";
            return unique;
        }

        private static void SetValue(IWorkbook book, ICell cell, object value)
        {
            switch (value)
            {
                case string s: cell.SetCellValue(s); break;
                case bool b: cell.SetCellValue(b); break;
                case DateTime d:
                    cell.SetCellValue(d);
                    var style = book.CreateCellStyle();
                    style.DataFormat = book.CreateDataFormat().GetFormat("m/d/yyyy");
                    cell.CellStyle = style;
                    break;
                case IConvertible n when !(value is char): cell.SetCellValue(Convert.ToDouble(n, CultureInfo.InvariantCulture)); break;
                default: cell.SetCellValue(Convert.ToString(value, CultureInfo.CurrentCulture)); break;
            }
        }
    }
}

namespace FarPoint.Win
{
    // Copies a sheet's content (names, sizes, cells with their values, formulas, tags, lock and
    // alignment, headers, rows and columns) through XML.
    public static class Serializer
    {
        public static string GetObjectXml(SheetView sheet, string name)
        {
            XElement Area(string tag, Area area) => new XElement(tag,
                area.Cells.Select(p => new XElement("c", new XAttribute("r", p.Key.Item1), new XAttribute("col", p.Key.Item2),
                    Value("v", p.Value.Value), Value("t", p.Value.Tag),
                    p.Value.Formula == null ? null : new XAttribute("f", p.Value.Formula),
                    p.Value.Locked == null ? null : new XAttribute("locked", p.Value.Locked),
                    p.Value.StyleName == null ? null : new XAttribute("style", p.Value.StyleName),
                    p.Value.HAlign == null ? null : new XAttribute("h", p.Value.HAlign),
                    p.Value.ExcelFormat == null ? null : new XAttribute("fmt", p.Value.ExcelFormat),
                    new XAttribute("span", p.Value.ColumnSpan))),
                area.Rows.Select(p => Line("row", p.Key, p.Value)), area.Columns.Select(p => Line("column", p.Key, p.Value)));
            return new XElement(name,
                new XAttribute("name", sheet.SheetName ?? ""), new XAttribute("rows", sheet.RowCount), new XAttribute("columns", sheet.ColumnCount),
                new XAttribute("headerRows", sheet.ColumnHeaderRows), new XAttribute("protect", sheet.Protect),
                Area("data", sheet.Data), Area("columnHeader", sheet.ColumnHeaderArea), Area("rowHeader", sheet.RowHeaderArea)).ToString();
        }

        /// <summary>
        /// The type and name arguments are ignored and a SheetView is always built in this stub,
        /// whereas Spread's Serializer creates an object of the given type from the element with
        /// the given name.
        /// </summary>
        public static object LoadObjectXml(Type type, object xml, string name)
        {
            var root = XElement.Parse(xml.ToString());
            var sheet = new SheetView();
            sheet.SheetName = (string)root.Attribute("name");
            sheet.RowCount = (int)root.Attribute("rows");
            sheet.ColumnCount = (int)root.Attribute("columns");
            sheet.ColumnHeaderRows = (int)root.Attribute("headerRows");
            sheet.Protect = (bool)root.Attribute("protect");
            void Fill(Area area, XElement e)
            {
                foreach (var c in e.Elements("c"))
                {
                    var d = area.Make((int)c.Attribute("r"), (int)c.Attribute("col"));
                    d.Value = Parse(c.Element("v")); d.Tag = Parse(c.Element("t"));
                    d.Formula = (string)c.Attribute("f"); d.Locked = (bool?)c.Attribute("locked"); d.StyleName = (string)c.Attribute("style");
                    d.ExcelFormat = (string)c.Attribute("fmt"); d.ColumnSpan = (int)c.Attribute("span");
                    if (c.Attribute("h") != null) d.HAlign = (CellHorizontalAlignment)Enum.Parse(typeof(CellHorizontalAlignment), (string)c.Attribute("h"));
                }
                foreach (var l in e.Elements("row")) area.Rows[(int)l.Attribute("i")] = ReadLine(l);
                foreach (var l in e.Elements("column")) area.Columns[(int)l.Attribute("i")] = ReadLine(l);
            }
            Fill(sheet.Data, root.Element("data"));
            Fill(sheet.ColumnHeaderArea, root.Element("columnHeader"));
            Fill(sheet.RowHeaderArea, root.Element("rowHeader"));
            return sheet;
        }

        private static XElement Value(string tag, object v) =>
            v == null ? null : new XElement(tag, new XAttribute("type", v.GetType().FullName), Convert.ToString(v, CultureInfo.InvariantCulture));

        private static object Parse(XElement e) =>
            e == null ? null : Convert.ChangeType(e.Value, Type.GetType((string)e.Attribute("type")) ?? typeof(string), CultureInfo.InvariantCulture);

        private static XElement Line(string tag, int i, LineInfo l) =>
            new XElement(tag, new XAttribute("i", i), new XAttribute("size", l.Size), new XAttribute("visible", l.Visible), Value("t", l.Tag));

        private static LineInfo ReadLine(XElement e) =>
            new LineInfo { Size = (float)e.Attribute("size"), Visible = (bool)e.Attribute("visible"), Tag = Parse(e.Element("t")) };
    }
}
