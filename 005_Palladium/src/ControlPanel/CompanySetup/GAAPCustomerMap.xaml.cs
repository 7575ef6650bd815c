/*
 * Dialog that lets the user choose a customer for a GAAP import mapping, bound to a
 * GAAPImportViewModel it shares with its opener. The view model raises EventOpenCustomerPicker,
 * and this window answers by showing a CustomerPicker and copying the picked number and name into
 * its text boxes. The map button accepts the dialog only once a customer number is present. The
 * handler is attached in the constructor and detached on closing.
 */
#region

using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Editors;
using Palladium.ViewModels;
using Palladium.ViewModels.ViewModels.GeneralLedger;
using Palladium.Views;

#endregion

namespace Palladium.ControlPanel.CompanySetup
{
    public partial class GAAPCustomerMap : Views.ViewBase
    {
        private readonly GAAPImportViewModel _gAAPImportViewModel;

        public GAAPCustomerMap(GAAPImportViewModel gAAPImportViewModel)
        {
            InitializeComponent();
            _gAAPImportViewModel = gAAPImportViewModel;
            DataContext = _gAAPImportViewModel;
            _gAAPImportViewModel.EventOpenCustomerPicker += _gAAPImportViewModel_EventOpenCustomerPicker;
        }

        private void _gAAPImportViewModel_EventOpenCustomerPicker()
        {
            var customerViewModel = new CustomerPickViewModel(true, "", false, "","", false, 
                false,false,false);
            var customerPicker = new CustomerPicker(customerViewModel);
            // GetValueOrDefault treats a null dialog result as cancelled, so the boxes change only
            // on an explicit true.
            if (customerPicker.ShowDialog().GetValueOrDefault())
            {
                CustomerNumber.Text = customerViewModel.CustName;
                CustomerName.Text = customerViewModel.CustDesc;
            }
           
        }

        private void btnMAP_Click(object sender, RoutedEventArgs e)
        {
            if (string.IsNullOrEmpty(CustomerNumber.Text))
                return;
            DialogResult = true;
            Close();
        }

        private void Button_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching here drops the view model's reference to this window, so a later event
            // cannot open a picker for a closed dialog.
            _gAAPImportViewModel.EventOpenCustomerPicker -= _gAAPImportViewModel_EventOpenCustomerPicker;
            base.OnClosing(e);
        }
    }
}
