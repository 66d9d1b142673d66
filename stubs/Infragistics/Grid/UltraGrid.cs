// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// The editable grid control: active cell, edit mode, keyboard actions, update modes, the
// editing events, and printing of its visible rows.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinGrid
{
    [ToolboxItem(true)]
    public class UltraGrid : UltraGridBase
    {
        private bool inBeforePerformAction;

        public UltraGrid() { }

        public event EventHandler AfterRowActivate;
        public event EventHandler<RowEventArgs> BeforeRowActivate;
        public event EventHandler AfterCellActivate;
        public event EventHandler<CellEventArgs> CellChange;
        public event EventHandler<BeforeCellUpdateEventArgs> BeforeCellUpdate;
        public event EventHandler<CellEventArgs> AfterCellUpdate;
        public event EventHandler<CancelableRowEventArgs> BeforeRowUpdate;
        public event EventHandler<RowEventArgs> AfterRowUpdate;
        public event EventHandler<BeforeRowsDeletedEventArgs> BeforeRowsDeleted;
        public event EventHandler AfterRowsDeleted;
        public event CancelEventHandler BeforeEnterEditMode;
        public event EventHandler AfterEnterEditMode;
        public event EventHandler AfterExitEditMode;
        public event EventHandler<CellEventArgs> ClickCellButton;
        public event EventHandler DoubleClickRow;
        public event EventHandler DoubleClickCell;
        public event EventHandler DoubleClickHeader;
        public event EventHandler<ErrorEventArgs> Error;
        public event EventHandler<CellDataErrorEventArgs> CellDataError;
        public event EventHandler<BeforeSelectChangeEventArgs> BeforeSelectChange;
        public event EventHandler<AfterSelectChangeEventArgs> AfterSelectChange;
        public event EventHandler<BeforeUltraGridPerformActionEventArgs> BeforePerformAction;
        public event EventHandler<CancelableCellEventArgs> BeforeCellListDropDown;
        public event EventHandler<CellEventArgs> AfterCellListCloseUp;
        public event EventHandler<CancelablePrintEventArgs> InitializePrint;

        public ImageList ImageList { get; set; }
        public UpdateMode UpdateMode { get; set; } = UpdateMode.OnRowChangeOrLostFocus;
        public DefaultableBoolean UseOsThemes { get; set; }
        /// <summary>
        /// In this stub only AfterRowActivate, BeforeCellUpdate, AfterCellUpdate,
        /// AfterEnterEditMode and AfterExitEditMode check this manager, so every other event fires
        /// even while disabled. The Infragistics event manager can switch off any grid event.
        /// </summary>
        public GridEventManager EventManager { get; } = new GridEventManager();
        /// <summary>
        /// This stub always gives null. Infragistics gives the grid's active column scroll region
        /// object.
        /// </summary>
        public object ActiveColScrollRegion => null;
        internal override bool EditingAllowed => true;

        public UltraGridCell ActiveCell { get => ActiveCellInternal; set => ActiveCellInternal = value; }

        internal override void RaiseBeforeRowActivate(RowEventArgs e) => BeforeRowActivate?.Invoke(this, e);
        internal override void RaiseAfterRowActivate() { if (EventManager.IsEnabled(GridEventIds.AfterRowActivate)) AfterRowActivate?.Invoke(this, EventArgs.Empty); }
        internal override void RaiseAfterCellActivate() => AfterCellActivate?.Invoke(this, EventArgs.Empty);
        internal override void RaiseCellChange(CellEventArgs e) => CellChange?.Invoke(this, e);
        internal override void RaiseBeforeCellUpdate(BeforeCellUpdateEventArgs e) { if (EventManager.IsEnabled(GridEventIds.BeforeCellUpdate)) BeforeCellUpdate?.Invoke(this, e); }
        internal override void RaiseAfterCellUpdate(CellEventArgs e) { if (EventManager.IsEnabled(GridEventIds.AfterCellUpdate)) AfterCellUpdate?.Invoke(this, e); }
        internal override void RaiseBeforeRowUpdate(CancelableRowEventArgs e) => BeforeRowUpdate?.Invoke(this, e);
        internal override void RaiseAfterRowUpdate(RowEventArgs e) => AfterRowUpdate?.Invoke(this, e);
        internal override void RaiseBeforeRowsDeleted(BeforeRowsDeletedEventArgs e) => BeforeRowsDeleted?.Invoke(this, e);
        internal override void RaiseAfterRowsDeleted() => AfterRowsDeleted?.Invoke(this, EventArgs.Empty);
        internal override void RaiseBeforeEnterEditMode(CancelEventArgs e) => BeforeEnterEditMode?.Invoke(this, e);
        internal override void RaiseAfterEnterEditMode() { if (EventManager.IsEnabled(GridEventIds.AfterEnterEditMode)) AfterEnterEditMode?.Invoke(this, EventArgs.Empty); }
        internal override void RaiseAfterExitEditMode() { if (EventManager.IsEnabled(GridEventIds.AfterExitEditMode)) AfterExitEditMode?.Invoke(this, EventArgs.Empty); }
        internal override void RaiseClickCellButton(CellEventArgs e) => ClickCellButton?.Invoke(this, e);
        internal override void RaiseDoubleClickCell(UltraGridCell cell) => DoubleClickCell?.Invoke(this, new CellEventArgs(cell));
        internal override void RaiseDoubleClickRow(UltraGridRow row) => DoubleClickRow?.Invoke(this, new RowEventArgs(row));
        internal override void RaiseDoubleClickHeader() => DoubleClickHeader?.Invoke(this, EventArgs.Empty);
        internal override void RaiseError(ErrorEventArgs e) => Error?.Invoke(this, e);
        internal override void RaiseCellDataError(CellDataErrorEventArgs e) => CellDataError?.Invoke(this, e);
        internal override void RaiseBeforeSelectChange(BeforeSelectChangeEventArgs e) => BeforeSelectChange?.Invoke(this, e);
        internal override void RaiseAfterSelectChange(AfterSelectChangeEventArgs e) => AfterSelectChange?.Invoke(this, e);
        internal override void RaiseBeforeCellListDropDown(CancelableCellEventArgs e) => BeforeCellListDropDown?.Invoke(this, e);
        internal override void RaiseAfterCellListCloseUp(CellEventArgs e) => AfterCellListCloseUp?.Invoke(this, e);

        // ---- update modes ----
        internal override void AfterCellValueSet(UltraGridCell cell)
        {
            if ((UpdateMode == UpdateMode.OnCellChange || UpdateMode == UpdateMode.OnCellChangeOrLostFocus) && !cell.row.IsAddRow && !IsCellInEditMode(cell))
                UpdateRow(cell.row);
        }

        internal override void LeavingRow(UltraGridRow row)
        {
            if (UpdateMode == UpdateMode.OnUpdate) return;
            if (row.IsAddRow && !row.DataChanged) { CancelRowUpdate(row); return; }
            UpdateRow(row);
        }

        internal override void LeftGrid()
        {
            if (UpdateMode != UpdateMode.OnCellChangeOrLostFocus && UpdateMode != UpdateMode.OnRowChangeOrLostFocus) return;
            ExitEditModeInternal(true);
            var r = ActiveRowInternal;
            if (r != null && !(r.IsAddRow && !r.DataChanged)) UpdateRow(r);
        }

        internal override bool HandleTab(bool shift)
        {
            var nav = DisplayLayout.TabNavigation;
            if (nav == TabNavigation.NextControl) { ExitEditModeInternal(true); return Parent != null && Parent.SelectNextControl(this, !shift, true, true, true); }
            if (nav == TabNavigation.NextControlOnLastCell)
            {
                var next = shift ? NeighborCell(-1) : NeighborCell(1);
                if (next == null) { ExitEditModeInternal(true); return Parent != null && Parent.SelectNextControl(this, !shift, true, true, true); }
                ExitEditModeInternal(true);
                ActiveCell = next;
                return true;
            }
            return false;
        }

        // ---- actions ----
        public bool PerformAction(UltraGridAction action) => PerformAction(action, false, false);
        public bool PerformAction(UltraGridAction action, bool shift, bool control)
        {
            if (!inBeforePerformAction && BeforePerformAction != null)
            {
                var be = new BeforeUltraGridPerformActionEventArgs(action);
                inBeforePerformAction = true;
                try { BeforePerformAction(this, be); }
                finally { inBeforePerformAction = false; }
                if (be.Cancel) return false;
            }
            EnsureDisplay();
            switch (action)
            {
                case UltraGridAction.EnterEditMode: return EnterEditModeInternal(false);
                case UltraGridAction.EnterEditModeAndDropdown:
                    if (!EnterEditModeInternal(false)) return false;
                    if (View.EditingControl is ComboBox cb0) cb0.DroppedDown = true;
                    return true;
                case UltraGridAction.ExitEditMode: return ExitEditModeInternal(true);
                case UltraGridAction.ToggleEditMode: return View.IsCurrentCellInEditMode ? ExitEditModeInternal(true) : EnterEditModeInternal(false);
                case UltraGridAction.UndoCell: if (ActiveCell != null) ActiveCell.CancelUpdate(); return true;
                case UltraGridAction.UndoRow: if (ActiveRow != null) ActiveRow.CancelUpdate(); return true;
                case UltraGridAction.CommitRow: ExitEditModeInternal(true); return ActiveRow == null || ActiveRow.Update();
                // This stub deletes only the active row. In Infragistics, this action deletes the
                // selected rows.
                case UltraGridAction.DeleteRows: return ActiveRow != null && ActiveRow.Delete(true);
                case UltraGridAction.CloseDropdown:
                case UltraGridAction.ToggleDropdown:
                    if (View.EditingControl is ComboBox cb1) { cb1.DroppedDown = action == UltraGridAction.ToggleDropdown && !cb1.DroppedDown; return true; }
                    return false;
                case UltraGridAction.PrevItem:
                case UltraGridAction.NextItem:
                    if (View.EditingControl is ComboBox cb2 && cb2.Items.Count > 0)
                    {
                        int i = cb2.SelectedIndex + (action == UltraGridAction.NextItem ? 1 : -1);
                        if (i >= 0 && i < cb2.Items.Count) cb2.SelectedIndex = i;
                        return true;
                    }
                    return false;
                case UltraGridAction.SelectAllText:
                    if (View.EditingControl is TextBoxBase tb) { tb.SelectAll(); return true; }
                    if (View.EditingControl is ComboBox cb3 && cb3.DropDownStyle == ComboBoxStyle.DropDown) { cb3.SelectAll(); return true; }
                    return false;
                // This stub only shrinks an existing selection by one character from its end, and
                // it returns false when nothing is selected. Infragistics extends the selection
                // one character to the left, as Shift+Left does.
                case UltraGridAction.CharLeftExtend:
                    if (View.EditingControl is TextBoxBase tb2 && tb2.SelectionLength > 0) { tb2.SelectionLength -= 1; return true; }
                    return false;
                case UltraGridAction.ToggleCheckbox:
                    {
                        var c = ActiveCell;
                        if (c == null || !CanEdit(c)) return false;
                        object v = c.Value;
                        bool b = !(v == null || v is DBNull) && Convert.ToBoolean(v);
                        c.Value = !b;
                        return true;
                    }
                case UltraGridAction.ExpandRow: if (ActiveRow != null) ActiveRow.Expanded = true; return ActiveRow != null;
                case UltraGridAction.CollapseRow: if (ActiveRow != null) ActiveRow.Expanded = false; return ActiveRow != null;
                case UltraGridAction.ToggleRowExpansion: if (ActiveRow != null) ActiveRow.Expanded = !ActiveRow.Expanded; return ActiveRow != null;
                case UltraGridAction.NextCellByTab:
                case UltraGridAction.NextCell: return MoveToCell(NeighborCell(1));
                case UltraGridAction.PrevCellByTab:
                case UltraGridAction.PrevCell: return MoveToCell(NeighborCell(-1));
                case UltraGridAction.FirstCellInRow: return MoveToCell(RowCell(ActiveRow, true));
                case UltraGridAction.LastCellInRow: return MoveToCell(RowCell(ActiveRow, false));
                case UltraGridAction.AboveCell: return MoveVertical(-1, true);
                case UltraGridAction.BelowCell: return MoveVertical(1, true);
                case UltraGridAction.PrevRow:
                case UltraGridAction.PrevRowInGrid: return MoveVertical(-1, ActiveCell != null);
                case UltraGridAction.NextRow:
                case UltraGridAction.NextRowInGrid: return MoveVertical(1, ActiveCell != null);
                // This stub sends the band and grid variants, here and for the Last cases below,
                // to the first or last data row of the whole display. Infragistics keeps the
                // InBand actions within the active row's band.
                case UltraGridAction.FirstRowInBand:
                case UltraGridAction.FirstRowInGrid:
                case UltraGridAction.FirstCellInBand:
                case UltraGridAction.FirstCellInGrid: return MoveToDisplayRow(FirstDataDisplayIndex(1), action == UltraGridAction.FirstCellInBand || action == UltraGridAction.FirstCellInGrid || ActiveCell != null);
                case UltraGridAction.LastRowInBand:
                case UltraGridAction.LastRowInGrid:
                case UltraGridAction.LastCellInBand:
                case UltraGridAction.LastCellInGrid: return MoveToDisplayRow(FirstDataDisplayIndex(-1), action == UltraGridAction.LastCellInBand || action == UltraGridAction.LastCellInGrid || ActiveCell != null);
                case UltraGridAction.ActivateCell: return ActiveCell != null;
                default: return false;
            }
        }

        private bool MoveToCell(UltraGridCell cell)
        {
            if (cell == null) return false;
            ExitEditModeInternal(true);
            ActiveCell = cell;
            return ActiveCell == cell;
        }

        private UltraGridCell RowCell(UltraGridRow row, bool first)
        {
            if (row == null || row.IsGroupByRow) return null;
            int i = DisplayIndexOf(row);
            if (i < 0) return null;
            for (int k = 0; k < displayColumns.Count; k++)
            {
                int j = first ? k : displayColumns.Count - 1 - k;
                var c = ModelCell(i, j);
                if (c != null && c.ActivationResolved != Activation.Disabled && c.StyleResolved != ColumnStyle.Button) return c;
            }
            return null;
        }

        // The next or previous cell that can take the focus, moving on to the next or previous row.
        private UltraGridCell NeighborCell(int step)
        {
            EnsureDisplay();
            var cur = ActiveCell;
            int n = display.Count, m = displayColumns.Count;
            if (n == 0 || m == 0) return null;
            int i, j;
            if (cur == null)
            {
                if (ActiveRow == null) return null;
                i = DisplayIndexOf(ActiveRow); j = step > 0 ? -1 : m;
            }
            else { i = DisplayIndexOf(cur.row); j = displayColumns.IndexOf(cur.column); if (j < 0) j = 0; }
            if (i < 0) return null;
            while (true)
            {
                j += step;
                if (j < 0 || j >= m)
                {
                    i += step;
                    if (i < 0 || i >= n) return null;
                    j = step > 0 ? 0 : m - 1;
                }
                var c = ModelCell(i, j);
                if (c != null && (c.ActivationResolved == Activation.AllowEdit || c.ActivationResolved == Activation.ActivateOnly) && c.StyleResolved != ColumnStyle.Button) return c;
            }
        }

        private int FirstDataDisplayIndex(int dir)
        {
            EnsureDisplay();
            if (dir > 0) { for (int i = 0; i < display.Count; i++) if (display[i].Row != null) return i; }
            else for (int i = display.Count - 1; i >= 0; i--) if (display[i].Row != null) return i;
            return -1;
        }

        private bool MoveVertical(int dir, bool keepColumn)
        {
            EnsureDisplay();
            var row = ActiveRow;
            int i = row == null ? (dir > 0 ? -1 : display.Count) : DisplayIndexOf(row);
            for (int k = i + dir; k >= 0 && k < display.Count; k += dir)
                if (display[k].Row != null) return MoveToDisplayRow(k, keepColumn);
            return false;
        }

        private bool MoveToDisplayRow(int i, bool withCell)
        {
            if (i < 0 || i >= display.Count || display[i].Row == null) return false;
            ExitEditModeInternal(true);
            var row = display[i].Row;
            int j = -1;
            var cur = ActiveCell;
            if (cur != null) j = displayColumns.IndexOf(cur.column);
            if (withCell && !row.IsGroupByRow)
            {
                UltraGridCell c = j >= 0 ? ModelCell(i, j) : RowCell(row, true);
                if (c != null) { ActiveCell = c; return true; }
            }
            ActiveRow = row;
            return ActiveRow == row;
        }

        // ---- printing ----
        public void Print() => Print(RowPropertyCategories.All);
        /// <summary>
        /// This stub ignores the categories argument. Infragistics uses it to choose which row
        /// properties, such as appearances or expansion state, are copied into the print layout.
        /// </summary>
        public void Print(RowPropertyCategories categories)
        {
            var doc = new PrintDocument();
            var info = new LogicalPageLayoutInfo();
            var e = new CancelablePrintEventArgs(doc, info);
            InitializePrint?.Invoke(this, e);
            if (e.Cancel) return;
            new GridPrinter(this, info).Attach(doc);
            doc.Print();
        }
    }

    // Draws the grid's visible columns and filtered-in rows as a plain table on the printed pages.
    internal class GridPrinter
    {
        private readonly UltraGridBase grid;
        private readonly LogicalPageLayoutInfo info;
        private List<UltraGridRow> rows;
        private int next, page;

        internal GridPrinter(UltraGridBase grid, LogicalPageLayoutInfo info) { this.grid = grid; this.info = info; }

        internal void Attach(PrintDocument doc)
        {
            doc.BeginPrint += (s, e) => { rows = new List<UltraGridRow>(grid.Rows.GetFilteredInNonGroupByRows()); next = 0; page = 0; };
            doc.PrintPage += PrintPage;
        }

        /// <summary>
        /// This stub prints the first band's visible columns and its filtered-in non-group-by rows
        /// as plain text, in fixed 8-point and 10-point fonts. Infragistics prints the grid's
        /// layout with its appearances, group-by rows and child bands.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs e)
        {
            page++;
            var g = e.Graphics;
            var bounds = e.MarginBounds;
            var band = grid.DisplayLayout.Bands.Count > 0 ? grid.DisplayLayout.Bands[0] : null;
            var cols = band?.VisibleColumns() ?? new List<UltraGridColumn>();
            using (var font = new Font(grid.Font.FontFamily, 8f))
            using (var bold = new Font(grid.Font.FontFamily, 10f, FontStyle.Bold))
            {
                float y = bounds.Top;
                if (!string.IsNullOrEmpty(info.PageHeader))
                {
                    var sz = g.MeasureString(info.PageHeader, bold);
                    g.DrawString(info.PageHeader, bold, Brushes.Black, bounds.Left + (bounds.Width - sz.Width) / 2, y);
                    y += Math.Max(sz.Height, info.PageHeaderHeight);
                }
                int total = 0;
                foreach (var c in cols) total += Math.Max(20, c.Width);
                float scale = total > bounds.Width ? (float)bounds.Width / total : 1f;
                float x = bounds.Left;
                float lineH = font.GetHeight(g) + 2;
                foreach (var c in cols)
                {
                    float w = Math.Max(20, c.Width) * scale;
                    g.DrawString(c.Header.Caption, font, Brushes.Black, new RectangleF(x, y, w, lineH));
                    x += w;
                }
                y += lineH;
                g.DrawLine(Pens.Black, bounds.Left, y, bounds.Right, y);
                float footer = string.IsNullOrEmpty(info.PageFooter) ? 0 : lineH * 2;
                while (next < rows.Count && y + lineH < bounds.Bottom - footer)
                {
                    x = bounds.Left;
                    foreach (var c in cols)
                    {
                        float w = Math.Max(20, c.Width) * scale;
                        g.DrawString(rows[next].Cells[c].Text, font, Brushes.Black, new RectangleF(x, y, w, lineH));
                        x += w;
                    }
                    y += lineH;
                    next++;
                }
                if (footer > 0)
                {
                    string f = info.PageFooter.Replace("<#>", page.ToString());
                    var sz = g.MeasureString(f, font);
                    g.DrawString(f, font, Brushes.Black, bounds.Left + (bounds.Width - sz.Width) / 2, bounds.Bottom - lineH);
                }
            }
            e.HasMorePages = next < rows.Count;
        }
    }
}
