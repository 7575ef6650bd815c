/*
 * Lets the user pick contacts of one kind, customers or vendors, from a searchable list. The
 * constructor sets display flags and loads contacts through the repository into two collections:
 * AllContactsCopy keeps the full load, and AllContacts is the shown list, rebuilt from the copy on
 * each search. Changing SearchText or running SearchCommand filters the list and appends its first
 * entry to SelectedContacts, while ManageOkEnable keeps IsOkEnable tied to that selection.
 * CloseContactPickerCommand only raises EventCloseContactPicker.
 */
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using GalaSoft.MvvmLight.Command;
using System;
using System.Linq;
using System.Collections.ObjectModel;
using System.Data;
using Newtonsoft.Json;
using System.Windows;
using Palladium.Common.Enums;

namespace Palladium.ViewModels {
    public class ContactPickerViewModel : BaseViewModel {
        ObservableCollection<ContactEntity> _allContacts;
        /// <summary>
        /// Full list as loaded; searches always filter from here, so an earlier filter never
        /// narrows a later one.
        /// </summary>
        ObservableCollection<ContactEntity> _allContactsCopy;
        ObservableCollection<ContactEntity> _selectedContacts;

        bool _isEmailGrpbxVisible;
        bool _isMultiSelectLabelVisible;
        string _customerVendorHeader;
        bool _isOkEnable;
        string _searchText;

        public bool IsContactMultiSelect;

        /// <summary>
        /// When true, RefreshForm returns without loading; it is false at construction, so the
        /// first load runs.
        /// </summary>
        public bool FormLoading;
        ContactOptions _contactsFrom;
        Palladium.DataAccess.Repository.CommonAccessDB _commonAccessDB;

        #region Properties

        public ObservableCollection<ContactEntity> AllContacts {
            get {
                return this._allContacts;
            }
            set {
                this._allContacts = value;
                RaisePropertyChanged(() => this.AllContacts);
            }
        }

        public ObservableCollection<ContactEntity> AllContactsCopy {
            get {
                return this._allContactsCopy;
            }
            set {
                this._allContactsCopy = value;
                RaisePropertyChanged(() => this.AllContactsCopy);
            }
        }

        public ObservableCollection<ContactEntity> SelectedContacts {
            get {
                return this._selectedContacts;
            }
            set {
                this._selectedContacts = value;
                RaisePropertyChanged(() => this.SelectedContacts);
                // Replacing the collection re-evaluates OK; adding to it does not pass through
                // this setter, so code that calls Add must call ManageOkEnable itself.
                ManageOkEnable();
            }
        }

        public bool IsEmailGrpbxVisible {
            get {
                return this._isEmailGrpbxVisible;
            }
            set {
                this._isEmailGrpbxVisible = value;
                RaisePropertyChanged(() => this.IsEmailGrpbxVisible);
            }
        }

        public bool IsMultiSelectLabelVisible {
            get {
                return this._isMultiSelectLabelVisible;
            }
            set {
                this._isMultiSelectLabelVisible = value;
                RaisePropertyChanged(() => this.IsMultiSelectLabelVisible);
            }
        }

        public string CustomerVendorHeader {
            get {
                return this._customerVendorHeader;
            }
            set {
                this._customerVendorHeader = value;
                RaisePropertyChanged(() => this.CustomerVendorHeader);
            }
        }

        public bool IsOkEnable {
            get {
                return this._isOkEnable;
            }
            set {
                this._isOkEnable = value;
                RaisePropertyChanged(() => this.IsOkEnable);
            }
        }

        public string SearchText {
            get {
                return this._searchText;
            }
            set {
                this._searchText = value;
                RaisePropertyChanged(() => this.SearchText);
                // Every change re-filters at once, in partial mode.
                this.DoSearch();
            }
        }

        public RelayCommand SearchCommand { get; set; }
        public RelayCommand CloseContactPickerCommand { get; set; }
        public delegate void DlgtCloseContactPicker();
        public event DlgtCloseContactPicker EventCloseContactPicker;
        #endregion Properties

        #region Constructor

        public ContactPickerViewModel(ContactOptions ContactsFrom, bool AllowMultiSelect = false, bool ShowEmailOpt = false) {
            this._commonAccessDB = new Palladium.DataAccess.Repository.CommonAccessDB();
            this.SearchCommand = new RelayCommand(this.SearchData);
            this.CloseContactPickerCommand = new RelayCommand(this.CloseContactPicker);

            // Set through the property so OK starts disabled until a contact is selected.
            this.SelectedContacts = new ObservableCollection<ContactEntity>();

            this._contactsFrom = ContactsFrom;
            this.IsEmailGrpbxVisible = ShowEmailOpt;
            this.IsMultiSelectLabelVisible = AllowMultiSelect;
            this.IsContactMultiSelect = AllowMultiSelect;

            LoadInitialData();
        }

        #endregion Constructor

        /// <summary>
        /// Only customer and vendor set a header; any other option leaves it null before the load.
        /// </summary>
        public void LoadInitialData() {
            if (this._contactsFrom == ContactOptions.customer) {
                this.CustomerVendorHeader = SystemVariables.PL_NameCustomer;
            } else if (this._contactsFrom == ContactOptions.vendor) {
                this.CustomerVendorHeader = SystemVariables.PL_NameVendors;
            }
            RefreshForm();
        }

        public async void RefreshForm() {
            if (this.FormLoading) {
                return;
            }

            try {
                // The enum's integer value selects the contact kind for the query. Both
                // collections hold the same results but as separate lists, so filtering
                // AllContacts leaves the copy whole.
                var ents = await _commonAccessDB.GetContacts((int)this._contactsFrom);
                this.AllContacts = new ObservableCollection<ContactEntity>(ents);
                this.AllContactsCopy = new ObservableCollection<ContactEntity>(ents);

                // Preselects the first contact so OK is enabled as soon as data arrives; an empty
                // result leaves OK disabled.
                if (this.AllContacts != null && this.AllContacts.Count > 0) {
                    this.SelectedContacts.Add(this.AllContacts[0]);
                    ManageOkEnable();
                }
            } catch (Exception ex) {
                // A load failure is shown and both lists keep their previous values, which are
                // null on the first load.
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        public void ManageOkEnable() {
            this.IsOkEnable = false;
            if (this.SelectedContacts != null && this.SelectedContacts.Count > 0) {
                this.IsOkEnable = true;
            }
        }

        /// <summary>
        /// Command entry point: runs DoSearch with its defaults, so it uses SearchText in partial
        /// mode.
        /// </summary>
        public void SearchData() {
            this.DoSearch();
        }

        /// <summary>
        /// A non-empty searchText argument wins over SearchText. Exact mode keeps contacts where
        /// any of Name, JobTitle, Email or Description equals the search ignoring case, e.g. "ann
        /// lee" matches a contact named "Ann Lee", which partial mode would also match with "an".
        /// An empty search restores the full list, and an empty or null copy leaves AllContacts
        /// untouched.
        /// </summary>
        public void DoSearch(string searchText = "", bool IsExactMatch = false) {
            string search = string.Empty;
            if (!string.IsNullOrEmpty(searchText)) {
                search = searchText;
            } else {
                search = this.SearchText;
            }

            if (IsExactMatch) {
                if (this.AllContactsCopy != null && this.AllContactsCopy.Count > 0) {
                    if (!string.IsNullOrEmpty(search)) {
                        this.AllContacts = new ObservableCollection<ContactEntity>(this.AllContactsCopy.Where(t => string.Compare(t.Name, search, true) == 0 || string.Compare(t.JobTitle, search, true) == 0 || string.Compare(t.Email, search, true) == 0 || string.Compare(t.Description, search, true) == 0));
                    } else {
                        this.AllContacts = new ObservableCollection<ContactEntity>(this.AllContactsCopy);
                    }
                }
            } else {
                if (this.AllContactsCopy != null && this.AllContactsCopy.Count > 0) {
                    if (!string.IsNullOrEmpty(search)) {
                        search = search.ToLower();
                        // Partial mode lowercases both sides and matches a substring of any of the
                        // four fields. A null field counts as empty.
                        this.AllContacts = new ObservableCollection<ContactEntity>(this.AllContactsCopy.Where(t => (t.Name ?? "").ToLower().Contains(search) || (t.JobTitle ?? "").ToLower().Contains(search) || (t.Email ?? "").ToLower().Contains(search) || (t.Description ?? "").ToLower().Contains(search)));
                    } else {
                        this.AllContacts = new ObservableCollection<ContactEntity>(this.AllContactsCopy);
                    }
                }
            }

            // The first shown contact is appended and earlier entries in SelectedContacts stay;
            // the explicit ManageOkEnable is needed because Add bypasses the property setter.
            if (this.AllContacts != null && this.AllContacts.Count > 0) {
                this.SelectedContacts.Add(this.AllContacts[0]);
                this.ManageOkEnable();
            }
        }

        /// <summary>
        /// With no subscriber the call does nothing.
        /// </summary>
        public void CloseContactPicker() {
            if (this.EventCloseContactPicker != null) {
                this.EventCloseContactPicker();
            }
        }
    }
}
