/*
 * Collects journal lines for one store from four sources (debtors, creditors, sales and
 * purchases), read either from spreadsheets or from a remote service. Each source name is resolved
 * to an internal account through per-store mapping tables, and the mapped lines are gathered when
 * saving. A store must be picked first: OpenStorePicker sets SelectedStore, the VAT accounts and
 * the four mapping collections, and the import, mapping and save steps all read that shared state.
 * Each import rebuilds one grid and flags rows with no mapping through IsNotMapped; the map
 * commands add a mapping through a host-opened screen, store it, reload the table and patch
 * matching rows. SaveGAAP merges the rows that resolve to an account into GAAPImportEntities, logs
 * the rest to a daily file, records the import date and raises EventCloseForm.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;

namespace Palladium.ViewModels.ViewModels.GeneralLedger
{
    public class GAAPImportViewModel : BaseViewModel
    {
        /// <summary>
        /// Raised to ask the host to close the screen. isOk is true after SaveGAAP completes;
        /// otherwise it is whatever the view passes through CloseGAAPImportCommand. With no
        /// subscriber, close requests are silently dropped.
        /// </summary>
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;

        /// <summary>
        /// The host must show the picker and let the user choose before returning, because
        /// OpenStorePicker reads SelectedStoreEntity from the passed view model right after the
        /// call. The bool the handler returns is not examined.
        /// </summary>
        public delegate bool DlgtOpenStorePicker(GAAPStorePickerViewModel gAAPStorePickerViewModel);
        public event DlgtOpenStorePicker EventOpenStorePicker;

        /// <summary>
        /// Each mapping-screen event returns the dialog outcome. Before raising it, the caller sets
        /// the matching Map* property to a new entity holding only the row's source name. After a
        /// true return it reads the account number from that same object, so the screen has to edit
        /// the instance exposed by the property rather than a copy.
        /// </summary>
        public delegate bool DlgtOpenMapCustomerScreen();
        public event DlgtOpenMapCustomerScreen EventOpenMapCustomerScreen;

        public delegate bool DlgtOpenMapDepartmentScreen();
        public event DlgtOpenMapDepartmentScreen EventOpenMapDepartmentScreen;

        public delegate bool DlgtOpenMapTenderTypeScreen();
        public event DlgtOpenMapTenderTypeScreen EventOpenMapTenderTypeScreen;

        public delegate bool DlgtOpenMapSupplierScreen();
        public event DlgtOpenMapSupplierScreen EventOpenMapSupplierScreen;

        /// <summary>
        /// The revenue, purchase and tender-type account commands all raise this same parameterless
        /// event, so a handler cannot tell from the event which kind of account is wanted, and
        /// nothing is returned through it.
        /// </summary>
        public delegate void dlgtOpenAccountPicker();
        public event dlgtOpenAccountPicker EventOpenAccountPicker;

        public delegate void dlgtOpenCustomerPicker();
        public event dlgtOpenCustomerPicker EventOpenCustomerPicker;

        public delegate void dlgtOpenVendorPicker();
        public event dlgtOpenVendorPicker EventOpenVendorPicker;


        public string FileName;
        public string FileNameWithoutPath;
        public string CurrentFolder;
        public List<string> lstFilesPath;

        private string _storeName;

        private bool _isOkEnabled;


        private bool _isEDIChecked;


        /// <summary>
        /// Result of SaveGAAP: the rows from all four grids that resolved to a non-empty Account,
        /// in debtors, creditors, sales, purchases order. It is rebuilt on every save, and this
        /// class does not write it anywhere itself.
        /// </summary>
        public ObservableCollection<GAAPJournalEntryEntity> GAAPImportEntities
        {
            get { return _gaapImportEntities; }
            set
            {
                _gaapImportEntities = value;
                RaisePropertyChanged(() => GAAPImportEntities);
            }
        }
        private ObservableCollection<GAAPJournalEntryEntity> _gaapImportEntities;

        /// <summary>
        /// Every import or service fetch replaces the collection instance instead of clearing it,
        /// so the setter's change notification is what makes the grid rebind. Code holding the old
        /// instance will not see the new rows.
        /// </summary>
        public ObservableCollection<GAAPJournalEntryEntity> GAAPDebtorsEntities
        {
            get { return _gaapDebtorsEntities; }
            set
            {
                _gaapDebtorsEntities = value;
                RaisePropertyChanged(() => GAAPDebtorsEntities);
            }
        }
        private ObservableCollection<GAAPJournalEntryEntity> _gaapDebtorsEntities;

        public ObservableCollection<GAAPJournalEntryEntity> GAAPPurchasesEntities
        {
            get { return _gaapPurchasesEntities; }
            set
            {
                _gaapPurchasesEntities = value;
                RaisePropertyChanged(() => GAAPPurchasesEntities);
            }
        }
        private ObservableCollection<GAAPJournalEntryEntity> _gaapPurchasesEntities;

        public ObservableCollection<GAAPJournalEntryEntity> GAAPSalesEntities
        {
            get { return _gaapSalesEntities; }
            set
            {
                _gaapSalesEntities = value;
                RaisePropertyChanged(() => GAAPSalesEntities);
            }
        }
        private ObservableCollection<GAAPJournalEntryEntity> _gaapSalesEntities;

        public ObservableCollection<GAAPJournalEntryEntity> GAAPCreditorsEntities
        {
            get { return _gaapCreditorsEntities; }
            set
            {
                _gaapCreditorsEntities = value;
                RaisePropertyChanged(() => GAAPCreditorsEntities);
            }
        }
        private ObservableCollection<GAAPJournalEntryEntity> _gaapCreditorsEntities;

        /// <summary>
        /// Current grid selections. The delete, map and account-type change methods act only on
        /// these and do nothing when the relevant one is null.
        /// </summary>
        public GAAPJournalEntryEntity SelectedDebtorsEntry
        {
            get
            {
                return _selectedDebtorsEntry;
            }
            set
            {
                _selectedDebtorsEntry = value;
                RaisePropertyChanged(() => SelectedDebtorsEntry);
            }
        }
        private GAAPJournalEntryEntity _selectedDebtorsEntry;

        public GAAPJournalEntryEntity SelectedPurchasesEntry
        {
            get { return _selectedPurchasesEntry; }
            set
            {
                _selectedPurchasesEntry = value;
                RaisePropertyChanged(() => SelectedPurchasesEntry);
            }
        }
        private GAAPJournalEntryEntity _selectedPurchasesEntry;

        public GAAPJournalEntryEntity SelectedSalesEntry
        {
            get { return _selectedSalesEntry; }
            set
            {
                _selectedSalesEntry = value;
                RaisePropertyChanged(() => SelectedSalesEntry);
            }
        }
        private GAAPJournalEntryEntity _selectedSalesEntry;

        public GAAPJournalEntryEntity SelectedCreditorsEntry
        {
            get { return _selectedCreditorsEntry; }
            set
            {
                _selectedCreditorsEntry = value;
                RaisePropertyChanged(() => SelectedCreditorsEntry);
            }
        }
        private GAAPJournalEntryEntity _selectedCreditorsEntry;

        /// <summary>
        /// Per-store mapping tables, loaded by OpenStorePicker and reloaded after each mapping is
        /// stored. They are public fields, so replacing them raises no change notification. They
        /// start empty, so an import run before a store's tables are loaded finds no match and
        /// marks every row unmapped.
        /// </summary>
        public ObservableCollection<GAAPDepartmentEntity> GAAPDepartmentEntities = new ObservableCollection<GAAPDepartmentEntity>();

        public ObservableCollection<GAAPTenderTypeEntity> GAAPTenderTypeEntities = new ObservableCollection<GAAPTenderTypeEntity>();

        public ObservableCollection<GAAPCustomerEntity> GAAPCustomerEntities = new ObservableCollection<GAAPCustomerEntity>();

        public ObservableCollection<GAAPSupplierEntity> GAAPSupplierEntities = new ObservableCollection<GAAPSupplierEntity>();

        /// <summary>
        /// Data access for mapping tables, control-account descriptions, stored mappings and the
        /// last-import date. One instance serves the whole screen for its lifetime.
        /// </summary>
        private GAAPStoreSetupDB _gaapStoreSetupDB;

        /// <summary>
        /// Assigning a store name also switches both IsImportEnable and IsOkEnabled: a non-empty
        /// name enables them, while null or empty disables them. OpenStorePicker assigns
        /// SelectedStore before this property, so the store record is already in place when these
        /// flags turn on.
        /// </summary>
        public string StoreName
        {
            get { return _storeName; }
            set {
                _storeName = value;
                RaisePropertyChanged(() => StoreName);
                if (!string.IsNullOrEmpty(StoreName))
                {
                    IsImportEnable = true;
                    IsOkEnabled = true;
                }
                else
                {
                    IsImportEnable = false;
                    IsOkEnabled = false;
                }
            }
        }

        /// <summary>
        /// Account numbers taken from the first tax code definition found for the store's sale and
        /// purchase VAT codes. They are assigned only in OpenStorePicker, and only when the lookup
        /// returns rows; otherwise they keep whatever value they already had. SaveGAAP and the
        /// account-type change methods use them for the VAT account types.
        /// </summary>
        public string StoreSalesVATAcct { get; set; }
        public string StorePurchasesVATAcct { get; set; }

        private bool _isImportEnable;
        public bool IsImportEnable
        {
            get { return _isImportEnable; }
            set {
                _isImportEnable = value;
                RaisePropertyChanged(() => IsImportEnable);
            }
        }
        /// <summary>
        /// Copied from the picked store's IsEnableEDI. The four service fetches leave their grid
        /// empty unless this is true.
        /// </summary>
        private bool _isEDIIntegration;
        public bool IsEDIIntegration
        {
            get { return _isEDIIntegration; }
            set
            {
                _isEDIIntegration = value;
                RaisePropertyChanged(() => IsEDIIntegration);
            }
        }
        /// <summary>
        /// The store chosen in the picker. Import rows take their contra account, its description
        /// and the comment from it, and saving and mapping use its StoreId. As a plain
        /// auto-property it raises no change notification.
        /// </summary>
        public GAAPStoreEntity SelectedStore { get; set; }

        public bool IsOkEnabled
        {
            get { return _isOkEnabled; }
            set
            {
                _isOkEnabled = value;
                RaisePropertyChanged(() => IsOkEnabled);
            }
        }

        private bool _isManualChecked = true;
        public bool IsManualChecked
        {
            get { return _isManualChecked; }
            set
            {
                _isManualChecked = value;
                RaisePropertyChanged(() => IsManualChecked);
            }
        }

        public bool IsEDIChecked
        {
            get { return _isEDIChecked; }
            set
            {
                _isEDIChecked = value;
                RaisePropertyChanged(() => IsEDIChecked);
            }
        }

        public ObservableCollection<string> SalesAccountTypes
        {
            get
            {
                return _salesAccountTypes;
            }
            set
            {
                _salesAccountTypes = value;
                RaisePropertyChanged(() => SalesAccountTypes);
            }
        }
        private ObservableCollection<string> _salesAccountTypes;

        public ObservableCollection<string> PurchasesAccountTypes
        {
            get { return _purchasesAccountTypes; }
            set
            {
                _purchasesAccountTypes = value;
                RaisePropertyChanged(() => PurchasesAccountTypes);
            }
        }
        private ObservableCollection<string> _purchasesAccountTypes;

        /// <summary>
        /// Entity handed to the department mapping screen. It starts with only GAAPDepartment set
        /// to the selected row's source name, and the map methods read the revenue and purchases
        /// account numbers back from it after the screen returns true.
        /// </summary>
        public GAAPDepartmentEntity MapDepartment
        {
            get { return _mapDepartment; }
            set {
                _mapDepartment = value;
                RaisePropertyChanged(() => MapDepartment);
            }
        }
        GAAPDepartmentEntity _mapDepartment;

        /// <summary>
        /// Same role as MapDepartment, for pay types: GAAPPayTypeDescription starts as the row's
        /// name, and GLAccountNumber is read back after the screen returns.
        /// </summary>
        public GAAPTenderTypeEntity MapTenderType
        {
            get { return _mapTenderType; }
            set { _mapTenderType = value;
                RaisePropertyChanged(() => MapTenderType);
            }
        }
        private GAAPTenderTypeEntity _mapTenderType;

        /// <summary>
        /// Prepared by DebtorsMapData with GAAPAccountName set; a CustomerNumber must be present
        /// after the screen returns or nothing is stored.
        /// </summary>
        public GAAPCustomerEntity MapCustomer
        {
            get { return _mapCustomer; }
            set { _mapCustomer = value;
                RaisePropertyChanged(() => MapCustomer);
            }
        }
        private GAAPCustomerEntity _mapCustomer;

        /// <summary>
        /// Prepared by CreditorsMapData with GAAPSupplier set; a SupplierNumber must be present
        /// after the screen returns or nothing is stored.
        /// </summary>
        public GAAPSupplierEntity MapSupplier
        {
            get { return _mapSupplier; }
            set { _mapSupplier = value;
                RaisePropertyChanged(() => MapSupplier);
            }
        }
        private GAAPSupplierEntity _mapSupplier;
        /// <summary>
        /// CloseGAAPImportCommand carries the bool that CloseFormClick forwards as the close
        /// result; every other command takes no parameter.
        /// </summary>
        public RelayCommand<bool> CloseGAAPImportCommand { get; set; }
        public RelayCommand DebtorsImportFileCommand { get; set; }
        public RelayCommand SalesImportFileCommand { get; set; }
        public RelayCommand PurchasesImportFileCommand { get; set; }
        public RelayCommand CreditorsImportFileCommand { get; set; }
        public RelayCommand DebtorsEDICommand { get; set; }
        public RelayCommand SalesEDICommand { get; set; }
        public RelayCommand PurchasesEDICommand { get; set; }
        public RelayCommand CreditorsEdiCommand { get; set; }
        public RelayCommand DeleteDebtorsCommand { get; set; }
        public RelayCommand DeleteSalesCommand { get; set; }
        public RelayCommand DeletePurchasesCommand { get; set; }
        public RelayCommand DeleteCreditorsCommand { get; set; }
        public RelayCommand FindStoresCommand { get; set; }
        public RelayCommand SaveGAAPImportCommand { get; set; }
        public RelayCommand SalesAccountTypeChangedCommand { get; set; }
        public RelayCommand DebtorsMapDataCommand { get; set; }
        public RelayCommand CreditorsMapDataCommand { get; set; }
        public RelayCommand PurchasesMapDataCommand { get; set; }
        public RelayCommand SalesMapDataCommand { get; set; }
        public RelayCommand OpenDepartmentRevenueAccountCommand { get; set; }
        public RelayCommand OpenDepartmentPurchaseAccountCommand { get; set; }

        public RelayCommand OpenTenderTypeAccountPickerCommand { get; set; }

        public RelayCommand OpenCustomerPickerCommand { get; set; }

        public RelayCommand OpenVendorPickerFormCommand { get; set; }
        /// <summary>
        /// Wires every command to its handler and fills the account-type lists. No store is picked
        /// yet, so the mapping tables are empty and IsImportEnable and IsOkEnabled stay false until
        /// a store name is set.
        /// </summary>
        public GAAPImportViewModel(bool isExcelOrderImport = false) 
        {
            _gaapStoreSetupDB = new GAAPStoreSetupDB();
            FindStoresCommand = new RelayCommand(OpenStorePicker);
            CloseGAAPImportCommand = new RelayCommand<bool>(CloseFormClick);
            DebtorsImportFileCommand = new RelayCommand(DebtorsImportFileClick);
            SalesImportFileCommand = new RelayCommand(SalesImportFileClick);
            PurchasesImportFileCommand = new RelayCommand(PurchasesImportFileClick);
            CreditorsImportFileCommand = new RelayCommand(CreditorsImportFileClick);
            DebtorsEDICommand = new RelayCommand(GetDebtorsEDI);
            SalesEDICommand = new RelayCommand(GetSalesEDI);
            PurchasesEDICommand = new RelayCommand(GetPurchasesEDI);
            CreditorsEdiCommand = new RelayCommand(GetCreditorsEDI);            
            DeleteDebtorsCommand = new RelayCommand(DeleteDebtors);
            DeleteSalesCommand = new RelayCommand(DeleteSales);
            DeletePurchasesCommand = new RelayCommand(DeletePurchases);
            DeleteCreditorsCommand = new RelayCommand(DeleteCreditors);            
            SaveGAAPImportCommand = new RelayCommand(SaveGAAP);
            SalesAccountTypeChangedCommand = new RelayCommand(SalesAccountTypeChanged);
            DebtorsMapDataCommand = new RelayCommand(DebtorsMapData);
            CreditorsMapDataCommand = new RelayCommand(CreditorsMapData);
            PurchasesMapDataCommand = new RelayCommand(PurchasesMapData);
            SalesMapDataCommand = new RelayCommand(SalesMapData);
            OpenDepartmentRevenueAccountCommand = new RelayCommand(OpenRevenueAccountPicker);
            OpenDepartmentPurchaseAccountCommand = new RelayCommand(OpenPurchansesAccountPicker);
            OpenTenderTypeAccountPickerCommand = new RelayCommand(OpenTenderTypeAccountPicker);
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerAccountPicker);
            OpenVendorPickerFormCommand = new RelayCommand(OpenVendorPicker);
            GAAPImportLoad();
        }

        /// <summary>
        /// Fills the account-type choices for sales and purchases rows. Department, PayType,
        /// SalesVAT and PurchasesVAT are the exact case labels that SaveGAAP and the
        /// Changed...ActionType methods switch on, so renaming one here without the other leaves
        /// rows of that type unresolved and excluded at save. Any failure is shown through the
        /// error dialog.
        /// </summary>
        public void GAAPImportLoad()
        {
            try
            {
                SalesAccountTypes = new ObservableCollection<string>();
                SalesAccountTypes.Add("Department");
                SalesAccountTypes.Add("PayType");
                SalesAccountTypes.Add("SalesVAT");
                PurchasesAccountTypes = new ObservableCollection<string>();
                PurchasesAccountTypes.Add("Department");
                PurchasesAccountTypes.Add("PayType");
                PurchasesAccountTypes.Add("PurchasesVAT");
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private void SalesAccountTypeChanged()
        {
        }
        /// <summary>
        /// Forwards the view's close request to the host; does nothing when no one subscribes.
        /// </summary>
        public void CloseFormClick(bool isOk)
        {
            if (EventCloseForm != null)
            {
                EventCloseForm(isOk);
            }
        }

        /// <summary>
        /// Reads a spreadsheet into the debtors grid. Expected layout: column 0 holds the
        /// transaction date, column 1 the source account name, and column 5 the signed amount. Each
        /// name is matched to a customer to fill Account and AccountDesc, and the row is tagged AR.
        /// </summary>
        private void DebtorsImportFileClick()
        {
            try
            {

                // A null table ends the import and leaves the current grid as it is.
                DataTable dataTable = CommonFunctions.GetDataTableFromExcel(false);
                if (dataTable == null)
                {
                    return;
                }
                if (dataTable != null)
                {
                    if (dataTable.Columns.Count == 0)
                    {
                        // Thrown inside the try, so the blank-sheet message reaches the user
                        // through the error dialog, after which the grid is left unchanged.
                        throw new ImportArgumentException(SystemVariables.ExcelSheetBlankMessage);
                    }

                    // The grid is replaced before the loop. If a later row fails, the rows added
                    // so far remain and earlier imported rows are gone.
                    GAAPDebtorsEntities = new ObservableCollection<GAAPJournalEntryEntity>();
                    for (int i = 0; i < dataTable.Rows.Count; i++)
                    {
                        string accountName = Convert.ToString(dataTable.Rows[i][1]);
                        // Rows whose name cell is null, empty or only whitespace are skipped
                        // without any message.
                        if (!string.IsNullOrEmpty(accountName) && !string.IsNullOrWhiteSpace(accountName))
                        {
                            // The match ignores case and trims the spreadsheet value but not the
                            // stored GAAPAccountName, so a stored name with surrounding spaces
                            // never matches. When names repeat, the first entry wins.
                            var gaapCustomer = GAAPCustomerEntities.Where(w => w.GAAPAccountName.ToLower() == accountName.Trim().ToLower()).FirstOrDefault();
                            string customerID = string.Empty;
                            string customerName = string.Empty;
                            if (gaapCustomer != null)
                            {
                                customerID = gaapCustomer.CustomerNumber;
                                customerName = gaapCustomer.CustomerName;
                            }
                            GAAPJournalEntryEntity gaapJournal = new GAAPJournalEntryEntity();
                            // The date cell's text is kept as is, not parsed, so whatever form the
                            // sheet provides is carried into the journal line.
                            gaapJournal.TransactionDate = dataTable.Rows[i][0].ToString();
                            gaapJournal.GAAPAccount = accountName;
                            // The sign decides the side: a positive amount becomes a debit, and a
                            // negative one becomes a credit of its absolute value. For example,
                            // -250.40 gives DebitAmount 0, CreditAmount 250.40 and IsDebit false;
                            // 0 gives both amounts 0 and IsDebit false. Convert.ToDecimal throws
                            // on DBNull or non-numeric text, and the catch reports it.
                            decimal total = Convert.ToDecimal(dataTable.Rows[i][5]);
                            gaapJournal.DebitAmount = total > 0 ? total : 0;
                            gaapJournal.CreditAmount = total < 0 ? total * -1 : 0;
                            gaapJournal.IsDebit = total > 0 ? true : false;
                            // Module tags the ledger: AR for debtors, AP for creditors, and GL for
                            // sales and purchases rows.
                            gaapJournal.Module = "AR";
                            gaapJournal.Account = customerID;
                            gaapJournal.AccountDesc = customerName;
                            // The contra account, its description and the comment come from
                            // SelectedStore, so a store must be picked before importing.
                            gaapJournal.GLContraAccount = SelectedStore.GAAPControlAccount;
                            gaapJournal.GLContraAccountDec = SelectedStore.GAAPControlAccountDesc;
                            // Rows without a customer number are flagged. Unless they are mapped
                            // later, SaveGAAP leaves them out and logs them.
                            gaapJournal.IsNotMapped = string.IsNullOrEmpty(customerID) ? true : false;
                            gaapJournal.Comment = SelectedStore.Comment;
                            GAAPDebtorsEntities.Add(gaapJournal);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Same flow as the debtors import, but the layout differs: column 1 holds the date, column
        /// 5 the department name and column 6 the amount. Every row starts as AccountType
        /// Department with the department's revenue account. A row can later be switched to PayType
        /// or SalesVAT through ChangedSaleActionType.
        /// </summary>
        private void SalesImportFileClick()
        {
            var dataTable = CommonFunctions.GetDataTableFromExcel(false);
            if (dataTable == null)
            {
                return;
            }
            if (dataTable != null)
            {
                if (dataTable.Columns.Count == 0)
                {
                    throw new ImportArgumentException(SystemVariables.ExcelSheetBlankMessage);
                }

                GAAPSalesEntities = new ObservableCollection<GAAPJournalEntryEntity>();
                for (int i = 0; i < dataTable.Rows.Count; i++)
                {
                    string accountName = Convert.ToString(dataTable.Rows[i][5]);
                    if (!string.IsNullOrEmpty(accountName) && !string.IsNullOrWhiteSpace(accountName))
                    {
                        // A miss leaves Account as an empty string and AccountDesc empty, which
                        // sets IsNotMapped.
                        var gaapDepartment = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == accountName.Trim().ToLower()).FirstOrDefault();
                        string palladiumAccount = string.Empty;
                        string palladiumAccountDesc = string.Empty;
                        if (gaapDepartment != null)
                        {
                            palladiumAccount = gaapDepartment.RevenueAccountNumber;
                            palladiumAccountDesc = gaapDepartment.RevenueAccountDesc;
                        }
                        GAAPJournalEntryEntity gaapJournal = new GAAPJournalEntryEntity();
                        gaapJournal.TransactionDate = dataTable.Rows[i][1].ToString();
                        gaapJournal.GAAPAccount = accountName;
                        gaapJournal.AccountType = "Department";
                        decimal total = Convert.ToDecimal(dataTable.Rows[i][6]);
                        gaapJournal.DebitAmount = total > 0 ? total : 0;
                        gaapJournal.CreditAmount = total < 0 ? total * -1 : 0;
                        gaapJournal.IsDebit = total > 0 ? true : false;
                        gaapJournal.Module = "GL";
                        gaapJournal.Account = palladiumAccount;
                        gaapJournal.AccountDesc = palladiumAccountDesc;
                        gaapJournal.GLContraAccount = SelectedStore.GAAPControlAccount;
                        gaapJournal.GLContraAccountDec = SelectedStore.GAAPControlAccountDesc;
                        gaapJournal.IsNotMapped = string.IsNullOrEmpty(palladiumAccount) ? true : false;
                        gaapJournal.Comment = SelectedStore.Comment;
                        GAAPSalesEntities.Add(gaapJournal);
                    }
                }
            }
        }

        /// <summary>
        /// Mirrors the sales import over the same column layout but takes the department's
        /// purchases account and its description. GAAPAccount keeps the raw cell text, and later
        /// lookups trim it themselves.
        /// </summary>
        private void PurchasesImportFileClick()
        {
            try
            {
                DataTable dataTable = CommonFunctions.GetDataTableFromExcel(false);
                if (dataTable == null)
                {
                    return;
                }
                if (dataTable != null)
                {
                    if (dataTable.Columns.Count == 0)
                    {
                        throw new ImportArgumentException(SystemVariables.ExcelSheetBlankMessage);
                    }

                    GAAPPurchasesEntities = new ObservableCollection<GAAPJournalEntryEntity>();
                    for (int i = 0; i < dataTable.Rows.Count; i++)
                    {
                        string accountName = Convert.ToString(dataTable.Rows[i][5]);
                        if (!string.IsNullOrEmpty(accountName) && !string.IsNullOrWhiteSpace(accountName))
                        {
                            var gaapDepartment = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == accountName.Trim().ToLower()).FirstOrDefault();
                            string palladiumAccount = string.Empty;
                            string palladiumAccountDesc = string.Empty;
                            if (gaapDepartment != null)
                            {
                                palladiumAccount = gaapDepartment.PurchasesAccountNumber;
                                palladiumAccountDesc = gaapDepartment.PurchaseAccountDesc;
                            }
                            GAAPJournalEntryEntity gaapJournal = new GAAPJournalEntryEntity();
                            gaapJournal.TransactionDate = dataTable.Rows[i][1].ToString();
                            gaapJournal.GAAPAccount = dataTable.Rows[i][5].ToString();
                            gaapJournal.AccountType = "Department";
                            decimal total = Convert.ToDecimal(dataTable.Rows[i][6]);
                            gaapJournal.DebitAmount = total > 0 ? total : 0;
                            gaapJournal.CreditAmount = total < 0 ? total * -1 : 0;
                            gaapJournal.IsDebit = total > 0 ? true : false;
                            gaapJournal.Module = "GL";
                            gaapJournal.Account = palladiumAccount;
                            gaapJournal.AccountDesc = palladiumAccountDesc;
                            gaapJournal.GLContraAccount = SelectedStore.GAAPControlAccount;
                            gaapJournal.GLContraAccountDec = SelectedStore.GAAPControlAccountDesc;
                            gaapJournal.IsNotMapped = string.IsNullOrEmpty(palladiumAccount) ? true : false;
                            gaapJournal.Comment = SelectedStore.Comment;
                            GAAPPurchasesEntities.Add(gaapJournal);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Reads creditor rows with the same layout as sales and purchases (column 1 date, column 5
        /// supplier name, column 6 amount). Each name is resolved against the supplier table to a
        /// supplier number and name, and the row is tagged AP. No AccountType is set, since
        /// SaveGAAP accepts creditor rows by their Account alone.
        /// </summary>
        private void CreditorsImportFileClick()
        {
            var dataTable = CommonFunctions.GetDataTableFromExcel(false);
            if (dataTable == null)
            {
                return;
            }
            if (dataTable != null)
            {
                if (dataTable.Columns.Count == 0)
                {
                    throw new ImportArgumentException(SystemVariables.ExcelSheetBlankMessage);
                }

                GAAPCreditorsEntities = new ObservableCollection<GAAPJournalEntryEntity>();
                for (int i = 0; i < dataTable.Rows.Count; i++)
                {
                    string accountName = Convert.ToString(dataTable.Rows[i][5]);
                    if (!string.IsNullOrEmpty(accountName) && !string.IsNullOrWhiteSpace(accountName))
                    {
                        // The supplier match ignores case and trims only the spreadsheet side; the
                        // first matching supplier wins.
                        var gaapSupplier = GAAPSupplierEntities.Where(w => w.GAAPSupplier.ToLower() == accountName.Trim().ToLower()).FirstOrDefault();

                        string palladiumAccount = string.Empty;
                        string palladiumAccountDesc = string.Empty;
                        if (gaapSupplier != null)
                        {
                            palladiumAccount = gaapSupplier.SupplierNumber;
                            palladiumAccountDesc = gaapSupplier.SupplierName;
                        }
                        GAAPJournalEntryEntity gaapJournal = new GAAPJournalEntryEntity();
                        gaapJournal.TransactionDate = dataTable.Rows[i][1].ToString();
                        gaapJournal.GAAPAccount = dataTable.Rows[i][5].ToString();
                        decimal total = Convert.ToDecimal(dataTable.Rows[i][6]);
                        gaapJournal.DebitAmount = total > 0 ? total : 0;
                        gaapJournal.CreditAmount = total < 0 ? total * -1 : 0;
                        gaapJournal.IsDebit = total > 0 ? true : false;
                        gaapJournal.Module = "AP";
                        gaapJournal.Account = palladiumAccount;
                        gaapJournal.AccountDesc = palladiumAccountDesc;
                        gaapJournal.GLContraAccount = SelectedStore.GAAPControlAccount;
                        gaapJournal.GLContraAccountDec = SelectedStore.GAAPControlAccountDesc;
                        gaapJournal.IsNotMapped = string.IsNullOrEmpty(palladiumAccount) ? true : false;
                        gaapJournal.Comment = SelectedStore.Comment;
                        GAAPCreditorsEntities.Add(gaapJournal);
                    }
                }
            }
        }

        /// <summary>
        /// Fills the debtors grid from the remote service instead of a spreadsheet. The grid is
        /// emptied before the checks. So when no store is picked, EDI is off for the store, or the
        /// endpoint, key or store code is empty, the result is an empty grid and no message.
        /// </summary>
        private async void GetDebtorsEDI()
        {
            try
            {
                GAAPDebtorsEntities = new ObservableCollection<GAAPJournalEntryEntity>();
                // All five conditions must hold; the store's IsEnableEDI is read through
                // IsEDIIntegration, which OpenStorePicker sets.
                if (SelectedStore != null && IsEDIIntegration && !string.IsNullOrEmpty(SelectedStore.EndpointURL) && !string.IsNullOrEmpty(SelectedStore.APIKey) && !string.IsNullOrEmpty(SelectedStore.StoreEDICode))
                {
                    GAAPServiceHelper gaapServiceHelper = new GAAPServiceHelper(SelectedStore.EndpointURL, SelectedStore.APIKey, SelectedStore.StoreEDICode);
                    // Being async void, the command returns to the view at this await. Rows appear
                    // once the call completes, and any failure from the fetch or the loop shows
                    // through the catch.
                    var lstGAAP = await gaapServiceHelper.GetSageEvoDebtorTrans();
                    foreach (var item in lstGAAP)
                    {
                        if (!string.IsNullOrEmpty(item.ACCNAME) && !string.IsNullOrWhiteSpace(item.ACCNAME))
                        {
                            // Only the customer number is selected, so AccountDesc stays unset on
                            // service rows. A miss yields null, which the IsNotMapped test treats
                            // as unmapped.
                            var gaapCustomerEntity = GAAPCustomerEntities.Where(w => w.GAAPAccountName.ToLower() == item.ACCNAME.Trim().ToLower()).Select(s => s.CustomerNumber).FirstOrDefault();
                            GAAPJournalEntryEntity gaapJournal = new GAAPJournalEntryEntity();
                            // Service dates are written as day-month-year text joined by dashes,
                            // while spreadsheet imports keep the cell's own text, so the two
                            // sources can yield different date forms.
                            gaapJournal.TransactionDate = item.REPORTDATE.ToString("dd-MM-yyyy");
                            gaapJournal.GAAPAccount = item.ACCNAME.Trim();
                            // EXCLTOTAL is split into debit and credit by the same sign rule as
                            // the spreadsheet imports.
                            decimal total = Convert.ToDecimal(item.EXCLTOTAL);
                            gaapJournal.DebitAmount = total > 0 ? total : 0;
                            gaapJournal.CreditAmount = total < 0 ? total * -1 : 0;
                            gaapJournal.IsDebit = total > 0 ? true : false;
                            gaapJournal.Module = "AR";
                            gaapJournal.Account = gaapCustomerEntity;
                            gaapJournal.GLContraAccount = SelectedStore.GAAPControlAccount;
                            gaapJournal.GLContraAccountDec = SelectedStore.GAAPControlAccountDesc;
                            gaapJournal.Comment = SelectedStore.Comment;
                            gaapJournal.IsNotMapped = string.IsNullOrEmpty(gaapCustomerEntity) ? true : false;
                            GAAPDebtorsEntities.Add(gaapJournal);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Service counterpart of the sales import. Each named department row gets the department's
        /// revenue account and AccountType Department. Unlike the debtor and creditor fetches, the
        /// department name is stored untrimmed.
        /// </summary>
        private async void GetSalesEDI()
        {
            try
            {
                GAAPSalesEntities = new ObservableCollection<GAAPJournalEntryEntity>();
                if (SelectedStore != null && IsEDIIntegration && !string.IsNullOrEmpty(SelectedStore.EndpointURL) && !string.IsNullOrEmpty(SelectedStore.APIKey) && !string.IsNullOrEmpty(SelectedStore.StoreEDICode))
                {
                    GAAPServiceHelper gaapServiceHelper = new GAAPServiceHelper(SelectedStore.EndpointURL, SelectedStore.APIKey, SelectedStore.StoreEDICode);
                    var lstGAAP = await gaapServiceHelper.GetSageEvoSales();
                    foreach (var item in lstGAAP)
                    {
                        if (!string.IsNullOrEmpty(item.DEPARTMENTNAME) && !string.IsNullOrWhiteSpace(item.DEPARTMENTNAME))
                        {
                            var gaapDepartmentName = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == item.DEPARTMENTNAME.Trim().ToLower()).Select(s => s.RevenueAccountNumber).FirstOrDefault();
                            GAAPJournalEntryEntity gaapJournal = new GAAPJournalEntryEntity();
                            gaapJournal.TransactionDate = item.REPORTDATE.ToString("dd-MM-yyyy");
                            gaapJournal.GAAPAccount = item.DEPARTMENTNAME;
                            gaapJournal.AccountType = "Department";
                            decimal total = Convert.ToDecimal(item.EXCLTOTAL);
                            gaapJournal.DebitAmount = total > 0 ? total : 0;
                            gaapJournal.CreditAmount = total < 0 ? total * -1 : 0;
                            gaapJournal.IsDebit = total > 0 ? true : false;
                            gaapJournal.Module = "GL";
                            gaapJournal.Account = gaapDepartmentName;
                            gaapJournal.GLContraAccount = SelectedStore.GAAPControlAccount;
                            gaapJournal.GLContraAccountDec = SelectedStore.GAAPControlAccountDesc;
                            gaapJournal.Comment = SelectedStore.Comment;
                            gaapJournal.IsNotMapped = string.IsNullOrEmpty(gaapDepartmentName) ? true : false;
                            GAAPSalesEntities.Add(gaapJournal);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Service counterpart of the purchases import. The department name arrives in ACCOUNT, the
        /// date in TRANSDATE and the amount in AMOUNTEXCL, and the match yields the department's
        /// purchases account number.
        /// </summary>
        private async void GetPurchasesEDI()
        {
            try
            {
                GAAPPurchasesEntities = new ObservableCollection<GAAPJournalEntryEntity>();                
                if (SelectedStore != null && IsEDIIntegration && !string.IsNullOrEmpty(SelectedStore.EndpointURL) && !string.IsNullOrEmpty(SelectedStore.APIKey) && !string.IsNullOrEmpty(SelectedStore.StoreEDICode))
                {
                    GAAPServiceHelper gaapServiceHelper = new GAAPServiceHelper(SelectedStore.EndpointURL, SelectedStore.APIKey, SelectedStore.StoreEDICode);
                    var lstGAAP = await gaapServiceHelper.GetSageEvoDeptPurchases();
                    foreach (var item in lstGAAP)
                    {
                        if (!string.IsNullOrEmpty(item.ACCOUNT) && !string.IsNullOrWhiteSpace(item.ACCOUNT))
                        {
                            var gaapDepartmentName = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == item.ACCOUNT.Trim().ToLower()).Select(s => s.PurchasesAccountNumber).FirstOrDefault();
                            GAAPJournalEntryEntity gaapJournal = new GAAPJournalEntryEntity();
                            gaapJournal.TransactionDate = item.TRANSDATE.ToString("dd-MM-yyyy");
                            gaapJournal.GAAPAccount = item.ACCOUNT;
                            gaapJournal.AccountType = "Department";
                            decimal total = Convert.ToDecimal(item.AMOUNTEXCL);
                            gaapJournal.DebitAmount = total > 0 ? total : 0;
                            gaapJournal.CreditAmount = total < 0 ? total * -1 : 0;
                            gaapJournal.IsDebit = total > 0 ? true : false;
                            gaapJournal.Module = "GL";
                            gaapJournal.Account = gaapDepartmentName;
                            gaapJournal.GLContraAccount = SelectedStore.GAAPControlAccount;
                            gaapJournal.GLContraAccountDec = SelectedStore.GAAPControlAccountDesc;
                            gaapJournal.Comment = SelectedStore.Comment;
                            gaapJournal.IsNotMapped = string.IsNullOrEmpty(gaapDepartmentName) ? true : false;
                            GAAPPurchasesEntities.Add(gaapJournal);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Supplier counterpart of GetDebtorsEDI. It matches the trimmed ACCNAME against the
        /// supplier table, takes the supplier number and tags rows AP.
        /// </summary>
        private async void GetCreditorsEDI()
        {
            try
            {
                GAAPCreditorsEntities = new ObservableCollection<GAAPJournalEntryEntity>();
                if (SelectedStore != null && IsEDIIntegration && !string.IsNullOrEmpty(SelectedStore.EndpointURL) && !string.IsNullOrEmpty(SelectedStore.APIKey) && !string.IsNullOrEmpty(SelectedStore.StoreEDICode))
                {
                    GAAPServiceHelper gaapServiceHelper = new GAAPServiceHelper(SelectedStore.EndpointURL, SelectedStore.APIKey, SelectedStore.StoreEDICode);
                    var lstGAAP = await gaapServiceHelper.GetSageEvoSuppPurchases();
                    foreach (var item in lstGAAP)
                    {
                        if (!string.IsNullOrEmpty(item.ACCNAME) && !string.IsNullOrWhiteSpace(item.ACCNAME))
                        {
                            var gaapSupplierName = GAAPSupplierEntities.Where(w => w.GAAPSupplier.ToLower() == item.ACCNAME.Trim().ToLower()).Select(s => s.SupplierNumber).FirstOrDefault();
                            GAAPJournalEntryEntity gaapJournal = new GAAPJournalEntryEntity();
                            gaapJournal.TransactionDate = item.REPORTDATE.ToString("dd-MM-yyyy");
                            gaapJournal.GAAPAccount = item.ACCNAME.Trim();
                            decimal total = Convert.ToDecimal(item.EXCLTOTAL);
                            gaapJournal.DebitAmount = total > 0 ? total : 0;
                            gaapJournal.CreditAmount = total < 0 ? total * -1 : 0;
                            gaapJournal.IsDebit = total > 0 ? true : false;
                            gaapJournal.Module = "AP";
                            gaapJournal.Account = gaapSupplierName;
                            gaapJournal.GLContraAccount = SelectedStore.GAAPControlAccount;
                            gaapJournal.GLContraAccountDec = SelectedStore.GAAPControlAccountDesc;
                            gaapJournal.Comment = SelectedStore.Comment;
                            gaapJournal.IsNotMapped = string.IsNullOrEmpty(gaapSupplierName) ? true : false;
                            GAAPCreditorsEntities.Add(gaapJournal);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Runs the host's store picker and, when a store is chosen, loads everything the other
        /// commands depend on. It does nothing without a subscriber or when no store comes back.
        /// Loading follows a fixed order, each step awaited in turn: the control-account
        /// description, the two VAT accounts, then the department, customer, tender-type and
        /// supplier tables.
        /// </summary>
        private async void OpenStorePicker()
        {
            if (EventOpenStorePicker != null)
            {
                GAAPStorePickerViewModel gAAPStorePickerViewModel = new GAAPStorePickerViewModel();
                EventOpenStorePicker(gAAPStorePickerViewModel);
                if (gAAPStorePickerViewModel.SelectedStoreEntity != null)
                {
                    // SelectedStore is assigned before StoreName, so the store record already
                    // exists when the StoreName setter enables import and OK.
                    SelectedStore = gAAPStorePickerViewModel.SelectedStoreEntity;
                    StoreName = gAAPStorePickerViewModel.SelectedStoreEntity.StoreName;
                    IsEDIIntegration = gAAPStorePickerViewModel.SelectedStoreEntity.IsEnableEDI;
                    int storeId = (int)gAAPStorePickerViewModel.SelectedStoreEntity.StoreId;

                    // The description is written onto the store object itself, so later import
                    // rows pick it up as GLContraAccountDec.
                    if (SelectedStore != null && !string.IsNullOrEmpty(SelectedStore.GAAPControlAccount))
                    {
                        SelectedStore.GAAPControlAccountDesc = await _gaapStoreSetupDB.GetAccountDesc(SelectedStore.GAAPControlAccount);
                    }
                    TaxCodeAccessDB taxCodeAccessDB = new TaxCodeAccessDB();
                    // Only the first definition of each code is used: SalesAcct from the sale code
                    // becomes the sales VAT account, and PurchAcct from the purchase code becomes
                    // the purchases VAT account.
                    var salesTax = await taxCodeAccessDB.GetTaxCodeDefinitionByCode(SelectedStore.SaleVATCode);
                    if (salesTax != null && salesTax.Count() > 0)
                    {
                        this.StoreSalesVATAcct = salesTax.FirstOrDefault().SalesAcct;
                    }
                    var puchaseTax = await taxCodeAccessDB.GetTaxCodeDefinitionByCode(SelectedStore.PurchaseVATCode);
                    if (puchaseTax != null && puchaseTax.Count() > 0)
                    {
                        this.StorePurchasesVATAcct = puchaseTax.FirstOrDefault().PurchAcct;
                    }
                    // Each table is replaced with a fresh collection. Until these awaits finish,
                    // the earlier store's tables (or the initial empty ones) stay in place, and an
                    // import run meanwhile matches against them.
                    var lstGAAPDepartment = await _gaapStoreSetupDB.GetGAAPDepartments(storeId);
                    this.GAAPDepartmentEntities = new ObservableCollection<GAAPDepartmentEntity>(lstGAAPDepartment);
                    var lstGAAPCustomer = await _gaapStoreSetupDB.GetGAAPCustomer(storeId);
                    this.GAAPCustomerEntities = new ObservableCollection<GAAPCustomerEntity>(lstGAAPCustomer);
                    var lstGAAPTenderTypes = await _gaapStoreSetupDB.GetGAAPTenderTypes(storeId);
                    this.GAAPTenderTypeEntities = new ObservableCollection<GAAPTenderTypeEntity>(lstGAAPTenderTypes);

                    var lstGAAPSupplier = await _gaapStoreSetupDB.GetGAAPSupplier(storeId);
                    this.GAAPSupplierEntities = new ObservableCollection<GAAPSupplierEntity>(lstGAAPSupplier);

                }
            }
        }

        /// <summary>
        /// Removes the selected row from the grid only; nothing is stored. A selection not present
        /// in the collection is ignored. Deleted rows simply never reach SaveGAAP.
        /// </summary>
        private void DeleteDebtors()
        {
            if (GAAPDebtorsEntities != null && SelectedDebtorsEntry != null)
            {
                GAAPDebtorsEntities.Remove(SelectedDebtorsEntry);
            }
        }
        private void DeleteSales()
        {
            if (GAAPSalesEntities != null && SelectedSalesEntry != null)
            {
                GAAPSalesEntities.Remove(SelectedSalesEntry);
            }
        }
        private void DeletePurchases()
        {
            if (GAAPPurchasesEntities != null && SelectedPurchasesEntry != null)
            {
                GAAPPurchasesEntities.Remove(SelectedPurchasesEntry);
            }
        }
        private void DeleteCreditors()
        {
            if (GAAPCreditorsEntities != null && SelectedCreditorsEntry != null)
            {
                GAAPCreditorsEntities.Remove(SelectedCreditorsEntry);
            }
        }

        /// <summary>
        /// Builds GAAPImportEntities from the four grids, records the store's last-import date and
        /// asks the host to close with true. Without a store it returns at once. A row is kept only
        /// when it resolves to a non-empty Account, and each dropped row adds a line to the failure
        /// log. On an exception the error dialog shows, and the form stays open with whatever was
        /// gathered so far.
        /// </summary>
        private async void SaveGAAP()
        {
            try
            {
                if (SelectedStore == null)
                {
                    return;
                }

                this.GAAPImportEntities = new ObservableCollection<GAAPJournalEntryEntity>();

                // Debtor and creditor rows are taken as they are. Their Account was set at import
                // or by the map commands and is not looked up again here.
                if (GAAPDebtorsEntities != null)
                {
                    foreach (var item in GAAPDebtorsEntities)
                    {
                        if (!string.IsNullOrEmpty(item.Account))
                        {
                            this.GAAPImportEntities.Add(item);
                        }
                        else
                        {
                            WriteGAAPImportFailurLog(string.Format("{0}  not map with palladium account.", item.GAAPAccount));
                        }
                    }
                }
                if (GAAPCreditorsEntities != null)
                {
                    foreach (var item in GAAPCreditorsEntities)
                    {
                        if (!string.IsNullOrEmpty(item.Account))
                        {
                            this.GAAPImportEntities.Add(item);
                        }
                        else
                        {
                            WriteGAAPImportFailurLog(string.Format("{0}  not map with palladium account.", item.GAAPAccount));
                        }
                    }
                }
                // Sales rows are resolved again from their current AccountType, overwriting
                // Account, so mappings and type changes made after import take effect. For
                // example, a PayType row named 'Card ' is trimmed to 'Card' and matched, ignoring
                // case, against the tender types' GAAPPayTypeDescription. A match gives its
                // GLAccountNumber; a miss gives null and the row is logged.
                if (GAAPSalesEntities != null)
                {
                    foreach (var item in GAAPSalesEntities)
                    {
                        if (!string.IsNullOrEmpty(item.GAAPAccount))
                        {
                            string accountName = item.GAAPAccount.Trim();
                            // A name made only of spaces passes the first check but fails after
                            // trimming, so such a row is dropped without a log entry.
                            if (!string.IsNullOrEmpty(accountName) && !string.IsNullOrWhiteSpace(accountName))
                            {
                                string account = string.Empty;
                                // An AccountType that matches no case, including null, leaves
                                // account empty, so the row is logged and left out.
                                switch (item.AccountType)
                                {
                                    case "Department":
                                        account = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == accountName.Trim().ToLower()).Select(s => s.RevenueAccountNumber).FirstOrDefault();
                                        break;
                                    case "PayType":
                                        account = GAAPTenderTypeEntities.Where(w => w.GAAPPayTypeDescription.ToLower() == accountName.Trim().ToLower()).Select(s => s.GLAccountNumber).FirstOrDefault();
                                        break;
                                    case "SalesVAT":
                                        account = this.StoreSalesVATAcct;
                                        break;
                                }
                                // The resolved value is written back even when empty, so after a
                                // save each grid row shows what it resolved to; AccountDesc is not
                                // updated here.
                                item.Account = account;
                                if (!string.IsNullOrEmpty(item.Account))
                                {
                                    this.GAAPImportEntities.Add(item);
                                }
                                else
                                {
                                    WriteGAAPImportFailurLog(string.Format("{0}  not map with palladium account.", item.GAAPAccount));
                                }
                            }
                        }
                    }
                }
                // Purchases rows go through the same re-resolution, using the department's
                // purchases account, the tender type's GL account or the store's purchases VAT
                // account.
                if (GAAPPurchasesEntities != null)
                {
                    foreach (var item in GAAPPurchasesEntities)
                    {
                        if (!string.IsNullOrEmpty(item.GAAPAccount))
                        {
                            string accountName = item.GAAPAccount.Trim();
                            if (!string.IsNullOrEmpty(accountName) && !string.IsNullOrWhiteSpace(accountName))
                            {
                                string account = string.Empty;
                                switch (item.AccountType)
                                {
                                    case "Department":
                                        account = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == accountName.Trim().ToLower()).Select(s => s.PurchasesAccountNumber).FirstOrDefault();
                                        break;
                                    case "PayType":
                                        account = GAAPTenderTypeEntities.Where(w => w.GAAPPayTypeDescription.ToLower() == accountName.Trim().ToLower()).Select(s => s.GLAccountNumber).FirstOrDefault();
                                        break;
                                    case "PurchasesVAT":
                                        account = this.StorePurchasesVATAcct;
                                        break;
                                }
                                item.Account = account;
                                if (!string.IsNullOrEmpty(item.Account))
                                {
                                    this.GAAPImportEntities.Add(item);
                                }
                                else
                                {
                                    WriteGAAPImportFailurLog(string.Format("{0} not map with palladium account.", item.GAAPAccount));
                                }
                            }
                        }
                    }
                }
                // Runs after all four grids are processed, whether or not any row made it into the
                // result.
                await _gaapStoreSetupDB.UpdateLastImportDate((int)SelectedStore.StoreId);

                // Skipped when anything above throws, because control moves to the catch.
                if (EventCloseForm != null)
                {
                    EventCloseForm(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
       
        /// <summary>
        /// Lets the user map the selected debtor row's source name to a customer. The host opens
        /// the customer mapping screen over MapCustomer. On a true result with a customer number,
        /// the single mapping is stored, the customer table is reloaded, and debtor rows carrying
        /// that name get the stored number and name with IsNotMapped recomputed.
        /// </summary>
        private async void DebtorsMapData()
        {
            if (SelectedDebtorsEntry != null)
            {
                MapCustomer = new GAAPCustomerEntity();
                MapCustomer.GAAPAccountName = SelectedDebtorsEntry.GAAPAccount;
                bool isOk = false;
                if (EventOpenMapCustomerScreen != null)
                {
                    isOk = EventOpenMapCustomerScreen();
                }
                if (isOk && !string.IsNullOrEmpty(MapCustomer.CustomerNumber))
                {
                    ObservableCollection<GAAPCustomerEntity> lstGAAP = new ObservableCollection<GAAPCustomerEntity>();
                    lstGAAP.Add(MapCustomer);
                    // Storing before reloading means the lookup below works on the table as the
                    // database returns it, not on the edited object.
                    await _gaapStoreSetupDB.StoreCustomerTransaction(lstGAAP, (int)SelectedStore.StoreId);
                    var lstGAAPCustomer = await _gaapStoreSetupDB.GetGAAPCustomer((int)SelectedStore.StoreId);
                    GAAPCustomerEntities = new ObservableCollection<GAAPCustomerEntity>(lstGAAPCustomer);

                    var gaapCustomer = GAAPCustomerEntities.Where(w => w.GAAPAccountName.ToLower() == MapCustomer.GAAPAccountName.Trim().ToLower()).FirstOrDefault();
                    string palladiumCustomer = string.Empty;
                    string palladiumAccountDesc = string.Empty;
                    if (gaapCustomer != null)
                    {
                       palladiumCustomer = gaapCustomer.CustomerNumber;
                       palladiumAccountDesc = gaapCustomer.CustomerName;
                    }
                    // This loop compares names with exact, case-sensitive equality, unlike the
                    // lowercase-and-trim comparison of the other map commands. Only rows spelled
                    // exactly like the stored name are updated, and the rest keep their flag until
                    // SaveGAAP sees them.
                    foreach (var item in GAAPDebtorsEntities)
                    {
                        if (item.GAAPAccount == gaapCustomer.GAAPAccountName)
                        {
                            item.Account = palladiumCustomer;
                            item.AccountDesc = palladiumAccountDesc;
                            item.IsNotMapped = string.IsNullOrEmpty(palladiumCustomer) ? true : false;
                        }
                    }

                }
            }
        }
        /// <summary>
        /// Supplier counterpart of DebtorsMapData. It stores MapSupplier when the screen returns
        /// true with a supplier number, reloads the supplier table, and updates every creditor row
        /// whose name matches ignoring case and surrounding spaces.
        /// </summary>
        private async void CreditorsMapData()
        {
            if (SelectedCreditorsEntry != null)
            {
                MapSupplier = new GAAPSupplierEntity();
                MapSupplier.GAAPSupplier = SelectedCreditorsEntry.GAAPAccount;
                bool isOk = false;
                if (EventOpenMapSupplierScreen != null)
                {
                    isOk = EventOpenMapSupplierScreen();
                }
                if (isOk && !string.IsNullOrEmpty(MapSupplier.SupplierNumber))
                {
                    ObservableCollection<GAAPSupplierEntity> lstGAAP = new ObservableCollection<GAAPSupplierEntity>();
                    lstGAAP.Add(MapSupplier);
                    await _gaapStoreSetupDB.StoreSupplierTransaction(lstGAAP, (int)SelectedStore.StoreId);
                    var lstGAAPSupplier = await _gaapStoreSetupDB.GetGAAPSupplier((int)SelectedStore.StoreId);
                    GAAPSupplierEntities = new ObservableCollection<GAAPSupplierEntity>(lstGAAPSupplier);

                    var gaapSupplier = GAAPSupplierEntities.Where(w => w.GAAPSupplier.ToLower() == MapSupplier.GAAPSupplier.Trim().ToLower()).FirstOrDefault();
                    string palladiumAccount = string.Empty;
                    string palladiumAccountDesc = string.Empty;
                    if (gaapSupplier != null)
                    {
                        palladiumAccount = gaapSupplier.SupplierNumber;
                        palladiumAccountDesc = gaapSupplier.SupplierName;
                    }
                    foreach (var item in GAAPCreditorsEntities)
                    {
                        if (item.GAAPAccount.ToLower().Trim() == gaapSupplier.GAAPSupplier.ToLower().Trim())
                        {
                            item.Account = palladiumAccount;
                            item.AccountDesc = palladiumAccountDesc;
                            item.IsNotMapped = string.IsNullOrEmpty(palladiumAccount) ? true : false;
                        }
                    }

                }
            }
        }
        /// <summary>
        /// Opens the mapping screen that fits the selected purchases row's AccountType. A row of
        /// any other type, such as PurchasesVAT, does nothing here, since its account comes from
        /// the store's tax code.
        /// </summary>
        private async void PurchasesMapData()
        {
            if (SelectedPurchasesEntry != null)
            {
                switch (SelectedPurchasesEntry.AccountType)
                {
                    case "Department":
                        {
                            MapDepartment = new GAAPDepartmentEntity();
                            MapDepartment.GAAPDepartment = SelectedPurchasesEntry.GAAPAccount;
                            bool isOk = false;
                            if (EventOpenMapDepartmentScreen != null)
                            {
                                isOk = EventOpenMapDepartmentScreen();
                            }
                            // The stored department record is shared: sales rows read its
                            // RevenueAccountNumber and purchases rows its PurchasesAccountNumber.
                            // It is stored only when both are filled.
                            if (isOk && !string.IsNullOrEmpty(MapDepartment.RevenueAccountNumber) && !string.IsNullOrEmpty(MapDepartment.PurchasesAccountNumber))
                            {
                                ObservableCollection<GAAPDepartmentEntity> lstGAAP = new ObservableCollection<GAAPDepartmentEntity>();
                                lstGAAP.Add(MapDepartment);
                                await _gaapStoreSetupDB.StoreDepartmentTransaction(lstGAAP, (int)SelectedStore.StoreId);
                                var lstGAAPDepartment = await _gaapStoreSetupDB.GetGAAPDepartments((int)SelectedStore.StoreId);
                                GAAPDepartmentEntities = new ObservableCollection<GAAPDepartmentEntity>(lstGAAPDepartment);

                                var gaapDepartment = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == MapDepartment.GAAPDepartment.Trim().ToLower()).FirstOrDefault();
                                string palladiumAccount = string.Empty;
                                string palladiumAccountDesc = string.Empty;
                                if (gaapDepartment != null)
                                {
                                    palladiumAccount = gaapDepartment.PurchasesAccountNumber;
                                    palladiumAccountDesc = gaapDepartment.PurchaseAccountDesc;
                                }
                                // Every purchases row with the same name, ignoring case and
                                // surrounding spaces, is updated whatever its AccountType. For
                                // example, mapping 'Bakery' also updates ' bakery ' but not
                                // 'Bakery Dept'. Sales rows of that department pick up the new
                                // revenue account when SaveGAAP resolves them again.
                                foreach (var item in GAAPPurchasesEntities)
                                {
                                    if (item.GAAPAccount.ToLower().Trim() == gaapDepartment.GAAPDepartment.ToLower().Trim())
                                    {
                                        item.Account = palladiumAccount;
                                        item.AccountDesc = palladiumAccountDesc;
                                        item.IsNotMapped = string.IsNullOrEmpty(palladiumAccount) ? true : false;
                                    }
                                }
                            }
                            break;
                        }
                    // Pay types are matched on GAAPPayTypeDescription, and only a non-empty
                    // GLAccountNumber lets the mapping be stored; the GL account and its
                    // description are then copied to matching purchases rows.
                    case "PayType":
                        {
                            MapTenderType = new GAAPTenderTypeEntity();
                            MapTenderType.GAAPPayTypeDescription = SelectedPurchasesEntry.GAAPAccount;
                            bool isOk = false;
                            if (EventOpenMapTenderTypeScreen != null)
                            {
                                isOk = EventOpenMapTenderTypeScreen();
                            }
                            if (isOk && !string.IsNullOrEmpty(MapTenderType.GLAccountNumber))
                            {
                                ObservableCollection<GAAPTenderTypeEntity> lstGAAP = new ObservableCollection<GAAPTenderTypeEntity>();
                                lstGAAP.Add(MapTenderType);
                                await _gaapStoreSetupDB.StoreTenderTypeTransaction(lstGAAP, (int)SelectedStore.StoreId);
                                var lstGAAPTenderTypes = await _gaapStoreSetupDB.GetGAAPTenderTypes((int)SelectedStore.StoreId);
                                GAAPTenderTypeEntities = new ObservableCollection<GAAPTenderTypeEntity>(lstGAAPTenderTypes);
                                var gaapTenderType = GAAPTenderTypeEntities.Where(w => w.GAAPPayTypeDescription.ToLower() == MapTenderType.GAAPPayTypeDescription.Trim().ToLower()).FirstOrDefault();
                                string palladiumAccount = string.Empty;
                                string palladiumAccountDesc = string.Empty;
                                if (gaapTenderType != null)
                                {
                                    palladiumAccount = gaapTenderType.GLAccountNumber;
                                    palladiumAccountDesc = gaapTenderType.GLAccountDesc;
                                }
                                foreach (var item in GAAPPurchasesEntities)
                                {
                                    if (item.GAAPAccount.ToLower().Trim() == gaapTenderType.GAAPPayTypeDescription.ToLower().Trim())
                                    {
                                        item.Account = palladiumAccount;
                                        item.AccountDesc = palladiumAccountDesc;
                                        item.IsNotMapped = string.IsNullOrEmpty(palladiumAccount) ? true : false;
                                    }
                                }
                            }
                            break;
                        }
                }
            }
        }
        /// <summary>
        /// Sales counterpart of PurchasesMapData, with the same two screens and the same rule that
        /// a department needs both accounts, but rows receive the department's revenue account and
        /// description. SalesVAT rows are not handled here.
        /// </summary>
        private async void SalesMapData()
        {
            if (SelectedSalesEntry != null)
            {
                switch (SelectedSalesEntry.AccountType)
                {
                    case "Department":
                        {
                            MapDepartment = new GAAPDepartmentEntity();
                            MapDepartment.GAAPDepartment = SelectedSalesEntry.GAAPAccount;
                            bool isOk = false;
                            if (EventOpenMapDepartmentScreen != null)
                            {
                                isOk = EventOpenMapDepartmentScreen();
                            }
                            if (isOk && !string.IsNullOrEmpty(MapDepartment.RevenueAccountNumber) && !string.IsNullOrEmpty(MapDepartment.PurchasesAccountNumber))
                            {
                                ObservableCollection<GAAPDepartmentEntity> lstGAAP = new ObservableCollection<GAAPDepartmentEntity>();
                                lstGAAP.Add(MapDepartment);
                                await _gaapStoreSetupDB.StoreDepartmentTransaction(lstGAAP, (int)SelectedStore.StoreId);
                                var lstGAAPDepartment = await _gaapStoreSetupDB.GetGAAPDepartments((int)SelectedStore.StoreId);
                                GAAPDepartmentEntities = new ObservableCollection<GAAPDepartmentEntity>(lstGAAPDepartment);

                                var gaapDepartment = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == MapDepartment.GAAPDepartment.Trim().ToLower()).FirstOrDefault();
                                string palladiumAccount = string.Empty;
                                string palladiumAccountDesc = string.Empty;
                                if (gaapDepartment != null)
                                {
                                    palladiumAccount = gaapDepartment.RevenueAccountNumber;
                                    palladiumAccountDesc = gaapDepartment.RevenueAccountDesc;
                                }
                                foreach (var item in GAAPSalesEntities)
                                {
                                    if (item.GAAPAccount.ToLower().Trim() == gaapDepartment.GAAPDepartment.ToLower().Trim())
                                    {
                                        item.Account = palladiumAccount;
                                        item.AccountDesc = palladiumAccountDesc;
                                        item.IsNotMapped = string.IsNullOrEmpty(palladiumAccount) ? true : false;
                                    }
                                }
                            }
                            break;
                        }
                    case "PayType":
                        {
                            MapTenderType = new GAAPTenderTypeEntity();
                            MapTenderType.GAAPPayTypeDescription = SelectedSalesEntry.GAAPAccount;
                            bool isOk = false;
                            if (EventOpenMapTenderTypeScreen != null)
                            {
                                isOk = EventOpenMapTenderTypeScreen();
                            }
                            if (isOk && !string.IsNullOrEmpty(MapTenderType.GLAccountNumber))
                            {
                                ObservableCollection<GAAPTenderTypeEntity> lstGAAP = new ObservableCollection<GAAPTenderTypeEntity>();
                                lstGAAP.Add(MapTenderType);
                                await _gaapStoreSetupDB.StoreTenderTypeTransaction(lstGAAP,(int)SelectedStore.StoreId);
                                var lstGAAPTenderTypes = await _gaapStoreSetupDB.GetGAAPTenderTypes((int)SelectedStore.StoreId);
                                GAAPTenderTypeEntities = new ObservableCollection<GAAPTenderTypeEntity>(lstGAAPTenderTypes);
                                var gaapTenderType = GAAPTenderTypeEntities.Where(w => w.GAAPPayTypeDescription.ToLower() == MapTenderType.GAAPPayTypeDescription.Trim().ToLower()).FirstOrDefault();
                                string palladiumAccount = string.Empty;
                                string palladiumAccountDesc = string.Empty;
                                if (gaapTenderType != null)
                                {
                                    palladiumAccount = gaapTenderType.GLAccountNumber;
                                    palladiumAccountDesc = gaapTenderType.GLAccountDesc;
                                }
                                // Only the sales grid is patched. Purchases rows with the same
                                // pay-type name get the new GL account when SaveGAAP resolves them
                                // from the reloaded tender-type table.
                                foreach (var item in GAAPSalesEntities)
                                {
                                    if (item.GAAPAccount.ToLower().Trim() == gaapTenderType.GAAPPayTypeDescription.ToLower().Trim())
                                    {
                                        item.Account = palladiumAccount;
                                        item.AccountDesc = palladiumAccountDesc;
                                        item.IsNotMapped = string.IsNullOrEmpty(palladiumAccount) ? true : false;
                                    }
                                }
                            }
                            break;
                        }
                }
            }
        }

        /// <summary>
        /// Prefixes the message with the current local time in the culture's default format and
        /// ends it with a newline, giving one line per call.
        /// </summary>
        string FormatLog(string LogMessage)
        {
            return DateTime.Now + " " + LogMessage + Environment.NewLine;
        }
        /// <summary>
        /// Appends one line to a per-day file in a GAAPLog folder under the user's application-data
        /// folder, creating the folder when missing. The file name is the current date as day,
        /// abbreviated month (in the current culture) and year. Any I/O error is swallowed, so a
        /// logging failure never interrupts SaveGAAP.
        /// </summary>
        void WriteGAAPImportFailurLog(string Message)
        {
            string targetFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium";
            try
            {
                targetFolder += "\\GAAPLog";
                if (!System.IO.Directory.Exists(targetFolder))
                    System.IO.Directory.CreateDirectory(targetFolder);
                targetFolder = targetFolder + "\\" + DateTime.Now.ToString("ddMMMyyyy") + ".log";
                System.IO.File.AppendAllText(targetFolder, FormatLog(Message));
            }
            catch
            { }
        }

        /// <summary>
        /// Raises the shared account-picker event when a subscriber exists; the two methods below
        /// raise the very same event.
        /// </summary>
        public void OpenRevenueAccountPicker()
        {
            if(EventOpenAccountPicker != null)
            {
                EventOpenAccountPicker();
            }
        }

        public void OpenPurchansesAccountPicker()
        {
            if (EventOpenAccountPicker != null)
            {
                EventOpenAccountPicker();
            }
        }
        public void OpenTenderTypeAccountPicker()
        {
            if (EventOpenAccountPicker != null)
            {
                EventOpenAccountPicker();
            }
        }

        /// <summary>
        /// Raises the customer-picker event when a subscriber exists; OpenVendorPicker does the
        /// same for the vendor-picker event.
        /// </summary>
        public void OpenCustomerAccountPicker()
        {
            if (EventOpenCustomerPicker != null)
            {
                EventOpenCustomerPicker();
            }
        }

        public void OpenVendorPicker()
        {
            if (EventOpenVendorPicker != null)
            {
                EventOpenVendorPicker();
            }
        }

        /// <summary>
        /// Re-resolves the selected sales row after its AccountType changes, leaving Account equal
        /// to what SaveGAAP would resolve at this moment. Department and PayType look up the
        /// revenue or tender-type GL account by the row's trimmed name, ignoring case. SalesVAT
        /// takes StoreSalesVATAcct, so switching a row to SalesVAT maps it whenever that account is
        /// set.
        /// </summary>
        public void ChangedSaleActionType()
        {
            if (SelectedSalesEntry != null && !string.IsNullOrEmpty(SelectedSalesEntry.GAAPAccount))
            {
                string accountName = SelectedSalesEntry.GAAPAccount.Trim();
                string account = string.Empty;
                switch (SelectedSalesEntry.AccountType)
                {
                    case "Department":
                        account = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == accountName.Trim().ToLower()).Select(s => s.RevenueAccountNumber).FirstOrDefault();
                        break;
                    case "PayType":
                        account = GAAPTenderTypeEntities.Where(w => w.GAAPPayTypeDescription.ToLower() == accountName.Trim().ToLower()).Select(s => s.GLAccountNumber).FirstOrDefault();
                        break;
                    case "SalesVAT":
                        account = this.StoreSalesVATAcct;
                        // TaxCode is set only on this branch, so switching back to Department or
                        // PayType leaves the earlier code on the row.
                        SelectedSalesEntry.TaxCode = SelectedStore.SaleVATCode;
                        break;
                }
                // IsVatAccount is true only for SalesVAT, while IsSalesVatAccount is set true on
                // every sales row handled here; the purchases method sets it false. AccountDesc is
                // not touched.
                SelectedSalesEntry.IsVatAccount = SelectedSalesEntry.AccountType == "SalesVAT" ? true : false;
                SelectedSalesEntry.IsSalesVatAccount = true;
                SelectedSalesEntry.Account = account;
                SelectedSalesEntry.IsNotMapped = string.IsNullOrEmpty(account) ? true : false;
            }
        }
        /// <summary>
        /// Purchases counterpart of ChangedSaleActionType. Department rows take the department's
        /// purchases account, and PurchasesVAT rows take StorePurchasesVATAcct plus the store's
        /// purchase VAT code as TaxCode. An unknown type leaves Account empty and flags the row
        /// unmapped.
        /// </summary>
        public void ChangedPurchasesActionType()
        {
            if (SelectedPurchasesEntry != null && !string.IsNullOrEmpty(SelectedPurchasesEntry.GAAPAccount))
            {
                string accountName = SelectedPurchasesEntry.GAAPAccount.Trim();
                string account = string.Empty;
                switch (SelectedPurchasesEntry.AccountType)
                {
                    case "Department":
                        account = GAAPDepartmentEntities.Where(w => w.GAAPDepartment.ToLower() == accountName.Trim().ToLower()).Select(s=>s.PurchasesAccountNumber).FirstOrDefault();
                        break;
                    case "PayType":
                        account = GAAPTenderTypeEntities.Where(w => w.GAAPPayTypeDescription.ToLower() == accountName.Trim().ToLower()).Select(s => s.GLAccountNumber).FirstOrDefault();
                        break;
                    case "PurchasesVAT":
                        account = this.StorePurchasesVATAcct;
                        SelectedPurchasesEntry.TaxCode = SelectedStore.PurchaseVATCode;
                        break;
                }
                SelectedPurchasesEntry.IsVatAccount = SelectedPurchasesEntry.AccountType == "PurchasesVAT" ? true : false;
                SelectedPurchasesEntry.IsSalesVatAccount = false;
                SelectedPurchasesEntry.Account = account;
                SelectedPurchasesEntry.IsNotMapped = string.IsNullOrEmpty(account) ? true : false;
            }
        }
    }
}
