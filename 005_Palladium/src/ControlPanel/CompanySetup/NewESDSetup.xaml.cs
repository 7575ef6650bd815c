/*
 * Shows the ESD setup window for a view model supplied by the caller, binding it as the data
 * context and closing when either the view model raises its close event or the button handler
 * runs.
 */
using Palladium.Common.Shared;
using Palladium.ViewModels;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;

namespace Palladium.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for NewESDSetup.xaml
    /// </summary>
    public partial class NewESDSetup : Palladium.Views.ViewBase
    {
        private NewESDSetupViewModel _newESDSetupViewModel;

        public NewESDSetup(NewESDSetupViewModel newESDSetupViewModel)
        {
            InitializeComponent();
            _newESDSetupViewModel = newESDSetupViewModel;
            _newESDSetupViewModel.EventCloseForm += NewESDSetupViewModel_EventCloseForm;
            DataContext = _newESDSetupViewModel;
        }

        /// <summary>
        /// Closes without setting DialogResult, unlike nothing else here.
        /// </summary>
        private void Button_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            Close();
        }

        private void NewESDSetupViewModel_EventCloseForm()
        {
            Close();
        }
    }
}
