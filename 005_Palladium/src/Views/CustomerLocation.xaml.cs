/*
 * A customer shipping-location dialog bound to a shipping location view model. The view model
 * raises an event to open a modal province picker and another to close the window with an accept
 * flag. After the province picker is accepted, the view model's province list is refreshed. If a
 * system setting makes state or province mandatory, the required-field indicator is then updated
 * from the current selection. The handlers are attached in the constructor and detached in
 * OnClosing.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CustomerLocation.xaml
    /// </summary>
    public partial class CustomerLocation : ViewBase
    {

        #region private variable
        private ShippingLocationViewModel _shippingLocationViewModel;
        private Province _province;
        #endregion private variable

        #region constructor
        public CustomerLocation(ShippingLocationViewModel shippingLocationViewModel)
        {
            InitializeComponent();
            _shippingLocationViewModel = shippingLocationViewModel;
            this.DataContext = _shippingLocationViewModel;
            _shippingLocationViewModel.EventOpenProvincePickerForm += new ShippingLocationViewModel.DlgtOpenProvincePickerForm(_shippingLocationViewModel_EventOpenProvincePickerForm);           
            _shippingLocationViewModel.EventCloseCustomerLocationForm += new ShippingLocationViewModel.DlgtCloseCustomerLocationForm(_shippingLocationViewModel_EventCloseCustomerLocationForm);
        }
        #endregion Constructor

        #region Methods
        private void _shippingLocationViewModel_EventOpenProvincePickerForm()
        {
            _province = new Province();
            bool? result = _province.ShowDialog();


            // A cancelled or dismissed picker (false or null) leaves the province list and the
            // required indicator unchanged.
            if( result == true )
            {
                // Reloads the view model's provinces so that any change made in the Province
                // window shows in this form.
                _shippingLocationViewModel.RefreshProvince();

                // The required indicator is updated only when the system setting makes state or
                // province mandatory; otherwise it keeps its value.
                if (Palladium.Common.Shared.SystemVariables.PL_StateProvMandatory)
                {
                    // For example, with the setting on and no province selected after the refresh,
                    // the required marker becomes visible; once a province is selected it is
                    // hidden.
                    if (_shippingLocationViewModel.SelectedProvince == null)
                        _shippingLocationViewModel.IsRequiredProvinceVisible = true;
                    else
                        _shippingLocationViewModel.IsRequiredProvinceVisible = false;
                }

            }
        }

        // ********************************************************** Start: Methods ********************************************************** //

        // ---------------------------------- Start: Window Methods ---------------------------------- //
        private void _shippingLocationViewModel_EventCloseCustomerLocationForm(bool isOk)
        {
            // isOk becomes the value returned by ShowDialog for the caller.
            this.DialogResult = isOk;
            this.Close();
        }
   
        #endregion Methods
        #region OnClosing
        /// <summary>
        /// Both handlers are detached; base closing is not called here.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _shippingLocationViewModel.EventOpenProvincePickerForm -= new ShippingLocationViewModel.DlgtOpenProvincePickerForm(_shippingLocationViewModel_EventOpenProvincePickerForm);
            _shippingLocationViewModel.EventCloseCustomerLocationForm -= new ShippingLocationViewModel.DlgtCloseCustomerLocationForm(_shippingLocationViewModel_EventCloseCustomerLocationForm);
        }
        #endregion OnClosing
       
    }
}
