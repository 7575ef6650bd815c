/*
 * Hosts a modal picker bound to a CenterPickerViewModel. The view model ends the dialog by raising
 * EventPickCenterForm, and the event's flag becomes the dialog result. The handler is detached on
 * closing, so the view model stops referencing or closing this window.
 */
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CenterPicker.xaml
    /// </summary>
    public partial class CenterPicker : ViewBase
    {
        private CenterPickerViewModel _centerPickerViewModel;

        public CenterPicker(CenterPickerViewModel centerPickerViewModel)
        {
            InitializeComponent();

            _centerPickerViewModel = centerPickerViewModel;

            this.DataContext = _centerPickerViewModel;
            _centerPickerViewModel.EventPickCenterForm += _centerPickerViewModel_EventPickCenterForm;
        }

        private void _centerPickerViewModel_EventPickCenterForm(bool isOk)
        {
            // The caller of ShowDialog sees true as an accepted pick and false as cancelled.
            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _centerPickerViewModel.EventPickCenterForm -= _centerPickerViewModel_EventPickCenterForm;
            base.OnClosing(e);
        }


    }
}
