// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// The Windows Forms DataGridView that shows a grid's rows (in virtual mode), its cell and
// editing-control types, and the keyboard hand-off to the owning control's key events.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    internal class GridView : DataGridView
    {
        private readonly UltraGridBase owner;
        private Keys dialogKeyRaised = Keys.None;
        private const int WM_KEYDOWN = 0x100, WM_KEYUP = 0x101, WM_CHAR = 0x102, WM_SYSKEYDOWN = 0x104;

        internal GridView(UltraGridBase owner)
        {
            this.owner = owner;
            VirtualMode = true;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            AutoGenerateColumns = false;
            SelectionMode = DataGridViewSelectionMode.CellSelect;
            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2;
            RowHeadersWidth = 24;
            BackgroundColor = SystemColors.Window;
            BorderStyle = BorderStyle.None;
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            StandardTab = false;
            DoubleBuffered = true;
        }

        protected override bool ProcessDialogKey(Keys keyData)
        {
            Keys code = keyData & Keys.KeyCode;
            if (code == Keys.Enter || code == Keys.Tab || code == Keys.Escape)
            {
                var e = new KeyEventArgs(keyData);
                dialogKeyRaised = keyData;
                owner.ViewKeyDown(e);
                if (e.Handled || e.SuppressKeyPress) return true;
                if (code == Keys.Tab && owner.HandleTab((keyData & Keys.Shift) == Keys.Shift)) return true;
            }
            return base.ProcessDialogKey(keyData);
        }

        // Keys typed into the editing control reach the owner's key events before the grid acts on them.
        protected override bool ProcessKeyPreview(ref Message m)
        {
            if (EditingControl != null && (m.HWnd == EditingControl.Handle || IsChild(m.HWnd)))
            {
                if (m.Msg == WM_KEYDOWN || m.Msg == WM_SYSKEYDOWN)
                {
                    var e = new KeyEventArgs((Keys)(int)(long)m.WParam | ModifierKeys);
                    owner.ViewKeyDown(e);
                    if (e.Handled || e.SuppressKeyPress) return true;
                }
                else if (m.Msg == WM_CHAR)
                {
                    char c = (char)(int)(long)m.WParam;
                    var e = new KeyPressEventArgs(c);
                    owner.ViewKeyPress(e);
                    if (e.Handled) return true;
                    if (e.KeyChar != c) m.WParam = (IntPtr)e.KeyChar;
                }
                else if (m.Msg == WM_KEYUP)
                {
                    var e = new KeyEventArgs((Keys)(int)(long)m.WParam | ModifierKeys);
                    owner.ViewKeyUp(e);
                    if (e.Handled) return true;
                }
            }
            return base.ProcessKeyPreview(ref m);
        }

        private bool IsChild(IntPtr hwnd)
        {
            for (Control c = Control.FromChildHandle(hwnd); c != null; c = c.Parent) if (c == EditingControl) return true;
            return false;
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (dialogKeyRaised != Keys.None && e.KeyData == dialogKeyRaised) { dialogKeyRaised = Keys.None; }
            else { dialogKeyRaised = Keys.None; owner.ViewKeyDown(e); }
            if (e.Handled) return;
            base.OnKeyDown(e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            owner.ViewKeyPress(e);
            if (e.Handled) return;
            base.OnKeyPress(e);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            owner.ViewKeyUp(e);
            if (e.Handled) return;
            base.OnKeyUp(e);
        }

        /// <summary>
        /// Cell value errors are swallowed here. The base method is never called, so the DataError
        /// event is not raised and no error dialog is shown. ThrowException is set to false, so the
        /// exception is not rethrown either. A plain DataGridView raises DataError and shows a
        /// dialog when no handler is attached.
        /// </summary>
        protected override void OnDataError(bool displayErrorDialogIfNoHandler, DataGridViewDataErrorEventArgs e)
        {
            e.ThrowException = false;
            e.Cancel = false;
        }

        internal UltraGridBase Owner => owner;
    }

    internal class GridTextColumn : DataGridViewColumn
    {
        public GridTextColumn() : base(new GridTextCell()) { }
    }

    internal class GridTextCell : DataGridViewTextBoxCell
    {
        private UltraGridCell Model
        {
            get
            {
                var view = DataGridView as GridView;
                if (view == null || RowIndex < 0) return null;
                return view.Owner.ModelCell(RowIndex, ColumnIndex);
            }
        }

        public override Type EditType
        {
            get
            {
                var m = Model;
                if (m != null && UltraGridBase.UsesList(m)) return typeof(GridComboEditingControl);
                return typeof(DataGridViewTextBoxEditingControl);
            }
        }

        public override Type ValueType => typeof(string);
        public override Type FormattedValueType => typeof(string);

        public override void InitializeEditingControl(int rowIndex, object initialFormattedValue, DataGridViewCellStyle dataGridViewCellStyle)
        {
            base.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle);
            var view = DataGridView as GridView;
            var m = view?.Owner.ModelCell(rowIndex, ColumnIndex);
            string text = m != null ? view.Owner.FormatValue(m, UltraGridBase.ReadCellValue(m)) : Convert.ToString(initialFormattedValue);
            if (DataGridView.EditingControl is GridComboEditingControl combo)
            {
                combo.Fill(m, text);
            }
            else if (DataGridView.EditingControl is TextBox tb && m != null)
            {
                int max = m.Column.MaxLength;
                tb.MaxLength = max > 0 ? max : 32767;
                tb.CharacterCasing = m.Column.CharacterCasing;
                tb.Text = text;
            }
        }

        public override object Clone() => base.Clone();
    }

    internal class GridCheckColumn : DataGridViewCheckBoxColumn
    {
        public GridCheckColumn() { ThreeState = false; }
    }

    internal class GridComboEditingControl : ComboBox, IDataGridViewEditingControl
    {
        private bool valueChanged;
        internal sealed class Item
        {
            public object Value; public string Text;
            public override string ToString() => Text;
        }

        public GridComboEditingControl() { TabStop = false; }

        internal void Fill(UltraGridCell cell, string text)
        {
            BeginUpdate();
            Items.Clear();
            if (cell != null)
                foreach (var kv in UltraGridBase.ListItems(cell.ValueListResolved))
                    Items.Add(new Item { Value = kv.Key, Text = kv.Value });
            EndUpdate();
            var st = cell?.StyleResolved ?? ColumnStyle.DropDown;
            DropDownStyle = st == ColumnStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
            int found = -1;
            for (int i = 0; i < Items.Count; i++) if (string.Equals(((Item)Items[i]).Text, text, StringComparison.CurrentCultureIgnoreCase)) { found = i; break; }
            if (found >= 0) SelectedIndex = found;
            else if (DropDownStyle == ComboBoxStyle.DropDown) Text = text;
            if (cell != null && cell.Column.AutoCompleteMode != Infragistics.Win.AutoCompleteMode.None && DropDownStyle == ComboBoxStyle.DropDown)
            {
                AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend;
                AutoCompleteSource = AutoCompleteSource.ListItems;
            }
            valueChanged = false;
        }

        public DataGridView EditingControlDataGridView { get; set; }
        public object EditingControlFormattedValue { get => Text; set => Text = Convert.ToString(value); }
        public int EditingControlRowIndex { get; set; }
        public bool EditingControlValueChanged { get => valueChanged; set => valueChanged = value; }
        public Cursor EditingPanelCursor => Cursors.Default;
        public bool RepositionEditingControlOnValueChange => false;

        public void ApplyCellStyleToEditingControl(DataGridViewCellStyle style)
        {
            Font = style.Font;
            ForeColor = style.ForeColor;
            BackColor = style.BackColor.A == 255 ? style.BackColor : SystemColors.Window;
        }

        public bool EditingControlWantsInputKey(Keys keyData, bool dataGridViewWantsInputKey)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Up: case Keys.Down: case Keys.PageUp: case Keys.PageDown: return DroppedDown;
                case Keys.Left: case Keys.Right: case Keys.Home: case Keys.End: return DropDownStyle == ComboBoxStyle.DropDown;
                case Keys.F4: return true;
                default: return !dataGridViewWantsInputKey;
            }
        }

        public object GetEditingControlFormattedValue(DataGridViewDataErrorContexts context) => Text;
        public void PrepareEditingControlForEdit(bool selectAll) { if (selectAll && DropDownStyle == ComboBoxStyle.DropDown) SelectAll(); }

        private void NotifyChange()
        {
            valueChanged = true;
            EditingControlDataGridView?.NotifyCurrentCellDirty(true);
        }
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); NotifyChange(); }
        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); NotifyChange(); }
        protected override void OnDropDown(EventArgs e)
        {
            base.OnDropDown(e);
            (EditingControlDataGridView as GridView)?.Owner.EditorDroppedDown(true);
        }
        protected override void OnDropDownClosed(EventArgs e)
        {
            base.OnDropDownClosed(e);
            (EditingControlDataGridView as GridView)?.Owner.EditorDroppedDown(false);
        }
    }
}
