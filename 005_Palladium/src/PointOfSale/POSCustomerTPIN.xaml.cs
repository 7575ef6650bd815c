/*
 * Asks for a customer TPIN in a window bound to POSCustomerTPINViewModel, which closes it by
 * raising eventCloseform with the result that becomes DialogResult. The handler is attached in the
 * constructor and detached in OnClosing, where CustomerTPIN is also emptied.
 */
using Palladium.CustomControls;
using Palladium.CustomControls.Keyboard;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.Views;
using System.ComponentModel;
using System.Windows;

namespace Palladium.PointOfSale
{
    public partial class POSCustomerTPIN : ViewBase
    {
        POSCustomerTPINViewModel posCustomerTPINViewModel;

        public POSCustomerTPIN(POSCustomerTPINViewModel POSCustomerTPINViewModel)
        {
            InitializeComponent();
            posCustomerTPINViewModel = POSCustomerTPINViewModel;
            posCustomerTPINViewModel.eventCloseform += new POSCustomerTPINViewModel.DlgtEventCloseForm(EventCloseForm);
            this.DataContext = posCustomerTPINViewModel;
            // Focus starts in the TPIN box so the user can type at once.
            txtCustomerTPIN.Focus();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Emptied on every close, whether the result was OK or not.
            posCustomerTPINViewModel.CustomerTPIN = string.Empty;
            // Removing a new delegate works because delegates compare equal by target and method,
            // so this detaches the handler added in the constructor.
            posCustomerTPINViewModel.eventCloseform -= new POSCustomerTPINViewModel.DlgtEventCloseForm(EventCloseForm);
        }

        private void EventCloseForm(bool isOk)
        {
            this.DialogResult = isOk;
            Close();
        }

        private void txtTPin_GotFocus(object sender, RoutedEventArgs e)
        {

            // Shows the on-screen keyboard only on touchscreen terminals.
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        private void txtTPin_LostFocus(object sender, RoutedEventArgs e)
        {

            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Hidden;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }
    }
}
