// Stand-in for the Infragistics Windows Forms control library (appearances of Infragistics.Win), written for this project.
// An Appearance holds colours, font, image and alignment; the controls of this stand-in apply it to what they show.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public class FontData
    {
        private DefaultableBoolean bold, italic, underline, strikeout;
        private string name;
        private float sizeInPoints;

        public event EventHandler Changed;
        private void Change() => Changed?.Invoke(this, EventArgs.Empty);

        public DefaultableBoolean Bold { get => bold; set { bold = value; Change(); } }
        public DefaultableBoolean Italic { get => italic; set { italic = value; Change(); } }
        public DefaultableBoolean Underline { get => underline; set { underline = value; Change(); } }
        public DefaultableBoolean Strikeout { get => strikeout; set { strikeout = value; Change(); } }
        public string Name { get => name; set { name = value; Change(); } }
        public float SizeInPoints { get => sizeInPoints; set { sizeInPoints = value; Change(); } }

        public bool IsDefault =>
            bold == DefaultableBoolean.Default && italic == DefaultableBoolean.Default &&
            underline == DefaultableBoolean.Default && strikeout == DefaultableBoolean.Default &&
            string.IsNullOrEmpty(name) && sizeInPoints <= 0;

        // The font these settings make out of a base font; the base font itself when nothing is set.
        public Font ToFont(Font baseFont)
        {
            if (baseFont == null) baseFont = Control.DefaultFont;
            if (IsDefault) return baseFont;
            FontStyle style = baseFont.Style;
            style = Apply(style, FontStyle.Bold, bold);
            style = Apply(style, FontStyle.Italic, italic);
            style = Apply(style, FontStyle.Underline, underline);
            style = Apply(style, FontStyle.Strikeout, strikeout);
            string family = string.IsNullOrEmpty(name) ? baseFont.FontFamily.Name : name;
            float size = sizeInPoints > 0 ? sizeInPoints : baseFont.SizeInPoints;
            try { return new Font(family, size, style, GraphicsUnit.Point); }
            catch (ArgumentException) { return new Font(baseFont, style); }
        }

        private static FontStyle Apply(FontStyle style, FontStyle flag, DefaultableBoolean value)
        {
            if (value == DefaultableBoolean.True) return style | flag;
            if (value == DefaultableBoolean.False) return style & ~flag;
            return style;
        }
    }

    public abstract class AppearanceBase
    {
        private object image;
        private Color backColor = Color.Empty, backColor2 = Color.Empty, foreColor = Color.Empty;
        private Color foreColorDisabled = Color.Empty, backColorDisabled = Color.Empty, backColorDisabled2 = Color.Empty;
        private Color borderColor = Color.Empty, borderColor2 = Color.Empty, borderColor3DBase = Color.Empty;
        private HAlign textHAlign, imageHAlign;
        private VAlign textVAlign, imageVAlign;
        private FontData fontData;

        // Raised whenever a property changes, so the control that shows this appearance can repaint.
        public event EventHandler PropertyChanged;
        protected void Change() => PropertyChanged?.Invoke(this, EventArgs.Empty);

        public object Image { get => image; set { image = value; Change(); } }
        public Color BackColor { get => backColor; set { backColor = value; Change(); } }
        public Color BackColor2 { get => backColor2; set { backColor2 = value; Change(); } }
        public Color ForeColor { get => foreColor; set { foreColor = value; Change(); } }
        public Color ForeColorDisabled { get => foreColorDisabled; set { foreColorDisabled = value; Change(); } }
        public Color BackColorDisabled { get => backColorDisabled; set { backColorDisabled = value; Change(); } }
        public Color BackColorDisabled2 { get => backColorDisabled2; set { backColorDisabled2 = value; Change(); } }
        public Color BorderColor { get => borderColor; set { borderColor = value; Change(); } }
        public Color BorderColor2 { get => borderColor2; set { borderColor2 = value; Change(); } }
        public Color BorderColor3DBase { get => borderColor3DBase; set { borderColor3DBase = value; Change(); } }
        public HAlign TextHAlign { get => textHAlign; set { textHAlign = value; Change(); } }
        public VAlign TextVAlign { get => textVAlign; set { textVAlign = value; Change(); } }
        public HAlign ImageHAlign { get => imageHAlign; set { imageHAlign = value; Change(); } }
        public VAlign ImageVAlign { get => imageVAlign; set { imageVAlign = value; Change(); } }

        public string TextHAlignAsString
        {
            get => textHAlign.ToString();
            set => TextHAlign = Enum.TryParse(value, true, out HAlign h) ? h : HAlign.Default;
        }
        public string TextVAlignAsString
        {
            get => textVAlign.ToString();
            set => TextVAlign = Enum.TryParse(value, true, out VAlign v) ? v : VAlign.Default;
        }

        public short AlphaLevel { get; set; }
        public Alpha ImageAlpha { get; set; }
        public Alpha BorderAlpha { get; set; }
        public Alpha BackColorAlpha { get; set; }
        public Cursor Cursor { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public BackHatchStyle BackHatchStyle { get; set; }
        public TextTrimming TextTrimming { get; set; }

        public FontData FontData
        {
            get
            {
                if (fontData == null) { fontData = new FontData(); fontData.Changed += (s, e) => Change(); }
                return fontData;
            }
        }

        public bool HasFontData => fontData != null && !fontData.IsDefault;

        public void ResetBackColor() => BackColor = Color.Empty;
        public void ResetBackColor2() => BackColor2 = Color.Empty;
        public void ResetBackColorAlpha() => BackColorAlpha = Alpha.Default;
        public void ResetBackColorDisabled() => BackColorDisabled = Color.Empty;
        public void ResetBackColorDisabled2() => BackColorDisabled2 = Color.Empty;
        public void ResetBorderAlpha() => BorderAlpha = Alpha.Default;
        public void ResetBorderColor() => BorderColor = Color.Empty;
        public void ResetBorderColor2() => BorderColor2 = Color.Empty;
        public void ResetBorderColor3DBase() => BorderColor3DBase = Color.Empty;

        // The image this appearance names: an Image, or an index or key into the given image list.
        public Image GetImage(ImageList imageList)
        {
            switch (image)
            {
                case null: return null;
                case Image img: return img;
                case string key when imageList != null && imageList.Images.ContainsKey(key): return imageList.Images[key];
                case IConvertible c when imageList != null && !(image is string):
                    try
                    {
                        int i = Convert.ToInt32(c);
                        return i >= 0 && i < imageList.Images.Count ? imageList.Images[i] : null;
                    }
                    catch (FormatException) { return null; }
                default: return null;
            }
        }

        // Copies the colours and font of this appearance onto a framework control.
        public void ApplyTo(Control control)
        {
            if (control == null) return;
            if (!backColor.IsEmpty) control.BackColor = backColor;
            if (!foreColor.IsEmpty) control.ForeColor = foreColor;
            if (HasFontData) control.Font = fontData.ToFont(control.Font);
            if (Cursor != null) control.Cursor = Cursor;
        }

        public static ContentAlignment ToContentAlignment(HAlign h, VAlign v, ContentAlignment fallback)
        {
            int col = h == HAlign.Left ? 0 : h == HAlign.Center ? 1 : h == HAlign.Right ? 2 : -1;
            int row = v == VAlign.Top ? 0 : v == VAlign.Middle ? 1 : v == VAlign.Bottom ? 2 : -1;
            int fcol = 0, frow = 0;
            switch (fallback)
            {
                case ContentAlignment.TopCenter: fcol = 1; break;
                case ContentAlignment.TopRight: fcol = 2; break;
                case ContentAlignment.MiddleLeft: frow = 1; break;
                case ContentAlignment.MiddleCenter: frow = 1; fcol = 1; break;
                case ContentAlignment.MiddleRight: frow = 1; fcol = 2; break;
                case ContentAlignment.BottomLeft: frow = 2; break;
                case ContentAlignment.BottomCenter: frow = 2; fcol = 1; break;
                case ContentAlignment.BottomRight: frow = 2; fcol = 2; break;
            }
            if (col < 0) col = fcol;
            if (row < 0) row = frow;
            return (ContentAlignment)(1 << (row * 4 + col));
        }
    }

    public class Appearance : AppearanceBase
    {
        public Appearance() { }
        public Appearance(string key) { Key = key; }
        public Appearance(string key, int id) { Key = key; Id = id; }

        public string Key { get; set; }
        public int Id { get; }
        public object Tag { get; set; }

        // A linked appearance stands for an appearance of the owning control's collection, found by its id.
        public virtual Appearance Resolve(AppearancesCollection appearances) => this;
    }

    public class LinkedAppearance : Appearance
    {
        public LinkedAppearance(int id) : base(null, id) { }

        public override Appearance Resolve(AppearancesCollection appearances)
        {
            if (appearances != null)
                foreach (Appearance a in appearances)
                    if (a.Id == Id && !(a is LinkedAppearance)) return a;
            return this;
        }
    }

    public class AppearancesCollection : IEnumerable<Appearance>, IEnumerable
    {
        private readonly List<Appearance> list = new List<Appearance>();

        public event EventHandler Changed;

        public int Count => list.Count;

        public Appearance Add(Appearance appearance)
        {
            list.Add(appearance);
            Changed?.Invoke(this, EventArgs.Empty);
            return appearance;
        }

        public Appearance Add(string key) => Add(new Appearance(key));

        public bool Exists(string key) => IndexOf(key) >= 0;

        public int IndexOf(string key)
        {
            for (int i = 0; i < list.Count; i++)
                if (string.Equals(list[i].Key, key, StringComparison.OrdinalIgnoreCase)) return i;
            return -1;
        }

        public Appearance this[int index] => list[index];

        public Appearance this[string key]
        {
            get
            {
                int i = IndexOf(key);
                if (i < 0) throw new ArgumentException("Key not found: " + key, nameof(key));
                return list[i];
            }
        }

        public void Clear() { list.Clear(); Changed?.Invoke(this, EventArgs.Empty); }

        public IEnumerator<Appearance> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }
}
