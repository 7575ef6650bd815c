using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Shared;
using Palladium.ViewModels.SMS;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSCreditsCheck.xaml
    /// </summary>
    public partial class SMSCreditsCheck : ViewBase
    {
        CreditsCheckViewModel _creditsCheckViewModel;
        public SMSCreditsCheck()
        {
            InitializeComponent();
            //Ensures that the SMS Credits Check does not longer than the screen
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            // Height is capped at the primary screen's maximized height so the window cannot grow
            // past the screen.
            _creditsCheckViewModel = new CreditsCheckViewModel();
            this.DataContext = _creditsCheckViewModel;
        }

        
    }
}
