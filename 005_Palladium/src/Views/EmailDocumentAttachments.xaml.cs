/*
 * A dialog for choosing email attachments for a document, bound to its view model. The view model
 * closes the window through an event whose accept flag becomes the dialog result. Whenever the
 * selection in a list view changes, the selected items are copied into a new collection and
 * assigned to the view model. The window is capped at the primary screen's maximised height, and
 * the close handler is detached in OnClosing.
 */
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for EmailDocumentAttachments.xaml
    /// </summary>
    public partial class EmailDocumentAttachments : ViewBase
    {
        public EmailDocumentAttachments(EmailDocumentAttachmentsViewModel emailDocumentAttachmentsViewMode)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _emailDocumentAttachmentsViewModel = emailDocumentAttachmentsViewMode;
            _emailDocumentAttachmentsViewModel.EventCloseForm += new EmailDocumentAttachmentsViewModel.DlgtCloseForm(EmailDocumentAttachmentsViewModel_EventCloseForm);
            this.DataContext = _emailDocumentAttachmentsViewModel;
        }

        private EmailDocumentAttachmentsViewModel _emailDocumentAttachmentsViewModel;

        #region Events

        /// <summary>
        /// Stores isOk as the dialog result for the caller, then closes.
        /// </summary>
        private void EmailDocumentAttachmentsViewModel_EventCloseForm(bool isOk)
        {
   
            this.DialogResult = isOk;
            this.Close();
        }
        /// <summary>
        /// Removes the close handler before base closing runs.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _emailDocumentAttachmentsViewModel.EventCloseForm -= new EmailDocumentAttachmentsViewModel.DlgtCloseForm(EmailDocumentAttachmentsViewModel_EventCloseForm);
            base.OnClosing(e);
        }
        #endregion Events

        /// <summary>
        /// Rebuilds the view model's selection from scratch on every change. If nothing is
        /// selected, an empty collection is assigned rather than null.
        /// </summary>
        private void ListView_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            ListView selectedItems = (ListView)sender;
            ObservableCollection<System.Windows.Forms.ListViewItem> newSelectedItems = new ObservableCollection<System.Windows.Forms.ListViewItem>();
            // The foreach loop casts each selected item to a Windows Forms ListViewItem, so any
            // item of another type throws InvalidCastException.
            foreach (System.Windows.Forms.ListViewItem item in selectedItems.SelectedItems)
            {
                newSelectedItems.Add(item);
            }
            // A new collection instance is assigned each time, so the view model's setter always
            // receives a different object and never one that was changed in place.
            _emailDocumentAttachmentsViewModel.SelectedAttachments = newSelectedItems;
        }
    }
}
