/*
 * View model for a customer location form. It holds the name, address, province, country, route,
 * delivery method, sales person and distance that the view binds to. The constructor creates the
 * repository objects, wires the two commands and starts LoadInitialData, which fills every combo
 * list and sets the labels from SystemVariables. Setters for the name, city, postal code and
 * province rerun ValidationProcess, which sets the required markers and IsOkButtonEnable. Closing
 * the form and opening the province picker are raised as events for the view to handle, and
 * ARDefSP must be loaded before RefreshSalesPersons runs, because that method reads it to pick a
 * default sales person.
 */
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.CustomControls;
using GalaSoft.MvvmLight.Command;
using System.ComponentModel;
using Palladium.Common.Shared;
using System.Collections.Specialized; using DevExpress.Data.Extensions;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.DataAccess.Repository.AccountsReceivable;
using GrapeCity.ActiveReports.DataDynamics.Formula;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Each property setter raises a change notification through RaisePropertyChanged so bound
    /// controls refresh. Only the Name, City, Postal and Province setters also revalidate the form.
    /// </summary>
    public class ShippingLocationViewModel : BaseViewModel
    {
        /// <summary>
        /// Occurs when [event close customer location form].
        /// Bugid:3125-Distancebased sales (when adding a new location)
        /// </summary>
        public event DlgtCloseCustomerLocationForm EventCloseCustomerLocationForm;

        /// <summary>
        /// Delegate DlgtCloseCustomerLocationForm
        /// Bugid:3125-Distancebased sales (when adding a new location)
        /// </summary>
        /// <param name="isOk">if set to <c>true</c> [is ok].</param>
        public delegate void DlgtCloseCustomerLocationForm(bool isOk);

        

        #region Private Properties

        /// <summary>
        /// The field to control AllProvinces property value changed.
        /// </summary>
        ObservableCollection<ProvinceEntity> _allProvinces;

        /// <summary>
        /// The field to control AllCountries property value changed.
        /// </summary>
        ObservableCollection<CountryEntity> _allCountries;

        /// <summary>
        /// Delivery routes for the route combo. RefreshDelRoutes replaces the whole collection
        /// instead of editing it.
        /// </summary>
        ObservableCollection<DeliveryRoutesEntity> _allDelRoutes;

        /// <summary>
        /// Backing field of SelectedProvince. Assigning through the property reruns
        /// ValidationProcess, but writing this field directly would not.
        /// </summary>
        ProvinceEntity _selectedProvince;

        /// <summary>
        /// Backing field of SelectedCountryCombo. Changing the country does not trigger validation.
        /// </summary>
        CountryEntity _selectedCountryCombo;

        DeliveryRoutesEntity _selectedDelRoute;

        /// <summary>
        /// Delivery method names. RefreshDelMethods always puts a "- None -" placeholder at index
        /// 0.
        /// </summary>
        ObservableCollection<string> _deliveryMethodsCombo;

        /// <summary>
        /// Sales persons for the combo. Index 0 is a placeholder entity with only SalesName set to
        /// "- None -".
        /// </summary>
        ObservableCollection<UtilitySalesPersonEntity> _allSalesPersons;

        /// <summary>
        /// Selected sales person. RefreshSalesPersons sets it to the placeholder, to the user's
        /// default, or to null when that default has no active match.
        /// </summary>
        UtilitySalesPersonEntity _selectedSalesPersonsCombo;

        string _selectedDeliveryMethodsCombo;
        string _customerLocationTitle;
        string _postalLabelText;
        string _provinceLabelText;
        string _nameText;
        /// <summary>
        /// The IsRequired… flags drive the required markers in the view and are written only by
        /// ValidationProcess.
        /// </summary>
        bool _isRequiredNameVisible;
        bool _isRequiredProvinceVisible;
        string _postalText;
        bool _isRequiredPostalVisible;
        bool _isRequiredCityVisible;
        /// <summary>
        /// Mirrors the last result of ValidationProcess. It is false whenever any required check
        /// failed.
        /// </summary>
        bool _isOkButtonEnable;
        private string _street1Text;
        private string _street2Text;
        private string _cityText;
        private string _numberText;
        /// <summary>
        /// Distance, which the constructor sets to 1 once loading has been started.
        /// </summary>
        private decimal? _distance;

        /// <summary>
        /// The Province DB object to call the corresponding methods.
        /// </summary>
        private ProvinceDB _provinceDB;

        /// <summary>
        /// The Country DB object to call the corresponding methods.
        /// </summary>
        private CountryDB _countryDB;

        /// <summary>
        /// Supplies the delivery routes for RefreshDelRoutes.
        /// </summary>
        private DeliveryRoutesDB _deliveryRoutesDB;

        /// <summary>
        /// Used both for the default sales person setting (ARDefSP) and for the delivery method
        /// names.
        /// </summary>
        private SalesDB _salesDB;

        /// <summary>
        /// Supplies the sales person list that RefreshSalesPersons filters and sorts.
        /// </summary>
        private ImportPastelConvWizardDB _importPastelConvWizardDB;

        #endregion
        #region Public Properties
        /// <summary>
        /// This is a public field, not a property, so changing it raises no notification.
        /// LoadInitialData fills it before RefreshSalesPersons reads it to decide whether to
        /// preselect the user's default sales person.
        /// </summary>
        public bool ARDefSP = false;
        private string _cityLabel;
        /// <summary>
        /// Label text for the city field. LoadInitialData builds it from
        /// SystemVariables.PL_NameCityProv plus a colon.
        /// </summary>
        public string CityLabel
        {
            get
            {
                return _cityLabel;
            }

            set
            {
                _cityLabel = value;
                RaisePropertyChanged(() => CityLabel);
            }
        }


        /// <summary>
        /// Changed only when PL_CityProvMandatory is set. Otherwise it keeps its previous value,
        /// which is false by default.
        /// </summary>
        public bool IsRequiredCityVisible
        {
            get
            {
                return _isRequiredCityVisible;
            }

            set
            {
                _isRequiredCityVisible = value;
                RaisePropertyChanged(() => IsRequiredCityVisible);
            }
        }

        /// <summary>
        /// Gets or sets the AllProvinces.
        /// </summary>
        /// <value>All Provinces.</value>
		public ObservableCollection<ProvinceEntity> AllProvinces
        {
            get
            {
                return _allProvinces;
            }
            set
            {
                _allProvinces = value;
                RaisePropertyChanged(() => AllProvinces);
            }
        }

        public ProvinceEntity SelectedProvince
        {
            get { return _selectedProvince; }
            set
            {
                _selectedProvince = value;
                RaisePropertyChanged(() => SelectedProvince);
                // Revalidating after the change keeps the OK button in step when a province is
                // picked, cleared, or restored by RefreshProvince.
                ValidationProcess();
            }
        }


        /// <summary>
        /// Gets or sets the AllCountries.
        /// </summary>
        /// <value>All Countries.</value>
		public ObservableCollection<CountryEntity> AllCountries
        {
            get
            {
                return _allCountries;
            }
            set
            {
                _allCountries = value;
                RaisePropertyChanged(() => AllCountries);
            }
        }

        /// <summary>
        /// Gets or sets the AllDelRoutes.
        /// </summary>
        /// <value>All Delivery Routes.</value>
        public ObservableCollection<DeliveryRoutesEntity> AllDelRoutes
        {
            get
            {
                return _allDelRoutes;
            }
            set
            {
                _allDelRoutes = value;
                RaisePropertyChanged(() => AllDelRoutes);
            }
        }

        /// <summary>
        /// Gets or sets the SelectedCountryCombo.
        /// </summary>
        /// <value>Selected Country.</value>
		public CountryEntity SelectedCountryCombo
        {
            get
            {
                return _selectedCountryCombo;
            }
            set
            {
                // Unlike the province setter, this one does not call ValidationProcess, because
                // the country is not a required field.
                _selectedCountryCombo = value;
                RaisePropertyChanged(() => SelectedCountryCombo);

            }
        }

        /// <summary>
        /// Gets or sets the SelectedDelRoute.
        /// </summary>
        /// <value>Selected Delivery Route.</value>
		public DeliveryRoutesEntity SelectedDelRoute
        {
            get
            {
                return _selectedDelRoute;
            }
            set
            {
                _selectedDelRoute = value;
                RaisePropertyChanged(() => SelectedDelRoute);
            }
        }

        public ObservableCollection<string> DeliveryMethodsCombo
        {
            get { return _deliveryMethodsCombo; }
            set
            {
                _deliveryMethodsCombo = value;
                RaisePropertyChanged(() => DeliveryMethodsCombo);
            }
        }

        public ObservableCollection<UtilitySalesPersonEntity> AllSalesPersons
        {
            get { return _allSalesPersons; }
            set
            {
                _allSalesPersons = value;
                RaisePropertyChanged(() => AllSalesPersons);
            }
        }

        public UtilitySalesPersonEntity SelectedSalesPersonsCombo
        {
            get { return _selectedSalesPersonsCombo; }
            set
            {
                _selectedSalesPersonsCombo = value;
                RaisePropertyChanged(() => SelectedSalesPersonsCombo);

            }
        }

        public string SelectedDeliveryMethodsCombo
        {
            get { return _selectedDeliveryMethodsCombo; }
            set
            {
                _selectedDeliveryMethodsCombo = value;
                RaisePropertyChanged(() => SelectedDeliveryMethodsCombo);
            }
        }

        /// <summary>
        /// Gets or sets the CustomerLocationTitle.
        /// </summary>
        /// <value>CustomerLocationTitle.</value>
        public string CustomerLocationTitle
        {
            get
            {
                return _customerLocationTitle;
            }
            set
            {
                _customerLocationTitle = value;
                RaisePropertyChanged(() => CustomerLocationTitle);
            }
        }

        /// <summary>
        /// Gets or sets the PostalLabelText.
        /// </summary>
        /// <value>PostalLabelText.</value>
        public string PostalLabelText
        {
            get
            {
                return _postalLabelText;
            }
            set
            {
                _postalLabelText = value;
                RaisePropertyChanged(() => PostalLabelText);
            }
        }

        /// <summary>
        /// Gets or sets the ProvinceLabelText.
        /// </summary>
        /// <value>ProvinceLabelText.</value>
        public string ProvinceLabelText
        {
            get
            {
                return _provinceLabelText;
            }
            set
            {
                _provinceLabelText = value;
                RaisePropertyChanged(() => ProvinceLabelText);
            }
        }

        /// <summary>
        /// Gets or sets the NameText.
        /// </summary>
        /// <value>NameText.</value>
        public string NameText
        {
            get
            {
                return _nameText;
            }
            set
            {

                _nameText = value;
                RaisePropertyChanged(() => NameText);
                // Every edit to the name reruns validation, so a name that becomes blank or
                // whitespace disables OK at once.
                ValidationProcess();

            }
        }

        /// <summary>
        /// Gets or sets the IsRequiredNameVisible.
        /// </summary>
        /// <value>IsRequiredNameVisible.</value>
        public bool IsRequiredNameVisible
        {
            get
            {
                return _isRequiredNameVisible;
            }
            set
            {
                _isRequiredNameVisible = value;
                RaisePropertyChanged(() => IsRequiredNameVisible);
            }
        }

        /// <summary>
        /// Gets or sets the IsRequiredProvinceVisible.
        /// </summary>
        /// <value>IsRequiredProvinceVisible.</value>
        public bool IsRequiredProvinceVisible
        {
            get
            {
                return _isRequiredProvinceVisible;
            }
            set
            {
                _isRequiredProvinceVisible = value;
                RaisePropertyChanged(() => IsRequiredProvinceVisible);
            }
        }

        /// <summary>
        /// Gets or sets the PostalText.
        /// </summary>
        /// <value>PostalText.</value>
        public string PostalText
        {
            get
            {
                return _postalText;
            }
            set
            {
                _postalText = value;
                RaisePropertyChanged(() => PostalText);
                // Postal edits revalidate, which matters only when PL_PostalMandatory is set.
                ValidationProcess();
            }
        }

        /// <summary>
        /// Gets or sets the IsRequiredPostalVisible.
        /// </summary>
        /// <value>IsRequiredPostalVisible.</value>
        public bool IsRequiredPostalVisible
        {
            get
            {
                return _isRequiredPostalVisible;
            }
            set
            {
                _isRequiredPostalVisible = value;
                RaisePropertyChanged(() => IsRequiredPostalVisible);
            }
        }

        /// <summary>
        /// Gets or sets the IsOkButtonEnable.
        /// </summary>
        /// <value>IsOkButtonEnable.</value>
        public bool IsOkButtonEnable
        {
            get
            {
                return _isOkButtonEnable;
            }
            set
            {
                _isOkButtonEnable = value;
                RaisePropertyChanged(() => IsOkButtonEnable);
            }
        }

        /// <summary>
        /// Gets or sets the Street1Text.
        /// </summary>
        /// <value>Street1Text.</value>
        public string Street1Text
        {
            get
            {
                return _street1Text;
            }
            set
            {
                _street1Text = value;
                RaisePropertyChanged(() => Street1Text);
            }
        }

        /// <summary>
        /// Gets or sets the Street2Text.
        /// </summary>
        /// <value>Street2Text.</value>
        public string Street2Text
        {
            get
            {
                return _street2Text;
            }
            set
            {
                _street2Text = value;
                RaisePropertyChanged(() => Street2Text);
            }
        }

        /// <summary>
        /// Gets or sets the CityText.
        /// </summary>
        /// <value>CityText.</value>
		public string CityText
        {
            get
            {
                return _cityText;
            }
            set
            {
                _cityText = value;
                RaisePropertyChanged(() => CityText);
                // City edits revalidate, which matters only when PL_CityProvMandatory is set.
                ValidationProcess();
            }
        }

        /// <summary>
        /// Gets or sets the NumberText.
        /// </summary>
        /// <value>NumberText.</value>
        public string NumberText
        {
            get
            {
                return _numberText;
            }
            set
            {
                _numberText = value;
                RaisePropertyChanged(() => NumberText);
            }
        }

        /// <summary>
        /// Gets or sets the Distance.
        /// </summary>
        /// <value>Distance.</value>
        public decimal? Distance
        {
            get
            {
                return _distance;
            }
            set
            {
                _distance = value;
                RaisePropertyChanged(() => Distance);
            }
        }

        /// <summary>
        /// Gets or sets the CustomerLocationSaveCommand.
        /// </summary>
        /// <value>CustomerLocationSaveCommand.</value>
        public RelayCommand<bool> CustomerLocationSaveCommand { get; set; }
        #endregion

        #region Commands
        /// <summary>
        /// Gets or sets the OpenProvincePickerCommand.
        /// </summary>
        /// <value>OpenProvincePickerCommand.</value>
        public RelayCommand OpenProvincePickerCommand { get; set; }

        /// <summary>
        /// Delegate DlgtOpenProvincePickerForm
        /// </summary>
        public delegate void DlgtOpenProvincePickerForm();

        /// <summary>
        /// Occurs when [event open province picker form].
        /// </summary>
        public event DlgtOpenProvincePickerForm EventOpenProvincePickerForm;
        #endregion

        #region Constructor
        /// <summary>
        /// Initializes a new instance of the <see cref="ShippingLocationViewModel"/> class.
        /// </summary>
        public ShippingLocationViewModel()
        {
            // The int 1 converts implicitly to decimal?, so Distance starts at 1.
            int value = 1;
            _provinceDB = new ProvinceDB();
            _countryDB = new CountryDB();
            _deliveryRoutesDB = new DeliveryRoutesDB();
            _salesDB = new SalesDB();
            _importPastelConvWizardDB = new ImportPastelConvWizardDB();
            // The bool command parameter is passed straight to the close event: true means OK and
            // false means cancel.
            CustomerLocationSaveCommand = new RelayCommand<bool>(CustomerLocationOkCancelClick);
            OpenProvincePickerCommand = new RelayCommand(OpenProvincePicker);


            // LoadInitialData is async void, so the constructor does not wait for it. The lists
            // and labels are filled after construction returns, and any load errors surface
            // through ErrorDialog instead of the constructor.
            LoadInitialData();

            Distance = value;
        }
        #endregion

        #region Private Methods
        /// <summary>
        /// Bugid:3125-Distancebased sales (when adding a new location)
        /// </summary>
        public async void LoadInitialData()
        {
            // One try block covers every load step. If any repository call throws, the error
            // dialog is shown and the later steps are skipped, so some lists can stay null and
            // validation may not run.
            try
            {
            // The labels come from SystemVariables naming settings, so their wording varies with
            // that configuration.
            CityLabel = SystemVariables.PL_NameCityProv + ":";

            //create records do not have SP
            ARDefSP = false;

            // This flag must be read before RefreshSalesPersons runs, because that method uses it
            // to choose the default selection.
            ARDefSP = (await _salesDB.GetDefaultSalesPersonAndDepartment()).ARDefSP;

            // Adding provincelist into combobox
            await RefreshProvince();
            // Each refresh is awaited in turn, so the lists load one after another rather than in
            // parallel.
            await RefreshCountries();
            await RefreshDelRoutes();
            await RefreshDelMethods();
            await RefreshSalesPersons();

            ProvinceLabelText = SystemVariables.PL_NameStateProv + ":";
            PostalLabelText = SystemVariables.PL_NamePostal + ":";
            CustomerLocationTitle = SystemVariables.PL_NameCustomer + " Location";

            // Sets the first validation state once the lists are loaded. With an empty name, for
            // example, the name marker shows and OK starts disabled.
            ValidationProcess();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }
        #endregion

        #region Methods

        /// <summary>
        /// Raises the close event of the customer location form.
        /// Bugid:3125-Distancebased sales (when adding a new location)
        /// </summary>
        /// <param name="isOk">if set to <c>true</c> [is ok].</param>
        public void CustomerLocationOkCancelClick(bool isOk)
        {
            // When no view has subscribed, OK and Cancel do nothing.
            if (EventCloseCustomerLocationForm != null)
                EventCloseCustomerLocationForm(isOk);
        }

        /// <summary>
        /// Method to validate process.
        /// Bugid:3125-Distancebased sales (when adding a new location)
        /// </summary>
        public void ValidationProcess()
        {

            // Starts as true, and each failed check below turns it false. The checks do not stop
            // early, so every required marker is updated on each run.
            bool isOkEnable = true;
            // The name counts as missing when it is null, empty or only whitespace. For example, "
            // " trims to "" and so is treated as missing.
            if (string.IsNullOrEmpty(NameText))
            {
                IsRequiredNameVisible = true;
                isOkEnable = false;
            }
            else if (string.IsNullOrEmpty(NameText.Trim()))
            {
                IsRequiredNameVisible = true;
                isOkEnable = false;
            }
            else
            {
                IsRequiredNameVisible = false;
            }

            // The city is checked only for null or empty, without trimming. A city made only of
            // spaces therefore passes, unlike the name.
            if (SystemVariables.PL_CityProvMandatory)
            {
                if (string.IsNullOrEmpty(CityText))
                {
                    IsRequiredCityVisible = true;
                    isOkEnable = false;
                }
                else
                {
                    IsRequiredCityVisible = false;
                }
            }

            // The province is required only when PL_StateProvMandatory is set, and then it needs a
            // non-null SelectedProvince.
            if (SystemVariables.PL_StateProvMandatory)
            {
                if (SelectedProvince == null)
                {
                    IsRequiredProvinceVisible = true;
                    isOkEnable = false;
                }
                else
                {
                    IsRequiredProvinceVisible = false;
                }
            }
            // The postal code is checked like the city: null or empty fails, and whitespace is not
            // trimmed.
            if (SystemVariables.PL_PostalMandatory)
            {
                if (string.IsNullOrEmpty(PostalText))
                {
                    IsRequiredPostalVisible = true;
                    isOkEnable = false;
                }
                else
                {
                    IsRequiredPostalVisible = false;
                }
            }
            // Assigned once, after all checks, so the OK button changes state at most once per
            // validation run.
            IsOkButtonEnable = isOkEnable;

        }

        /// <summary>
        /// Reloads the province list and keeps the selected province.
        /// </summary>
        public async Task RefreshProvince()
        {
            try
            {
                // Starts as an empty string, so when nothing was selected the lookup below
                // compares provinces against "".
                string oldSelectedProvince = string.Empty;

                if (SelectedProvince != null)
                {
                    oldSelectedProvince = SelectedProvince.Province;
                }
                // Empties the current bound collection before a new one replaces it.
                if (AllProvinces != null)
                    AllProvinces.Clear();

                IEnumerable<ProvinceEntity> provinces;

                provinces = await _provinceDB.GetAllProvinces();


                AllProvinces = new ObservableCollection<ProvinceEntity>(provinces);
                if (oldSelectedProvince != null)
                {
                    // Restores the selection by matching the Province text. If no province
                    // matches, FirstOrDefault gives null, the selection clears, and the setter
                    // revalidates.
                    SelectedProvince = AllProvinces.Where((x) => x.Province == oldSelectedProvince).FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                // Errors are shown here rather than rethrown, so LoadInitialData goes on to load
                // the countries even if the provinces failed.
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Opens the province picker
        /// Bugid:3125-Distancebased sales (when adding a new location)
        /// </summary>
        public void OpenProvincePicker()
        {
            // When nothing is subscribed, the picker command does nothing.
            if (EventOpenProvincePickerForm != null)
            {
                EventOpenProvincePickerForm();
            }
        }

        /// <summary>
        /// Called when Refresh Country List
        /// </summary>
        public async Task RefreshCountries()
        {
            IEnumerable<CountryEntity> countries = await _countryDB.GetCountryList();

            // Countries are sorted by DisplayName. The other lists keep the order the repository
            // returns, except sales persons, which are sorted by SalesName.
            AllCountries = new ObservableCollection<CountryEntity>(countries.OrderBy(x => x.DisplayName));
        }

        /// <summary>
        /// Refresh Delivery Routes
        /// </summary>
        public async Task RefreshDelRoutes()
        {
            IEnumerable<DeliveryRoutesEntity> DelRoute = await _deliveryRoutesDB.GetDeliveryRoutes();

            // Routes keep the repository's order, and no route is selected here.
            AllDelRoutes = new ObservableCollection<DeliveryRoutesEntity>(DelRoute);
        }

        /// <summary>
        /// Refresh Delivery Methods
        /// </summary>
        public async Task RefreshDelMethods()
        {
            // A new collection is made on each call, so calling it again cannot leave entries from
            // the last load behind.
            DeliveryMethodsCombo = new ObservableCollection<string>();

            ObservableCollection<string> temp = new ObservableCollection<string>(await _salesDB.GetCustomerDeliveryMethods());

            // The placeholder goes first, so index 0 is always "- None -". That entry is selected
            // below, including when the repository returns no methods.
            DeliveryMethodsCombo.Add("- None -");
            foreach (string deliveryMethod in temp)
            {
                DeliveryMethodsCombo.Add(deliveryMethod);
            }
            SelectedDeliveryMethodsCombo = DeliveryMethodsCombo.ElementAt(0);
        }

        /// <summary>
        /// Refresh Sales Persons
        /// </summary>
        public async Task RefreshSalesPersons()
        {
            // A new list is created, and its first entry is a placeholder entity with only
            // SalesName set.
            AllSalesPersons = new ObservableCollection<UtilitySalesPersonEntity>();

            AllSalesPersons.Add(new UtilitySalesPersonEntity() { SalesName = "- None -" });

            // Inactive sales persons are left out and the rest are sorted by SalesName, so a
            // default that belongs to an inactive person cannot be matched later.
            ObservableCollection<UtilitySalesPersonEntity> temp =
                new ObservableCollection<UtilitySalesPersonEntity>((await _importPastelConvWizardDB.GetSalesPersonsList()).Where(x => x.Inactive == false).OrderBy(x => x.SalesName));

            // The placeholder is selected before the list is filled, so "- None -" stays the
            // default unless the ARDefSP branch picks someone.
            SelectedSalesPersonsCombo = AllSalesPersons[0];

            // temp is always built above and never null here. The count test only skips the loop
            // when no active sales persons came back.
            if (temp != null && temp.Count > 0)
            {
                foreach (UtilitySalesPersonEntity obj in temp)
                {
                    AllSalesPersons.Add(obj);
                }
            }

            // When ARDefSP is set and the current user has a default sales person name, the entry
            // with that SalesName is selected. If the name belongs to no active person,
            // FirstOrDefault yields null, leaving no selection rather than the placeholder.
            if (ARDefSP)
            {
                if (!string.IsNullOrEmpty(HelperClasses.CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson))
                {
                    SelectedSalesPersonsCombo = AllSalesPersons.Where((x) => x.SalesName == HelperClasses.CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson).FirstOrDefault();
                }
            }

        }

        #endregion
    }
}
