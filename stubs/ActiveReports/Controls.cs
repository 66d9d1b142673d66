// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// the report controls that sections hold, and the enums the code sets on them.
using System.ComponentModel;
using System.Drawing;

namespace DataDynamics.ActiveReports
{
    public enum SectionType { ReportHeader, ReportFooter, PageHeader, PageFooter, GroupHeader, GroupFooter, Detail }
    public enum NewPage { None, Before, After, BeforeAfter }
    public enum SummaryFunc { None, Sum, Avg, Count, Min, Max, DCount }
    public enum SummaryType { None, SubTotal, PageTotal, GrandTotal, PageCount }
    /// <summary>
    /// Only None and All are defined here. ActiveReports also has Group, which keeps a running
    /// summary within each group.
    /// </summary>
    public enum SummaryRunning { None, All }
    public enum LineStyle { Transparent, Solid, Dash, Dot, DashDot, DashDotDot }
    public enum TextAlignment { Left, Right, Center, Justify }
    /// <summary>
    /// Only Top is defined in this stub. The ActiveReports enum also has Middle and Bottom.
    /// </summary>
    public enum VerticalTextAlignment { Top }
    public enum BorderLineStyle { None, Solid, ThickSolid }
    public enum SizeModes { Clip, Stretch, Zoom }
    public enum PictureAlignment { Center }
    /// <summary>
    /// Only Rectangle is defined here. ActiveReports shapes can also be ellipses and rounded
    /// rectangles.
    /// </summary>
    public enum ShapeType { Rectangle }
    /// <summary>
    /// This stub defines only four styles. ActiveReports offers many more symbologies, among them
    /// Code 128 and EAN-13, and Code128Options below has no style of its own here.
    /// </summary>
    public enum BarCodeStyle { Ansi39, Code49, PDF417, QRCode }
    public enum BarCodeDirection { LeftToRight }
    public enum BarCodeCaptionPosition { None }
    public enum GroupKeepTogether { None }
    public enum RepeatStyle { None }
    public enum ColumnDirection { DownAcross, AcrossDown }

    public class Border
    {
        public BorderLineStyle TopStyle { get; set; }
        public BorderLineStyle BottomStyle { get; set; }
        public BorderLineStyle LeftStyle { get; set; }
        public BorderLineStyle RightStyle { get; set; }
        public Color TopColor { get; set; } = Color.Black;
        public Color BottomColor { get; set; } = Color.Black;
        public Color LeftColor { get; set; } = Color.Black;
        public Color RightColor { get; set; } = Color.Black;
    }

    public class ARControl : Component
    {
        public string Name { get; set; } = "";
        public float Left { get; set; }
        public float Top { get; set; }
        public float Width { get; set; } = 1f;
        public float Height { get; set; } = 0.2f;
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public string DataField { get; set; } = "";
        public Border Border { get; } = new Border();
        [Browsable(false)] public Section Parent { get; internal set; }
        // What the control shows in a run (the document holds this text).
        internal virtual string RunText => null;
    }

    public class OutlineControl : ARControl { }

    public class TextBox : OutlineControl
    {
        Font font;
        public Font Font { get => font ?? (font = new Font("Arial", 10f)); set => font = value; }
        public string Text { get; set; } = "";
        public object Value { get; set; }
        public string OutputFormat { get; set; } = "";
        public TextAlignment Alignment { get; set; }
        public VerticalTextAlignment VerticalAlignment { get; set; }
        public Color ForeColor { get; set; } = Color.Black;
        public Color BackColor { get; set; } = Color.Transparent;
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool MultiLine { get; set; } = true;
        public bool WordWrap { get; set; } = true;
        public bool RightToLeft { get; set; }
        public SummaryFunc SummaryFunc { get; set; }
        public SummaryType SummaryType { get; set; }
        public SummaryRunning SummaryRunning { get; set; }
        public string SummaryGroup { get; set; } = "";
        public string DistinctField { get; set; } = "";
        internal override string RunText => Text;
    }

    public class Label : OutlineControl
    {
        Font font;
        public Font Font { get => font ?? (font = new Font("Arial", 10f)); set => font = value; }
        public string Text { get; set; } = "";
        public TextAlignment Alignment { get; set; }
        public VerticalTextAlignment VerticalAlignment { get; set; }
        public Color ForeColor { get; set; } = Color.Black;
        public Color BackColor { get; set; } = Color.Transparent;
        public bool MultiLine { get; set; } = true;
        public bool WordWrap { get; set; } = true;
        public bool RightToLeft { get; set; }
        public float Angle { get; set; }
        internal override string RunText => Text;
    }

    public class Line : ARControl
    {
        public float X1 { get; set; }
        public float Y1 { get; set; }
        public float X2 { get; set; }
        public float Y2 { get; set; }
        public LineStyle LineStyle { get; set; } = LineStyle.Solid;
        public Color LineColor { get; set; } = Color.Black;
        public float LineWeight { get; set; } = 1f;
        public bool AnchorBottom { get; set; }
    }

    public class Picture : OutlineControl
    {
        public Image Image { get; set; }
        public SizeModes SizeMode { get; set; }
        public Color BackColor { get; set; } = Color.Transparent;
        public Color LineColor { get; set; } = Color.Black;
        public LineStyle LineStyle { get; set; }
        public float LineWeight { get; set; }
        public PictureAlignment PictureAlignment { get; set; }
    }

    public class Shape : ARControl
    {
        public ShapeType Style { get; set; }
        public float RoundingRadius { get; set; } = 10f;
        public Color BackColor { get; set; } = Color.Transparent;
        public Color LineColor { get; set; } = Color.Black;
        public LineStyle LineStyle { get; set; } = LineStyle.Solid;
        public float LineWeight { get; set; } = 1f;
    }

    public class PageBreak : ARControl
    {
        public bool Enabled { get; set; } = true;
    }

    public class SubReport : ARControl
    {
        public ActiveReport Report { get; set; }
        public string ReportName { get; set; } = "";
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
    }

    public class Barcode : ARControl
    {
        public static class Options
        {
            public enum QRCodeModel { Model1, Model2 }
            /// <summary>
            /// Only L is defined. QR codes have four error-correction levels, L, M, Q and H, and
            /// ActiveReports offers all four.
            /// </summary>
            public enum QRCodeErrorLevel { L }
            public enum QRCodeMask { Auto = -1 }
            public enum PDF417Type { Normal }
        }
        public class QRCodeOptions
        {
            public Options.QRCodeModel Model { get; set; } = Options.QRCodeModel.Model2;
            public Options.QRCodeErrorLevel ErrorLevel { get; set; }
            public int Version { get; set; } = 1;
            public Options.QRCodeMask Mask { get; set; } = Options.QRCodeMask.Auto;
            public bool Connection { get; set; }
            public int ConnectionNumber { get; set; }
        }
        public class PDF417Options
        {
            public int Column { get; set; }
            public int Row { get; set; }
            public int ErrorLevel { get; set; }
            public Options.PDF417Type Type { get; set; }
        }
        public class Code128Options
        {
            public int Dpi { get; set; } = 300;
            public int BarAdjust { get; set; }
            public int ModuleSize { get; set; } = 12;
        }
        public class Code49Options
        {
            public bool Grouping { get; set; }
            public int Group { get; set; }
        }

        Font font;
        public Font Font { get => font ?? (font = new Font("Arial", 8f)); set => font = value; }
        public BarCodeStyle Style { get; set; }
        public QRCodeOptions QRCode { get; } = new QRCodeOptions();
        public PDF417Options PDF417 { get; } = new PDF417Options();
        public Code128Options Code128 { get; } = new Code128Options();
        public Code49Options Code49 { get; } = new Code49Options();
        public bool CheckSumEnabled { get; set; } = true;
        public StringAlignment Alignment { get; set; } = StringAlignment.Center;
        public Color BackColor { get; set; } = Color.White;
        public Color ForeColor { get; set; } = Color.Black;
        public BarCodeDirection Direction { get; set; }
        public bool AutoSize { get; set; } = true;
        public BarCodeCaptionPosition CaptionPosition { get; set; }
        public float BarWidth { get; set; }
        // The bound value of the current record, shown as the barcode's text in the document.
        internal string Value;
        internal override string RunText => Value;
    }
}
