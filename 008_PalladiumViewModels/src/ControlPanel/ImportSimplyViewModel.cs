/*
 * A dialog view model that imports data from a Simply database file, whose path the user picks
 * through LookupCommand, into this application's database. The constructor creates the two data
 * access objects, wires the three commands and calls LoadData. LoadData starts several async
 * loaders without awaiting them; they fill the category, account set and term lists and switch GL
 * and pricelist import on or off, and their results arrive after the constructor has returned. The
 * checkbox flags and selections feed the computed IsValid, which their setters re-announce.
 * SaveData runs the ticked imports one after another against Location, and CloseForm raises
 * eventCloseForm.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public class ImportSimplyViewModel : BaseViewModel
    {
        /// <summary>
        /// Raised by CloseForm so that a subscriber can close the hosting form; with no subscriber,
        /// closing does nothing.
        /// </summary>
        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;

        /// <summary>
        /// Both are created once in the constructor. _importSimplyDb serves account sets, terms,
        /// the two row counts and every import, while _commonDB is used only for the inventory
        /// category list.
        /// </summary>
        ImportSimplyDB _importSimplyDb = null;
        CommonAccessDB _commonDB = null;

        #region ViewModel Constructor
        public ImportSimplyViewModel()
        {
            _importSimplyDb = new ImportSimplyDB();
            _commonDB = new CommonAccessDB();

            SaveCommand = new RelayCommand(SaveData);
            CloseCommand = new RelayCommand(CloseForm);
            LookupCommand = new RelayCommand(LookUp);

            // Runs last so the commands exist before any loader starts; the loaders are async
            // void, so the lists fill in later and reach the view through property change
            // notifications.
            LoadData();
        }
        #endregion

        #region Load Data
        private void LoadData()
        {
            try
            {
                // Customer import starts ticked, so IsValid can turn true once a location and both
                // terms are set, with no other checkbox touched.
                IsCustomers = true;

                // None of these calls is awaited: each one runs to its first await and then
                // returns, so this order fixes only when they start, not when they finish. The
                // surrounding catch sees only exceptions thrown before those awaits; each loader
                // catches its own later failures.
                GetCategoryList();
                GetAccountSets();
                GetTerms();
                CheckIsEnableImportAcct();
                CheckIsEnableImportPricelist();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Properties and Variables
        private string _location;
        private bool _isGL;
        private bool _isAccountSet;
        private bool _isTaxCodes;
        private bool _isPricelists;
        private bool _isCustomers;
        private bool _isVendors;
        private bool _isInventory;
        private bool _isEnableGL;
        private bool _isEnablePricelists;
        private bool _isLinkSets;
        private ObservableCollection<InvCatEntity> _categoryEntity;
        private InvCatEntity _selectedCategory;
        /// <summary>
        /// Holds every account set returned by the import database; it is read only to build the
        /// two filtered lists below and is not bound itself.
        /// </summary>
        private ObservableCollection<AccountSetsEntity> _accountSetsEntities;
        private ObservableCollection<AccountSetsEntity> _accountSetsInvEntities;
        private ObservableCollection<AccountSetsEntity> _accountSetsServEntities;
        private AccountSetsEntity _selectedAccountSetsInv;
        private AccountSetsEntity _selectedAccountSetsServ;
        /// <summary>
        /// All terms as loaded, kept only as the source for the receivables and payables lists.
        /// </summary>
        private List<TermEntity> _terms;
        private ObservableCollection<TermEntity> _termsReceivables;
        private ObservableCollection<TermEntity> _termsPayables;
        private TermEntity _selectedVendorTerm;
        private TermEntity _selectedCustomerTerm;

        public RelayCommand SaveCommand { get; set; }
        public RelayCommand CloseCommand { get; set; }
        public RelayCommand LookupCommand { get; set; }

        public string Location
        {
            get
            {
                return _location;
            }
            set
            {
                _location = value;
                RaisePropertyChanged(() => this.Location);
            }
        }

        public ObservableCollection<InvCatEntity> CategoryList
        {
            get
            {
                return _categoryEntity;
            }
            set
            {
                _categoryEntity = value;
                RaisePropertyChanged(() => this.CategoryList);
            }
        }

        public InvCatEntity SelectedCategory
        {
            get
            {
                return _selectedCategory;
            }
            set
            {
                _selectedCategory = value;
                RaisePropertyChanged(() => this.SelectedCategory);
                // IsValid has no backing field, so every input it reads raises its change here for
                // the view to re-read it.
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public ObservableCollection<AccountSetsEntity> AccountSetsInvEntities
        {
            get
            {
                return _accountSetsInvEntities;
            }
            set
            {
                _accountSetsInvEntities = value;
                RaisePropertyChanged(() => this.AccountSetsInvEntities);
            }
        }

        public AccountSetsEntity SelectedAccountSetsInv
        {
            get
            {
                return _selectedAccountSetsInv;
            }
            set
            {
                _selectedAccountSetsInv = value;
                RaisePropertyChanged(() => this.SelectedAccountSetsInv);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public ObservableCollection<AccountSetsEntity> AccountSetsServEntities
        {
            get
            {
                return _accountSetsServEntities;
            }
            set
            {
                _accountSetsServEntities = value;
                RaisePropertyChanged(() => this.AccountSetsServEntities);
            }
        }

        public AccountSetsEntity SelectedAccountSetsServ
        {
            get
            {
                return _selectedAccountSetsServ;
            }
            set
            {
                _selectedAccountSetsServ = value;
                RaisePropertyChanged(() => this.SelectedAccountSetsServ);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public ObservableCollection<TermEntity> TermsReceivables
        {
            get
            {
                return _termsReceivables;
            }
            set
            {
                _termsReceivables = value;
                RaisePropertyChanged(() => this.TermsReceivables);
            }
        }

        public TermEntity SelectedCustomerTerm
        {
            get
            {
                return _selectedCustomerTerm;
            }
            set
            {
                _selectedCustomerTerm = value;
                RaisePropertyChanged(() => this.SelectedCustomerTerm);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public ObservableCollection<TermEntity> TermsPayables
        {
            get
            {
                return _termsPayables;
            }
            set
            {
                _termsPayables = value;
                RaisePropertyChanged(() => this.TermsPayables);
            }
        }

        public TermEntity SelectedVendorTerm
        {
            get
            {
                return _selectedVendorTerm;
            }
            set
            {
                _selectedVendorTerm = value;
                RaisePropertyChanged(() => this.SelectedVendorTerm);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public bool IsGL
        {
            get
            {
                return _isGL;

            }
            set
            {
                _isGL = value;

                // Unticking GL import also unticks account set import; ticking GL leaves
                // IsAccountSet as it was. The IsAccountSet setter raises its own notifications.
                if (!value)
                {
                    IsAccountSet = false;
                }

                RaisePropertyChanged(() => this.IsGL);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public bool IsAccountSet
        {
            get
            {
                return _isAccountSet;

            }
            set
            {
                _isAccountSet = value;
                RaisePropertyChanged(() => this.IsAccountSet);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public bool IsTaxCodes
        {
            get
            {
                return _isTaxCodes;

            }
            set
            {
                _isTaxCodes = value;
                RaisePropertyChanged(() => this.IsTaxCodes);
            }
        }

        public bool IsPricelists
        {
            get
            {
                return _isPricelists;

            }
            set
            {
                _isPricelists = value;
                RaisePropertyChanged(() => this.IsPricelists);
            }
        }

        public bool IsCustomers
        {
            get
            {
                return _isCustomers;
            }
            set
            {
                _isCustomers = value;
                RaisePropertyChanged(() => this.IsCustomers);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public bool IsVendors
        {
            get
            {
                return _isVendors;
            }
            set
            {
                _isVendors = value;
                RaisePropertyChanged(() => this.IsVendors);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        public bool IsInventory
        {
            get
            {
                return _isInventory;
            }
            set
            {
                _isInventory = value;
                RaisePropertyChanged(() => this.IsInventory);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        /// <summary>
        /// Set only by CheckIsEnableImportAcct: false once the account table already has rows, true
        /// otherwise.
        /// </summary>
        public bool IsEnableGL
        {
            get
            {
                return _isEnableGL;
            }
            set
            {
                _isEnableGL = value;
                RaisePropertyChanged(() => this.IsEnableGL);
            }
        }

        /// <summary>
        /// Set only by CheckIsEnableImportPricelist, based on whether inventory rows already exist.
        /// </summary>
        public bool IsEnablePricelists
        {
            get
            {
                return _isEnablePricelists;
            }
            set
            {
                _isEnablePricelists = value;
                RaisePropertyChanged(() => this.IsEnablePricelists);
            }
        }

        public bool IsLinkSets
        {
            get
            {
                return _isLinkSets;
            }
            set
            {
                _isLinkSets = value;
                RaisePropertyChanged(() => this.IsLinkSets);
                RaisePropertyChanged(() => this.IsValid);
            }
        }

        /// <summary>
        /// Checks in order: a non-empty Location and both a customer and a vendor term are always
        /// required, even when only one of those imports is ticked. With inventory ticked, a
        /// category is required, and a missing inventory or service account set is allowed only
        /// when IsLinkSets is true. Finally at least one of customers, inventory, GL or vendors
        /// must be ticked. For example, a location and both terms with only IsTaxCodes ticked gives
        /// false, because tax codes, pricelists and account sets alone do not count.
        /// </summary>
        public bool IsValid
        {
            get
            {
                if (string.IsNullOrEmpty(Location)) return false;

                if (SelectedCustomerTerm == null || SelectedVendorTerm == null) return false;

                if (IsInventory)
                {
                    if (SelectedAccountSetsInv == null || SelectedAccountSetsServ == null)
                    {
                        if (!IsLinkSets) return false;
                    }
                        

                    if (SelectedCategory == null) return false;
                }

                if (IsCustomers || IsInventory || IsGL || IsVendors)
                {
                    return true;
                }

                return false;

            }
        }
        #endregion

        #region Function
        /// <summary>
        /// Starts the browse in the Winsim\Data folder under Program Files when it exists,
        /// otherwise in Program Files itself. The helper's return value goes straight into
        /// Location.
        /// </summary>
        private void LookUp()
        {
            string folderName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + @"\Winsim\Data";
            if (!Directory.Exists(folderName))
            {
                folderName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles);
            }
            Location = Common.Helpers.CommonFunctions.GetSimplyDBFilePath(folderName);
            // The Location setter does not announce IsValid, so it is raised here after the path
            // changes.
            RaisePropertyChanged(() => this.IsValid);
        }

        /// <summary>
        /// Being async void, this cannot pass a failure back to LoadData, so errors are shown here
        /// and CategoryList keeps its previous value.
        /// </summary>
        private async void GetCategoryList()
        {
            try
            {
                var data = await _commonDB.GetInvCategory();
                CategoryList = new ObservableCollection<InvCatEntity>(data);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        private async void GetAccountSets()
        {
            try
            {
                var data = await _importSimplyDb.GetAccountSets();

                _accountSetsEntities = new ObservableCollection<AccountSetsEntity>(data);
                // Inventory sets are those that are neither service nor buyout, and service sets
                // are those flagged Service whatever their Buyout flag. A set with Service false
                // and Buyout true therefore appears in neither list.
                AccountSetsInvEntities = new ObservableCollection<AccountSetsEntity>(_accountSetsEntities.Where(a => (a.Service == false) && (a.Buyout == false)));
                AccountSetsServEntities = new ObservableCollection<AccountSetsEntity>(_accountSetsEntities.Where(a => a.Service == true));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private async void GetTerms()
        {
            try
            {
                // ToList materialises the result once, so both filters below read the same
                // snapshot.
                _terms = (await _importSimplyDb.GetTermsInfo()).ToList();

                // AllowedIn 0 puts a term in receivables only, 1 in payables only, and 2 in both.
                // For example, a term with AllowedIn 2 can be chosen for customers and for
                // vendors.
                TermsReceivables = new ObservableCollection<TermEntity>(_terms.Where(t => (t.AllowedIn == 0) || (t.AllowedIn == 2)));
                TermsPayables = new ObservableCollection<TermEntity>(_terms.Where(t => (t.AllowedIn == 1) || (t.AllowedIn == 2)));

                // The first term flagged as the customer default is preselected. If none is
                // flagged, FirstOrDefault gives null and IsValid stays false until the user picks
                // one.
                SelectedCustomerTerm = TermsReceivables.Where(t => t.DefCustomers == true).FirstOrDefault();
                SelectedVendorTerm = TermsPayables.Where(t => t.DefVendors == true).FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void CheckIsEnableImportAcct()
        {
            try
            {
                // If accounts already exist, GL import is disabled and unticked and account set
                // import is unticked too; otherwise it is only enabled and left unticked.
                if (await _importSimplyDb.GetCountFromAccount() > 0)
                {
                    // The chained assignment runs the IsGL setter first, which also clears
                    // IsAccountSet, and then assigns the same false to IsEnableGL.
                    IsEnableGL = IsGL = false;
                    IsAccountSet = false;
                }
                else
                {
                    IsEnableGL = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void CheckIsEnableImportPricelist()
        {
            try
            {
                // Same pattern for pricelists, keyed on the inventory row count: existing rows
                // disable and untick pricelist import.
                if (await _importSimplyDb.GetCountFromInv() > 0)
                {
                    IsEnablePricelists = false;
                    IsPricelists = false;
                }
                else
                {
                    IsEnablePricelists = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #region Save
        /// <summary>
        /// Imports run in a fixed order: GL accounts, account sets, tax codes, pricelists,
        /// customers, vendors, inventory. Each is awaited, and each result message box blocks
        /// before the next step starts. An exception stops every later import, and the finally
        /// block closes the progress bar whether the run succeeded, failed, or had nothing ticked.
        /// </summary>
        public async void SaveData()
        {
            try
            {
                ProgressBarHelper.ShowProgressBar(Common.Shared.SystemVariables.ImportSimplyTitle, "Opening Simply Database...");

                if (IsGL)
                {
                    ProgressBarHelper.SetProgressStatus(Common.Shared.SystemVariables.ImportSimplyAcct);
                    // Returns a count that is formatted into the result message; the home currency
                    // code comes from shared system variables.
                    int updated = await _importSimplyDb.ImportSimplyAccount(Location, Common.Shared.SystemVariables.PL_HomeCurrencyCode);

                    System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.ImportedSimplyAcct, updated));
                }

                if(IsAccountSet)
                {
                    // No status text is set for this step, so the bar keeps showing the previous
                    // message while it runs.
                    await _importSimplyDb.ImportSimplyAccountSets(Location);
                }

                if(IsTaxCodes)
                {
                    ProgressBarHelper.SetProgressStatus(Common.Shared.SystemVariables.ImportSimplyTaxCodes);
                    await _importSimplyDb.ImportSimplyTaxCodes(Location);
                }

                if(IsPricelists)
                {
                    ProgressBarHelper.SetProgressStatus(Common.Shared.SystemVariables.ImportSimplyPricelist);
                    int updated = await _importSimplyDb.ImportSimplyPricelist(Location);

                    System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.ImportedSimplyPricelist, updated));
                }

                if (IsCustomers)
                {
                    ProgressBarHelper.SetProgressStatus(Common.Shared.SystemVariables.ImportSimplyCustomer);
                    // Passes the Term value of the selected receivables term.
                    int updated = await _importSimplyDb.ImportSimplyCustomer(Location, SelectedCustomerTerm.Term, Common.Shared.SystemVariables.PL_HomeCurrencyCode);

                    System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.ImportedSimplyCustomer, updated));
                }

                if (IsVendors)
                {
                    ProgressBarHelper.SetProgressStatus(Common.Shared.SystemVariables.ImportSimplyVendor);
                    // Also passes IsGL, which tells the vendor import whether GL accounts were
                    // ticked for this same run.
                    int updated = await _importSimplyDb.ImportSimplyVendor(Location, SelectedVendorTerm.Term, Common.Shared.SystemVariables.PL_HomeCurrencyCode, IsGL);

                    System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.ImportedSimplyVendor, updated));
                }

                if (IsInventory)
                {
                    ProgressBarHelper.SetProgressStatus(Common.Shared.SystemVariables.ImportSimplyInventory);
                    // The ?. operator passes null for a missing account set, the case IsValid
                    // allows only with IsLinkSets ticked. SelectedCategory is read directly, and
                    // IsValid requires it whenever inventory is ticked.
                    int updated = await _importSimplyDb.ImportSimplyInventory(Location, SelectedCategory.Category, SelectedAccountSetsInv?.AcctSet, SelectedAccountSetsServ?.AcctSet, IsLinkSets);

                    System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.ImportedSimplyInventory, updated));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs on every path, so the progress bar opened at the start is always closed.
                ProgressBarHelper.CloseProgressBar();
            }
        }

        #endregion

        #region Close
        public void CloseForm()
        {
            // The null check makes closing with no subscriber a harmless no-op.
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }
        #endregion
        #endregion
    }
}
