/*
 * Shows the registration details for a key code. The key code is kept until the window's Loaded
 * event, and only then is the view model built from it and bound.
 */
using Palladium.ViewModels.ViewModels.Help.SoftwareLicensing;
using Palladium.Views;
using System.Windows;

namespace Palladium.Help.SoftwareLicensing
{

    public partial class RegistrationDetails : ViewBase
    {
        #region "Fields"

        private string keyCode = string.Empty;

        #endregion "Fields"

        #region "Constructor"
        public RegistrationDetails(string KeyCode)
        {
            InitializeComponent();
            keyCode = KeyCode;
            this.Loaded += RegistrationDetails_Loaded;
        }

        #endregion "Constructor"

        #region "Methods"

        private void RegistrationDetails_Loaded(object sender, RoutedEventArgs e)
        {
            // Because the view model is built in Loaded, the bindings have no DataContext until
            // the window has loaded.
            this.DataContext = new RegistrationDetailsViewModel(keyCode);
        }

        #endregion "Methods"
    }
}
