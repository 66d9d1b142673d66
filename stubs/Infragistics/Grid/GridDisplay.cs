// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// How a grid shows its rows: the visible rows (group-by rows, expanded child rows, the add-row
// template) and columns of band 0 are drawn by a DataGridView in virtual mode; the view's user
// actions become the grid's activation, edit, sort and click events.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinGrid
{
    internal struct DisplayRow
    {
        public UltraGridRow Row;
        public bool Template;
        public int Depth;
    }

    public partial class UltraGridBase
    {
        /// <summary>
        /// The rows are drawn by a hosted DataGridView in virtual mode, with the caption, band
        /// header and summaries shown as docked labels around it. UltraWinGrid instead draws its
        /// rows, headers and summaries itself as UI elements.
        /// </summary>
        internal GridView View;
        private Label captionLabel, bandHeaderLabel, summaryLabel;
        private int updateDepth;
        private bool displayDirty, refreshPending;
        internal bool suppressView;
        internal readonly List<DisplayRow> display = new List<DisplayRow>();
        internal List<UltraGridColumn> displayColumns = new List<UltraGridColumn>();
        private readonly Dictionary<UltraGridBand, List<UltraGridColumn>> bandVisible = new Dictionary<UltraGridBand, List<UltraGridColumn>>();
        private string columnsSignature = "";
        private UltraGridCell editCell, checkboxApplied;
        private string editStartText;
        private bool editRejected, editConvertedValid, checkboxChanging;
        private object editConverted;
        private Control hookedEditor;
        private UltraGridCell hoverCell;
        private UIElement hoverElement;

        private void InitDisplay()
        {
            View = new GridView(this) { Dock = DockStyle.Fill };
            captionLabel = new Label { Dock = DockStyle.Top, Visible = false, TextAlign = ContentAlignment.MiddleCenter, Height = 20, BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText };
            bandHeaderLabel = new Label { Dock = DockStyle.Top, Visible = false, TextAlign = ContentAlignment.MiddleLeft, Height = 20, ImageAlign = ContentAlignment.MiddleLeft, BackColor = SystemColors.Control };
            summaryLabel = new Label { Dock = DockStyle.Bottom, Visible = false, TextAlign = ContentAlignment.MiddleRight, Height = 20, BackColor = SystemColors.Control };
            var v = View;
            v.CellValueNeeded += View_CellValueNeeded;
            v.CellValuePushed += View_CellValuePushed;
            v.CellFormatting += View_CellFormatting;
            v.CellPainting += View_CellPainting;
            v.RowPostPaint += View_RowPostPaint;
            v.CurrentCellChanged += View_CurrentCellChanged;
            v.CellBeginEdit += View_CellBeginEdit;
            v.CellValidating += View_CellValidating;
            v.CellEndEdit += View_CellEndEdit;
            v.EditingControlShowing += View_EditingControlShowing;
            v.CurrentCellDirtyStateChanged += View_CurrentCellDirtyStateChanged;
            v.CellMouseClick += View_CellMouseClick;
            v.CellClick += View_CellClick;
            v.CellContentClick += (s, e) => { if (View.CurrentCell is DataGridViewCheckBoxCell) BeginInvoke((MethodInvoker)CheckboxEdited); };
            v.KeyUp += (s, e) => { if (e.KeyCode == Keys.Space && View.CurrentCell is DataGridViewCheckBoxCell) BeginInvoke((MethodInvoker)CheckboxEdited); };
            v.CellDoubleClick += View_CellDoubleClick;
            v.ColumnHeaderMouseClick += View_ColumnHeaderMouseClick;
            v.RowHeaderMouseClick += View_RowHeaderMouseClick;
            v.ColumnWidthChanged += View_ColumnWidthChanged;
            v.CellMouseEnter += View_CellMouseEnter;
            v.CellMouseLeave += View_CellMouseLeave;
            v.SelectionChanged += View_SelectionChanged;
            v.MouseClick += (s, e) => OnMouseClick(Translate(e));
            v.MouseDown += (s, e) => OnMouseDown(Translate(e));
            v.MouseUp += (s, e) => OnMouseUp(Translate(e));
            v.MouseMove += (s, e) => OnMouseMove(Translate(e));
            v.MouseWheel += (s, e) => OnMouseWheel(Translate(e));
            v.MouseLeave += (s, e) => OnMouseLeave(e);
            v.MouseEnter += (s, e) => OnMouseEnter(e);
            v.Click += (s, e) => OnClick(e);
            v.DoubleClick += (s, e) => OnDoubleClick(e);
            HostView();
        }

        internal virtual void HostView()
        {
            Controls.Add(View);
            Controls.Add(summaryLabel);
            Controls.Add(bandHeaderLabel);
            Controls.Add(captionLabel);
        }

        private MouseEventArgs Translate(MouseEventArgs e)
        {
            var p = PointToClient(View.PointToScreen(e.Location));
            return new MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta);
        }

        // ---- focus: the view holds the focus; the owner raises GotFocus/LostFocus as focus enters or leaves it ----
        protected override void OnGotFocus(EventArgs e)
        {
            if (View != null && View.Parent == this && View.CanFocus) { View.Focus(); return; }
            base.OnGotFocus(e);
        }
        protected override void OnLostFocus(EventArgs e) { if (View == null || View.Parent != this) base.OnLostFocus(e); }
        private bool focusWithin;
        protected override void OnEnter(EventArgs e)
        {
            if (focusWithin) return;
            focusWithin = true;
            base.OnEnter(e);
            if (View != null && View.Parent == this) base.OnGotFocus(e);
        }
        protected override void OnLeave(EventArgs e)
        {
            if (!focusWithin) return;
            focusWithin = false;
            base.OnLeave(e);
            if (View != null && View.Parent == this) { LeftGrid(); base.OnLostFocus(e); }
        }
        internal virtual void LeftGrid() { }

        protected override void OnTabStopChanged(EventArgs e) { base.OnTabStopChanged(e); if (View != null) View.TabStop = TabStop; }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); if (View != null) View.Font = Font; }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); RefreshDisplay(true); }

        // ---- keyboard hand-off from the view ----
        internal void ViewKeyDown(KeyEventArgs e) => OnKeyDown(e);
        internal void ViewKeyPress(KeyPressEventArgs e) => OnKeyPress(e);
        internal void ViewKeyUp(KeyEventArgs e) => OnKeyUp(e);
        internal virtual bool HandleTab(bool shift) => false;

        // ---- refresh ----
        internal void DisplayChanged()
        {
            displayDirty = true;
            if (updateDepth > 0 || refreshPending || !IsHandleCreated || IsDisposed) return;
            refreshPending = true;
            try
            {
                BeginInvoke((MethodInvoker)(() => { refreshPending = false; if (displayDirty && !IsDisposed) RefreshDisplay(false); }));
            }
            catch (InvalidOperationException) { refreshPending = false; }
        }

        internal void EnsureDisplay() { if (displayDirty && updateDepth == 0) RefreshDisplay(false); }

        internal void RefreshDisplay(bool structure)
        {
            if (updateDepth > 0 || View == null) { displayDirty = true; return; }
            if (View.IsCurrentCellInEditMode && !structure) { displayDirty = true; View.Invalidate(); return; }
            displayDirty = false;
            bool prev = suppressView;
            suppressView = true;
            try
            {
                if (rows != null) rows.EnsureSynced();
                BuildColumns();
                BuildDisplayRows();
                int n = View.Columns.Count == 0 ? 0 : display.Count;
                if (View.RowCount != n)
                {
                    if (View.IsCurrentCellInEditMode) View.CancelEdit();
                    try { View.RowCount = n; } catch (InvalidOperationException) { View.RowCount = 0; View.RowCount = n; }
                }
                groupElements.Clear();
                View.Invalidate();
                SyncCurrentCell();
                UpdateCaption();
                UpdateSummaries();
            }
            catch (Exception) { }
            finally { suppressView = prev; }
        }

        /// <summary>
        /// Only band 0's visible columns become view columns. Rows of other bands are shown under
        /// them position by position (see ModelCell), so the j-th visible column of a child band
        /// appears under the j-th column of band 0. UltraWinGrid gives each child band its own
        /// column headers and layout.
        /// </summary>
        private void BuildColumns()
        {
            var cols = new List<UltraGridColumn>();
            bandVisible.Clear();
            UltraGridBand band0 = layout.Bands.Count > 0 ? layout.Bands[0] : null;
            if (band0 != null)
            {
                bool hideGroupBy = band0.Resolve(o => o.GroupByColumnsHidden, DefaultableBoolean.True) != DefaultableBoolean.False;
                foreach (var c in band0.VisibleColumns())
                {
                    int si = band0.SortedColumns.IndexOf(c);
                    if (hideGroupBy && GroupingActive(band0) && si >= 0 && band0.SortedColumns.GroupBy[si]) continue;
                    cols.Add(c);
                }
                foreach (var b in layout.Bands) if (b != band0) bandVisible[b] = b.VisibleColumns();
            }
            var sb = new StringBuilder();
            foreach (var c in cols) sb.Append(c.Key).Append('|').Append(IsCheckColumn(c) ? "c" : "t").Append(';');
            string sig = sb.ToString();
            if (sig != columnsSignature)
            {
                columnsSignature = sig;
                if (View.IsCurrentCellInEditMode) View.CancelEdit();
                View.RowCount = 0;
                View.Columns.Clear();
                foreach (var c in cols)
                {
                    DataGridViewColumn dc = IsCheckColumn(c) ? (DataGridViewColumn)new GridCheckColumn() : new GridTextColumn();
                    dc.Name = c.Key;
                    dc.SortMode = DataGridViewColumnSortMode.Programmatic;
                    View.Columns.Add(dc);
                }
            }
            displayColumns = cols;
            bool extendLast = layout.AutoFitStyle != AutoFitStyle.None;
            bool wrap = band0 != null && band0.Resolve(o => o.WrapHeaderText, DefaultableBoolean.False) == DefaultableBoolean.True;
            View.ColumnHeadersDefaultCellStyle.WrapMode = wrap ? DataGridViewTriState.True : DataGridViewTriState.False;
            for (int i = 0; i < cols.Count; i++)
            {
                var c = cols[i]; var dc = View.Columns[i];
                dc.HeaderText = c.Header.Caption ?? "";
                dc.AutoSizeMode = extendLast && i == cols.Count - 1 ? DataGridViewAutoSizeColumnMode.Fill : DataGridViewAutoSizeColumnMode.None;
                if (dc.AutoSizeMode == DataGridViewAutoSizeColumnMode.None && dc.Width != c.Width) dc.Width = Math.Max(2, c.Width);
                if (c.MinWidth > 0) dc.MinimumWidth = Math.Max(2, c.MinWidth);
                var si = c.SortIndicator;
                dc.HeaderCell.SortGlyphDirection = si == SortIndicator.Ascending ? SortOrder.Ascending : si == SortIndicator.Descending ? SortOrder.Descending : SortOrder.None;
                try { dc.Frozen = layout.UseFixedHeaders && c.Header.Fixed && (i == 0 || View.Columns[i - 1].Frozen); } catch { }
                var ha = c.CellAppearanceIfSet?.TextHAlign ?? HAlign.Default;
                dc.DefaultCellStyle.Alignment = ha == HAlign.Right ? DataGridViewContentAlignment.MiddleRight : ha == HAlign.Center ? DataGridViewContentAlignment.MiddleCenter :
                    ha == HAlign.Left ? DataGridViewContentAlignment.MiddleLeft : (IsNumericType(c.DataType) && c.ValueList == null ? DataGridViewContentAlignment.MiddleRight : DataGridViewContentAlignment.MiddleLeft);
            }
            View.ColumnHeadersVisible = band0 == null || band0.ColHeadersVisible;
            View.ShowCellToolTips = band0 == null || band0.Resolve(o => o.TipStyleCell, TipStyle.Show) != TipStyle.Hide;
            View.RowHeadersVisible = band0 == null || band0.Resolve(o => o.RowSelectors, DefaultableBoolean.True) != DefaultableBoolean.False;
            var back = layout.Appearance.BackColor;
            View.BackgroundColor = back.IsEmpty ? SystemColors.Window : back;
        }

        private static bool IsCheckColumn(UltraGridColumn c) =>
            c.ValueList == null && (c.Style == ColumnStyle.CheckBox || (c.Style == ColumnStyle.Default && c.DataType == typeof(bool)));

        private bool TemplateEnabled(out bool top)
        {
            top = false;
            if (!EditingAllowed || boundView == null || layout.Bands.Count == 0) return false;
            var band0 = layout.Bands[0];
            if (band0.Resolve(o => o.AllowUpdate, DefaultableBoolean.True) == DefaultableBoolean.False) return false;
            try { if (!boundView.AllowNew) return false; } catch { return false; }
            var mode = band0.Resolve(o => o.AllowAddNew, AllowAddNew.No);
            switch (mode)
            {
                case AllowAddNew.TemplateOnTop: case AllowAddNew.TemplateOnTopWithTabRepeat: case AllowAddNew.FixedAddRowOnTop: top = true; return true;
                case AllowAddNew.TemplateOnBottom: case AllowAddNew.FixedAddRowOnBottom: return true;
                default: return false;
            }
        }

        /// <summary>
        /// FixedAddRowOnTop and FixedAddRowOnBottom only decide where the add-row template goes in
        /// this list, so the template scrolls with the other rows. In UltraWinGrid a fixed add-row
        /// stays in place while the data rows scroll.
        /// </summary>
        private void BuildDisplayRows()
        {
            display.Clear();
            if (rows == null || layout.Bands.Count == 0) return;
            bool template = TemplateEnabled(out bool top);
            var root = rows.List;
            var adds = new List<UltraGridRow>();
            if (template) foreach (var r in root) if (r.IsAddRow && !r.filteredOut) adds.Add(r);
            if (template && top) AddTemplate(adds);
            Flatten(root, 0, template);
            if (template && !top) AddTemplate(adds);
        }

        private void AddTemplate(List<UltraGridRow> adds)
        {
            if (adds.Count > 0) foreach (var r in adds) display.Add(new DisplayRow { Row = r });
            else display.Add(new DisplayRow { Template = true });
        }

        private void Flatten(List<UltraGridRow> list, int depth, bool template)
        {
            bool multi = layout.ViewStyle == ViewStyle.MultiBand && layout.Bands.Count > 1;
            foreach (var r in list)
            {
                if (r.filteredOut || r.hidden) continue;
                if (template && depth == 0 && r.IsAddRow) continue;
                display.Add(new DisplayRow { Row = r, Depth = depth });
                if (!r.expanded) continue;
                if (r.IsGroupByRow) Flatten(((UltraGridGroupByRow)r).children.List, depth + 1, false);
                else if (multi) foreach (var cb in r.ChildBands.Items) Flatten(cb.Rows.List, depth + 1, false);
            }
        }

        internal int DisplayIndexOf(UltraGridRow row)
        {
            EnsureDisplay();
            for (int i = 0; i < display.Count; i++) if (display[i].Row == row) return i;
            return -1;
        }

        internal UltraGridCell ModelCell(int i, int j)
        {
            if (i < 0 || i >= display.Count || j < 0 || j >= displayColumns.Count) return null;
            var r = display[i].Row;
            if (r == null || r.IsGroupByRow) return null;
            var col = displayColumns[j];
            if (r.band == col.band) return r.Cells[col];
            if (!bandVisible.TryGetValue(r.band, out var vis)) return null;
            return j < vis.Count ? r.Cells[vis[j]] : null;
        }

        private int DisplayColumnOf(UltraGridCell cell)
        {
            if (cell == null) return -1;
            if (cell.row.band == cell.column.band && displayColumns.Contains(cell.column) && (layout.Bands.Count == 0 || cell.column.band == layout.Bands[0])) return displayColumns.IndexOf(cell.column);
            if (bandVisible.TryGetValue(cell.row.band, out var vis)) { int k = vis.IndexOf(cell.column); return k < displayColumns.Count ? k : -1; }
            return -1;
        }

        internal void InvalidateRow(UltraGridRow row)
        {
            if (row == null || View == null || displayDirty) return;
            int i = -1;
            for (int k = 0; k < display.Count; k++) if (display[k].Row == row) { i = k; break; }
            if (i >= 0 && i < View.RowCount) View.InvalidateRow(i);
        }

        private void SyncCurrentCell()
        {
            if (View.Columns.Count == 0 || View.RowCount == 0) return;
            if (activeRow == null) return;
            int i = -1;
            for (int k = 0; k < display.Count; k++) if (display[k].Row == activeRow) { i = k; break; }
            if (i < 0) return;
            int j = activeCell != null ? DisplayColumnOf(activeCell) : -1;
            if (j < 0) j = View.CurrentCell != null ? View.CurrentCell.ColumnIndex : FirstFocusableColumn();
            if (j < 0 || j >= View.Columns.Count) j = 0;
            if (View.CurrentCell != null && View.CurrentCell.RowIndex == i && View.CurrentCell.ColumnIndex == j) return;
            try { View.CurrentCell = View[j, i]; } catch (Exception) { }
        }

        private int FirstFocusableColumn()
        {
            for (int j = 0; j < displayColumns.Count; j++) if (displayColumns[j].Style != ColumnStyle.Button) return j;
            return displayColumns.Count > 0 ? 0 : -1;
        }

        internal void MoveViewToActive()
        {
            if (View == null) return;
            EnsureDisplay();
            bool prev = suppressView;
            suppressView = true;
            try
            {
                if (activeRow == null) { if (View.CurrentCell != null) try { View.CurrentCell = null; } catch { } return; }
                SyncCurrentCell();
            }
            finally { suppressView = prev; }
        }

        /// <summary>
        /// Every row here has the single height of the view's row template. UltraWinGrid can give
        /// rows their own heights when row sizing allows it.
        /// </summary>
        internal int RowHeight => View?.RowTemplate.Height ?? 20;

        // ---- captions and summaries ----
        internal void UpdateCaption()
        {
            if (captionLabel == null) return;
            var cv = layout.CaptionVisible;
            bool show = cv == DefaultableBoolean.True || ((int)cv == -1) || (cv == DefaultableBoolean.Default && !string.IsNullOrEmpty(Text));
            captionLabel.Text = Text;
            if (captionLabel.Visible != show && captionLabel.Parent == this) captionLabel.Visible = show;
            var band0 = layout.Bands.Count > 0 ? layout.Bands[0] : null;
            bool bh = band0 != null && band0.HeaderVisible;
            if (band0 != null)
            {
                bandHeaderLabel.Text = band0.Header.Caption;
                var img = band0.Header.Appearance.Image;
                bandHeaderLabel.Image = img is Image i ? i : null;
                bandHeaderLabel.Padding = new Padding(bandHeaderLabel.Image != null ? 20 : 2, 0, 0, 0);
            }
            if (bandHeaderLabel.Visible != bh && bandHeaderLabel.Parent == this) bandHeaderLabel.Visible = bh;
        }

        /// <summary>
        /// All band-0 summaries are joined into one right-aligned line in a label below the view,
        /// not placed under their columns, and a display area of Top alone hides them. UltraWinGrid
        /// shows summaries in a footer aligned with their columns, and it can also show them at the
        /// top.
        /// </summary>
        private void UpdateSummaries()
        {
            if (summaryLabel == null || summaryLabel.Parent != this) return;
            var band0 = layout.Bands.Count > 0 ? layout.Bands[0] : null;
            if (band0 == null || band0.Summaries.Count == 0 || rows == null) { summaryLabel.Visible = false; return; }
            var area = band0.Resolve(o => o.SummaryDisplayArea, SummaryDisplayAreas.Bottom);
            if ((area & (SummaryDisplayAreas.Bottom | SummaryDisplayAreas.BottomFixed | SummaryDisplayAreas.Default)) == 0 && area != SummaryDisplayAreas.Default) { summaryLabel.Visible = false; return; }
            var sb = new StringBuilder();
            var data = rows.GetFilteredInNonGroupByRows();
            foreach (var s in band0.Summaries)
            {
                if (sb.Length > 0) sb.Append("    ");
                sb.Append(s.SourceColumn?.Header.Caption).Append(": ").Append(s.Format(s.Compute(data)));
            }
            summaryLabel.Text = sb.ToString();
            summaryLabel.Visible = true;
        }

        internal SummaryValue[] GroupSummaries(UltraGridGroupByRow g)
        {
            var list = new List<SummaryValue>();
            foreach (var s in g.band.Summaries) list.Add(new SummaryValue(s, s.Compute(g.children.GetAllNonGroupByRows())));
            return list.ToArray();
        }

        // ---- view events ----
        private void View_CellValueNeeded(object sender, DataGridViewCellValueEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= display.Count || e.ColumnIndex >= displayColumns.Count) return;
            var dr = display[e.RowIndex];
            bool check = View.Columns[e.ColumnIndex] is GridCheckColumn;
            if (dr.Template) { e.Value = check ? (object)false : ""; return; }
            if (dr.Row.IsGroupByRow)
            {
                var g = (UltraGridGroupByRow)dr.Row;
                if (check) { e.Value = false; return; }
                // The group-by description is written as indented text into the first column, with
                // its expand glyph, while the row's other columns hold the group's summaries.
                // UltraWinGrid draws the description across the group-by row instead.
                if (e.ColumnIndex == 0) { e.Value = new string(' ', dr.Depth * 3) + (g.expanded ? "\u25BC " : "\u25BA ") + g.Description; return; }
                var col = displayColumns[e.ColumnIndex];
                foreach (var s in g.band.Summaries)
                    if (s.SourceColumn == col) { e.Value = s.Format(s.Compute(g.children.GetAllNonGroupByRows())); return; }
                e.Value = "";
                return;
            }
            var cell = ModelCell(e.RowIndex, e.ColumnIndex);
            if (cell == null) { e.Value = check ? (object)false : ""; return; }
            if (check)
            {
                object v = ReadCellValue(cell);
                bool b = false;
                try { b = !(v == null || v is DBNull) && Convert.ToBoolean(v); } catch { }
                e.Value = b;
                return;
            }
            string text = GetCellText(cell);
            // A merged cell is imitated by blanking the text of each cell that merges with the one
            // above it. UltraWinGrid draws a single cell spanning the merged rows.
            if (cell.column.MergedCellStyle == MergedCellStyle.Always && e.RowIndex > 0 && display[e.RowIndex - 1].Row != null)
            {
                var above = ModelCell(e.RowIndex - 1, e.ColumnIndex);
                if (above != null && cell.IsMergedWith(above)) text = "";
            }
            if (dr.Depth > 0 && e.ColumnIndex == 0 && !(dr.Row.parentRow is UltraGridGroupByRow)) text = new string(' ', dr.Depth * 3) + text;
            e.Value = text;
        }

        private void View_CellValuePushed(object sender, DataGridViewCellValueEventArgs e)
        {
            var cell = ModelCell(e.RowIndex, e.ColumnIndex);
            if (cell == null) return;
            if (cell == checkboxApplied) { checkboxApplied = null; return; }
            if (cell == editCell && !(e.Value is bool))
            {
                if (!editConvertedValid && !editRejected) CheckEditorValue(cell, e.Value, false);
                if (editRejected) return;
                if (editConvertedValid) { editConvertedValid = false; SetCellValueAfterBefore(cell, editConverted); }
                return;
            }
            SetCellValue(cell, e.Value, true);
        }

        private void SetCellValueAfterBefore(UltraGridCell cell, object value)
        {
            object old = ReadCellValue(cell);
            if (Equals(old, value)) return;
            if (!cell.hasOriginal) { cell.originalValue = old; cell.hasOriginal = true; }
            bool prev = suppressInitializeRow;
            suppressInitializeRow = true;
            try { WriteCellValue(cell, value); }
            catch (Exception ex) { FireDataError(cell, value, "Unable to update the data value: " + ex.Message, ex); return; }
            finally { suppressInitializeRow = prev; }
            cell.dataChanged = true; cell.row.dataChanged = true;
            RaiseAfterCellUpdate(new CellEventArgs(cell));
            AfterCellValueSet(cell);
        }

        private void View_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= display.Count) return;
            var dr = display[e.RowIndex];
            var band0 = layout.Bands.Count > 0 ? layout.Bands[0] : null;
            if (dr.Template)
            {
                var ta = band0?.OverrideIfSet?.TemplateAddRowAppearance ?? layout.Override.TemplateAddRowAppearance;
                Apply(e.CellStyle, ta, false);
                return;
            }
            var row = dr.Row;
            if (row.IsGroupByRow)
            {
                e.CellStyle.BackColor = SystemColors.ControlLight;
                Apply(e.CellStyle, layout.Override.GroupByRowAppearance, false);
                Apply(e.CellStyle, row.AppearanceIfSet, false);
                e.CellStyle.Font = new Font(View.Font, FontStyle.Bold);
                return;
            }
            var cell = ModelCell(e.RowIndex, e.ColumnIndex);
            Apply(e.CellStyle, layout.Override.RowAppearanceIfSet, false);
            Apply(e.CellStyle, row.band.OverrideIfSet?.RowAppearanceIfSet, false);
            Apply(e.CellStyle, layout.Override.CellAppearanceIfSet, false);
            if (cell != null)
            {
                bool disabled = cell.ActivationResolved == Activation.Disabled || cell.ActivationResolved == Activation.NoEdit;
                Apply(e.CellStyle, cell.column.CellAppearanceIfSet, disabled);
                if (row == activeRow) Apply(e.CellStyle, layout.Override.ActiveRowAppearanceIfSet ?? row.band.OverrideIfSet?.ActiveRowAppearanceIfSet, false);
                Apply(e.CellStyle, row.AppearanceIfSet, disabled);
                Apply(e.CellStyle, cell.AppearanceIfSet, disabled);
                if (cell.ActivationResolved == Activation.Disabled && cell.column.CellAppearanceIfSet?.ForeColorDisabled.IsEmpty != false) e.CellStyle.ForeColor = SystemColors.GrayText;
            }
        }

        private static void Apply(DataGridViewCellStyle style, AppearanceBase a, bool disabled)
        {
            if (a == null) return;
            Color back = disabled && !a.BackColorDisabled.IsEmpty ? a.BackColorDisabled : a.BackColor;
            Color fore = disabled && !a.ForeColorDisabled.IsEmpty ? a.ForeColorDisabled : a.ForeColor;
            if (!back.IsEmpty && back.A > 0) { style.BackColor = back; }
            if (!fore.IsEmpty) style.ForeColor = fore;
            switch (a.TextHAlign)
            {
                case HAlign.Left: style.Alignment = DataGridViewContentAlignment.MiddleLeft; break;
                case HAlign.Center: style.Alignment = DataGridViewContentAlignment.MiddleCenter; break;
                case HAlign.Right: style.Alignment = DataGridViewContentAlignment.MiddleRight; break;
            }
            if (a.HasFontData && style.Font != null) try { style.Font = a.FontData.ToFont(style.Font); } catch { }
        }

        private Image AppearanceImage(AppearanceBase a)
        {
            if (a == null) return null;
            if (a.Image is Image img) return img;
            if (a.Image is int idx && this is UltraGrid g && g.ImageList != null && idx >= 0 && idx < g.ImageList.Images.Count) return g.ImageList.Images[idx];
            return null;
        }

        // Summary cells of group-by rows are built as UI elements so that the creation filter can add to
        // them (the project puts check boxes there); clicks reach the elements.
        private readonly Dictionary<long, UIElement> groupElements = new Dictionary<long, UIElement>();

        private UIElement GroupSummaryElement(UltraGridGroupByRow g, int rowIndex, int colIndex, Rectangle cellRect)
        {
            if (CreationFilter == null || colIndex >= displayColumns.Count) return null;
            var col = displayColumns[colIndex];
            SummarySettings settings = null;
            foreach (var s in g.band.Summaries) if (s.SourceColumn == col) { settings = s; break; }
            if (settings == null) return null;
            object value = settings.Compute(g.children.GetAllNonGroupByRows());
            var rowEl = new GroupByRowUIElement(this, g, View.GetRowDisplayRectangle(rowIndex, false));
            var sv = new SummaryValueUIElement(rowEl, new SummaryValue(settings, value), cellRect);
            rowEl.ChildElements.Add(sv);
            sv.ChildElements.Add(new TextUIElement(sv, settings.Format(value)) { Rect = cellRect, TextAlign = ContentAlignment.MiddleRight });
            try { sv.VerifyChildElements(CreationFilter); } catch (Exception) { }
            groupElements[((long)rowIndex << 16) | (uint)colIndex] = sv;
            return sv;
        }

        private void View_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (e.RowIndex == -1 && e.ColumnIndex >= 0) { PaintHeader(e); return; }
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            if (e.RowIndex < display.Count && display[e.RowIndex].Row is UltraGridGroupByRow gr && e.ColumnIndex > 0)
            {
                var el = GroupSummaryElement(gr, e.RowIndex, e.ColumnIndex, e.CellBounds);
                if (el != null)
                {
                    e.PaintBackground(e.ClipBounds, false);
                    try { el.Draw(e.Graphics, DrawFilter); } catch (Exception) { }
                    e.Handled = true;
                }
                return;
            }
            var cell = ModelCell(e.RowIndex, e.ColumnIndex);
            if (cell == null) return;
            var style = cell.StyleResolved;
            var cellImage = AppearanceImage(cell.AppearanceIfSet);
            bool button = style == ColumnStyle.Button;
            bool sideButton = style == ColumnStyle.EditButton || ((style == ColumnStyle.DropDown || style == ColumnStyle.DropDownList || style == ColumnStyle.DropDownValidate || style == ColumnStyle.Date) && EditingAllowed);
            if (!button && !sideButton && cellImage == null) return;
            bool sel = (e.State & DataGridViewElementStates.Selected) != 0;
            if (button)
            {
                e.PaintBackground(e.ClipBounds, false);
                var r = Rectangle.Inflate(e.CellBounds, -1, -1);
                ButtonRenderer.DrawButton(e.Graphics, r, System.Windows.Forms.VisualStyles.PushButtonState.Normal);
                var img = AppearanceImage(cell.ButtonAppearance) ?? AppearanceImage(cell.column.CellButtonAppearanceIfSet) ?? AppearanceImage(cell.row.band.OverrideIfSet?.CellButtonAppearanceIfSet) ?? AppearanceImage(layout.Override.CellButtonAppearanceIfSet);
                if (img != null) e.Graphics.DrawImage(img, r.X + (r.Width - img.Width) / 2, r.Y + (r.Height - img.Height) / 2, img.Width, img.Height);
                else TextRenderer.DrawText(e.Graphics, GetCellText(cell), View.Font, r, SystemColors.ControlText);
                e.Handled = true;
                return;
            }
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All);
            if (sideButton)
            {
                var br = SideButtonRect(e.CellBounds);
                ButtonRenderer.DrawButton(e.Graphics, br, System.Windows.Forms.VisualStyles.PushButtonState.Normal);
                var img = style == ColumnStyle.EditButton ? (AppearanceImage(cell.column.CellButtonAppearanceIfSet) ?? AppearanceImage(layout.Override.CellButtonAppearanceIfSet)) : null;
                if (img != null) e.Graphics.DrawImage(img, new Rectangle(br.X + 1, br.Y + 1, br.Width - 2, br.Height - 2));
                else TextRenderer.DrawText(e.Graphics, style == ColumnStyle.EditButton ? "\u2026" : "\u25BE", View.Font, br, SystemColors.ControlText);
            }
            if (cellImage != null)
            {
                int h = Math.Min(cellImage.Height, e.CellBounds.Height - 2);
                int x = e.CellBounds.Right - h - 2 - (sideButton ? SideButtonRect(e.CellBounds).Width : 0);
                e.Graphics.DrawImage(cellImage, new Rectangle(x, e.CellBounds.Y + (e.CellBounds.Height - h) / 2, h, h));
            }
            e.Handled = true;
        }

        private static Rectangle SideButtonRect(Rectangle cell)
        {
            int w = Math.Min(18, Math.Max(12, cell.Height));
            return new Rectangle(cell.Right - w - 1, cell.Y + 1, w, cell.Height - 3);
        }

        private void View_RowPostPaint(object sender, DataGridViewRowPostPaintEventArgs e)
        {
            if (!View.RowHeadersVisible || e.RowIndex < 0 || e.RowIndex >= display.Count) return;
            var dr = display[e.RowIndex];
            string glyph = null;
            if (dr.Template) glyph = "*";
            else if (dr.Row.IsGroupByRow) glyph = null;
            else if (layout.ViewStyle == ViewStyle.MultiBand && layout.Bands.Count > 1 && dr.Row.HasChild()) glyph = dr.Row.expanded ? "\u2212" : "+";
            else if (dr.Row.DataChanged || dr.Row.IsAddRow) glyph = "\u270E";
            if (glyph == null) return;
            var r = new Rectangle(e.RowBounds.X, e.RowBounds.Y, View.RowHeadersWidth, e.RowBounds.Height);
            TextRenderer.DrawText(e.Graphics, glyph, View.Font, r, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }

        private void View_CurrentCellChanged(object sender, EventArgs e)
        {
            if (suppressView) return;
            var cc = View.CurrentCell;
            if (cc == null || cc.RowIndex < 0 || cc.RowIndex >= display.Count) return;
            var dr = display[cc.RowIndex];
            if (dr.Template) { SetActiveRow(null, false); return; }
            var cell = ModelCell(cc.RowIndex, cc.ColumnIndex);
            if (cell != null) SetActiveCell(cell, false);
            else SetActiveRow(dr.Row, false);
        }

        internal bool CanEdit(UltraGridCell cell)
        {
            if (!EditingAllowed || cell == null || cell.row.IsGroupByRow) return false;
            if (cell.ActivationResolved != Activation.AllowEdit) return false;
            if (cell.row.band.Resolve(o => o.AllowUpdate, DefaultableBoolean.True) == DefaultableBoolean.False && !cell.row.IsAddRow) return false;
            return cell.StyleResolved != ColumnStyle.Button;
        }

        private void View_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= display.Count) { e.Cancel = true; return; }
            var dr = display[e.RowIndex];
            if (dr.Template)
            {
                e.Cancel = true;
                int col = e.ColumnIndex;
                BeginInvoke((MethodInvoker)(() => StartTemplateEdit(col)));
                return;
            }
            var cell = ModelCell(e.RowIndex, e.ColumnIndex);
            if (!CanEdit(cell)) { e.Cancel = true; return; }
            if (activeCell != cell) SetActiveCell(cell, false);
            var ce = new CancelEventArgs();
            RaiseBeforeEnterEditMode(ce);
            if (ce.Cancel) { e.Cancel = true; return; }
            editCell = cell;
            editStartText = GetCellText(cell);
            editRejected = false; editConvertedValid = false;
            if (View.Columns[e.ColumnIndex] is GridCheckColumn) RaiseAfterEnterEditMode();
        }

        private void StartTemplateEdit(int column)
        {
            if (IsDisposed || layout.Bands.Count == 0) return;
            var row = AddNewRow(layout.Bands[0]);
            if (row == null) return;
            RefreshDisplay(false);
            int i = DisplayIndexOf(row);
            if (i < 0 || column < 0 || column >= View.Columns.Count) return;
            var cell = ModelCell(i, column);
            if (cell != null) SetActiveCell(cell, true);
            View.Focus();
            View.BeginEdit(true);
        }

        private void View_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
        {
            if (hookedEditor != null) { hookedEditor.TextChanged -= Editor_TextChanged; }
            hookedEditor = e.Control;
            if (hookedEditor != null) hookedEditor.TextChanged += Editor_TextChanged;
            BeginInvoke((MethodInvoker)(() => { if (editCell != null && View.IsCurrentCellInEditMode) RaiseAfterEnterEditMode(); }));
        }

        private void Editor_TextChanged(object sender, EventArgs e)
        {
            if (editCell != null && View.IsCurrentCellInEditMode) RaiseCellChange(new CellEventArgs(editCell));
        }

        // A check box cell that was clicked or toggled with the space bar: raise CellChange and store the
        // new value at once (the framework raises CurrentCellDirtyStateChanged; Mono only marks the cell).
        private void View_CurrentCellDirtyStateChanged(object sender, EventArgs e) => CheckboxEdited();

        private void CheckboxEdited()
        {
            if (checkboxChanging || !(View.CurrentCell is DataGridViewCheckBoxCell cb)) return;
            var ec = (IDataGridViewEditingCell)cb;
            if (!ec.EditingCellValueChanged && !View.IsCurrentCellDirty) return;
            var cell = editCell ?? ModelCell(cb.RowIndex, cb.ColumnIndex);
            if (cell == null) return;
            checkboxChanging = true;
            try
            {
                RaiseCellChange(new CellEventArgs(cell));
                if (ec.EditingCellValueChanged || View.IsCurrentCellDirty)
                {
                    object v = ec.GetEditingCellFormattedValue(DataGridViewDataErrorContexts.Commit);
                    if (v is bool b && CanEdit(cell)) { SetCellValue(cell, b, true); checkboxApplied = cell; }
                    ec.EditingCellValueChanged = false;
                    View.NotifyCurrentCellDirty(false);
                    if (View.IsCurrentCellInEditMode) View.EndEdit();
                }
            }
            finally { checkboxChanging = false; }
        }

        private void View_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
            if (editCell == null || !View.IsCurrentCellInEditMode || View.CurrentCell is DataGridViewCheckBoxCell) return;
            if (editConvertedValid || editRejected) return;
            if (!CheckEditorValue(editCell, e.FormattedValue, true)) e.Cancel = true;
        }

        // Runs the grid's checks on an edited value once: BeforeCellUpdate, then the conversion to the
        // column's type (CellDataError and Error when it fails). Returns False to stay in edit mode.
        private bool CheckEditorValue(UltraGridCell cell, object raw, bool canStay)
        {
            string text = Convert.ToString(raw);
            if (text == editStartText) { editRejected = true; return true; }
            var be = new BeforeCellUpdateEventArgs(cell, raw);
            RaiseBeforeCellUpdate(be);
            if (be.Cancel) { editRejected = true; if (canStay) View.CancelEdit(); return true; }
            string err = null;
            if (!TryConvert(cell, raw, out object v, out err) || !ValueAllowed(cell, v, text, ref err))
            {
                var de = new CellDataErrorEventArgs(!canStay);
                RaiseCellDataError(de);
                if (de.RaiseErrorEvent) FireDataError(cell, raw, "Unable to update the data value: " + err, null);
                if (de.StayInEditMode && canStay) return false;
                editRejected = true;
                if (de.RestoreOriginalValue && canStay) View.CancelEdit();
                InvalidateRow(cell.row);
                return true;
            }
            editRejected = false;
            editConverted = v; editConvertedValid = true;
            return true;
        }

        private static bool ValueAllowed(UltraGridCell cell, object value, string text, ref string err)
        {
            if (cell.StyleResolved == ColumnStyle.DropDownList || cell.StyleResolved == ColumnStyle.DropDownValidate)
            {
                var vl = cell.ValueListResolved;
                if (vl != null && !string.IsNullOrEmpty(text))
                {
                    int idx = -1;
                    try { vl.GetValue(text, ref idx); } catch { }
                    if (idx < 0) { int i2 = -1; try { vl.GetText(value, ref i2); } catch { } if (i2 < 0) { err = "Value in the editor is not in the list."; return false; } }
                }
            }
            int max = cell.column.MaxLength;
            if (max > 0 && value is string s && s.Length > max) { err = "Value must contain no more than " + max + " characters."; return false; }
            return true;
        }

        private void View_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            editCell = null;
            BeginInvoke((MethodInvoker)(() => checkboxApplied = null));
            editRejected = false; editConvertedValid = false;
            RaiseAfterExitEditMode();
            if (displayDirty) BeginInvoke((MethodInvoker)EnsureDisplay);
        }

        private void View_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var cell = ModelCell(e.RowIndex, e.ColumnIndex);
            if (cell == null) return;
            var cca = cell.row.band.Resolve(o => o.CellClickAction, CellClickAction.Edit);
            if (CanEdit(cell) && !View.IsCurrentCellInEditMode && !(View.Columns[e.ColumnIndex] is GridCheckColumn) &&
                (cca == CellClickAction.Edit || cca == CellClickAction.EditAndSelectText || cca == CellClickAction.Default))
                View.BeginEdit(cca == CellClickAction.EditAndSelectText);
        }

        private void View_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0 || e.Button != MouseButtons.Left) return;
            if (groupElements.TryGetValue(((long)e.RowIndex << 16) | (uint)e.ColumnIndex, out var gel) && e.RowIndex < display.Count && display[e.RowIndex].Row is UltraGridGroupByRow)
            {
                var cr = View.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
                var hit = gel.ElementFromPoint(new Point(cr.X + e.X, cr.Y + e.Y));
                if (hit is CheckBoxUIElement) { hit.OnClick(); View.InvalidateRow(e.RowIndex); }
                return;
            }
            var cell = ModelCell(e.RowIndex, e.ColumnIndex);
            if (cell == null) return;
            var style = cell.StyleResolved;
            var bounds = View.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
            bool inSide = e.X >= bounds.Width - SideButtonRect(new Rectangle(0, 0, bounds.Width, bounds.Height)).Width - 2;
            if (style == ColumnStyle.Button && cell.ActivationResolved != Activation.Disabled) RaiseClickCellButton(new CellEventArgs(cell));
            else if (style == ColumnStyle.EditButton && inSide && cell.ActivationResolved != Activation.Disabled) RaiseClickCellButton(new CellEventArgs(cell));
            else if (inSide && UsesList(cell) && CanEdit(cell))
            {
                if (!View.IsCurrentCellInEditMode) View.BeginEdit(false);
                if (View.EditingControl is ComboBox cb) cb.DroppedDown = true;
            }
        }

        private void View_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0) { RaiseDoubleClickHeader(); return; }
            if (e.RowIndex >= display.Count) return;
            var dr = display[e.RowIndex];
            if (dr.Row != null && dr.Row.IsGroupByRow) { dr.Row.Expanded = !dr.Row.expanded; return; }
            if (e.ColumnIndex >= 0) { var cell = ModelCell(e.RowIndex, e.ColumnIndex); if (cell != null) RaiseDoubleClickCell(cell); }
            if (dr.Row != null) RaiseDoubleClickRow(dr.Row);
        }

        private void View_RowHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= display.Count) return;
            var r = display[e.RowIndex].Row;
            if (r == null) return;
            if (r.IsGroupByRow || (layout.ViewStyle == ViewStyle.MultiBand && layout.Bands.Count > 1 && r.HasChild())) r.Expanded = !r.expanded;
        }

        private void View_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.ColumnIndex < 0 || e.ColumnIndex >= displayColumns.Count) return;
            var col = displayColumns[e.ColumnIndex];
            if (FilterAllowed(col))
            {
                var hr = View.GetCellDisplayRectangle(e.ColumnIndex, -1, false);
                if (e.Button == MouseButtons.Right || (e.Button == MouseButtons.Left && e.X >= hr.Width - 14))
                {
                    ShowFilterMenu(col, View.PointToClient(Cursor.Position));
                    return;
                }
            }
            if (e.Button != MouseButtons.Left) return;
            var band = col.band;
            var action = band.Resolve(o => o.HeaderClickAction, HeaderClickAction.Select);
            if (action == HeaderClickAction.Select || col.SortDisabled) return;
            ExitEditModeInternal(true);
            var current = col.SortIndicator;
            bool multi = (action == HeaderClickAction.SortMulti || action == HeaderClickAction.ExternalSortMulti) && (ModifierKeys & Keys.Control) == Keys.Control;
            if (!multi)
                for (int i = band.SortedColumns.Count - 1; i >= 0; i--)
                    if (!band.SortedColumns.GroupBy[i] && band.SortedColumns[i] != col) band.SortedColumns.Remove(band.SortedColumns[i]);
            col.SortIndicator = current == SortIndicator.Ascending ? SortIndicator.Descending : SortIndicator.Ascending;
            OnAfterSortChange(new BandEventArgs(band));
        }

        // ---- row filtering from the column headers ----
        internal bool FilterAllowed(UltraGridColumn col)
        {
            if (col.AllowRowFiltering == DefaultableBoolean.False) return false;
            if (col.AllowRowFiltering == DefaultableBoolean.True) return true;
            return col.band.Resolve(o => o.AllowRowFiltering, DefaultableBoolean.False) == DefaultableBoolean.True;
        }

        private void ShowFilterMenu(UltraGridColumn col, Point at)
        {
            var menu = new ContextMenuStrip();
            var filter = col.band.ColumnFilters[col];
            menu.Items.Add("(All)", null, (s, e) => { filter.FilterConditions.Clear(); FilterChangedByUser(col); });
            menu.Items.Add("(Custom)...", null, (s, e) => ShowCustomFilter(col));
            menu.Items.Add("(Blanks)", null, (s, e) => SetFilter(col, FilterComparisionOperator.Equals, DBNull.Value));
            menu.Items.Add("(NonBlanks)", null, (s, e) => SetFilter(col, FilterComparisionOperator.NotEquals, DBNull.Value));
            menu.Items.Add(new ToolStripSeparator());
            var values = new SortedDictionary<string, object>(StringComparer.CurrentCultureIgnoreCase);
            foreach (var r in AllDataRows(col.band))
            {
                var c = r.Cells[col];
                object v = c.Value;
                if (v == null || v is DBNull) continue;
                string t = c.Text;
                if (!values.ContainsKey(t)) values[t] = v;
                if (values.Count >= 200) break;
            }
            foreach (var kv in values) { var v = kv.Value; menu.Items.Add(kv.Key, null, (s, e) => SetFilter(col, FilterComparisionOperator.Equals, v)); }
            menu.Show(View, at);
        }

        private void SetFilter(UltraGridColumn col, FilterComparisionOperator op, object value)
        {
            var filter = col.band.ColumnFilters[col];
            filter.FilterConditions.ClearSilently();
            filter.FilterConditions.Add(op, value);
            FilterChangedByUser(col);
        }

        private void ShowCustomFilter(UltraGridColumn col)
        {
            using (var dlg = new CustomRowFiltersDialog(col))
            {
                var be = new BeforeCustomRowFilterDialogEventArgs(dlg, col);
                OnBeforeCustomRowFilterDialog(be);
                if (be.Cancel) return;
                if (dlg.ShowDialog(FindForm()) == DialogResult.OK) SetFilter(col, dlg.Operator, dlg.FilterValue);
                else FilterChangedByUser(col);
            }
        }

        private void FilterChangedByUser(UltraGridColumn col)
        {
            OnAfterRowFilterChanged(new AfterRowFilterChangedEventArgs(col, col.band.ColumnFilters[col]));
            View.Invalidate();
        }

        private void PaintHeader(DataGridViewCellPaintingEventArgs e)
        {
            if (e.ColumnIndex >= displayColumns.Count || !FilterAllowed(displayColumns[e.ColumnIndex])) return;
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All);
            var col = displayColumns[e.ColumnIndex];
            bool active = col.band.ColumnFilters[col].FilterConditions.Count > 0;
            var r = new Rectangle(e.CellBounds.Right - 14, e.CellBounds.Y + 2, 12, 12);
            TextRenderer.DrawText(e.Graphics, "\u25BE", View.Font, r, active ? Color.Blue : SystemColors.ControlDark, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            e.Handled = true;
        }

        private void View_ColumnWidthChanged(object sender, DataGridViewColumnEventArgs e)
        {
            if (suppressView) return;
            int i = e.Column.Index;
            if (i >= 0 && i < displayColumns.Count && e.Column.AutoSizeMode == DataGridViewAutoSizeColumnMode.None)
            {
                bool prev = suppressView; suppressView = true;
                try { displayColumns[i].Width = e.Column.Width; } finally { suppressView = prev; }
            }
        }

        private void View_CellMouseEnter(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= display.Count) return;
            UIElement el;
            if (e.ColumnIndex < 0)
            {
                if (display[e.RowIndex].Row == null) return;
                el = new RowSelectorUIElement(this, display[e.RowIndex].Row, RowHeaderRect(e.RowIndex));
            }
            else
            {
                var cell = ModelCell(e.RowIndex, e.ColumnIndex);
                if (cell == null) return;
                hoverCell = cell;
                el = new CellUIElement(this, cell, CellRect(e.ColumnIndex, e.RowIndex));
            }
            hoverElement = el;
            OnMouseEnterElement(new UIElementEventArgs(el));
        }

        private void View_CellMouseLeave(object sender, DataGridViewCellEventArgs e)
        {
            var el = hoverElement;
            hoverElement = null; hoverCell = null;
            if (el != null) OnMouseLeaveElement(new UIElementEventArgs(el));
        }

        private void View_SelectionChanged(object sender, EventArgs e)
        {
            if (suppressView) return;
            var cells = SelectedCellsList();
            if (cells.Count > 1)
            {
                var be = new BeforeSelectChangeEventArgs(typeof(UltraGridCell), new Selected(cells));
                RaiseBeforeSelectChange(be);
            }
            RaiseAfterSelectChange(new AfterSelectChangeEventArgs(typeof(UltraGridCell)));
        }

        internal virtual void RaiseBeforeEnterEditMode(CancelEventArgs e) { }
        internal virtual void RaiseAfterEnterEditMode() { }
        internal virtual void RaiseAfterExitEditMode() { }
        internal virtual void RaiseCellChange(CellEventArgs e) { }
        internal virtual void RaiseClickCellButton(CellEventArgs e) { }
        internal virtual void RaiseDoubleClickCell(UltraGridCell cell) { }
        internal virtual void RaiseDoubleClickRow(UltraGridRow row) { }
        internal virtual void RaiseDoubleClickHeader() { }
        internal virtual void RaiseBeforeSelectChange(BeforeSelectChangeEventArgs e) { }
        internal virtual void RaiseAfterSelectChange(AfterSelectChangeEventArgs e) { }
        internal virtual void RaiseBeforeCellListDropDown(CancelableCellEventArgs e) { }
        internal virtual void RaiseAfterCellListCloseUp(CellEventArgs e) { }

        internal void EditorDroppedDown(bool dropped)
        {
            var cell = editCell ?? activeCell;
            if (cell == null) return;
            if (cell.ValueListResolved is UltraDropDownBase dd) dd.inGridDroppedDown = dropped;
            if (dropped) RaiseBeforeCellListDropDown(new CancelableCellEventArgs(cell));
            else RaiseAfterCellListCloseUp(new CellEventArgs(cell));
        }

        // ---- edit state ----
        internal bool IsCellInEditMode(UltraGridCell cell)
        {
            if (View == null || cell == null) return false;
            if (checkboxChanging && (cell == editCell || cell == activeCell)) return true;
            return View.IsCurrentCellInEditMode && (cell == editCell || (editCell == null && cell == activeCell));
        }

        private string EditorText()
        {
            if (View.EditingControl != null) return View.EditingControl.Text;
            if (View.CurrentCell is DataGridViewCheckBoxCell cc) return Convert.ToString(cc.EditedFormattedValue);
            return null;
        }

        internal bool EditorTextChanged(UltraGridCell cell)
        {
            if (!IsCellInEditMode(cell)) return false;
            if (View.CurrentCell is DataGridViewCheckBoxCell cc) return View.IsCurrentCellDirty;
            string t = EditorText();
            return t != null && t != (editStartText ?? FormatValue(cell, ReadCellValue(cell)));
        }

        private TextBoxBase EditorTextBox(UltraGridCell cell)
        {
            if (!IsCellInEditMode(cell)) return null;
            return View.EditingControl as TextBoxBase;
        }
        internal int EditorSelStart(UltraGridCell cell) => EditorTextBox(cell)?.SelectionStart ?? (View.EditingControl is ComboBox cb && IsCellInEditMode(cell) ? cb.SelectionStart : 0);
        internal int EditorSelLength(UltraGridCell cell) => EditorTextBox(cell)?.SelectionLength ?? (View.EditingControl is ComboBox cb && IsCellInEditMode(cell) ? cb.SelectionLength : 0);
        internal string EditorSelText(UltraGridCell cell) => EditorTextBox(cell)?.SelectedText ?? "";
        internal void SetEditorSelection(UltraGridCell cell, int start, int length)
        {
            var tb = EditorTextBox(cell);
            if (tb == null) return;
            if (start >= 0) tb.SelectionStart = Math.Min(start, tb.TextLength);
            if (length >= 0) tb.SelectionLength = Math.Min(length, tb.TextLength - tb.SelectionStart);
        }

        internal EmbeddableEditorBase EditorFor(UltraGridCell cell) => new CellEditor(this, cell, IsCellInEditMode(cell) ? View.EditingControl : null);

        internal bool ExitEditModeInternal(bool commit)
        {
            if (View == null || !View.IsCurrentCellInEditMode) return true;
            try
            {
                if (!commit) { View.CancelEdit(); return View.EndEdit(); }
                return View.EndEdit();
            }
            catch (Exception) { return false; }
        }

        internal void CancelEditMode() => ExitEditModeInternal(false);

        internal bool EnterEditModeInternal(bool selectAll)
        {
            var cell = ActiveCellInternal;
            if (cell == null || View == null || !CanEdit(cell)) return false;
            MoveViewToActive();
            if (View.IsCurrentCellInEditMode) return true;
            try { return View.BeginEdit(selectAll); } catch (Exception) { return false; }
        }

        // ---- selection ----
        internal List<UltraGridCell> SelectedCellsList()
        {
            var list = new List<UltraGridCell>();
            if (View == null) return list;
            foreach (DataGridViewCell c in View.SelectedCells)
            {
                var m = ModelCell(c.RowIndex, c.ColumnIndex);
                if (m != null) list.Add(m);
            }
            list.Sort((a, b) => { int r = DisplayIndexOf(a.row).CompareTo(DisplayIndexOf(b.row)); return r != 0 ? r : DisplayColumnOf(a).CompareTo(DisplayColumnOf(b)); });
            return list;
        }
        internal void ClearCellSelection() { if (View != null) { bool p = suppressView; suppressView = true; try { View.ClearSelection(); } finally { suppressView = p; } } }
        internal List<UltraGridRow> SelectedRowsList()
        {
            var list = new List<UltraGridRow>();
            foreach (var r in (rows?.GetAllNonGroupByRows() ?? new UltraGridRow[0])) if (r.selected) list.Add(r);
            return list;
        }
        internal void ClearRowSelection() { foreach (var r in SelectedRowsList()) r.selected = false; View?.Invalidate(); }
        internal void RowSelectionChanged(UltraGridRow row)
        {
            int i = DisplayIndexOf(row);
            if (i < 0 || View == null || i >= View.RowCount) return;
            bool p = suppressView; suppressView = true;
            try { foreach (DataGridViewCell c in View.Rows[i].Cells) c.Selected = row.selected; } catch { } finally { suppressView = p; }
        }

        // ---- scrolling ----
        internal void ScrollRows(RowScrollAction action)
        {
            if (View == null) return;
            EnsureDisplay();
            int n = View.RowCount;
            if (n == 0) return;
            try
            {
                int first = View.FirstDisplayedScrollingRowIndex, page = Math.Max(1, View.DisplayedRowCount(false));
                switch (action)
                {
                    case RowScrollAction.Top: case RowScrollAction.First: case RowScrollAction.FirstRow: case RowScrollAction.FirstRowInRegion:
                        View.FirstDisplayedScrollingRowIndex = 0; break;
                    case RowScrollAction.Bottom: case RowScrollAction.Last: case RowScrollAction.LastRow: case RowScrollAction.LastRowInGrid: case RowScrollAction.LastRowInWindow:
                        View.FirstDisplayedScrollingRowIndex = Math.Max(0, n - page); break;
                    case RowScrollAction.LineUp: View.FirstDisplayedScrollingRowIndex = Math.Max(0, first - 1); break;
                    case RowScrollAction.LineDown: View.FirstDisplayedScrollingRowIndex = Math.Min(n - 1, first + 1); break;
                    case RowScrollAction.PageUp: View.FirstDisplayedScrollingRowIndex = Math.Max(0, first - page); break;
                    case RowScrollAction.PageDown: View.FirstDisplayedScrollingRowIndex = Math.Min(n - 1, first + page); break;
                }
            }
            catch (Exception) { }
        }

        internal void ScrollRowIntoView(UltraGridRow row)
        {
            int i = DisplayIndexOf(row);
            if (i < 0 || View == null || i >= View.RowCount) return;
            try
            {
                int first = View.FirstDisplayedScrollingRowIndex, page = Math.Max(1, View.DisplayedRowCount(false));
                if (i < first || i >= first + page) View.FirstDisplayedScrollingRowIndex = i;
            }
            catch (Exception) { }
        }

        // ---- UI elements ----
        private Rectangle ToOwner(Rectangle r) => RectangleToClient(View.RectangleToScreen(r));
        private Rectangle CellRect(int col, int row) => View.IsHandleCreated ? ToOwner(View.GetCellDisplayRectangle(col, row, false)) : Rectangle.Empty;
        private Rectangle RowHeaderRect(int row) => View.IsHandleCreated ? ToOwner(View.GetCellDisplayRectangle(-1, row, false)) : Rectangle.Empty;

        internal UIElement CellElement(UltraGridCell cell)
        {
            EnsureDisplay();
            int i = DisplayIndexOf(cell.row), j = DisplayColumnOf(cell);
            return new CellUIElement(this, cell, i >= 0 && j >= 0 && i < View.RowCount ? CellRect(j, i) : Rectangle.Empty);
        }

        internal UIElement HeaderElement(UltraGridColumn column)
        {
            EnsureDisplay();
            int j = displayColumns.IndexOf(column);
            var r = j >= 0 && View.IsHandleCreated ? ToOwner(View.GetCellDisplayRectangle(j, -1, false)) : Rectangle.Empty;
            return new HeaderUIElement(this, column, r);
        }

        // ---- value lists ----
        internal static bool UsesList(UltraGridCell cell)
        {
            if (cell.ValueListResolved == null) return false;
            var st = cell.StyleResolved;
            return st == ColumnStyle.DropDown || st == ColumnStyle.DropDownList || st == ColumnStyle.DropDownValidate || st == ColumnStyle.Default;
        }

        internal static List<KeyValuePair<object, string>> ListItems(IValueList list)
        {
            var items = new List<KeyValuePair<object, string>>();
            if (list is UltraDropDownBase dd) return dd.ListItems();
            if (list is ValueList vl)
                foreach (ValueListItem item in vl.ValueListItems) items.Add(new KeyValuePair<object, string>(item.DataValue, item.DisplayText));
            return items;
        }
    }
}
