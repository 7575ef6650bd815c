/*
 * Modal department picker over a GAAPStoreSetupViewModel passed in by its opener. The window holds
 * no selection logic of its own and only closes with DialogResult true for Save or false for
 * Close, so any choice lives in the shared view model.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;

namespace Palladium.ControlPanel.CompanySetup
{
    public partial class GAAPDepartmentPicker
    {
        private readonly GAAPStoreSetupViewModel _gaapStoreSetupViewModel;

        public GAAPDepartmentPicker(GAAPStoreSetupViewModel gaapStoreSetupViewModel)
        {
            InitializeComponent();
            _gaapStoreSetupViewModel = gaapStoreSetupViewModel;
            DataContext = _gaapStoreSetupViewModel;
        }

        private void CloseButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
            Close();
        }

        private void SaveButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();
        }
    }
}
