/*
 * Shows the user mapping window over a view model passed in by the caller; both the view model's
 * close event and the button handler simply close it, leaving DialogResult unset.
 */
namespace Palladium.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for UserMapping.xaml
    /// </summary>
    public partial class UserMapping : Palladium.Views.ViewBase
    {
        private ViewModels.ViewModels.ControlPanel.CompanySetup.UserMappingViewModel _userMappingViewModel;
        public UserMapping(ViewModels.ViewModels.ControlPanel.CompanySetup.UserMappingViewModel userMappingViewModel)
        {
            InitializeComponent();
            _userMappingViewModel = userMappingViewModel;
            _userMappingViewModel.EventCloseForm += UsermappingViewModel_EventCloseForm;
            this.DataContext = _userMappingViewModel;
        }

        private void UsermappingViewModel_EventCloseForm()
        {
            Close();
        }

        private void Button_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            Close();
        }
    }
}
