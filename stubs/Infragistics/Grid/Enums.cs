// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// Enumerations with the names the project's code uses. Where Designer files cast integers
// (CType(n, ...)), the value the code means sits at that number.
namespace Infragistics.Win.UltraWinGrid
{
    public enum SortIndicator { None = 0, Ascending = 1, Descending = 2, Disabled = 3 }

    // 7 (Match) is cast by frmPrTimeCards to filter the entry grid on an employee key.
    public enum FilterComparisionOperator
    {
        Equals = 0, NotEquals = 1, LessThan = 2, LessThanOrEqualTo = 3, GreaterThan = 4, GreaterThanOrEqualTo = 5,
        Like = 6, Match = 7, NotLike = 8, DoesNotMatch = 9, StartsWith = 10, DoesNotStartWith = 11,
        EndsWith = 12, DoesNotEndWith = 13, Contains = 14, DoesNotContain = 15, Custom = 16
    }

    public enum FilterLogicalOperator { And = 0, Or = 1 }

    public enum Activation { AllowEdit = 0, ActivateOnly = 1, NoEdit = 2, Disabled = 3 }

    public enum ColumnStyle
    {
        Default = 0, Edit = 1, EditButton = 2, CheckBox = 3, DropDown = 4, DropDownList = 5, DropDownValidate = 6,
        Button = 7, DropDownCalendar = 8, Date = 9, DateWithoutDropDown = 10, DateTime = 11, Time = 12,
        Integer = 13, Double = 14, Currency = 15, URL = 16
    }

    public enum AllowColMoving { Default = 0, NotAllowed = 1, WithinBand = 2, WithinGroup = 3 }

    // Designer files cast 3 for SortMulti.
    public enum HeaderClickAction { Default = 0, Select = 1, SortSingle = 2, SortMulti = 3, ExternalSortSingle = 4, ExternalSortMulti = 5 }

    public enum TipStyle { Default = 0, Show = 1, Hide = 2 }

    public enum PerformAutoSizeType { None = 0, VisibleRows = 1, AllRowsInBand = 2 }

    // frmPrTimeCards casts 17 (previous row) and 18 (next row).
    public enum UltraGridAction
    {
        /// <summary>
        /// This stub lists only part of the library's grid actions and numbers them in order from
        /// 0. A cast integer therefore picks whatever member sits at that place here, so inserting
        /// or reordering a member shifts every later value, including the ones that cast code
        /// relies on.
        /// </summary>
        FirstCellInRow = 0, LastCellInRow = 1, FirstCellInBand = 2, LastCellInBand = 3, FirstCellInGrid = 4, LastCellInGrid = 5,
        NextCell = 6, PrevCell = 7, NextCellByTab = 8, PrevCellByTab = 9, AboveCell = 10, BelowCell = 11,
        NextRegion = 12, PrevRegion = 13, FirstRowInBand = 14, LastRowInBand = 15, ActivateCell = 16,
        PrevRow = 17, NextRow = 18, FirstRowInGrid = 19, LastRowInGrid = 20, PrevRowInGrid = 21, NextRowInGrid = 22,
        EnterEditMode = 23, ExitEditMode = 24, ToggleEditMode = 25, EnterEditModeAndDropdown = 26, ToggleDropdown = 27,
        CloseDropdown = 28, PrevItem = 29, NextItem = 30, SelectAllText = 31, CharLeftExtend = 32,
        UndoCell = 33, UndoRow = 34, CommitRow = 35, DeleteRows = 36, ToggleCheckbox = 37,
        ExpandRow = 38, CollapseRow = 39, ToggleRowExpansion = 40
    }

    public enum UltraDropDownAction { ToggleDropDown = 0, CloseDropDown = 1, PrevRow = 2, NextRow = 3 }

    public enum AllowAddNew { Default = 0, No = 1, Yes = 2, TemplateOnBottom = 3, TemplateOnTop = 4, TemplateOnTopWithTabRepeat = 5, FixedAddRowOnTop = 6, FixedAddRowOnBottom = 7 }

    // Designer files cast 2 for NextControlOnLastCell.
    public enum TabNavigation { NextCell = 0, NextControl = 1, NextControlOnLastCell = 2 }

    public enum RowSizing { Default = 0, Fixed = 1, Free = 2, Sychronized = 3, AutoFixed = 4, AutoFree = 5 }

    public enum SelectType { Default = 0, None = 1, Single = 2, Extended = 3, SingleAutoDrag = 4, ExtendedAutoDrag = 5 }

    public enum ViewStyle { SingleBand = 0, MultiBand = 1 }

    public enum ViewStyleBand { Vertical = 0, Horizontal = 1, OutlookGroupBy = 2 }

    public enum AllowColSizing { Default = 0, None = 1, Free = 2, Synchronized = 3 }

    public enum UpdateMode { OnRowChangeOrLostFocus = 0, OnCellChangeOrLostFocus = 1, OnRowChange = 2, OnCellChange = 3, OnUpdate = 4 }

    // Designer files cast 4 for Both.
    public enum Scrollbars { Default = 0, None = 1, Horizontal = 2, Vertical = 3, Both = 4, Automatic = 5 }

    public enum AutoFitStyle { None = 0, ResizeAllColumns = 1, ExtendLastColumn = 2 }

    public enum ShowExpansionIndicator { Default = 0, Always = 1, Never = 2, CheckOnExpand = 3, CheckOnDisplay = 4 }

    [System.Flags]
    public enum SummaryDisplayAreas { Default = 0, None = 1, Top = 2, TopFixed = 4, Bottom = 8, BottomFixed = 16, InGroupByRows = 32, GroupByRowsFooter = 64 }

    public enum SummaryType { Average = 0, Count = 1, Formula = 2, Maximum = 3, Minimum = 4, Sum = 5, Custom = 6 }

    public enum UltraComboStyle { Default = 0, DropDown = 1, DropDownList = 2 }

    public enum MergedCellStyle { Default = 0, Never = 1, Always = 2, OnlyWhenSorted = 3 }

    public enum MergedCellEvaluationType { Default = 0, MergeSameValue = 1, MergeSameText = 2 }

    public enum MergedCellContentArea { Default = 0, VirtualRect = 1, VisibleRect = 2 }

    public enum RowFilterMode { Default = 0, AllRowsInBand = 1, SiblingRowsOnly = 2 }

    public enum SiblingRow { First = 0, Last = 1, Next = 2, Previous = 3 }

    public enum ChildRow { First = 0, Last = 1 }

    public enum ScrollBounds { ScrollToLastItem = 0, ScrollToFill = 1 }

    public enum ScrollStyle { Deferred = 0, Immediate = 1 }

    public enum ColumnAutoSizeMode { Default = 0, None = 1, VisibleRows = 2, SiblingRowsOnly = 3, AllRowsInBand = 4 }

    public enum CellClickAction { Default = 0, Edit = 1, RowSelect = 2, CellSelect = 3, EditAndSelectText = 4 }

    public enum ButtonDisplayStyle { OnMouseEnter = 0, Always = 1, OnCellActivate = 2, OnRowActivate = 3 }

    public enum GroupByRowInitialExpansionState { Default = 0, Collapsed = 1, Expanded = 2 }

    public enum GroupBySummaryDisplayStyle { Default = 0, Text = 1, SummaryCells = 2, SummaryCellsAlwaysBelowDescription = 3 }

    public enum RowConnectorStyle { Default = 0, None = 1, Dotted = 2, Dashed = 3, Solid = 4 }

    public enum GridEventIds { AfterExitEditMode = 0, AfterEnterEditMode = 1, AfterCellUpdate = 2, BeforeCellUpdate = 3, InitializeRow = 4, AfterRowActivate = 5 }

    public enum RowPropertyCategories { None = 0, All = 1 }

    public enum AllowSort { Default = 0, Yes = 1, No = 2, None = 3 }

    public enum RowScrollAction
    {
        LineUp = 0, LineDown = 1, PageUp = 2, PageDown = 3, Top = 4, Bottom = 5, First = 6, Last = 7,
        FirstRow = 8, LastRow = 9, FirstRowInRegion = 10, LastRowInGrid = 11, LastRowInWindow = 12, AllRowsIntoView = 13
    }

    public enum GroupByBoxStyle { Full = 0, Compact = 1 }

    public enum ColumnSizingArea { Default = 0, HeadersOnly = 1, CellsOnly = 2, EntireColumn = 3 }
}

namespace Infragistics.Win.UltraWinGrid.DocumentExport
{
    public enum GridExportFileFormat { PDF = 0, XPS = 1 }
}
