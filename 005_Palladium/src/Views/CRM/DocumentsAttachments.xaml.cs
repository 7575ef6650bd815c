/*
 * Attachment dialog whose view model is supplied by the caller. Files dropped onto lvFiles are
 * passed to the view model's AddFiles, and the view model reads the current list selection back
 * through eventGetSelectedItemsFiles. When the view model raises eventCloseAddFormCRMActivity, the
 * window reports the given status as its DialogResult and closes.
 */
using Microsoft.Win32;
using Palladium.ViewModels.CRM;
using Palladium.ViewModels;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for DocumentsAttachments.xaml
    /// </summary>
    public partial class DocumentsAttachments : ViewBase
    {
        DocumentsAttachmentsViewModel _documentsAttachmentsViewModel;
        #region Constructor

        /// <summary>
        /// Class constructor
        /// </summary>
        public DocumentsAttachments(DocumentsAttachmentsViewModel documentsAttachmentsViewModel)
        {
            InitializeComponent();
            _documentsAttachmentsViewModel = documentsAttachmentsViewModel;
            this.DataContext = _documentsAttachmentsViewModel;
            _documentsAttachmentsViewModel.eventCloseAddFormCRMActivity += _documentsAttachmentsViewModel_eventCloseAddFormCRMActivity;
            _documentsAttachmentsViewModel.eventGetSelectedItemsFiles += _documentsAttachmentsViewModel_eventGetSelectedItemsFiles;
        }

        /// <summary>
        /// Converts each selected list item to a string with ToString, in SelectedItems order. With
        /// nothing selected, it returns an empty list rather than null.
        /// </summary>
        private List<string> _documentsAttachmentsViewModel_eventGetSelectedItemsFiles()
        {
            List<string> lstFiles = new List<string>();
            foreach(var item in lvFiles.SelectedItems)
            {
                lstFiles.Add(item.ToString());
            }
            return lstFiles;
        }

        private void lvFiles_Drop(object sender, DragEventArgs e)
        {
            // GetData returns null when the drop carries no file list, and that null is passed on
            // to AddFiles unchanged.
            var filePaths = (string[])e.Data.GetData(DataFormats.FileDrop);
            _documentsAttachmentsViewModel.AddFiles(filePaths);
        }

        #endregion
        private void _documentsAttachmentsViewModel_eventCloseAddFormCRMActivity(bool status)
        {
            // WPF accepts a DialogResult only on a window opened with ShowDialog, so the caller
            // must show this window modally.
            this.DialogResult = status;
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
        }
    }
}
