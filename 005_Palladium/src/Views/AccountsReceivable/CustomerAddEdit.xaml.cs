/*
 * Code-behind for the customer add/edit window. The constructor binds the window to a
 * CustomersViewModel and subscribes to that view model's events; each handler opens a dialog,
 * usually modal, on a child view model that the customer view model holds, then copies the result
 * back or asks it to refresh. Most handlers are removed again in OnClosing. Grid key and display
 * events and a short timer handle deleting rows, formatting amounts and telling a single click
 * from a double click on the file button.
 */
using Palladium.Common.Enums;
using Palladium.Common.Resources;
using Palladium.PointOfSale;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ControlPanel;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Threading;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for CustomerAddEdit.xaml
    /// </summary>
    public partial class CustomerAddEdit : ViewBase
    {
        #region Variable Declaration
        /// <summary>
        /// Delays the single-click action on the file button by 0.2 seconds, so that a second click
        /// can cancel it before Tick fires.
        /// </summary>
        private readonly DispatcherTimer _timer = new DispatcherTimer();
        /// <summary>
        /// The same view model is also the DataContext, so bindings in the XAML and these handlers
        /// read and write one shared state.
        /// </summary>
        private CustomersViewModel _customersViewModel;
        /// <summary>
        /// Dialog fields are replaced with a new window each time their event fires; the last one
        /// opened stays referenced here.
        /// </summary>
        private LinkedCustomer _linkedCustomer;
        private TaxDefPicker _taxDefPicker;
        private CustomerLocation _customerLocation;
        private CustomerContact _customerContact;
        private CustomerCategories _customerCategories;
        private CenterPicker _centerPicker;
        #endregion

        #region Constructors
        /// <summary>
        /// InitializeComponent must run first because it creates txtNotes, which the spell checker
        /// setup needs.
        /// </summary>
        public CustomerAddEdit(CustomersViewModel customersViewModel)
        {
            InitializeComponent();
            Common.Helpers.CommonFunctions.SetupSpellChecker(txtNotes);
            _customersViewModel = customersViewModel;
            DataContext = _customersViewModel;
            _customersViewModel.EventAddLinkedCustomer += _customersViewModel_EventAddLinkedCustomer;
            _customersViewModel.EventOpenTaxDefPickerForExemptForm += _customersViewModel_EventOpenTaxDefPickerForExemptForm;
            _customersViewModel.EventOpenTaxDefPickerForWTExemptForm += _customersViewModel_EventOpenTaxDefPickerForWTExemptForm;
            _customersViewModel.EventOpenShippingLocationForm += _customersViewModel_EventOpenShippingLocationForm;
            _customersViewModel.EventOpenCustomerContactForm += _customersViewModel_EventOpenCustomerContactForm;
            _customersViewModel.EventOpenInventoryPickerForm += _customersViewModel_EventOpenInventroyPickerForm;
            _customersViewModel.EventOpenCategoryForm += _customersViewModel_EventOpenCategoryForm;
            _customersViewModel.EventOpenProfitCenterForm += _customersViewModel_EventOpenProfitCenterForm;
            _customersViewModel.EventOpenGoogleMapForm += _customersViewModel_EventOpenGoogleMapForm;
            _customersViewModel.EventOpenProvinceForm += _customersViewModel_EventOpenProvinceForm;
            _customersViewModel.EventCloseCustomerAddEditForm += _customersViewModel_EventCloseCustomerAddEditForm;
            _customersViewModel.EventOpenCustomerRenumberForm += _customersViewModel_EventOpenCustomerRenumberForm;
            _customersViewModel.EventOpenCustItemImportExportForm += _customersViewModel_EventOpenCustItemImportExportForm;
            _customersViewModel.EventOpenImageViewer += _customersViewModel_EventOpenImageViewer;
            Loaded += WindowLoaded;

           
            // A second click inside this 0.2 second window arrives with ClickCount 2 and stops the
            // timer before it ticks.
            _timer.Interval = TimeSpan.FromSeconds(.2);
            _timer.Tick += Timer_Tick;
        }
        
        /// <summary>
        /// Shown modally and owned by this window, so it stays in front of it and blocks it until
        /// closed.
        /// </summary>
        private void _customersViewModel_EventOpenImageViewer(CommonImageViewerViewModel commonImageViewerViewModel)
        {
            var commonImageViewerPOS = new CommonImageViewerPOS(commonImageViewerViewModel);
            commonImageViewerPOS.Owner = this;
            commonImageViewerPOS.ShowDialog();
        }

        /// <summary>
        /// Delete removes every selected file after a Yes/No confirmation; with no selection, or on
        /// No, nothing is deleted.
        /// </summary>
        private void CustomerFile_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Delete)
            {
                if (_customersViewModel.SelectedFiles != null && _customersViewModel.SelectedFiles.Count > 0)
                {
                    // Ask confirmation before deleting the selected files
                    if (MessageBox.Show(Common.Shared.ExceptionMessage.DeleteSelectedFiles, Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        // The loop runs over a copy of the selection, so it is not affected by any
                        // change DeleteFile makes to SelectedFiles.
                        var selectedCustomerFiles = new System.Collections.ObjectModel.ObservableCollection<Entities.CustomSalesPersonFEntity>(_customersViewModel.SelectedFiles);

                        foreach (var file in selectedCustomerFiles)
                        {
                            _customersViewModel.DeleteFile(file.FileName);
                        }
                    }
                }
            }
        }

        #endregion

        #region Functions

        /// <summary>
        /// Handles the EventAddLinkedCustomer event of the _customersViewModel control.
        /// </summary>
        private void _customersViewModel_EventAddLinkedCustomer()
        {
            // On OK with a non-empty list, CustomerChildrens is rebuilt from the names of the
            // selected rows only; for example, three rows with two selected give a list of two
            // names. On OK with a null or empty list, the children are left as they were.
            _linkedCustomer = new LinkedCustomer(_customersViewModel.LinkedCustomerViewModelObj);
            bool? dialogResult = _linkedCustomer.ShowDialog();
            if (dialogResult == true)
            {
                if (_customersViewModel.LinkedCustomerViewModelObj.LinkedCustomers != null &&
                    _customersViewModel.LinkedCustomerViewModelObj.LinkedCustomers.Count > 0)
                {
                    _customersViewModel.CustomerChildrens = new System.Collections.Generic.List<string>();
                    foreach (var customerEntity in _customersViewModel.LinkedCustomerViewModelObj.LinkedCustomers)
                    {
                        if (customerEntity.IsRowSelected)
                        {
                            _customersViewModel.CustomerChildrens.Add(customerEntity.CustomerName);
                        }
                    }
                    // Called only after the new list is complete, so the view model sees the final
                    // set of children.
                    _customersViewModel.RefreshChildren();
                }
            }
            else
            {
                // Any result other than true, including closing the dialog, clears the linked
                // children.
                _customersViewModel.CustomerChildrens = new System.Collections.Generic.List<string>();
            }
        }

        /// <summary>
        /// Invokes the Tax Dialog Form for the Exempt Records
        /// </summary>
        private void _customersViewModel_EventOpenTaxDefPickerForExemptForm()
        {
            // Shares TaxDefPickerViewModelObj and the _taxDefPicker field with the withholding-tax
            // handler below. A tax is added only on OK with a non-empty PickedTax.
            _taxDefPicker = new TaxDefPicker(_customersViewModel.TaxDefPickerViewModelObj);
            bool? dialogResult = _taxDefPicker.ShowDialog();
            if (dialogResult == true && !string.IsNullOrEmpty(_customersViewModel.TaxDefPickerViewModelObj.PickedTax))
            {
                if (_customersViewModel.Exempt == null)
                {
                    // The collection is created on first use, so a customer without exemptions can
                    // hold null here.
                    _customersViewModel.Exempt = new System.Collections.ObjectModel.ObservableCollection<string>();
                }

                _customersViewModel.Exempt.Add(_customersViewModel.TaxDefPickerViewModelObj.PickedTax);
            }
        }

        /// <summary>
        /// Invokes the WT Tax Dialog Form for the WT Exempt Records
        /// </summary>
        private void _customersViewModel_EventOpenTaxDefPickerForWTExemptForm()
        {
            // Same flow as the exempt picker, but the picked tax goes into WTExempt, which is also
            // created on first use.
            _taxDefPicker = new TaxDefPicker(_customersViewModel.TaxDefPickerViewModelObj);
            bool? dialogResult = _taxDefPicker.ShowDialog();
            if (dialogResult == true && !string.IsNullOrEmpty(_customersViewModel.TaxDefPickerViewModelObj.PickedTax))
            {
                if (_customersViewModel.WTExempt == null)
                {
                    _customersViewModel.WTExempt = new System.Collections.ObjectModel.ObservableCollection<string>();
                }

                _customersViewModel.WTExempt.Add(_customersViewModel.TaxDefPickerViewModelObj.PickedTax);
            }
        }

        /// <summary>
        /// Handles the EventOpenShippingLocationForm event of the _customersViewModel control.
        /// </summary>
        private void _customersViewModel_EventOpenShippingLocationForm()
        {
            // Reads the first entry of CompanyOptionsFields, so that list must hold at least one
            // element or the indexer throws.
            _customersViewModel.ShippingLocationViewModelObj.ARDefSP = _customersViewModel.CompanyOptionsFields[0].ARDefSP;

            // The customer's own address is copied in only when a new location is added and none
            // exist yet.
            if (!_customersViewModel.IsEditShippingLocation && _customersViewModel.AllShippingLocations.Count == 0)
            {
                _customersViewModel.ShippingLocationViewModelObj.Street1Text = _customersViewModel.Street1Text;
                _customersViewModel.ShippingLocationViewModelObj.Street2Text = _customersViewModel.Street2Text;
                _customersViewModel.ShippingLocationViewModelObj.CityText = _customersViewModel.CityText;
                _customersViewModel.ShippingLocationViewModelObj.PostalText = _customersViewModel.PostalText;
                if (_customersViewModel.SelectedProvince != null)
                {
                    // Province, country and sales person are found by key in the shipping view
                    // model's own lists, so the selection is an item of those lists.
                    // FirstOrDefault leaves the selection null when no entry matches.
                    _customersViewModel.ShippingLocationViewModelObj.SelectedProvince =
                    _customersViewModel.ShippingLocationViewModelObj.AllProvinces.Where(x => x.Province == _customersViewModel.SelectedProvince.Province).FirstOrDefault();
                }
                if (_customersViewModel.SelectedCountryCombo != null)
                {
                    _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo =
                    _customersViewModel.ShippingLocationViewModelObj.AllCountries.Where(a => a.CountryCode == _customersViewModel.SelectedCountryCombo.CountryCode).FirstOrDefault();
                }
                if (_customersViewModel.SelectedSalesPersonsCombo != null)
                {
                    _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo =
                    _customersViewModel.ShippingLocationViewModelObj.AllSalesPersons.Where(a => a.SalesName == _customersViewModel.SelectedSalesPersonsCombo.SalesName).FirstOrDefault();
                }
            }

            // On OK the dialog's values either update the selected location or become a new one,
            // depending on IsEditShippingLocation.
            _customerLocation = new CustomerLocation(_customersViewModel.ShippingLocationViewModelObj);
            var dialogResult = _customerLocation.ShowDialog();
            if (dialogResult == true)
            {
                if (_customersViewModel.IsEditShippingLocation)
                {
                    // Throws InvalidUserOperationException with LocationExist if any existing
                    // location's CustomerName equals the entered name, which is compared
                    // untrimmed. The check runs before any field changes, so a rejected edit
                    // leaves the location untouched.
                    if (_customersViewModel.AllShippingLocations.Where(x => x.CustomerName == _customersViewModel.ShippingLocationViewModelObj.NameText).Any())
                    {
                        throw new Common.Helpers.InvalidUserOperationException(Common.Shared.ExceptionMessage.LocationExist);
                    }
                    // The index is taken before the fields change, and the updated object is
                    // written back at that same position at the end.
                    var index = _customersViewModel.AllShippingLocations.IndexOf(_customersViewModel.SelectedShippingLocation);
                    _customersViewModel.SelectedShippingLocation.LocationName = _customersViewModel.ShippingLocationViewModelObj.NameText.Trim();
                    _customersViewModel.SelectedShippingLocation.Street1 = _customersViewModel.ShippingLocationViewModelObj.Street1Text;
                    _customersViewModel.SelectedShippingLocation.Street2 = _customersViewModel.ShippingLocationViewModelObj.Street2Text;
                    _customersViewModel.SelectedShippingLocation.City = _customersViewModel.ShippingLocationViewModelObj.CityText;
                    // A null province, country or delivery route selection is stored as an empty
                    // string rather than null.
                    _customersViewModel.SelectedShippingLocation.Province = _customersViewModel.ShippingLocationViewModelObj.SelectedProvince != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedProvince.Province : string.Empty;
                    _customersViewModel.SelectedShippingLocation.Postal = _customersViewModel.ShippingLocationViewModelObj.PostalText;
                    _customersViewModel.SelectedShippingLocation.Country = _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo.CountryName : string.Empty;
                    _customersViewModel.SelectedShippingLocation.DelRouteCode = _customersViewModel.ShippingLocationViewModelObj.SelectedDelRoute != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedDelRoute.DelRouteCode : string.Empty;
                    // The delivery method is stored empty whenever the DeliveryMethodsCombo list
                    // contains the "- None -" entry; otherwise the selected method is stored.
                    _customersViewModel.SelectedShippingLocation.DelMethodCode = _customersViewModel.ShippingLocationViewModelObj.DeliveryMethodsCombo.Contains("- None -") ? string.Empty : _customersViewModel.ShippingLocationViewModelObj.SelectedDeliveryMethodsCombo;
                    if (_customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo != null)
                    {
                        // The first entry of AllSalesPersons counts as no sales person: choosing
                        // it stores an empty SalesName, and any other choice stores its name.
                        _customersViewModel.SelectedShippingLocation.SalesName = _customersViewModel.ShippingLocationViewModelObj.AllSalesPersons[0].SalesName == _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo.SalesName ? string.Empty : _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo.SalesName;
                    }
                    else
                    {
                        _customersViewModel.SelectedShippingLocation.SalesName = string.Empty;
                    }
                    _customersViewModel.SelectedShippingLocation.Distance = _customersViewModel.ShippingLocationViewModelObj.Distance;
                    _customersViewModel.SelectedShippingLocation.Number = _customersViewModel.ShippingLocationViewModelObj.NumberText;
                    _customersViewModel.AllShippingLocations[index] = _customersViewModel.SelectedShippingLocation;
                }
                else
                {
                    // New locations are rejected by the same untrimmed name check before the
                    // entity is created.
                    if (_customersViewModel.AllShippingLocations.Where(x => x.CustomerName == _customersViewModel.ShippingLocationViewModelObj.NameText).Any())
                    {
                        throw new Common.Helpers.InvalidUserOperationException(Common.Shared.ExceptionMessage.LocationExist);
                    }
                    // Built with the same field mapping as the edit branch, including the
                    // empty-string defaults for missing selections.
                    Entities.CustomerLocEntity customerLocObj = new Entities.CustomerLocEntity();
                    customerLocObj.LocationName = _customersViewModel.ShippingLocationViewModelObj.NameText.Trim();
                    customerLocObj.Street1 = _customersViewModel.ShippingLocationViewModelObj.Street1Text;
                    customerLocObj.Street2 = _customersViewModel.ShippingLocationViewModelObj.Street2Text;
                    customerLocObj.City = _customersViewModel.ShippingLocationViewModelObj.CityText;
                    customerLocObj.Province = _customersViewModel.ShippingLocationViewModelObj.SelectedProvince != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedProvince.Province : string.Empty;
                    customerLocObj.Postal = _customersViewModel.ShippingLocationViewModelObj.PostalText;
                    customerLocObj.Country = _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo.CountryName : string.Empty;
                    customerLocObj.DelRouteCode = _customersViewModel.ShippingLocationViewModelObj.SelectedDelRoute != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedDelRoute.DelRouteCode : string.Empty;
                    customerLocObj.DelMethodCode = _customersViewModel.ShippingLocationViewModelObj.DeliveryMethodsCombo.Contains("- None -") ? string.Empty : _customersViewModel.ShippingLocationViewModelObj.SelectedDeliveryMethodsCombo;
                    if (_customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo != null)
                    {
                        customerLocObj.SalesName = _customersViewModel.ShippingLocationViewModelObj.AllSalesPersons[0].SalesName == _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo.SalesName ? string.Empty : _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo.SalesName;
                    }
                    else
                    {
                        customerLocObj.SalesName = string.Empty;
                    }
                    customerLocObj.Number = _customersViewModel.ShippingLocationViewModelObj.NumberText;
                    customerLocObj.Distance = _customersViewModel.ShippingLocationViewModelObj.Distance;

                    _customersViewModel.AllShippingLocations.Add(customerLocObj);
                }
            }
        }

        /// <summary>
        /// Handles  the shipping location keydown event
        /// </summary>
        private void ShippingLocation_KeyDown(object sender, KeyEventArgs e)
        {
            // Delete on the shipping location grid hands removal to the view model, which decides
            // what is selected and deleted.
            if (e.Key == Key.Delete)
            {
                _customersViewModel.DeleteShippingLocation();
            }
        }

        /// <summary>
        /// Handles the EventOpenCustomerContactForm event of the _customersViewModel control.
        /// </summary>
        private void _customersViewModel_EventOpenCustomerContactForm()
        {
            // Contacts are refreshed only when the dialog returns true.
            _customerContact = new CustomerContact(_customersViewModel.CustomerContactViewModelObj);
            bool? dialogResult = _customerContact.ShowDialog();
            if (dialogResult == true)
            {
                _customersViewModel.RefreshContacts();
            }
        }

        /// <summary>
        /// Returns to the event raiser whether items were picked: false when the dialog is
        /// cancelled or closed, true once the results are passed to PopulateResultsToGrid.
        /// </summary>
        private bool _customersViewModel_EventOpenInventroyPickerForm(InventoryTypeFind invType, bool isCustomerFilter)
        {
            InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(invType, "", "", false, "REGULAR", "", isCustomerFilter, false, "", false, false);
            // Multi selection must be set before InitializeData and before the window is created.
            inventoryPickerViewModel.SelectionMode = EnumHelper.GetDescriptionAttribute(SelectionType.Multi, true);
            inventoryPickerViewModel.InitializeData(true);
            InventoryPicker inventoryPicker = new InventoryPicker(inventoryPickerViewModel);
            bool? dialogResult = inventoryPicker.ShowDialog();
            if (dialogResult != true)
            {
                return false;
            }

            _customersViewModel.PopulateResultsToGrid(inventoryPickerViewModel);

            return true;
        }

        private void _customersViewModel_EventOpenCustItemImportExportForm(string CustomerNumber)
        {
            // Unlike most handlers here, the grid is updated from the dialog's view model however
            // the dialog was closed.
            CustomersImportExportItemsViewModel customerItemsViewModel = new CustomersImportExportItemsViewModel(CustomerNumber);
            ControlPanel.CustomersImportExportItems customerItemImportExportForm = new ControlPanel.CustomersImportExportItems(customerItemsViewModel);
            customerItemImportExportForm.ShowDialog();
            _customersViewModel.UpdateCustomerItemToGrid(customerItemsViewModel);
        }

        /// <summary>
        /// Handles the EventOpenCategoryForm event of the _customersViewModel control.
        /// </summary>
        private void _customersViewModel_EventOpenCategoryForm()
        {
            // A new categories window is shown each time, and the category list is rebound after
            // it closes, whatever the result.
            _customerCategories = new CustomerCategories();
            _customerCategories.ShowDialog();
            _customersViewModel.BindCategories();
        }

        /// <summary>
        /// Handles the OnEventOpenProfitCenterForm event of the _customersViewModel control.
        /// </summary>
        private void _customersViewModel_EventOpenProfitCenterForm()
        {
            // Nothing changes unless the dialog returns true and a tree node is selected.
            _centerPicker = new CenterPicker(_customersViewModel.CenterPickerViewModelObj);
            bool? dialogResult = _centerPicker.ShowDialog();

            if (dialogResult == true && _customersViewModel.CenterPickerViewModelObj.SelectedCenterPickerTreeData != null)
            {
                // The "-None-" node clears the profit center: an empty name and a null CenterID.
                if (_customersViewModel.CenterPickerViewModelObj.SelectedCenterPickerTreeData.Node == "-None-")
                {
                    _customersViewModel.ProfitCenters = string.Empty;
                    _customersViewModel.CenterID = null;
                }
                else
                {
                    _customersViewModel.ProfitCenters = _customersViewModel.CenterPickerViewModelObj.CenterName;
                    _customersViewModel.CenterID = _customersViewModel.CenterPickerViewModelObj.CenterID;
                }
            }
        }

        /// <summary>
        ///  Handles the map form.
        /// </summary>
        private void _customersViewModel_EventOpenGoogleMapForm()
        {
            // Opened with Show, so the map is not modal and several can be open. SelectedProvince
            // and SelectedCountryCombo are read without null checks, so both must be set before
            // this event is raised.
            GoogleMaps GMwwindow = new GoogleMaps();
            GMwwindow.SetLocation(_customersViewModel.Street1Text, _customersViewModel.Street2Text, _customersViewModel.CityText, _customersViewModel.SelectedProvince.Province, _customersViewModel.SelectedCountryCombo.CountryName);
            GMwwindow.Show();

        }

        /// <summary>
        /// Mobile Number KeyDown Event
        /// </summary>
        private void MobileNumber_KeyDown(object sender, KeyEventArgs e)
        {
            // Setting Handled to true keeps the key from reaching the editor; when the test on the
            // Key value cast to char fails, the key passes through with Handled false.
            if (!char.IsNumber((char)e.Key) && !char.IsControl((char)e.Key) && e.Key != Key.OemPlus)
            {
                e.Handled = false;
            }
            else
            {
                e.Handled = true;
            }
        }

        private void _customersViewModel_EventOpenProvinceForm()
        {
            // The province list is refreshed after the editor closes, so the combo picks up any
            // changes made in it.
            Province window = new Province() { Owner = this };
            window.ShowDialog();
            _customersViewModel.RefreshProvince();
        }

        /// <summary>
        /// Lets the view model close this window without holding a reference to it.
        /// </summary>
        private void _customersViewModel_EventCloseCustomerAddEditForm()
        {
            Close();
        }

        /// <summary>
        /// Open CustomerRenumber
        /// </summary>
        private void _customersViewModel_EventOpenCustomerRenumberForm()
        {
            // The renumber window gets the whole customer view model rather than a child view
            // model.
            CustomerRenumber window = new CustomerRenumber(_customersViewModel);
            window.ShowDialog();
        }

        /// <summary>
        /// Handles the Closing event of the window control.
        /// </summary>
        /// <param name="e">The <see cref="System.ComponentModel.CancelEventArgs" /> instance containing the event data.</param>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Removing the handlers stops the view model from calling back into this window after
            // it closes, and lets the window be released if the view model lives on.
            _customersViewModel.EventAddLinkedCustomer -= _customersViewModel_EventAddLinkedCustomer;
            _customersViewModel.EventOpenTaxDefPickerForExemptForm -= _customersViewModel_EventOpenTaxDefPickerForExemptForm;
            _customersViewModel.EventOpenTaxDefPickerForWTExemptForm -= _customersViewModel_EventOpenTaxDefPickerForWTExemptForm;
            _customersViewModel.EventOpenInventoryPickerForm -= _customersViewModel_EventOpenInventroyPickerForm;
            _customersViewModel.EventOpenCategoryForm -= _customersViewModel_EventOpenCategoryForm;
            _customersViewModel.EventOpenProfitCenterForm -= _customersViewModel_EventOpenProfitCenterForm;
            _customersViewModel.EventOpenGoogleMapForm -= _customersViewModel_EventOpenGoogleMapForm;
            _customersViewModel.EventOpenProvinceForm -= _customersViewModel_EventOpenProvinceForm;
            _customersViewModel.EventCloseCustomerAddEditForm -= _customersViewModel_EventCloseCustomerAddEditForm;
            _customersViewModel.EventOpenCustomerRenumberForm -= _customersViewModel_EventOpenCustomerRenumberForm;
            _customersViewModel.EventOpenCustomerContactForm -= _customersViewModel_EventOpenCustomerContactForm;
            _customersViewModel.EventOpenShippingLocationForm -= _customersViewModel_EventOpenShippingLocationForm;
            _customersViewModel.EventOpenCustItemImportExportForm -= _customersViewModel_EventOpenCustItemImportExportForm;
        }

        /// <summary>
        /// To prevent the max length of the customercode from passing 
        /// </summary>
        private void txtCode_EditValueChanging(object sender, DevExpress.Xpf.Editors.EditValueChangingEventArgs e)
        {
            // A null value is allowed through; any value longer than 50 characters cancels the
            // edit, so a 51st typed character is rejected.
            if (e.NewValue == null)
            {
                return;
            }
            else
            {
                if (e.NewValue.ToString().Length > 50)
                {
                    e.IsCancel = true;
                }
            }
        }

        /// <summary>
        /// Only Decimal columns on data rows are touched. AmountF is blanked while foreign history
        /// is hidden and reformatted while it is shown.
        /// </summary>
        private void GridControl_CustomColumnDisplayText(object sender, DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal")
            {
                if (e.Row != null)
                {

                    if (!_customersViewModel.IsForeignHistoryVisible)
                    {
                        // exclude Foreign records in the grid
                        if (e.Column.FieldName == "AmountF")
                        {
                            e.DisplayText = string.Empty;
                        }
                    }
                    else
                    {
                        if (e.Column.FieldName == "AmountF")
                        {
                            // decimal.Parse uses the current culture and throws if the display
                            // text is not a number in that culture.
                            decimal num = decimal.Parse(e.DisplayText);
                            // The format keeps two to four decimals and groups thousands: 1234.5
                            // shows as 1,234.50 and 1234.56789 as 1,234.5679.
                            e.DisplayText = num.ToString("#,##0.00##");
                        }

                    }
                }
            }
        }


        private void CheckEdit_Checked(object sender, RoutedEventArgs e)
        {
            // Only the checked state triggers InvoiceMethodChanged; the Unchecked handler below
            // does nothing.
            _customersViewModel.InvoiceMethodChanged();
        }

        private void CheckEdit_Unchecked(object sender, RoutedEventArgs e)
        {


        }

        #endregion

        /// <summary>
        /// The first click starts the timer; a second click within 0.2 seconds stops it and opens
        /// the file dialog instead. So a double click opens only the file dialog, and a single
        /// click opens only the image viewer.
        /// </summary>
        private void Button_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            if (e.ClickCount == 2)
            {
                _timer.Stop();
                _customersViewModel.CustomerOpenFileDialog();
            }
            else
            {
                _timer.Start();
            }
        }

        private void Timer_Tick(object sender, EventArgs e)
        {
            // The timer is stopped before the viewer opens, so each single click opens the viewer
            // only once.
            _timer.Stop();
            _customersViewModel.openImageViewer();
        }
    }
}
