// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// the designer is a plain control that holds the report it is given and a selection; it draws
// no design surface. ExecuteAction does the edits that need no surface (delete, order,
// alignment and sizing of the selected controls, fonts, header/footer inserts).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DataDynamics.ActiveReports.Design
{
    public enum DesignerAction
    {
        None, FileOpen, FileSave, ReportSettings, EditDataSource, EditCut, EditCopy, EditPaste, EditDelete, Cut, Paste, Delete, Group,
        BringToFront, SendToBack, Bold, Italic, Underline, FontName, FontBold, FontItalic, FontUnderline,
        AlignLeft, AlignCenter, AlignRight, AlignJustify, FontAlignLeft, FontAlignCenter, FontAlignRight, FontAlignJustify,
        Borders, FormatBorder, BackColor, ForeColor, LineColor, LineStyle, GridToggle, SnapToGrid, FormatLockControls,
        AlignLefts, AlignCenters, AlignRights, AlignTops, AlignMiddles, AlignBottoms, AlignToGrid, AlignCenterHoriz, AlignCenterVert,
        HAlignLefts, HAlignCenters, HAlignRights, HAlignMiddles, VAlignTops, VAlignMiddles, VAlignBottoms, VAlignCenters,
        SameWidth, SameHeight, SameSize,
        HorSpaceEqual, HorSpaceIncrease, HorSpaceDecrease, HorSpaceRemove, HorizSpaceEqual, HorizSpaceIncrease, HorizSpaceDecrease, HorizSpaceRemove,
        VertSpaceEqual, VertSpaceIncrease, VertSpaceDecrease, VertSpaceRemove,
        InsertReportHF, InsertPageHF, InsertGroupHeader
    }

    public enum LayoutChangeType { Move, Size, Font, PrintWidth, ControlMoved, ControlSized, ControlAdded, Name, ReportLoaded, ReportSaved, SectionDeleted }
    public enum LayoutMode { Default }

    public class LayoutChangedArgs : EventArgs
    {
        public LayoutChangedArgs(LayoutChangeType type) { Type = type; }
        public LayoutChangeType Type { get; }
    }

    public class LayoutChangingArgs : EventArgs
    {
        public LayoutChangingArgs(LayoutChangeType type) { Type = type; }
        public LayoutChangeType Type { get; }
    }

    public class EditModeEnteringEventArgs : EventArgs
    {
        public EditModeEnteringEventArgs(object control) { Control = control; }
        public object Control { get; }
        public bool Cancel { get; set; }
    }

    public class ContextMenuOpenArgs : EventArgs
    {
        public bool Cancel { get; set; }
    }

    public class Selection : IEnumerable
    {
        readonly List<object> items = new List<object>();
        readonly Designer owner;
        internal Selection(Designer owner) { this.owner = owner; }
        public int Count => items.Count;
        public object this[int index] => items[index];
        public void Select(object item)
        {
            items.Clear();
            if (item != null) items.Add(item);
            owner.OnSelectionChanged();
        }
        internal List<object> Items => items;
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class Designer : UserControl
    {
        ActiveReport report = new ActiveReport();

        public Designer() { Selection = new Selection(this); }

        /// <summary>
        /// This stub never raises EditModeEntering or LayoutChanging. The ActiveReports designer
        /// raises them before an in-place text edit and before a layout change.
        /// </summary>
        public event EventHandler<EditModeEnteringEventArgs> EditModeEntering;
        public event EventHandler<LayoutChangingArgs> LayoutChanging;
        public event EventHandler<LayoutChangedArgs> LayoutChanged;
        public event EventHandler<ContextMenuOpenArgs> ContextMenuOpen;
        public event EventHandler StatusChanged;
        public event EventHandler SelectionChanged;

        public object Report
        {
            get => report;
            set
            {
                report = (ActiveReport)value ?? new ActiveReport();
                Selection.Items.Clear();
                LayoutChanged?.Invoke(this, new LayoutChangedArgs(LayoutChangeType.ReportLoaded));
            }
        }

        public Selection Selection { get; }
        public bool IsDirty { get; set; }
        public string ToolBoxItem { get; set; }
        public bool DrawGrid { get; set; } = true;
        public bool LockControls { get; set; }
        public int GridX { get; set; } = 16;
        public int GridY { get; set; } = 16;
        public LayoutMode LayoutMode { get; set; }
        public float Zoom { get; set; } = 1f;
        public bool EnableScripting { get; set; }
        public object PropertyGrid { get; set; }
        public object Toolbox { get; set; }
        public bool ReportTabsVisible { get; set; }
        public bool ShowDataSourceIcon { get; set; }

        public void NewReport() => Report = new ActiveReport();

        internal void OnSelectionChanged()
        {
            SelectionChanged?.Invoke(this, EventArgs.Empty);
            StatusChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// A right click raises ContextMenuOpen, but no menu is shown whatever Cancel holds. The
        /// ActiveReports designer shows its own context menu unless a handler cancels it.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                var args = new ContextMenuOpenArgs();
                ContextMenuOpen?.Invoke(this, args);
            }
            base.OnMouseDown(e);
        }

        List<ARControl> SelectedControls() => Selection.Items.OfType<ARControl>().ToList();

        public bool QueryActionEnabled(DesignerAction action)
        {
            switch (action)
            {
                // FileOpen, FileSave and ReportSettings report as enabled, yet ExecuteAction does
                // nothing for them. The ActiveReports designer opens its file and settings dialogs
                // for these actions.
                case DesignerAction.FileOpen: case DesignerAction.FileSave: case DesignerAction.ReportSettings:
                case DesignerAction.GridToggle: case DesignerAction.SnapToGrid: case DesignerAction.FormatLockControls:
                case DesignerAction.InsertReportHF: case DesignerAction.InsertPageHF: case DesignerAction.InsertGroupHeader:
                    return true;
                default:
                    return Selection.Count > 0 && !LockControls;
            }
        }

        public void ExecuteAction(DesignerAction action)
        {
            var sel = SelectedControls();
            var first = sel.FirstOrDefault();
            LayoutChangeType? change = null;
            switch (action)
            {
                case DesignerAction.Delete: case DesignerAction.EditDelete:
                    foreach (var c in sel) c.Parent?.Controls.Remove(c);
                    Selection.Items.Clear();
                    change = LayoutChangeType.Size;
                    break;
                case DesignerAction.BringToFront: case DesignerAction.SendToBack:
                    foreach (var c in sel) c.Parent?.Controls.Move(c, action == DesignerAction.BringToFront);
                    break;
                case DesignerAction.AlignLefts: case DesignerAction.HAlignLefts:
                    foreach (var c in sel) c.Left = first.Left; change = LayoutChangeType.ControlMoved; break;
                case DesignerAction.AlignRights: case DesignerAction.HAlignRights:
                    foreach (var c in sel) c.Left = first.Left + first.Width - c.Width; change = LayoutChangeType.ControlMoved; break;
                case DesignerAction.AlignCenters: case DesignerAction.HAlignCenters: case DesignerAction.AlignCenterHoriz: case DesignerAction.HAlignMiddles:
                    foreach (var c in sel) c.Left = first.Left + (first.Width - c.Width) / 2; change = LayoutChangeType.ControlMoved; break;
                case DesignerAction.AlignTops: case DesignerAction.VAlignTops:
                    foreach (var c in sel) c.Top = first.Top; change = LayoutChangeType.ControlMoved; break;
                case DesignerAction.AlignBottoms: case DesignerAction.VAlignBottoms:
                    foreach (var c in sel) c.Top = first.Top + first.Height - c.Height; change = LayoutChangeType.ControlMoved; break;
                case DesignerAction.AlignMiddles: case DesignerAction.VAlignMiddles: case DesignerAction.AlignCenterVert: case DesignerAction.VAlignCenters:
                    foreach (var c in sel) c.Top = first.Top + (first.Height - c.Height) / 2; change = LayoutChangeType.ControlMoved; break;
                case DesignerAction.SameWidth:
                    foreach (var c in sel) c.Width = first.Width; change = LayoutChangeType.ControlSized; break;
                case DesignerAction.SameHeight:
                    foreach (var c in sel) c.Height = first.Height; change = LayoutChangeType.ControlSized; break;
                case DesignerAction.SameSize:
                    foreach (var c in sel) { c.Width = first.Width; c.Height = first.Height; } change = LayoutChangeType.ControlSized; break;
                case DesignerAction.Bold: case DesignerAction.FontBold: ToggleFont(sel, FontStyle.Bold); change = LayoutChangeType.Font; break;
                case DesignerAction.Italic: case DesignerAction.FontItalic: ToggleFont(sel, FontStyle.Italic); change = LayoutChangeType.Font; break;
                case DesignerAction.Underline: case DesignerAction.FontUnderline: ToggleFont(sel, FontStyle.Underline); change = LayoutChangeType.Font; break;
                case DesignerAction.AlignLeft: case DesignerAction.FontAlignLeft: Align(sel, TextAlignment.Left); break;
                case DesignerAction.AlignCenter: case DesignerAction.FontAlignCenter: Align(sel, TextAlignment.Center); break;
                case DesignerAction.AlignRight: case DesignerAction.FontAlignRight: Align(sel, TextAlignment.Right); break;
                case DesignerAction.AlignJustify: case DesignerAction.FontAlignJustify: Align(sel, TextAlignment.Justify); break;
                // Both actions flip DrawGrid here. In ActiveReports, SnapToGrid switches snapping,
                // separately from whether the grid is shown.
                case DesignerAction.GridToggle: case DesignerAction.SnapToGrid: DrawGrid = !DrawGrid; break;
                case DesignerAction.FormatLockControls: LockControls = !LockControls; break;
                case DesignerAction.InsertReportHF: report.Sections.InsertReportHF(); break;
                case DesignerAction.InsertPageHF: report.Sections.InsertPageHF(); break;
                case DesignerAction.InsertGroupHeader: report.Sections.InsertGroupHF(); break;
                // Some actions return here with no change and no event: the clipboard actions
                // (EditCut, EditCopy, EditPaste, Cut, Paste), the spacing actions, and the colour,
                // border and line actions. The ActiveReports designer carries these out on the
                // selection.
                default: return;
            }
            IsDirty = true;
            if (change.HasValue) LayoutChanged?.Invoke(this, new LayoutChangedArgs(change.Value));
            StatusChanged?.Invoke(this, EventArgs.Empty);
        }

        static void ToggleFont(List<ARControl> sel, FontStyle style)
        {
            foreach (var c in sel)
            {
                if (c is TextBox t) t.Font = new Font(t.Font, t.Font.Style ^ style);
                else if (c is Label l) l.Font = new Font(l.Font, l.Font.Style ^ style);
            }
        }

        static void Align(List<ARControl> sel, TextAlignment alignment)
        {
            foreach (var c in sel)
            {
                if (c is TextBox t) t.Alignment = alignment;
                else if (c is Label l) l.Alignment = alignment;
            }
        }
    }

    public class ReportExplorer : UserControl
    {
        public object Report { get; set; }
        public Designer ReportDesigner { get; set; }
        public bool FieldsVisible { get; set; } = true;
        public bool ParametersVisible { get; set; } = true;
        public bool ReportSettingsVisible { get; set; } = true;
    }
}
