/*
 * File viewer dialog bound to a caller-supplied PODViewerViewModel. The view model calls back into
 * the window to close it with a result and to read the list view's selected items. On closing,
 * both handlers are detached and the view model is asked to remove its local files.
 */
using System.ComponentModel;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using System;

namespace Palladium.Views
{
    public partial class PODViewer : ViewBase
    {
        PODViewerViewModel _pODViewerViewModel;
        public PODViewer(PODViewerViewModel pODViewerViewModel)
        {
            InitializeComponent();
            _pODViewerViewModel = pODViewerViewModel;
            _pODViewerViewModel.eventCloseForm += new PODViewerViewModel.dlgtCloseForm(PODViewerViewModel_eventCloseForm);
            _pODViewerViewModel.eventGetSelectedItems += new PODViewerViewModel.dlgtGetSelectedItems(PODViewerViewModel_eventGetSelectedItems);
            DataContext = _pODViewerViewModel;
        }

        /// <summary>
        /// Builds a new list from each selected item's ToString text, and with nothing selected the
        /// list is empty.
        /// </summary>
        private List<String> PODViewerViewModel_eventGetSelectedItems()
        {
            List<string> fileNames = new List<string>();
            foreach (var item in lvFiles.SelectedItems)
            {
                fileNames.Add(item.ToString());
            }
            return fileNames;
        }

        private void lvFiles_Drop(object sender, DragEventArgs e)
        {
        }

        private void PODViewerViewModel_eventCloseForm(bool result)
        {
            DialogResult = result;
            Close();
        }
        
        protected override void OnClosing(CancelEventArgs e)
        {
            _pODViewerViewModel.eventCloseForm -= new PODViewerViewModel.dlgtCloseForm(PODViewerViewModel_eventCloseForm);
            _pODViewerViewModel.eventGetSelectedItems -= new PODViewerViewModel.dlgtGetSelectedItems(PODViewerViewModel_eventGetSelectedItems);
            // Passes a copy of FileList, so the list handed over stays fixed even if
            // RemoveLocalFiles changes FileList while it works.
            _pODViewerViewModel.RemoveLocalFiles(new List<string>(_pODViewerViewModel.FileList));
            base.OnClosing(e);
        }
    }
}
