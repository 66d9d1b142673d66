// Stand-in for the Infragistics Windows Forms control library (Infragistics.Win.Misc, .UltraWinToolTip and
// .UltraWinProgressBar), written for this project: a label, a group box, a flow layout component, a tool tip manager
// built on the framework ToolTip, and a progress bar.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    // Designer files cast 4.
    public enum GroupBoxBorderStyle { Default = 0, None = 1, Rectangle = 2, RectangleInset = 3, RectangleSolid = 4, HeaderSolid = 5 }

    public class UltraLabel : UltraControlBase
    {
        public UltraLabel()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.SupportsTransparentBackColor, true);
            SetStyle(ControlStyles.Selectable, false);
            TabStop = false;
            Size = new Size(100, 23);
        }

        public Color BackColorInternal { get => BackColor; set => BackColor = value; }
        public UIElementBorderStyle BorderStyleOuter { get; set; }
        public ContentAlignment TextAlign { get; set; } = ContentAlignment.TopLeft;

        public override Size GetPreferredSize(Size proposedSize)
        {
            Size s = TextRenderer.MeasureText(Text ?? "", Font);
            return new Size(Math.Max(s.Width + 4, MinimumSize.Width), Math.Max(s.Height + 2, MinimumSize.Height));
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (AutoSize) Size = GetPreferredSize(Size.Empty);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            TextRenderer.DrawText(e.Graphics, Text ?? "", Font, ClientRectangle, Enabled ? ForeColor : SystemColors.GrayText,
                ButtonWithTextUIElementBase.ToFlags(TextAlign) & ~TextFormatFlags.SingleLine | TextFormatFlags.WordBreak);
            UIElement.PaintBorder(e.Graphics, BorderStyleOuter, Border3DSide.All, new Rectangle(0, 0, Width - 1, Height - 1), Color.Empty);
        }
    }

    public class UltraGroupBox : UltraControlBase
    {
        private GroupBoxBorderStyle borderStyle;

        public UltraGroupBox()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.SupportsTransparentBackColor | ControlStyles.ContainerControl, true);
            Size = new Size(200, 100);
        }

        public GroupBoxBorderStyle BorderStyle { get => borderStyle; set { borderStyle = value; Invalidate(); } }

        private int HeaderHeight => string.IsNullOrEmpty(Text) ? 4 : Font.Height + 2;

        public override Rectangle DisplayRectangle =>
            new Rectangle(3, HeaderHeight, Math.Max(0, Width - 6), Math.Max(0, Height - HeaderHeight - 3));

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); PerformLayout(); Invalidate(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            int top = HeaderHeight / 2;
            var frame = new Rectangle(0, top, Width - 1, Height - top - 1);
            if (borderStyle != GroupBoxBorderStyle.None)
            {
                if (borderStyle == GroupBoxBorderStyle.RectangleInset) ControlPaint.DrawBorder3D(g, frame, Border3DStyle.Etched);
                else using (var p = new Pen(SystemColors.ControlDark)) g.DrawRectangle(p, frame);
            }
            if (!string.IsNullOrEmpty(Text))
            {
                Size s = TextRenderer.MeasureText(Text, Font);
                var r = new Rectangle(6, 0, Math.Min(s.Width, Math.Max(0, Width - 12)), s.Height);
                using (var b = new SolidBrush(BackColor == Color.Transparent ? SystemColors.Control : BackColor)) g.FillRectangle(b, r);
                TextRenderer.DrawText(g, Text, Font, r, Enabled ? ForeColor : SystemColors.GrayText, TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis);
            }
        }
    }

    public class UltraFlowLayoutManager : Component, ISupportInitialize
    {
        public UltraFlowLayoutManager() { }
        public UltraFlowLayoutManager(IContainer container) { container?.Add(this); }

        /// <summary>
        /// Orientation and WrapItems are only stored, and BeginInit and EndInit do nothing, so this
        /// stub arranges no controls, unlike the library's flow layout manager, which positions the
        /// controls of the container it manages.
        /// </summary>
        public Orientation Orientation { get; set; } = Orientation.Horizontal;
        public bool WrapItems { get; set; } = true;

        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Infragistics.Win.UltraWinToolTip
{
    public class UltraToolTipInfo
    {
        private string toolTipText;

        public UltraToolTipInfo() { }

        public UltraToolTipInfo(string toolTipText, ToolTipImage toolTipImage, string toolTipTitle, DefaultableBoolean enabled)
        {
            this.toolTipText = toolTipText;
            ToolTipImage = toolTipImage;
            ToolTipTitle = toolTipTitle;
            Enabled = enabled;
        }

        internal event EventHandler Changed;

        public string ToolTipText { get => toolTipText; set { toolTipText = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public string ToolTipTitle { get; set; }
        public ToolTipImage ToolTipImage { get; set; }
        public DefaultableBoolean Enabled { get; set; }
    }

    // Gives each control an UltraToolTipInfo whose text the framework ToolTip shows on hover; ShowToolTip shows it at once.
    public class UltraToolTipManager : Component
    {
        private readonly ToolTip toolTip = new ToolTip { ShowAlways = true };
        private readonly Dictionary<Control, UltraToolTipInfo> infos = new Dictionary<Control, UltraToolTipInfo>();
        private Control shownOn;

        public UltraToolTipManager() { }
        public UltraToolTipManager(IContainer container) : this() { container?.Add(this); }

        public Control ContainingControl { get; set; }
        /// <summary>
        /// DisplayStyle and ContainingControl are stored but never read here, so every tool tip
        /// draws in the framework ToolTip's own style rather than the library's selectable display
        /// styles.
        /// </summary>
        public ToolTipDisplayStyle DisplayStyle { get; set; }
        public int InitialDelay { get => toolTip.InitialDelay; set => toolTip.InitialDelay = value; }
        public int AutoPopDelay { get => toolTip.AutoPopDelay; set => toolTip.AutoPopDelay = value; }

        public UltraToolTipInfo GetUltraToolTip(Control control)
        {
            if (control == null) throw new ArgumentNullException(nameof(control));
            if (!infos.TryGetValue(control, out UltraToolTipInfo info)) SetUltraToolTip(control, info = new UltraToolTipInfo());
            return info;
        }

        public void SetUltraToolTip(Control control, UltraToolTipInfo info)
        {
            if (control == null) return;
            infos[control] = info;
            if (info == null) { toolTip.SetToolTip(control, null); return; }
            info.Changed += (s, e) => Apply(control, info);
            Apply(control, info);
            control.Disposed += (s, e) => infos.Remove(control);
        }

        private void Apply(Control control, UltraToolTipInfo info)
        {
            if (!infos.TryGetValue(control, out UltraToolTipInfo current) || current != info) return;
            // Apply ignores ToolTipImage, so no icon is shown. It also writes the title to the one
            // framework ToolTip that all controls share, so the title applied last shows for every
            // control; the library keeps the image and the title separately for each control.
            string text = info.Enabled == DefaultableBoolean.False ? null : info.ToolTipText;
            toolTip.SetToolTip(control, string.IsNullOrEmpty(text) ? null : text);
            toolTip.ToolTipTitle = info.ToolTipTitle ?? "";
        }

        public void ShowToolTip(Control control)
        {
            if (control == null || !control.IsHandleCreated || !infos.TryGetValue(control, out UltraToolTipInfo info)) return;
            if (string.IsNullOrEmpty(info.ToolTipText)) return;
            Point p = control.PointToClient(Cursor.Position);
            if (!control.ClientRectangle.Contains(p)) p = new Point(0, control.Height);
            toolTip.Show(info.ToolTipText, control, p.X + 12, p.Y + 16, toolTip.AutoPopDelay > 0 ? toolTip.AutoPopDelay : 5000);
            shownOn = control;
        }

        public void HideToolTip()
        {
            if (shownOn != null && !shownOn.IsDisposed) toolTip.Hide(shownOn);
            shownOn = null;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) toolTip.Dispose();
            base.Dispose(disposing);
        }
    }
}

namespace Infragistics.Win.UltraWinProgressBar
{
    public class UltraProgressBar : UltraControlBase
    {
        private int value, minimum, maximum = 100;

        public UltraProgressBar()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint, true);
            Size = new Size(200, 23);
        }

        public int Minimum { get => minimum; set { minimum = value; Invalidate(); } }
        public int Maximum { get => maximum; set { maximum = value; Invalidate(); } }

        public int Value
        {
            get => value;
            set { this.value = Math.Max(minimum, Math.Min(maximum, value)); Invalidate(); }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            var r = new Rectangle(0, 0, Width - 1, Height - 1);
            g.FillRectangle(SystemBrushes.Window, r);
            int range = Math.Max(1, maximum - minimum);
            int w = (int)((long)(value - minimum) * (Width - 2) / range);
            g.FillRectangle(SystemBrushes.Highlight, new Rectangle(1, 1, w, Height - 2));
            using (var p = new Pen(SystemColors.ControlDark)) g.DrawRectangle(p, r);
            string text = ((value - minimum) * 100 / range).ToString() + "%";
            TextRenderer.DrawText(g, text, Font, r, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine);
        }
    }
}
