// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// Event arguments raised by the grid, the combo and the drop-down.
using System;
using System.ComponentModel;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public class InitializeLayoutEventArgs : EventArgs
    {
        public InitializeLayoutEventArgs(UltraGridLayout layout) { Layout = layout; }
        public UltraGridLayout Layout { get; }
    }

    public class InitializeRowEventArgs : EventArgs
    {
        public InitializeRowEventArgs(UltraGridRow row, bool reInitialize) { Row = row; ReInitialize = reInitialize; }
        public UltraGridRow Row { get; }
        public bool ReInitialize { get; }
    }

    public class InitializeGroupByRowEventArgs : EventArgs
    {
        public InitializeGroupByRowEventArgs(UltraGridGroupByRow row, bool reInitialize) { Row = row; ReInitialize = reInitialize; }
        public UltraGridGroupByRow Row { get; }
        public bool ReInitialize { get; }
    }

    public class CellEventArgs : EventArgs
    {
        public CellEventArgs(UltraGridCell cell) { Cell = cell; }
        public UltraGridCell Cell { get; }
    }

    public class CancelableCellEventArgs : CancelEventArgs
    {
        public CancelableCellEventArgs(UltraGridCell cell) { Cell = cell; }
        public UltraGridCell Cell { get; }
    }

    public class BeforeCellUpdateEventArgs : CancelEventArgs
    {
        public BeforeCellUpdateEventArgs(UltraGridCell cell, object newValue) { Cell = cell; NewValue = newValue; }
        public UltraGridCell Cell { get; }
        public object NewValue { get; }
    }

    public class RowEventArgs : EventArgs
    {
        public RowEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }

    public class CancelableRowEventArgs : CancelEventArgs
    {
        public CancelableRowEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }

    public class BeforeRowsDeletedEventArgs : CancelEventArgs
    {
        public BeforeRowsDeletedEventArgs(UltraGridRow[] rows, bool displayPromptMsg) { Rows = rows; DisplayPromptMsg = displayPromptMsg; }
        public UltraGridRow[] Rows { get; }
        public bool DisplayPromptMsg { get; set; }
    }

    public class BandEventArgs : EventArgs
    {
        public BandEventArgs(UltraGridBand band) { Band = band; }
        public UltraGridBand Band { get; }
    }

    public class AfterRowFilterChangedEventArgs : EventArgs
    {
        public AfterRowFilterChangedEventArgs(UltraGridColumn column, ColumnFilter newColumnFilter) { Column = column; NewColumnFilter = newColumnFilter; }
        public UltraGridColumn Column { get; }
        public ColumnFilter NewColumnFilter { get; }
    }

    public class BeforeCustomRowFilterDialogEventArgs : CancelEventArgs
    {
        public BeforeCustomRowFilterDialogEventArgs(CustomRowFiltersDialog dialog, UltraGridColumn column) { CustomRowFiltersDialog = dialog; Column = column; }
        public CustomRowFiltersDialog CustomRowFiltersDialog { get; }
        public UltraGridColumn Column { get; }
    }

    public class RowSelectedEventArgs : EventArgs
    {
        public RowSelectedEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }

    public class DataErrorInfo
    {
        public DataErrorInfo(UltraGridRow row, UltraGridCell cell, object invalidValue, string errorText, Exception exception)
        {
            Row = row; Cell = cell; InvalidValue = invalidValue; ErrorText = errorText; Exception = exception;
        }
        public UltraGridRow Row { get; }
        public UltraGridCell Cell { get; }
        public object InvalidValue { get; }
        public string ErrorText { get; }
        public Exception Exception { get; }
    }

    public enum ErrorType { Data = 0, Generic = 1, MaskInput = 2, Printing = 3, Export = 4 }

    public class ErrorEventArgs : EventArgs
    {
        public ErrorEventArgs(DataErrorInfo dataErrorInfo) { DataErrorInfo = dataErrorInfo; ErrorText = dataErrorInfo?.ErrorText ?? ""; }
        public DataErrorInfo DataErrorInfo { get; }
        public string ErrorText { get; set; }
        /// <summary>
        /// In this stub ErrorType always reports Data, whatever caused the error, while the
        /// library's property tells data, printing, export and other kinds of error apart.
        /// </summary>
        public ErrorType ErrorType => ErrorType.Data;
        public bool Cancel { get; set; }
    }

    public class CellDataErrorEventArgs : EventArgs
    {
        public CellDataErrorEventArgs(bool forceExit) { ForceExit = forceExit; }
        public bool ForceExit { get; }
        public bool RaiseErrorEvent { get; set; } = true;
        public bool RestoreOriginalValue { get; set; } = true;
        public bool StayInEditMode { get; set; } = true;
    }

    public class BeforeSelectChangeEventArgs : CancelEventArgs
    {
        public BeforeSelectChangeEventArgs(Type type, Selected newSelections) { Type = type; NewSelections = newSelections; }
        public Type Type { get; }
        public Selected NewSelections { get; }
    }

    public class AfterSelectChangeEventArgs : EventArgs
    {
        public AfterSelectChangeEventArgs(Type type) { Type = type; }
        public Type Type { get; }
    }

    public class BeforeUltraGridPerformActionEventArgs : CancelEventArgs
    {
        public BeforeUltraGridPerformActionEventArgs(UltraGridAction action) { UltraGridAction = action; }
        public UltraGridAction UltraGridAction { get; }
    }

    public class CancelablePrintEventArgs : CancelEventArgs
    {
        public CancelablePrintEventArgs(PrintDocument printDocument, LogicalPageLayoutInfo info) { PrintDocument = printDocument; DefaultLogicalPageLayoutInfo = info; }
        public PrintDocument PrintDocument { get; }
        public LogicalPageLayoutInfo DefaultLogicalPageLayoutInfo { get; }
    }

    // The dialog for a custom row filter on one column: an operator and a value.
    public class CustomRowFiltersDialog : Form
    {
        private readonly ComboBox op = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 160, Location = new System.Drawing.Point(12, 36) };
        private readonly TextBox value = new TextBox { Width = 200, Location = new System.Drawing.Point(180, 36) };

        public CustomRowFiltersDialog() : this(null) { }
        public CustomRowFiltersDialog(UltraGridColumn column)
        {
            Column = column;
            Text = "Custom Filter";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new System.Drawing.Size(394, 110);
            Controls.Add(new Label { Text = "Show rows where " + (column?.Header.Caption ?? "") + ":", AutoSize = true, Location = new System.Drawing.Point(12, 12) });
            // The stub's dialog takes one operator and one value, and leaves Custom out of the
            // operator list, while the library's custom filter dialog lets the user combine
            // several conditions.
            foreach (FilterComparisionOperator o in Enum.GetValues(typeof(FilterComparisionOperator))) if (o != FilterComparisionOperator.Custom) op.Items.Add(o);
            op.SelectedItem = FilterComparisionOperator.Equals;
            Controls.Add(op);
            Controls.Add(value);
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new System.Drawing.Point(224, 74) };
            var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new System.Drawing.Point(306, 74) };
            Controls.Add(ok); Controls.Add(cancel);
            AcceptButton = ok; CancelButton = cancel;
        }

        public UltraGridColumn Column { get; }
        public FilterComparisionOperator Operator { get => (FilterComparisionOperator)op.SelectedItem; set => op.SelectedItem = value; }
        public string FilterValue { get => value.Text; set => this.value.Text = value ?? ""; }
    }
}
