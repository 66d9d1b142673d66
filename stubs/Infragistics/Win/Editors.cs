// Stand-in for the Infragistics Windows Forms control library (Infragistics.Win.UltraWinEditors and .UltraWinCalc),
// written for this project. The editors are framework controls: a text box with a drop-down calendar for dates,
// an owner-drawn check box, a picture box, a colour picker and a small calculator.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class ValidationErrorEventArgs : EventArgs
    {
        public ValidationErrorEventArgs(object invalidValue) : this(invalidValue, invalidValue?.ToString()) { }
        public ValidationErrorEventArgs(object invalidValue, string invalidText) { InvalidValue = invalidValue; InvalidText = invalidText; }

        public object InvalidValue { get; }
        public string InvalidText { get; }
        public bool RetainFocus { get; set; } = true;
    }

    // The editor behind an editor control: it ends the control's edit mode and opens its drop-down.
    public class ControlEditor : EditorWithText
    {
        private readonly UltraEditorControlBase owner;

        public ControlEditor(UltraEditorControlBase owner, Control textBox) : base(textBox) { this.owner = owner; }

        public override bool IsInEditMode { get => TextBox != null && TextBox.Focused; protected set { } }

        public override void ExitEditMode(bool forceExit, bool applyChanges)
        {
            if (applyChanges) owner.CommitText();
            else owner.RefreshText();
            base.ExitEditMode(forceExit, applyChanges);
        }

        public override void DropDown() => owner.PerformDropDown();
    }

    // An editor control shown as a text box (with an optional drop-down button); the text box's keyboard,
    // mouse and focus events are raised by the editor control itself.
    public abstract class UltraEditorControlBase : UltraControlBase
    {
        protected readonly EmbeddedTextBox TextBoxControl = new EmbeddedTextBox { BorderStyle = System.Windows.Forms.BorderStyle.None };
        protected readonly Button DropDownButton = new Button { Dock = DockStyle.Right, Width = 18, TabStop = false, FlatStyle = FlatStyle.Flat, BackColor = SystemColors.Control };
        private object value;
        private Appearance appearance;
        private ControlEditor editor;
        private bool settingText;

        protected UltraEditorControlBase()
        {
            DropDownButton.FlatAppearance.BorderSize = 0;
            DropDownButton.Paint += (s, e) =>
            {
                if (DropDownButton.Text.Length > 0) return;
                int cx = DropDownButton.Width / 2, cy = DropDownButton.Height / 2;
                Brush b = DropDownButton.Enabled ? SystemBrushes.ControlText : SystemBrushes.GrayText;
                e.Graphics.FillPolygon(b, new[] { new Point(cx - 4, cy - 2), new Point(cx + 4, cy - 2), new Point(cx, cy + 2) });
            };
            DropDownButton.Visible = false;
            DropDownButton.Click += (s, e) => PerformDropDown();
            TextBoxControl.Dock = DockStyle.Fill;
            Controls.Add(TextBoxControl);
            Controls.Add(DropDownButton);
            Padding = new Padding(2);
            BackColor = SystemColors.Window;
            Size = new Size(100, 21);
            TextBoxControl.TextChanged += (s, e) => { if (!settingText) OnTextChanged(e); };
            TextBoxControl.KeyDown += (s, e) => OnKeyDown(e);
            TextBoxControl.KeyPress += (s, e) => OnKeyPress(e);
            TextBoxControl.KeyUp += (s, e) => OnKeyUp(e);
            TextBoxControl.GotFocus += (s, e) => OnGotFocus(e);
            TextBoxControl.LostFocus += (s, e) => { CommitText(); OnLostFocus(e); };
            TextBoxControl.MouseDown += (s, e) => OnMouseDown(e);
            TextBoxControl.MouseUp += (s, e) => OnMouseUp(e);
            TextBoxControl.MouseMove += (s, e) => OnMouseMove(e);
            TextBoxControl.MouseEnter += (s, e) => OnMouseEnter(e);
            TextBoxControl.MouseLeave += (s, e) => OnMouseLeave(e);
            TextBoxControl.MouseHover += (s, e) => OnMouseHover(e);
            TextBoxControl.MouseWheel += (s, e) => OnMouseWheel(e);
            TextBoxControl.DoubleClick += (s, e) => OnDoubleClick(e);
            TextBoxControl.Click += (s, e) => OnClick(e);
        }

        public event EventHandler ValueChanged;
        public event CancelEventHandler BeforeDropDown;
        public event EventHandler AfterDropDown;

        public EmbeddableEditorBase Editor => editor ?? (editor = new ControlEditor(this, TextBoxControl));

        public Appearance Appearance
        {
            get { if (appearance == null) Appearance = new Appearance(); return appearance; }
            set
            {
                appearance = value;
                if (value != null) { value.PropertyChanged += (s, e) => ApplyAppearance(); }
                ApplyAppearance();
            }
        }

        protected virtual void ApplyAppearance()
        {
            if (appearance == null) return;
            if (!appearance.BackColor.IsEmpty) { BackColor = appearance.BackColor; TextBoxControl.BackColor = appearance.BackColor; }
            if (!appearance.ForeColor.IsEmpty) TextBoxControl.ForeColor = appearance.ForeColor;
            if (appearance.HasFontData) TextBoxControl.Font = appearance.FontData.ToFont(Font);
            switch (appearance.TextHAlign)
            {
                case HAlign.Center: TextBoxControl.TextAlign = HorizontalAlignment.Center; break;
                case HAlign.Right: TextBoxControl.TextAlign = HorizontalAlignment.Right; break;
                case HAlign.Left: TextBoxControl.TextAlign = HorizontalAlignment.Left; break;
            }
        }

        // The value the editor holds (Nothing when empty); setting it shows its text and raises ValueChanged (not while the Designer code initializes it).
        public virtual object Value
        {
            get => value;
            set
            {
                object v = NormalizeValue(value);
                bool changed = !Equals(v, this.value);
                this.value = v;
                RefreshText();
                if (changed && !Initializing) OnValueChanged(EventArgs.Empty);
            }
        }

        protected virtual object NormalizeValue(object v) => v is DBNull ? null : v;
        protected abstract string FormatValue(object value);
        protected abstract bool TryParseText(string text, out object value);

        protected virtual void OnValueChanged(EventArgs e) => ValueChanged?.Invoke(this, e);

        internal void RefreshText()
        {
            string t = FormatValue(value) ?? "";
            if (TextBoxControl.Text == t) return;
            settingText = true;
            try { TextBoxControl.Text = t; } finally { settingText = false; }
            OnTextChanged(EventArgs.Empty);
        }

        // Turns what the user typed into the value; text that does not parse leaves the value unchanged.
        internal void CommitText()
        {
            string t = TextBoxControl.Text;
            if (t == (FormatValue(value) ?? "")) return;
            if (TryParseText(t, out object v)) Value = v;
        }

        [Browsable(true)]
        public override string Text
        {
            get => TextBoxControl.Text;
            set
            {
                value = value ?? "";
                if (TryParseText(value, out object v)) Value = v;
                else
                {
                    settingText = true;
                    try { TextBoxControl.Text = value; } finally { settingText = false; }
                    OnTextChanged(EventArgs.Empty);
                }
            }
        }

        public bool ReadOnly
        {
            get => TextBoxControl.ReadOnly;
            set { TextBoxControl.ReadOnly = value; TextBoxControl.BackColor = SystemColors.Window; }
        }

        public bool IsInEditMode => TextBoxControl.Focused;

        /// <summary>
        /// In this stub the value is only stored: OnPaint below ignores it and always draws a
        /// one-pixel solid ControlDark border, unlike Infragistics, where the property selects the
        /// editor's border.
        /// </summary>
        public UIElementBorderStyle BorderStyle { get; set; }

        public void SelectAll() => TextBoxControl.SelectAll();

        public void DropDown() => PerformDropDown();

        internal void PerformDropDown()
        {
            if (ReadOnly || !Enabled) return;
            var e = new CancelEventArgs();
            BeforeDropDown?.Invoke(this, e);
            if (e.Cancel) return;
            if (ShowDropDown()) AfterDropDown?.Invoke(this, EventArgs.Empty);
        }

        protected virtual bool ShowDropDown() => false;

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            if (!TextBoxControl.Focused && TextBoxControl.CanFocus) TextBoxControl.Focus();
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            base.OnEnabledChanged(e);
            TextBoxControl.Enabled = Enabled;
            DropDownButton.Enabled = Enabled;
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            TextBoxControl.Font = Font;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
        }
    }

    public class UltraDateTimeEditor : UltraEditorControlBase
    {
        private DateTime minDate = new DateTime(1753, 1, 1), maxDate = new DateTime(9998, 12, 31);
        private string maskInput = "{LOC}mm/dd/yyyy";
        private ButtonDisplayStyle dropDownButtonDisplayStyle = ButtonDisplayStyle.Always;

        public UltraDateTimeEditor()
        {
            DropDownButton.Visible = true;
        }

        public DateTime MinDate { get => minDate; set => minDate = value; }
        public DateTime MaxDate { get => maxDate; set => maxDate = value; }
        public Infragistics.Win.UltraWinMaskedEdit.AutoFillDate AutoFillDate { get; set; }
        /// <summary>
        /// Nothing in this stub reads this property, so the drop-down MonthCalendar keeps its
        /// default look, unlike Infragistics, where it styles the drop-down calendar.
        /// </summary>
        public Appearance DropDownAppearance { get; set; }

        // The input mask, such as "{LOC}mm/dd/yyyy" or "{LOC}mm/yyyy"; it sets the display format.
        public string MaskInput
        {
            get => maskInput;
            // In this stub the mask only chooses the display and parse format. {LOC} is removed,
            // and mm, hh and nn become MM, HH and mm, so "{LOC}mm/dd/yyyy" turns into
            // "MM/dd/yyyy". The text box still accepts any typing, unlike Infragistics, where the
            // mask restricts what the user can type.
            set { maskInput = value ?? ""; RefreshText(); }
        }

        public ButtonDisplayStyle DropDownButtonDisplayStyle
        {
            get => dropDownButtonDisplayStyle;
            set { dropDownButtonDisplayStyle = value; DropDownButton.Visible = value != ButtonDisplayStyle.Never; }
        }

        // The date of the value; today when the editor is empty.
        public DateTime DateTime
        {
            get => Value is DateTime d ? d : DateTime.Today;
            set => Value = value;
        }

        private string Format
        {
            get
            {
                string m = maskInput.Replace("{LOC}", "").Replace("{date}", "MM/dd/yyyy");
                if (m.Length == 0) return "MM/dd/yyyy";
                return m.Replace("mm", "MM").Replace("hh", "HH").Replace("nn", "mm");
            }
        }

        private bool MonthYearOnly => !Format.Contains("dd");

        protected override object NormalizeValue(object v)
        {
            v = base.NormalizeValue(v);
            if (v is string s) return TryParseText(s, out object d) ? d : null;
            if (v != null && !(v is DateTime)) try { v = Convert.ToDateTime(v, CultureInfo.CurrentCulture); } catch (Exception) { v = null; }
            return v;
        }

        protected override string FormatValue(object value) =>
            value is DateTime d ? d.ToString(Format, CultureInfo.CurrentCulture) : "";

        protected override bool TryParseText(string text, out object value)
        {
            value = null;
            text = (text ?? "").Trim().Replace("_", "");
            if (text.Trim('/', '-', '.', ' ', ':').Length == 0) return true;
            DateTime d;
            if (DateTime.TryParseExact(text, Format, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out d)
                || DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out d))
            { value = d; return true; }
            if (MonthYearOnly && DateTime.TryParse("1/" + text, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out d)) { value = d; return true; }
            if (AutoFillDate != Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.None)
            {
                string[] parts = text.Split('/', '-', '.');
                if (parts.Length == 2 && int.TryParse(parts[0], out int mm) && int.TryParse(parts[1], out int dd))
                    try { value = new DateTime(DateTime.Today.Year, mm, dd); return true; } catch (ArgumentOutOfRangeException) { }
            }
            return false;
        }

        protected override bool ShowDropDown()
        {
            CommitText();
            var cal = new MonthCalendar { MaxSelectionCount = 1, MinDate = minDate < new DateTime(1753, 1, 1) ? new DateTime(1753, 1, 1) : minDate, MaxDate = maxDate };
            DateTime start = DateTime;
            if (start < cal.MinDate) start = cal.MinDate;
            if (start > cal.MaxDate) start = cal.MaxDate;
            cal.SetDate(start);
            var host = new ToolStripControlHost(cal) { Margin = Padding.Empty, Padding = Padding.Empty, AutoSize = false, Size = cal.Size };
            var popup = new ToolStripDropDown { Padding = Padding.Empty };
            popup.Items.Add(host);
            cal.DateSelected += (s, e) => { Value = e.Start.Date; popup.Close(); };
            popup.Closed += (s, e) => BeginInvoke((MethodInvoker)(() => popup.Dispose()));
            popup.Show(this, new Point(0, Height));
            return true;
        }
    }

    public class UltraColorPicker : UltraEditorControlBase
    {
        private Color color = Color.Empty;

        public UltraColorPicker()
        {
            DropDownButton.Visible = true;
            DropDownButton.Text = "…";
        }

        public event EventHandler ColorChanged;

        public Color DefaultColor { get; set; } = Color.Empty;

        public Color Color
        {
            get => color;
            set => Value = value;
        }

        protected override object NormalizeValue(object v)
        {
            v = base.NormalizeValue(v);
            if (v is Color c) return c;
            if (v is string s) return TryParseText(s, out object p) ? p : Color.Empty;
            if (v is int argb) return Color.FromArgb(argb);
            return Color.Empty;
        }

        protected override void OnValueChanged(EventArgs e)
        {
            color = Value is Color c ? c : Color.Empty;
            Invalidate(true);
            base.OnValueChanged(e);
            ColorChanged?.Invoke(this, e);
        }

        protected override string FormatValue(object value)
        {
            if (!(value is Color c) || c.IsEmpty) return "";
            return c.IsNamedColor ? c.Name : string.Format(CultureInfo.InvariantCulture, "{0}, {1}, {2}", c.R, c.G, c.B);
        }

        protected override bool TryParseText(string text, out object value)
        {
            value = Color.Empty;
            text = (text ?? "").Trim();
            if (text.Length == 0) return true;
            string[] parts = text.Split(',');
            if (parts.Length == 3 && int.TryParse(parts[0], out int r) && int.TryParse(parts[1], out int g) && int.TryParse(parts[2], out int b))
            { value = Color.FromArgb(Clamp(r), Clamp(g), Clamp(b)); return true; }
            Color named = Color.FromName(text);
            if (named.IsKnownColor) { value = named; return true; }
            return false;
        }

        private static int Clamp(int v) => Math.Max(0, Math.Min(255, v));

        /// <summary>
        /// In this stub the drop-down button opens the framework's modal ColorDialog, unlike the
        /// Infragistics UltraColorPicker, which drops down its own colour palette under the
        /// control.
        /// </summary>
        protected override bool ShowDropDown()
        {
            using (var dlg = new ColorDialog { Color = color.IsEmpty ? Color.White : color, FullOpen = true })
                if (dlg.ShowDialog(FindForm()) == DialogResult.OK) Value = dlg.Color;
            return true;
        }
    }

    // An owner-drawn check box with a caption, placed by CheckAlign; BeforeCheckStateChanged may cancel any change.
    public class UltraCheckEditor : UltraControlBase
    {
        private CheckState checkState;
        private ContentAlignment checkAlign = ContentAlignment.MiddleLeft;
        private Appearance appearance;

        public UltraCheckEditor()
        {
            SetStyle(ControlStyles.Selectable | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.SupportsTransparentBackColor, true);
            BackColor = Color.Transparent;
            Size = new Size(120, 20);
            TabStop = true;
        }

        public event CancelEventHandler BeforeCheckStateChanged;
        public event EventHandler CheckedChanged;
        public event EventHandler CheckStateChanged;
        public event EventHandler CheckedValueChanged;

        public bool ThreeState { get; set; }

        public Appearance Appearance
        {
            get { if (appearance == null) Appearance = new Appearance(); return appearance; }
            set
            {
                appearance = value;
                if (value != null) value.PropertyChanged += (s, e) => Invalidate();
                Invalidate();
            }
        }

        public bool Checked
        {
            get => checkState != CheckState.Unchecked;
            set => CheckState = value ? CheckState.Checked : CheckState.Unchecked;
        }

        public CheckState CheckState
        {
            get => checkState;
            set
            {
                if (checkState == value) return;
                var e = new CancelEventArgs();
                BeforeCheckStateChanged?.Invoke(this, e);
                if (e.Cancel) return;
                bool wasChecked = Checked;
                checkState = value;
                Invalidate();
                OnCheckStateChanged(EventArgs.Empty);
                if (wasChecked != Checked) OnCheckedChanged(EventArgs.Empty);
                CheckedValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected virtual void OnCheckStateChanged(EventArgs e) => CheckStateChanged?.Invoke(this, e);
        protected virtual void OnCheckedChanged(EventArgs e) => CheckedChanged?.Invoke(this, e);

        public ContentAlignment CheckAlign
        {
            get => checkAlign;
            set { checkAlign = value; Invalidate(); }
        }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Invalidate(); }
        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); Invalidate(); }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Invalidate(); }
        protected override void OnLostFocus(EventArgs e) { base.OnLostFocus(e); Invalidate(); }

        private void Toggle()
        {
            if (ThreeState)
                CheckState = checkState == CheckState.Unchecked ? CheckState.Checked : checkState == CheckState.Checked ? CheckState.Indeterminate : CheckState.Unchecked;
            else Checked = !Checked;
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left || !Enabled) return;
            if (CanFocus) Focus();
            Toggle();
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            if (e.KeyCode == Keys.Space && !e.Handled && Enabled) Toggle();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            const int box = 13;
            bool right = (checkAlign & (ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight)) != 0;
            bool center = (checkAlign & (ContentAlignment.TopCenter | ContentAlignment.MiddleCenter | ContentAlignment.BottomCenter)) != 0;
            int y = (checkAlign & (ContentAlignment.TopLeft | ContentAlignment.TopCenter | ContentAlignment.TopRight)) != 0 ? 2
                : (checkAlign & (ContentAlignment.BottomLeft | ContentAlignment.BottomCenter | ContentAlignment.BottomRight)) != 0 ? Height - box - 2
                : (Height - box) / 2;
            int x = right ? Width - box - 1 : center ? (Width - box) / 2 : 1;
            var boxRect = new Rectangle(x, y, box, box);
            ButtonState state = checkState == CheckState.Checked ? ButtonState.Checked
                : checkState == CheckState.Indeterminate ? ButtonState.Checked | ButtonState.Inactive : ButtonState.Normal;
            if (!Enabled) state |= ButtonState.Inactive;
            ControlPaint.DrawCheckBox(g, boxRect, state | ButtonState.Flat);
            var textRect = right ? new Rectangle(0, 0, Width - box - 4, Height) : new Rectangle(box + 4, 0, Width - box - 4, Height);
            Color fore = ForeColor;
            if (appearance != null)
            {
                if (!Enabled && !appearance.ForeColorDisabled.IsEmpty) fore = appearance.ForeColorDisabled;
                else if (!appearance.ForeColor.IsEmpty) fore = appearance.ForeColor;
            }
            else if (!Enabled) fore = SystemColors.GrayText;
            Font font = appearance != null && appearance.HasFontData ? appearance.FontData.ToFont(Font) : Font;
            ContentAlignment textAlign = AppearanceBase.ToContentAlignment(appearance?.TextHAlign ?? HAlign.Default, appearance?.TextVAlign ?? VAlign.Default, ContentAlignment.MiddleLeft);
            TextRenderer.DrawText(g, Text ?? "", font, textRect, fore, ButtonWithTextUIElementBase.ToFlags(textAlign) | TextFormatFlags.EndEllipsis);
            if (Focused && ShowFocusCues) ControlPaint.DrawFocusRectangle(g, textRect);
        }
    }

    // Shows its Image (or its appearance's image), scaled as asked.
    public class UltraPictureBox : UltraControlBase
    {
        private object image;
        private Appearance appearance;
        private ScaleImage scaleImage = ScaleImage.OnlyWhenNeeded;

        public UltraPictureBox()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.SupportsTransparentBackColor, true);
            BackColor = Color.Transparent;
        }

        public Appearance Appearance
        {
            get { if (appearance == null) Appearance = new Appearance(); return appearance; }
            set { appearance = value; if (value != null) value.PropertyChanged += (s, e) => Invalidate(); Invalidate(); }
        }

        public object Image { get => image; set { image = value; Invalidate(); } }
        public ScaleImage ScaleImage { get => scaleImage; set { scaleImage = value; Invalidate(); } }
        public Color BorderShadowColor { get; set; }
        /// <summary>
        /// In this stub this property and BorderShadowColor are only stored, and OnPaint draws the
        /// image unchanged, unlike Infragistics, where ImageTransparentColor makes that colour of
        /// the image transparent.
        /// </summary>
        public Color ImageTransparentColor { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Image img = image as Image ?? appearance?.GetImage(null);
            Rectangle r = ClientRectangle;
            if (img != null)
            {
                Size s = img.Size;
                bool scale = scaleImage == ScaleImage.Always || (scaleImage == ScaleImage.OnlyWhenNeeded && (s.Width > r.Width || s.Height > r.Height));
                if (scale && s.Width > 0 && s.Height > 0)
                {
                    float f = Math.Min((float)r.Width / s.Width, (float)r.Height / s.Height);
                    s = new Size((int)(s.Width * f), (int)(s.Height * f));
                }
                var dest = new Rectangle(r.X + (r.Width - s.Width) / 2, r.Y + (r.Height - s.Height) / 2, s.Width, s.Height);
                e.Graphics.DrawImage(img, dest);
            }
            UIElement.PaintBorder(e.Graphics, BorderStyle, Border3DSide.All, new Rectangle(0, 0, Width - 1, Height - 1), Color.Empty);
        }
    }
}

namespace Infragistics.Win.UltraWinEditors.UltraWinCalc
{
    public class CalculatorButton
    {
        public CalculatorButton(string key) { Key = key; }
        public string Key { get; }
    }

    public class CalculatorButtonEventArgs : EventArgs
    {
        public CalculatorButtonEventArgs(CalculatorButton button) { Button = button; }
        public CalculatorButton Button { get; }
    }

    public delegate void CalculatorButtonEventHandler(object sender, CalculatorButtonEventArgs e);

    // A four-function calculator: a display and a grid of buttons; PushButton presses a button by its key
    // ("0".."9", ".", "+", "-", "*", "/", "=", "C", "CE", "Back", "+/-").
    public class UltraCalculator : UltraControlBase
    {
        private static readonly string[] Layout = { "7", "8", "9", "/", "C", "4", "5", "6", "*", "CE", "1", "2", "3", "-", "Back", "0", "+/-", ".", "+", "=" };
        private readonly Label display = new Label { Dock = DockStyle.Top, Height = 28, TextAlign = ContentAlignment.MiddleRight, BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D, BackColor = SystemColors.Window };
        private readonly TableLayoutPanel pad = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 5, RowCount = 4 };
        private string entry = "0";
        private decimal accumulator;
        private string pendingOp;
        private bool startNew = true;

        public UltraCalculator()
        {
            for (int i = 0; i < 5; i++) pad.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 20));
            for (int i = 0; i < 4; i++) pad.RowStyles.Add(new RowStyle(SizeType.Percent, 25));
            foreach (string key in Layout)
            {
                var b = new Button { Text = key, Dock = DockStyle.Fill, Margin = new Padding(2), TabStop = false };
                b.Click += (s, e) => PushButton(key);
                pad.Controls.Add(b);
            }
            Controls.Add(pad);
            Controls.Add(display);
            display.Text = entry;
        }

        public event CalculatorButtonEventHandler AfterButtonClicked;

        // The number shown.
        public object DisplayValue => decimal.TryParse(entry, NumberStyles.Number, CultureInfo.CurrentCulture, out decimal d) ? d : 0m;

        public override string Text
        {
            get => display.Text;
            set { if (decimal.TryParse(value, NumberStyles.Number, CultureInfo.CurrentCulture, out decimal d)) { entry = d.ToString(CultureInfo.CurrentCulture); display.Text = entry; } }
        }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            string key = null;
            Keys k = keyData & Keys.KeyCode;
            if (k >= Keys.D0 && k <= Keys.D9 && (keyData & Keys.Shift) == 0) key = ((int)(k - Keys.D0)).ToString();
            else if (k >= Keys.NumPad0 && k <= Keys.NumPad9) key = ((int)(k - Keys.NumPad0)).ToString();
            else if (k == Keys.Add || (k == Keys.Oemplus && (keyData & Keys.Shift) != 0)) key = "+";
            else if (k == Keys.Subtract || k == Keys.OemMinus) key = "-";
            else if (k == Keys.Multiply || (k == Keys.D8 && (keyData & Keys.Shift) != 0)) key = "*";
            else if (k == Keys.Divide || k == Keys.OemQuestion) key = "/";
            else if (k == Keys.Decimal || k == Keys.OemPeriod) key = ".";
            else if (k == Keys.Oemplus) key = "=";
            else if (k == Keys.Back) key = "Back";
            else if (k == Keys.Delete) key = "CE";
            if (key == null) return base.ProcessCmdKey(ref msg, keyData);
            PushButton(key);
            return true;
        }

        public void PushButton(string key)
        {
            string sep = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator;
            switch (key)
            {
                case "0": case "1": case "2": case "3": case "4": case "5": case "6": case "7": case "8": case "9":
                    entry = startNew || entry == "0" ? key : entry + key;
                    startNew = false;
                    break;
                case ".":
                    if (startNew) { entry = "0"; startNew = false; }
                    if (!entry.Contains(sep)) entry += sep;
                    break;
                case "+": case "-": case "*": case "/":
                    if (!startNew || pendingOp == null) Compute();
                    pendingOp = key;
                    startNew = true;
                    break;
                case "=":
                    Compute();
                    pendingOp = null;
                    startNew = true;
                    break;
                case "C":
                    entry = "0"; accumulator = 0; pendingOp = null; startNew = true;
                    break;
                case "CE":
                    entry = "0"; startNew = true;
                    break;
                case "Back":
                    if (!startNew) entry = entry.Length > 1 ? entry.Substring(0, entry.Length - 1) : "0";
                    break;
                case "+/-":
                    entry = entry.StartsWith("-") ? entry.Substring(1) : entry == "0" ? entry : "-" + entry;
                    break;
                default:
                    return;
            }
            display.Text = entry;
            AfterButtonClicked?.Invoke(this, new CalculatorButtonEventArgs(new CalculatorButton(key)));
        }

        private void Compute()
        {
            decimal current = (decimal)DisplayValue;
            try
            {
                switch (pendingOp)
                {
                    case "+": accumulator += current; break;
                    case "-": accumulator -= current; break;
                    case "*": accumulator *= current; break;
                    case "/": accumulator = current == 0 ? 0 : accumulator / current; break;
                    default: accumulator = current; break;
                }
            }
            catch (OverflowException) { accumulator = 0; }
            entry = accumulator.ToString(CultureInfo.CurrentCulture);
        }
    }
}
