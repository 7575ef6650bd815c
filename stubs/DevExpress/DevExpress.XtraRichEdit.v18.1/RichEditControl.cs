// Stand-in for DevExpress.XtraRichEdit.RichEditControl (DevExpress.XtraRichEdit.v18.1): a WinForms
// text editor built on RichTextBox. Text, RTF and HTML text go in and out; HTML is kept as given
// and shown as its text, and edited text is given back as simple HTML paragraphs.
using System;
using System.ComponentModel;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace DevExpress.XtraRichEdit
{
    public enum RichEditViewType { Simple, Draft, PrintLayout }
    public enum PrintPreviewFormKind { Bar, Bars, Ribbon }
    public enum DocumentLayoutUnit { Document, Twip, Pixel }

    public class RichEditControlOptions
    {
        public class PrintingOptions { public PrintPreviewFormKind PrintPreviewFormKind { get; set; } }
        public class MailMergeOptions { public bool KeepLastParagraph { get; set; } }
        public class FieldsOptions { public bool UseCurrentCultureDateTimeFormat { get; set; } }
        public class CopyPasteOptions { public bool MaintainDocumentSectionSettings { get; set; } }

        public PrintingOptions Printing { get; } = new PrintingOptions();
        public MailMergeOptions MailMerge { get; } = new MailMergeOptions();
        public FieldsOptions Fields { get; } = new FieldsOptions();
        public CopyPasteOptions CopyPaste { get; } = new CopyPasteOptions();
    }

    public class RichEditControl : UserControl
    {
        readonly RichTextBox box = new RichTextBox { Dock = DockStyle.Fill, BorderStyle = BorderStyle.None, DetectUrls = true };
        string html;

        public RichEditControl()
        {
            Controls.Add(box);
            box.TextChanged += (s, e) => { if (!settingText) html = null; OnTextChanged(e); };
        }

        bool settingText;

        public RichEditControlOptions Options { get; } = new RichEditControlOptions();
        /// <summary>
        /// ActiveViewType, LayoutUnit, EnableToolTips and the Options values are only stored and
        /// are never read in this stub, while DevExpress changes its display and behaviour by them.
        /// </summary>
        public RichEditViewType ActiveViewType { get; set; }
        public bool EnableToolTips { get; set; }
        public object MenuManager { get; set; }
        public DocumentLayoutUnit LayoutUnit { get; set; }

        public bool ReadOnly { get => box.ReadOnly; set => box.ReadOnly = value; }

        [Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text
        {
            get => box.Text;
            set { html = null; Set(() => box.Text = value ?? string.Empty); }
        }

        public string RtfText
        {
            get => box.Rtf;
            set { html = null; Set(() => box.Rtf = value); }
        }

        /// <summary>The HTML last given when the text has not been edited since; otherwise the text as HTML paragraphs.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string HtmlText
        {
            get
            {
                // The formatting is lost here: edited text comes back as one plain paragraph for
                // each line, unlike DevExpress, which exports the document's formatting as HTML.
                if (html != null) return html;
                var sb = new StringBuilder("<html><body>");
                foreach (var line in box.Text.Replace("\r\n", "\n").Split('\n'))
                    sb.Append("<p>").Append(WebUtility.HtmlEncode(line)).Append("</p>");
                return sb.Append("</body></html>").ToString();
            }
            set
            {
                Set(() => box.Text = HtmlToText(value ?? string.Empty));
                html = value;
            }
        }

        void Set(Action action)
        {
            settingText = true;
            try { action(); } finally { settingText = false; }
        }

        static string HtmlToText(string value)
        {
            string s = Regex.Replace(value, @"<(script|style|head)[^>]*>.*?</\1>", string.Empty, RegexOptions.Singleline | RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"\r?\n", " ");
            s = Regex.Replace(s, @"<br\s*/?>", "\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"</(p|div|li|tr|h[1-6])\s*>", "\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"<[^>]+>", string.Empty);
            s = WebUtility.HtmlDecode(s);
            s = Regex.Replace(s, @"[ \t]+\n", "\n");
            return s.TrimEnd('\n');
        }
    }
}

namespace DevExpress.XtraRichEdit.UI
{
    /// <summary>Keeps the rich-edit bar items together with the editor they act on.</summary>
    public class RichEditBarController : Component, ISupportInitialize
    {
        public RichEditBarController() { }
        public RichEditBarController(IContainer container) { container?.Add(this); }
        public RichEditControl Control { get; set; }
        public System.Collections.Generic.List<DevExpress.XtraBars.BarItem> BarItems { get; } = new System.Collections.Generic.List<DevExpress.XtraBars.BarItem>();
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}

namespace DevExpress.XtraRichEdit.Design
{
    public class RepositoryItemRichEditStyleEdit : DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit { }
    public class RepositoryItemRichEditFontSizeEdit : DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit { }
}

namespace DevExpress.XtraRichEdit.Forms.Design
{
    public class RepositoryItemFloatingObjectOutlineWeight : DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit { }
    public class RepositoryItemBorderLineWeight : DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit { }
    public class RepositoryItemBorderLineStyle : DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit { }
}
