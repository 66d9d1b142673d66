// Stand-in for the Infragistics Windows Forms control library (base control, UI elements, value lists and
// editors of Infragistics.Win), written for this project. Built on System.Windows.Forms.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    // The base of the stand-in's controls: a framework Control with the designer's BeginInit/EndInit and update batching.
    public class UltraControlBase : Control, ISupportInitialize
    {
        private int initCount, updateCount;

        public UltraControlBase()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
        }

        protected bool Initializing => initCount > 0;
        public bool IsUpdating => updateCount > 0;

        public virtual void BeginInit() { initCount++; }

        public virtual void EndInit()
        {
            if (initCount > 0) initCount--;
            if (initCount == 0) OnEndInit();
        }

        protected virtual void OnEndInit() { PerformLayout(); Invalidate(); }

        public virtual void BeginUpdate() { updateCount++; }

        public virtual void EndUpdate()
        {
            if (updateCount > 0) updateCount--;
            if (updateCount == 0) { PerformLayout(); Invalidate(true); }
        }

        public virtual IUIElementCreationFilter CreationFilter { get; set; }
        public virtual IUIElementDrawFilter DrawFilter { get; set; }

        // Raised as the mouse moves onto and off the elements of the control's drawing.
        public event UIElementEventHandler MouseEnterElement;
        public event UIElementEventHandler MouseLeaveElement;

        /// <summary>
        /// Nothing in UltraControlBase tracks the mouse over elements, so MouseEnterElement and
        /// MouseLeaveElement fire in this stub only when a derived control calls these methods,
        /// unlike Infragistics controls, which raise them from their own element hit-testing.
        /// </summary>
        protected virtual void OnMouseEnterElement(UIElementEventArgs e) => MouseEnterElement?.Invoke(this, e);
        protected virtual void OnMouseLeaveElement(UIElementEventArgs e) => MouseLeaveElement?.Invoke(this, e);
    }

    public interface IUIElementCreationFilter
    {
        void AfterCreateChildElements(UIElement parent);
        bool BeforeCreateChildElements(UIElement parent);
    }

    public interface IUIElementDrawFilter
    {
        bool DrawElement(DrawPhase drawPhase, ref UIElementDrawParams drawParams);
        DrawPhase GetPhasesToFilter(ref UIElementDrawParams drawParams);
    }

    // Marks the framework control (a text box) that an editor shows while it is in edit mode.
    public interface IEmbeddedControl { }

    public class EmbeddedTextBox : TextBox, IEmbeddedControl { }

    public delegate void UIElementEventHandler(object sender, UIElementEventArgs e);

    public class UIElementEventArgs : EventArgs
    {
        public UIElementEventArgs(UIElement element) { Element = element; }
        public UIElement Element { get; }
    }

    public struct UIElementDrawParams
    {
        public UIElementDrawParams(UIElement element, Graphics graphics)
        {
            Element = element;
            Graphics = graphics;
        }

        public UIElement Element { get; }
        public Graphics Graphics { get; }

        public void DrawBorders(UIElementBorderStyle borderStyle, Border3DSide sides, Rectangle rect)
        {
            if (Graphics == null) return;
            UIElement.PaintBorder(Graphics, borderStyle, sides, rect, Color.Empty);
        }
    }

    // A rectangle of a control's drawing, with child elements. Elements draw themselves, find the element
    // under a point, and take creation and draw filters as the controls of the stand-in lay them out.
    public class UIElement
    {
        private readonly Control control;
        private object selectableItem;
        private UIElementsCollection children;

        public UIElement(UIElement parent) : this(parent, null) { }

        public UIElement(UIElement parent, object context)
        {
            Parent = parent;
            PrimaryContext = context;
        }

        public UIElement(Control control, object context)
        {
            this.control = control;
            PrimaryContext = context;
        }

        public UIElement Parent { get; set; }
        public object PrimaryContext { get; set; }
        public virtual Rectangle Rect { get; set; }
        public virtual UIElementBorderStyle BorderStyle { get; set; }
        public virtual Rectangle RectInsideBorders
        {
            get
            {
                Rectangle r = Rect;
                if (BorderStyle == UIElementBorderStyle.None || BorderStyle == UIElementBorderStyle.Default) return r;
                r.Inflate(-1, -1);
                return r;
            }
        }

        public virtual Control Control => control ?? Parent?.Control;

        public virtual object SelectableItem
        {
            get => selectableItem ?? Parent?.SelectableItem;
            set => selectableItem = value;
        }

        public UIElementsCollection ChildElements => children ?? (children = new UIElementsCollection(this));

        public event UIElementEventHandler ElementClick;

        public virtual object GetContext(Type type)
        {
            for (UIElement e = this; e != null; e = e.Parent)
                if (e.PrimaryContext != null && (type == null || type.IsInstanceOfType(e.PrimaryContext))) return e.PrimaryContext;
            return null;
        }

        public UIElement GetAncestor(Type type)
        {
            for (UIElement e = Parent; e != null; e = e.Parent)
                if (type.IsInstanceOfType(e)) return e;
            return null;
        }

        public UIElement GetDescendant(Type type)
        {
            if (children == null) return null;
            foreach (UIElement c in children)
            {
                if (type.IsInstanceOfType(c)) return c;
                UIElement d = c.GetDescendant(type);
                if (d != null) return d;
            }
            return null;
        }

        // The deepest element whose rectangle holds the point.
        public UIElement ElementFromPoint(Point point)
        {
            if (!Rect.Contains(point)) return null;
            if (children != null)
                for (int i = children.Count - 1; i >= 0; i--)
                {
                    UIElement hit = children[i].ElementFromPoint(point);
                    if (hit != null) return hit;
                }
            return this;
        }

        // Rebuilds the children: the creation filter may replace the element's own layout and add elements after it.
        public void VerifyChildElements(IUIElementCreationFilter filter)
        {
            bool handled = filter != null && filter.BeforeCreateChildElements(this);
            if (!handled) PositionChildElements();
            filter?.AfterCreateChildElements(this);
            if (children != null)
                foreach (UIElement c in children.ToArray()) c.VerifyChildElements(filter);
        }

        protected virtual void PositionChildElements() { }

        public virtual void OnClick()
        {
            ElementClick?.Invoke(this, new UIElementEventArgs(this));
        }

        public void Draw(Graphics g, IUIElementDrawFilter filter)
        {
            var p = new UIElementDrawParams(this, g);
            DrawPhase phases = filter != null ? filter.GetPhasesToFilter(ref p) : DrawPhase.None;
            bool Skip(DrawPhase phase) => (phases & phase) != 0 && filter.DrawElement(phase, ref p);
            if (Skip(DrawPhase.BeforeDrawElement)) return;
            if (!Skip(DrawPhase.BeforeDrawBackColor)) DrawBackColor(g);
            if (!Skip(DrawPhase.BeforeDrawBorders)) DrawBorders(g);
            if (!Skip(DrawPhase.BeforeDrawImage)) DrawImage(g);
            if (!Skip(DrawPhase.BeforeDrawForeground)) DrawForeground(g);
            if (children != null)
                foreach (UIElement c in children) c.Draw(g, filter);
            if ((phases & DrawPhase.AfterDrawElement) != 0) filter.DrawElement(DrawPhase.AfterDrawElement, ref p);
        }

        protected virtual void DrawBackColor(Graphics g) { }
        protected virtual void DrawBorders(Graphics g) { PaintBorder(g, BorderStyle, Border3DSide.All, Rect, Color.Empty); }
        protected virtual void DrawImage(Graphics g) { }
        protected virtual void DrawForeground(Graphics g) { }

        public static void PaintBorder(Graphics g, UIElementBorderStyle style, Border3DSide sides, Rectangle rect, Color color)
        {
            if (rect.Width <= 0 || rect.Height <= 0) return;
            if (color.IsEmpty) color = SystemColors.ControlDark;
            switch (style)
            {
                case UIElementBorderStyle.Solid:
                    ControlPaint.DrawBorder(g, rect, color, ButtonBorderStyle.Solid); break;
                case UIElementBorderStyle.Dotted:
                    ControlPaint.DrawBorder(g, rect, color, ButtonBorderStyle.Dotted); break;
                case UIElementBorderStyle.Dashed:
                    ControlPaint.DrawBorder(g, rect, color, ButtonBorderStyle.Dashed); break;
                case UIElementBorderStyle.Inset:
                    ControlPaint.DrawBorder3D(g, rect, Border3DStyle.Sunken, sides); break;
                case UIElementBorderStyle.InsetSoft:
                    ControlPaint.DrawBorder3D(g, rect, Border3DStyle.SunkenOuter, sides); break;
                case UIElementBorderStyle.Raised:
                    ControlPaint.DrawBorder3D(g, rect, Border3DStyle.Raised, sides); break;
                case UIElementBorderStyle.RaisedSoft:
                    ControlPaint.DrawBorder3D(g, rect, Border3DStyle.RaisedInner, sides); break;
            }
        }
    }

    public class UIElementsCollection : IEnumerable<UIElement>, IEnumerable
    {
        private readonly UIElement owner;
        private readonly List<UIElement> list = new List<UIElement>();

        public UIElementsCollection(UIElement owner) { this.owner = owner; }

        public int Count => list.Count;
        public UIElement this[int index] => list[index];

        public void Add(UIElement element)
        {
            if (element.Parent == null) element.Parent = owner;
            list.Add(element);
        }

        public void Remove(UIElement element) => list.Remove(element);
        public void Clear() => list.Clear();
        public UIElement[] ToArray() => list.ToArray();

        public IEnumerator<UIElement> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    public class TextUIElement : UIElement
    {
        public TextUIElement(UIElement parent, string text) : base(parent) { Text = text; }

        public virtual string Text { get; set; }
        public Font Font { get; set; }
        public Color ForeColor { get; set; } = Color.Empty;
        public ContentAlignment TextAlign { get; set; } = ContentAlignment.MiddleLeft;

        protected override void DrawForeground(Graphics g)
        {
            if (string.IsNullOrEmpty(Text)) return;
            Font font = Font ?? Control?.Font ?? Control.DefaultFont;
            TextRenderer.DrawText(g, Text, font, RectInsideBorders, ForeColor.IsEmpty ? SystemColors.ControlText : ForeColor,
                ButtonWithTextUIElementBase.ToFlags(TextAlign) | TextFormatFlags.EndEllipsis);
        }
    }

    public abstract class ButtonWithTextUIElementBase : UIElement
    {
        protected ButtonWithTextUIElementBase(UIElement parent) : base(parent) { }

        public virtual string Text { get; set; }

        internal static TextFormatFlags ToFlags(ContentAlignment a)
        {
            TextFormatFlags f = TextFormatFlags.SingleLine;
            if ((a & (ContentAlignment.TopCenter | ContentAlignment.MiddleCenter | ContentAlignment.BottomCenter)) != 0) f |= TextFormatFlags.HorizontalCenter;
            if ((a & (ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight)) != 0) f |= TextFormatFlags.Right;
            if ((a & (ContentAlignment.MiddleLeft | ContentAlignment.MiddleCenter | ContentAlignment.MiddleRight)) != 0) f |= TextFormatFlags.VerticalCenter;
            if ((a & (ContentAlignment.BottomLeft | ContentAlignment.BottomCenter | ContentAlignment.BottomRight)) != 0) f |= TextFormatFlags.Bottom;
            return f;
        }
    }

    public class ButtonUIElement : ButtonWithTextUIElementBase
    {
        public ButtonUIElement(UIElement parent) : base(parent) { }

        protected override void DrawForeground(Graphics g)
        {
            if (Rect.Width <= 0 || Rect.Height <= 0) return;
            ButtonRenderer.DrawButton(g, Rect, Text ?? "", Control?.Font ?? Control.DefaultFont, false,
                System.Windows.Forms.VisualStyles.PushButtonState.Normal);
        }
    }

    // A check box drawn inside another element; a click toggles it and raises ElementClick.
    public class CheckBoxUIElement : ButtonWithTextUIElementBase
    {
        public CheckBoxUIElement(UIElement parent) : base(parent) { }

        public CheckState CheckState { get; set; }
        public bool ThreeState { get; set; }

        public override void OnClick()
        {
            switch (CheckState)
            {
                case CheckState.Unchecked: CheckState = CheckState.Checked; break;
                case CheckState.Checked: CheckState = ThreeState ? CheckState.Indeterminate : CheckState.Unchecked; break;
                default: CheckState = CheckState.Unchecked; break;
            }
            Control?.Invalidate();
            base.OnClick();
        }

        protected override void DrawForeground(Graphics g)
        {
            int size = Math.Min(13, Math.Min(Rect.Width, Rect.Height));
            if (size <= 0) return;
            var box = new Rectangle(Rect.X + (Rect.Width - size) / 2, Rect.Y + (Rect.Height - size) / 2, size, size);
            ButtonState state = CheckState == CheckState.Checked ? ButtonState.Checked
                : CheckState == CheckState.Indeterminate ? ButtonState.Checked | ButtonState.Inactive : ButtonState.Normal;
            ControlPaint.DrawCheckBox(g, box, state | ButtonState.Flat);
        }
    }

    // The editor behind an editor control or a grid cell.
    public class EmbeddableEditorBase
    {
        public virtual bool IsInEditMode { get; protected set; }
        public virtual bool SupportsDropDown => false;
        public virtual bool IsDroppedDown => false;

        public virtual void ExitEditMode(bool forceExit, bool applyChanges)
        {
            ExitingEditMode?.Invoke(this, new ExitEditModeEventArgs(forceExit, applyChanges));
            IsInEditMode = false;
        }

        public virtual void DropDown() { }
        public virtual void CloseUp() { }

        public event EventHandler<ExitEditModeEventArgs> ExitingEditMode;
    }

    public class ExitEditModeEventArgs : EventArgs
    {
        public ExitEditModeEventArgs(bool forceExit, bool applyChanges) { ForceExit = forceExit; ApplyChanges = applyChanges; }
        public bool ForceExit { get; }
        public bool ApplyChanges { get; }
    }

    public class EditorWithText : EmbeddableEditorBase
    {
        public EditorWithText() : this(new EmbeddedTextBox()) { }
        public EditorWithText(Control textBox) { TextBox = textBox; }

        public virtual Control TextBox { get; set; }
    }

    /// <summary>
    /// In this stub the interface declares only GetValue, GetText and IsDroppedDown, while the
    /// Infragistics IValueList has further members, such as ones for dropping the list down and
    /// closing it up.
    /// </summary>
    public interface IValueList
    {
        object GetValue(string text, ref int index);
        string GetText(object dataValue, ref int index);
        bool IsDroppedDown { get; }
    }

    public class ValueListItem
    {
        public ValueListItem() { }
        public ValueListItem(object dataValue) : this(dataValue, dataValue?.ToString()) { }
        public ValueListItem(object dataValue, string displayText) { DataValue = dataValue; DisplayText = displayText; }

        public object DataValue { get; set; }
        public string DisplayText { get; set; }
        public object Tag { get; set; }
        public Appearance Appearance { get; set; }

        public override string ToString() => DisplayText ?? DataValue?.ToString() ?? "";
    }

    public class ValueListItemsCollection : IEnumerable<ValueListItem>, IEnumerable
    {
        private readonly List<ValueListItem> list = new List<ValueListItem>();

        public event EventHandler Changed;
        private void Change() => Changed?.Invoke(this, EventArgs.Empty);

        public int Count => list.Count;
        public ValueListItem this[int index] => list[index];

        public ValueListItem Add(object dataValue) => Add(new ValueListItem(dataValue));
        public ValueListItem Add(object dataValue, string displayText) => Add(new ValueListItem(dataValue, displayText));
        public ValueListItem Add(ValueListItem item) { list.Add(item); Change(); return item; }
        public void Remove(ValueListItem item) { list.Remove(item); Change(); }
        public void Clear() { list.Clear(); Change(); }
        public int IndexOf(ValueListItem item) => list.IndexOf(item);

        public IEnumerator<ValueListItem> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    public class ValueList : Infragistics.Shared.KeyedSubObjectBase, IValueList
    {
        private readonly ValueListItemsCollection items = new ValueListItemsCollection();

        public ValueList() { }
        public ValueList(int contextId) { }
        public ValueList(string key) : base(key) { }

        public ValueListItemsCollection ValueListItems => items;

        public bool IsDroppedDown { get; set; }

        // The data value of the item whose display text matches (case-insensitive); index is -1 when none does.
        public object GetValue(string text, ref int index)
        {
            for (int i = 0; i < items.Count; i++)
                if (string.Equals(items[i].ToString(), text ?? "", StringComparison.OrdinalIgnoreCase)) { index = i; return items[i].DataValue; }
            index = -1;
            return null;
        }

        // The display text of the item holding the data value; index is -1 when none does.
        public string GetText(object dataValue, ref int index)
        {
            for (int i = 0; i < items.Count; i++)
            {
                object v = items[i].DataValue;
                if (Equals(v, dataValue) || (v != null && dataValue != null && !(v is DBNull) && v.ToString() == dataValue.ToString()))
                { index = i; return items[i].ToString(); }
            }
            index = -1;
            return null;
        }
    }

    public class ValueListsCollection : Infragistics.Shared.KeyedSubObjectsCollectionBase<ValueList>
    {
        public event EventHandler Changed;

        public ValueList Add(string key)
        {
            var v = new ValueList(key);
            List.Add(v);
            Changed?.Invoke(this, EventArgs.Empty);
            return v;
        }

        public ValueList Add(ValueList valueList)
        {
            List.Add(valueList);
            Changed?.Invoke(this, EventArgs.Empty);
            return valueList;
        }

        public void Remove(ValueList valueList) { List.Remove(valueList); Changed?.Invoke(this, EventArgs.Empty); }
        public void Clear() { List.Clear(); Changed?.Invoke(this, EventArgs.Empty); }
    }
}
