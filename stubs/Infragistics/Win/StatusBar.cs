// Stand-in for the Infragistics Windows Forms control library (Infragistics.Win.UltraWinStatusBar), written for this project.
// A status bar docked at the bottom that paints its panels side by side (fixed, automatic and spring widths),
// shows their text, image and tool tip, and raises ButtonClick for button panels.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinStatusBar
{
    // Designer files cast 1 (automatic width) and 3 (spring).
    public enum PanelSizingMode { Fixed = 0, Automatic = 1, Adjustable = 2, Spring = 3 }

    public enum PanelStyle { Text = 0, Button = 1, StateButton = 2, Progress = 3, Date = 4, Time = 5 }

    // Designer files cast 1.
    public enum ViewStyle { Standard = 0, WindowsXP = 1, Office2007 = 2, OutlookGlass = 3 }

    public class UIElementMargins
    {
        public UIElementMargins(int left, int top, int right, int bottom) { Left = left; Top = top; Right = right; Bottom = bottom; }
        public int Left { get; }
        public int Top { get; }
        public int Right { get; }
        public int Bottom { get; }
    }

    public class PanelEventArgs : EventArgs
    {
        public PanelEventArgs(UltraStatusPanel panel) { Panel = panel; }
        public UltraStatusPanel Panel { get; }
    }

    public delegate void PanelEventHandler(object sender, PanelEventArgs e);

    public class UltraStatusPanel : KeyedSubObjectBase
    {
        private string text = "";
        private bool visible = true, enabled = true;
        private int width = 100, minWidth;
        private Appearance appearance;
        private PanelSizingMode sizingMode;
        private PanelStyle style;
        private UIElementBorderStyle borderStyle;

        internal UltraStatusBar Owner { get; set; }
        internal Rectangle Bounds { get; set; }
        private void Changed() => Owner?.OnPanelsChanged();

        public string Text { get => text; set { text = value ?? ""; Changed(); } }
        public bool Visible { get => visible; set { visible = value; Changed(); } }
        public bool Enabled { get => enabled; set { enabled = value; Changed(); } }
        public int Width { get => width; set { width = value; Changed(); } }
        public int MinWidth { get => minWidth; set { minWidth = value; Changed(); } }
        public PanelSizingMode SizingMode { get => sizingMode; set { sizingMode = value; Changed(); } }
        public PanelStyle Style { get => style; set { style = value; Changed(); } }
        public UIElementBorderStyle BorderStyle { get => borderStyle; set { borderStyle = value; Changed(); } }
        public string ToolTipText { get; set; }
        public int Index => Owner?.Panels.IndexOf(this) ?? -1;

        public Appearance Appearance
        {
            get { if (appearance == null) Appearance = new Appearance(); return appearance; }
            set { appearance = value; if (value != null) value.PropertyChanged += (s, e) => Changed(); Changed(); }
        }

        internal Appearance ResolvedAppearance => appearance?.Resolve(Owner?.Appearances);
    }

    public class PanelsCollection : KeyedSubObjectsCollectionBase<UltraStatusPanel>
    {
        private readonly UltraStatusBar owner;

        internal PanelsCollection(UltraStatusBar owner) { this.owner = owner; }

        public UltraStatusPanel Add(UltraStatusPanel panel)
        {
            panel.Owner = owner;
            List.Add(panel);
            owner.OnPanelsChanged();
            return panel;
        }

        public UltraStatusPanel Add(string key, string text, PanelStyle style) =>
            Add(new UltraStatusPanel { Key = key, Text = text, Style = style, SizingMode = PanelSizingMode.Automatic });

        public UltraStatusPanel Add(string key, string text) => Add(key, text, PanelStyle.Text);

        public void AddRange(UltraStatusPanel[] panels)
        {
            foreach (UltraStatusPanel p in panels) { p.Owner = owner; List.Add(p); }
            owner.OnPanelsChanged();
        }

        public void Remove(UltraStatusPanel panel)
        {
            if (List.Remove(panel)) { panel.Owner = null; owner.OnPanelsChanged(); }
        }

        public void Clear()
        {
            foreach (UltraStatusPanel p in List) p.Owner = null;
            List.Clear();
            owner.OnPanelsChanged();
        }
    }

    public class UltraStatusBar : UltraControlBase
    {
        private readonly ToolTip toolTip = new ToolTip();
        private UltraStatusPanel tipPanel, pressed;
        private Appearance appearance;
        private UIElementMargins padding = new UIElementMargins(0, 0, 0, 0);

        public UltraStatusBar()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint, true);
            Panels = new PanelsCollection(this);
            Appearances = new AppearancesCollection();
            Appearances.Changed += (s, e) => Invalidate();
            Dock = DockStyle.Bottom;
            Height = 23;
        }

        public PanelsCollection Panels { get; }
        public AppearancesCollection Appearances { get; }
        /// <summary>
        /// ViewStyle is only stored: nothing in this stub reads it, so every view style paints the
        /// same, while the library draws the bar and its panels in the look of the chosen style.
        /// </summary>
        public ViewStyle ViewStyle { get; set; }
        public ScaleImage ScaleImages { get; set; }

        private ImageList imageList;
        public ImageList ImageList { get => imageList; set { imageList = value; Invalidate(); } }

        public new UIElementMargins Padding
        {
            get => padding;
            set { padding = value ?? new UIElementMargins(0, 0, 0, 0); OnPanelsChanged(); }
        }

        public Appearance Appearance
        {
            get { if (appearance == null) Appearance = new Appearance(); return appearance; }
            set { appearance = value; if (value != null) value.PropertyChanged += (s, e) => Invalidate(); Invalidate(); }
        }

        public event PanelEventHandler ButtonClick;

        internal void OnPanelsChanged()
        {
            if (IsUpdating || IsDisposed) return;
            if (InvokeRequired) { try { BeginInvoke((MethodInvoker)OnPanelsChanged); } catch (InvalidOperationException) { } return; }
            ArrangePanels();
            Invalidate();
        }

        protected override void OnResize(EventArgs e) { base.OnResize(e); ArrangePanels(); Invalidate(); }

        private int TextWidth(UltraStatusPanel p)
        {
            int w = TextRenderer.MeasureText(p.Text ?? "", Font).Width + 8;
            if (ImageOf(p) != null) w += Height;
            return Math.Max(w, p.MinWidth);
        }

        // Fixed and adjustable panels keep their width, automatic ones fit their text, springs share what is left.
        private void ArrangePanels()
        {
            var shown = Panels.Where(p => p.Visible).ToList();
            int inner = Math.Max(0, Width - padding.Left - padding.Right);
            var widths = new Dictionary<UltraStatusPanel, int>();
            int used = 0, springs = 0;
            foreach (UltraStatusPanel p in shown)
            {
                // Adjustable is treated like Fixed here and keeps Width, at least MinWidth; the
                // library lets the user resize an adjustable panel by dragging its edge, and this
                // stub has no dragging.
                int w = p.SizingMode == PanelSizingMode.Spring ? 0
                    : p.SizingMode == PanelSizingMode.Automatic ? TextWidth(p)
                    : Math.Max(p.Width, p.MinWidth);
                if (p.SizingMode == PanelSizingMode.Spring) springs++;
                widths[p] = w;
                used += w + 2;
            }
            int left = Math.Max(0, inner - used);
            foreach (UltraStatusPanel p in shown)
                if (p.SizingMode == PanelSizingMode.Spring) widths[p] = Math.Max(p.MinWidth, springs > 0 ? left / springs : 0);
            int x = padding.Left;
            foreach (UltraStatusPanel p in Panels)
            {
                if (!p.Visible) { p.Bounds = Rectangle.Empty; continue; }
                p.Bounds = new Rectangle(x, padding.Top + 1, widths[p], Math.Max(0, Height - padding.Top - padding.Bottom - 2));
                x += widths[p] + 2;
            }
        }

        private Image ImageOf(UltraStatusPanel p)
        {
            Appearance a = p.ResolvedAppearance;
            return a?.GetImage(imageList);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            Color back = appearance != null && !appearance.BackColor.IsEmpty ? appearance.BackColor : SystemColors.Control;
            using (var b = new SolidBrush(back)) g.FillRectangle(b, ClientRectangle);
            foreach (UltraStatusPanel p in Panels)
            {
                if (!p.Visible || p.Bounds.Width <= 0) continue;
                Rectangle r = p.Bounds;
                Appearance a = p.ResolvedAppearance;
                if (a != null && !a.BackColor.IsEmpty) using (var b = new SolidBrush(a.BackColor)) g.FillRectangle(b, r);
                // Only the Button style gets a look of its own in this stub: a Date or Time panel
                // shows its Text rather than the current date or time, and a Progress panel draws
                // no progress bar, unlike the library's panels of those styles.
                if (p.Style == PanelStyle.Button)
                    ControlPaint.DrawButton(g, r, p == pressed ? ButtonState.Pushed : p.Enabled ? ButtonState.Normal : ButtonState.Inactive);
                else
                    UIElement.PaintBorder(g, p.BorderStyle == UIElementBorderStyle.Default ? UIElementBorderStyle.InsetSoft : p.BorderStyle, Border3DSide.All, r, Color.Empty);
                Rectangle content = Rectangle.Inflate(r, -3, -1);
                Image img = ImageOf(p);
                if (img != null)
                {
                    int size = Math.Min(content.Height, img.Height);
                    bool right = a != null && a.ImageHAlign == HAlign.Right;
                    var ir = new Rectangle(right ? content.Right - size : content.X, content.Y + (content.Height - size) / 2, size, size);
                    g.DrawImage(img, ir);
                    if (right) content.Width -= size + 2; else { content.X += size + 2; content.Width -= size + 2; }
                }
                Color fore = a != null && !a.ForeColor.IsEmpty ? a.ForeColor : appearance != null && !appearance.ForeColor.IsEmpty ? appearance.ForeColor : ForeColor;
                if (!p.Enabled || !Enabled) fore = SystemColors.GrayText;
                Font font = a != null && a.HasFontData ? a.FontData.ToFont(Font) : Font;
                TextFormatFlags flags = TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis;
                if (p.Style == PanelStyle.Button || a?.TextHAlign == HAlign.Center) flags |= TextFormatFlags.HorizontalCenter;
                else if (a?.TextHAlign == HAlign.Right) flags |= TextFormatFlags.Right;
                TextRenderer.DrawText(g, p.Text ?? "", font, content, fore, flags);
            }
        }

        private UltraStatusPanel PanelAt(Point pt) => Panels.FirstOrDefault(p => p.Visible && p.Bounds.Contains(pt));

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            UltraStatusPanel p = PanelAt(e.Location);
            if (p != null && p.Style == PanelStyle.Button && p.Enabled && e.Button == MouseButtons.Left) { pressed = p; Invalidate(); }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            UltraStatusPanel p = pressed;
            pressed = null;
            Invalidate();
            if (p != null && p == PanelAt(e.Location)) ButtonClick?.Invoke(this, new PanelEventArgs(p));
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            UltraStatusPanel p = PanelAt(e.Location);
            if (p == tipPanel) return;
            tipPanel = p;
            toolTip.SetToolTip(this, p?.ToolTipText ?? "");
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) toolTip.Dispose();
            base.Dispose(disposing);
        }
    }
}
