// Stand-in for DevExpress.Utils appearance and formatting (DevExpress.Utils.v18.1): colours, fonts,
// text alignment and display formats that the WinForms grid and editors paint with.
using System;
using System.Drawing;
using DevExpress.Utils.Drawing;

namespace DevExpress.Utils
{
    public class AppearanceOptions
    {
        public bool UseTextOptions { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseFont { get; set; }
        public bool UseBorderColor { get; set; }
    }

    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }

        public void Assign(TextOptions source)
        {
            HAlignment = source.HAlignment; VAlignment = source.VAlignment; WordWrap = source.WordWrap;
        }

        /// <summary>The StringFormat for these options; Default values take the given defaults.</summary>
        public StringFormat GetStringFormat(TextOptions defaultOptions)
        {
            var h = HAlignment == HorzAlignment.Default && defaultOptions != null ? defaultOptions.HAlignment : HAlignment;
            var v = VAlignment == VertAlignment.Default && defaultOptions != null ? defaultOptions.VAlignment : VAlignment;
            var w = WordWrap == WordWrap.Default && defaultOptions != null ? defaultOptions.WordWrap : WordWrap;
            var format = new StringFormat();
            format.Alignment = h == HorzAlignment.Center ? StringAlignment.Center : h == HorzAlignment.Far ? StringAlignment.Far : StringAlignment.Near;
            format.LineAlignment = v == VertAlignment.Top ? StringAlignment.Near : v == VertAlignment.Bottom ? StringAlignment.Far : StringAlignment.Center;
            if (w != WordWrap.Wrap) format.FormatFlags |= StringFormatFlags.NoWrap;
            format.Trimming = StringTrimming.EllipsisCharacter;
            return format;
        }

        public StringFormat GetStringFormat() => GetStringFormat(null);
    }

    public class AppearanceObject
    {
        Color backColor = Color.Empty, foreColor = Color.Empty, borderColor = Color.Empty;
        Font font;

        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();

        public Color BackColor { get => backColor; set { backColor = value; Options.UseBackColor = true; } }
        public Color BackColor2 { get; set; }
        public Color ForeColor { get => foreColor; set { foreColor = value; Options.UseForeColor = true; } }
        public Color BorderColor { get => borderColor; set { borderColor = value; Options.UseBorderColor = true; } }
        public Font Font { get => font ?? Control.DefaultFont; set { font = value; Options.UseFont = true; } }

        public void Assign(AppearanceObject source)
        {
            if (source == null) return;
            backColor = source.backColor; foreColor = source.foreColor; borderColor = source.borderColor; font = source.font;
            BackColor2 = source.BackColor2;
            Options.UseBackColor = source.Options.UseBackColor; Options.UseForeColor = source.Options.UseForeColor;
            Options.UseFont = source.Options.UseFont; Options.UseTextOptions = source.Options.UseTextOptions;
            Options.UseBorderColor = source.Options.UseBorderColor;
            TextOptions.Assign(source.TextOptions);
        }

        public TextOptions GetTextOptions() => TextOptions;
        public StringFormat GetStringFormat() => TextOptions.GetStringFormat();
        public Font GetFont() => Font;
        public Color GetForeColor() => foreColor.IsEmpty ? SystemColors.WindowText : foreColor;
        public Color GetBackColor() => backColor.IsEmpty ? SystemColors.Window : backColor;

        public void DrawString(GraphicsCache cache, string text, Rectangle bounds)
        {
            if (string.IsNullOrEmpty(text)) return;
            using (var brush = new SolidBrush(GetForeColor()))
            using (var format = GetStringFormat())
                cache.Graphics.DrawString(text, GetFont(), brush, bounds, format);
        }

        public void FillRectangle(GraphicsCache cache, Rectangle bounds)
        {
            using (var brush = new SolidBrush(GetBackColor()))
                cache.Graphics.FillRectangle(brush, bounds);
        }

        /// <summary>
        /// Reset leaves UseBorderColor, BackColor2 and the text options as they are, while the
        /// DevExpress AppearanceObject.Reset returns every appearance setting to its default.
        /// </summary>
        public void Reset()
        {
            backColor = foreColor = borderColor = Color.Empty; font = null;
            Options.UseBackColor = Options.UseForeColor = Options.UseFont = Options.UseTextOptions = false;
        }

        static class Control { public static Font DefaultFont => System.Windows.Forms.Control.DefaultFont; }
    }

    /// <summary>How a value is shown: a .NET format string used with the given FormatType.</summary>
    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = string.Empty;
        public IFormatProvider Format { get; set; }

        public string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return string.Empty;
            if (FormatType == FormatType.None || string.IsNullOrEmpty(FormatString)) return Convert.ToString(value);
            try
            {
                return FormatString.Contains("{")
                    ? string.Format(Format, FormatString, value)
                    : (value is IFormattable f ? f.ToString(FormatString, Format) : value.ToString());
            }
            catch (FormatException)
            {
                return Convert.ToString(value);
            }
        }
    }
}

namespace DevExpress.Utils.Drawing
{
    /// <summary>The graphics a custom-draw handler paints on, with the painter helpers.</summary>
    public class GraphicsCache : IDisposable
    {
        public GraphicsCache(Graphics graphics) { Graphics = graphics; }
        public Graphics Graphics { get; }
        public DevExpress.Utils.Paint.XPaint Paint { get; set; } = new DevExpress.Utils.Paint.XPaint();
        /// <summary>
        /// Dispose does nothing in this stub, while the DevExpress GraphicsCache releases the pens,
        /// brushes and fonts it has cached.
        /// </summary>
        public void Dispose() { }
    }
}

namespace DevExpress.Utils.Drawing.Helpers
{
    internal static class NamespaceAnchor { }
}

namespace DevExpress.Utils.Paint
{
    public class XPaint
    {
        /// <summary>Draws text with the part that matches <paramref name="match"/> from
        /// <paramref name="index"/> on in the highlight colours.</summary>
        public void DrawMultiColorString(GraphicsCache cache, Rectangle bounds, string text, string match, AppearanceObject appearance,
            StringFormat format, Color highlightFore, Color highlightBack, bool caseSensitive, int index)
        {
            if (string.IsNullOrEmpty(text)) return;
            var g = cache.Graphics;
            var font = appearance.GetFont();
            if (index < 0 || string.IsNullOrEmpty(match) || index + match.Length > text.Length)
            {
                using (var brush = new SolidBrush(appearance.GetForeColor())) g.DrawString(text, font, brush, bounds, format);
                return;
            }
            string before = text.Substring(0, index), hit = text.Substring(index, match.Length), after = text.Substring(index + match.Length);
            using (var plain = new StringFormat(format) { FormatFlags = format.FormatFlags | StringFormatFlags.MeasureTrailingSpaces })
            {
                plain.Alignment = StringAlignment.Near;
                float x = bounds.X;
                foreach (var part in new[] { before, hit, after })
                {
                    if (part.Length == 0) continue;
                    float w = g.MeasureString(part, font, bounds.Width, plain).Width;
                    var r = new RectangleF(x, bounds.Y, Math.Max(0, bounds.Right - x), bounds.Height);
                    if (ReferenceEquals(part, hit))
                    {
                        using (var back = new SolidBrush(highlightBack)) g.FillRectangle(back, x, bounds.Y, Math.Min(w, r.Width), bounds.Height);
                        using (var fore = new SolidBrush(highlightFore)) g.DrawString(part, font, fore, r, plain);
                    }
                    else
                        using (var fore = new SolidBrush(appearance.GetForeColor())) g.DrawString(part, font, fore, r, plain);
                    x += w;
                    if (x >= bounds.Right) break;
                }
            }
        }
    }
}

namespace DevExpress.Utils.Text
{
    public class MultiColorDrawStringParams
    {
        public MultiColorDrawStringParams(AppearanceObject appearance) { Appearance.Assign(appearance); }
        public Rectangle Bounds { get; set; }
        public string Text { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }
}

namespace DevExpress.LookAndFeel
{
    using DevExpress.Utils;

    public class UserLookAndFeel
    {
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel();
        public string SkinName { get; set; } = "DevExpress Style";
        public bool UseDefaultLookAndFeel { get; set; } = true;
        /// <summary>
        /// SetSkinStyle only stores the name; in DevExpress it also applies the skin and raises
        /// StyleChanged, so the controls repaint in the new skin.
        /// </summary>
        public void SetSkinStyle(string skinName) { SkinName = skinName; }
    }

    public static class LookAndFeelHelper
    {
        /// <summary>The colours that mark the found text in a searched grid.</summary>
        public static AppearanceObject GetHighlightSearchAppearance(UserLookAndFeel lookAndFeel, bool useDefault)
        {
            // Both arguments are ignored and the colours are always black on gold, whereas
            // DevExpress takes the search highlight colours from the current skin.
            var appearance = new AppearanceObject();
            appearance.ForeColor = Color.Black;
            appearance.BackColor = Color.Gold;
            return appearance;
        }
    }
}

namespace DevExpress.XtraEditors.ViewInfo
{
    using DevExpress.Utils;

    public class BaseEditViewInfo
    {
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; set; } = DevExpress.LookAndFeel.UserLookAndFeel.Default;
        public AppearanceObject PaintAppearance { get; } = new AppearanceObject();
        public TextOptions DefaultTextOptions { get; } = new TextOptions();
        public object EditValue { get; set; }
        public string DisplayText { get; set; }
        public Rectangle Bounds { get; set; }
    }

    public class TextEditViewInfo : BaseEditViewInfo
    {
        public bool UseHighlightSearchAppearance { get; set; }
    }
}
