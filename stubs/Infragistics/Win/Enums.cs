// Stand-in for the Infragistics Windows Forms control library (enumerations of Infragistics.Win), written for this project.
// Where Designer files cast integers to an enumeration, the named value that the code means sits at that number.
using System;

namespace Infragistics.Win
{
    public enum DefaultableBoolean { Default = 0, True = 1, False = 2 }

    // Designer files cast 5 (status panels: inset) and 7 (soft inset).
    public enum UIElementBorderStyle { Default = 0, None = 1, Dotted = 2, Dashed = 3, Solid = 4, Inset = 5, Raised = 6, InsetSoft = 7, RaisedSoft = 8 }

    // Designer files cast 0 for date editors whose drop-down button always shows.
    public enum ButtonDisplayStyle { Always = 0, Never = 1, OnMouseEnter = 2 }

    public enum HAlign { Default = 0, Left = 1, Center = 2, Right = 3 }
    public enum VAlign { Default = 0, Top = 1, Middle = 2, Bottom = 3 }

    public enum AutoCompleteMode { Default = 0, None = 1, Append = 2, Suggest = 3, SuggestAppend = 4 }

    public enum ScaleImage { Never = 0, OnlyWhenNeeded = 1, Always = 2 }

    public enum Alpha { Default = 0, UseAlphaLevel = 1, Opaque = 2, Transparent = 3 }

    public enum GradientStyle { Default = 0, None = 1, Vertical = 2, Horizontal = 3, Elliptical = 4, VerticalBump = 5 }

    public enum GradientAlignment { Default = 0, Element = 1, Client = 2, Form = 3 }

    public enum BackHatchStyle { Default = 0, None = 1, SmallCheckerBoard = 2 }

    public enum HeaderStyle { Default = 0, Standard = 1, WindowsXPCommand = 2 }

    public enum TextTrimming { Default = 0, None = 1, Character = 2, Word = 3, EllipsisCharacter = 4, EllipsisWord = 5 }

    public enum ToolTipImage { Default = 0, None = 1, Info = 2, Warning = 3, Error = 4 }

    public enum ToolTipDisplayStyle { Default = 0, Standard = 1, Office2007 = 2 }

    public enum TextPlacement { Default = 0, Left = 1, Right = 2, Top = 3, Bottom = 4 }

    [Flags]
    public enum DrawPhase
    {
        None = 0,
        BeforeDrawElement = 1,
        BeforeDrawBackColor = 2,
        BeforeDrawImageBackground = 4,
        BeforeDrawBorders = 8,
        BeforeDrawImage = 16,
        BeforeDrawForeground = 32,
        AfterDrawElement = 64
    }
}

namespace Infragistics.Win.UltraWinMaskedEdit
{
    public enum MaskMode { Raw = 0, IncludeLiterals = 1, IncludePromptChars = 2, IncludeBoth = 3 }
    public enum AutoFillDate { None = 0, Year = 1, MonthAndYear = 2 }
}

namespace Infragistics.Win.UltraWinTabs
{
    // Designer files cast 8 for the tab control that wraps its tabs onto rows.
    public enum TabLayoutStyle
    {
        SingleRowAutoSize = 0, SingleRowFixed = 1, SingleRowSizeToFit = 2, SingleRowCompressed = 3, SingleRowJustified = 4,
        MultiRowAutoSize = 5, MultiRowFixed = 6, MultiRowJustified = 7, MultiRowSizeToFit = 8
    }
}
