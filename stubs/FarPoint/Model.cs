// Stand-in for FarPoint Spread for Windows Forms, written for this project: the sheet model
// (sheets, rows, columns, cells, cell types, styles and the enums the code sets).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using FarPoint.Win.Spread.CellType;

namespace FarPoint.Win.Spread
{
    public enum NonEmptyItemFlag { Data }
    public enum CellHorizontalAlignment { General, Left, Center, Right }
    public enum CellVerticalAlignment { General, Top, Center, Bottom }
    public enum SplitBoxPolicy { AsNeeded, Always, Never }
    public enum ScrollBarPolicy { AsNeeded, Always, Never }
    public enum TabStripPolicy { AsNeeded, Always, Never }
    public enum TabStripPlacement { Bottom }
    public enum TabStripButtonPolicy { AsNeeded, Never, Always }
    public enum PrintOrientation { Auto, Portrait, Landscape }
    public enum PrintHeader { Show, Hide }
    public enum PrintType { All, CellRange }
    public enum SelectionBlockOptions { Cells = 1 }
    public enum SelectionStyles { None }
    public enum ClipboardOptions { NoHeaders }
    public enum CursorType { Normal }
    public enum OperationMode { Normal, ReadOnly }
    public enum NoteStyle { PopupNote }
    public enum BorderCollapse { Separate, Collapse }
    public enum SearchFoundFlags { None, CellText }

    internal class CellData
    {
        public object Value, Tag, Border;
        public string Formula, StyleName, ExcelFormat;
        public bool? Locked;
        public ICellType CellType;
        public CellHorizontalAlignment? HAlign;
        public CellVerticalAlignment? VAlign;
        public Font Font;
        public Color? BackColor;
        public int ColumnSpan = 1;
        public bool HasData => (Value != null && !(Value is string s && s.Length == 0)) || !string.IsNullOrEmpty(Formula);
    }

    internal class LineInfo
    {
        public float Size = -1;
        public bool Visible = true, Resizable = true;
        public object Tag;
    }

    // One grid of cells: the data area or a header; counts come from the sheet.
    internal class Area
    {
        public readonly Dictionary<(int, int), CellData> Cells = new Dictionary<(int, int), CellData>();
        public readonly Dictionary<int, LineInfo> Rows = new Dictionary<int, LineInfo>(), Columns = new Dictionary<int, LineInfo>();
        public readonly LineInfo DefaultColumn = new LineInfo();
        public CellData Get(int r, int c) => Cells.TryGetValue((r, c), out var d) ? d : null;
        public CellData Make(int r, int c) { if (!Cells.TryGetValue((r, c), out var d)) Cells[(r, c)] = d = new CellData(); return d; }
        public static LineInfo Line(Dictionary<int, LineInfo> lines, int i) { if (!lines.TryGetValue(i, out var l)) lines[i] = l = new LineInfo(); return l; }
        public void Clear() { Cells.Clear(); Rows.Clear(); Columns.Clear(); }
    }

    public class SheetView : ISupportInitialize
    {
        internal readonly Area Data = new Area(), ColumnHeaderArea = new Area(), RowHeaderArea = new Area();
        internal FpSpread Owner;
        private int _rowCount = 500, _columnCount = 26;
        internal int ColumnHeaderRows = 1, RowHeaderColumns = 1, ActiveRow, ActiveColumn;
        internal readonly Dictionary<string, DrawingSpace.PSShape> Shapes = new Dictionary<string, DrawingSpace.PSShape>();

        public SheetView() { Cells = new Cells(this, Data); }

        public void BeginInit() { }
        public void EndInit() { }

        public Cells Cells { get; }
        public RowHeader RowHeader => new RowHeader(this);
        public ColumnHeader ColumnHeader => new ColumnHeader(this);
        public Rows Rows => new Rows(this, Data, false);
        public Columns Columns => new Columns(this, Data, false);
        public string SheetName { get => _sheetName; set { _sheetName = value; Touch(); } }
        private string _sheetName = "Sheet1";
        public int RowCount { get => _rowCount; set { _rowCount = Math.Max(0, value); Touch(); } }
        public int ColumnCount { get => _columnCount; set { _columnCount = Math.Max(0, value); Touch(); } }
        /// <summary>
        /// ReferenceStyle and AllowNoteEdit are only stored; this stub has no notes and never reads
        /// either, unlike Spread.
        /// </summary>
        public Model.ReferenceStyle ReferenceStyle { get; set; }
        public bool Protect { get; set; } = true;
        public bool AllowNoteEdit { get; set; }
        public bool ColumnHeaderVisible { get => _colHeaderVisible; set { _colHeaderVisible = value; Touch(); } }
        public bool RowHeaderVisible { get => _rowHeaderVisible; set { _rowHeaderVisible = value; Touch(); } }
        private bool _colHeaderVisible = true, _rowHeaderVisible = true, _visible = true;
        public bool Visible { get => _visible; set { _visible = value; Touch(); } }
        public PrintInfo PrintInfo { get; set; } = new PrintInfo();
        public SelectionStyles SelectionStyle { get; set; }
        public OperationMode OperationMode { get; set; }
        /// <summary>
        /// SelectionBackColor and GrayAreaBackColor are only stored; the grid in this stub never
        /// paints with them, while Spread uses them for the selection and the empty area.
        /// </summary>
        public Color SelectionBackColor { get; set; } = SystemColors.Highlight;
        public Color GrayAreaBackColor { get; set; } = SystemColors.AppWorkspace;
        public Cell ActiveCell => Cells[ActiveRow, ActiveColumn];
        public SheetModels Models => new SheetModels(this);

        internal void Touch() => Owner?.SheetChanged(this);

        /// <summary>
        /// This Reset leaves PrintInfo, SelectionStyle, OperationMode, ReferenceStyle,
        /// AllowNoteEdit, the colours and the sheet name as they were, while Spread's Reset returns
        /// the whole sheet to its default settings.
        /// </summary>
        public void Reset()
        {
            Data.Clear(); ColumnHeaderArea.Clear(); RowHeaderArea.Clear(); Shapes.Clear();
            _rowCount = 500; _columnCount = 26; ColumnHeaderRows = 1; RowHeaderColumns = 1; ActiveRow = ActiveColumn = 0;
            Protect = true; _colHeaderVisible = _rowHeaderVisible = _visible = true;
            Touch();
        }

        public int GetLastNonEmptyRow(NonEmptyItemFlag flag) =>
            Data.Cells.Where(p => p.Key.Item1 < RowCount && p.Key.Item2 < ColumnCount && p.Value.HasData).Select(p => p.Key.Item1).DefaultIfEmpty(-1).Max();
        public int GetLastNonEmptyColumn(NonEmptyItemFlag flag) =>
            Data.Cells.Where(p => p.Key.Item1 < RowCount && p.Key.Item2 < ColumnCount && p.Value.HasData).Select(p => p.Key.Item2).DefaultIfEmpty(-1).Max();

        public void SetColumnVisible(int column, bool visible) { Columns[column].Visible = visible; }
        public bool GetColumnVisible(int column) => Columns[column].Visible;
        public void SetRowVisible(int row, bool visible) { Rows[row].Visible = visible; }
        public int GetColumnWidth(int column) => (int)Columns[column].Width;
        public void SetColumnWidth(int column, int width) { Columns[column].Width = width; }
        public int GetRowHeight(int row) => (int)Rows[row].Height;
        public void SetActiveCell(int row, int column) { ActiveRow = row; ActiveColumn = column; Owner?.ShowActiveCell(this); }

        public void RemoveRows(int row, int count) { Shift(true, row, count); RowCount -= count; }
        public void RemoveColumns(int column, int count) { Shift(false, column, count); ColumnCount -= count; }

        private void Shift(bool rows, int start, int count)
        {
            foreach (var area in rows ? new[] { Data, RowHeaderArea } : new[] { Data, ColumnHeaderArea })
            {
                var moved = area.Cells.ToList();
                area.Cells.Clear();
                foreach (var p in moved)
                {
                    int i = rows ? p.Key.Item1 : p.Key.Item2;
                    if (i >= start && i < start + count) continue;
                    if (i >= start + count) i -= count;
                    area.Cells[rows ? (i, p.Key.Item2) : (p.Key.Item1, i)] = p.Value;
                }
                var lines = rows ? area.Rows : area.Columns;
                var old = lines.ToList();
                lines.Clear();
                foreach (var p in old)
                    if (p.Key < start) lines[p.Key] = p.Value;
                    else if (p.Key >= start + count) lines[p.Key - count] = p.Value;
            }
        }

        public DrawingSpace.PSShape GetShape(string name)
        {
            if (!Shapes.TryGetValue(name ?? "", out var s)) Shapes[name ?? ""] = s = new DrawingSpace.PSShape { Name = name };
            return s;
        }

        internal StyleInfo Style(CellData d) =>
            d?.StyleName == null || Owner == null ? null : Owner.NamedStyles.FirstOrDefault(s => s.Name == d.StyleName);
    }

    public class SheetModels
    {
        internal SheetModels(SheetView sheet) { Data = new DataModel(sheet); }
        public DataModel Data { get; }
    }

    public class DataModel
    {
        private readonly SheetView _sheet;
        internal DataModel(SheetView sheet) { _sheet = sheet; }
        public bool IsRowUsed(int row) => _sheet.Data.Cells.Any(p => p.Key.Item1 == row && p.Value.HasData);
    }

    public class Cells
    {
        private readonly SheetView _sheet;
        private readonly Area _area;
        internal Cells(SheetView sheet, Area area) { _sheet = sheet; _area = area; }

        public Cell this[int row, int column] => new Cell(_sheet, _area, row, column, row, column);
        public Cell this[int row, int column, int row2, int column2] => new Cell(_sheet, _area, row, column, row2, column2);
        public Cell this[string tag]
        {
            get
            {
                var hit = _area.Cells.Where(p => p.Value.Tag is string t && t == tag)
                    .OrderBy(p => p.Key.Item1).ThenBy(p => p.Key.Item2).Select(p => p.Key).ToList();
                return hit.Count == 0 ? null : this[hit[0].Item1, hit[0].Item2];
            }
        }
        public Cell Get(int row, int column) => this[row, column];
    }

    // A cell or a block of cells: setters apply to the whole block, getters read its first cell.
    public class Cell
    {
        private readonly SheetView _sheet;
        private readonly Area _area;
        private readonly int _r1, _c1, _r2, _c2;

        internal Cell(SheetView sheet, Area area, int r1, int c1, int r2, int c2)
        {
            if (r1 < 0 || c1 < 0) throw new ArgumentOutOfRangeException();
            _sheet = sheet; _area = area; _r1 = r1; _c1 = c1; _r2 = Math.Max(r1, r2); _c2 = Math.Max(c1, c2);
        }

        private CellData First => _area.Get(_r1, _c1);
        private void Each(Action<CellData> set)
        {
            for (int r = _r1; r <= _r2; r++)
                for (int c = _c1; c <= _c2; c++) set(_area.Make(r, c));
            _sheet.Touch();
        }

        internal ICellType EffectiveType => First?.CellType ?? _sheet.Style(First)?.CellType as ICellType;

        public object Value { get => First?.Value; set => Each(d => d.Value = value); }
        /// <summary>
        /// A formula is kept only as text and never computed in this stub, so Text and Value show
        /// just the stored Value, whereas Spread calculates the formula and shows its result.
        /// </summary>
        public string Formula { get => First?.Formula ?? ""; set => Each(d => d.Formula = string.IsNullOrEmpty(value) ? null : value.TrimStart('=')); }
        public object Tag { get => First?.Tag; set => Each(d => d.Tag = value); }
        public bool Locked { get => First?.Locked ?? _sheet.Style(First)?.Locked ?? false; set => Each(d => d.Locked = value); }
        public ICellType CellType { get => EffectiveType; set => Each(d => d.CellType = value); }
        public string StyleName { get => First?.StyleName; set => Each(d => d.StyleName = value); }
        public CellHorizontalAlignment HorizontalAlignment
        {
            get => First?.HAlign ?? _sheet.Style(First)?.HorizontalAlignment ?? CellHorizontalAlignment.General;
            set => Each(d => d.HAlign = value);
        }
        /// <summary>
        /// Stored and returned, but the grid in this stub never applies vertical alignment, while
        /// Spread places cell content by it.
        /// </summary>
        public CellVerticalAlignment VerticalAlignment
        {
            get => First?.VAlign ?? _sheet.Style(First)?.VerticalAlignment ?? CellVerticalAlignment.General;
            set => Each(d => d.VAlign = value);
        }
        public Font Font { get => First?.Font; set => Each(d => d.Font = value); }
        public Color BackColor { get => First?.BackColor ?? Color.Empty; set => Each(d => d.BackColor = value); }
        /// <summary>
        /// Stored only and never drawn in this stub, unlike Spread, where a border set on a cell is
        /// painted around it.
        /// </summary>
        public object Border { get => First?.Border; set => Each(d => d.Border = value); }
        /// <summary>
        /// Stored only; the grid in this stub draws no spans, while Spread merges the cell across
        /// the following columns.
        /// </summary>
        public int ColumnSpan { get => First?.ColumnSpan ?? 1; set => Each(d => d.ColumnSpan = Math.Max(1, value)); }
        public Row Row => new Row(_sheet, _area == _sheet.ColumnHeaderArea ? _area : _sheet.Data, _r1);
        public Column Column => new Column(_sheet, _area == _sheet.RowHeaderArea ? _area : _sheet.Data, _c1);

        public string Text
        {
            get => Display(First, EffectiveType);
            set => Each(d => d.Value = Parse(d.CellType ?? _sheet.Style(d)?.CellType as ICellType, value, out var v) ? v : value);
        }

        internal static bool Parse(ICellType type, string text, out object value)
        {
            if (type != null) return type.TryParse(text ?? "", out value);
            // A general cell keeps a number typed as text as a number.
            value = double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, out double d) ? (object)d : text;
            return true;
        }

        internal static string Display(CellData d, ICellType type)
        {
            var v = d?.Value;
            if (type != null) return type.Format(v) ?? "";
            switch (v)
            {
                case null: return "";
                case double x when d.ExcelFormat != null:
                    return new NPOI.SS.UserModel.DataFormatter(CultureInfo.CurrentCulture).FormatRawCellContents(x, -1, d.ExcelFormat);
                case IFormattable f: return f.ToString(null, CultureInfo.CurrentCulture);
                default: return v.ToString();
            }
        }
    }

    public class Row
    {
        private readonly SheetView _sheet;
        private readonly Area _area;
        internal Row(SheetView sheet, Area area, int index) { _sheet = sheet; _area = area; Index = index; }
        private LineInfo Info => Area.Line(_area.Rows, Index);
        public int Index { get; }
        public object Tag { get => Info.Tag; set => Info.Tag = value; }
        public bool Visible { get => Info.Visible; set { Info.Visible = value; _sheet.Touch(); } }
        public float Height { get => Info.Size < 0 ? 20f : Info.Size; set { Info.Size = value; _sheet.Touch(); } }
        public float GetPreferredHeight()
        {
            var font = _sheet.Owner?.Font ?? System.Windows.Forms.Control.DefaultFont;
            int lines = _area.Cells.Where(p => p.Key.Item1 == Index)
                .Select(p => Cell.Display(p.Value, p.Value.CellType).Split('\n').Length).DefaultIfEmpty(1).Max();
            return lines * font.Height + 6;
        }
    }

    public class Column
    {
        private readonly SheetView _sheet;
        private readonly Area _area;
        private readonly bool _default;
        internal Column(SheetView sheet, Area area, int index, bool isDefault = false) { _sheet = sheet; _area = area; Index = index; _default = isDefault; }
        private LineInfo Info => _default ? _area.DefaultColumn : Area.Line(_area.Columns, Index);
        public int Index { get; }
        public object Tag { get => Info.Tag; set => Info.Tag = value; }
        public bool Visible { get => Info.Visible; set { Info.Visible = value; _sheet.Touch(); } }
        public bool Resizable { get => Info.Resizable; set => Info.Resizable = value; }
        public float Width { get => Info.Size < 0 ? 60f : Info.Size; set { Info.Size = value; _sheet.Touch(); } }
        public float GetPreferredWidth()
        {
            var font = _sheet.Owner?.Font ?? System.Windows.Forms.Control.DefaultFont;
            return _area.Cells.Where(p => p.Key.Item2 == Index)
                .Select(p => (float)System.Windows.Forms.TextRenderer.MeasureText(Cell.Display(p.Value, p.Value.CellType), font).Width + 4)
                .DefaultIfEmpty(0f).Max();
        }
    }

    public class Rows
    {
        private readonly SheetView _sheet; private readonly Area _area; private readonly bool _header;
        internal Rows(SheetView sheet, Area area, bool header) { _sheet = sheet; _area = area; _header = header; }
        public Row this[int index] => new Row(_sheet, _area, index);
        public int Count => _header ? _sheet.ColumnHeaderRows : _sheet.RowCount;
    }

    public class Columns
    {
        private readonly SheetView _sheet; private readonly Area _area; private readonly bool _header;
        internal Columns(SheetView sheet, Area area, bool header) { _sheet = sheet; _area = area; _header = header; }
        public Column this[int index] => new Column(_sheet, _area, index);
        public Column Default => new Column(_sheet, _area, -1, true);
        public int Count => _header ? _sheet.RowHeaderColumns : _sheet.ColumnCount;
    }

    public class RowHeader
    {
        private readonly SheetView _sheet;
        internal RowHeader(SheetView sheet) { _sheet = sheet; }
        public Cells Cells => new Cells(_sheet, _sheet.RowHeaderArea);
        public Columns Columns => new Columns(_sheet, _sheet.RowHeaderArea, true);
        public Rows Rows => new Rows(_sheet, _sheet.Data, false);
        public bool Visible { get => _sheet.RowHeaderVisible; set => _sheet.RowHeaderVisible = value; }
    }

    public class ColumnHeader
    {
        private readonly SheetView _sheet;
        internal ColumnHeader(SheetView sheet) { _sheet = sheet; }
        public Cells Cells => new Cells(_sheet, _sheet.ColumnHeaderArea);
        public Rows Rows => new Rows(_sheet, _sheet.ColumnHeaderArea, true);
        public bool Visible { get => _sheet.ColumnHeaderVisible; set => _sheet.ColumnHeaderVisible = value; }
        public int RowCount { get => _sheet.ColumnHeaderRows; set { _sheet.ColumnHeaderRows = Math.Max(0, value); _sheet.Touch(); } }
    }

    public class StyleInfo
    {
        public object CellType { get; set; }
        /// <summary>
        /// Renderer and NoteStyle are only stored; nothing in this stub reads them, while Spread
        /// draws cells with the renderer and shows notes in the given style.
        /// </summary>
        public object Renderer { get; set; }
        public CellHorizontalAlignment? HorizontalAlignment { get; set; }
        public CellVerticalAlignment? VerticalAlignment { get; set; }
        public bool? Locked { get; set; }
        public NoteStyle NoteStyle { get; set; }
    }

    public class NamedStyle : StyleInfo
    {
        public NamedStyle(string name) { Name = name; }
        public string Name { get; }
    }

    public class NamedStyleCollection : List<NamedStyle> { }

    public class EmptyBorder { }

    public class CheckBoxCellType : BaseCellType
    {
        public override string Format(object value) => value == null ? "" : (IsChecked(value) ? "True" : "False");
        public override bool TryParse(string text, out object value)
        {
            value = text == "1" || string.Equals(text, "true", StringComparison.OrdinalIgnoreCase);
            return text == "" || text == "0" || text == "1" || bool.TryParse(text, out _);
        }
        internal static bool IsChecked(object value) => value is bool b ? b : value != null && (value.ToString() == "1" || string.Equals(value.ToString(), "true", StringComparison.OrdinalIgnoreCase));
    }

    public class PrintInfo
    {
        public PrintOrientation Orientation { get; set; }
        public bool ShowPrintDialog { get; set; }
        public bool UseMax { get; set; } = true;
        public bool ShowBorder { get; set; } = true;
        public PrintHeader ShowColumnHeader { get; set; }
        public PrintHeader ShowRowHeader { get; set; }
        public string JobName { get; set; }
        public bool UseSmartPrint { get; set; }
        public PrintMargin Margin { get; set; } = new PrintMargin(50, 50, 50, 50, 0, 0);
        public int ColStart { get; set; }
        public int ColEnd { get; set; }
        public int RowStart { get; set; }
        public int RowEnd { get; set; }
        public PrintType PrintType { get; set; }
        public int SmartPrintPagesWide { get; set; }
    }

    public class PrintMargin
    {
        public PrintMargin(int top, int bottom, int left, int right, int header, int footer)
        { Top = top; Bottom = bottom; Left = left; Right = right; Header = header; Footer = footer; }
        public int Top, Bottom, Left, Right, Header, Footer;
    }

    public class EnhancedInterfaceRenderer
    {
        public Color GrayAreaColor { get; set; } = SystemColors.AppWorkspace;
    }

    public class CellClickEventArgs : EventArgs
    {
        public CellClickEventArgs(int row, int column) { Row = row; Column = column; }
        public int Row { get; }
        public int Column { get; }
    }

    public class ChangeEventArgs : EventArgs
    {
        public ChangeEventArgs(int row, int column) { Row = row; Column = column; }
        public int Row { get; }
        public int Column { get; }
    }

    public class AdvanceEventArgs : EventArgs
    {
        public AdvanceEventArgs(bool forward) { Forward = forward; }
        public bool Forward { get; }
    }

    public class SheetTabDoubleClickEventArgs : EventArgs
    {
        public SheetTabDoubleClickEventArgs(int sheetTabIndex) { SheetTabIndex = sheetTabIndex; }
        public int SheetTabIndex { get; }
    }
}

namespace FarPoint.Win.Spread.Model
{
    public enum ReferenceStyle { A1, R1C1 }

    public class CellRange
    {
        public CellRange(int row, int column, int rowCount, int columnCount) { Row = row; Column = column; RowCount = rowCount; ColumnCount = columnCount; }
        public int Row { get; }
        public int Column { get; }
        public int RowCount { get; }
        public int ColumnCount { get; }
    }
}

namespace FarPoint.Win.Spread.DrawingSpace
{
    public enum Moving { None, Horizontal, Vertical, HorizontalAndVertical }
    public enum Sizing { None, Width, Height, WidthAndHeight }

    public class PSShape
    {
        public string Name { get; set; }
        /// <summary>
        /// CanMove, CanSize and CanRotate are only stored, since this stub shows no shapes; in
        /// Spread they limit how the user can move, size and rotate the shape.
        /// </summary>
        public Moving CanMove { get; set; } = Moving.HorizontalAndVertical;
        public Sizing CanSize { get; set; } = Sizing.WidthAndHeight;
        public bool CanRotate { get; set; } = true;
    }
}

namespace FarPoint.Win.Spread.CellType
{
    public enum CharacterSet { AllCharacters, Ascii, Numeric }
    public enum NegativeFormat { Minus, Parentheses }
    public enum DateTimeFormat { ShortDate }

    public interface ICellType
    {
        string Format(object value);
        bool TryParse(string text, out object value);
    }

    public abstract class BaseCellType : ICellType
    {
        public virtual string Format(object value) => value is IFormattable f ? f.ToString(null, CultureInfo.CurrentCulture) : value?.ToString() ?? "";
        public virtual bool TryParse(string text, out object value) { value = text; return true; }
    }

    public class TextCellType : BaseCellType
    {
        public CharacterSet CharacterSet { get; set; }
        public bool ReadOnly { get; set; }
        public bool WordWrap { get; set; }
        public override bool TryParse(string text, out object value)
        {
            value = text;
            if (CharacterSet == CharacterSet.Numeric) return text.All(char.IsDigit);
            if (CharacterSet == CharacterSet.Ascii) return text.All(ch => ch < 128);
            return true;
        }
    }

    public class NumberCellType : BaseCellType
    {
        public bool ShowSeparator { get; set; }
        public NegativeFormat NegativeFormat { get; set; }
        public bool NegativeRed { get; set; }
        public int DecimalPlaces { get; set; } = 2;
        public string DecimalSeparator { get; set; } = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator;
        public string Separator { get; set; } = NumberFormatInfo.CurrentInfo.NumberGroupSeparator;
        public double MaximumValue { get; set; } = 99999999999999;
        public double MinimumValue { get; set; } = -99999999999999;

        private NumberFormatInfo Info => new NumberFormatInfo { NumberDecimalSeparator = DecimalSeparator, NumberGroupSeparator = Separator, NegativeSign = "-" };

        public override string Format(object value)
        {
            if (!IsNumber(value, out double d)) return base.Format(value);
            string s = Math.Abs(d).ToString((ShowSeparator ? "N" : "F") + DecimalPlaces, Info);
            return d >= 0 ? s : NegativeFormat == NegativeFormat.Parentheses ? "(" + s + ")" : "-" + s;
        }

        public override bool TryParse(string text, out object value)
        {
            value = null;
            string t = (text ?? "").Trim();
            if (t.Length == 0) return true;
            bool negative = t.StartsWith("(") && t.EndsWith(")");
            if (negative) t = t.Substring(1, t.Length - 2);
            if (!double.TryParse(t.Replace(Separator, ""), NumberStyles.Float, Info, out double d)) return false;
            d = negative ? -d : d;
            if (d < MinimumValue || d > MaximumValue) return false;
            value = d;
            return true;
        }

        internal static bool IsNumber(object value, out double d)
        {
            d = 0;
            if (value == null || value is string || value is bool || value is DateTime) return value is string s && double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, out d);
            try { d = Convert.ToDouble(value, CultureInfo.InvariantCulture); return true; } catch { return false; }
        }
    }

    public class PercentCellType : BaseCellType
    {
        public string PercentSign { get; set; } = "%";
        public override string Format(object value) =>
            NumberCellType.IsNumber(value, out double d) ? (d * 100).ToString("0.##", CultureInfo.CurrentCulture) + PercentSign : base.Format(value);
        public override bool TryParse(string text, out object value)
        {
            value = null;
            string t = (text ?? "").Replace(PercentSign, "").Trim();
            if (t.Length == 0) return true;
            if (!double.TryParse(t, NumberStyles.Float, CultureInfo.CurrentCulture, out double d)) return false;
            value = d / 100;
            return true;
        }
    }

    public class DateTimeCellType : BaseCellType
    {
        public DateTimeFormat DateTimeFormat { get; set; }
        public override string Format(object value) => value is DateTime d ? d.ToShortDateString() : base.Format(value);
        public override bool TryParse(string text, out object value)
        {
            value = null;
            if (string.IsNullOrWhiteSpace(text)) return true;
            if (!DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out var d)) return false;
            value = d.Date;
            return true;
        }
    }
}
