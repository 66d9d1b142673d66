// Stand-in for the Infragistics Windows Forms control library (Infragistics.Win.UltraWinTabControl), written for this project.
// A tab control paints a row (or rows) of tab headers and shows the page of the selected tab; the controls of the
// shared-controls page are moved onto the selected page unless that tab excludes them. A tab strip shows the shared page
// under its tabs. Selecting a tab raises SelectedTabChanging (cancelable) and SelectedTabChanged.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;
using Infragistics.Win.UltraWinTabs;

namespace Infragistics.Win.UltraWinTabControl
{
    public enum ViewStyle { Default = 0, Standard = 1, Office2003 = 2, Office2007 = 3 }

    public class TabEventArgs : EventArgs
    {
        public TabEventArgs(UltraTab tab) { Tab = tab; }
        public UltraTab Tab { get; }
    }

    // Code casts these arguments to TabEventArgs, so they are a kind of them.
    public class SelectedTabChangedEventArgs : TabEventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab tab, UltraTab previousSelectedTab) : base(tab) { PreviousSelectedTab = previousSelectedTab; }
        public UltraTab PreviousSelectedTab { get; }
    }

    public class SelectedTabChangingEventArgs : CancelEventArgs
    {
        public SelectedTabChangingEventArgs(UltraTab tab) { Tab = tab; }
        public UltraTab Tab { get; }
    }

    public class ActiveTabChangedEventArgs : TabEventArgs
    {
        public ActiveTabChangedEventArgs(UltraTab tab) : base(tab) { }
    }

    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);
    public delegate void SelectedTabChangingEventHandler(object sender, SelectedTabChangingEventArgs e);
    public delegate void ActiveTabChangedEventHandler(object sender, ActiveTabChangedEventArgs e);

    public class TabPageMargins
    {
        public bool ForceSerialization { get; set; }
    }

    // A list of controls (the shared controls of a tab control, or those a tab excludes).
    public class ControlsList : List<Control> { }

    public class UltraTabPageControl : Panel
    {
        public UltraTab Tab { get; internal set; }
    }

    public class UltraTabSharedControlsPage : UltraTabPageControl { }

    public class UltraTab : KeyedSubObjectBase
    {
        private string text = "";
        private bool visible = true, enabled = true;
        private UltraTabPageControl tabPage;

        public UltraTab() { }
        public UltraTab(bool allowClosing) { }

        internal UltraTabControlBase Control { get; set; }

        public string Text { get => text; set { text = value ?? ""; Control?.OnTabsChanged(); } }

        public UltraTabPageControl TabPage
        {
            get => tabPage;
            set { tabPage = value; if (value != null) value.Tab = this; Control?.OnTabsChanged(); }
        }

        public bool Visible
        {
            get => visible;
            set { if (visible == value) return; visible = value; Control?.OnTabVisibilityChanged(this); }
        }

        public bool Enabled { get => enabled; set { enabled = value; Control?.Invalidate(); } }

        public int Index => Control?.Tabs.IndexOf(this) ?? -1;

        public int VisibleIndex
        {
            get => Control == null ? -1 : Control.Tabs.Where(t => t.Visible).ToList().IndexOf(this);
            set => Control?.Tabs.MoveToVisibleIndex(this, value);
        }

        public bool Selected
        {
            get => Control != null && Control.SelectedTab == this;
            set { if (value && Control != null) Control.SelectedTab = this; }
        }

        public ControlsList ExcludedSharedControls { get; } = new ControlsList();
    }

    public class UltraTabsCollection : KeyedSubObjectsCollectionBase<UltraTab>
    {
        private readonly UltraTabControlBase owner;

        internal UltraTabsCollection(UltraTabControlBase owner) { this.owner = owner; }

        public object[] All => List.Cast<object>().ToArray();

        public UltraTab Add(UltraTab tab)
        {
            tab.Control = owner;
            List.Add(tab);
            owner.OnTabsChanged();
            return tab;
        }

        public UltraTab Add(string key, string text) => Add(new UltraTab { Key = key, Text = text });

        public void AddRange(UltraTab[] tabs)
        {
            foreach (UltraTab t in tabs) { t.Control = owner; List.Add(t); }
            owner.OnTabsChanged();
        }

        public void Remove(UltraTab tab)
        {
            if (!List.Remove(tab)) return;
            tab.Control = null;
            owner.OnTabRemoved(tab);
        }

        public void Clear()
        {
            foreach (UltraTab t in List.ToArray()) Remove(t);
        }

        internal void MoveToVisibleIndex(UltraTab tab, int visibleIndex)
        {
            var visibleTabs = List.Where(t => t.Visible && t != tab).ToList();
            List.Remove(tab);
            int at = visibleIndex <= 0 || visibleTabs.Count == 0 ? 0
                : visibleIndex >= visibleTabs.Count ? List.IndexOf(visibleTabs[visibleTabs.Count - 1]) + 1
                : List.IndexOf(visibleTabs[visibleIndex]);
            List.Insert(Math.Max(0, Math.Min(at, List.Count)), tab);
            owner.OnTabsChanged();
        }
    }

    public abstract class UltraTabControlBase : UltraControlBase
    {
        private UltraTab selectedTab, activeTab;
        private UltraTabSharedControlsPage sharedControlsPage;
        private readonly List<Rectangle> headerRects = new List<Rectangle>();
        private readonly List<UltraTab> headerTabs = new List<UltraTab>();
        private int headerHeight = 22;

        protected UltraTabControlBase()
        {
            Tabs = new UltraTabsCollection(this);
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.Selectable, true);
            Size = new Size(200, 100);
        }

        public UltraTabsCollection Tabs { get; }
        public ControlsList SharedControls { get; } = new ControlsList();
        public TabLayoutStyle TabLayoutStyle { get; set; }
        /// <summary>
        /// The image list is only stored: the headers painted below show text alone, while the
        /// library can show images from this list on its tabs.
        /// </summary>
        public ImageList ImageList { get; set; }

        public event SelectedTabChangingEventHandler SelectedTabChanging;
        public event SelectedTabChangedEventHandler SelectedTabChanged;
        public event ActiveTabChangedEventHandler ActiveTabChanged;

        public UltraTabSharedControlsPage SharedControlsPage
        {
            get => sharedControlsPage;
            set { sharedControlsPage = value; if (value != null && value.Parent != this) Controls.Add(value); PerformLayout(); }
        }

        public UltraTab SelectedTab
        {
            get => selectedTab;
            set => Select(value, true);
        }

        public UltraTab ActiveTab
        {
            get => activeTab ?? selectedTab;
            set => Select(value, true);
        }

        // Selects a tab: SelectedTabChanging may cancel, then the page shows and SelectedTabChanged is raised.
        private bool Select(UltraTab tab, bool raiseEvents)
        {
            if (tab == selectedTab) return true;
            if (tab != null && tab.Control != this) return false;
            if (raiseEvents && !Initializing && tab != null)
            {
                var changing = new SelectedTabChangingEventArgs(tab);
                SelectedTabChanging?.Invoke(this, changing);
                if (changing.Cancel) return false;
            }
            UltraTab previous = selectedTab;
            selectedTab = tab;
            activeTab = tab;
            ShowSelectedPage();
            Invalidate();
            if (raiseEvents && !Initializing)
            {
                SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(tab, previous));
                ActiveTabChanged?.Invoke(this, new ActiveTabChangedEventArgs(tab));
            }
            return true;
        }

        internal void OnTabsChanged()
        {
            if (selectedTab == null || selectedTab.Control != this || !selectedTab.Visible)
                Select(Tabs.FirstOrDefault(t => t.Visible), false);
            foreach (UltraTab t in Tabs)
                if (t.TabPage != null && t.TabPage.Parent != this && t.TabPage.Parent == null) Controls.Add(t.TabPage);
            ShowSelectedPage();
            PerformLayout();
            Invalidate();
        }

        internal void OnTabRemoved(UltraTab tab)
        {
            if (tab == selectedTab) Select(Tabs.FirstOrDefault(t => t.Visible), true);
            OnTabsChanged();
        }

        internal void OnTabVisibilityChanged(UltraTab tab)
        {
            if (!tab.Visible && tab == selectedTab)
                Select(Tabs.FirstOrDefault(t => t.Visible), !Initializing);
            else if (tab.Visible && selectedTab == null)
                Select(tab, false);
            PerformLayout();
            Invalidate();
        }

        protected override void OnEndInit()
        {
            OnTabsChanged();
            base.OnEndInit();
        }

        protected virtual bool ShowsPages => true;

        private IEnumerable<Control> AllSharedControls()
        {
            var set = new List<Control>(SharedControls);
            if (sharedControlsPage != null)
                foreach (Control c in sharedControlsPage.Controls) if (!set.Contains(c)) set.Add(c);
            return set;
        }

        private void ShowSelectedPage()
        {
            UltraTabPageControl page = ShowsPages ? selectedTab?.TabPage : null;
            foreach (UltraTab t in Tabs)
                if (t.TabPage != null && t.TabPage != page && t.TabPage.Visible) t.TabPage.Visible = false;
            if (sharedControlsPage != null)
            {
                // Shared controls sit on the selected page unless the tab excludes them; a tab strip shows the shared page.
                UltraTabPageControl host = page ?? sharedControlsPage;
                foreach (Control c in AllSharedControls().ToArray())
                {
                    bool excluded = selectedTab != null && selectedTab.ExcludedSharedControls.Contains(c);
                    Control target = excluded ? sharedControlsPage : host;
                    if (c.Parent != target) { target.Controls.Add(c); if (target == host && host != sharedControlsPage) c.BringToFront(); }
                }
                sharedControlsPage.Visible = page == null;
            }
            if (page != null)
            {
                page.Visible = true;
                page.BringToFront();
            }
            PerformLayout();
        }

        protected Rectangle PageArea => new Rectangle(1, headerHeight + 1, Math.Max(0, Width - 2), Math.Max(0, Height - headerHeight - 2));

        protected override void OnLayout(LayoutEventArgs e)
        {
            ComputeHeaders();
            Rectangle area = PageArea;
            foreach (UltraTab t in Tabs)
                if (t.TabPage != null && t.TabPage.Parent == this) t.TabPage.Bounds = area;
            if (sharedControlsPage != null && sharedControlsPage.Parent == this) sharedControlsPage.Bounds = area;
            base.OnLayout(e);
        }

        private bool MultiRow => TabLayoutStyle >= TabLayoutStyle.MultiRowAutoSize;

        private void ComputeHeaders()
        {
            headerRects.Clear();
            headerTabs.Clear();
            const int rowHeight = 21;
            int x = 2, y = 1, rows = 1;
            foreach (UltraTab t in Tabs)
                {
                    if (!t.Visible) continue;
                    int w = TextRenderer.MeasureText(t.Text.Replace("&&", "&"), Font).Width + 14;
                    if (MultiRow && x + w > Width - 2 && x > 2) { x = 2; y += rowHeight; rows++; }
                    headerRects.Add(new Rectangle(x, y, w, rowHeight));
                    headerTabs.Add(t);
                    x += w;
                }
            int newHeight = rows * rowHeight + 2;
            if (newHeight != headerHeight) { headerHeight = newHeight; }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            if (headerRects.Count != Tabs.Count(t => t.Visible)) ComputeHeaders();
            ControlPaint.DrawBorder(g, new Rectangle(0, headerHeight, Width, Height - headerHeight), SystemColors.ControlDark, ButtonBorderStyle.Solid);
            for (int i = 0; i < headerTabs.Count; i++)
            {
                UltraTab t = headerTabs[i];
                Rectangle r = headerRects[i];
                bool sel = t == selectedTab;
                if (sel) r = new Rectangle(r.X - 1, r.Y, r.Width + 2, r.Height + 2);
                using (var b = new SolidBrush(sel ? SystemColors.Window : SystemColors.Control)) g.FillRectangle(b, r);
                ControlPaint.DrawBorder(g, r, SystemColors.ControlDark, ButtonBorderStyle.Solid);
                TextRenderer.DrawText(g, t.Text, sel ? new Font(Font, FontStyle.Bold) : Font, r,
                    t.Enabled && Enabled ? SystemColors.ControlText : SystemColors.GrayText,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine);
                if (sel && Focused && ShowFocusCues) ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(r, -3, -3));
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            for (int i = 0; i < headerRects.Count; i++)
                if (headerRects[i].Contains(e.Location) && headerTabs[i].Enabled)
                {
                    SelectedTab = headerTabs[i];
                    return;
                }
        }

        protected override bool IsInputKey(Keys keyData) =>
            keyData == Keys.Left || keyData == Keys.Right || base.IsInputKey(keyData);

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode != Keys.Left && e.KeyCode != Keys.Right) return;
            var visible = Tabs.Where(t => t.Visible && t.Enabled).ToList();
            int i = visible.IndexOf(selectedTab);
            if (visible.Count == 0) return;
            i = e.KeyCode == Keys.Left ? Math.Max(0, i - 1) : Math.Min(visible.Count - 1, i + 1);
            SelectedTab = visible[i];
        }

        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Invalidate(); }
        protected override void OnLostFocus(EventArgs e) { base.OnLostFocus(e); Invalidate(); }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); PerformLayout(); Invalidate(); }
        protected override void OnResize(EventArgs e) { base.OnResize(e); PerformLayout(); Invalidate(); }
    }

    public class UltraTabControl : UltraTabControlBase
    {
        public TabPageMargins TabPageMargins { get; } = new TabPageMargins();
        /// <summary>
        /// ViewStyle is only stored and has no effect on painting in this stub, while the library
        /// draws the tabs and pages in the look of the chosen style.
        /// </summary>
        public ViewStyle ViewStyle { get; set; }
    }

    // Tabs over one shared page: every tab shows the same controls.
    public class UltraTabStripControl : UltraTabControlBase
    {
        protected override bool ShowsPages => false;
    }
}
