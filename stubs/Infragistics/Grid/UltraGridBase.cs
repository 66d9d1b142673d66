// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// The common base of the grid, the combo and the drop-down: binding to a DataView (or the table
// of a DataTable/DataSet), the bands built from the table and its child relations, the rows and
// cells over the DataRowViews, the active row and cell, and the events the code handles.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinGrid
{
    [ToolboxItem(false)]
    public partial class UltraGridBase : UltraControlBase
    {
        private readonly UltraGridLayout layout;
        private object dataSource;
        private string dataMember = "";
        private DataView boundView;
        private RowsCollection rows;
        private bool initializing, pendingBind;
        private UltraGridRow activeRow;
        private UltraGridCell activeCell;
        private readonly RowScrollRegion rowScrollRegion;
        internal readonly RowScrollRegionsCollection RowScrollRegionsInternal;
        private readonly List<RowsCollection> childCollections = new List<RowsCollection>();
        private Dictionary<string, UltraGridGroupByRow> groupRows = new Dictionary<string, UltraGridGroupByRow>();
        private readonly Selected selected;
        internal bool suppressInitializeRow;

        public UltraGridBase()
        {
            layout = new UltraGridLayout(this);
            layout.Bands.Add(new UltraGridBand("Band 0", -1));
            rowScrollRegion = new RowScrollRegion(this);
            RowScrollRegionsInternal = new RowScrollRegionsCollection(rowScrollRegion);
            selected = new Selected(this);
            InitDisplay();
        }

        // ---- events the code handles ----
        public event EventHandler<InitializeLayoutEventArgs> InitializeLayout;
        public event EventHandler<InitializeRowEventArgs> InitializeRow;
        public event EventHandler<InitializeGroupByRowEventArgs> InitializeGroupByRow;
        public event EventHandler<BandEventArgs> AfterSortChange;
        public event EventHandler<AfterRowFilterChangedEventArgs> AfterRowFilterChanged;
        public event EventHandler<BeforeCustomRowFilterDialogEventArgs> BeforeCustomRowFilterDialog;

        protected virtual void OnInitializeLayout(InitializeLayoutEventArgs e) => InitializeLayout?.Invoke(this, e);
        protected virtual void OnInitializeRow(InitializeRowEventArgs e) => InitializeRow?.Invoke(this, e);
        protected virtual void OnInitializeGroupByRow(InitializeGroupByRowEventArgs e) => InitializeGroupByRow?.Invoke(this, e);
        protected virtual void OnAfterSortChange(BandEventArgs e) => AfterSortChange?.Invoke(this, e);
        protected virtual void OnAfterRowFilterChanged(AfterRowFilterChangedEventArgs e) => AfterRowFilterChanged?.Invoke(this, e);
        protected virtual void OnBeforeCustomRowFilterDialog(BeforeCustomRowFilterDialogEventArgs e) => BeforeCustomRowFilterDialog?.Invoke(this, e);

        // Hooks the grid subclass turns into its own events.
        internal virtual void RaiseBeforeCellUpdate(BeforeCellUpdateEventArgs e) { }
        internal virtual void RaiseAfterCellUpdate(CellEventArgs e) { }
        internal virtual void RaiseBeforeRowUpdate(CancelableRowEventArgs e) { }
        internal virtual void RaiseAfterRowUpdate(RowEventArgs e) { }
        internal virtual void RaiseBeforeRowsDeleted(BeforeRowsDeletedEventArgs e) { }
        internal virtual void RaiseAfterRowsDeleted() { }
        internal virtual void RaiseBeforeRowActivate(RowEventArgs e) { }
        internal virtual void RaiseAfterRowActivate() { }
        internal virtual void RaiseAfterCellActivate() { }
        internal virtual void RaiseError(ErrorEventArgs e) { }
        internal virtual void RaiseCellDataError(CellDataErrorEventArgs e) { }

        // ---- properties ----
        public UltraGridLayout DisplayLayout => layout;
        public RowScrollRegion ActiveRowScrollRegion => rowScrollRegion;
        public Selected Selected => selected;
        public new bool Focused => ContainsFocus;
        internal virtual bool EditingAllowed => false;

        public RowsCollection Rows
        {
            get
            {
                if (rows == null) rows = new RowsCollection(this, layout.Bands.Count > 0 ? layout.Bands[0] : new UltraGridBand("", -1), null, null);
                rows.EnsureSynced();
                return rows;
            }
        }

        [DefaultValue(null), AttributeProvider(typeof(IListSource))]
        public object DataSource
        {
            get => dataSource;
            set { dataSource = value; if (initializing) pendingBind = true; else Bind(); }
        }

        [DefaultValue("")]
        public string DataMember
        {
            get => dataMember;
            set { dataMember = value ?? ""; if (initializing) pendingBind = true; else if (dataSource != null) Bind(); }
        }

        public void SetDataBinding(object source, string member) { dataSource = source; dataMember = member ?? ""; if (initializing) pendingBind = true; else Bind(); }

        internal DataView BoundView => boundView;

        public UltraGridRow ActiveRow { get => ActiveRowInternal; set => ActiveRowInternal = value; }

        internal UltraGridRow ActiveRowInternal
        {
            get { if (activeRow != null && activeRow.index < 0 && !activeRow.IsGroupByRow) { activeRow = null; activeCell = null; } return activeRow; }
            set => SetActiveRow(value, true);
        }

        internal UltraGridCell ActiveCellInternal
        {
            get { var r = ActiveRowInternal; return r == null ? null : activeCell; }
            set => SetActiveCell(value, true);
        }

        // ---- ISupportInitialize: the data source set in a designer file binds at EndInit ----
        public override void BeginInit() { initializing = true; base.BeginInit(); }
        protected override void OnEndInit()
        {
            base.OnEndInit();
            initializing = false;
            if (pendingBind || dataSource != null) { pendingBind = false; Bind(); }
        }

        // ---- binding ----
        // Binds again only when the source now resolves to another view; otherwise the rows are re-read.
        public void DataBind()
        {
            var view = ResolveView(dataSource, dataMember);
            if (view != null && view == boundView && rows != null) { rows.MarkDirty(); rows.EnsureSynced(); RefreshDisplay(false); return; }
            Bind();
        }

        private void Bind()
        {
            ExitEditModeInternal(false);
            if (boundView != null) boundView.ListChanged -= BoundView_ListChanged;
            DataView view = ResolveView(dataSource, dataMember);
            activeRow = null; activeCell = null;
            groupRows = new Dictionary<string, UltraGridGroupByRow>();
            ReleaseChildViews();
            boundView = view;
            if (view == null)
            {
                rows = null;
                RefreshDisplay(true);
                return;
            }
            BuildBands(view.Table);
            view.ListChanged += BoundView_ListChanged;
            rows = new RowsCollection(this, layout.Bands[0], null, view);
            OnInitializeLayout(new InitializeLayoutEventArgs(layout));
            rows.EnsureSynced();
            RefreshDisplay(true);
            OnBound();
        }

        internal virtual void OnBound() { }

        internal static DataView ResolveView(object source, string member)
        {
            switch (source)
            {
                case null: return null;
                case DataView dv: return dv;
                case DataTable dt: return dt.DefaultView;
                case DataSet ds:
                    {
                        if (ds.Tables.Count == 0) return null;
                        string name = member;
                        // A dotted member such as "Orders.OrderLines" is cut at the first dot, so
                        // this stub binds to the parent table and ignores the relation. Standard
                        // WinForms binding to a DataSet, which the real grid uses, follows the
                        // relation path to the child rows instead.
                        if (!string.IsNullOrEmpty(name) && name.Contains(".")) name = name.Substring(0, name.IndexOf('.'));
                        if (!string.IsNullOrEmpty(name) && ds.Tables.Contains(name)) return ds.Tables[name].DefaultView;
                        return ds.Tables[0].DefaultView;
                    }
                case BindingSource bs: return ResolveView(bs.List, "");
                case IListSource ls:
                    try { return ResolveView(ls.GetList(), member); } catch { return null; }
                // Any other source gives null in this stub, so the grid shows no rows and builds
                // no bands. The real UltraGrid binds to any IList, IBindingList or ITypedList,
                // such as a List<T>, an array or a BindingSource over objects. Because the
                // BindingSource case above also lands here when its list is not a DataView, a
                // BindingSource over plain objects shows nothing in this stub.
                default: return null;
            }
        }

        // Band 0 is the table; child bands follow its child relations. Bands, columns and their
        // settings are kept when the same table (by name) is bound again.
        private void BuildBands(DataTable table)
        {
            UltraGridBand band0 = layout.Bands.Count > 0 ? layout.Bands[0] : null;
            if (band0 == null || !string.Equals(band0.Key, table.TableName, StringComparison.OrdinalIgnoreCase))
            {
                UltraGridBand preset = null;
                foreach (var b in layout.BandsSerializer) if (string.Equals(b.Key, table.TableName, StringComparison.OrdinalIgnoreCase)) { preset = b; break; }
                if (preset == null && layout.BandsSerializer.Count > 0 && layout.BandsSerializer.List[0].ParentIndex < 0) preset = layout.BandsSerializer.List[0];
                bool keep = band0 != null && band0.Columns.Count > 0 && SameSchema(band0, table);
                if (!keep)
                {
                    // An unbound grid's empty band 0 takes the table, keeping what the code set on it.
                    if (preset != null) band0 = preset;
                    else if (band0 != null && band0.Columns.Count == 0) band0.Key = table.TableName;
                    else band0 = new UltraGridBand(table.TableName, -1);
                }
            }
            var bands = new List<UltraGridBand>();
            var old = new List<UltraGridBand>(layout.Bands.List);
            layout.Bands.Clear();
            band0.Relation = null; band0.parentBand = null;
            layout.Bands.Add(band0);
            SyncColumns(band0, table);
            var seen = new HashSet<DataTable> { table };
            AddChildBands(band0, table, old, seen, 1);
        }

        private static bool SameSchema(UltraGridBand band, DataTable table)
        {
            foreach (var c in band.Columns) if (c.IsBound && !table.Columns.Contains(c.Key)) return false;
            return true;
        }

        private void AddChildBands(UltraGridBand parent, DataTable table, List<UltraGridBand> old, HashSet<DataTable> seen, int depth)
        {
            if (depth >= layout.MaxBandDepth) return;
            foreach (DataRelation rel in table.ChildRelations)
            {
                if (seen.Contains(rel.ChildTable)) continue;
                UltraGridBand band = old.Find(b => b.parentBand == parent && string.Equals(b.Key, rel.RelationName, StringComparison.OrdinalIgnoreCase));
                if (band == null) foreach (var b in layout.BandsSerializer) if (string.Equals(b.Key, rel.RelationName, StringComparison.OrdinalIgnoreCase)) band = b;
                if (band == null) band = new UltraGridBand(rel.RelationName, parent.Index);
                band.Relation = rel; band.parentBand = parent;
                layout.Bands.Add(band);
                SyncColumns(band, rel.ChildTable);
                seen.Add(rel.ChildTable);
                AddChildBands(band, rel.ChildTable, old, seen, depth + 1);
                seen.Remove(rel.ChildTable);
            }
        }

        private static void SyncColumns(UltraGridBand band, DataTable table)
        {
            for (int i = band.Columns.Count - 1; i >= 0; i--)
            {
                var c = band.Columns[i];
                if (table.Columns.Contains(c.Key)) c.DataColumn = table.Columns[c.Key];
                else if (c.IsBound) band.Columns.RemoveAt(i);
            }
            foreach (DataColumn dc in table.Columns)
            {
                if (band.Columns.Exists(dc.ColumnName)) continue;
                var c = new UltraGridColumn(dc.ColumnName) { DataColumn = dc };
                band.Columns.Insert(c);
            }
            band.Columns.NormalizePositions();
        }

        private void BoundView_ListChanged(object sender, ListChangedEventArgs e)
        {
            switch (e.ListChangedType)
            {
                case ListChangedType.ItemChanged:
                    {
                        if (rows == null) return;
                        UltraGridRow r = null;
                        if (!rows.dirty && e.NewIndex >= 0 && e.NewIndex < boundView.Count)
                            try { r = rows.FindByDataRow(boundView[e.NewIndex].Row); } catch { }
                        if (r == null) { rows.MarkDirty(); DisplayChanged(); return; }
                        RowDataChanged(r);
                        break;
                    }
                case ListChangedType.PropertyDescriptorAdded:
                case ListChangedType.PropertyDescriptorDeleted:
                case ListChangedType.PropertyDescriptorChanged:
                    if (layout.Bands.Count > 0 && boundView?.Table != null) SyncColumns(layout.Bands[0], boundView.Table);
                    LayoutChanged(true);
                    break;
                default:
                    rows?.MarkDirty();
                    DisplayChanged();
                    break;
            }
        }

        private void ChildView_ListChanged(object sender, ListChangedEventArgs e)
        {
            foreach (var rc in childCollections.ToArray())
                if (rc.view == sender)
                {
                    if (e.ListChangedType == ListChangedType.ItemChanged && !rc.dirty && e.NewIndex >= 0 && e.NewIndex < rc.view.Count)
                    {
                        var r = rc.FindByDataRow(rc.view[e.NewIndex].Row);
                        if (r != null) { RowDataChanged(r); continue; }
                    }
                    rc.MarkDirty();
                }
            DisplayChanged();
        }

        private void RowDataChanged(UltraGridRow r)
        {
            bool was = r.filteredOut;
            r.filteredOut = !r.band.ColumnFilters.Passes(r);
            if (!suppressInitializeRow) FireInitializeRow(r, true);
            if (was != r.filteredOut) DisplayChanged(); else InvalidateRow(r);
        }

        internal RowsCollection CreateChildRows(UltraGridBand band, UltraGridRow parent, DataView view)
        {
            var rc = new RowsCollection(this, band, parent, view);
            if (view != null)
            {
                view.ListChanged += ChildView_ListChanged;
                childCollections.Add(rc);
            }
            return rc;
        }

        // Child views listen to their table; they are closed when the grid binds again or is disposed.
        private void ReleaseChildViews()
        {
            foreach (var rc in childCollections)
                if (rc.view != null) { rc.view.ListChanged -= ChildView_ListChanged; try { rc.view.Dispose(); } catch { } }
            childCollections.Clear();
        }

        internal void RowsSynced(RowsCollection rc)
        {
            if (rc == rows)
            {
                if (activeRow != null && !activeRow.IsGroupByRow && activeRow.index < 0) { activeRow = null; activeCell = null; }
                DisplayChanged();
            }
        }

        internal void FireInitializeRow(UltraGridRow r, bool reInitialize)
        {
            if (r.inInitializeRow) return;
            r.inInitializeRow = true;
            try { OnInitializeRow(new InitializeRowEventArgs(r, reInitialize)); }
            catch (Exception) { }
            finally { r.inInitializeRow = false; }
        }

        internal void FireInitializeGroupByRow(UltraGridGroupByRow g)
        {
            try { OnInitializeGroupByRow(new InitializeGroupByRowEventArgs(g, false)); } catch (Exception) { }
        }

        internal bool GroupingActive(UltraGridBand band) => layout.GroupByActive && band.SortedColumns.HasGroupBy;

        internal UltraGridGroupByRow GroupRow(string key, UltraGridBand band, UltraGridColumn column, object value, out bool isNew)
        {
            if (groupRows.TryGetValue(key, out var g) && g.Column == column) { g.Value = value; isNew = false; return g; }
            g = new UltraGridGroupByRow(this, band, column, value);
            var state = band.Resolve(o => o.GroupByRowInitialExpansionState, GroupByRowInitialExpansionState.Collapsed);
            g.expanded = state == GroupByRowInitialExpansionState.Expanded;
            groupRows[key] = g;
            isNew = true;
            return g;
        }

        // All data rows of a band (used to size columns and by the exporters).
        internal IEnumerable<UltraGridRow> AllDataRows(UltraGridBand band)
        {
            if (band == null || band.Index == 0) return Rows.GetAllNonGroupByRows();
            var list = new List<UltraGridRow>();
            foreach (var rc in childCollections.ToArray()) if (rc.band == band) list.AddRange(rc.GetAllNonGroupByRows());
            return list;
        }

        internal void BandSortOrFilterChanged(UltraGridBand band, bool sort)
        {
            if (band.Index == 0) { if (rows != null && !rows.dirty) rows.Arrange(); }
            else foreach (var rc in childCollections.ToArray()) if (rc.band == band && !rc.dirty) rc.Arrange();
            if (!sort) { var r = ActiveRowInternal; }
            DisplayChanged();
        }

        internal void LayoutChanged(bool structure)
        {
            if (structure && rows != null && !rows.dirty && layout.Bands.Count > 0 && layout.Bands[0].SortedColumns.HasGroupBy) rows.Arrange();
            DisplayChanged();
        }

        // ---- cell values ----
        internal static object ReadCellValue(UltraGridCell cell)
        {
            if (cell.column.DataColumn != null && cell.row.listObject is DataRowView drv)
            {
                try { return drv[cell.column.DataColumn.ColumnName]; }
                catch { return DBNull.Value; }
            }
            return cell.unboundValue ?? DBNull.Value;
        }

        internal static void WriteCellValue(UltraGridCell cell, object value)
        {
            if (cell.column.DataColumn != null && cell.row.listObject is DataRowView drv)
            {
                if (!drv.IsEdit && !drv.IsNew) drv.BeginEdit();
                drv[cell.column.DataColumn.ColumnName] = value ?? DBNull.Value;
            }
            else cell.unboundValue = value ?? DBNull.Value;
        }

        internal void SetCellValue(UltraGridCell cell, object value, bool fireEvents)
        {
            if (cell.row.IsGroupByRow) return;
            if (!TryConvert(cell, value, out object newValue, out string error))
            {
                FireDataError(cell, value, "Unable to update the data value: " + error, null);
                return;
            }
            int max = cell.column.MaxLength;
            if (max > 0 && newValue is string s && s.Length > max)
            {
                FireDataError(cell, value, "Unable to update the data value: Value must contain no more than " + max + " characters.", null);
                return;
            }
            object old = ReadCellValue(cell);
            if (Equals(old, newValue)) return;
            if (fireEvents)
            {
                var be = new BeforeCellUpdateEventArgs(cell, newValue);
                RaiseBeforeCellUpdate(be);
                if (be.Cancel) return;
            }
            if (!cell.hasOriginal) { cell.originalValue = old; cell.hasOriginal = true; }
            bool prev = suppressInitializeRow;
            suppressInitializeRow = true;
            try { WriteCellValue(cell, newValue); }
            catch (Exception ex)
            {
                FireDataError(cell, value, "Unable to update the data value: " + ex.Message, ex);
                return;
            }
            finally { suppressInitializeRow = prev; }
            cell.dataChanged = true;
            cell.row.dataChanged = true;
            InvalidateRow(cell.row);
            if (fireEvents) RaiseAfterCellUpdate(new CellEventArgs(cell));
            AfterCellValueSet(cell);
        }

        internal virtual void AfterCellValueSet(UltraGridCell cell) { }

        internal void FireDataError(UltraGridCell cell, object invalidValue, string text, Exception ex)
        {
            var info = new DataErrorInfo(cell?.row, cell, invalidValue, text, ex);
            RaiseError(new ErrorEventArgs(info));
        }

        internal static bool TryConvert(UltraGridCell cell, object value, out object result, out string error)
        {
            error = null;
            result = value;
            Type t = cell.column.DataType;
            if (value == null || value is DBNull) { result = DBNull.Value; return true; }
            if (value is string s)
            {
                var vl = cell.ValueListResolved;
                if (vl != null && s.Length > 0)
                {
                    int idx = -1;
                    object dv = null;
                    try { dv = vl.GetValue(s, ref idx); } catch { }
                    if (idx >= 0 && dv != null && !(dv is string)) return TryConvert(cell, dv, out result, out error);
                    if (idx >= 0 && dv is string ds) s = ds;
                }
                if (t == typeof(string)) { result = s.Length == 0 && AllowsNull(cell) ? (object)DBNull.Value : s; return true; }
                if (s.Trim().Length == 0) { result = DBNull.Value; return true; }
                s = s.Trim();
                try
                {
                    if (t == typeof(bool))
                    {
                        if (bool.TryParse(s, out bool b)) { result = b; return true; }
                        if (decimal.TryParse(s, out decimal db)) { result = db != 0; return true; }
                        string u = s.ToUpperInvariant();
                        if (u == "Y" || u == "YES") { result = true; return true; }
                        if (u == "N" || u == "NO") { result = false; return true; }
                        error = "Value in the editor is not valid."; return false;
                    }
                    if (t == typeof(DateTime))
                    {
                        if (DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out DateTime d)) { result = d; return true; }
                        error = "Value in the editor is not a valid date."; return false;
                    }
                    if (t == typeof(Guid)) { result = new Guid(s); return true; }
                    if (t == typeof(TimeSpan)) { result = TimeSpan.Parse(s); return true; }
                    if (IsNumericType(t))
                    {
                        string n = s.Replace(CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol, "");
                        if (!decimal.TryParse(n, NumberStyles.Any, CultureInfo.CurrentCulture, out decimal dec)) { error = "Value in the editor is not a valid number."; return false; }
                        result = Convert.ChangeType(dec, t, CultureInfo.CurrentCulture);
                        return true;
                    }
                    result = Convert.ChangeType(s, t, CultureInfo.CurrentCulture);
                    return true;
                }
                catch (Exception ex) { error = ex.Message; return false; }
            }
            if (t.IsInstanceOfType(value)) return true;
            try
            {
                if (t == typeof(string)) { result = Convert.ToString(value, CultureInfo.CurrentCulture); return true; }
                if (t == typeof(bool) && IsNumericType(value.GetType())) { result = Convert.ToDecimal(value) != 0; return true; }
                if (IsNumericType(t) && value is bool bv) { result = Convert.ChangeType(bv ? 1 : 0, t); return true; }
                result = Convert.ChangeType(value, t, CultureInfo.CurrentCulture);
                return true;
            }
            catch (Exception ex) { error = ex.Message; return false; }
        }

        private static bool AllowsNull(UltraGridCell cell) => cell.column.DataColumn == null || cell.column.DataColumn.AllowDBNull;

        internal static bool IsNumericType(Type t) =>
            t == typeof(int) || t == typeof(long) || t == typeof(short) || t == typeof(byte) || t == typeof(decimal) || t == typeof(double) ||
            t == typeof(float) || t == typeof(uint) || t == typeof(ulong) || t == typeof(ushort) || t == typeof(sbyte);

        internal string GetCellText(UltraGridCell cell)
        {
            if (cell.row.IsGroupByRow) return "";
            if (IsCellInEditMode(cell)) { string et = EditorText(); if (et != null) return et; }
            return FormatValue(cell, ReadCellValue(cell));
        }

        internal string FormatValue(UltraGridCell cell, object v)
        {
            if (v == null || v is DBNull) return cell.column.NullText ?? cell.row.band.Resolve(o => o.NullText, "");
            var vl = cell.ValueListResolved;
            if (vl != null)
            {
                int idx = -1; string t = null;
                try { t = vl.GetText(v, ref idx); } catch { }
                if (idx >= 0 && t != null) return t;
            }
            string fmt = cell.column.Format;
            if (!string.IsNullOrEmpty(fmt) && v is IFormattable f)
                try { return f.ToString(fmt, CultureInfo.CurrentCulture); } catch { }
            if (v is DateTime d)
            {
                var st = cell.StyleResolved;
                if (st == ColumnStyle.DateTime) return d.ToString("g", CultureInfo.CurrentCulture);
                if (st == ColumnStyle.Time) return d.ToString("t", CultureInfo.CurrentCulture);
                return d.ToString("d", CultureInfo.CurrentCulture);
            }
            return Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        // ---- row operations ----
        internal bool UpdateRow(UltraGridRow row)
        {
            if (row == null || row.IsGroupByRow || row.grid != this) return true;
            var drv = row.listObject as DataRowView;
            bool pending = row.dataChanged || (drv != null && (drv.IsEdit || drv.IsNew));
            if (!pending) return true;
            var ce = new CancelableRowEventArgs(row);
            RaiseBeforeRowUpdate(ce);
            if (ce.Cancel) return false;
            try
            {
                suppressInitializeRow = true;
                if (drv != null && (drv.IsEdit || drv.IsNew)) drv.EndEdit();
            }
            catch (Exception ex)
            {
                suppressInitializeRow = false;
                var info = new DataErrorInfo(row, null, null, "Unable to update the row: " + ex.Message, ex);
                RaiseError(new ErrorEventArgs(info));
                return false;
            }
            finally { suppressInitializeRow = false; }
            ClearChangeFlags(row);
            InvalidateRow(row);
            RaiseAfterRowUpdate(new RowEventArgs(row));
            return true;
        }

        private static void ClearChangeFlags(UltraGridRow row)
        {
            row.dataChanged = false;
            foreach (var c in row.Cells.Created) { c.dataChanged = false; c.hasOriginal = false; c.originalValue = null; }
        }

        internal void CancelRowUpdate(UltraGridRow row)
        {
            if (row == null || row.IsGroupByRow) return;
            if (activeCell != null && activeCell.row == row) CancelEditMode();
            foreach (var c in row.Cells.Created)
                if (c.hasOriginal && c.column.DataColumn == null) c.unboundValue = c.originalValue;
            if (row.listObject is DataRowView drv && (drv.IsEdit || drv.IsNew))
            {
                try { drv.CancelEdit(); } catch { }
            }
            ClearChangeFlags(row);
            InvalidateRow(row);
        }

        internal void CancelCellUpdate(UltraGridCell cell)
        {
            if (IsCellInEditMode(cell)) { CancelEditMode(); return; }
            if (!cell.hasOriginal) return;
            try { WriteCellValue(cell, cell.originalValue); } catch { }
            cell.dataChanged = false; cell.hasOriginal = false;
            InvalidateRow(cell.row);
        }

        internal bool DeleteRow(UltraGridRow row, bool displayPrompt)
        {
            if (row == null || row.grid != this) return false;
            if (row.IsGroupByRow)
            {
                bool any = false;
                foreach (var r in ((UltraGridGroupByRow)row).children.GetAllNonGroupByRows()) any |= DeleteRow(r, false);
                return any;
            }
            var be = new BeforeRowsDeletedEventArgs(new[] { row }, displayPrompt);
            RaiseBeforeRowsDeleted(be);
            if (be.Cancel) return false;
            if (be.DisplayPromptMsg &&
                MessageBox.Show("You have selected 1 row for deletion.\nChoose Yes to delete the row or No to exit.", "Delete Rows",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return false;
            if (activeRow == row) { ExitEditModeInternal(false); activeCell = null; activeRow = null; }
            if (row.listObject is DataRowView drv)
            {
                if (drv.IsNew) drv.CancelEdit();
                else { if (drv.IsEdit) drv.CancelEdit(); drv.Delete(); }
            }
            else row.parentCollection?.list.Remove(row);
            row.index = -1;
            RaiseAfterRowsDeleted();
            DisplayChanged();
            return true;
        }

        internal UltraGridRow AddNewRow(UltraGridBand band)
        {
            DataView view = boundView;
            UltraGridRow parent = null;
            if (band.Index > 0)
            {
                parent = activeRow;
                while (parent != null && parent.band != band.parentBand) parent = parent.parentRow;
                if (parent == null) return null;
                view = parent.ChildBands[band]?.Rows.view;
            }
            if (view == null) return null;
            ExitEditModeInternal(true);
            if (activeRow != null) UpdateRow(activeRow);
            DataRowView drv;
            try { drv = view.AddNew(); }
            catch (Exception ex) { FireDataError(null, null, "Unable to add a row: " + ex.Message, ex); return null; }
            RowsCollection rc = parent == null ? Rows : parent.ChildBands[band].Rows;
            rc.MarkDirty();
            var row = rc.FindByDataRow(drv.Row);
            if (row != null) { row.dataChanged = false; SetActiveRow(row, true); }
            DisplayChanged();
            return row;
        }

        // ---- activation ----
        internal void SetActiveRow(UltraGridRow row, bool moveView)
        {
            if (row != null && row.grid != this) return;
            if (row == activeRow) { if (moveView) MoveViewToActive(); return; }
            if (row != null) RaiseBeforeRowActivate(new RowEventArgs(row));
            var prev = activeRow;
            if (prev != null)
            {
                ExitEditModeInternal(true);
                LeavingRow(prev);
            }
            activeRow = row;
            if (activeCell != null && activeCell.row != row) activeCell = null;
            if (row != null) row.activated = true;
            if (moveView) MoveViewToActive();
            InvalidateRow(prev); InvalidateRow(row);
            RaiseAfterRowActivate();
        }

        internal virtual void LeavingRow(UltraGridRow row) { }

        internal void SetActiveCell(UltraGridCell cell, bool moveView)
        {
            if (cell == activeCell && (cell == null || cell.row == activeRow)) { if (moveView) MoveViewToActive(); return; }
            if (activeCell != null && IsCellInEditMode(activeCell)) ExitEditModeInternal(true);
            if (cell != null && cell.row != activeRow) SetActiveRow(cell.row, false);
            if (cell != null && activeRow != cell.row) return;
            activeCell = cell;
            if (moveView) MoveViewToActive();
            if (cell != null) RaiseAfterCellActivate();
        }

        // ---- misc public API ----
        public override void BeginUpdate() { updateDepth++; base.BeginUpdate(); }
        public override void EndUpdate() { if (updateDepth > 0) updateDepth--; base.EndUpdate(); if (updateDepth == 0) RefreshDisplay(true); }

        public override string Text { get => base.Text; set { base.Text = value; UpdateCaption(); } }

        protected override void Dispose(bool disposing)
        {
            if (disposing && boundView != null) boundView.ListChanged -= BoundView_ListChanged;
            if (disposing) ReleaseChildViews();
            base.Dispose(disposing);
        }
    }
}
