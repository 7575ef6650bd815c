/*
 * Hosts a file list for a FileBrowserViewModel. The constructor binds the view model as
 * DataContext and subscribes to its two events. Through these events the view model can ask the
 * window to close, or ask for the list's selected items as strings. Files dropped on the list are
 * handed to the view model's AddFiles. On closing, the window unsubscribes both handlers and has
 * the view model remove the files in its FileList.
 */
using System.Collections.Generic;
using System.Windows;
using System.ComponentModel;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for FileBrowser.xaml
    /// </summary>
    public partial class FileBrowser : ViewBase
    {
        private FileBrowserViewModel _fileBrowserViewModel;
        public FileBrowser(FileBrowserViewModel fileBrowserViewModel)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _fileBrowserViewModel = fileBrowserViewModel;
            _fileBrowserViewModel.eventCloseForm += new FileBrowserViewModel.dlgtCloseForm(FileBrowserViewModel_eventCloseShipmentsForm);
            _fileBrowserViewModel.eventGetSelectedItems += new FileBrowserViewModel.dlgtGetSelectedItems(FileBrowserViewModel_eventGetSelectedItems);
            this.DataContext = _fileBrowserViewModel;
        }

        /// <summary>
        /// Returns the ToString text of each selected list item in SelectedItems order, or an empty
        /// list when nothing is selected.
        /// </summary>
        List<string> FileBrowserViewModel_eventGetSelectedItems()
        {
            List<string> selectedItems = new List<string>();
            foreach (var item in lvFiles.SelectedItems)
            {
                selectedItems.Add(item.ToString());
            }
            return selectedItems;
        }

        private void lvFiles_Drop(object sender, DragEventArgs e)
        {
            var FilesDragged = (string[])e.Data.GetData(DataFormats.FileDrop);
            _fileBrowserViewModel.AddFiles(FilesDragged);
        }

        void FileBrowserViewModel_eventCloseShipmentsForm()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _fileBrowserViewModel.eventCloseForm -= new FileBrowserViewModel.dlgtCloseForm(FileBrowserViewModel_eventCloseShipmentsForm);
            _fileBrowserViewModel.eventGetSelectedItems -= new FileBrowserViewModel.dlgtGetSelectedItems(FileBrowserViewModel_eventGetSelectedItems);
            // Passes a new list built from FileList, so the removal works from a snapshot that
            // later changes to FileList do not touch.
            _fileBrowserViewModel.RemoveLocalFiles(new List<string>(_fileBrowserViewModel.FileList));
            base.OnClosing(e);
        }

    }
}
