// Stands in for DevExpress.Utils: plain value types and appearance holders that keep what is set on them.
using System;
using System.Drawing;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True, False, Default }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum WordWrap { Default, Wrap, NoWrap }
    public enum Trimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum FormatType { None, Numeric, DateTime, Custom }

    /// <summary>Text layout of an appearance.</summary>
    public partial class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
        public Trimming Trimming { get; set; }
        public void Assign(TextOptions o) { HAlignment = o.HAlignment; VAlignment = o.VAlignment; WordWrap = o.WordWrap; Trimming = o.Trimming; }
    }

    /// <summary>Which of an appearance's values are in use.</summary>
    public partial class AppearanceOptions
    {
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseFont { get; set; }
        public bool UseImage { get; set; }
        public bool UseTextOptions { get; set; }
        public bool UseBorderColor { get; set; }
        public bool HighPriority { get; set; }
    }

    /// <summary>Colours, font and text layout of a visual element.</summary>
    public partial class AppearanceObject
    {
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Color ForeColor { get; set; }
        public Color BorderColor { get; set; }
        Font font;
        /// <summary>The set font, or the default font when none is set.</summary>
        public Font Font { get => font ?? SystemFonts.DefaultFont; set => font = value; }
        internal bool HasFont => font != null;
        public Image Image { get; set; }
        public System.Drawing.Drawing2D.LinearGradientMode GradientMode { get; set; }
        /// <summary>A style added to the font (e.g. Strikeout).</summary>
        public FontStyle FontStyleDelta { get; set; }
        public TextOptions TextOptions { get; } = new TextOptions();
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        /// <summary>
        /// Copies colours, font, image and text options only: Options, GradientMode and
        /// FontStyleDelta keep their values, unlike DevExpress, whose Assign also copies the Use
        /// flags of Options.
        /// </summary>
        public void Assign(AppearanceObject a)
        {
            if (a == null) return;
            BackColor = a.BackColor; BackColor2 = a.BackColor2; ForeColor = a.ForeColor; BorderColor = a.BorderColor;
            font = a.font; Image = a.Image; TextOptions.Assign(a.TextOptions);
        }
        public void Reset() { BackColor = BackColor2 = ForeColor = BorderColor = Color.Empty; font = null; Image = null; }
    }

    /// <summary>Display format of a value: a .NET format string applied by type.</summary>
    public partial class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public IFormatProvider Format { get; set; }
        /// <summary>
        /// FormatType is never read here, so any non-empty FormatString is applied even when
        /// FormatType is None, unlike DevExpress, which formats by FormatType and shows the plain
        /// value for None.
        /// </summary>
        public string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return "";
            if (!string.IsNullOrEmpty(FormatString) && value is IFormattable f)
                return FormatString.Contains("{") ? string.Format(Format, FormatString, value) : f.ToString(FormatString, Format);
            if (!string.IsNullOrEmpty(FormatString) && FormatString.Contains("{")) return string.Format(FormatString, value);
            return value.ToString();
        }
    }
}

namespace DevExpress.Utils
{
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Windows.Forms;

    /// <summary>A line of a rich tooltip.</summary>
    public partial class ToolTipItem
    {
        public string Text { get; set; } = "";
        public int LeftIndent { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public ToolTipItemImageOptions ImageOptions { get; } = new ToolTipItemImageOptions();
    }
    public partial class ToolTipItemImageOptions { public Image Image { get; set; } }
    public partial class ToolTipTitleItem : ToolTipItem { }
    public partial class ToolTipSeparatorItem : ToolTipItem { }

    /// <summary>A rich tooltip: title and text lines.</summary>
    public partial class SuperToolTip
    {
        public List<ToolTipItem> Items { get; } = new List<ToolTipItem>();
        public override string ToString() => string.Join(Environment.NewLine, Items.ConvertAll(i => i.Text));
    }

    /// <summary>What a tooltip controller shows for an object under the mouse.</summary>
    public partial class ToolTipControlInfo
    {
        public ToolTipControlInfo() { }
        public ToolTipControlInfo(object obj, string text) { Object = obj; Text = text; }
        public object Object { get; set; }
        public string Text { get; set; } = "";
        public string Title { get; set; } = "";
        public SuperToolTip SuperTip { get; set; }
    }

    public partial class ToolTipControllerGetActiveObjectInfoEventArgs : EventArgs
    {
        public ToolTipControllerGetActiveObjectInfoEventArgs(Control selectedControl, object selectedObject, ToolTipControlInfo info, Point controlMousePosition)
        { SelectedControl = selectedControl; SelectedObject = selectedObject; Info = info; ControlMousePosition = controlMousePosition; }
        public Control SelectedControl { get; }
        public object SelectedObject { get; }
        public ToolTipControlInfo Info { get; set; }
        public Point ControlMousePosition { get; }
    }
    public delegate void ToolTipControllerGetActiveObjectInfoEventHandler(object sender, ToolTipControllerGetActiveObjectInfoEventArgs e);

    /// <summary>Shows tooltips over controls: their set tips, or what GetActiveObjectInfo answers under the mouse.</summary>
    public partial class ToolTipController : Component
    {
        readonly ToolTip tip = new ToolTip();
        public ToolTipController() { }
        public ToolTipController(IContainer container) { container?.Add(this); }
        public int AutoPopDelay { get => tip.AutoPopDelay; set => tip.AutoPopDelay = value; }
        public int InitialDelay { get => tip.InitialDelay; set => tip.InitialDelay = value; }
        public DefaultBoolean CloseOnClick { get; set; }
        public bool AllowHtmlText { get; set; }
        public event ToolTipControllerGetActiveObjectInfoEventHandler GetActiveObjectInfo;
        /// <summary>
        /// Shows the super tip as plain text, the texts of its items joined by line breaks, with no
        /// title styling, separators or images, unlike DevExpress, which draws the rich tooltip.
        /// </summary>
        public void SetSuperTip(Control control, SuperToolTip superTip) => tip.SetToolTip(control, superTip?.ToString());
        public void SetToolTip(Control control, string text) => tip.SetToolTip(control, text);
        /// <summary>
        /// Empty here, so the value is dropped, unlike DevExpress, which keeps this setting for the
        /// control and applies it to that control's tooltip.
        /// </summary>
        public void SetAllowHtmlText(Control control, DefaultBoolean value) { }
        /// <summary>
        /// Empty here, so no title appears, unlike DevExpress, which shows the title above the
        /// control's tooltip text.
        /// </summary>
        public void SetTitle(Control control, string title) { }
        public void ShowHint(string text) => ShowHint(text, Control.MousePosition);
        public void ShowHint(string text, Point location) => tip.Show(text, Form.ActiveForm ?? new Form(), Form.ActiveForm?.PointToClient(location) ?? location, tip.AutoPopDelay);
        public void HideHint() { foreach (Form f in Application.OpenForms) tip.Hide(f); }
        /// <summary>Asks GetActiveObjectInfo what to show for a point of a control, and shows it.</summary>
        public void ShowFor(Control control, Point point)
        {
            var e = new ToolTipControllerGetActiveObjectInfoEventArgs(control, null, null, point);
            GetActiveObjectInfo?.Invoke(this, e);
            if (e.Info != null) tip.Show(e.Info.SuperTip != null ? e.Info.SuperTip.ToString() : e.Info.Text, control, point.X + 12, point.Y + 12, tip.AutoPopDelay);
        }
        protected override void Dispose(bool disposing) { if (disposing) tip.Dispose(); base.Dispose(disposing); }
    }

    public partial class DefaultToolTipController : Component
    {
        public DefaultToolTipController() { }
        public DefaultToolTipController(IContainer container) { container?.Add(this); }
        public ToolTipController DefaultController { get; } = new ToolTipController();
        public void SetAllowHtmlText(Control control, DefaultBoolean value) { }
        public void SetSuperTip(Control control, SuperToolTip superTip) => DefaultController.SetSuperTip(control, superTip);
        public void SetToolTip(Control control, string text) => DefaultController.SetToolTip(control, text);
    }
}

namespace DevExpress.Utils
{
    /// <summary>Whether a column may be filtered.</summary>
    public partial class OptionsColumnFilter
    {
        public DevExpress.XtraGrid.Columns.AutoFilterCondition AutoFilterCondition { get; set; }
        public DefaultBoolean FilterBySortField { get; set; }
        public bool AllowFilter { get; set; } = true;
        public bool AllowAutoFilter { get; set; } = true;
    }
}

namespace DevExpress.Utils.Controls
{
    /// <summary>A set of options that can copy another.</summary>
    public partial class BaseOptions
    {
        public virtual void Assign(BaseOptions options) { }
    }
}

namespace DevExpress.Utils.Text
{
    /// <summary>Measures text.</summary>
    public static partial class TextUtils
    {
        public static Size GetStringSize(Graphics g, string text, Font font) => Size.Ceiling(g.MeasureString(text ?? "", font));
    }
}

namespace DevExpress.Utils.Drawing
{
    using System.Windows.Forms;

    /// <summary>A graphics to measure text with (made from a 1x1 bitmap).</summary>
    public partial class GraphicsInfo
    {
        Graphics graphics;
        public Graphics Graphics => graphics ?? (graphics = Graphics.FromImage(new Bitmap(1, 1)));
    }

    /// <summary>Cached brushes and pens over a Graphics.</summary>
    public partial class GraphicsCache : IDisposable
    {
        public GraphicsCache(Graphics g) { Graphics = g; }
        public GraphicsCache(PaintEventArgs e) : this(e.Graphics) { }
        public Graphics Graphics { get; }
        /// <summary>
        /// Makes a new brush on every call that the cache does not keep, and Dispose below does
        /// nothing, unlike DevExpress, which keeps brushes and pens in the cache and frees them
        /// when the cache is disposed.
        /// </summary>
        public Brush GetSolidBrush(Color color) => new SolidBrush(color);
        public Pen GetPen(Color color) => new Pen(color);
        public void FillRectangle(Brush brush, Rectangle r) => Graphics.FillRectangle(brush, r);
        public void FillRectangle(Color color, Rectangle r) { using (var b = new SolidBrush(color)) Graphics.FillRectangle(b, r); }
        public void DrawString(string s, Font font, Brush brush, Rectangle r, StringFormat format) => Graphics.DrawString(s, font, brush, r, format);
        public void DrawRectangle(Pen pen, Rectangle r) => Graphics.DrawRectangle(pen, r);
        public void Dispose() { }
    }
}

namespace DevExpress.Utils
{
    using DevExpress.Utils.Drawing;

    public partial class AppearanceObject
    {
        public Brush GetBackBrush(GraphicsCache cache) => new SolidBrush(BackColor.IsEmpty ? SystemColors.Window : BackColor);
        public Brush GetForeBrush(GraphicsCache cache) => new SolidBrush(ForeColor.IsEmpty ? SystemColors.WindowText : ForeColor);
        /// <summary>
        /// Fills with one solid colour, with BackColor2 and GradientMode ignored, unlike
        /// DevExpress, which fills a gradient when BackColor2 is set.
        /// </summary>
        public void FillRectangle(GraphicsCache cache, Rectangle bounds) { using (var b = GetBackBrush(cache)) cache.Graphics.FillRectangle(b, bounds); }
        public void DrawString(GraphicsCache cache, string text, Rectangle bounds)
        {
            using (var b = GetForeBrush(cache)) cache.Graphics.DrawString(text ?? "", Font, b, bounds);
        }
        public void DrawString(DevExpress.Utils.Drawing.GraphicsCache cache, string text, Rectangle bounds, Font font, StringFormat format)
        {
            using (var b = GetForeBrush(cache)) cache.Graphics.DrawString(text ?? "", font ?? Font, b, bounds, format);
        }
        public Font GetFont() => Font;
    }
}

namespace DevExpress.Utils
{
    public enum EditorShowMode { Default, MouseDown, MouseUp, Click, MouseDownFocused }
}

namespace DevExpress.Utils
{
    using System.Collections.Generic;
    using System.ComponentModel;

    /// <summary>Images kept by index and key.</summary>
    public partial class ImageCollection : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public ImageCollection() { }
        public ImageCollection(IContainer container) { container?.Add(this); }
        public ImageCollectionImages Images { get; } = new ImageCollectionImages();
        public Size ImageSize { get; set; } = new Size(16, 16);
        /// <summary>
        /// Only stored: setting it does not add its images to Images, unlike DevExpress, where the
        /// assigned stream is what fills the collection.
        /// </summary>
        public ImageCollectionStreamer ImageStream { get; set; }
        public void AddImage(Image image) => Images.Add(image);
        public void AddImage(Image image, string name) { Images.Add(image); Images.SetKeyName(Images.Count - 1, name); }
    }
    public partial class ImageCollectionImages : List<Image>
    {
        readonly Dictionary<string, int> keys = new Dictionary<string, int>();
        public void SetKeyName(int index, string name) => keys[name] = index;
        public Image this[string name] => keys.TryGetValue(name, out var i) && i < Count ? this[i] : null;
    }
    /// <summary>The serialized images of a collection (kept as given).</summary>
    public partial class ImageCollectionStreamer
    {
        public ImageCollectionStreamer() { }
        /// <summary>Made by the resource reader from the .resx file reference.</summary>
        public ImageCollectionStreamer(System.IO.Stream stream) { var m = new System.IO.MemoryStream(); stream.CopyTo(m); Data = m.ToArray(); }
        public byte[] Data { get; }
    }
}

namespace DevExpress.Utils.Contextual { internal static class NamespacePlaceholder { } }
namespace DevExpress.XtraEditors.Designer { internal static class NamespacePlaceholder { } }
namespace DevExpress.XtraEditors.Columns { internal static class NamespacePlaceholder { } }

namespace DevExpress.Utils
{
    using System.Windows.Forms;

    public enum ToolTipAnchor { Default, Object, Cursor }
    public enum ToolTipType { Default, Standard, SuperTip, Flyout }
    public enum ToolTipIconType { None, Application, Asterisk, Error, Exclamation, Hand, Information, Question, Warning, WindLogo }

    /// <summary>A key combination.</summary>
    public partial class KeyShortcut
    {
        public KeyShortcut() { }
        public KeyShortcut(Keys key) { Key = key; }
        public Keys Key { get; set; }
    }
    /// <summary>An appearance that can be stored by the designer.</summary>
    public partial class SerializableAppearanceObject : AppearanceObject { }

    /// <summary>Mouse arguments with a Handled flag.</summary>
    public partial class DXMouseEventArgs : MouseEventArgs
    {
        public DXMouseEventArgs(MouseButtons buttons, int clicks, int x, int y, int delta) : base(buttons, clicks, x, y, delta) { }
        public bool Handled { get; set; }
        public static DXMouseEventArgs GetMouseArgs(MouseEventArgs e) => e as DXMouseEventArgs ?? new DXMouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta);
        public static DXMouseEventArgs GetMouseArgs(Control control, EventArgs e)
        {
            if (e is MouseEventArgs m) return GetMouseArgs(m);
            var p = control.PointToClient(Control.MousePosition);
            return new DXMouseEventArgs(Control.MouseButtons, 1, p.X, p.Y, 0);
        }
    }

    public partial class ToolTipController
    {
        public ToolTipType ToolTipType { get; set; }
        /// <summary>
        /// Empty here, so no icon appears, unlike DevExpress, which shows the chosen icon in the
        /// control's tooltip.
        /// </summary>
        public void SetToolTipIconType(Control control, ToolTipIconType type) { }
    }
    public partial class AppearanceObject
    {
        public void DrawBackground(DevExpress.Utils.Drawing.GraphicsCache cache, Rectangle bounds) => FillRectangle(cache, bounds);
        public void DrawBackground(Graphics graphics, DevExpress.Utils.Drawing.GraphicsCache cache, Rectangle bounds) => FillRectangle(cache, bounds);
    }
}
