// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// The editor a grid cell resolves to: its text box while the cell is in edit mode, and a drop-down
// (the value list, or a calendar for date cells).
using System;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinGrid
{
    internal class CellEditor : EditorWithText
    {
        private readonly UltraGridBase grid;
        private readonly UltraGridCell cell;

        internal CellEditor(UltraGridBase grid, UltraGridCell cell, Control editingControl) : base(editingControl ?? new TextBox())
        {
            this.grid = grid; this.cell = cell;
        }

        public override bool IsInEditMode { get => cell.IsInEditMode; protected set { } }
        public override bool SupportsDropDown => cell.ValueListResolved != null || cell.Column.DataType == typeof(DateTime);
        public override bool IsDroppedDown => grid.View.EditingControl is ComboBox cb && cb.DroppedDown;

        public override void DropDown()
        {
            if (!cell.IsInEditMode) { cell.Activate(); grid.EnterEditModeInternal(false); }
            if (grid.View.EditingControl is ComboBox cb) { cb.DroppedDown = true; return; }
            if (cell.Column.DataType == typeof(DateTime) || cell.StyleResolved == ColumnStyle.Date) grid.ShowCalendar(cell);
        }

        public override void CloseUp() { if (grid.View.EditingControl is ComboBox cb) cb.DroppedDown = false; }
    }

    public partial class UltraGridBase
    {
        // A month calendar dropped down under a date cell; picking a day sets the cell's value.
        internal void ShowCalendar(UltraGridCell cell)
        {
            var cal = new MonthCalendar { MaxSelectionCount = 1 };
            object v = cell.Value;
            if (v is DateTime d && d >= cal.MinDate && d <= cal.MaxDate) cal.SetDate(d);
            var host = new ToolStripControlHost(cal) { Margin = Padding.Empty, Padding = Padding.Empty };
            var drop = new ToolStripDropDown { Padding = Padding.Empty };
            drop.Items.Add(host);
            cal.DateSelected += (s, e) =>
            {
                drop.Close();
                ExitEditModeInternal(false);
                cell.Value = e.Start.Date;
            };
            drop.Closed += (s, e) => drop.Dispose();
            int i = DisplayIndexOf(cell.row), j = displayColumns.IndexOf(cell.column);
            var r = i >= 0 && j >= 0 ? View.GetCellDisplayRectangle(j, i, false) : new Rectangle(0, 0, 0, 0);
            drop.Show(View, new Point(r.Left, r.Bottom));
        }
    }
}
