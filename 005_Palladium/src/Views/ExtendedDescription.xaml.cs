/*
 * Edits an extended description that ExtendedDescriptionViewModel holds as HTML. The constructor
 * loads the stored HTML into the editor. A toolbar button toggles HTMLFormat between "Html" and
 * "Preview", moving the content between rendered and plain-text form. The view model's
 * EventExtendedDescription ends the dialog, and the editor's content is written back only on
 * accept.
 */
using DevExpress.Xpf.Bars;
using Palladium.ViewModels;
using System.Windows;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for ExtendedDescription.xaml
    /// </summary>
    public partial class ExtendedDescription : ViewBase
    {
        ExtendedDescriptionViewModel _extendedDescriptionViewModel;

        public ExtendedDescription(ExtendedDescriptionViewModel extendedDescriptionViewModel)
        {
            InitializeComponent();
            // Caps the window at the primary screen's maximized height so a long description
            // cannot push it past the screen.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            // Theme errors are swallowed, so the window still opens with the default toolbar look.
            try { DevExpress.Xpf.Core.ThemeManager.SetTheme(barManager1, DevExpress.Xpf.Core.Theme.Office2013); }
            catch { }

            this.DataContext = extendedDescriptionViewModel;

            _extendedDescriptionViewModel = extendedDescriptionViewModel;
            _extendedDescriptionViewModel.EventExtendedDescription += ExtendedDescriptionViewModel_EventExtendedDescription;

            if (!string.IsNullOrEmpty(_extendedDescriptionViewModel.Description))
            {
                // A throwaway editor parses the HTML and yields RTF, which is inserted at the
                // visible editor's caret; an empty description skips this.
                DevExpress.Xpf.RichEdit.RichEditControl richEditControl2 = new DevExpress.Xpf.RichEdit.RichEditControl();
                richEditControl2.HtmlText = _extendedDescriptionViewModel.Description;

                this.richEditControl1.Document.InsertRtfText(this.richEditControl1.Document.CaretPosition, richEditControl2.RtfText);
            }
        }

        private void ExtendedDescriptionViewModel_EventExtendedDescription(bool isOk)
        {
            if (isOk)
                _extendedDescriptionViewModel.Description = _extendedDescriptionViewModel.HTMLFormat == "Preview" ? richEditControl1.Text : richEditControl1.HtmlText;

            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _extendedDescriptionViewModel.EventExtendedDescription -= ExtendedDescriptionViewModel_EventExtendedDescription;
            base.OnClosing(e);
        }

        private void BarButtonItem_ItemClick(object sender, ItemClickEventArgs e)
        {
            if (_extendedDescriptionViewModel.HTMLFormat == "Html")
            {
                _extendedDescriptionViewModel.HTMLFormat = "Preview";
                // HTML markup becomes literal text, so Preview shows the source; the else branch
                // renders that text as HTML again.
                richEditControl1.Text = richEditControl1.HtmlText;
            }
            else
            {
                _extendedDescriptionViewModel.HTMLFormat = "Html";
                richEditControl1.HtmlText = richEditControl1.Text;
            }
        }
    }
}
