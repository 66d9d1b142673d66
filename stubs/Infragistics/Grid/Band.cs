// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// Bands and their columns, headers, sorting, groups and summaries.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinMaskedEdit;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>
    /// Stands in for grid bands, each owning its columns, sort order, filters, summaries and
    /// groups, with many setters passing changes to the band's layout so the grid can redraw or
    /// rebuild.
    /// </summary>
    public class UltraGridBand
    {
        internal UltraGridLayout layout;
        internal DataRelation Relation;            // null for band 0
        internal UltraGridBand parentBand;
        private bool colHeadersVisible = true, headerVisible;
        private UltraGridOverride ovr;

        public UltraGridBand(string key, int parentIndex)
        {
            Key = key ?? "";
            ParentIndex = parentIndex;
            Columns = new ColumnsCollection(this);
            SortedColumns = new SortedColumnsCollection(this);
            ColumnFilters = new ColumnFiltersCollection(this);
            Summaries = new SummarySettingsCollection(this);
            Groups = new GroupsCollection(this);
            Header = new BandHeader(this);
        }

        public string Key { get; set; }
        internal int ParentIndex;
        public int Index => layout == null ? 0 : layout.Bands.IndexOf(this);
        public UltraGridLayout Layout => layout;
        public UltraGridBand ParentBand => parentBand;
        public ColumnsCollection Columns { get; }
        public SortedColumnsCollection SortedColumns { get; }
        public ColumnFiltersCollection ColumnFilters { get; }
        public SummarySettingsCollection Summaries { get; }
        public GroupsCollection Groups { get; }
        public BandHeader Header { get; }
        public UltraGridOverride Override => ovr ?? (ovr = new UltraGridOverride(this));
        public bool ColHeadersVisible { get => colHeadersVisible; set { colHeadersVisible = value; layout?.Changed(false); } }
        public bool HeaderVisible { get => headerVisible; set { headerVisible = value; layout?.Grid?.UpdateCaption(); } }
        public int ColHeaderLines { get; set; } = 1;
        public bool Hidden { get; set; }

        public void AddNew() => layout?.Grid?.AddNewRow(this);

        internal UltraGridOverride OverrideIfSet => ovr;

        internal T Resolve<T>(Func<UltraGridOverride, T> get, T deflt) where T : struct
        {
            if (ovr != null) { var v = get(ovr); if (!v.Equals(default(T))) return v; }
            if (layout != null) { var v = get(layout.Override); if (!v.Equals(default(T))) return v; }
            return deflt;
        }

        internal List<UltraGridColumn> VisibleColumns()
        {
            var list = new List<UltraGridColumn>();
            foreach (var c in Columns) if (!c.Hidden) list.Add(c);
            list.Sort((a, b) => a.Header.VisiblePosition != b.Header.VisiblePosition ? a.Header.VisiblePosition.CompareTo(b.Header.VisiblePosition) : a.Index.CompareTo(b.Index));
            return list;
        }

        internal void SortOrFilterChanged(bool sort) => layout?.Grid?.BandSortOrFilterChanged(this, sort);
    }

    public class BandsCollection : IEnumerable<UltraGridBand>
    {
        private readonly UltraGridLayout layout;
        internal readonly List<UltraGridBand> List = new List<UltraGridBand>();
        internal BandsCollection(UltraGridLayout layout) { this.layout = layout; }

        public UltraGridBand this[int index] => List[index];
        public UltraGridBand this[string key] { get { foreach (var b in List) if (string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)) return b; throw new ArgumentException("Key not found: " + key); } }
        public int Count => List.Count;
        public int IndexOf(UltraGridBand band) => List.IndexOf(band);
        public bool Exists(string key) { foreach (var b in List) if (string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)) return true; return false; }
        internal void Add(UltraGridBand band) { band.layout = layout; List.Add(band); }
        internal void Clear() => List.Clear();
        public IEnumerator<UltraGridBand> GetEnumerator() => List.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => List.GetEnumerator();
    }

    public class HeaderBase
    {
        private Appearance appearance;
        private string caption;
        internal virtual string DefaultCaption => "";
        public virtual string Caption { get => caption ?? DefaultCaption; set { caption = value; Changed(); } }
        public Appearance Appearance { get => appearance ?? (appearance = new Appearance()); set => appearance = value; }
        public virtual int VisiblePosition { get; set; }
        public bool Fixed { get; set; }
        public bool Enabled { get; set; } = true;
        internal virtual void Changed() { }
    }

    public class BandHeader : HeaderBase
    {
        private readonly UltraGridBand band;
        internal BandHeader(UltraGridBand band) { this.band = band; }
        internal override string DefaultCaption => band.Key;
        public bool FixedResizeEnabled { get; set; }
        /// <summary>
        /// The band header's height is fixed at 20 in this stub, while the real grid derives it
        /// from the header's font and the layout.
        /// </summary>
        public int Height => 20;
        internal override void Changed() => band.layout?.Grid?.UpdateCaption();
    }

    public class GroupHeader : HeaderBase { }

    public class ColumnHeader : HeaderBase
    {
        private readonly UltraGridColumn column;
        private int visiblePosition = -1;
        internal ColumnHeader(UltraGridColumn column) { this.column = column; }
        public UltraGridColumn Column => column;
        internal override string DefaultCaption => column.DefaultCaption;
        internal override void Changed() => column.Changed(false);

        public override int VisiblePosition
        {
            get
            {
                if (column.band == null) return visiblePosition < 0 ? 0 : visiblePosition;
                column.band.Columns.NormalizePositions();
                return visiblePosition;
            }
            set
            {
                if (column.band == null) { visiblePosition = value; return; }
                column.band.Columns.MoveTo(column, value);
                column.Changed(true);
            }
        }
        internal int RawPosition { get => visiblePosition; set => visiblePosition = value; }

        public Infragistics.Win.UIElement GetUIElement()
        {
            var grid = column.band?.layout?.Grid;
            return grid?.HeaderElement(column);
        }
    }

    // The header object the grid creates for each column.
    public class UltraGridColumnHeader : ColumnHeader
    {
        internal UltraGridColumnHeader(UltraGridColumn column) : base(column) { }
    }

    public class UltraGridColumn
    {
        internal UltraGridBand band;
        internal DataColumn DataColumn;
        private bool hidden;
        private int width, minWidth, maxWidth;
        private Activation cellActivation = Activation.AllowEdit;
        private ColumnStyle style;
        private IValueList valueList;
        private string format;
        private Type dataType;
        private Appearance cellAppearance, cellButtonAppearance, mergedCellAppearance;
        private SortIndicator pendingSort = SortIndicator.None;

        public UltraGridColumn() : this("") { }
        public UltraGridColumn(string key) { Key = key ?? ""; Header = new UltraGridColumnHeader(this); }
        public UltraGridColumn(string key, int visiblePosition) : this(key) { if (visiblePosition >= 0) Header.RawPosition = visiblePosition; }
        public UltraGridColumn(string key, int visiblePosition, object valueList, int sortIndex, SortIndicator sortIndicator, bool hidden) : this(key, visiblePosition)
        {
            this.valueList = valueList as IValueList;
            pendingSort = sortIndicator;
            this.hidden = hidden;
        }

        public string Key { get; set; }
        public int Index => band == null ? -1 : band.Columns.IndexOf(this);
        public UltraGridBand Band => band;
        public ColumnHeader Header { get; }
        internal string DefaultCaption => DataColumn != null && !string.IsNullOrEmpty(DataColumn.Caption) ? DataColumn.Caption : Key;
        public bool IsBound => DataColumn != null;

        public bool Hidden { get => hidden; set { if (hidden != value) { hidden = value; Changed(true); } } }
        public bool IsVisibleInLayout => !hidden;
        public Type DataType { get => DataColumn?.DataType ?? dataType ?? typeof(string); set => dataType = value; }
        public int Width
        {
            get => width > 0 ? width : DefaultWidth();
            set { width = Math.Max(0, value); if (maxWidth > 0 && width > maxWidth) width = maxWidth; if (minWidth > 0 && width < minWidth) width = minWidth; Changed(false); }
        }
        public int MinWidth { get => minWidth; set { minWidth = value; if (width > 0 && width < value) width = value; } }
        public int MaxWidth { get => maxWidth; set { maxWidth = value; if (value > 0 && width > value) width = value; } }
        public Activation CellActivation { get => cellActivation; set { cellActivation = value; Changed(false); } }
        public ColumnStyle Style { get => style; set { style = value; Changed(true); } }
        public IValueList ValueList { get => valueList; set { valueList = value; Changed(true); } }
        public string Format { get => format; set { format = value; Changed(false); } }
        public object Tag { get; set; }
        public AutoCompleteMode AutoCompleteMode { get; set; }
        public DefaultableBoolean AllowRowFiltering { get; set; }
        public ButtonDisplayStyle ButtonDisplayStyle { get; set; }
        public DefaultableBoolean CellMultiLine { get; set; }
        public string MaskInput { get; set; }
        public MaskMode MaskDisplayMode { get; set; }
        public MaskMode MaskDataMode { get; set; }
        public MaskMode MaskClipMode { get; set; }
        public MergedCellStyle MergedCellStyle { get; set; }
        public MergedCellEvaluationType MergedCellEvaluationType { get; set; }
        public MergedCellContentArea MergedCellContentArea { get; set; }
        public IMergedCellEvaluator MergedCellEvaluator { get; set; }
        public object MinValue { get; set; }
        public object MaxValue { get; set; }
        public CharacterCasing CharacterCasing { get; set; }
        public string NullText { get; set; }
        public object EditorComponent { get; set; }

        private int maxLength = -1;
        public int MaxLength
        {
            get => maxLength >= 0 ? maxLength : (DataColumn != null && DataColumn.DataType == typeof(string) && DataColumn.MaxLength > 0 ? DataColumn.MaxLength : 0);
            set => maxLength = value;
        }

        public Appearance CellAppearance { get => cellAppearance ?? (cellAppearance = new Appearance()); set { cellAppearance = value; Changed(false); } }
        public Appearance CellButtonAppearance { get => cellButtonAppearance ?? (cellButtonAppearance = new Appearance()); set => cellButtonAppearance = value; }
        public Appearance MergedCellAppearance { get => mergedCellAppearance ?? (mergedCellAppearance = new Appearance()); set => mergedCellAppearance = value; }
        internal Appearance CellAppearanceIfSet => cellAppearance;
        internal Appearance CellButtonAppearanceIfSet => cellButtonAppearance;

        public SortIndicator SortIndicator
        {
            get
            {
                if (band == null) return pendingSort;
                int i = band.SortedColumns.IndexOf(this);
                if (i >= 0) return band.SortedColumns.IsDescending(i) ? SortIndicator.Descending : SortIndicator.Ascending;
                return pendingSort == SortIndicator.Disabled ? SortIndicator.Disabled : SortIndicator.None;
            }
            set
            {
                if (band == null) { pendingSort = value; return; }
                pendingSort = value == SortIndicator.Disabled ? SortIndicator.Disabled : SortIndicator.None;
                band.SortedColumns.SetIndicator(this, value);
            }
        }
        internal SortIndicator PendingSort => pendingSort;
        public bool IsGroupByColumn { get { if (band == null) return false; int i = band.SortedColumns.IndexOf(this); return i >= 0 && band.SortedColumns.GroupBy[i]; } }
        internal bool SortDisabled => pendingSort == SortIndicator.Disabled;

        public void PerformAutoResize() => PerformAutoResize(PerformAutoSizeType.VisibleRows, true);
        public void PerformAutoResize(PerformAutoSizeType type) => PerformAutoResize(type, true);
        public void PerformAutoResize(int rows) => AutoResize(rows, true);
        public void PerformAutoResize(PerformAutoSizeType type, bool includeHeader)
        {
            if (type == PerformAutoSizeType.None) return;
            // VisibleRows is taken here as the first 100 data rows of the band, skipping
            // filtered-out rows, rather than the rows currently on screen that the real grid
            // measures.
            AutoResize(type == PerformAutoSizeType.VisibleRows ? 100 : int.MaxValue, includeHeader);
        }

        private void AutoResize(int rowLimit, bool includeHeader)
        {
            var grid = band?.layout?.Grid;
            if (grid == null) return;
            Font font = grid.Font;
            int w = 0;
            if (includeHeader) w = TextRenderer.MeasureText(Header.Caption ?? "", font).Width;
            int n = 0;
            foreach (var row in grid.AllDataRows(band))
            {
                if (n++ >= rowLimit) break;
                if (row.IsFilteredOut) continue;
                w = Math.Max(w, TextRenderer.MeasureText(row.Cells[this].Text ?? "", font).Width);
            }
            w += 10;
            if (style == ColumnStyle.CheckBox || DataType == typeof(bool)) w = Math.Max(w, 24);
            if (valueList != null || style == ColumnStyle.EditButton || style == ColumnStyle.DropDown || style == ColumnStyle.DropDownList || style == ColumnStyle.DropDownValidate) w += 16;
            Width = Math.Max(w, 20);
        }

        private int DefaultWidth()
        {
            var grid = band?.layout?.Grid;
            Font font = grid?.Font ?? Control.DefaultFont;
            int w = TextRenderer.MeasureText(Header.Caption ?? "", font).Width + 16;
            return Math.Max(w, Style == ColumnStyle.Button ? 20 : 60);
        }

        internal void Changed(bool structure) => band?.layout?.Changed(structure);
    }

    public interface IMergedCellEvaluator
    {
        bool ShouldCellsBeMerged(UltraGridRow row1, UltraGridRow row2, UltraGridColumn column);
    }

    public class ColumnsCollection : IEnumerable<UltraGridColumn>
    {
        private readonly UltraGridBand band;
        internal readonly List<UltraGridColumn> List = new List<UltraGridColumn>();
        internal ColumnsCollection(UltraGridBand band) { this.band = band; }

        public UltraGridColumn this[int index] => List[index];
        public UltraGridColumn this[string key] { get { int i = IndexOf(key); if (i < 0) throw new ArgumentException("Key not found: " + key, nameof(key)); return List[i]; } }
        public UltraGridColumn this[UltraGridColumn column] => column;
        public int Count => List.Count;
        public int IndexOf(string key)
        {
            if (key == null) return -1;
            for (int i = 0; i < List.Count; i++) if (string.Equals(List[i].Key, key, StringComparison.OrdinalIgnoreCase)) return i;
            return -1;
        }
        public int IndexOf(UltraGridColumn column) => List.IndexOf(column);
        public bool Exists(string key) => IndexOf(key) >= 0;

        public UltraGridColumn Add(string key) => Add(key, key);
        public UltraGridColumn Add(string key, string caption)
        {
            if (Exists(key)) throw new ArgumentException("Key already exists: " + key);
            var c = new UltraGridColumn(key);
            if (caption != null && caption != key) c.Header.Caption = caption;
            Insert(c);
            band.layout?.Changed(true);
            return c;
        }
        public void AddRange(object[] columns)
        {
            foreach (var o in columns) if (o is UltraGridColumn c && !Exists(c.Key)) Insert(c);
            band.layout?.Changed(true);
        }
        public void Remove(string key) { int i = IndexOf(key); if (i >= 0) { List.RemoveAt(i); band.layout?.Changed(true); } }

        internal void Insert(UltraGridColumn c)
        {
            c.band = band;
            int pos = c.Header.RawPosition;
            List.Add(c);
            if (pos < 0) c.Header.RawPosition = int.MaxValue / 2 + List.Count;
            if (c.PendingSort == SortIndicator.Ascending || c.PendingSort == SortIndicator.Descending) c.SortIndicator = c.PendingSort;
        }
        internal void RemoveAt(int i) => List.RemoveAt(i);

        // Positions run 0..n-1 over all columns (hidden ones too), as the code searches by position.
        internal void NormalizePositions()
        {
            var order = new List<UltraGridColumn>(List);
            order.Sort((a, b) => a.Header.RawPosition != b.Header.RawPosition ? a.Header.RawPosition.CompareTo(b.Header.RawPosition) : List.IndexOf(a).CompareTo(List.IndexOf(b)));
            for (int i = 0; i < order.Count; i++) order[i].Header.RawPosition = i;
        }
        internal void MoveTo(UltraGridColumn column, int position)
        {
            NormalizePositions();
            var order = new List<UltraGridColumn>(List);
            order.Sort((a, b) => a.Header.RawPosition.CompareTo(b.Header.RawPosition));
            order.Remove(column);
            position = Math.Max(0, Math.Min(position, order.Count));
            order.Insert(position, column);
            for (int i = 0; i < order.Count; i++) order[i].Header.RawPosition = i;
        }

        public ColumnEnumerator GetEnumerator() => new ColumnEnumerator(List);
        IEnumerator<UltraGridColumn> IEnumerable<UltraGridColumn>.GetEnumerator() => List.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => List.GetEnumerator();
    }

    public class ColumnEnumerator : IEnumerator<UltraGridColumn>
    {
        private readonly UltraGridColumn[] items;
        private int pos = -1;
        internal ColumnEnumerator(List<UltraGridColumn> list) { items = list.ToArray(); }
        public bool MoveNext() => ++pos < items.Length;
        public void Reset() => pos = -1;
        public UltraGridColumn Current => items[pos];
        object IEnumerator.Current => Current;
        public void Dispose() { }
    }

    public class SortedColumnsCollection : IEnumerable<UltraGridColumn>
    {
        private readonly UltraGridBand band;
        internal readonly List<UltraGridColumn> List = new List<UltraGridColumn>();
        internal readonly List<bool> Descending = new List<bool>();
        internal readonly List<bool> GroupBy = new List<bool>();
        internal SortedColumnsCollection(UltraGridBand band) { this.band = band; }

        public UltraGridColumn this[int index] => List[index];
        public UltraGridColumn this[string key] { get { int i = IndexOf(key); return i < 0 ? null : List[i]; } }
        public int Count => List.Count;
        public int IndexOf(string key) { for (int i = 0; i < List.Count; i++) if (string.Equals(List[i].Key, key, StringComparison.OrdinalIgnoreCase)) return i; return -1; }
        public int IndexOf(UltraGridColumn column) => List.IndexOf(column);
        internal bool IsDescending(int i) => Descending[i];
        internal bool HasGroupBy { get { foreach (var g in GroupBy) if (g) return true; return false; } }

        public void Add(string key, bool descending) => Add(band.Columns[key], descending, false);
        public void Add(string key, bool descending, bool groupBy) => Add(band.Columns[key], descending, groupBy);
        public void Add(UltraGridColumn column, bool descending) => Add(column, descending, false);
        public void Add(UltraGridColumn column, bool descending, bool groupBy)
        {
            int i = List.IndexOf(column);
            if (i >= 0) { Descending[i] = descending; GroupBy[i] = groupBy; }
            else
            {
                // Group-by columns come before the plain sort columns.
                int at = groupBy ? GroupBy.FindAll(g => g).Count : List.Count;
                List.Insert(at, column); Descending.Insert(at, descending); GroupBy.Insert(at, groupBy);
            }
            band.SortOrFilterChanged(true);
        }
        public void Remove(UltraGridColumn column) { int i = List.IndexOf(column); if (i >= 0) { RemoveAt(i); band.SortOrFilterChanged(true); } }
        public void Remove(string key) { int i = IndexOf(key); if (i >= 0) { RemoveAt(i); band.SortOrFilterChanged(true); } }
        private void RemoveAt(int i) { List.RemoveAt(i); Descending.RemoveAt(i); GroupBy.RemoveAt(i); }
        public void Clear()
        {
            if (List.Count == 0) return;
            List.Clear(); Descending.Clear(); GroupBy.Clear();
            band.SortOrFilterChanged(true);
        }
        public void CopyFrom(SortedColumnsCollection source)
        {
            List.Clear(); Descending.Clear(); GroupBy.Clear();
            if (source != null)
                for (int i = 0; i < source.List.Count; i++)
                {
                    int c = band.Columns.IndexOf(source.List[i].Key);
                    if (c < 0) continue;
                    List.Add(band.Columns[c]); Descending.Add(source.Descending[i]); GroupBy.Add(source.GroupBy[i]);
                }
            band.SortOrFilterChanged(true);
        }
        internal void SetIndicator(UltraGridColumn column, SortIndicator value)
        {
            int i = List.IndexOf(column);
            if (value == SortIndicator.Ascending || value == SortIndicator.Descending)
            {
                if (i >= 0) Descending[i] = value == SortIndicator.Descending;
                else { List.Add(column); Descending.Add(value == SortIndicator.Descending); GroupBy.Add(false); }
            }
            else if (i >= 0) { if (GroupBy[i]) return; RemoveAt(i); }
            else return;
            band.SortOrFilterChanged(true);
        }

        IEnumerator<UltraGridColumn> IEnumerable<UltraGridColumn>.GetEnumerator() => List.GetEnumerator();
        public IEnumerator GetEnumerator() => List.ToArray().GetEnumerator();
    }

    public class UltraGridGroup
    {
        private Appearance cellAppearance;
        public UltraGridGroup() { Columns = new GroupColumnsCollection(); }
        public string Key { get; set; } = "";
        public GroupHeader Header { get; } = new GroupHeader();
        public GroupColumnsCollection Columns { get; }
        public Appearance CellAppearance { get => cellAppearance ?? (cellAppearance = new Appearance()); set => cellAppearance = value; }
    }

    public class GroupsCollection : IEnumerable<UltraGridGroup>
    {
        private readonly List<UltraGridGroup> list = new List<UltraGridGroup>();
        internal GroupsCollection(UltraGridBand band) { }
        public UltraGridGroup Add(UltraGridGroup group) { list.Add(group); return group; }
        public UltraGridGroup Add(string key) => Add(new UltraGridGroup { Key = key });
        public UltraGridGroup this[int index] => list[index];
        public UltraGridGroup this[string key] { get { foreach (var g in list) if (string.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase)) return g; return null; } }
        public int Count => list.Count;
        public void Clear() => list.Clear();
        public IEnumerator<UltraGridGroup> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    public class GroupColumnsCollection : IEnumerable<UltraGridColumn>
    {
        private readonly List<UltraGridColumn> list = new List<UltraGridColumn>();
        public void Add(UltraGridColumn column) { if (!list.Contains(column)) list.Add(column); }
        public UltraGridColumn this[int index] => list[index];
        public UltraGridColumn this[string key] { get { foreach (var c in list) if (string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase)) return c; return null; } }
        public int Count => list.Count;
        public IEnumerator<UltraGridColumn> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    public class SummarySettings
    {
        internal SummarySettings(string key, SummaryType type, UltraGridColumn source) { Key = key; SummaryType = type; SourceColumn = source; }
        public string Key { get; }
        public SummaryType SummaryType { get; set; }
        public UltraGridColumn SourceColumn { get; }
        public string DisplayFormat { get; set; } = "{0}";

        internal object Compute(IEnumerable<UltraGridRow> rows)
        {
            decimal sum = 0; int count = 0; object min = null, max = null;
            foreach (var r in rows)
            {
                if (r.IsFilteredOut || r.IsGroupByRow) continue;
                object v = r.Cells[SourceColumn].Value;
                if (v == null || v is DBNull) continue;
                count++;
                if (SummaryType == SummaryType.Sum || SummaryType == SummaryType.Average) { try { sum += Convert.ToDecimal(v); } catch { } }
                if (min == null || Compare(v, min) < 0) min = v;
                if (max == null || Compare(v, max) > 0) max = v;
            }
            switch (SummaryType)
            {
                case SummaryType.Sum: return sum;
                case SummaryType.Average: return count == 0 ? 0m : sum / count;
                case SummaryType.Count: return count;
                case SummaryType.Minimum: return min;
                case SummaryType.Maximum: return max;
                default: return null;
            }
        }
        private static int Compare(object a, object b) { try { return Comparer.Default.Compare(a, b); } catch { return string.Compare(a.ToString(), b.ToString(), StringComparison.Ordinal); } }

        internal string Format(object value)
        {
            try { return string.Format(DisplayFormat ?? "{0}", value); } catch { return Convert.ToString(value); }
        }
    }

    public class SummaryValue
    {
        internal SummaryValue(SummarySettings settings, object value) { SummarySettings = settings; Value = value; }
        public SummarySettings SummarySettings { get; }
        public string Key => SummarySettings.Key;
        public object Value { get; }
    }

    public class SummarySettingsCollection : IEnumerable<SummarySettings>
    {
        private readonly UltraGridBand band;
        private readonly List<SummarySettings> list = new List<SummarySettings>();
        internal SummarySettingsCollection(UltraGridBand band) { this.band = band; }
        public int Count => list.Count;
        public SummarySettings this[int index] => list[index];
        public SummarySettings this[string key] { get { int i = IndexOf(key); return i < 0 ? null : list[i]; } }
        public int IndexOf(string key) { for (int i = 0; i < list.Count; i++) if (string.Equals(list[i].Key, key, StringComparison.OrdinalIgnoreCase)) return i; return -1; }
        public SummarySettings Add(string key, SummaryType type, UltraGridColumn source)
        {
            var s = new SummarySettings(key, type, source);
            list.Add(s);
            band.layout?.Changed(false);
            return s;
        }
        public SummarySettings Add(SummaryType type, UltraGridColumn source) => Add(source.Key, type, source);
        public void Clear() { list.Clear(); band.layout?.Changed(false); }
        public IEnumerator<SummarySettings> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }
}
