/*
 * Location picker dialog, class InvLocationPicker, bound to a view model supplied by the caller.
 * Its EventPickLocation sets DialogResult to the OK/Cancel flag and closes the window, and
 * OnClosing detaches that handler.
 */
using Palladium.ViewModels;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for InvLocationPicker.xaml
    /// </summary>
    public partial class InvLocationPicker : ViewBase
    {
        InvLocationPickerViewModel _invLocationPickerViewModel;

        #region Constructor
        public InvLocationPicker(InvLocationPickerViewModel invLocationPickerViewModel)
        {
            InitializeComponent();
            // Limits the height to the maximized primary screen height, as WHCompare does.
            MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _invLocationPickerViewModel = invLocationPickerViewModel;
            _invLocationPickerViewModel.EventPickLocation += InvLocationPickerViewModel_EventPickLocation;
            DataContext = _invLocationPickerViewModel;
            
        }
        #endregion
        #region PrivateMethods
        private void InvLocationPickerViewModel_EventPickLocation(bool isOk)
        {
            // The caller's ShowDialog returns isOk; true means a location was chosen in the view
            // model.
            DialogResult = isOk;
            Close();
        }
        #endregion
        protected override void OnClosing(CancelEventArgs e)
        {
            _invLocationPickerViewModel.EventPickLocation -= InvLocationPickerViewModel_EventPickLocation;
            base.OnClosing(e);
        }
    }
}
