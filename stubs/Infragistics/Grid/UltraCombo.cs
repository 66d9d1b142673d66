// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// Drop-down lists built on the grid: UltraDropDownBase (a value list whose items are the bound
// rows: ValueMember is stored, DisplayMember is shown), UltraCombo (a text box with a drop-down
// grid of rows) and UltraDropDown (a list used by grid columns).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinGrid
{
    [ToolboxItem(false)]
    public class UltraDropDownBase : UltraGridBase, IValueList
    {
        private string valueMember = "", displayMember = "";
        private UltraGridRow selectedRow;
        internal bool inGridDroppedDown;

        public string ValueMember { get => valueMember; set { valueMember = value ?? ""; DisplayChanged(); } }
        public string DisplayMember { get => displayMember; set { displayMember = value ?? ""; DisplayChanged(); } }
        public CheckedListSettings CheckedListSettings { get; } = new CheckedListSettings();

        public string ValueMemberResolved
        {
            get
            {
                if (!string.IsNullOrEmpty(valueMember)) return valueMember;
                if (!string.IsNullOrEmpty(displayMember)) return displayMember;
                return DisplayLayout.Bands.Count > 0 && DisplayLayout.Bands[0].Columns.Count > 0 ? DisplayLayout.Bands[0].Columns[0].Key : "";
            }
        }
        public string DisplayMemberResolved => !string.IsNullOrEmpty(displayMember) ? displayMember : ValueMemberResolved;

        public virtual bool IsDroppedDown => inGridDroppedDown;

        public UltraGridRow SelectedRow
        {
            get { if (selectedRow != null && selectedRow.index < 0) selectedRow = null; return selectedRow; }
            set => SelectRow(value, true);
        }

        internal virtual void SelectRow(UltraGridRow row, bool fromCode)
        {
            selectedRow = row;
            if (row != null && ActiveRowInternal != row) SetActiveRow(row, true);
        }

        public virtual object Value
        {
            get
            {
                var r = SelectedRow;
                if (r == null) return null;
                return CellValue(r, ValueMemberResolved);
            }
            set => SelectedRow = FindByValue(value);
        }

        public virtual void PerformAction(UltraDropDownAction action) { }

        // A ValueMember or DisplayMember the new source lacks is refused with an ArgumentException that
        // names it (the combo entry swaps in another field and binds again).
        internal override void OnBound()
        {
            var band = DisplayLayout.Bands[0];
            if (!string.IsNullOrEmpty(valueMember) && band.Columns.IndexOf(valueMember) < 0)
                throw new ArgumentException("The data source has no column named " + valueMember + ".", valueMember);
            if (!string.IsNullOrEmpty(displayMember) && band.Columns.IndexOf(displayMember) < 0)
                throw new ArgumentException("The data source has no column named " + displayMember + ".", displayMember);
        }

        internal static object CellValue(UltraGridRow r, string key)
        {
            if (r == null || string.IsNullOrEmpty(key) || r.band.Columns.IndexOf(key) < 0) return null;
            return r.Cells[key].Value;
        }

        internal string RowText(UltraGridRow r)
        {
            string key = DisplayMemberResolved;
            if (r == null || string.IsNullOrEmpty(key) || r.band.Columns.IndexOf(key) < 0) return "";
            return r.Cells[key].Text;
        }

        internal IEnumerable<UltraGridRow> ItemRows()
        {
            foreach (var r in Rows.GetAllNonGroupByRows()) if (!r.IsFilteredOut) yield return r;
        }

        internal UltraGridRow FindByValue(object value)
        {
            if (value == null || value is DBNull) return null;
            string key = ValueMemberResolved;
            foreach (var r in Rows.GetAllNonGroupByRows())
            {
                object v = CellValue(r, key);
                if (v == null || v is DBNull) continue;
                if (Equals(v, value) || FilterCondition.Compare(v, Convert.ToString(v), value) == 0) return r;
            }
            return null;
        }

        internal UltraGridRow FindByText(string text)
        {
            if (string.IsNullOrEmpty(text)) return null;
            foreach (var r in ItemRows()) if (string.Equals(RowText(r), text, StringComparison.CurrentCultureIgnoreCase)) return r;
            foreach (var r in Rows.GetAllNonGroupByRows()) if (string.Equals(RowText(r), text, StringComparison.CurrentCultureIgnoreCase)) return r;
            return null;
        }

        internal List<KeyValuePair<object, string>> ListItems()
        {
            var list = new List<KeyValuePair<object, string>>();
            string key = ValueMemberResolved;
            foreach (var r in ItemRows()) list.Add(new KeyValuePair<object, string>(CellValue(r, key), RowText(r)));
            return list;
        }

        // ---- IValueList: the grid shows DisplayMember text for a stored ValueMember value ----
        public string GetText(object dataValue, ref int index)
        {
            var r = FindByValue(dataValue);
            index = r == null ? -1 : r.Index;
            return r == null ? null : RowText(r);
        }

        public object GetValue(string text, ref int index)
        {
            var r = FindByText(text);
            index = r == null ? -1 : r.Index;
            return r == null ? null : CellValue(r, ValueMemberResolved);
        }

        bool IValueList.IsDroppedDown => IsDroppedDown;
    }

    public class UltraDropDown : UltraDropDownBase
    {
        public UltraDropDown() { Visible = false; }
        internal override void HostView() { }
    }

    // A text box with a button that drops down the grid of the bound rows.
    [ToolboxItem(true)]
    public class UltraCombo : UltraDropDownBase
    {
        private readonly TextBox textBox;
        private readonly Button button;
        private readonly ToolStripDropDown popup;
        private readonly ToolStripControlHost host;
        private bool droppedDown, settingText, readOnly;
        private object pendingValue, lastValue;

        // ValueChanged is raised only when the value really changes.
        private void NotifyValue()
        {
            object v = Value;
            bool same = (v == null || v is DBNull) ? (lastValue == null || lastValue is DBNull) : Equals(v, lastValue);
            if (same) return;
            lastValue = v;
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        private void SetText(string t) { settingText = true; try { textBox.Text = t ?? ""; } finally { settingText = false; } }
        private UltraComboStyle dropDownStyle = UltraComboStyle.DropDown;
        private Appearance appearance;
        private Infragistics.Win.ButtonDisplayStyle buttonStyle = Infragistics.Win.ButtonDisplayStyle.Always;

        public UltraCombo()
        {
            textBox = new TextBox { BorderStyle = BorderStyle.None, Dock = DockStyle.Fill };
            button = new Button { Dock = DockStyle.Right, Width = 18, Text = "\u25BE", TabStop = false, FlatStyle = FlatStyle.System };
            var inner = new Panel { Dock = DockStyle.Fill, Padding = new Padding(2, 3, 1, 1), BackColor = SystemColors.Window };
            inner.Controls.Add(textBox);
            Controls.Add(inner);
            Controls.Add(button);
            BackColor = SystemColors.Window;
            Size = new Size(120, 21);

            View.Dock = DockStyle.None;
            View.ReadOnly = true;
            View.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            View.MultiSelect = false;
            View.RowHeadersVisible = false;
            View.TabStop = false;
            host = new ToolStripControlHost(View) { AutoSize = false, Margin = Padding.Empty, Padding = Padding.Empty };
            popup = new ToolStripDropDown { Padding = Padding.Empty, AutoClose = true };
            popup.Items.Add(host);
            popup.Closed += (s, e) => { droppedDown = false; AfterCloseUp?.Invoke(this, EventArgs.Empty); };

            textBox.TextChanged += TextBox_TextChanged;
            textBox.KeyDown += (s, e) => { OnKeyDown(e); if (!e.Handled) ComboKey(e); };
            textBox.KeyPress += (s, e) => OnKeyPress(e);
            textBox.KeyUp += (s, e) => OnKeyUp(e);
            textBox.MouseWheel += (s, e) => OnMouseWheel(e);
            textBox.Click += (s, e) => OnClick(e);
            textBox.DoubleClick += (s, e) => OnDoubleClick(e);
            textBox.GotFocus += (s, e) => OnGotFocus(e);
            textBox.LostFocus += (s, e) => OnLostFocus(e);
            button.Click += (s, e) => { if (droppedDown) CloseUp(); else DropDown(); textBox.Focus(); };
            View.CellClick += (s, e) => { if (e.RowIndex >= 0) { PickDisplayRow(e.RowIndex); CloseUp(); } };
            View.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) { if (View.CurrentCell != null) PickDisplayRow(View.CurrentCell.RowIndex); CloseUp(); e.Handled = true; } else if (e.KeyCode == Keys.Escape) { CloseUp(); e.Handled = true; } };
        }

        internal override void HostView() { }
        internal override bool EditingAllowed => false;

        public event EventHandler ValueChanged;
        public event EventHandler<RowSelectedEventArgs> RowSelected;
        public event EventHandler AfterCloseUp;
        public event EventHandler AfterDropDown;
        public event CancelEventHandler BeforeDropDown;
        public event EventHandler<Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs> ItemNotInList;

        public TextBox Textbox => textBox;
        public override string Text
        {
            get => textBox.Text;
            set
            {
                settingText = true;
                try { textBox.Text = value ?? ""; } finally { settingText = false; }
                MatchText(true);
            }
        }
        /// <summary>
        /// This stub only stores the style, so the text box stays freely editable in every style.
        /// In Infragistics, the DropDownList style keeps the user from entering text that is not an
        /// item of the list.
        /// </summary>
        public UltraComboStyle DropDownStyle { get => dropDownStyle; set { dropDownStyle = value; } }
        public bool ReadOnly { get => readOnly; set { readOnly = value; textBox.ReadOnly = value; button.Enabled = !value; } }
        public int MaxLength { get => textBox.MaxLength; set => textBox.MaxLength = value > 0 ? value : 32767; }
        public CharacterCasing CharacterCasing { get => textBox.CharacterCasing; set => textBox.CharacterCasing = value; }
        public Infragistics.Win.AutoCompleteMode AutoCompleteMode { get; set; } = Infragistics.Win.AutoCompleteMode.Default;
        public Size PreferredDropDownSize { get; set; }
        public Infragistics.Win.ButtonDisplayStyle DropDownButtonDisplayStyle
        {
            get => buttonStyle;
            set { buttonStyle = value; button.Visible = value != Infragistics.Win.ButtonDisplayStyle.Never; }
        }
        public Appearance Appearance
        {
            get
            {
                if (appearance == null) { appearance = new Appearance(); appearance.PropertyChanged += (s, e) => ApplyAppearance(); }
                return appearance;
            }
            set { appearance = value; if (value != null) value.PropertyChanged += (s, e) => ApplyAppearance(); ApplyAppearance(); }
        }
        private void ApplyAppearance()
        {
            if (appearance == null) return;
            textBox.BackColor = appearance.BackColor.IsEmpty ? SystemColors.Window : appearance.BackColor;
            textBox.ForeColor = appearance.ForeColor.IsEmpty ? SystemColors.WindowText : appearance.ForeColor;
            textBox.Parent.BackColor = textBox.BackColor;
        }

        public override bool IsDroppedDown => droppedDown || inGridDroppedDown;
        public void SelectAll() => textBox.SelectAll();
        public bool IsItemInList() => IsItemInList(textBox.Text);
        public bool IsItemInList(string text) => FindByText(text) != null;

        public override object Value
        {
            get
            {
                var r = SelectedRow;
                if (r != null) return CellValue(r, ValueMemberResolved);
                return string.IsNullOrEmpty(textBox.Text) ? null : textBox.Text;
            }
            set
            {
                var r = FindByValue(value);
                pendingValue = r == null && BoundView == null ? value : null;
                if (r != null) { SelectRow(r, true); return; }
                SelectRow(null, true);
                settingText = true;
                try { textBox.Text = value == null || value is DBNull ? "" : Convert.ToString(value); } finally { settingText = false; }
                NotifyValue();
            }
        }

        internal override void SelectRow(UltraGridRow row, bool fromCode)
        {
            var old = SelectedRow;
            base.SelectRow(row, fromCode);
            if (row != null)
            {
                string t = RowText(row);
                if (textBox.Text != t) { settingText = true; try { textBox.Text = t; } finally { settingText = false; } }
            }
            if (old != row)
            {
                RowSelected?.Invoke(this, new RowSelectedEventArgs(row));
                NotifyValue();
            }
        }

        internal override void OnBound()
        {
            base.OnBound();
            if (pendingValue != null) { var pv = pendingValue; pendingValue = null; var pr = FindByValue(pv); if (pr != null) { base.SelectRow(pr, true); SetText(RowText(pr)); return; } }
            string t = textBox.Text;
            if (!string.IsNullOrEmpty(t)) { var r = FindByText(t); if (r != null) base.SelectRow(r, true); }
        }

        private void TextBox_TextChanged(object sender, EventArgs e)
        {
            OnTextChanged(e);
            if (settingText) return;
            MatchText(false);
        }

        // Typing selects the row whose display text matches; with a suggest mode it selects the
        // first row that starts with the typed text.
        private void MatchText(bool fromCode)
        {
            string t = textBox.Text;
            var r = FindByText(t);
            if (r == null && !fromCode && t.Length > 0 && AutoCompleteMode != Infragistics.Win.AutoCompleteMode.None && textBox.Focused)
            {
                foreach (var x in ItemRows())
                    if (RowText(x).StartsWith(t, StringComparison.CurrentCultureIgnoreCase))
                    {
                        if (AutoCompleteMode == Infragistics.Win.AutoCompleteMode.Append || AutoCompleteMode == Infragistics.Win.AutoCompleteMode.SuggestAppend || AutoCompleteMode == Infragistics.Win.AutoCompleteMode.Default)
                        {
                            string full = RowText(x);
                            settingText = true;
                            try { textBox.Text = full; textBox.SelectionStart = t.Length; textBox.SelectionLength = full.Length - t.Length; } finally { settingText = false; }
                            r = x;
                        }
                        else SetActiveRow(x, true);
                        break;
                    }
            }
            var old = SelectedRow;
            if (r != old)
            {
                base.SelectRow(r, fromCode);
                RowSelected?.Invoke(this, new RowSelectedEventArgs(r));
            }
            NotifyValue();
        }

        private void ComboKey(KeyEventArgs e)
        {
            if ((e.KeyCode == Keys.Down && e.Alt) || e.KeyCode == Keys.F4) { if (droppedDown) CloseUp(); else DropDown(); e.Handled = true; return; }
            if (readOnly) return;
            if (e.KeyCode == Keys.Down || e.KeyCode == Keys.Up)
            {
                var items = new List<UltraGridRow>(ItemRows());
                if (items.Count == 0) return;
                int i = SelectedRow == null ? -1 : items.IndexOf(SelectedRow);
                i = e.KeyCode == Keys.Down ? Math.Min(items.Count - 1, i + 1) : Math.Max(0, i - 1);
                SelectRow(items[i], false);
                textBox.SelectAll();
                e.Handled = true;
            }
            else if (e.KeyCode == Keys.Escape && droppedDown) { CloseUp(); e.Handled = true; }
        }

        private void PickDisplayRow(int displayIndex)
        {
            if (displayIndex < 0 || displayIndex >= display.Count) return;
            var r = display[displayIndex].Row;
            if (r == null || r.IsGroupByRow) return;
            SelectRow(r, false);
        }

        public override void PerformAction(UltraDropDownAction action)
        {
            switch (action)
            {
                case UltraDropDownAction.ToggleDropDown: if (droppedDown) CloseUp(); else DropDown(); break;
                case UltraDropDownAction.CloseDropDown: CloseUp(); break;
                case UltraDropDownAction.NextRow: ComboKey(new KeyEventArgs(Keys.Down)); break;
                case UltraDropDownAction.PrevRow: ComboKey(new KeyEventArgs(Keys.Up)); break;
            }
        }

        public void ToggleDropdown() => PerformAction(UltraDropDownAction.ToggleDropDown);

        private void DropDown()
        {
            if (readOnly || droppedDown || !Enabled) return;
            var ce = new CancelEventArgs();
            BeforeDropDown?.Invoke(this, ce);
            if (ce.Cancel) return;
            RefreshDisplay(true);
            int width = Math.Max(Width, PreferredDropDownSize.Width);
            int colWidth = View.RowHeadersVisible ? View.RowHeadersWidth : 0;
            foreach (DataGridViewColumn c in View.Columns) colWidth += c.Width;
            width = Math.Max(width, Math.Min(colWidth + SystemInformation.VerticalScrollBarWidth + 4, 700));
            int height = PreferredDropDownSize.Height > 0 ? PreferredDropDownSize.Height :
                Math.Min(View.ColumnHeadersHeight + Math.Max(1, display.Count) * View.RowTemplate.Height + 4, 240);
            host.Size = new Size(width, height);
            View.Size = host.Size;
            droppedDown = true;
            popup.Show(this, new Point(0, Height));
            var r = SelectedRow;
            if (r != null) { SetActiveRow(r, true); ScrollRowIntoView(r); }
            AfterDropDown?.Invoke(this, EventArgs.Empty);
        }

        private void CloseUp() { if (droppedDown) popup.Close(); }

        protected override void OnGotFocus(EventArgs e)
        {
            if (!textBox.Focused) { textBox.Focus(); return; }
            base.OnGotFocus(e);
        }

        protected override void OnValidating(CancelEventArgs e)
        {
            base.OnValidating(e);
            string t = textBox.Text;
            if (t.Length > 0 && SelectedRow == null && !IsItemInList(t) && ItemNotInList != null)
            {
                var args = new Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs(t);
                ItemNotInList(this, args);
            }
            else if (t.Length > 0 && dropDownStyle == UltraComboStyle.DropDownList && SelectedRow == null) e.Cancel = false;
        }

        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); textBox.Enabled = Enabled; button.Enabled = Enabled && !readOnly; }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { popup.Dispose(); }
            base.Dispose(disposing);
        }
    }
}
