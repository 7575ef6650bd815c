/*
 * Maintains owner records for the workshop screens. The full owner list loads from OwnersDB into
 * AllOwnersList, and the displayed OwnersList is derived from that snapshot by hiding inactive
 * owners and applying the search text. Commands open an add/edit form, filled from SelectedOwner
 * when editing; save through AddUpdateOwners; delete by owner name; and toggle the display of
 * inactive owners. The fields behind the form are shared by the open, validate and save steps:
 * isEdit and _oldOwnerName are set when the form opens and are handed to the save. Windows are
 * never opened here; events are raised for the view to handle.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Workshop;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;

namespace Palladium.ViewModels.ViewModels.Workshop.Maintenance
{
    public class OwnersViewModel : BaseViewModel
    {
        #region Private Variables

        /// <summary>
        /// Both repositories are created once in the constructor and reused by every load, save and
        /// delete.
        /// </summary>
        ProvinceDB _provinceDB;
        OwnersDB _ownersDB;
        /// <summary>
        /// Backing field for SearchText; assigning the property re-runs the list filter at once.
        /// </summary>
        string _searchText;
        /// <summary>
        /// Starts false, so inactive owners are hidden until FilterActiveRecord flips it.
        /// </summary>
        bool isShowInactive;
        /// <summary>
        /// Unfiltered snapshot from the last RefreshForm; SearchOwners always rebuilds OwnersList
        /// from this, so filters can change without a database call.
        /// </summary>
        ObservableCollection<OwnerEntity> _allOwnersList;
        /// <summary>
        /// The subset actually shown, replaced with a new collection on every filter pass rather
        /// than edited in place.
        /// </summary>
        ObservableCollection<OwnerEntity> _ownersList;
        ObservableCollection<string> _listCountries;
        ObservableCollection<string> _provinceList;
        OwnerEntity _selectedOwner;
        string _ownerName;
        string _ownerDesc;
        string _email;
        string _fax;
        string _mobile;
        string _phone;
        string _postal;
        string _province;
        string _city;
        string _street2;
        string _street1;
        string _lastUpdated;
        string _selectedCountry;
        string _suburb;
        string _vatRegNo;
        bool _isInactiveChecked;
        /// <summary>
        /// Set when the form opens and passed unchanged to AddUpdateOwners on save.
        /// </summary>
        bool isEdit;
        /// <summary>
        /// Name of the owner as it was when the edit form opened, saved alongside the new values
        /// because the name field itself can be edited.
        /// </summary>
        string _oldOwnerName;
        bool _isOKButtonEnabled;
        bool _isLastUpdatedVisible;
        /// <summary>
        /// Holds the message for only the first missing required field, in the order name,
        /// description, city, country.
        /// </summary>
        string _requiredLabel;
        bool _isRequiredNameVisible;
        bool _isRequiredDescVisible;
        bool _isRequiredCountryVisible;
        bool _isRequiredCityVisible;
        #endregion


        #region Public Members

        /// <summary>
        /// A parameter of true edits SelectedOwner; false opens an empty form for a new owner.
        /// </summary>
        public RelayCommand<bool> NewEditOwnerCommand { get; set; }
        public RelayCommand DeleteOwnerCommand { get; set; }
        public RelayCommand FilterActiveRecordCommand { get; set; }
        public RelayCommand SaveOwnerCommand { get; set; }
        public RelayCommand CloseAddEditFormCommand { get; set; }
        public RelayCommand ProvinceCommand { get; set; }
        public RelayCommand LocationCommand { get; set; }
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // Filtering runs before the change notification, and it reads the newly stored
                // value.
                SearchOwners();
                RaisePropertyChanged(() => SearchText);
            }
        }

        public ObservableCollection<OwnerEntity> AllOwnersList
        {
            get { return _allOwnersList; }
            set
            {
                _allOwnersList = value;
                RaisePropertyChanged(() => AllOwnersList);
            }
        }

        /// <summary>
        /// Get and Set Function for OwnerList
        /// </summary>
        public ObservableCollection<OwnerEntity> OwnersList
        {
            get { return _ownersList; }
            set
            {
                _ownersList = value;
                RaisePropertyChanged(() => OwnersList);
            }
        }

        /// <summary>
        /// Get and Set function for SelectedOwner
        /// </summary>
        public OwnerEntity SelectedOwner
        {
            get { return _selectedOwner; }
            set
            {
                _selectedOwner = value;
                RaisePropertyChanged(() => SelectedOwner);
            }
        }

        /// <summary>
        /// Get and Set Function for OwnerName
        /// </summary>
        public string OwnerName
        {
            get { return _ownerName; }
            set
            {
                _ownerName = value;
                RaisePropertyChanged(() => OwnerName);
                // Name, description, city and country are the four fields whose setters re-run
                // validation, so the OK button tracks each keystroke.
                GoodToGO();
            }
        }

        /// <summary>
        /// Get and Set Function for OwnerDesc
        /// </summary>
        public string OwnerDesc
        {
            get { return _ownerDesc; }
            set
            {
                _ownerDesc = value;
                RaisePropertyChanged(() => OwnerDesc);
                GoodToGO();
            }
        }

        /// <summary>
        /// Get and Set Function for Street1
        /// </summary>
        public string Street1
        {
            get { return _street1; }
            set
            {
                _street1 = value;
                RaisePropertyChanged(() => Street1);
            }
        }

        /// <summary>
        /// Get and Set Function for Street2
        /// </summary>
        public string Street2
        {
            get { return _street2; }
            set
            {
                _street2 = value;
                RaisePropertyChanged(() => Street2);
            }
        }

        /// <summary>
        /// Get and Set Function for Suburb
        /// </summary>
        public string Suburb
        {
            get { return _suburb; }
            set
            {
                _suburb = value;
                RaisePropertyChanged(() => Suburb);
            }
        }

        /// <summary>
        /// Get and Set Function for City
        /// </summary>
        public string City
        {
            get { return _city; }
            set
            {
                _city = value;
                RaisePropertyChanged(() => City);
                GoodToGO();
            }
        }

        /// <summary>
        /// Get and Set Function for Province
        /// </summary>
        public string Province
        {
            get { return _province; }
            set
            {
                _province = value;
                RaisePropertyChanged(() => Province);
            }
        }

        /// <summary>
        /// Get and Set Function for Postal
        /// </summary>
        public string Postal
        {
            get { return _postal; }
            set
            {
                _postal = value;
                RaisePropertyChanged(() => Postal);
            }
        }

        /// <summary>
        /// Get and Set Function for SelectedCountry
        /// </summary>
        public string SelectedCountry
        {
            get { return _selectedCountry; }
            set
            {
                _selectedCountry = value;
                RaisePropertyChanged(() => SelectedCountry);
                GoodToGO();
            }
        }

        /// <summary>
        /// Get and Set Function for Phone
        /// </summary>
        public string Phone
        {
            get { return _phone; }
            set
            {
                _phone = value;
                RaisePropertyChanged(() => Phone);
            }
        }

        /// <summary>
        /// Get and Set Function for Mobile
        /// </summary>
        public string Mobile
        {
            get { return _mobile; }
            set
            {
                _mobile = value;
                RaisePropertyChanged(() => Mobile);
            }
        }

        /// <summary>
        /// Get and Set Function for Fax
        /// </summary>
        public string Fax
        {
            get { return _fax; }
            set
            {
                _fax = value;
                RaisePropertyChanged(() => Fax);
            }
        }

        /// <summary>
        /// Get and Set Function for Email
        /// </summary>
        public string Email
        {
            get { return _email; }
            set
            {
                _email = value;
                RaisePropertyChanged(() => Email);
            }
        }

        /// <summary>
        /// Get and Set Function for VatRegNo
        /// </summary>
        public string VatRegNo
        {
            get { return _vatRegNo; }
            set
            {
                _vatRegNo = value;
                RaisePropertyChanged(() => VatRegNo);
            }
        }

        /// <summary>
        /// Get and Set Function for LastUpdated
        /// </summary>
        public string LastUpdated
        {
            get { return _lastUpdated; }
            set
            {
                _lastUpdated = value;
                RaisePropertyChanged(() => LastUpdated);
            }
        }

        /// <summary>
        /// Get and Set Function for ProvinceList
        /// </summary>
        public ObservableCollection<string> ProvinceList
        {
            get { return _provinceList; }
            set
            {
                _provinceList = value;
                RaisePropertyChanged(() => ProvinceList);
            }
        }

        /// <summary>
        /// Get and Set Function for ListCountries
        /// </summary>
        public ObservableCollection<string> ListCountries
        {
            get { return _listCountries; }
            set
            {
                _listCountries = value;
                RaisePropertyChanged(() => ListCountries);
            }
        }

        /// <summary>
        /// Get and Set function for IsInactiveChecked
        /// </summary>
        public bool IsInactiveChecked
        {
            get { return _isInactiveChecked; }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged(() => IsInactiveChecked);
            }
        }

        /// <summary>
        /// Get and Set Function for IsOKButtonEnabled
        /// </summary>
        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }

        /// <summary>
        /// GEt and Set Function for IsLastUpdatedVisible
        /// </summary>
        public bool IsLastUpdatedVisible
        {
            get { return _isLastUpdatedVisible; }
            set
            {
                _isLastUpdatedVisible = value;
                RaisePropertyChanged(() => IsLastUpdatedVisible);
            }
        }

        /// <summary>
        /// GEt and Set Function for RequiredLabel
        /// </summary>
        public string RequiredLabel
        {
            get { return _requiredLabel; }
            set
            {
                _requiredLabel = value;
                RaisePropertyChanged(() => RequiredLabel);
            }
        }

        /// <summary>
        /// GEt and Set Function for IsRequiredNameVisible
        /// </summary>
        public bool IsRequiredNameVisible
        {
            get { return _isRequiredNameVisible; }
            set
            {
                _isRequiredNameVisible = value;
                RaisePropertyChanged(() => IsRequiredNameVisible);
            }
        }

        /// <summary>
        /// GEt and Set Function for IsRequiredDescVisible
        /// </summary>
        public bool IsRequiredDescVisible
        {
            get { return _isRequiredDescVisible; }
            set
            {
                _isRequiredDescVisible = value;
                RaisePropertyChanged(() => IsRequiredDescVisible);
            }
        }

        /// <summary>
        /// GEt and Set Function for IsRequiredCountryVisible
        /// </summary>
        public bool IsRequiredCountryVisible
        {
            get { return _isRequiredCountryVisible; }
            set
            {
                _isRequiredCountryVisible = value;
                RaisePropertyChanged(() => IsRequiredCountryVisible);
            }
        }

        /// <summary>
        /// GEt and Set Function for IsRequiredCityVisible
        /// </summary>
        public bool IsRequiredCityVisible
        {
            get { return _isRequiredCityVisible; }
            set
            {
                _isRequiredCityVisible = value;
                RaisePropertyChanged(() => IsRequiredCityVisible);
            }
        }

        #endregion

        #region Delegate

        /// <summary>
        /// These events let the view open and close windows; with no subscriber, the matching
        /// command does nothing visible.
        /// </summary>
        public delegate void DlgtCloseAddEditForm();
        /// <summary>
        /// Delegate Event for Open Province Form
        /// </summary>
        public event dlgtOpenProvinceForm EventOpenProvinceForm;
        public delegate void dlgtOpenProvinceForm();

        public delegate void DlgtOpenAddEditOwnerForm();
        public event DlgtOpenAddEditOwnerForm EventOpenAddEditOwnerForm;

        public event DlgtCloseAddEditForm EventCloseAddEditForm;

        public delegate void DlgtOpenGoogleMapForm();
        public event DlgtOpenGoogleMapForm EventOpenGoogleMapForm;

        #endregion

        #region Constructor

        /// <summary>
        /// Commands and empty collections are set up before RefreshForm. BindProvince and
        /// BindCountries are async void and are not awaited, so both lists fill in after the
        /// constructor returns.
        /// </summary>
        public OwnersViewModel()
        {
            _ownersDB = new OwnersDB();
            _provinceDB = new ProvinceDB();
            NewEditOwnerCommand = new RelayCommand<bool>(AddEditOwnerClick);
            SaveOwnerCommand = new RelayCommand(SaveOwner);
            DeleteOwnerCommand = new RelayCommand(DeleteOwner);
            FilterActiveRecordCommand = new RelayCommand(FilterActiveRecord);
            CloseAddEditFormCommand = new RelayCommand(CloseAddEditForm);
            ProvinceCommand = new RelayCommand(ProvinceCommandClick);
            LocationCommand = new RelayCommand(OpenGoogleMap);
            OwnersList = new ObservableCollection<OwnerEntity>();
            // AllOwnersList is empty rather than null here, so the SearchOwners pass triggered by
            // RefreshForm's search reset filters an empty list.
            AllOwnersList = new ObservableCollection<OwnerEntity>();
            RefreshForm();
            
            

            BindProvince();
            BindCountries();
        }

        #endregion

        #region Functions

        /// <summary>
        /// Reloads owners from the database and rebuilds both lists. The search text is cleared
        /// first, so only the inactive filter is applied to the fresh data.
        /// </summary>
        private void RefreshForm()
        {
            try
            {
                // Setting SearchText runs SearchOwners against the previous snapshot; the
                // assignments below then replace its result.
                SearchText = string.Empty;

                OwnersList = new ObservableCollection<OwnerEntity>(_ownersDB.GetAllOwners());
                // The copy is taken before inactive owners are removed, so showing them later
                // needs no reload.
                AllOwnersList = new ObservableCollection<OwnerEntity>(OwnersList);
                if(!isShowInactive)
                    OwnersList = new ObservableCollection<OwnerEntity>(OwnersList.Where(s => s.Inactive == false));

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The country list is loaded on every open because the edit branch needs the full country
        /// records to match the stored country. BindProvince is started but not awaited.
        /// </summary>
        private async void AddEditOwnerClick(bool IsOwnerEdit)
        {
            try
            {
                var countries = await _ownersDB.GetCountryList();
                ListCountries = new ObservableCollection<string>(countries.Select(s => s.CountryName));
                BindProvince();
                // An edit request with no selection stops here, after the lookup lists are
                // refreshed but before any form field is cleared or the form is raised.
                if (IsOwnerEdit && SelectedOwner == null)
                    return;

                // Clearing first keeps values from the previous owner out of a new record; each
                // cleared validated setter also runs GoodToGO.
                ClearAddEditForm();
                isEdit = IsOwnerEdit;
                if (IsOwnerEdit)
                {
                    OwnerName = SelectedOwner.OwnerName;
                    // Recorded after ClearAddEditForm, which empties it, so only the edit path
                    // carries an old name into the save.
                    _oldOwnerName = SelectedOwner.OwnerName;
                    OwnerDesc = SelectedOwner.OwnerDesc;
                    Street1 = SelectedOwner.Street1;
                    Street2 = SelectedOwner.Street2;
                    Suburb = SelectedOwner.Suburb;
                    City = SelectedOwner.City;
                    Province = SelectedOwner.Province;
                    Postal = SelectedOwner.Postal;
                    // The stored country may hold either a name or a code; the first country whose
                    // name or code equals it is chosen, else the first whose name or code contains it,
                    // and if none matches the field stays null and counts as missing.
                    SelectedCountry = countries.Where(s => s.CountryName == SelectedOwner.Country | s.CountryCode == SelectedOwner.Country)
                        .Select(s => s.CountryName).FirstOrDefault()
                        ?? countries.Where(s => s.CountryName.Contains(SelectedOwner.Country) | s.CountryCode.Contains(SelectedOwner.Country))
                        .Select(s => s.CountryName).FirstOrDefault();
                    Phone = SelectedOwner.Phone;
                    Mobile = SelectedOwner.Mobile;
                    Fax = SelectedOwner.Fax;
                    Email = SelectedOwner.Email;
                    VatRegNo = SelectedOwner.VatRegNo;
                    IsInactiveChecked = SelectedOwner.Inactive;
                    // The last-updated line is shown only in edit mode; ClearAddEditForm hides it
                    // again for new owners.
                    IsLastUpdatedVisible = true;
                    LastUpdated = SelectedOwner.DateUpdated.ToString();
                }
                // One final validation pass over the loaded values sets the OK button and required
                // label before the form is shown.
                GoodToGO();
                // RefreshForm below runs only after this invocation returns. If a handler shows
                // the form modally, the reload therefore picks up whatever was saved or deleted.
                EventOpenAddEditOwnerForm?.Invoke();
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Only the display changes. The current search text is reapplied to the cached
        /// AllOwnersList and nothing is reloaded.
        /// </summary>
        private void FilterActiveRecord()
        {
            isShowInactive = !isShowInactive;
            SearchOwners();                
        }

        /// <summary>
        /// After this runs, all four required flags are true, because name, description, city and
        /// country are empty. The label reads "* Owner Name Required" and OK stays disabled until
        /// those fields are filled.
        /// </summary>
        private void ClearAddEditForm()
        {
            try
            {
                IsOKButtonEnabled = false;
                OwnerName = string.Empty;
                _oldOwnerName = string.Empty;
                OwnerDesc = string.Empty;
                Street1 = string.Empty;
                Street2 = string.Empty;
                Suburb = string.Empty;
                City = string.Empty;
                Province = string.Empty;
                Postal = string.Empty;
                SelectedCountry = string.Empty;
                Phone = string.Empty;
                Mobile = string.Empty;
                Fax = string.Empty;
                Email = string.Empty;
                VatRegNo = string.Empty;
                IsInactiveChecked = false;
                LastUpdated = string.Empty;
                IsLastUpdatedVisible = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Deletes by owner name with no confirmation; with no selection it is a no-op. The reload
        /// afterwards also clears the search text.
        /// </summary>
        private void DeleteOwner()
        {
            try
            {
                if (SelectedOwner != null)
                {
                    _ownersDB.DeleteOwner(SelectedOwner.OwnerName);
                    RefreshForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Filtering happens in two stages, always starting from AllOwnersList. Inactive owners are
        /// dropped unless isShowInactive is set, and then a case-insensitive substring match is
        /// applied on name, description, mobile, phone or email. For example, "SMI" keeps an owner
        /// named "Smith".
        /// </summary>
        private void SearchOwners()
        {
            try
            {
                // With no snapshot yet, OwnersList is left untouched.
                if (AllOwnersList == null)
                    return;

                if(!isShowInactive)
                    OwnersList = new ObservableCollection<OwnerEntity>(AllOwnersList.Where(s=>s.Inactive == false));
                else
                    OwnersList = new ObservableCollection<OwnerEntity>(AllOwnersList);

                // Empty or null search text leaves the result of the inactive filter as the final
                // list.
                if (string.IsNullOrEmpty(SearchText))
                    return;

                // Because | does not short-circuit, all five fields are lowered for every owner.
                // An exception from any of them goes to ErrorDialog, and OwnersList keeps the
                // inactive-filtered result assigned above.
                OwnersList = new ObservableCollection<OwnerEntity>(OwnersList
                    .Where(s => s.OwnerName.ToLower().Contains(SearchText.ToLower()) | s.OwnerDesc.ToLower().Contains(SearchText.ToLower())|
                    s.Mobile.ToLower().Contains(SearchText.ToLower()) | s.Phone.ToLower().Contains(SearchText.ToLower()) |
                    s.Email.ToLower().Contains(SearchText.ToLower()))
                    .ToList());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The method is async void, so callers continue before ProvinceList is replaced. The list
        /// of province names appears whenever the load completes.
        /// </summary>
        private async void BindProvince()
        {
            try
            {
                var provinces = new List<ProvinceEntity>(await _provinceDB.GetAllProvinces());
                if(provinces!=null)
                    ProvinceList = new ObservableCollection<string>(provinces.Select(p => p.Province));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fills ListCountries with names only; AddEditOwnerClick reloads the same data itself
        /// because it also needs the codes.
        /// </summary>
        private async void BindCountries()
        {
            try
            {
                var countries = await _ownersDB.GetCountryList();
                ListCountries = new ObservableCollection<string>(countries.Select(s => s.CountryName));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Each required field gets its own flag for per-field markers, while the label names only
        /// the first missing one. For example, name "A", empty description and city, and country
        /// "X" set the description and city flags, label "* Owner Description Required", and OK
        /// disabled.
        /// </summary>
        private void GoodToGO()
        {
            try
            {
                // OK is disabled before any checks, so an exception part-way leaves it off.
                IsOKButtonEnabled = false;
                RequiredLabel = string.Empty;
                IsRequiredNameVisible = string.IsNullOrWhiteSpace(OwnerName);
                IsRequiredDescVisible = string.IsNullOrWhiteSpace(OwnerDesc);
                IsRequiredCityVisible = string.IsNullOrWhiteSpace(City);
                IsRequiredCountryVisible = string.IsNullOrWhiteSpace(SelectedCountry);
                if (IsRequiredNameVisible)
                    RequiredLabel = "* Owner Name Required";
                else if (IsRequiredDescVisible)
                    RequiredLabel = "* Owner Description Required";
                else if (IsRequiredCityVisible)
                    RequiredLabel = "* City Required";
                else if (IsRequiredCountryVisible)
                    RequiredLabel = "* Country Required";

                // OK is enabled only when all four required fields hold non-whitespace text.
                if (IsRequiredNameVisible | IsRequiredDescVisible | IsRequiredCityVisible | IsRequiredCountryVisible)
                {
                    IsOKButtonEnabled = false;
                }
                else
                {
                    IsOKButtonEnabled = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Builds a new entity from the form fields; DateUpdated is not set here. The list is not
        /// refreshed in this method, since AddEditOwnerClick reloads it after the form event
        /// returns.
        /// </summary>
        private void SaveOwner()
        {
            try
            {
                var owner = new OwnerEntity()
                {
                    OwnerName = OwnerName,
                    OwnerDesc = OwnerDesc,
                    Street1 = Street1,
                    Street2 = Street2,
                    Suburb = Suburb,
                    City = City,
                    Province = Province,
                    Postal = Postal,
                    Country = SelectedCountry,
                    Phone = Phone,
                    Mobile = Mobile,
                    Fax = Fax,
                    Email = Email,
                    VatRegNo = VatRegNo,
                    Inactive = IsInactiveChecked

                };

                // isEdit and the old name tell the repository whether to add or update and which
                // existing name was edited.
                _ownersDB.AddUpdateOwners(owner, isEdit,_oldOwnerName);
                // Closing happens only after a successful save; on an exception the dialog is
                // shown and the form stays open.
                CloseAddEditForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Also bound directly to CloseAddEditFormCommand, so closing that way discards the form
        /// without saving.
        /// </summary>
        private void CloseAddEditForm()
        {
            EventCloseAddEditForm?.Invoke();
        }

        /// <summary>
        /// After the province form event returns, provinces are reloaded so any added there show in
        /// ProvinceList. Without a subscriber nothing happens.
        /// </summary>
        public void ProvinceCommandClick()
        {
            try
            {
                if (EventOpenProvinceForm != null)
                {
                    EventOpenProvinceForm();
                    BindProvince();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Only raises the event; no address or location from the form is passed with it.
        /// </summary>
        public void OpenGoogleMap()
        {
            try
            {
                if (EventOpenGoogleMapForm != null)
                    EventOpenGoogleMapForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
