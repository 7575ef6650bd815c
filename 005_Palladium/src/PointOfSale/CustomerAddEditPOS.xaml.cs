/*
 * Turns requests raised by a CustomersViewModel into dialogs for a point-of-sale customer add and
 * edit window. The constructor makes the view model the DataContext and subscribes handlers to its
 * events. Each handler opens a child window on one of the view model's child view models, then
 * either copies the picked values back (tax exemptions, shipping locations, linked customers,
 * profit center) or asks the view model to refresh. OnClosing removes handlers from those events
 * so the view model stops calling into the closed window. The remaining handlers cover input:
 * Delete keys on grids, a 50-character code limit, amount formatting, a touchscreen keyboard,
 * sizing by screen width, and a timer that tells a single click from a double click.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.ComponentModel;

using DevExpress.Xpf.Editors.Validation;
using Palladium.Common;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.Common.Enums;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.Views;
using Palladium.Views.AccountsReceivable;
using System.Windows.Threading;
using DevExpress.Xpf.Editors;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls.Keyboard;
using Palladium.Views.ControlPanel;
using Palladium.ViewModels.ControlPanel;
using DevExpress.Xpf.Core;
using Palladium.ViewModels.HelperClasses;
using DevExpress.Xpf.Grid;


namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for CustomerAddEditPOS.xaml
    /// </summary>
    public partial class CustomerAddEditPOS : Palladium.Views.ViewBase
    {
        #region Private Member Field

        private CustomersViewModel _customersViewModel;
        private LinkedCustomer _linkedCustomer;
        private TaxDefPicker _taxDefPicker;
        private CustomerLocation _customerLocation;
        private CustomerContact _customerContact;
        private CustomerCategories _customerCategories;
        private CenterPicker _centerPicker;
        /// <summary>
        /// Shared by Button_PreviewMouseLeftButtonDown and Timer_Tick. A first click starts it, and
        /// a second click stops it before it can tick, so only an unanswered single click reaches
        /// Timer_Tick.
        /// </summary>
        private readonly DispatcherTimer _timer = new DispatcherTimer();

        #endregion

        #region Constuctors

        public CustomerAddEditPOS(CustomersViewModel customersViewModel)
        {
            // Must run before anything touches named XAML elements such as lblCode, which are null
            // until the markup is loaded.
            InitializeComponent();

            _customersViewModel = customersViewModel;
            // Bindings in the XAML resolve against the shared view model, so edits in this window
            // change the same object the caller passed in.
            this.DataContext = _customersViewModel;

            //Events
            _customersViewModel.EventAddLinkedCustomer += new CustomersViewModel.DlgtAddLinkedCustomer(_customersViewModel_EventAddLinkedCustomer);
            _customersViewModel.EventOpenTaxDefPickerForExemptForm += new CustomersViewModel.DlgtOpenTaxDefPickerForExemptForm(_customersViewModel_EventOpenTaxDefPickerForExemptForm);
            _customersViewModel.EventOpenTaxDefPickerForWTExemptForm += new CustomersViewModel.DlgtOpenTaxDefPickerForWTExemptForm(_customersViewModel_EventOpenTaxDefPickerForWTExemptForm);
            _customersViewModel.EventOpenShippingLocationForm += new CustomersViewModel.DlgtOpenShippingLocationForm(_customersViewModel_EventOpenShippingLocationForm);
            _customersViewModel.EventOpenCustomerContactForm += new CustomersViewModel.DlgtOpenCustomerContactForm(_customersViewModel_EventOpenCustomerContactForm);
            _customersViewModel.EventOpenInventoryPickerForm += new CustomersViewModel.DlgtOpenInventoryPickerForm(_customersViewModel_EventOpenInventroyPickerForm);
            _customersViewModel.EventOpenCategoryForm += new CustomersViewModel.DlgtOpenCategoryForm(_customersViewModel_EventOpenCategoryForm);
            _customersViewModel.EventOpenProfitCenterForm += new CustomersViewModel.DlgtOpenProfitCenterForm(_customersViewModel_EventOpenProfitCenterForm);
            _customersViewModel.EventOpenGoogleMapForm += new CustomersViewModel.DlgtOpenGoogleMapForm(_customersViewModel_EventOpenGoogleMapForm);
            _customersViewModel.EventOpenProvinceForm += new CustomersViewModel.dlgtOpenProvinceForm(_customersViewModel_EventOpenProvinceForm);
            _customersViewModel.EventCloseCustomerAddEditForm += new CustomersViewModel.DlgtCloseCustomerAddEditForm(_customersViewModel_EventCloseCustomerAddEditForm);
            _customersViewModel.EventOpenCustomerRenumberForm += new CustomersViewModel.DlgtOpenCustomerRenumberForm(_customersViewModel_EventOpenCustomerRenumberForm);
            _customersViewModel.EventOpenCustItemImportExportForm += new CustomersViewModel.DlgtOpenCustItemImportExportForm(_customersViewModel_EventOpenCustItemImportExportForm);
            // Each subscription lets the view model ask for a window without knowing about views.
            // The view model raises the event, and the handler here shows the dialog and writes
            // the outcome back into it.
            _customersViewModel.EventOpenImageViewer += _customersViewModel_EventOpenImageViewer;

            Loaded += WindowLoaded;
            FontSize = CommonFunction.SetWindowResolutionFontStyle();
            // Size comes from the primary screen width and is set once here, before the window is
            // shown.
            SetWindowStyle();

            lblCode.Focus();

            // The 0.2 second interval is how long a first click waits for a second one before it
            // counts as a single click.
            _timer.Interval = TimeSpan.FromSeconds(0.2);
            _timer.Tick += new EventHandler(Timer_Tick);
        }
        #endregion

        private void _customersViewModel_EventOpenImageViewer(CommonImageViewerViewModel commonImageViewerViewModel)
        {
            var commonImageViewerView = new CommonImageViewer(commonImageViewerViewModel);
            // With Owner set, the viewer stays above this window, and ShowDialog blocks until it
            // is closed.
            commonImageViewerView.Owner = this;
            commonImageViewerView.ShowDialog();
        }
        private void CustomerFile_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Delete)
            {
                // The confirmation is only asked when at least one file is selected. With no
                // selection the Delete key does nothing here.
                if (_customersViewModel.SelectedFiles != null && _customersViewModel.SelectedFiles.Count > 0)
                {
                    if (MessageBox.Show(ExceptionMessage.DeleteSelectedFiles, SystemVariables.ApplicationProductName,
                   MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        // The loop walks over a copy of SelectedFiles, so it is unaffected if
                        // DeleteFile changes the selection while files are removed.
                        foreach (var file in new ObservableCollection<CustomSalesPersonFEntity>(_customersViewModel.SelectedFiles))
                        {
                            _customersViewModel.DeleteFile(file.FileName);
                        }
                    }
                }
            }
        }
        //Event Methods
        void _customersViewModel_EventAddLinkedCustomer()
        {
            _linkedCustomer = new LinkedCustomer(_customersViewModel.LinkedCustomerViewModelObj);

            // Only an accepted dialog rebuilds the children list. Cancelling resets
            // CustomerChildrens to an empty list, which drops the children as well.
            if (_linkedCustomer.ShowDialog() == true)
            {
                // If the dialog is accepted but the linked list is null or empty,
                // CustomerChildrens is left as it was and RefreshChildren is not called.
                if (_customersViewModel.LinkedCustomerViewModelObj.LinkedCustomers != null && _customersViewModel.LinkedCustomerViewModelObj.LinkedCustomers.Count > 0)
                {
                    // The list is rebuilt from scratch, so it holds only the names of rows ticked
                    // in the dialog. For example, three rows with two ticked give two names.
                    _customersViewModel.CustomerChildrens = new List<string>();

                    foreach (CustomerEntity r in _customersViewModel.LinkedCustomerViewModelObj.LinkedCustomers)
                    {
                        if (r.IsRowSelected)
                            _customersViewModel.CustomerChildrens.Add(r.CustomerName);
                    }

                    // Called after the list is complete, so the view model sees the final set of
                    // names once.
                    _customersViewModel.RefreshChildren();
                }
            }
            else
            {
                _customersViewModel.CustomerChildrens = new List<string>();
            }
        }

        void _customersViewModel_EventOpenTaxDefPickerForExemptForm()
        {
            _taxDefPicker = new TaxDefPicker(_customersViewModel.TaxDefPickerViewModelObj);

            if (_taxDefPicker.ShowDialog() == true)
            {
                // An accepted dialog with no picked code adds nothing. The Exempt collection is
                // created on first use, so it can start out null.
                if (!string.IsNullOrEmpty(_customersViewModel.TaxDefPickerViewModelObj.PickedTax))
                {
                    if (_customersViewModel.Exempt == null)
                    {
                        _customersViewModel.Exempt = new ObservableCollection<string>();
                    }
                    _customersViewModel.Exempt.Add(_customersViewModel.TaxDefPickerViewModelObj.PickedTax);
                }
            }
        }

        /// <summary>
        /// Same flow as the exempt picker and the same shared TaxDefPickerViewModelObj, but the
        /// picked code goes into WTExempt instead of Exempt.
        /// </summary>
        void _customersViewModel_EventOpenTaxDefPickerForWTExemptForm()
        {
            _taxDefPicker = new TaxDefPicker(_customersViewModel.TaxDefPickerViewModelObj);

            if (_taxDefPicker.ShowDialog() == true)
            {
                if (!string.IsNullOrEmpty(_customersViewModel.TaxDefPickerViewModelObj.PickedTax))
                {
                    if (_customersViewModel.WTExempt == null)
                    {
                        _customersViewModel.WTExempt = new ObservableCollection<string>();
                    }
                    _customersViewModel.WTExempt.Add(_customersViewModel.TaxDefPickerViewModelObj.PickedTax);
                }
            }
        }

        void _customersViewModel_EventOpenShippingLocationForm()
        {
            // Reads the first CompanyOptionsFields entry without a bounds check, so the list must
            // already hold at least one row when this event fires.
            _customersViewModel.ShippingLocationViewModelObj.ARDefSP = _customersViewModel.CompanyOptionsFields[0].ARDefSP;
            // Prefilling happens only when adding the very first shipping location. The customer's
            // own address fields are then copied in as a starting point.
            if (_customersViewModel.IsEditShippingLocation == false && _customersViewModel.AllShippingLocations.Count == 0)
            {
                _customersViewModel.ShippingLocationViewModelObj.Street1Text = _customersViewModel.Street1Text;
                _customersViewModel.ShippingLocationViewModelObj.Street2Text = _customersViewModel.Street2Text;
                _customersViewModel.ShippingLocationViewModelObj.CityText = _customersViewModel.CityText;
                _customersViewModel.ShippingLocationViewModelObj.PostalText = _customersViewModel.PostalText;
                if (_customersViewModel.SelectedProvince != null)
                {
                    // Province, country and salesperson are looked up by key in the location view
                    // model's own lists rather than assigned directly, so the combo gets an item
                    // from its own source. If nothing matches, FirstOrDefault leaves the selection
                    // null.
                    _customersViewModel.ShippingLocationViewModelObj.SelectedProvince = _customersViewModel.ShippingLocationViewModelObj.AllProvinces
                        .Where(x => x.Province == _customersViewModel.SelectedProvince.Province).FirstOrDefault();
                }
                if (_customersViewModel.SelectedCountryCombo != null)
                {
                    _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo = _customersViewModel.ShippingLocationViewModelObj.AllCountries
                        .Where(a => a.CountryCode == _customersViewModel.SelectedCountryCombo.CountryCode).FirstOrDefault();
                }
                if (_customersViewModel.SelectedSalesPersonsCombo != null)
                {
                    _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo = _customersViewModel.ShippingLocationViewModelObj.AllSalesPersons
                        .Where(a => a.SalesName == _customersViewModel.SelectedSalesPersonsCombo.SalesName).FirstOrDefault();
                }
            }

            _customerLocation = new CustomerLocation(_customersViewModel.ShippingLocationViewModelObj);
            if (_customerLocation.ShowDialog() == true)
            {
                // Both branches first look for an existing entry whose CustomerName equals the
                // entered name and throw InvalidUserOperationException if one is found, so nothing
                // is written in that case.
                if (_customersViewModel.IsEditShippingLocation)
                {
                    var isExist = _customersViewModel.AllShippingLocations.Where(x => x.CustomerName == _customersViewModel.ShippingLocationViewModelObj.NameText).Any();
                    if (isExist)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.LocationExist);
                    }
                    // The index is taken before the fields change, so the edited entry can be put
                    // back at the same position further down.
                    int index = _customersViewModel.AllShippingLocations.IndexOf(_customersViewModel.SelectedShippingLocation);
                    _customersViewModel.SelectedShippingLocation.LocationName = _customersViewModel.ShippingLocationViewModelObj.NameText.Trim();
                    _customersViewModel.SelectedShippingLocation.Street1 = _customersViewModel.ShippingLocationViewModelObj.Street1Text;
                    _customersViewModel.SelectedShippingLocation.Street2 = _customersViewModel.ShippingLocationViewModelObj.Street2Text;
                    _customersViewModel.SelectedShippingLocation.City = _customersViewModel.ShippingLocationViewModelObj.CityText;
                    // Each combo that has no selection is stored as an empty string rather than
                    // null.
                    _customersViewModel.SelectedShippingLocation.Province = _customersViewModel.ShippingLocationViewModelObj.SelectedProvince != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedProvince.Province : string.Empty;
                    _customersViewModel.SelectedShippingLocation.Postal = _customersViewModel.ShippingLocationViewModelObj.PostalText;
                    _customersViewModel.SelectedShippingLocation.Country = _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo.CountryName : string.Empty;
                    _customersViewModel.SelectedShippingLocation.DelRouteCode = _customersViewModel.ShippingLocationViewModelObj.SelectedDelRoute != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedDelRoute.DelRouteCode : string.Empty;
                    _customersViewModel.SelectedShippingLocation.DelMethodCode = _customersViewModel.ShippingLocationViewModelObj.DeliveryMethodsCombo.Contains("- None -") ? string.Empty : _customersViewModel.ShippingLocationViewModelObj.SelectedDeliveryMethodsCombo;
                    if (_customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo != null)
                    {
                        // If the chosen salesperson has the same name as the first entry in
                        // AllSalesPersons, an empty name is stored. Any other choice stores its
                        // SalesName.
                        _customersViewModel.SelectedShippingLocation.SalesName = _customersViewModel.ShippingLocationViewModelObj.AllSalesPersons[0].SalesName ==
                            _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo.SalesName ? string.Empty : _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo.SalesName;
                    }
                    else
                    {
                        _customersViewModel.SelectedShippingLocation.SalesName = string.Empty;
                    }
                    _customersViewModel.SelectedShippingLocation.Distance = _customersViewModel.ShippingLocationViewModelObj.Distance;
                    _customersViewModel.SelectedShippingLocation.Number = _customersViewModel.ShippingLocationViewModelObj.NumberText;
                    // The same object is assigned back to its own slot. On an ObservableCollection
                    // this raises a replace notification, so bound grids redraw the edited row.
                    _customersViewModel.AllShippingLocations[index] = _customersViewModel.SelectedShippingLocation;

                }
                else
                {
                    var isExist = _customersViewModel.AllShippingLocations.Where(x => x.CustomerName == _customersViewModel.ShippingLocationViewModelObj.NameText).Any();
                    if (isExist)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.LocationExist);
                    }
                    // A new location takes the same field rules as the edit branch: empty strings
                    // for missing selections, and an empty SalesName when there is no selection or
                    // the first entry is chosen.
                    CustomerLocEntity cLocation = new CustomerLocEntity()
                    {
                        LocationName = _customersViewModel.ShippingLocationViewModelObj.NameText.Trim(),
                        Street1 = _customersViewModel.ShippingLocationViewModelObj.Street1Text,
                        Street2 = _customersViewModel.ShippingLocationViewModelObj.Street2Text,
                        City = _customersViewModel.ShippingLocationViewModelObj.CityText,
                        Province = _customersViewModel.ShippingLocationViewModelObj.SelectedProvince != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedProvince.Province : string.Empty,
                        Postal = _customersViewModel.ShippingLocationViewModelObj.PostalText,
                        Country = _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedCountryCombo.CountryName : string.Empty,
                        DelRouteCode = _customersViewModel.ShippingLocationViewModelObj.SelectedDelRoute != null ? _customersViewModel.ShippingLocationViewModelObj.SelectedDelRoute.DelRouteCode : string.Empty,
                        DelMethodCode = _customersViewModel.ShippingLocationViewModelObj.DeliveryMethodsCombo.Contains("- None -") ? string.Empty : _customersViewModel.ShippingLocationViewModelObj.SelectedDeliveryMethodsCombo,
                        SalesName = _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo == null ||
                             _customersViewModel.ShippingLocationViewModelObj.AllSalesPersons[0].SalesName ==
                             _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo.SalesName ? string.Empty : _customersViewModel.ShippingLocationViewModelObj.SelectedSalesPersonsCombo.SalesName,
                        Number = _customersViewModel.ShippingLocationViewModelObj.NumberText,
                        Distance = _customersViewModel.ShippingLocationViewModelObj.Distance
                    };

                    // The row is appended at the end of AllShippingLocations and is not saved
                    // here.
                    _customersViewModel.AllShippingLocations.Add(cLocation);
                }
            }
        }

        void ShippingLocation_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Delete)
            {
                // Which location is removed, and whether it needs confirming, is decided by
                // DeleteShippingLocation in the view model.
                _customersViewModel.DeleteShippingLocation();
            }
        }

        void _customersViewModel_EventOpenCustomerContactForm()
        {
            _customerContact = new CustomerContact(_customersViewModel.CustomerContactViewModelObj);

            // Contacts are reloaded only when the dialog is accepted. Cancelling leaves the view
            // model's list as it was.
            if (_customerContact.ShowDialog() == true)
            {
                _customersViewModel.RefreshContacts();
            }
        }

        /// <summary>
        /// The return value goes back to the view model that raised the event. It is true only when
        /// the picker was accepted and its results were pushed into the grid.
        /// </summary>
        bool _customersViewModel_EventOpenInventroyPickerForm(InventoryTypeFind invType, bool isCustomerFilter)
        {
            var _inventoryPickerViewModel = new InventoryPickerViewModel(invType, string.Empty, string.Empty, false, "REGULAR", string.Empty, isCustomerFilter);
            // Multi selection is set before InitializeData runs, so the picker opens already
            // allowing several items to be chosen.
            _inventoryPickerViewModel.SelectionMode = SelectionType.Multi.GetDescriptionAttribute(true); //MultiSelection            
            _inventoryPickerViewModel.InitializeData(true);

            var _inventoryPicker = new InventoryPicker(_inventoryPickerViewModel);

            if (_inventoryPicker.ShowDialog() == true)
            {
                // The whole picker view model is handed over, and the view model reads the chosen
                // items from it.
                _customersViewModel.PopulateResultsToGrid(_inventoryPickerViewModel);
                return true;
            }

            return false;
        }

        void _customersViewModel_EventOpenCustItemImportExportForm(string CustomerNumber)
        {
            var _customerItemsViewModelObj = new CustomersImportExportItemsViewModel(CustomerNumber);
            var _customersItemView = new CustomersImportExportItems(_customerItemsViewModelObj);
            // The result of ShowDialog is ignored. The grid is updated from the import and export
            // view model whether the dialog was accepted or cancelled.
            _customersItemView.ShowDialog();
            _customersViewModel.UpdateCustomerItemToGrid(_customerItemsViewModelObj);
        }

        void _customersViewModel_EventOpenCategoryForm()
        {
            _customerCategories = new CustomerCategories();
            // Categories may have been changed in the dialog, so BindCategories always reloads
            // them after it closes.
            _customerCategories.ShowDialog();
            _customersViewModel.BindCategories();
        }

        void _customersViewModel_EventOpenProfitCenterForm()
        {
            _centerPicker = new CenterPicker(_customersViewModel.CenterPickerViewModelObj);

            if (_centerPicker.ShowDialog() == true)
            {
                // An accepted dialog with no selected node leaves ProfitCenters and CenterID
                // unchanged.
                if (_customersViewModel.CenterPickerViewModelObj.SelectedCenterPickerTreeData != null)
                {
                    // The "-None-" node clears the profit center: the name becomes empty and
                    // CenterID becomes null. Any other node copies the picker's CenterName and
                    // CenterID.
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
        }

        void _customersViewModel_EventOpenGoogleMapForm()
        {
            var googleMaps = new GoogleMaps();

            // Both SelectedProvince and SelectedCountryCombo are dereferenced here, so a province
            // and a country must be selected when this event is raised.
            googleMaps.SetLocation(_customersViewModel.Street1Text,
                                   _customersViewModel.Street2Text,
                                   _customersViewModel.CityText,
                                   _customersViewModel.SelectedProvince.Province,
                                   _customersViewModel.SelectedCountryCombo.CountryName);
            // Show rather than ShowDialog, so the map stays open alongside this window.
            googleMaps.Show();
        }

        private void MobileNumber_KeyDown(object sender, KeyEventArgs e)
        {
            if ((Char.IsNumber((char)e.Key) || Char.IsControl((char)e.Key)) || e.Key == Key.OemPlus)
            {
                e.Handled = true;
            }
            else
            {
                e.Handled = false;
            }
        }

        void _customersViewModel_EventOpenProvinceForm()
        {
            var provinceWindow = new Province();
            provinceWindow.Owner = this;
            // The window has no view model passed in. RefreshProvince reloads the province list
            // after it closes, in case provinces were added or changed.
            provinceWindow.ShowDialog();
            _customersViewModel.RefreshProvince();
        }

        void _customersViewModel_EventCloseCustomerAddEditForm()
        {
            // Lets the view model close the window itself, which runs OnClosing and its
            // unsubscriptions.
            this.Close();
        }
        void _customersViewModel_EventOpenCustomerRenumberForm()
        {
            CustomerRenumber cRenumberWindow = new CustomerRenumber(_customersViewModel);
            cRenumberWindow.ShowDialog();
        }

        #region WPF Events
        /// <summary>
        /// Runs on every close path, whether Close is called from the view model or the user closes
        /// the window.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            //Unsubscribe listeners to avoid Memory Leak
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
        #endregion

        private void txtCode_EditValueChanging(object sender, DevExpress.Xpf.Editors.EditValueChangingEventArgs e)
        {
            // Caps the code at 50 characters. A 51-character value is rejected and the editor
            // keeps its previous text. A null value is allowed through.
            if (e.NewValue != null && e.NewValue.ToString().Length > 50)
            {
                e.IsCancel = true;
                return;
            }
        }

        private void GridControl_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Only decimal columns of real rows are touched. AmountF is blanked when foreign
            // history is hidden and reformatted when it is shown.
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                if (!_customersViewModel.IsForeignHistoryVisible)
                {
                    if (e.Column.FieldName == "AmountF")
                    {
                        e.DisplayText = string.Empty;
                    }
                }
                else
                {
                    if (e.Column.FieldName == "AmountF")
                    {
                        decimal amount = Decimal.Parse(e.DisplayText);
                        // Always shows two to four decimals with thousands separators. For
                        // example, 1234.5 becomes "1,234.50" and 1234.56789 becomes "1,234.5679".
                        e.DisplayText = amount.ToString("#,##0.00##");
                    }
                }
            }
        }

        private void CheckEdit_Checked(object sender, RoutedEventArgs e)
        {
            // The view model works out what the new invoice method means for the form.
            _customersViewModel.InvoiceMethodChanged();
        }

        private void Control_LostFocus(object sender, RoutedEventArgs e)
        {
            // Always hides the on-screen keyboard when an editor loses focus, whatever the
            // touchscreen setting is.
            Keyboard.Visibility = System.Windows.Visibility.Hidden;
        }

        private void Control_GotFocus(object sender, RoutedEventArgs e)
        {
            // The keyboard is shown only when the touchscreen setting is on. Otherwise focus
            // changes leave it hidden.
            if (MSysVariablesEntity.PL_POSTouchscreen == true)
                Keyboard.Visibility = System.Windows.Visibility.Visible;
        }

        private void Window_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // Clicking empty window space moves focus to mainGrid. The editor that had focus then
            // raises LostFocus, which hides the keyboard.
            mainGrid.Focus();
        }

        public void SetWindowStyle()
        {
            // Size is chosen from the primary screen width. For example, 1920 gives 900x840, 1366
            // gives 900x580 and 1024 gives 780x500.
            var _screenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
            if (_screenWidth >= 1400)
            {
                Width = 900;
                Height = 840;
                return;
            }
            else if (_screenWidth < 1400 && _screenWidth >= 1280)
            {
                Width = 900;
                Height = 580;
                return;
            }
            else if (_screenWidth < 1280)
            {
                Width = 780;
                Height = 500;
                return;
            }
        }

        //click for double check
        private void Button_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            // On a double click the pending single-click timer is stopped first, so the image
            // viewer does not open along with the file dialog.
            if (e.ClickCount == 2)
            {
                _timer.Stop();
                _customersViewModel.CustomerOpenFileDialog();
            }
            else
            {
                // A single click only arms the timer. The image viewer opens from Timer_Tick if no
                // second click stops it within the interval.
                _timer.Start();
            }
        }

        void Timer_Tick(object sender, EventArgs e)
        {
            // Stopping first makes each armed timer fire once, so one click opens one viewer.
            _timer.Stop();
            _customersViewModel.openImageViewer();
        }

    }
}
