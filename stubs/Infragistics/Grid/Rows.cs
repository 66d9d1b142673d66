// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// Rows, cells and their collections over the bound DataView rows.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>
    /// Builds row objects over the rows of a bound DataView. A RowsCollection resyncs its rows from
    /// the view while it is marked dirty, then sorts, filters and, when grouping is active, nests
    /// them under group-by rows, firing the grid's initialize events for rows and group rows it
    /// creates. Each row opens child bands on demand from the layout's data relations, and each
    /// cell reads and writes its value through the owning grid.
    /// </summary>
    public class UltraGridRow
    {
        internal UltraGridBase grid;
        internal UltraGridBand band;
        internal RowsCollection parentCollection;
        internal UltraGridRow parentRow;
        internal object listObject;
        internal bool filteredOut, dataChanged, expanded, hidden, activated, inInitializeRow, selected;
        internal int index = -1;
        private CellsCollection cells;
        private ChildBandsCollection childBands;
        private Appearance appearance;
        private Activation activation = Activation.AllowEdit;

        internal UltraGridRow(UltraGridBase grid, UltraGridBand band, object listObject)
        {
            this.grid = grid; this.band = band; this.listObject = listObject;
        }

        public CellsCollection Cells => cells ?? (cells = new CellsCollection(this));
        public int Index => index;
        public UltraGridBand Band => band;
        public object ListObject => listObject;
        public object Tag { get; set; }
        public bool IsFilteredOut => filteredOut;
        public virtual bool IsGroupByRow => false;
        public bool IsAddRow => listObject is DataRowView drv && drv.IsNew;
        public UltraGridRow ParentRow => parentRow;
        public bool IsActiveRow => grid != null && grid.ActiveRowInternal == this;
        public bool Activated => activated;
        public bool InInitializeRowEvent => inInitializeRow;
        public int Height => grid?.RowHeight ?? 20;
        public int VisibleIndex => grid == null ? -1 : grid.DisplayIndexOf(this);
        public bool Hidden { get => hidden; set { if (hidden != value) { hidden = value; grid?.DisplayChanged(); } } }
        public bool Expanded { get => expanded; set { if (expanded != value) { expanded = value; grid?.DisplayChanged(); } } }
        public bool IsExpanded => expanded;
        public bool Selected { get => selected; set { selected = value; grid?.RowSelectionChanged(this); } }
        public Activation Activation { get => activation; set { activation = value; grid?.InvalidateRow(this); } }
        public Appearance Appearance { get => appearance ?? (appearance = new Appearance()); set { appearance = value; grid?.InvalidateRow(this); } }
        internal Appearance AppearanceIfSet => appearance;

        public bool DataChanged
        {
            get
            {
                if (dataChanged) return true;
                if (cells != null) foreach (var c in cells.Created) if (c.IsInEditMode && c.DataChanged) return true;
                return false;
            }
        }

        public ChildBandsCollection ChildBands => childBands ?? (childBands = new ChildBandsCollection(this));
        internal ChildBandsCollection ChildBandsIfCreated => childBands;

        public bool HasChild() => HasChild(null);
        public bool HasChild(bool spanBands) => HasChild(null);
        public bool HasChild(UltraGridBand childBand)
        {
            if (childBands == null && !IsGroupByRow && listObject is DataRowView drv && band?.layout != null)
            {
                // Answered from the relations without opening child views.
                foreach (var b in band.layout.Bands)
                    if (b.parentBand == band && b.Relation != null && (childBand == null || b == childBand))
                        try { if (drv.Row.GetChildRows(b.Relation).Length > 0) return true; } catch { }
                return false;
            }
            foreach (UltraGridChildBand cb in ChildBands)
                if ((childBand == null || cb.Band == childBand) && cb.Rows.Count > 0) return true;
            return false;
        }
        public bool HasParent() => parentRow != null;
        public bool HasParent(UltraGridBand parentBand) { for (var p = parentRow; p != null; p = p.parentRow) if (parentBand == null || p.band == parentBand) return true; return false; }

        public UltraGridRow GetChild(ChildRow which)
        {
            foreach (UltraGridChildBand cb in ChildBands)
                if (cb.Rows.Count > 0) return which == ChildRow.First ? cb.Rows[0] : cb.Rows[cb.Rows.Count - 1];
            return null;
        }
        public UltraGridRow GetChild(ChildRow which, UltraGridBand childBand)
        {
            foreach (UltraGridChildBand cb in ChildBands)
                if (cb.Band == childBand && cb.Rows.Count > 0) return which == ChildRow.First ? cb.Rows[0] : cb.Rows[cb.Rows.Count - 1];
            return null;
        }

        public UltraGridRow GetSibling(SiblingRow which) => GetSibling(which, false, false);
        public UltraGridRow GetSibling(SiblingRow which, bool spanBands) => GetSibling(which, spanBands, false);
        /// <summary>
        /// spanBands is ignored in this stub, so siblings are only sought in this row's own
        /// collection; in Infragistics, passing true lets the search cross into sibling bands under
        /// the same parent.
        /// </summary>
        public UltraGridRow GetSibling(SiblingRow which, bool spanBands, bool excludeHidden)
        {
            var list = parentCollection?.List;
            if (list == null || list.Count == 0) return null;
            int i = list.IndexOf(this);
            Func<UltraGridRow, bool> ok = r => !excludeHidden || (!r.hidden && !r.filteredOut);
            switch (which)
            {
                case SiblingRow.First: foreach (var r in list) if (ok(r)) return r; return null;
                case SiblingRow.Last: for (int k = list.Count - 1; k >= 0; k--) if (ok(list[k])) return list[k]; return null;
                case SiblingRow.Next: for (int k = i + 1; k < list.Count; k++) if (ok(list[k])) return list[k]; return null;
                case SiblingRow.Previous: for (int k = i - 1; k >= 0; k--) if (ok(list[k])) return list[k]; return null;
            }
            return null;
        }
        public bool HasNextSibling() => GetSibling(SiblingRow.Next) != null;
        public bool HasNextSibling(bool spanBands) => HasNextSibling();
        public bool HasPrevSibling() => GetSibling(SiblingRow.Previous) != null;
        public bool HasPrevSibling(bool spanBands) => HasPrevSibling();

        public object GetCellValue(string columnKey) => Cells[columnKey].Value;
        public object GetCellValue(UltraGridColumn column) => Cells[column].Value;
        public string GetCellText(int columnIndex) => Cells[columnIndex].Text;
        public string GetCellText(string columnKey) => Cells[columnKey].Text;
        public string GetCellText(UltraGridColumn column) => Cells[column].Text;

        public bool Update() => grid == null || grid.UpdateRow(this);
        public void CancelUpdate() => grid?.CancelRowUpdate(this);
        public bool Delete() => Delete(true);
        public bool Delete(bool displayPrompt) => grid != null && grid.DeleteRow(this, displayPrompt);
        public void Activate() { if (grid != null) grid.ActiveRowInternal = this; }
        public void Refresh() => grid?.InvalidateRow(this);
        /// <summary>
        /// The action is ignored in this stub, so every RefreshRow value only repaints the row; in
        /// Infragistics, FireInitializeRow raises the InitializeRow event again and ReloadData
        /// reloads the row from its data source.
        /// </summary>
        public void Refresh(RefreshRow action) => grid?.InvalidateRow(this);

        public void ExpandAncestors() { for (var p = parentRow; p != null; p = p.parentRow) p.expanded = true; grid?.DisplayChanged(); }
        public void ExpandAll() { SetExpandedDeep(this, true); grid?.DisplayChanged(); }
        public void CollapseAll() { SetExpandedDeep(this, false); grid?.DisplayChanged(); }
        internal static void SetExpandedDeep(UltraGridRow row, bool value)
        {
            row.expanded = value;
            foreach (UltraGridChildBand cb in row.ChildBands)
                foreach (var r in cb.Rows.List) SetExpandedDeep(r, value);
        }
    }

    public enum RefreshRow { FireInitializeRow = 0, RefreshDisplay = 1, ReloadData = 2 }

    public class UltraGridGroupByRow : UltraGridRow
    {
        internal RowsCollection children;
        internal string pathKey;
        internal UltraGridGroupByRow(UltraGridBase grid, UltraGridBand band, UltraGridColumn column, object value) : base(grid, band, null)
        {
            Column = column; Value = value;
        }
        public override bool IsGroupByRow => true;
        public UltraGridColumn Column { get; }
        public object Value { get; internal set; }
        public RowsCollection Rows => children;
        public string Description
        {
            get
            {
                string mask = band?.Resolve(o => o.GroupByRowDescriptionMask, null) ?? "[caption] : [value] ([count] [count,items,item,items])";
                string valueText = children != null && children.List.Count > 0 ? FirstDataRowText() : Convert.ToString(Value);
                int count = children?.DataRowCount() ?? 0;
                string s = mask.Replace("[caption]", Column?.Header.Caption ?? "").Replace("[value]", valueText).Replace("[count]", count.ToString());
                s = s.Replace("[count,items,item,items]", count == 1 ? "item" : "items");
                return s;
            }
        }
        private string FirstDataRowText()
        {
            for (UltraGridRow r = children.List[0]; r != null;)
            {
                if (!r.IsGroupByRow) return r.Cells[Column].Text;
                var g = (UltraGridGroupByRow)r;
                r = g.children != null && g.children.List.Count > 0 ? g.children.List[0] : null;
            }
            return Convert.ToString(Value);
        }
    }

    internal static class OverrideExt
    {
        internal static string Resolve(this UltraGridBand band, Func<UltraGridOverride, string> get, string deflt)
        {
            var o = band.OverrideIfSet; if (o != null) { var v = get(o); if (v != null) return v; }
            if (band.layout != null) { var v = get(band.layout.Override); if (v != null) return v; }
            return deflt;
        }
    }

    public class RowEnumerator : IEnumerator<UltraGridRow>
    {
        private readonly UltraGridRow[] items;
        private int pos = -1;
        internal RowEnumerator(List<UltraGridRow> list) { items = list.ToArray(); }
        public bool MoveNext() => ++pos < items.Length;
        public void Reset() => pos = -1;
        public UltraGridRow Current => items[pos];
        object IEnumerator.Current => Current;
        public void Dispose() { }
    }

    public class RowsCollection : IEnumerable<UltraGridRow>
    {
        internal readonly UltraGridBase grid;
        internal readonly UltraGridBand band;
        internal readonly UltraGridRow parentRow;
        internal DataView view;                       // source rows (null for the rows under a group-by row)
        internal bool dirty;
        internal List<UltraGridRow> DataRows = new List<UltraGridRow>();
        internal List<UltraGridRow> list = new List<UltraGridRow>();
        private Dictionary<DataRow, UltraGridRow> map = new Dictionary<DataRow, UltraGridRow>();

        internal RowsCollection(UltraGridBase grid, UltraGridBand band, UltraGridRow parentRow, DataView view)
        {
            this.grid = grid; this.band = band; this.parentRow = parentRow; this.view = view; dirty = view != null;
        }

        internal List<UltraGridRow> List { get { EnsureSynced(); return list; } }

        public UltraGridBand Band => band;
        public UltraGridRow ParentRow => parentRow;
        public int Count => List.Count;
        public UltraGridRow this[int index] => List[index];
        public RowEnumerator GetEnumerator() => new RowEnumerator(List);
        IEnumerator<UltraGridRow> IEnumerable<UltraGridRow>.GetEnumerator() => ((IEnumerable<UltraGridRow>)List.ToArray()).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => List.ToArray().GetEnumerator();

        public bool IsGroupByRows { get { var l = List; return l.Count > 0 && l[0].IsGroupByRow; } }
        public int FilteredInRowCount { get { int n = 0; foreach (var r in List) if (!r.filteredOut) n++; return n; } }
        public int VisibleRowCount { get { int n = 0; CountVisible(List, ref n); return n; } }
        private void CountVisible(List<UltraGridRow> rows, ref int n)
        {
            foreach (var r in rows)
            {
                if (r.filteredOut || r.hidden) continue;
                n++;
                if (r.expanded) foreach (UltraGridChildBand cb in r.ChildBands) CountVisible(cb.Rows.List, ref n);
            }
        }

        public UltraGridRow GetRowAtVisibleIndex(int visibleIndex)
        {
            var flat = new List<UltraGridRow>();
            Flatten(List, flat);
            return visibleIndex >= 0 && visibleIndex < flat.Count ? flat[visibleIndex] : null;
        }
        private static void Flatten(List<UltraGridRow> rows, List<UltraGridRow> into)
        {
            foreach (var r in rows)
            {
                if (r.filteredOut || r.hidden) continue;
                into.Add(r);
                if (r.expanded) foreach (UltraGridChildBand cb in r.ChildBands) Flatten(cb.Rows.List, into);
            }
        }

        public UltraGridRow[] GetAllNonGroupByRows() { var l = new List<UltraGridRow>(); CollectData(List, l, false); return l.ToArray(); }
        public UltraGridRow[] GetFilteredInNonGroupByRows() { var l = new List<UltraGridRow>(); CollectData(List, l, true); return l.ToArray(); }
        private static void CollectData(List<UltraGridRow> rows, List<UltraGridRow> into, bool filteredIn)
        {
            foreach (var r in rows)
            {
                if (r.IsGroupByRow) { if (!(filteredIn && r.filteredOut)) CollectData(((UltraGridGroupByRow)r).children.List, into, filteredIn); }
                else if (!(filteredIn && r.filteredOut)) into.Add(r);
            }
        }
        internal int DataRowCount() { int n = 0; foreach (var r in GetAllNonGroupByRows()) if (!r.filteredOut) n++; return n; }

        public void ExpandAll() => ExpandAll(true);
        public void ExpandAll(bool recursive) { foreach (var r in List) { if (recursive) UltraGridRow.SetExpandedDeep(r, true); else r.expanded = true; } grid?.DisplayChanged(); }
        public void CollapseAll() => CollapseAll(true);
        public void CollapseAll(bool recursive) { foreach (var r in List) { if (recursive) UltraGridRow.SetExpandedDeep(r, false); else r.expanded = false; } grid?.DisplayChanged(); }

        internal UltraGridRow FindByDataRow(DataRow row)
        {
            EnsureSynced();
            return row != null && map.TryGetValue(row, out var r) ? r : null;
        }

        internal void MarkDirty() { if (view != null) dirty = true; }

        internal void EnsureSynced()
        {
            int guard = 0;
            while (dirty && view != null && guard++ < 5) Sync();
        }

        private void Sync()
        {
            dirty = false;
            var newMap = new Dictionary<DataRow, UltraGridRow>();
            var rows = new List<UltraGridRow>(view.Count);
            var created = new List<UltraGridRow>();
            for (int i = 0; i < view.Count; i++)
            {
                DataRowView drv;
                try { drv = view[i]; } catch { continue; }
                var dr = drv.Row;
                if (newMap.ContainsKey(dr)) continue;
                if (!map.TryGetValue(dr, out var r))
                {
                    r = new UltraGridRow(grid, band, drv) { parentCollection = this, parentRow = parentRow };
                    created.Add(r);
                }
                else r.listObject = drv;
                newMap[dr] = r;
                rows.Add(r);
            }
            foreach (var old in map.Values) if (!newMap.ContainsKey(((DataRowView)old.listObject).Row) || old.parentCollection != this) old.index = -1;
            map = newMap;
            DataRows = rows;
            Arrange();
            foreach (var r in created) grid.FireInitializeRow(r, false);
            grid.RowsSynced(this);
        }

        // Sorts, filters and groups the data rows into the list the code sees.
        internal void Arrange()
        {
            var sorted = new List<UltraGridRow>(DataRows);
            var sc = band.SortedColumns;
            if (sc.Count > 0) StableSort(sorted, sc);
            foreach (var r in sorted) r.filteredOut = !band.ColumnFilters.Passes(r);
            bool group = grid != null && grid.GroupingActive(band) && !(parentRow is UltraGridGroupByRow);
            if (group)
            {
                var cols = new List<UltraGridColumn>();
                for (int i = 0; i < sc.Count; i++) if (sc.GroupBy[i]) cols.Add(sc[i]);
                list = BuildGroups(sorted, cols, 0, parentRow, "");
            }
            else
            {
                foreach (var r in sorted) { r.parentCollection = this; r.parentRow = parentRow; }
                list = sorted;
            }
            for (int i = 0; i < list.Count; i++) list[i].index = i;
        }

        private List<UltraGridRow> BuildGroups(List<UltraGridRow> rows, List<UltraGridColumn> cols, int level, UltraGridRow parent, string path)
        {
            if (level >= cols.Count)
            {
                foreach (var r in rows) { r.parentRow = parent; }
                return rows;
            }
            var col = cols[level];
            var result = new List<UltraGridRow>();
            var created = new List<UltraGridGroupByRow>();
            int start = 0;
            while (start < rows.Count)
            {
                string text = rows[start].Cells[col].Text ?? "";
                int end = start + 1;
                while (end < rows.Count && string.Equals(rows[end].Cells[col].Text ?? "", text, StringComparison.CurrentCultureIgnoreCase)) end++;
                string key = path + "\u0001" + col.Key + "=" + text;
                var g = grid.GroupRow(key, band, col, rows[start].Cells[col].Value, out bool isNew);
                g.parentCollection = this; g.parentRow = parent; g.pathKey = key;
                var childRows = rows.GetRange(start, end - start);
                var childCollection = new RowsCollection(grid, band, g, null);
                childCollection.list = BuildGroups(childRows, cols, level + 1, g, key);
                foreach (var r in childCollection.list) r.parentCollection = childCollection;
                for (int i = 0; i < childCollection.list.Count; i++) childCollection.list[i].index = i;
                childCollection.DataRows = childRows;
                g.children = childCollection;
                g.filteredOut = childCollection.list.TrueForAll(r => r.filteredOut);
                result.Add(g);
                if (isNew) created.Add(g);
                start = end;
            }
            foreach (var g in created) grid.FireInitializeGroupByRow(g);
            return result;
        }

        private static void StableSort(List<UltraGridRow> rows, SortedColumnsCollection sc)
        {
            var keyed = new List<KeyValuePair<int, UltraGridRow>>();
            for (int i = 0; i < rows.Count; i++) keyed.Add(new KeyValuePair<int, UltraGridRow>(i, rows[i]));
            keyed.Sort((a, b) =>
            {
                bool an = a.Value.IsAddRow, bn = b.Value.IsAddRow;
                if (an != bn) return an ? 1 : -1;
                for (int k = 0; k < sc.Count; k++)
                {
                    int c = CompareValues(a.Value.Cells[sc[k]].Value, b.Value.Cells[sc[k]].Value);
                    if (c != 0) return sc.IsDescending(k) ? -c : c;
                }
                return a.Key.CompareTo(b.Key);
            });
            for (int i = 0; i < rows.Count; i++) rows[i] = keyed[i].Value;
        }

        internal static int CompareValues(object a, object b)
        {
            bool an = a == null || a is DBNull, bn = b == null || b is DBNull;
            if (an || bn) return an == bn ? 0 : (an ? -1 : 1);
            if (a is string sa && b is string sb) return string.Compare(sa, sb, StringComparison.CurrentCultureIgnoreCase);
            try { if (a.GetType() == b.GetType() && a is IComparable ca) return ca.CompareTo(b); } catch { }
            try { return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b)); } catch { }
            return string.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase);
        }
    }

    public class UltraGridChildBand
    {
        private RowsCollection rows;
        private readonly Func<RowsCollection> factory;
        internal UltraGridChildBand(UltraGridRow parentRow, UltraGridBand band, int index, Func<RowsCollection> factory)
        {
            ParentRow = parentRow; Band = band; Index = index; this.factory = factory;
        }
        public UltraGridRow ParentRow { get; }
        public UltraGridBand Band { get; }
        public int Index { get; }
        public RowsCollection Rows => rows ?? (rows = factory());
        internal RowsCollection RowsIfCreated => rows;
    }

    public class ChildBandsCollection : IEnumerable<UltraGridChildBand>
    {
        private readonly List<UltraGridChildBand> list = new List<UltraGridChildBand>();
        internal ChildBandsCollection(UltraGridRow row)
        {
            if (row is UltraGridGroupByRow g)
            {
                list.Add(new UltraGridChildBand(row, row.band, 0, () => g.children ?? new RowsCollection(row.grid, row.band, row, null)));
                return;
            }
            var grid = row.grid;
            var layout = row.band?.layout;
            if (grid == null || layout == null || !(row.listObject is DataRowView drv)) return;
            foreach (var b in layout.Bands)
            {
                if (b.parentBand != row.band || b.Relation == null) continue;
                var band = b;
                list.Add(new UltraGridChildBand(row, band, list.Count, () =>
                {
                    DataView child;
                    try { child = ((DataRowView)row.listObject).CreateChildView(band.Relation); } catch { child = null; }
                    return grid.CreateChildRows(band, row, child);
                }));
            }
        }
        public int Count => list.Count;
        public UltraGridChildBand this[int index] => list[index];
        public UltraGridChildBand this[string key] { get { foreach (var c in list) if (string.Equals(c.Band.Key, key, StringComparison.OrdinalIgnoreCase)) return c; return null; } }
        public UltraGridChildBand this[UltraGridBand band] { get { foreach (var c in list) if (c.Band == band) return c; return null; } }
        public UltraGridChildBand this[object key]
        {
            get
            {
                if (key is UltraGridBand b) return this[b];
                if (key is string s) return this[s];
                return this[Convert.ToInt32(key)];
            }
        }
        public IEnumerator<UltraGridChildBand> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
        internal IEnumerable<UltraGridChildBand> Items => list;
    }

    public class UltraGridCell
    {
        internal readonly UltraGridRow row;
        internal readonly UltraGridColumn column;
        internal object unboundValue = DBNull.Value;
        internal bool dataChanged, hasOriginal;
        internal object originalValue;
        private Activation activation = Activation.AllowEdit;
        private ColumnStyle style;
        private IValueList valueList;
        private Appearance appearance, buttonAppearance;

        internal UltraGridCell(UltraGridRow row, UltraGridColumn column) { this.row = row; this.column = column; }

        public UltraGridRow Row => row;
        public UltraGridColumn Column => column;
        public UltraGridBand Band => row.band;
        public object Tag { get; set; }
        public object EditorComponent { get; set; }

        public object Value
        {
            get => UltraGridBase.ReadCellValue(this);
            set { if (row.grid != null) row.grid.SetCellValue(this, value, true); else UltraGridBase.WriteCellValue(this, value); }
        }
        /// <summary>
        /// storeInUndo is ignored in this stub and no undo history is kept; in Infragistics,
        /// passing true records the change so the user can undo it.
        /// </summary>
        public void SetValue(object value, bool storeInUndo) => Value = value;
        public object OriginalValue => hasOriginal ? originalValue : Value;
        public string Text => row.grid != null ? row.grid.GetCellText(this) : Convert.ToString(Value);
        public bool DataChanged => dataChanged || (IsInEditMode && row.grid.EditorTextChanged(this));

        public IValueList ValueList { get => valueList; set { valueList = value; row.grid?.InvalidateRow(row); } }
        public IValueList ValueListResolved => valueList ?? column.ValueList;
        public Activation Activation { get => activation; set { activation = value; row.grid?.InvalidateRow(row); } }
        internal Activation ActivationResolved
        {
            get
            {
                var a = activation;
                if (row.Activation > a) a = row.Activation;
                if (column.CellActivation > a) a = column.CellActivation;
                return a;
            }
        }
        public ColumnStyle Style { get => style; set { style = value; row.grid?.InvalidateRow(row); } }
        public ColumnStyle StyleResolved
        {
            get
            {
                if (style != ColumnStyle.Default) return style;
                if (column.Style != ColumnStyle.Default) return column.Style;
                if (ValueListResolved != null) return ColumnStyle.DropDown;
                var t = column.DataType;
                if (t == typeof(bool)) return ColumnStyle.CheckBox;
                if (t == typeof(DateTime)) return ColumnStyle.Date;
                return ColumnStyle.Edit;
            }
        }
        public Appearance Appearance { get => appearance ?? (appearance = new Appearance()); set { appearance = value; row.grid?.InvalidateRow(row); } }
        public Appearance ButtonAppearance { get => buttonAppearance ?? (buttonAppearance = new Appearance()); set => buttonAppearance = value; }
        internal Appearance AppearanceIfSet => appearance;

        public bool IsInEditMode => row.grid != null && row.grid.IsCellInEditMode(this);
        public bool IsActiveCell => row.grid != null && row.grid.ActiveCellInternal == this;
        public int SelStart { get => row.grid?.EditorSelStart(this) ?? 0; set => row.grid?.SetEditorSelection(this, value, -1); }
        public int SelLength { get => row.grid?.EditorSelLength(this) ?? 0; set => row.grid?.SetEditorSelection(this, -1, value); }
        public string SelText => row.grid?.EditorSelText(this) ?? "";
        public EmbeddableEditorBase EditorResolved => row.grid?.EditorFor(this);

        public void Activate() { if (row.grid != null) row.grid.ActiveCellInternal = this; }
        public void CancelUpdate() => row.grid?.CancelCellUpdate(this);
        public void Refresh() => row.grid?.InvalidateRow(row);
        public UIElement GetUIElement() => row.grid?.CellElement(this);
        public UIElement GetUIElement(RowScrollRegion rowScrollRegion, object colScrollRegion) => row.grid?.CellElement(this);

        public bool IsMergedWith(UltraGridCell other)
        {
            if (other == null || other.column != column || other == this) return false;
            var ms = column.MergedCellStyle;
            if (ms != MergedCellStyle.Always && ms != MergedCellStyle.OnlyWhenSorted) return false;
            if (column.MergedCellEvaluator != null) return column.MergedCellEvaluator.ShouldCellsBeMerged(other.row, row, column);
            if (column.MergedCellEvaluationType == MergedCellEvaluationType.MergeSameValue) return Equals(Value, other.Value);
            return Text == other.Text;
        }
    }

    public class CellsCollection : IEnumerable<UltraGridCell>
    {
        private readonly UltraGridRow row;
        private readonly Dictionary<UltraGridColumn, UltraGridCell> cells = new Dictionary<UltraGridColumn, UltraGridCell>();
        internal CellsCollection(UltraGridRow row) { this.row = row; }
        internal IEnumerable<UltraGridCell> Created => cells.Values;

        private ColumnsCollection Columns => row.band.Columns;
        public int Count => row.IsGroupByRow ? 0 : Columns.Count;
        public UltraGridCell this[int index] => this[Columns[index]];
        public UltraGridCell this[string key] => this[Columns[key]];
        public UltraGridCell this[UltraGridColumn column]
        {
            get
            {
                if (column == null) throw new ArgumentNullException(nameof(column));
                if (!cells.TryGetValue(column, out var c)) { c = new UltraGridCell(row, column); cells[column] = c; }
                return c;
            }
        }
        public int IndexOf(string key) => Columns.IndexOf(key);
        public int IndexOf(UltraGridColumn column) => Columns.IndexOf(column);
        public int IndexOf(UltraGridCell cell) => cell == null ? -1 : Columns.IndexOf(cell.column);
        public bool Exists(string key) => Columns.IndexOf(key) >= 0;
        public IEnumerator<UltraGridCell> GetEnumerator()
        {
            var list = new List<UltraGridCell>();
            if (!row.IsGroupByRow) foreach (var c in Columns) list.Add(this[c]);
            return list.GetEnumerator();
        }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Selected
    {
        internal UltraGridBase grid;
        internal Selected(UltraGridBase grid) { this.grid = grid; Cells = new SelectedCellsCollection(grid); Rows = new SelectedRowsCollection(grid); }
        internal Selected(List<UltraGridCell> cells) { Cells = new SelectedCellsCollection(cells); Rows = new SelectedRowsCollection(null); }
        public SelectedCellsCollection Cells { get; }
        public SelectedRowsCollection Rows { get; }
    }

    public class SelectedCellsCollection : IEnumerable<UltraGridCell>
    {
        private readonly UltraGridBase grid;
        private readonly List<UltraGridCell> fixedList;
        internal SelectedCellsCollection(UltraGridBase grid) { this.grid = grid; }
        internal SelectedCellsCollection(List<UltraGridCell> cells) { fixedList = cells; }
        private List<UltraGridCell> Items => fixedList ?? grid?.SelectedCellsList() ?? new List<UltraGridCell>();
        public int Count => Items.Count;
        public UltraGridCell this[int index] => Items[index];
        public void Clear() { if (fixedList != null) fixedList.Clear(); else grid?.ClearCellSelection(); }
        public IEnumerator<UltraGridCell> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class SelectedRowsCollection : IEnumerable<UltraGridRow>
    {
        private readonly UltraGridBase grid;
        internal SelectedRowsCollection(UltraGridBase grid) { this.grid = grid; }
        private List<UltraGridRow> Items => grid?.SelectedRowsList() ?? new List<UltraGridRow>();
        public int Count => Items.Count;
        public UltraGridRow this[int index] => Items[index];
        public void Clear() => grid?.ClearRowSelection();
        public IEnumerator<UltraGridRow> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
