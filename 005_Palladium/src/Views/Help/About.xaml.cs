/*
 * About dialog whose title is built from the application product name. It hands display to an
 * AboutViewModel and opens modal registration windows when that view model raises its two
 * registration events, passing each one the trimmed key code.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.Help;
using Palladium.Help.SoftwareLicensing;
using Palladium.Common.Shared;

namespace Palladium.Views.Help
{
    /// <summary>
    /// Interaction logic for About.xaml
    /// </summary>
    public partial class About : ViewBase
    {

        /// <summary>
        /// Created in the constructor, but only set as DataContext once the window has loaded.
        /// </summary>
        private AboutViewModel _aboutViewModel;

        public About()
        {
            InitializeComponent();
           // The handler is attached before the view model exists, which is harmless because
           // Loaded cannot fire until the constructor has returned.
           this.Loaded += new RoutedEventHandler(About_Loaded);
            _aboutViewModel = new AboutViewModel();
            _aboutViewModel.EventOpenRegistrationDetails += new AboutViewModel.DlgtRegistrationDetails(_aboutViewModel_EventOpenRegistrationDetails);
            _aboutViewModel.EventOpenUserRegistrationDetails += new AboutViewModel.DlgtUserRegistrationDetails(_aboutViewModel_EventOpenUserRegistrationDetails);
            Title = "About " + SystemVariables.ApplicationProductName;
        }

        void About_Loaded(object sender, RoutedEventArgs e)
        {
            this.DataContext = _aboutViewModel;
        }

        void _aboutViewModel_EventOpenUserRegistrationDetails(string KeyCode)
        {
            // Trimming drops leading and trailing whitespace, so a key of " AB12 " arrives as
            // "AB12".
            var activationWindow = new UserActivationDetails(KeyCode.Trim());
            // ShowDialog blocks this handler until the user closes the details window.
            activationWindow.ShowDialog();
        }

        void _aboutViewModel_EventOpenRegistrationDetails(string KeyCode)
        {
            var activationWindow = new RegistrationDetails(KeyCode.Trim());
            activationWindow.ShowDialog();
        }
    
    }
}
