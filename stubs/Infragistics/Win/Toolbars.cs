// Stand-in for the Infragistics Windows Forms control library (Infragistics.Win.UltraWinToolbars), written for this project.
// The toolbars manager keeps the tool definitions (its root Tools, with SharedProps shared by every instance of a key)
// and the toolbars whose tools are instances; it shows them as a MenuStrip (main menu bar) and ToolStrips in the dock
// areas of its DockWithinContainer, and raises ToolClick with the clicked tool. Shortcuts are caught by a message filter.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinToolbars
{
    public enum DockedPosition { Top = 0, Bottom = 1, Left = 2, Right = 3, Floating = 4 }

    // Designer files cast 2 for a menu tool shown by its caption alone.
    public enum ToolDisplayStyle { DefaultForToolType = 0, ImageOnlyOnToolbars = 1, TextOnlyAlways = 2, TextOnlyInMenus = 3, ImageAndText = 4 }

    // Designer files cast 1 for state buttons without images, shown with a check mark.
    public enum StateButtonMenuDisplayStyle { DisplayToolImage = 0, DisplayCheckmark = 1 }

    public enum ToolbarStyle { Default = 0, OfficeXP = 1, Office2003 = 2, Office2007 = 3 }

    [Flags]
    public enum RuntimeCustomizationOptions { None = 0, AllowCustomizeDialog = 1, All = 3 }

    public delegate void ToolClickEventHandler(object sender, ToolClickEventArgs e);
    public delegate void ToolEventHandler(object sender, ToolEventArgs e);
    public delegate void BeforeDisplayCustomizeDialogEventHandler(object sender, BeforeDisplayCustomizeDialogEventArgs e);

    public class ToolEventArgs : EventArgs
    {
        public ToolEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    // Code casts the click arguments to ToolEventArgs, so they are a kind of them.
    public class ToolClickEventArgs : ToolEventArgs
    {
        public ToolClickEventArgs(ToolBase tool) : base(tool) { }
    }

    public class BeforeDisplayCustomizeDialogEventArgs : CancelEventArgs { }

    public class AppearancesSmall
    {
        private readonly ToolPropsBase owner;
        private Appearance appearance, onToolbar;
        internal AppearancesSmall(ToolPropsBase owner) { this.owner = owner; }

        public Appearance Appearance
        {
            get { if (appearance == null) Appearance = new Appearance(); return appearance; }
            set { appearance = value; if (value != null) value.PropertyChanged += (s, e) => owner.Changed(false); owner.Changed(false); }
        }

        public Appearance AppearanceOnToolbar
        {
            get { if (onToolbar == null) AppearanceOnToolbar = new Appearance(); return onToolbar; }
            set { onToolbar = value; if (value != null) value.PropertyChanged += (s, e) => owner.Changed(false); owner.Changed(false); }
        }

        internal Appearance AppearanceIfAny => appearance;
        internal Appearance OnToolbarIfAny => onToolbar;
    }

    public class AppearancesLarge
    {
        private readonly ToolPropsBase owner;
        private Appearance appearance;
        internal AppearancesLarge(ToolPropsBase owner) { this.owner = owner; }

        public Appearance Appearance
        {
            get { if (appearance == null) Appearance = new Appearance(); return appearance; }
            set { appearance = value; if (value != null) value.PropertyChanged += (s, e) => owner.Changed(false); owner.Changed(false); }
        }

        internal Appearance AppearanceIfAny => appearance;
    }

    public abstract class ToolPropsBase
    {
        internal readonly ToolBase Tool;
        private string caption;
        private AppearancesSmall small;
        private AppearancesLarge large;

        internal ToolPropsBase(ToolBase tool) { Tool = tool; }

        public string Caption { get => caption; set { caption = value; Changed(false); } }
        public AppearancesSmall AppearancesSmall => small ?? (small = new AppearancesSmall(this));
        public AppearancesLarge AppearancesLarge => large ?? (large = new AppearancesLarge(this));

        internal AppearancesSmall SmallIfAny => small;
        internal AppearancesLarge LargeIfAny => large;
        internal string CaptionIfAny => caption;

        internal abstract void Changed(bool structural);

        internal void CopyTo(ToolPropsBase other)
        {
            other.caption = caption;
            if (small?.AppearanceIfAny != null) other.AppearancesSmall.Appearance = small.AppearanceIfAny;
            if (large?.AppearanceIfAny != null) other.AppearancesLarge.Appearance = large.AppearanceIfAny;
        }
    }

    // The properties every instance of one tool key shares (held by the root tool of the manager).
    public class SharedProps : ToolPropsBase
    {
        private bool visible = true, enabled = true;
        private string toolTipText, category = "";
        private ToolDisplayStyle displayStyle;
        private Shortcut shortcut = Shortcut.None;
        private int width;

        internal SharedProps(ToolBase tool) : base(tool) { Caption = ""; }

        public bool Visible { get => visible; set { if (visible == value) return; visible = value; Changed(false); } }
        public bool Enabled { get => enabled; set { if (enabled == value) return; enabled = value; Changed(false); } }
        public string Category { get => category; set => category = value; }
        public string ToolTipText { get => toolTipText; set { toolTipText = value; Changed(false); } }
        public ToolDisplayStyle DisplayStyle { get => displayStyle; set { displayStyle = value; Changed(false); } }
        public Shortcut Shortcut { get => shortcut; set { shortcut = value; Changed(false); } }
        public object Tag { get; set; }
        public int Width { get => width; set { width = value; Changed(false); } }

        // Every instance of this tool on the toolbars and menus of the manager.
        public ToolsCollection ToolInstances
        {
            get
            {
                var result = new ToolsCollection(null);
                UltraToolbarsManager m = Tool.Manager;
                if (m != null) foreach (ToolBase t in m.AllInstances()) if (t.SharedProps == this) result.AddDetached(t);
                return result;
            }
        }

        internal override void Changed(bool structural) => Tool.Manager?.OnSharedPropsChanged(this);
    }

    // The properties of one instance of a tool (on one toolbar or menu).
    public class InstanceProps : ToolPropsBase
    {
        private bool isFirstInGroup;
        private int width;

        internal InstanceProps(ToolBase tool) : base(tool) { }

        public bool IsFirstInGroup { get => isFirstInGroup; set { if (isFirstInGroup == value) return; isFirstInGroup = value; Changed(true); } }
        public object Tag { get; set; }
        public int Width { get => width; set { width = value; Changed(false); } }

        internal void CopyValuesTo(InstanceProps other)
        {
            CopyTo(other);
            other.isFirstInGroup = isFirstInGroup;
            other.Tag = Tag;
            other.width = width;
        }

        internal override void Changed(bool structural)
        {
            UltraToolbarsManager m = Tool.Manager;
            if (m == null || Tool.IsRootTool) return;   // a root tool is a definition; its instances show
            if (structural) m.OnToolsChanged(Tool.OwnerCollection as ToolsCollection);
            else m.OnInstancePropsChanged(Tool);
        }
    }

    public abstract class ToolBase : KeyedSubObjectBase
    {
        private readonly SharedProps shared;
        private InstanceProps instanceProps;
        internal object OwnerObject;              // the manager (root tool), an UltraToolbar, or a PopupToolBase
        internal ToolsCollectionBase OwnerCollection;

        protected ToolBase(string key) : base(key)
        {
            shared = new SharedProps(this);
        }

        public SharedProps SharedPropsInternal => shared;

        public SharedProps SharedProps => (RootTool ?? this).shared;

        public InstanceProps InstanceProps => instanceProps ?? (instanceProps = new InstanceProps(this));

        public object Owner => OwnerObject;

        public string CaptionResolved => InstanceProps.CaptionIfAny ?? SharedProps.Caption ?? "";

        public bool IsRootTool => OwnerObject is UltraToolbarsManager;

        // The manager whose tools, toolbars or menus hold this tool.
        public UltraToolbarsManager Manager
        {
            get
            {
                object o = OwnerObject;
                for (int depth = 0; depth < 32 && o != null; depth++)
                {
                    switch (o)
                    {
                        case UltraToolbarsManager m: return m;
                        case UltraToolbar tb: return tb.Manager;
                        case ToolBase t: o = t.OwnerObject; break;
                        default: return null;
                    }
                }
                return null;
            }
        }

        // The tool of the manager's root Tools that defines this key (this tool itself for a root tool).
        internal ToolBase RootTool
        {
            get
            {
                if (IsRootTool) return this;
                return Manager?.Tools.Find(Key);
            }
        }

        // A new instance of this tool for another collection: same type and key, a copy of the instance properties.
        internal virtual ToolBase CreateInstance()
        {
            var copy = (ToolBase)MemberwiseClone();
            copy.OwnerObject = null;
            copy.OwnerCollection = null;
            copy.instanceProps = null;
            if (instanceProps != null) instanceProps.CopyValuesTo(copy.InstanceProps);
            return copy;
        }

        // What the tool shows on a toolbar or in a menu.
        internal virtual ToolStripItem CreateItem(bool inMenu, UltraToolbarsManager manager) =>
            inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();

        internal virtual void UpdateItem(ToolStripItem item, bool inMenu, UltraToolbarsManager manager)
        {
            SharedProps sp = SharedProps;
            item.Text = CaptionResolved;
            item.Available = sp.Visible && manager.Visible;
            item.Enabled = sp.Enabled;
            item.ToolTipText = sp.ToolTipText;
            Image image = manager.ImageFor(this, inMenu);
            item.Image = image;
            ToolDisplayStyle style = sp.DisplayStyle;
            if (style == ToolDisplayStyle.DefaultForToolType && !inMenu && OwnerObject is UltraToolbar tb)
                style = tb.Settings.ToolDisplayStyle != ToolDisplayStyle.DefaultForToolType ? tb.Settings.ToolDisplayStyle : manager.ToolbarSettings.ToolDisplayStyle;
            if (inMenu)
                item.DisplayStyle = style == ToolDisplayStyle.TextOnlyAlways ? ToolStripItemDisplayStyle.Text : ToolStripItemDisplayStyle.ImageAndText;
            else if (style == ToolDisplayStyle.TextOnlyAlways || style == ToolDisplayStyle.TextOnlyInMenus || image == null)
                item.DisplayStyle = ToolStripItemDisplayStyle.Text;
            else if (style == ToolDisplayStyle.ImageAndText)
                item.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
            else
                item.DisplayStyle = ToolStripItemDisplayStyle.Image;
            if (item is ToolStripMenuItem mi)
                mi.ShortcutKeyDisplayString = sp.Shortcut == Shortcut.None ? null : ShortcutText(sp.Shortcut);
            int width = InstanceProps.Width > 0 ? InstanceProps.Width : sp.Width;
            if (width > 0 && (item is ToolStripControlHost)) { item.AutoSize = false; item.Width = width; }
        }

        internal static string ShortcutText(Shortcut s) =>
            TypeDescriptor.GetConverter(typeof(Keys)).ConvertToString((Keys)s);

        // A click on the tool's item (or its shortcut).
        internal virtual void PerformClick(UltraToolbarsManager manager) => manager.RaiseToolClick(this);
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key) { }
    }

    public class StateButtonTool : ButtonTool
    {
        private bool isChecked;
        private StateButtonMenuDisplayStyle menuDisplayStyle;

        public StateButtonTool(string key) : base(key) { }
        public StateButtonTool(string key, string optionSetKey) : base(key) { OptionSetKey = optionSetKey; }

        public string OptionSetKey { get; set; }

        public StateButtonMenuDisplayStyle MenuDisplayStyle
        {
            get => menuDisplayStyle;
            set { menuDisplayStyle = value; SharedPropsInternal.Changed(false); }
        }

        // The checked state is shared by every instance of the key; a change raises ToolClick.
        public bool Checked
        {
            get => RootTool is StateButtonTool r ? r.isChecked : isChecked;
            set
            {
                StateButtonTool holder = RootTool as StateButtonTool ?? this;
                if (holder.isChecked == value) return;
                UltraToolbarsManager m = Manager;
                if (!value && m != null && !string.IsNullOrEmpty(OptionSetKey) && m.OptionSets.Exists(OptionSetKey) && !m.OptionSets[OptionSetKey].AllowAllUp)
                    return;
                holder.isChecked = value;
                if (value && m != null && !string.IsNullOrEmpty(OptionSetKey))
                    foreach (ToolBase t in m.Tools)
                        if (t != holder && t is StateButtonTool s && string.Equals(s.OptionSetKey, OptionSetKey, StringComparison.OrdinalIgnoreCase) && s.isChecked)
                        { s.isChecked = false; m.OnSharedPropsChanged(s.SharedProps); }
                if (m != null)
                {
                    m.OnSharedPropsChanged(SharedProps);
                    m.RaiseToolClick(this);
                }
            }
        }

        internal override void UpdateItem(ToolStripItem item, bool inMenu, UltraToolbarsManager manager)
        {
            base.UpdateItem(item, inMenu, manager);
            StateButtonMenuDisplayStyle style = (RootTool as StateButtonTool ?? this).menuDisplayStyle;
            if (item is ToolStripMenuItem mi)
            {
                mi.Checked = Checked;
                if (style == StateButtonMenuDisplayStyle.DisplayCheckmark) mi.Image = null;
            }
            else if (item is ToolStripButton b) b.Checked = Checked;
        }

        internal override void PerformClick(UltraToolbarsManager manager)
        {
            bool before = Checked;
            Checked = !before;
            if (Checked == before) manager.RaiseToolClick(this);
        }
    }

    public abstract class PopupToolBase : ToolBase
    {
        private readonly ToolsCollection tools;

        protected PopupToolBase(string key) : base(key) { tools = new ToolsCollection(this); }

        // The tools of the popup: those of the root tool of the key, so every instance shows the same menu.
        public ToolsCollection Tools => RootTool is PopupToolBase r && r != this ? r.tools : tools;

        internal override ToolStripItem CreateItem(bool inMenu, UltraToolbarsManager manager) =>
            inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripDropDownButton();

        internal override void PerformClick(UltraToolbarsManager manager) { }
    }

    public class PopupMenuTool : PopupToolBase
    {
        public PopupMenuTool(string key) : base(key) { }
    }

    public class LabelTool : ToolBase
    {
        public LabelTool(string key) : base(key) { }

        internal override ToolStripItem CreateItem(bool inMenu, UltraToolbarsManager manager) => new ToolStripLabel();

        internal override void UpdateItem(ToolStripItem item, bool inMenu, UltraToolbarsManager manager)
        {
            base.UpdateItem(item, inMenu, manager);
            Appearance a = SharedProps.SmallIfAny?.OnToolbarIfAny;
            if (a != null && a.TextHAlign != HAlign.Default)
                item.TextAlign = AppearanceBase.ToContentAlignment(a.TextHAlign, VAlign.Middle, ContentAlignment.MiddleLeft);
        }

        internal override void PerformClick(UltraToolbarsManager manager) { }
    }

    public class ControlContainerTool : ToolBase
    {
        private Control control;

        public ControlContainerTool(string key) : base(key) { }

        // The control the tool hosts; set on the root tool, it serves every instance.
        public Control Control
        {
            get => control ?? (RootTool is ControlContainerTool r && r != this ? r.control : null);
            set { control = value; Manager?.OnToolsChanged(null); }
        }

        internal override ToolStripItem CreateItem(bool inMenu, UltraToolbarsManager manager)
        {
            Control c = Control;
            if (c == null || c.IsDisposed) return new ToolStripLabel();
            return new ToolStripControlHost(c);
        }

        internal override void UpdateItem(ToolStripItem item, bool inMenu, UltraToolbarsManager manager)
        {
            if (item is ToolStripControlHost)
            {
                item.Available = SharedProps.Visible && manager.Visible;
                item.Enabled = SharedProps.Enabled;
                item.ToolTipText = SharedProps.ToolTipText;
            }
            else base.UpdateItem(item, inMenu, manager);
        }

        internal override void PerformClick(UltraToolbarsManager manager) { }
    }

    public class TextBoxTool : ToolBase
    {
        private string text = "";
        private bool updating;

        public TextBoxTool(string key) : base(key) { }

        public event ToolEventHandler ToolValueChanged;

        // The text is shared by every instance of the key; a change raises ToolValueChanged.
        public string Text
        {
            get => RootTool is TextBoxTool r && r != this ? r.text : text;
            set
            {
                TextBoxTool holder = RootTool as TextBoxTool ?? this;
                value = value ?? "";
                if (holder.text == value) return;
                holder.text = value;
                Manager?.OnSharedPropsChanged(SharedProps);
                holder.ToolValueChanged?.Invoke(holder, new ToolEventArgs(this));
                if (holder != this) ToolValueChanged?.Invoke(this, new ToolEventArgs(this));
            }
        }

        internal override ToolStripItem CreateItem(bool inMenu, UltraToolbarsManager manager)
        {
            var box = new ToolStripTextBox();
            box.TextChanged += (s, e) => { if (!updating) Text = box.Text; };
            return box;
        }

        internal override void UpdateItem(ToolStripItem item, bool inMenu, UltraToolbarsManager manager)
        {
            item.Available = SharedProps.Visible && manager.Visible;
            item.Enabled = SharedProps.Enabled;
            item.ToolTipText = SharedProps.ToolTipText ?? SharedProps.Caption;
            int width = InstanceProps.Width > 0 ? InstanceProps.Width : SharedProps.Width;
            if (width > 0) { item.AutoSize = false; item.Width = width; }
            if (item.Text != Text)
            {
                updating = true;
                try { UpdateText(item); } finally { updating = false; }
            }
        }

        internal virtual void UpdateText(ToolStripItem item) => item.Text = Text;

        protected bool Updating { get => updating; set => updating = value; }

        internal override void PerformClick(UltraToolbarsManager manager) { }
    }

    public class ComboBoxTool : TextBoxTool
    {
        private ValueList valueList;

        public ComboBoxTool(string key) : base(key) { }

        public ValueList ValueList
        {
            get
            {
                if (RootTool is ComboBoxTool r && r != this) return r.ValueList;
                if (valueList == null) ValueList = new ValueList();
                return valueList;
            }
            set
            {
                valueList = value;
                if (value != null) value.ValueListItems.Changed += (s, e) => Manager?.OnSharedPropsChanged(SharedProps);
                Manager?.OnSharedPropsChanged(SharedProps);
            }
        }

        internal virtual IEnumerable<string> ListTexts() => ValueList.ValueListItems.Select(i => i.ToString());

        internal override ToolStripItem CreateItem(bool inMenu, UltraToolbarsManager manager)
        {
            var combo = new ToolStripComboBox { DropDownStyle = ComboBoxStyle.DropDown };
            combo.SelectedIndexChanged += (s, e) => { if (!Updating) Text = combo.Text; };
            combo.TextChanged += (s, e) => { if (!Updating) Text = combo.Text; };
            return combo;
        }

        internal override void UpdateText(ToolStripItem item)
        {
            if (item is ToolStripComboBox combo)
            {
                string[] texts = ListTexts().ToArray();
                if (combo.Items.Count != texts.Length || !texts.SequenceEqual(combo.Items.Cast<object>().Select(o => o.ToString())))
                {
                    combo.Items.Clear();
                    combo.Items.AddRange(texts);
                }
                combo.Text = Text;
            }
            else base.UpdateText(item);
        }
    }

    public class FontListTool : ComboBoxTool
    {
        public FontListTool(string key) : base(key) { }

        internal override IEnumerable<string> ListTexts()
        {
            try { return FontFamily.Families.Select(f => f.Name).ToArray(); }
            catch (Exception) { return new string[0]; }
        }
    }

    public class OptionSet : KeyedSubObjectBase
    {
        public OptionSet(string key) : base(key) { }
        public bool AllowAllUp { get; set; } = true;
    }

    public class OptionSetsCollection : KeyedSubObjectsCollectionBase<OptionSet>
    {
        public OptionSet Add(OptionSet optionSet) { List.Add(optionSet); return optionSet; }
        public OptionSet Add(string key) => Add(new OptionSet(key));
    }

    public class ToolsCollectionBase : IEnumerable<ToolBase>, IEnumerable
    {
        internal readonly List<ToolBase> List = new List<ToolBase>();

        public int Count => List.Count;
        public ToolBase this[int index] => List[index];

        public ToolBase this[string key]
        {
            get
            {
                int i = IndexOf(key);
                if (i < 0) throw new ArgumentException("Key not found: '" + key + "'", nameof(key));
                return List[i];
            }
        }

        public int IndexOf(string key)
        {
            for (int i = 0; i < List.Count; i++)
                if (string.Equals(List[i].Key, key, StringComparison.OrdinalIgnoreCase)) return i;
            return -1;
        }

        public int IndexOf(ToolBase tool) => List.IndexOf(tool);
        public bool Exists(string key) => IndexOf(key) >= 0;
        public bool Contains(ToolBase tool) => List.Contains(tool);

        public IEnumerator<ToolBase> GetEnumerator() => List.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => List.GetEnumerator();
    }

    // The tools of a toolbar or popup menu: instances of the manager's root tools.
    public class ToolsCollection : ToolsCollectionBase
    {
        internal readonly object Owner;   // UltraToolbar or PopupToolBase; null for a detached list

        internal ToolsCollection(object owner) { Owner = owner; }

        internal void AddDetached(ToolBase tool) => List.Add(tool);

        private UltraToolbarsManager Manager => Owner is UltraToolbar tb ? tb.Manager : (Owner as ToolBase)?.Manager;

        private ToolBase Adopt(ToolBase tool)
        {
            if (Owner == null) return tool;
            ToolBase instance = tool.OwnerObject != null ? tool.CreateInstance() : tool;
            instance.OwnerObject = Owner;
            instance.OwnerCollection = this;
            return instance;
        }

        public ToolBase Add(ToolBase tool) => Insert(List.Count, tool);

        public ToolBase Insert(int index, ToolBase tool)
        {
            ToolBase instance = Adopt(tool);
            List.Insert(Math.Max(0, Math.Min(index, List.Count)), instance);
            Manager?.OnToolsChanged(this);
            return instance;
        }

        public void AddRange(ToolBase[] tools)
        {
            foreach (ToolBase t in tools) List.Add(Adopt(t));
            Manager?.OnToolsChanged(this);
        }

        // Adds an instance of the manager's root tool with the key.
        public ToolBase AddTool(string key)
        {
            UltraToolbarsManager m = Manager;
            if (m == null) throw new InvalidOperationException("The collection belongs to no toolbars manager.");
            return Add(m.Tools[key]);
        }

        public void Remove(ToolBase tool)
        {
            if (List.Remove(tool)) { tool.OwnerObject = null; tool.OwnerCollection = null; Manager?.OnToolsChanged(this); }
        }

        public void RemoveAt(int index) => Remove(List[index]);

        public void Clear()
        {
            foreach (ToolBase t in List) { t.OwnerObject = null; t.OwnerCollection = null; }
            List.Clear();
            Manager?.OnToolsChanged(this);
        }
    }

    // The manager's tool definitions.
    public class RootToolsCollection : ToolsCollectionBase
    {
        private readonly UltraToolbarsManager manager;

        private Dictionary<string, ToolBase> index;

        internal RootToolsCollection(UltraToolbarsManager manager) { this.manager = manager; }

        // The root tool of a key, through an index rebuilt when the list or a key has changed.
        internal ToolBase Find(string key)
        {
            if (key == null) return null;
            if (index == null || index.Count != List.Count)
            {
                index = new Dictionary<string, ToolBase>(StringComparer.OrdinalIgnoreCase);
                foreach (ToolBase t in List) if (!index.ContainsKey(t.Key)) index.Add(t.Key, t);
            }
            if (index.TryGetValue(key, out ToolBase hit) && string.Equals(hit.Key, key, StringComparison.OrdinalIgnoreCase)) return hit;
            int i = IndexOf(key);
            if (i >= 0) { index = null; return List[i]; }
            return null;
        }

        private ToolBase Adopt(ToolBase tool)
        {
            ToolBase root = tool.OwnerObject != null ? tool.CreateInstance() : tool;
            root.OwnerObject = manager;
            root.OwnerCollection = this;
            return root;
        }

        public ToolBase Add(ToolBase tool)
        {
            if (Exists(tool.Key)) throw new ArgumentException("A tool with the key '" + tool.Key + "' already exists.");
            ToolBase root = Adopt(tool);
            List.Add(root);
            index = null;
            manager.OnRootToolsChanged();
            return root;
        }

        public void AddRange(ToolBase[] tools)
        {
            foreach (ToolBase t in tools)
                if (!Exists(t.Key)) List.Add(Adopt(t));
            index = null;
            manager.OnRootToolsChanged();
        }

        public void Remove(ToolBase tool)
        {
            if (!List.Remove(tool)) return;
            index = null;
            tool.OwnerObject = null;
            tool.OwnerCollection = null;
            manager.OnRootToolsChanged();
        }

        public void RemoveAt(int index) => Remove(List[index]);
    }

    /// <summary>
    /// Only FillEntireRow and ToolDisplayStyle are read by this stub; the other settings (hiding,
    /// floating, docking, customizing, caption placement, spacing) are stored and have no effect,
    /// while the library applies them to its toolbars.
    /// </summary>
    public class ToolbarSettings
    {
        public bool ForceSerialization { get; set; }
        public DefaultableBoolean AllowCustomize { get; set; }
        public DefaultableBoolean AllowHiding { get; set; }
        public DefaultableBoolean AllowFloating { get; set; }
        public DefaultableBoolean AllowDockLeft { get; set; }
        public DefaultableBoolean FillEntireRow { get; set; }
        public TextPlacement CaptionPlacement { get; set; }
        public ToolDisplayStyle ToolDisplayStyle { get; set; }
        public int ToolSpacing { get; set; }
    }

    public class MenuSettings
    {
        public bool ForceSerialization { get; set; }
    }

    public class MiniToolbar
    {
        public int ToolRowCount { get; set; }
    }

    public class UltraToolbar : KeyedSubObjectBase, IDisposable
    {
        private readonly ToolsCollection tools;
        private bool visible = true, isMainMenuBar;
        private int dockedColumn, dockedRow;
        private DockedPosition dockedPosition = DockedPosition.Top;
        private string text;

        public UltraToolbar(string key) : base(key)
        {
            tools = new ToolsCollection(this);
            Settings = new ToolbarSettings();
        }

        internal UltraToolbarsManager Manager { get; set; }
        internal ToolStrip Strip { get; set; }

        public ToolsCollection Tools => tools;
        public ToolsCollection NonInheritedTools => tools;
        public ToolbarSettings Settings { get; }

        public string Text { get => text; set { text = value; if (Strip != null) Strip.Text = value; } }
        public bool Visible { get => visible; set { if (visible == value) return; visible = value; Manager?.OnToolbarLayoutChanged(); } }
        public int DockedColumn { get => dockedColumn; set { dockedColumn = value; Manager?.OnToolbarLayoutChanged(); } }
        public int DockedRow { get => dockedRow; set { dockedRow = value; Manager?.OnToolbarLayoutChanged(); } }
        public DockedPosition DockedPosition { get => dockedPosition; set { dockedPosition = value; Manager?.OnToolbarLayoutChanged(); } }
        public bool IsMainMenuBar { get => isMainMenuBar; set { isMainMenuBar = value; Manager?.OnToolsChanged(tools); } }
        public Size FloatingSize { get; set; }
        public Point FloatingLocation { get; set; }

        public void Dispose()
        {
            Manager?.Toolbars.Remove(this);
            Strip?.Dispose();
            Strip = null;
        }
    }

    public class ToolbarsCollection : KeyedSubObjectsCollectionBase<UltraToolbar>
    {
        private readonly UltraToolbarsManager manager;

        internal ToolbarsCollection(UltraToolbarsManager manager) { this.manager = manager; }

        public UltraToolbar Add(UltraToolbar toolbar)
        {
            if (List.Contains(toolbar)) return toolbar;
            toolbar.Manager = manager;
            List.Add(toolbar);
            manager.OnToolsChanged(toolbar.Tools);
            return toolbar;
        }

        public UltraToolbar Add(string key) => Add(new UltraToolbar(key));

        public void AddRange(UltraToolbar[] toolbars)
        {
            foreach (UltraToolbar t in toolbars)
                if (!List.Contains(t)) { t.Manager = manager; List.Add(t); }
            manager.OnToolsChanged(null);
        }

        public void Remove(UltraToolbar toolbar)
        {
            if (!List.Remove(toolbar)) return;
            toolbar.Strip?.Dispose();
            toolbar.Strip = null;
            toolbar.Manager = null;
            manager.OnToolbarLayoutChanged();
        }
    }

    // An edge of the container where docked toolbars are laid out, row by row.
    public class UltraToolbarsDockArea : Control
    {
        private DockedPosition dockedPosition;
        private UltraToolbarsManager manager;

        public UltraToolbarsDockArea()
        {
            Dock = DockStyle.Top;
        }

        public DockedPosition DockedPosition
        {
            get => dockedPosition;
            set
            {
                dockedPosition = value;
                switch (value)
                {
                    case DockedPosition.Bottom: Dock = DockStyle.Bottom; break;
                    case DockedPosition.Left: Dock = DockStyle.Left; break;
                    case DockedPosition.Right: Dock = DockStyle.Right; break;
                    default: Dock = DockStyle.Top; break;
                }
            }
        }

        public UltraToolbarsManager ToolbarsManager
        {
            get => manager;
            set
            {
                manager?.UnregisterDockArea(this);
                manager = value;
                manager?.RegisterDockArea(this);
            }
        }

        internal bool Horizontal => dockedPosition == DockedPosition.Top || dockedPosition == DockedPosition.Bottom || dockedPosition == DockedPosition.Floating;

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            ArrangeToolbars();
        }

        // The strip's size from its shown items (measured here: the framework's own preferred size of a menu strip
        // is not reliable on every platform).
        private static Size StripSize(ToolStrip s, bool horizontal)
        {
            int along = 0, across = 0;
            foreach (ToolStripItem i in s.Items)
            {
                if (!i.Available) continue;
                Size p = i.GetPreferredSize(Size.Empty);
                if (i is ToolStripSeparator) p = horizontal ? new Size(6, p.Height) : new Size(p.Width, 6);
                if (horizontal) { along += p.Width + i.Margin.Horizontal; across = Math.Max(across, p.Height + i.Margin.Vertical); }
                else { along += p.Height + i.Margin.Vertical; across = Math.Max(across, p.Width + i.Margin.Horizontal); }
            }
            across = Math.Max(across, s.Font.Height + 8);
            return horizontal
                ? new Size(along + s.Padding.Horizontal + 4, across + s.Padding.Vertical)
                : new Size(across + s.Padding.Horizontal, along + s.Padding.Vertical + 4);
        }

        // Rows by DockedRow, and within a row by DockedColumn; the area takes the height (or width) of its rows.
        internal void ArrangeToolbars()
        {
            var strips = new List<ToolStrip>();
            foreach (Control c in Controls)
                if (c is ToolStrip s && s.Tag is UltraToolbar tb)
                {
                    bool show = tb.Visible && manager != null && manager.Visible;
                    if (s.Visible != show) s.Visible = show;
                    if (show) strips.Add(s);
                }
            int extent = 0;
            foreach (var row in strips.GroupBy(s => ((UltraToolbar)s.Tag).DockedRow).OrderBy(g => g.Key))
            {
                int offset = 0, thickness = 0;
                var ordered = row.OrderBy(s => ((UltraToolbar)s.Tag).DockedColumn).ToList();
                for (int i = 0; i < ordered.Count; i++)
                {
                    ToolStrip s = ordered[i];
                    var tb = (UltraToolbar)s.Tag;
                    Size pref = StripSize(s, Horizontal);
                    bool fill = tb.IsMainMenuBar || tb.Settings.FillEntireRow == DefaultableBoolean.True;
                    if (Horizontal)
                    {
                        int w = fill || i == ordered.Count - 1 && ordered.Count == 1 && tb.IsMainMenuBar ? Math.Max(pref.Width, Width - offset) : pref.Width;
                        s.Bounds = new Rectangle(offset, extent, w, pref.Height);
                        offset += w;
                        thickness = Math.Max(thickness, pref.Height);
                    }
                    else
                    {
                        s.Bounds = new Rectangle(extent, offset, pref.Width, fill ? Math.Max(pref.Height, Height - offset) : pref.Height);
                        offset += s.Height;
                        thickness = Math.Max(thickness, pref.Width);
                    }
                }
                extent += thickness;
            }
            if (Horizontal) { if (Height != extent) Height = extent; }
            else if (Width != extent) Width = extent;
        }
    }

    public class UltraToolbarsManager : Component, ISupportInitialize, IMessageFilter
    {
        private static readonly List<UltraToolbarsManager> Live = new List<UltraToolbarsManager>();
        private readonly List<UltraToolbarsDockArea> dockAreas = new List<UltraToolbarsDockArea>();
        private Control container;
        private int initCount;
        private bool built, visible = true, filterAdded, showToolTips = true;

        public UltraToolbarsManager()
        {
            Tools = new RootToolsCollection(this);
            Toolbars = new ToolbarsCollection(this);
            ToolbarSettings = new ToolbarSettings();
            MenuSettings = new MenuSettings();
            MiniToolbar = new MiniToolbar();
            OptionSets = new OptionSetsCollection();
            Appearance = new Appearance();
        }

        public UltraToolbarsManager(IContainer container) : this() { container?.Add(this); }

        public RootToolsCollection Tools { get; }
        public ToolbarsCollection Toolbars { get; }
        public ToolbarSettings ToolbarSettings { get; }
        public MenuSettings MenuSettings { get; }
        public MiniToolbar MiniToolbar { get; }
        public OptionSetsCollection OptionSets { get; }
        public Appearance Appearance { get; set; }

        public int DesignerFlags { get; set; }
        public Type DockWithinContainerBaseType { get; set; }
        public int ShowFullMenusDelay { get; set; }
        /// <summary>
        /// Style is only stored: the strips keep the default look of the framework's ToolStrip and
        /// MenuStrip, while the library paints toolbars and menus in the look of the chosen style.
        /// </summary>
        public ToolbarStyle Style { get; set; }
        public DefaultableBoolean AlwaysShowMenusExpanded { get; set; }
        /// <summary>
        /// Only stored here: no strip gets a quick customize button, while the library shows one at
        /// the end of a toolbar when this is true.
        /// </summary>
        public bool ShowQuickCustomizeButton { get; set; }
        /// <summary>
        /// Only stored here: tool images are drawn as the image list gives them, while the library
        /// treats this color as transparent in tool images.
        /// </summary>
        public Color ImageTransparentColor { get; set; }
        public RuntimeCustomizationOptions RuntimeCustomizationOptions { get; set; }
        public ImageList ImageListSmall { get; set; }
        public ImageList ImageListLarge { get; set; }
        public bool UseLargeImagesOnToolbar { get; set; }

        public bool ShowToolTips
        {
            get => showToolTips;
            set { showToolTips = value; foreach (UltraToolbar tb in Toolbars) if (tb.Strip != null) tb.Strip.ShowItemToolTips = value; }
        }

        public bool Visible
        {
            get => visible;
            set { if (visible == value) return; visible = value; UpdateAllItems(); OnToolbarLayoutChanged(); }
        }

        public Control DockWithinContainer
        {
            get => container;
            set
            {
                if (container is Form old) old.KeyDown -= ContainerKeyDown;
                container = value;
                if (container != null && !filterAdded)
                {
                    Application.AddMessageFilter(this);
                    filterAdded = true;
                    lock (Live) Live.Add(this);
                }
                // Where a key reaches the form (its KeyPreview is on) without passing the message filter.
                if (container is Form form) form.KeyDown += ContainerKeyDown;
                Rebuild();
            }
        }

        public event ToolClickEventHandler ToolClick;
        /// <summary>
        /// This stub has no customize dialog, so this event is never raised, while the library
        /// raises it before it shows that dialog.
        /// </summary>
        public event BeforeDisplayCustomizeDialogEventHandler BeforeDisplayCustomizeDialog;

        protected virtual void OnToolClick(ToolClickEventArgs e) => ToolClick?.Invoke(this, e);

        internal void RaiseToolClick(ToolBase tool)
        {
            if (Initializing) return;
            OnToolClick(new ToolClickEventArgs(tool));
        }

        public void BeginInit() { initCount++; }

        public void EndInit()
        {
            if (initCount > 0) initCount--;
            if (initCount == 0) Rebuild();
        }

        private bool Initializing => initCount > 0;

        internal void RegisterDockArea(UltraToolbarsDockArea area)
        {
            if (!dockAreas.Contains(area)) dockAreas.Add(area);
            if (built) Rebuild();
        }

        internal void UnregisterDockArea(UltraToolbarsDockArea area) => dockAreas.Remove(area);

        // Every tool instance on the toolbars and in the popup menus.
        internal IEnumerable<ToolBase> AllInstances()
        {
            var seen = new HashSet<ToolsCollection>();
            var queue = new Queue<ToolsCollection>();
            foreach (UltraToolbar tb in Toolbars) queue.Enqueue(tb.Tools);
            foreach (ToolBase t in Tools) if (t is PopupToolBase p) queue.Enqueue(p.Tools);
            while (queue.Count > 0)
            {
                ToolsCollection c = queue.Dequeue();
                if (!seen.Add(c)) continue;
                foreach (ToolBase t in c.List.ToArray())
                {
                    yield return t;
                    if (t is PopupToolBase p) queue.Enqueue(p.Tools);
                }
            }
        }

        internal Image ImageFor(ToolBase tool, bool inMenu)
        {
            SharedProps sp = tool.SharedProps;
            ImageList list = ImageListSmall;
            Image img = null;
            if (!inMenu && UseLargeImagesOnToolbar) img = sp.LargeIfAny?.AppearanceIfAny?.GetImage(ImageListLarge ?? list);
            if (img == null && !inMenu) img = sp.SmallIfAny?.OnToolbarIfAny?.GetImage(list);
            if (img == null) img = tool.InstanceProps.SmallIfAny?.AppearanceIfAny?.GetImage(list);
            if (img == null) img = sp.SmallIfAny?.AppearanceIfAny?.GetImage(list);
            if (img == null) img = sp.LargeIfAny?.AppearanceIfAny?.GetImage(ImageListLarge ?? list);
            return img;
        }

        // ---- building the strips ----

        private void Rebuild()
        {
            if (Initializing || container == null || container.IsDisposed) return;
            built = true;
            foreach (UltraToolbar tb in Toolbars) BuildToolbar(tb);
            OnToolbarLayoutChanged();
        }

        private UltraToolbarsDockArea AreaFor(DockedPosition position)
        {
            // A floating toolbar is docked in the top area in this stub, and FloatingSize and
            // FloatingLocation are not used; the library shows a floating toolbar in a window of
            // its own.
            if (position == DockedPosition.Floating) position = DockedPosition.Top;
            foreach (UltraToolbarsDockArea a in dockAreas)
                if (a.DockedPosition == position && !a.IsDisposed) return a;
            var area = new UltraToolbarsDockArea { DockedPosition = position, Name = "_Toolbars_Dock_Area_" + position };
            area.ToolbarsManager = this;
            container.Controls.Add(area);
            area.SendToBack();
            return area;
        }

        private void BuildToolbar(UltraToolbar tb)
        {
            ToolStrip strip = tb.Strip;
            bool wantMenu = tb.IsMainMenuBar;
            if (strip != null && (strip is MenuStrip) != wantMenu) { strip.Dispose(); strip = null; }
            if (strip == null)
            {
                strip = wantMenu ? new MenuStrip() : new ToolStrip();
                strip.Tag = tb;
                strip.Dock = DockStyle.None;
                strip.AutoSize = false;
                strip.GripStyle = ToolStripGripStyle.Hidden;
                strip.CanOverflow = true;
                tb.Strip = strip;
            }
            strip.Text = tb.Text;
            strip.ShowItemToolTips = showToolTips;
            bool vertical = tb.DockedPosition == DockedPosition.Left || tb.DockedPosition == DockedPosition.Right;
            strip.LayoutStyle = vertical ? ToolStripLayoutStyle.VerticalStackWithOverflow : ToolStripLayoutStyle.HorizontalStackWithOverflow;
            strip.SuspendLayout();
            FillItems(strip.Items, tb.Tools, wantMenu, 0);
            strip.ResumeLayout();
            UltraToolbarsDockArea area = AreaFor(tb.DockedPosition);
            if (strip.Parent != area) area.Controls.Add(strip);
        }

        private void FillItems(ToolStripItemCollection items, ToolsCollection tools, bool inMenu, int depth)
        {
            var old = items.Cast<ToolStripItem>().ToArray();
            items.Clear();
            foreach (ToolStripItem i in old)
                if (!(i is ToolStripControlHost)) i.Dispose();
            if (depth > 16) return;
            foreach (ToolBase tool in tools.List.ToArray())
            {
                if (tool.InstanceProps.IsFirstInGroup && items.Count > 0)
                    items.Add(new ToolStripSeparator { Tag = new SeparatorTag(tool) });
                ToolStripItem item = tool.CreateItem(inMenu, this);
                item.Tag = tool;
                if (item is ToolStripMenuItem || item is ToolStripButton)
                {
                    ToolBase t = tool;
                    item.Click += (s, e) => { if (!(t is PopupToolBase)) t.PerformClick(this); };
                }
                if (tool is PopupToolBase popup && item is ToolStripDropDownItem dd)
                {
                    FillPopup(dd, popup, depth + 1);
                    dd.DropDownOpening += (s, e) => FillPopup(dd, popup, depth + 1);
                }
                tool.UpdateItem(item, inMenu, this);
                items.Add(item);
            }
            UpdateSeparators(items);
        }

        // The drop-down of a popup tool's item holds the items of the popup's tools (those of its root tool).
        private void FillPopup(ToolStripDropDownItem dd, PopupToolBase popup, int depth)
        {
            ToolsCollection tools = popup.Tools;
            FillItems(dd.DropDownItems, tools, true, depth);
            dd.DropDown.Tag = tools;
        }

        private sealed class SeparatorTag
        {
            public readonly ToolBase Tool;
            public SeparatorTag(ToolBase tool) { Tool = tool; }
        }

        // A group separator shows when its tool shows and a shown item stands before it.
        private void UpdateSeparators(ToolStripItemCollection items)
        {
            bool anyBefore = false;
            foreach (ToolStripItem i in items)
            {
                if (i is ToolStripSeparator sep && sep.Tag is SeparatorTag st)
                    sep.Available = anyBefore && st.Tool.SharedProps.Visible;
                else if (i.Available) anyBefore = true;
            }
        }

        private IEnumerable<ToolStripItem> AllItems()
        {
            var result = new List<ToolStripItem>();
            foreach (UltraToolbar tb in Toolbars)
                if (tb.Strip != null) Collect(tb.Strip.Items, result, 0);
            return result;
        }

        private static void Collect(ToolStripItemCollection items, List<ToolStripItem> result, int depth)
        {
            foreach (ToolStripItem i in items)
            {
                result.Add(i);
                if (depth < 16 && i is ToolStripDropDownItem dd && dd.HasDropDownItems) Collect(dd.DropDownItems, result, depth + 1);
            }
        }

        private static bool InMenu(ToolStripItem item) => item.Owner is ToolStripDropDown || item.Owner is MenuStrip;

        private void UpdateItems(Func<ToolBase, bool> which)
        {
            if (!built) return;
            var owners = new HashSet<ToolStrip>();
            foreach (ToolStripItem i in AllItems())
            {
                if (i.Tag is ToolBase t && which(t))
                {
                    t.UpdateItem(i, InMenu(i), this);
                    if (i.Owner != null) owners.Add(i.Owner);
                }
            }
            foreach (ToolStrip s in owners) UpdateSeparators(s.Items);
            if (owners.Any(o => o.Tag is UltraToolbar)) ArrangeAreas();
        }

        private void UpdateAllItems() => UpdateItems(t => true);

        internal void OnSharedPropsChanged(SharedProps props) => UpdateItems(t => t.SharedProps == props);

        internal void OnInstancePropsChanged(ToolBase tool) => UpdateItems(t => t == tool);

        // A root tool added or removed: instances of its key now share its properties (and a popup its tools).
        internal void OnRootToolsChanged()
        {
            if (!built || Initializing) return;
            foreach (ToolStripItem i in AllItems())
                if (i is ToolStripDropDownItem dd && i.Tag is PopupToolBase p && !dd.IsDisposed && dd.DropDown.Tag != p.Tools)
                    FillPopup(dd, p, 1);
            UpdateAllItems();
        }

        // A change of the tools of a toolbar, of a popup menu (rebuilt where it shows) or of the root tools.
        internal void OnToolsChanged(ToolsCollection changed)
        {
            if (!built || Initializing) return;
            if (changed?.Owner is UltraToolbar tb && Toolbars.Contains(tb)) { BuildToolbar(tb); ArrangeAreas(); return; }
            if (changed?.Owner is PopupToolBase)
            {
                foreach (ToolStripItem i in AllItems())
                    if (i is ToolStripDropDownItem dd && i.Tag is PopupToolBase p && p.Tools == changed && !dd.IsDisposed)
                        FillPopup(dd, p, 1);
                ArrangeAreas();
                return;
            }
            Rebuild();
        }

        internal void OnToolbarLayoutChanged()
        {
            if (!built || Initializing || container == null) return;
            foreach (UltraToolbar tb in Toolbars)
            {
                if (tb.Strip == null) { BuildToolbar(tb); continue; }
                UltraToolbarsDockArea area = AreaFor(tb.DockedPosition);
                if (tb.Strip.Parent != area)
                {
                    bool vertical = tb.DockedPosition == DockedPosition.Left || tb.DockedPosition == DockedPosition.Right;
                    tb.Strip.LayoutStyle = vertical ? ToolStripLayoutStyle.VerticalStackWithOverflow : ToolStripLayoutStyle.HorizontalStackWithOverflow;
                    area.Controls.Add(tb.Strip);
                }
            }
            ArrangeAreas();
        }

        private void ArrangeAreas()
        {
            foreach (UltraToolbarsDockArea a in dockAreas.ToArray())
                if (!a.IsDisposed) a.ArrangeToolbars();
        }

        // ---- shortcuts ----

        private const int WM_KEYDOWN = 0x100, WM_SYSKEYDOWN = 0x104;

        bool IMessageFilter.PreFilterMessage(ref Message m)
        {
            if (m.Msg != WM_KEYDOWN && m.Msg != WM_SYSKEYDOWN) return false;
            if (container == null || container.IsDisposed || !built || !visible) return false;
            Keys keys = ((Keys)(int)(long)m.WParam & Keys.KeyCode) | Control.ModifierKeys;
            if ((keys & (Keys.Control | Keys.Alt)) == 0 && !((keys & Keys.KeyCode) >= Keys.F1 && (keys & Keys.KeyCode) <= Keys.F24)
                && (keys & Keys.KeyCode) != Keys.Delete && (keys & Keys.KeyCode) != Keys.Insert)
                return false;
            Control focused = Control.FromChildHandle(m.HWnd);
            Form form = focused?.FindForm();
            if (form == null || !OwnsForm(form) || !form.Enabled) return false;
            return ProcessShortcut(keys);
        }

        private bool OwnsForm(Form form)
        {
            Control top = container is Form ? container : container.FindForm();
            if (form == top) return true;
            if (top is Form f && f.IsMdiContainer && form.MdiParent == f)
                lock (Live) return !Live.Any(m => m != this && m.container != null && (m.container == form || m.container.FindForm() == form));
            return false;
        }

        private void ContainerKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Handled || !built || !visible) return;
            if (ProcessShortcut(e.KeyData)) { e.Handled = true; e.SuppressKeyPress = true; }
        }

        // Clicks the tool whose shortcut the keys are, if it is visible and enabled.
        public bool ProcessShortcut(Keys keys)
        {
            if (keys == Keys.None) return false;
            ToolBase hit = Tools.FirstOrDefault(t => (Keys)t.SharedProps.Shortcut == keys)
                ?? AllInstances().FirstOrDefault(t => t.RootTool == null && (Keys)t.SharedProps.Shortcut == keys);
            if (hit == null || !hit.SharedProps.Visible || !hit.SharedProps.Enabled) return false;
            hit.PerformClick(this);
            return true;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (filterAdded) { Application.RemoveMessageFilter(this); filterAdded = false; }
                if (container is Form form) form.KeyDown -= ContainerKeyDown;
                lock (Live) Live.Remove(this);
                foreach (UltraToolbar tb in Toolbars) { tb.Strip?.Dispose(); tb.Strip = null; }
            }
            base.Dispose(disposing);
        }
    }
}
