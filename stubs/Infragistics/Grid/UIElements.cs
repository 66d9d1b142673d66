// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// The grid's UI elements as the code meets them: the element under the mouse (cell, row
// selector, header) with its rectangle and the grid object it stands for.
using System;
using System.Drawing;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinGrid
{
    public class CellUIElement : UIElement
    {
        private readonly UltraGridCell cell;
        internal CellUIElement(UltraGridBase grid, UltraGridCell cell, Rectangle rect) : base(grid, cell) { this.cell = cell; Rect = rect; }
        public UltraGridCell Cell => cell;
        public UltraGridRow Row => cell.Row;
        public UltraGridColumn Column => cell.Column;
        public override object GetContext(Type type)
        {
            if (type != null && type.IsInstanceOfType(cell.Row) && !type.IsInstanceOfType(cell)) return cell.Row;
            if (type != null && type == typeof(UltraGridColumn)) return cell.Column;
            return base.GetContext(type);
        }
    }

    public class RowSelectorUIElement : UIElement
    {
        internal RowSelectorUIElement(UltraGridBase grid, UltraGridRow row, Rectangle rect) : base(grid, row) { Row = row; Rect = rect; }
        public UltraGridRow Row { get; }
    }

    public class HeaderUIElement : UIElement
    {
        internal HeaderUIElement(UltraGridBase grid, UltraGridColumn column, Rectangle rect) : base(grid, column) { Column = column; Rect = rect; }
        public UltraGridColumn Column { get; }
        public override object GetContext(Type type)
        {
            if (type != null && type.IsInstanceOfType(Column.Header)) return Column.Header;
            return base.GetContext(type);
        }
    }

    public class GroupByRowUIElement : UIElement
    {
        internal GroupByRowUIElement(UltraGridBase grid, UltraGridGroupByRow row, Rectangle rect) : base(grid, row) { Rect = rect; }
    }

    public class GroupByBoxUIElement : UIElement
    {
        internal GroupByBoxUIElement(UltraGridBase grid, Rectangle rect) : base(grid, null) { Rect = rect; }
    }

    public class SummaryValueUIElement : UIElement
    {
        internal SummaryValueUIElement(UIElement parent, SummaryValue value, Rectangle rect) : base(parent, value) { SummaryValue = value; Rect = rect; }
        public SummaryValue SummaryValue { get; }
    }
}
