/*
 * Modal store picker that binds to the GAAPStoreSetupViewModel it is given and only reports the
 * outcome: Save closes with DialogResult true and Close with false, leaving any selection in the
 * bound view model.
 */
#region

using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;

#endregion

namespace Palladium.ControlPanel.CompanySetup
{
    public partial class GAAPCustomerPicker
    {
        private readonly GAAPStoreSetupViewModel _gaapStoreSetupViewModel;

        public GAAPCustomerPicker(GAAPStoreSetupViewModel gaapStoreSetupViewModel)
        {
            InitializeComponent();
            _gaapStoreSetupViewModel = gaapStoreSetupViewModel;
            DataContext = _gaapStoreSetupViewModel;
           
        }

        private void SaveButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();
        }

        private void CloseButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
            Close();
        }
    }
}
