using System.Windows;
using Palladium.ViewModels.PointOfSale;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    ///     Shows what failed while setting up a terminal; Retry (true) runs the setup again, Cancel
    ///     (false) keeps the terminal as it is.
    /// </summary>
    public partial class TerminalSetupFailedStatus : ViewBase
    {
        public TerminalSetupFailedStatus(TerminalSetupViewModel terminalSetupViewModel)
        {
            InitializeComponent();
            DataContext = terminalSetupViewModel;
        }

        private void btnRetry_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
        }
    }
}
