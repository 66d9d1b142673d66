// Stand-in for FarPoint Spread for Windows Forms, written for this project: the FpSpread
// control (a DataGridView in virtual mode showing the active sheet, with a sheet tab strip),
// its search, printing, and the Excel open/save through NPOI.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using FarPoint.Win.Spread.CellType;


namespace FarPoint.Win.Spread
{
    public class SheetViewCollection : IEnumerable<SheetView>
    {
        private readonly List<SheetView> _list = new List<SheetView>();
        private readonly FpSpread _owner;
        internal SheetViewCollection(FpSpread owner) { _owner = owner; }

        public SheetView this[int index] => _list[index];
        public SheetView this[string name] => _list.FirstOrDefault(s => string.Equals(s.SheetName, name, StringComparison.OrdinalIgnoreCase));
        public int Count => _list.Count;
        public int IndexOf(SheetView sheet) => _list.IndexOf(sheet);
        public void Add(SheetView sheet) => Insert(_list.Count, sheet);
        public void AddRange(SheetView[] sheets) { foreach (var s in sheets) Add(s); }
        public void Insert(int index, SheetView sheet) { sheet.Owner = _owner; _list.Insert(index, sheet); _owner.SheetsChanged(); }
        public void RemoveAt(int index) { _list[index].Owner = null; _list.RemoveAt(index); _owner.SheetsChanged(); }
        public void Clear() { foreach (var s in _list) s.Owner = null; _list.Clear(); _owner.SheetsChanged(); }
        public IEnumerator<SheetView> GetEnumerator() => _list.ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class TabStripInfo
    {
        /// <summary>
        /// Only stored; nothing in this stub reads it, while Spread uses it to decide whether the
        /// tab strip shows its buttons.
        /// </summary>
        public TabStripButtonPolicy ButtonPolicy { get; set; }
    }

    public class FpSpread : Control, ISupportInitialize
    {
        private readonly DataGridView _grid = new DataGridView();
        private readonly ToolStrip _tabs = new ToolStrip { Dock = DockStyle.Bottom, GripStyle = ToolStripGripStyle.Hidden };
        private int _activeSheetIndex = -1;
        private bool _syncPending;
        private TabStripPolicy _tabStripPolicy;

        public FpSpread()
        {
            Sheets = new SheetViewCollection(this);
            _grid.Dock = DockStyle.Fill;
            _grid.VirtualMode = true;
            _grid.AllowUserToAddRows = _grid.AllowUserToDeleteRows = _grid.AllowUserToOrderColumns = false;
            _grid.SelectionMode = DataGridViewSelectionMode.CellSelect;
            _grid.CellValueNeeded += Grid_CellValueNeeded;
            _grid.CellValuePushed += Grid_CellValuePushed;
            _grid.CellFormatting += Grid_CellFormatting;
            _grid.CellBeginEdit += (s, e) => e.Cancel = !Editable(e.RowIndex, e.ColumnIndex) || ActiveSheet?.Cells[e.RowIndex, e.ColumnIndex].CellType is CheckBoxCellType;
            _grid.CellClick += Grid_CellClick;
            _grid.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0 && e.ColumnIndex >= 0) CellDoubleClick?.Invoke(this, new CellClickEventArgs(e.RowIndex, e.ColumnIndex)); };
            _grid.CurrentCellChanged += (s, e) => { if (ActiveSheet != null && _grid.CurrentCell != null) { ActiveSheet.ActiveRow = _grid.CurrentCell.RowIndex; ActiveSheet.ActiveColumn = _grid.CurrentCell.ColumnIndex; } };
            _grid.PreviewKeyDown += Grid_PreviewKeyDown;
            _grid.MouseMove += (s, e) => OnMouseMove(e);
            _grid.GotFocus += (s, e) => OnGotFocus(e);
            Controls.Add(_grid);
            Controls.Add(_tabs);
        }

        public void BeginInit() { }
        public void EndInit() => Sync();

        public SheetViewCollection Sheets { get; }
        public NamedStyleCollection NamedStyles { get; } = new NamedStyleCollection();
        public TabStripInfo TabStrip { get; } = new TabStripInfo();

        public int ActiveSheetIndex
        {
            get => Math.Min(Math.Max(_activeSheetIndex, 0), Sheets.Count - 1);
            set { _activeSheetIndex = value; SheetsChanged(); }
        }

        public SheetView ActiveSheet
        {
            get => ActiveSheetIndex >= 0 ? Sheets[ActiveSheetIndex] : null;
            set { if (value != null && Sheets.IndexOf(value) < 0) Sheets.Add(value); ActiveSheetIndex = value == null ? -1 : Sheets.IndexOf(value); }
        }

        public event EventHandler<CellClickEventArgs> CellClick;
        public event EventHandler<CellClickEventArgs> CellDoubleClick;
        /// <summary>
        /// ShapeActivated is never raised in this stub, which shows no shapes, while Spread raises
        /// it when a shape on the sheet becomes active.
        /// </summary>
        public event EventHandler ShapeActivated;
        public event EventHandler ActiveSheetChanged;
        public event EventHandler<SheetTabDoubleClickEventArgs> SheetTabDoubleClick;
        public event EventHandler<AdvanceEventArgs> Advance;
        public event EventHandler<ChangeEventArgs> Change;

        /// <summary>
        /// Apart from TabStripPolicy and BorderStyle, the settable properties from here to
        /// MoveActiveOnFocus are only stored in this stub and nothing here reads them, whereas
        /// Spread acts on each of them in editing, the tab strip, split boxes, scroll bars,
        /// selection, moving, notes and the clipboard.
        /// </summary>
        public bool EditModePermanent { get; set; }
        public bool EditModeReplace { get; set; }
        public TabStripPolicy TabStripPolicy { get => _tabStripPolicy; set { _tabStripPolicy = value; SheetsChanged(); } }
        public bool TabStripInsertTab { get; set; }
        public TabStripPlacement TabStripPlacement { get; set; }
        public BorderCollapse BorderCollapse { get; set; }
        public SplitBoxPolicy ColumnSplitBoxPolicy { get; set; }
        public SplitBoxPolicy RowSplitBoxPolicy { get; set; }
        public SelectionBlockOptions SelectionBlockOptions { get; set; }
        public ScrollBarPolicy VerticalScrollBarPolicy { get; set; }
        public ScrollBarPolicy HorizontalScrollBarPolicy { get; set; }
        public BorderStyle BorderStyle { get => _grid.BorderStyle; set => _grid.BorderStyle = value; }
        public bool CellNoteIndicatorVisible { get; set; }
        public bool AllowColumnMove { get; set; }
        public bool AllowRowMove { get; set; }
        public bool AllowSheetMove { get; set; }
        public ClipboardOptions ClipboardOptions { get; set; }
        public bool RetainSelectionBlock { get; set; }
        public object InterfaceRenderer { get; set; }
        /// <summary>
        /// Always null in this stub, whereas Spread returns the windowless element that is active,
        /// if there is one.
        /// </summary>
        public ElementWindowless ActiveWindowlessObject => null;
        public bool AutoClipboard { get; set; }
        public bool MoveActiveOnFocus { get; set; }

        public void SetCursor(CursorType type, Cursor cursor) { _grid.Cursor = cursor; }
        /// <summary>
        /// This stub has a single viewport, so the viewport arguments here and in GetCellFromPixel
        /// are ignored and SetActiveViewport does nothing, whereas Spread works on the viewport it
        /// names.
        /// </summary>
        public void SetViewportTopRow(int viewport, int row) { if (row >= 0 && row < _grid.RowCount) _grid.FirstDisplayedScrollingRowIndex = row; }
        public void SetViewportLeftColumn(int viewport, int column) { if (column >= 0 && column < _grid.ColumnCount && _grid.Columns[column].Visible) _grid.FirstDisplayedScrollingColumnIndex = column; }
        public void SetActiveViewport(int rowViewport, int columnViewport) { }

        public Model.CellRange GetCellFromPixel(int rowViewport, int columnViewport, int x, int y)
        {
            var hit = _grid.HitTest(x, y);
            return new Model.CellRange(hit.Type == DataGridViewHitTestType.Cell ? hit.RowIndex : -1, hit.Type == DataGridViewHitTestType.Cell ? hit.ColumnIndex : -1, 1, 1);
        }

        // Looks for searchString in the block from (rowStart, columnStart) to (rowEnd, columnEnd), row by
        // row; the two options before the block are passed by the callers and not used here.
        public SearchFoundFlags Search(int sheetIndex, string searchString, bool matchCase, bool exactMatch, bool useWildCards,
            bool searchNotes, bool searchCellText, bool searchTags, bool option9, bool option10,
            int rowStart, int columnStart, int rowEnd, int columnEnd, ref int foundRow, ref int foundColumn)
        {
            // useWildCards, searchNotes and searchTags are ignored here as well, so only cell text
            // is matched and the result is only ever None or CellText. Spread's Search can also
            // apply wildcards and find matches in notes and tags when those flags ask for it.
            var sheet = Sheets[sheetIndex];
            var comparison = matchCase ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            for (int r = Math.Max(0, rowStart); r <= rowEnd && r < sheet.RowCount; r++)
                for (int c = Math.Max(0, columnStart); c <= columnEnd && c < sheet.ColumnCount; c++)
                {
                    if (!searchCellText) continue;
                    string text = sheet.Cells[r, c].Text;
                    if (exactMatch ? string.Equals(text, searchString, comparison) : text.IndexOf(searchString, comparison) >= 0)
                    {
                        foundRow = r; foundColumn = c;
                        return SearchFoundFlags.CellText;
                    }
                }
            return SearchFoundFlags.None;
        }

        public void OpenExcel(string fileName) => OpenExcel(fileName, Excel.ExcelOpenFlags.NoFlagsSet);
        public void OpenExcel(string fileName, Excel.ExcelOpenFlags flags)
        {
            // flags is ignored in this stub, while Spread changes what it loads from the file
            // according to these flags.
            NPOI.SS.UserModel.IWorkbook book;
            using (var stream = File.OpenRead(fileName)) book = NPOI.SS.UserModel.WorkbookFactory.Create(stream);
            var sheets = new List<SheetView>();
            for (int i = 0; i < book.NumberOfSheets; i++) sheets.Add(Excel.ExcelIO.Read(book.GetSheetAt(i)));
            Sheets.Clear();
            Sheets.AddRange(sheets.ToArray());
            _activeSheetIndex = Math.Max(0, Math.Min(book.ActiveSheetIndex, sheets.Count - 1));
            SheetsChanged();
        }

        public void SaveExcel(string fileName) => SaveExcel(fileName, Excel.ExcelSaveFlags.NoFlags);
        public void SaveExcel(string fileName, Excel.ExcelSaveFlags flags) => Excel.ExcelIO.Write(this, fileName, flags);

        public void PrintSheet(SheetView sheet)
        {
            // Only cell text, plus grey borders when ShowBorder is set, is printed here. The
            // column and row header settings, UseMax and the margin's Header and Footer are never
            // read, whereas Spread's printing honours them.
            var info = sheet.PrintInfo ?? new PrintInfo();
            bool range = info.PrintType == PrintType.CellRange;
            int r0 = range ? info.RowStart : 0, c0 = range ? info.ColStart : 0;
            int r1 = range ? info.RowEnd : sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data), c1 = range ? info.ColEnd : sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data);
            var rows = Enumerable.Range(r0, Math.Max(0, r1 - r0 + 1)).Where(r => sheet.Rows[r].Visible).ToList();
            var cols = Enumerable.Range(c0, Math.Max(0, c1 - c0 + 1)).Where(c => sheet.Columns[c].Visible).ToList();
            using (var doc = new PrintDocument { DocumentName = info.JobName ?? sheet.SheetName })
            {
                doc.DefaultPageSettings.Landscape = info.Orientation == PrintOrientation.Landscape;
                doc.DefaultPageSettings.Margins = new Margins(info.Margin.Left, info.Margin.Right, info.Margin.Top, info.Margin.Bottom);
                int next = 0;
                doc.PrintPage += (s, e) =>
                {
                    var area = e.MarginBounds;
                    float width = cols.Sum(c => sheet.Columns[c].Width);
                    float scale = (info.UseSmartPrint || info.SmartPrintPagesWide > 0) && width > area.Width ? area.Width / width : 1f;
                    e.Graphics.TranslateTransform(area.Left, area.Top);
                    e.Graphics.ScaleTransform(scale, scale);
                    float y = 0;
                    while (next < rows.Count && (y == 0 || (y + sheet.Rows[rows[next]].Height) * scale <= area.Height))
                    {
                        int r = rows[next++];
                        float x = 0, h = sheet.Rows[r].Height;
                        foreach (int c in cols)
                        {
                            float w = sheet.Columns[c].Width;
                            var cell = new RectangleF(x, y, w, h);
                            if (info.ShowBorder) e.Graphics.DrawRectangle(Pens.LightGray, x, y, w, h);
                            e.Graphics.DrawString(sheet.Cells[r, c].Text, sheet.Cells[r, c].Font ?? Font, Brushes.Black, cell);
                            x += w;
                        }
                        y += h;
                    }
                    e.HasMorePages = next < rows.Count;
                };
                if (info.ShowPrintDialog)
                    using (var dialog = new PrintDialog { Document = doc })
                        if (dialog.ShowDialog(this) != DialogResult.OK) return;
                doc.Print();
            }
        }

        internal void SheetsChanged()
        {
            _tabs.Items.Clear();
            for (int i = 0; i < Sheets.Count; i++)
            {
                int index = i;
                var tab = new ToolStripButton(Sheets[i].SheetName) { Checked = i == ActiveSheetIndex, Visible = Sheets[i].Visible };
                tab.Click += (s, e) => { if (ActiveSheetIndex != index) { ActiveSheetIndex = index; ActiveSheetChanged?.Invoke(this, EventArgs.Empty); } };
                tab.DoubleClick += (s, e) => SheetTabDoubleClick?.Invoke(this, new SheetTabDoubleClickEventArgs(index));
                tab.DoubleClickEnabled = true;
                _tabs.Items.Add(tab);
            }
            _tabs.Visible = TabStripPolicy == TabStripPolicy.Always || (TabStripPolicy == TabStripPolicy.AsNeeded && Sheets.Count > 1);
            SheetChanged(ActiveSheet);
        }

        internal void SheetChanged(SheetView sheet)
        {
            if (sheet != ActiveSheet || _syncPending) return;
            _syncPending = true;
            if (IsHandleCreated) BeginInvoke((Action)Sync);
        }

        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Sync(); }

        private void Sync()
        {
            _syncPending = false;
            var sheet = ActiveSheet;
            if (sheet == null) { _grid.RowCount = 0; _grid.ColumnCount = 0; return; }
            _grid.ColumnHeadersVisible = sheet.ColumnHeaderVisible && sheet.ColumnHeaderRows > 0;
            _grid.RowHeadersVisible = sheet.RowHeaderVisible;
            if (_grid.ColumnCount != sheet.ColumnCount) { _grid.RowCount = 0; _grid.ColumnCount = sheet.ColumnCount; }
            if (_grid.RowCount != sheet.RowCount) _grid.RowCount = sheet.RowCount;
            for (int c = 0; c < sheet.ColumnCount; c++)
            {
                var column = sheet.Columns[c];
                var gc = _grid.Columns[c];
                gc.SortMode = DataGridViewColumnSortMode.NotSortable;
                gc.Visible = column.Visible;
                gc.Width = Math.Max(2, (int)column.Width);
                gc.HeaderText = string.Join("\n", Enumerable.Range(0, sheet.ColumnHeaderRows)
                    .Select(r => sheet.ColumnHeaderArea.Get(r, c)?.Value?.ToString()).Where(t => !string.IsNullOrEmpty(t)).DefaultIfEmpty(ColumnLetters(c)));
            }
            foreach (var p in sheet.Data.Rows)
                if (p.Key < _grid.RowCount)
                {
                    _grid.Rows[p.Key].Visible = p.Value.Visible;
                    if (p.Value.Size > 0) _grid.Rows[p.Key].Height = Math.Max(2, (int)p.Value.Size);
                }
            foreach (var p in sheet.RowHeaderArea.Cells)
                if (p.Key.Item2 == 0 && p.Key.Item1 < _grid.RowCount) _grid.Rows[p.Key.Item1].HeaderCell.Value = p.Value.Value?.ToString();
            _grid.ReadOnly = sheet.OperationMode == OperationMode.ReadOnly;
            _grid.Invalidate();
        }

        internal void ShowActiveCell(SheetView sheet)
        {
            if (sheet != ActiveSheet || !IsHandleCreated) return;
            if (sheet.ActiveRow < _grid.RowCount && sheet.ActiveColumn < _grid.ColumnCount && _grid.Columns[sheet.ActiveColumn].Visible && _grid.Rows[sheet.ActiveRow].Visible)
                _grid.CurrentCell = _grid[sheet.ActiveColumn, sheet.ActiveRow];
        }

        internal static string ColumnLetters(int c)
        {
            string s = "";
            for (c++; c > 0; c = (c - 1) / 26) s = (char)('A' + (c - 1) % 26) + s;
            return s;
        }

        private bool Editable(int r, int c)
        {
            var sheet = ActiveSheet;
            if (sheet == null || r < 0 || c < 0 || sheet.OperationMode == OperationMode.ReadOnly) return false;
            var cell = sheet.Cells[r, c];
            return !(sheet.Protect && cell.Locked) && !(cell.CellType is TextCellType t && t.ReadOnly);
        }

        private void Grid_CellValueNeeded(object sender, DataGridViewCellValueEventArgs e)
        {
            var sheet = ActiveSheet;
            if (sheet == null || e.RowIndex >= sheet.RowCount || e.ColumnIndex >= sheet.ColumnCount) return;
            var cell = sheet.Cells[e.RowIndex, e.ColumnIndex];
            // A check box cell is shown as a ballot-box character here rather than as a drawn
            // check box control, as Spread draws it.
            e.Value = cell.CellType is CheckBoxCellType ? (CheckBoxCellType.IsChecked(cell.Value) ? "\u2611" : "\u2610") : cell.Text;
        }

        private void Grid_CellValuePushed(object sender, DataGridViewCellValueEventArgs e)
        {
            var sheet = ActiveSheet;
            if (sheet == null) return;
            var cell = sheet.Cells[e.RowIndex, e.ColumnIndex];
            if (!Cell.Parse(cell.CellType, Convert.ToString(e.Value, CultureInfo.CurrentCulture), out object value)) return;
            cell.Value = value;
            Change?.Invoke(this, new ChangeEventArgs(e.RowIndex, e.ColumnIndex));
        }

        private void Grid_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            var sheet = ActiveSheet;
            if (sheet == null || e.RowIndex < 0 || e.ColumnIndex < 0 || e.RowIndex >= sheet.RowCount) return;
            var cell = sheet.Cells[e.RowIndex, e.ColumnIndex];
            switch (cell.HorizontalAlignment)
            {
                case CellHorizontalAlignment.Right: e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight; break;
                case CellHorizontalAlignment.Center: e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter; break;
                case CellHorizontalAlignment.General:
                    if (cell.CellType is CheckBoxCellType) e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    else if (NumberCellType.IsNumber(cell.Value, out _) && !(cell.Value is string)) e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                    break;
            }
            if (cell.Font != null) e.CellStyle.Font = cell.Font;
            if (cell.BackColor != Color.Empty) e.CellStyle.BackColor = cell.BackColor;
            if (cell.CellType is NumberCellType n && n.NegativeRed && NumberCellType.IsNumber(cell.Value, out double d) && d < 0) e.CellStyle.ForeColor = Color.Red;
            if (cell.CellType is TextCellType t && t.WordWrap) e.CellStyle.WrapMode = DataGridViewTriState.True;
            if (sheet.SelectionStyle == SelectionStyles.None) { e.CellStyle.SelectionBackColor = e.CellStyle.BackColor; e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor; }
        }

        private void Grid_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var cell = ActiveSheet?.Cells[e.RowIndex, e.ColumnIndex];
            if (cell?.CellType is CheckBoxCellType && Editable(e.RowIndex, e.ColumnIndex))
            {
                cell.Value = !CheckBoxCellType.IsChecked(cell.Value);
                _grid.InvalidateCell(e.ColumnIndex, e.RowIndex);
                Change?.Invoke(this, new ChangeEventArgs(e.RowIndex, e.ColumnIndex));
            }
            CellClick?.Invoke(this, new CellClickEventArgs(e.RowIndex, e.ColumnIndex));
        }

        // Tab past the last cell, or Shift+Tab before the first, raises Advance.
        private void Grid_PreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
        {
            if (e.KeyCode != Keys.Tab || _grid.CurrentCell == null) return;
            bool forward = !e.Shift;
            var visible = _grid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).Select(c => c.Index).ToList();
            if (visible.Count == 0) return;
            int r = _grid.CurrentCell.RowIndex, c0 = _grid.CurrentCell.ColumnIndex;
            if (forward ? r == _grid.RowCount - 1 && c0 == visible.Last() : r == 0 && c0 == visible.First())
                Advance?.Invoke(this, new AdvanceEventArgs(forward));
        }

    }
}

namespace FarPoint.Win
{
    public class ElementWindowless : Control { }
}
