/*
 * Shows a tax definition picker bound to TaxDefPickerViewModel, capped at the primary screen's
 * maximized height. The view model ends it by raising EventCloseTaxDefPickerForm, and the event's
 * flag becomes the dialog result. The subscription is dropped on closing.
 */
using System.Windows;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for TaxDefPicker.xaml
    /// </summary>
    public partial class TaxDefPicker : ViewBase
    {
        private TaxDefPickerViewModel _taxDefPickerViewModel;

        public TaxDefPicker(TaxDefPickerViewModel taxDefPickerViewModel)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            _taxDefPickerViewModel = taxDefPickerViewModel;
            _taxDefPickerViewModel.EventCloseTaxDefPickerForm += TaxDefPickerViewModel_EventCloseTaxDefPickerForm;

            this.DataContext = _taxDefPickerViewModel;
        }

        private void TaxDefPickerViewModel_EventCloseTaxDefPickerForm(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Without this, the view model would still hold this closed window through the
            // handler.
            _taxDefPickerViewModel.EventCloseTaxDefPickerForm -= TaxDefPickerViewModel_EventCloseTaxDefPickerForm;
            base.OnClosing(e);
        }

    }
}
