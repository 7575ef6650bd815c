using System.Net;
using System.Windows.Controls;
using HtmlAgilityPack;

namespace Palladium.CustomControls
{
    /// <summary>
    /// The notes editor of the workshop and quotation forms. RichEditText is the stored (HTML) text;
    /// RichEditString is the same text as plain text, which the view models use to store a plain copy.
    /// </summary>
    public class RichTextEditControl : UserControl
    {
        private readonly TextBox _editor = new TextBox { AcceptsReturn = true, TextWrapping = System.Windows.TextWrapping.Wrap, VerticalScrollBarVisibility = ScrollBarVisibility.Auto };
        private string _richEditText;

        public RichTextEditControl()
        {
            _editor.TextChanged += (s, e) =>
            {
                if (_editor.Text != RichEditString)
                    _richEditText = WebUtility.HtmlEncode(_editor.Text).Replace("\r\n", "<br/>").Replace("\n", "<br/>");
            };
            Content = _editor;
        }

        public string RichEditText
        {
            get => _richEditText;
            set
            {
                _richEditText = value;
                _editor.Text = RichEditString;
            }
        }

        public string RichEditString
        {
            get
            {
                if (string.IsNullOrEmpty(_richEditText)) return string.Empty;
                var doc = new HtmlDocument();
                doc.LoadHtml(_richEditText.Replace("<br/>", "\n").Replace("<br>", "\n").Replace("</p>", "</p>\n"));
                return HtmlEntity.DeEntitize(doc.DocumentNode.InnerText).Trim();
            }
        }
    }
}
