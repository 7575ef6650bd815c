/*
 * Shows an advanced document search dialog bound to its view model. The view model ends the dialog
 * by raising EventPickDocAdvanceForm with an accept flag, which becomes the window's dialog
 * result. The subscription is removed on closing.
 */
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for DocumentAdvanceSearchPicker.xaml
    /// </summary>
    public partial class DocumentAdvanceSearchPicker : ViewBase
    {
        private VendorPicker _vendorPicker;
        private DocumentAdvanceSearchPickerViewModel _documentAdvanceSearchPickerViewModel;

        public DocumentAdvanceSearchPicker(DocumentAdvanceSearchPickerViewModel documentAdvanceSearchPickerViewModel)
        {
            InitializeComponent();

            _documentAdvanceSearchPickerViewModel = documentAdvanceSearchPickerViewModel;
            this.DataContext = _documentAdvanceSearchPickerViewModel;
            _documentAdvanceSearchPickerViewModel.EventPickDocAdvanceForm += _documentAdvanceSearchPickerViewModel_EventPickDocAdvanceForm;
        }

        private void _documentAdvanceSearchPickerViewModel_EventPickDocAdvanceForm(bool isOk)
        {
            // The caller of ShowDialog reads this flag to decide whether to use the view model's
            // state.
            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Unsubscribing here means a later raise from the view model cannot reach a closed
            // window.
            _documentAdvanceSearchPickerViewModel.EventPickDocAdvanceForm -= _documentAdvanceSearchPickerViewModel_EventPickDocAdvanceForm;
            base.OnClosing(e);
        }


    }
}
