/*
 * Sets up the customer maintenance view model and handles its main actions. The constructor sets
 * default trading and delivery hours, creates the repository objects, binds each RelayCommand to a
 * handler in this class and creates the bound collections. Unless it was opened from POS, it then
 * loads the initial customer data. The add, edit and delete handlers prepare form state from
 * SelectedCustomerEntity, then raise view events such as EventOpenAddEditCustomerForm so the view
 * can open its windows. The change handlers for payment terms, currency, tender type, credit
 * control and each day's trading or delivery times read one record through a repository and copy
 * its values into bound properties.
 */
#region "Using"
using DevExpress.Xpf.Editors;
using GalaSoft.MvvmLight.Command;
using Newtonsoft.Json;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.Inventory;
using Palladium.Model;
using Palladium.Reports;
using Palladium.ViewModels.AccountsPayable;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.Inventory;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Imaging;
#endregion "Using"

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        #region Events

        /// <summary>
        /// Each command property in this region is assigned in the constructor and forwards to a
        /// handler method of this class.
        /// </summary>
        public RelayCommand SendEmailCommand { get; set; }
        /// <summary>
        /// Public field, not a property, created empty so it is not null once construction
        /// finishes; setting it raises no change notification.
        /// </summary>
        public List<AuthorizeTrackingEntity> authorizeTrackingList = new List<AuthorizeTrackingEntity>();
        public RelayCommand CategoryCommand { get; set; }
        public RelayCommand ProfitCenterCommand { get; set; }
        /// <summary>
        /// Raised when the credit limit override control loses focus; the constructor points it at
        /// TempCreditMessageAsync.
        /// </summary>
        public RelayCommand NudCreditLimitOverrideLostFocus { get; set; }

        public RelayCommand LocationCommand { get; set; }
        public RelayCommand FacebookCommand { get; set; }
        public RelayCommand LinkedInCommand { get; set; }
        /// <summary>
        /// Lost-focus commands for the phone and fax inputs; the constructor binds them to
        /// PhoneNumberLostFocus and FaxNumberLostFocus.
        /// </summary>
        public RelayCommand PhoneTextLostFocus { get; set; }
        public RelayCommand FaxTextLostFocus { get; set; }
        public RelayCommand EditCustomerContactCommand { get; set; }
        public RelayCommand AddHistoryCommand { get; set; }
        public RelayCommand DeleteHistoryCommand { get; set; }
        public RelayCommand WebSiteCommand { get; set; }
        public RelayCommand ProvinceCommand { get; set; }


        public RelayCommand SaveCustomerDetailsCommand { get; set; }
        public RelayCommand CloseAddEditCustomerFormCommand { get; set; }

        public RelayCommand CustomerRenumberCommand { get; set; }
        /// <summary>
        /// The Boolean argument supplied by the view is passed unchanged to
        /// CustomerRenumberOKCancelClick.
        /// </summary>
        public RelayCommand<Boolean> CustomerRenumberOKCancelCommand { get; set; }
        public RelayCommand OnCheckClickCommand { get; set; }

        /// <summary>
        /// The Boolean argument supplied by the view is passed unchanged to NavigateNextPrev.
        /// </summary>
        public RelayCommand<Boolean> NavigateCommand { get; set; }
        public RelayCommand ImportCustItemsCommand { get; set; }
        public RelayCommand AddAnotherCommand { get; set; }
        public RelayCommand OpenFileDialogCommand { get; set; }
        #endregion

        #region Private Variables

        /// <summary>
        /// The visibility and enable flags below all start true, so each control they back starts
        /// shown or enabled until other code clears the flag.
        /// </summary>
        private bool _isCustomerNumberVisible = true;
        private bool _isCustomerNumberEnable = true;
        /// <summary>
        /// Starts at a fixed date rather than the current one, so it is the same on every run until
        /// something sets it.
        /// </summary>
        private DateTime _sinceDate = new DateTime(2007, 10, 7);
        private bool _isNationalAccountVisible = true;
        private bool _isDeptGrpboxVisible = true;
        private bool _isCurrencyGrpboxVisible = true;
        private bool _isInvWorkflowDAEnable = true;
        private bool _isCredControlGroupboxEnable = true;
        private bool _isPayTermsGroupboxEnable = true;
        private bool _isCategoryPickerBtnEnabled = true;
        private bool _isNAPrintMethodEnable = true;
        private bool _isRequiredWTTaxCodeComboVisible = true;
           /// <summary>
           /// Starts as an empty string rather than null.
           /// </summary>
           private string _phoneText = string.Empty;

        private bool _isOKButtonEnabled = true;
        private bool _isFixedChecked = true;
        private bool _isChkBackordersAllow = true;
        private bool _isPreviousEnable = true;
        private bool _isNextEnable = true;
        private bool _isAddAnotherEnable = true;
        private bool _isProvinceLabelVisible = true;
        private string _invoiceDocNumber = string.Empty;
        private bool _isCurrencyGrpboxEnable = true;
        private bool _isLinkedCustomerTabVisible = true;
        private bool _isHistoryTabVisible = true;
        private bool _isCurrencyComboEnable = true;
        /// <summary>
        /// CustomerNameAdded and GuidTempNumber are public fields, so assigning them raises no
        /// property change notification.
        /// </summary>
        public string CustomerNameAdded = string.Empty;
        public string GuidTempNumber = string.Empty;

        /// <summary>
        /// To hold the old curency
        /// </summary>
        private string OldCurrency = string.Empty;
        /// <summary>
        /// The cell and fax masks start as the same run of # placeholders.
        /// </summary>
        private string _cellNoMask = "####################";
        private string _faxNoMask = "####################";
        /// <summary>
        /// The customer number mask starts empty and its type text starts as "none"; both are plain
        /// strings that other members may replace.
        /// </summary>
        private string _customerNumberMask = "";
        private string _customerNumberMaskType = "none";
        private bool isFirstRun = true;
        #endregion

        #region Events
        /// <summary>
        /// Event for Open Add Edit Customer Form
        /// </summary>
        public event DlgtOpenAddEditCustomerForm EventOpenAddEditCustomerForm;

        /// <summary>
        /// Event for Open Customer Advance Search Picker
        /// </summary>
        public event DlgtOpenAdvanceCustomerSearchPicker EventOpenAdvanceCustomerSearchPicker;

        /// <summary>
        /// Event for Remove History and Trends tab
        /// </summary>
        public event DlgtRemoveHistoryAndTrendsTab EventRemoveHistoryAndTrendsTab;

        /// <summary>
        /// Event for Remove History tab
        /// </summary>
        public event DlgtRemoveHistoryTab EventRemoveHistoryTab;

        /// <summary>
        /// Event for Remove Linked Customer tab
        /// </summary>
        public event DlgtRemoveLinkedCustomerTab EventRemoveLinkedCustomerTab;

        /// <summary>
        /// Event for Add Linked Customer 
        /// </summary>
        public event DlgtAddLinkedCustomer EventAddLinkedCustomer;

        /// <summary>
        /// Event for Open Tax def picker
        /// </summary>
        public event DlgtOpenTaxDefPickerForExemptForm EventOpenTaxDefPickerForExemptForm;

        /// <summary>
        /// Event for Open WT Exempt Form
        /// </summary>
        public event DlgtOpenTaxDefPickerForWTExemptForm EventOpenTaxDefPickerForWTExemptForm;

        /// <summary>
        /// Event for Open Shipping Location Form
        /// </summary>
        public event DlgtOpenShippingLocationForm EventOpenShippingLocationForm;


        /// <summary>
        /// Event for Open Customer Contact Form
        /// </summary>
        public event DlgtOpenCustomerContactForm EventOpenCustomerContactForm;
         

        /// <summary>
        /// Event for Open Inventory Pciker form
        /// </summary>
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        /// <summary>
        /// Event for Open Category Form 
        /// </summary>
        public event DlgtOpenCategoryForm EventOpenCategoryForm;

        /// <summary>
        /// Event for Open profit center form
        /// </summary>
        public event DlgtOpenProfitCenterForm EventOpenProfitCenterForm;

        /// <summary>
        /// Event for Open Google map 
        /// </summary>
        public event DlgtOpenGoogleMapForm EventOpenGoogleMapForm;

        /// <summary>
        /// Event for Open Province form 
        /// </summary>
        public event dlgtOpenProvinceForm EventOpenProvinceForm;

        /// <summary>
        /// Event for Close CustomerAdd Edit Form
        /// </summary>
        public event DlgtCloseCustomerAddEditForm EventCloseCustomerAddEditForm;

        /// <summary>
        /// Event for Open Customer Renumber Form
        /// </summary>
        public event DlgtOpenCustomerRenumberForm EventOpenCustomerRenumberForm;

        /// <summary>
        /// Event for Close Customer Renumber Form
        /// </summary>
        public event DlgtCloseCustomerRenumberForm EventCloseCustomerRenumberForm;

        /// <summary>
        /// Event for Open Cust Item Import Export Form
        /// </summary>
        public event DlgtOpenCustItemImportExportForm EventOpenCustItemImportExportForm;

        /// <summary>
        /// Event for Open ImageViewer 
        /// </summary>
        public event DlgtOpenImageViewer EventOpenImageViewer;



        #endregion

        #region Constructor
        /// <summary>
        /// Class Constructor 
        /// </summary>
        public CustomersViewModel(bool isFromCustPicker = false, bool isFromPOS = false)
        {
            // Friday and Saturday trading start at 8:00 AM by default. Convert.ToDateTime parses
            // this text with the invariant culture, so the string reads the same as a date under
            // every culture the app runs in.
            TradingFromFri = TradingFromSat = Convert.ToDateTime("23-May-08 8:00 AM", CultureInfo.InvariantCulture);
            // Sunday through Thursday copy Friday's value. DateTime is a value type, so each
            // property holds its own copy and changing one day later does not move the others.
            TradingFromSun = TradingFromMon = TradingFromTue = TradingFromWed = TradingFromThu = TradingFromFri;

            // Delivery windows default to the same 8:00 AM start as trading.
            DelFromFri = DelFromSat = Convert.ToDateTime("23-May-08 8:00 AM", CultureInfo.InvariantCulture);
            DelFromSun = DelFromMon = DelFromTue = DelFromWed = DelFromThu = DelFromFri;

            // Closing times default to 8:00 PM. Before any stored times are loaded, every day of
            // both schedules therefore runs from 8:00 AM to 8:00 PM.
            TradingToFri = TradingToSat = Convert.ToDateTime("23-May-08 8:00 PM", CultureInfo.InvariantCulture);
            TradingToSun = TradingToMon = TradingToTue = TradingToWed = TradingToThu = TradingToFri;

            DelToFri = DelToSat = Convert.ToDateTime("23-May-08 8:00 PM", CultureInfo.InvariantCulture);
            DelToSun = DelToMon = DelToTue = DelToWed = DelToThu = DelToFri;

            // Every per-day trading and delivery handler and DeleteCustomerClick use this
            // repository.
            _customerTradingTimesDB = new CustomerTradingTimesDB();

            // AddCustomerClick reads this flag to decide whether to raise
            // EventOpenAddEditCustomerForm.
            IsFromCustPicker = isFromCustPicker;
            // Each repository is created once here and kept for the life of the view model; all
            // handlers in this class share these instances. All of them exist before
            // LoadInitialData is called at the end of the constructor.
            _customerDB = new CustomerDB();
            _companyOptionsDB = new CompanyOptionsDB();
            _companySetupDB = new CompanySetupDB();
            _countryDB = new CountryDB();
            _importPastelConvWizardDB = new ImportPastelConvWizardDB();
            _tenderTypesDB = new TenderTypesDB();
            _taxesDB = new TaxesDB();
            _termDB = new TermDB();
            _currencyDB = new CurrencyDB();
            _commonAccessDB = new CommonAccessDB();
            _tradeDiscountMatrixDB = new TradeDiscountMatrixDB();
            _provinceDB = new ProvinceDB();
            _browserARDB = new BrowserARDB();
            _customersDelLocImportExportDB = new CustomersDelLocImportExportDB();
            _budgetsTargetsDB = new BudgetsTargetsDB();
            #region Command Execute

            //Events Command
            NewCustomerCommand = new RelayCommand(AddCustomerClick);
            EditCustomerCommand = new RelayCommand(EditCustomerClick);
            DeleteCustomerCommand = new RelayCommand(DeleteCustomerClick);
            SearchCustomerCommand = new RelayCommand(CustomerSearchFilter);
            FilterActiveRecordsCommand = new RelayCommand(FilterActiveRecords);
            OpenCustomerAdvanceSearchPickerCommand = new RelayCommand(OpenCustomerAdvanceSearchPickerClick);
            FileEncryptionCommand = new RelayCommand(FileEncryptionClick);
            FileAddCommand = new RelayCommand(FileAddClick);
            ExtractCustomerFileCommand = new RelayCommand(ExtractCustomerFile);
            EjectCustomerFileCommand = new RelayCommand(EjectCustomerFile);
            DeleteCustomerFilesCommand = new RelayCommand(DeleteCustomerFiles);
            DeleteLinkedCustomerCommand = new RelayCommand(DeleteLinkedCustomer);
            AddLinkedCustomerCommand = new RelayCommand(AddLinkedCustomer);
            AllocateToPeriodsCommand = new RelayCommand(AllocateToPeriods);
            DeleteCustomerContactCommand = new RelayCommand(DeleteCustomerContact);
            AddTaxCodeInListCommand = new RelayCommand(AddTaxCodeInList);
            RemoveTaxCodeFromListCommand = new RelayCommand(RemoveTaxCodeFromList);
            AddWTTaxCodeInListCommand = new RelayCommand(AddWTTaxCodeInList);
            RemoveWTTaxCodeFromListCommand = new RelayCommand(RemoveWTTaxCodeFromList);
            NewShippingLocationCommand = new RelayCommand(NewShippingLocation);
            EditShippingLocationCommand = new RelayCommand(EditShippingLocation);
            DeleteShippingLocationCommand = new RelayCommand(DeleteShippingLocation);
            NewCustomerContactCommand = new RelayCommand(NewCustomerContact);
            EditCustomerContactCommand = new RelayCommand(EditCustomerContact);
            // The bound collections are created empty among the command assignments, so at
            // construction the view binds to empty collections rather than null.
            CustomerData = new ObservableCollection<CustomerEntity>();
            SelectedFiles = new ObservableCollection<CustomSalesPersonFEntity>();
            NewCustItemsCommand = new RelayCommand(NewCustomerItems);
            DeleteCustItemsCommand = new RelayCommand(DeleteCustomerItems);
            SendEmailCommand = new RelayCommand(SendEmailProcess);
            AddHistoryCommand = new RelayCommand(AddHistory);
            DeleteHistoryCommand = new RelayCommand(DeleteHistory);
            CustomerItemsEntities = new ObservableCollection<InvCustomerEntity>();
            CategoryCommand = new RelayCommand(GetCategoryCustomerAsync);
            ProfitCenterCommand = new RelayCommand(GetBusinessUnitCentersAsync);
            CODTermNames = new ObservableCollection<string>();
            // The selected tender type and selected term start as empty entity objects rather than
            // null.
            SelectedTenderTypesCombo = new TenderTypesEntity();
            SelectedTermsCombo = new TermEntity();
            NudCreditLimitOverrideLostFocus = new RelayCommand(TempCreditMessageAsync);

            AllTradeDiscountMatrix = new ObservableCollection<TradeDiscountMatrixEntity>();
            TenderTypes = new ObservableCollection<TenderTypesEntity>();
            AllSalesPersons = new ObservableCollection<UtilitySalesPersonEntity>();
            LocationCommand = new RelayCommand(OpenGoogleMap);
            FacebookCommand = new RelayCommand(OpenFacebbok);
            LinkedInCommand = new RelayCommand(OpenLinkedIn);
            PhoneTextLostFocus = new RelayCommand(PhoneNumberLostFocus);
            FaxTextLostFocus = new RelayCommand(FaxNumberLostFocus);
            WebSiteCommand = new RelayCommand(WebSiteCommandClick);
            ProvinceCommand = new RelayCommand(ProvinceCommandClick);
            // The generic RelayCommand<Boolean> lets the view pass the navigation direction as the
            // command parameter.
            NavigateCommand = new RelayCommand<Boolean>(NavigateNextPrev);
            AddAnotherCommand = new RelayCommand(AddAnotherClick);
            ImportCustItemsCommand = new RelayCommand(ImportCustItemsClick);
            // The four sales history collections are separate empty instances, so filling one does
            // not fill the others.
            SalesHistoryEntity = new ObservableCollection<CustomerInvoice>();
            SalesHistoryEntityCopy = new ObservableCollection<CustomerInvoice>();
            SalesHistoryEntityNewAdded = new ObservableCollection<CustomerInvoice>();
            SalesHistoryEntityDB = new ObservableCollection<CustomerInvoice>();
            SelectedLinkedCustomerData = new ObservableCollection<CustomerEntity>();
            SelectedCustomerContacts = new ObservableCollection<CustomerContactsEntity>();
            AllShippingLocations = new ObservableCollection<CustomerLocEntity>();
            PointsCollectionBarChart = new Summary.PointsCollectionBarChart();
            NAPrintMethodsText = new ObservableCollection<string>();
            DelMethodsText = new ObservableCollection<string>();
            SaveCustomerDetailsCommand = new RelayCommand(SaveCustomerDetails);
            CloseAddEditCustomerFormCommand = new RelayCommand(CloseAddEditCustomerForm);
            CustomerRenumberCommand = new RelayCommand(CustomerRenumberCommandClick);
            CustomerRenumberOKCancelCommand = new RelayCommand<Boolean>(CustomerRenumberOKCancelClick);
            // ExcludeFromCommission writes the flag to the database each time the check box is
            // clicked.
            OnCheckClickCommand = new RelayCommand(ExcludeFromCommission);
            OpenFileDialogCommand = new RelayCommand(CustomerOpenFileDialog);
            #endregion

            // The POS flag is stored before the branch below so other members can read how the
            // view model was opened.
            _isFromPOS = isFromPOS;

            // When opened from POS, LoadInitialData is skipped. The customer list then remains the
            // empty CustomerData collection created above until other code loads it.
            if (!isFromPOS)
            {
                LoadInitialData();
            }


            // These two are assigned after LoadInitialData returns, so they start empty on both
            // the POS and non-POS paths.
            LinkedCustomerData = new ObservableCollection<CustomerEntity>();

            CustomerChildernAll = new List<string>();
        }
        #endregion

        #region Private and Public Methods

        /// <summary>
        /// Exclude form commission
        /// </summary>
        private async void ExcludeFromCommission()
        {
            // Sends the selected customer's key and its current IsExclCommission value. If no
            // customer is selected or the write fails, the exception is shown through ErrorDialog,
            // and nothing here resets the flag on the entity.
            try
            {
                await _customerDB.ExcludeCustomerFromCommission(SelectedCustomerEntity.CustomerName, SelectedCustomerEntity.IsExclCommission);
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }


        /// <summary>
        /// Command of new customer button
        /// </summary>
        public async void AddCustomerClick()
        {
            // ClearForm runs first so values from a customer edited earlier do not carry into the
            // new record; IsEdit false puts the form in add mode.
            ClearForm();
            IsEdit = false;
            LoadComboboxes();
            // For a new record the number, name and renumber controls are all visible and enabled.
            IsCustomerNumberVisible = true;
            IsCustomerNumberEnable = true;
            IsCustomerNameEnabled = true;
            IsCustomerNameVisible = true;
            IsCustomerRenumberEnable = true;
            // A new customer has no stored picture, so the default image from the assets assembly
            // is bound.
            CustomerImgToBind = new BitmapImage(new Uri(@"/Palladium.Assets;component/AccountsReceivable/UserHomeFemale.png", UriKind.Relative));
            PreAddEditCustomer();
            CustomerLoadProcess();
            // When hosted by the customer picker, no form event is raised. Otherwise
            // EventOpenAddEditCustomerForm is raised last, after all form state is ready, and only
            // if a handler is attached.
            if (!IsFromCustPicker)
            {
                if (EventOpenAddEditCustomerForm != null)
                    EventOpenAddEditCustomerForm(this);

            }
        }

        /// <summary>
        /// Edit Customer command
        /// </summary>
        private async void EditCustomerClick()
        {
            try
            {
                // With no selected customer the handler does nothing.
                if (SelectedCustomerEntity != null)
                {
                    ClearForm();
                    IsEdit = true;
                    var strgrpcoCustomer = SelectedCustomerEntity.CustomerName;
                    IsExcludeFromCommission = SelectedCustomerEntity.IsExclCommission;

                    // Clearing OldCurrency means that if CurrencyChanged blocks a change for a
                    // linked customer, it restores empty currency text until one change succeeds
                    // for this record.
                    OldCurrency = string.Empty;
                    IsCustomerNumberVisible = true;
                    IsCustomerNameVisible = true;
                    // The entity's CustomerName fills the CustomerNumber field and its
                    // CustomerDesc fills the CustomerName field.
                    CustomerNumber = SelectedCustomerEntity.CustomerName;
                    CustomerName = SelectedCustomerEntity.CustomerDesc;

                    CustomerImg = SelectedCustomerEntity.Picture;

                    // Company options are awaited and stored before the image, combo and fill
                    // steps that follow.
                    var  companyOptionsEntity = await _companyOptionsDB.GetCompanyOptions();
                    CompanyOptionsFields = new ObservableCollection<CoOptEntity>(companyOptionsEntity);

                    // Null or zero-length picture bytes fall back to the default asset image; any
                    // other bytes are turned into a bitmap by CommonFunctions.GetBitmapImage.
                    if (CustomerImg == null || CustomerImg.Length == 0)
                    {
                        CustomerImgToBind = new BitmapImage(new Uri(@"/Palladium.Assets;component/AccountsReceivable/UserHomeFemale.png", UriKind.Relative));
                    }
                    else
                    {
                        CustomerImgToBind = CommonFunctions.GetBitmapImage(CustomerImg);
                    }
                    // Here CustomerLoadProcess runs before LoadComboboxes, the reverse of
                    // AddCustomerClick; FillCustomerData comes after both.
                    CustomerLoadProcess();
                    LoadComboboxes();

                    FillCustomerData();

                    // Unlike AddCustomerClick, this raises the form event whatever the value of
                    // IsFromCustPicker.
                    if (EventOpenAddEditCustomerForm != null)
                        EventOpenAddEditCustomerForm(this);
                }
            }
            catch (Exception exc)
            {
                // An exception in any step above skips the event, so the edit form does not open
                // and the error is shown instead.
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Delete Customer command
        /// </summary>
        private async void DeleteCustomerClick()
        {
            try
            {
                // Needs a selected customer with a non-empty key; otherwise nothing is deleted.
                if (SelectedCustomerEntity != null &&
                    !string.IsNullOrEmpty(SelectedCustomerEntity.CustomerName))
                {
                    // Trading times are deleted before the customer. If that call throws, the
                    // customer row is not deleted and the error is shown.
                    await _customerTradingTimesDB.DeleteCustomerTradingTimes(SelectedCustomerEntity.CustomerName);
                    await _customerDB.DeleteCustomer(SelectedCustomerEntity.CustomerName);
                    // After the delete the list is reloaded and the current search filter is
                    // applied again, so the removed customer drops out of the filtered view.
                    LoadInitialData();
                    CustomerSearchFilter();
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        ///To filter active records
        /// </summary>
        private void FilterActiveRecords()
        {
            // Each call flips IsInActive, so two calls restore the original filter; the list is
            // reloaded every time.
            IsInActive = !IsInActive;
            LoadInitialData();
        }

        /// <summary>
        /// Open Customer advance search picker
        /// </summary>
        private void OpenCustomerAdvanceSearchPickerClick()
        {
            // A new picker view model is created on each opening, so the view binds to a fresh
            // instance and not to the previous one.
            CustomerAdvanceSearchPickerViewModelObj = new CustomerAdvanceSearchPickerViewModel();
            if (EventOpenAdvanceCustomerSearchPicker != null)
                EventOpenAdvanceCustomerSearchPicker();
        }

        /// <summary>
        /// Payment Terms changed event
        /// </summary>
        private async void PaymentTermsChanged()
        {
            // The three dependent fields are reset first. Choosing a non-COD term therefore leaves
            // both flags false and the month description null.
            IsPayMonthly = false;
            IsDayOfMonth = false;
            PayTermDescMonths = null;
            // Only the exact texts "COD" and "C.O.D." match. The comparison is case-sensitive, so
            // "cod" is handled as a non-COD term.
            if (SelectedPaymentTermsText == "COD" || SelectedPaymentTermsText == "C.O.D.")
            {
                List<string> conditionList = new List<string>();
                conditionList.Add(" Codterms=1");

                TermEntity termEntity = new TermEntity();
                // The SQL path passes a condition list holding the raw " Codterms=1" filter; the
                // other path asks the repository for the COD terms directly.
                if (ConstantsDataBaseFields.IsUseSQL == true)
                    termEntity = await _termDB.GetTermsCOD(conditionList);
                else
                 termEntity = await _termDB.GetCodTerms();

            
                // Worked example: a COD term with DayNo 25 and Month1 1 sets both flags, sets the
                // month description and sets DaysOfMonth to 25. With Month1 2, IsPayMonthly is set
                // but the description stays null.
                if (termEntity.DayNo != 0)
                    IsDayOfMonth = true;
                if (termEntity.Month1 != 0)
                    IsPayMonthly = true;
                if (termEntity.Month1 == 1)
                    PayTermDescMonths = termEntity.Descript;

                // The term name and day number are copied back into the bound fields, so the terms
                // selection follows the COD term record.
                SelectedTermsText = termEntity.Term;
                DaysOfMonth = termEntity.DayNo;
            }

        }

        /// <summary>
        /// Currency changed event
        /// </summary>
        private async void CurrencyChanged()
        {
            if (IsLinked)
            {
                // For linked customers the new selection is undone by restoring OldCurrency, and a
                // message is shown. If OldCurrency is null, the new text stays in place.
                if (OldCurrency != null) SelectedCurrencyText = OldCurrency;
                MessageBoxResult resultTradingTimes = MessageBox.Show("The Local and Foreign currencies of Linked Customers are updated automatically according to central Customer. To edit this, first un-link these customers from the Customer maintenance screen.", "Customers Linked", System.Windows.MessageBoxButton.OK);
                return;
            }

            // OldCurrency is updated only after the lookup returns. It therefore holds the last
            // currency whose lookup completed, or empty text after EditCustomerClick.
            CurrencyEntity currencyEntity = await _currencyDB.GetCurrencyDetailsByCur(SelectedCurrencyText);
            OldCurrency = SelectedCurrencyText;
            // The exchange rate and time come from the currency record just read, not from the
            // customer.
            CurrencyExRate = currencyEntity.ExRate;
            CurrencyExTime = currencyEntity.ExTime;
        }

        /// <summary>
        /// Command of tender types changed
        /// </summary>
        private async void TenderTypeschanged()
        {
            try
            {
                // With no tender type selected there is nothing to look up.
                if (SelectedTenderTypes == null) return;

                // The lookup uses the trimmed name together with the type code "ST".
                TenderTypesEntity tenderTypeEntity = await _tenderTypesDB.GetTenderTypeByNameAndType(SelectedTenderTypes.Trim(), "ST");

                // An unknown tender leaves IsCustomerCOD at its previous value.
                if (tenderTypeEntity == null)
                    return;

                // Trimming and upper-casing make " cod " match, so it sets IsCustomerCOD to true.
                if (tenderTypeEntity.TenderName.Trim().ToUpper() == "COD")
                    IsCustomerCOD = true;
                else
                    IsCustomerCOD = false;
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Command of Use Credit Control Check Changed 
        /// </summary>
        private async void UseCredControlChanged()
        {
            // The rate and time are refreshed only when credit control is switched on; switching
            // it off leaves the last values in place.
            if (IsUseCredControl == true)
            {
                CurrencyEntity currencyEntity = await _currencyDB.GetCurrencyDetailsByCur(SelectedCurrencyText);
                CurrencyExRate = currencyEntity.ExRate;
                CurrencyExTime = currencyEntity.ExTime;
            }
        }

        /// <summary>
        ///  Command of Trading Time Sunday Changed 
        /// </summary>
        private async void TradeSunChanged()
        {
            // Day key "1" is Sunday; the handlers below pass "2" through "7" for Monday through
            // Saturday. SelectedCustomerEntity must be set before this runs, because its
            // CustomerName is read directly.
            CustomerTradingTimesEntity customerTradingTimesEntity = await _customerTradingTimesDB.GetCustomerTradingTimes(SelectedCustomerEntity.CustomerName, "1");

            // default(DateTime) means no time is stored. Convert.ToDateTime(null) yields
            // DateTime.MinValue, so the property is set to MinValue and does not keep the 8:00
            // constructor default.
            if (customerTradingTimesEntity.Tfrom == default(DateTime))
                TradingFromSun = Convert.ToDateTime(null);
            else
                TradingFromSun = customerTradingTimesEntity.Tfrom;

            if (customerTradingTimesEntity.Tto == default(DateTime))
                TradingToSun = Convert.ToDateTime(null);
            else
                TradingToSun = customerTradingTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Trading Time Monday Changed 
        /// </summary>
        private async void TradeMonChanged()
        {
            // Same pattern with day key "2". Start and end are checked separately, so a stored
            // start without an end gives a real start and a MinValue end.
            CustomerTradingTimesEntity customerTradingTimesEntity = await _customerTradingTimesDB.GetCustomerTradingTimes(SelectedCustomerEntity.CustomerName, "2");

            if (customerTradingTimesEntity.Tfrom == default(DateTime))
                TradingFromMon = Convert.ToDateTime(null);
            else
                TradingFromMon = customerTradingTimesEntity.Tfrom;

            if (customerTradingTimesEntity.Tto == default(DateTime))
                TradingToMon = Convert.ToDateTime(null);
            else
                TradingToMon = customerTradingTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Trading Time Tuesday Changed 
        /// </summary>
        private async void TradeTueChanged()
        {
            // Day key "3" for Tuesday; a missing start or end becomes DateTime.MinValue.
            CustomerTradingTimesEntity customerTradingTimesEntity = await _customerTradingTimesDB.GetCustomerTradingTimes(SelectedCustomerEntity.CustomerName, "3");

            if (customerTradingTimesEntity.Tfrom == default(DateTime))
                TradingFromTue = Convert.ToDateTime(null);
            else
                TradingFromTue = customerTradingTimesEntity.Tfrom;

            if (customerTradingTimesEntity.Tto == default(DateTime))
                TradingToTue = Convert.ToDateTime(null);
            else
                TradingToTue = customerTradingTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Trading Time Wednesday Changed 
        /// </summary>
        private async void TradeWedChanged()
        {
            // Day key "4" for Wednesday, following the same empty-to-MinValue rule.
            CustomerTradingTimesEntity customerTradingTimesEntity = await _customerTradingTimesDB.GetCustomerTradingTimes(SelectedCustomerEntity.CustomerName, "4");

            if (customerTradingTimesEntity.Tfrom == default(DateTime))
                TradingFromWed = Convert.ToDateTime(null);
            else
                TradingFromWed = customerTradingTimesEntity.Tfrom;

            if (customerTradingTimesEntity.Tto == default(DateTime))
                TradingToWed = Convert.ToDateTime(null);
            else
                TradingToWed = customerTradingTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Trading Time Thursday Changed 
        /// </summary>
        private async void TradeThuChanged()
        {
            // Day key "5" for Thursday, following the same empty-to-MinValue rule.
            CustomerTradingTimesEntity customerTradingTimesEntity = await _customerTradingTimesDB.GetCustomerTradingTimes(SelectedCustomerEntity.CustomerName, "5");

            if (customerTradingTimesEntity.Tfrom == default(DateTime))
                TradingFromThu = Convert.ToDateTime(null);
            else
                TradingFromThu = customerTradingTimesEntity.Tfrom;

            if (customerTradingTimesEntity.Tto == default(DateTime))
                TradingToThu = Convert.ToDateTime(null);
            else
                TradingToThu = customerTradingTimesEntity.Tto;
        }

        /// <summary>
        ///Command of Trading Time Friday Changed 
        /// </summary>
        private async void TradeFriChanged()
        {
            // Day key "6" for Friday; loaded values replace the 8:00 AM and 8:00 PM defaults set
            // in the constructor.
            CustomerTradingTimesEntity customerTradingTimesEntity = await _customerTradingTimesDB.GetCustomerTradingTimes(SelectedCustomerEntity.CustomerName, "6");

            if (customerTradingTimesEntity.Tfrom == default(DateTime))
                TradingFromFri = Convert.ToDateTime(null);
            else
                TradingFromFri = customerTradingTimesEntity.Tfrom;

            if (customerTradingTimesEntity.Tto == default(DateTime))
                TradingToFri = Convert.ToDateTime(null);
            else
                TradingToFri = customerTradingTimesEntity.Tto;
        }

        /// <summary>
        ///Command of Trading Time Saturday Changed 
        /// </summary>
        private async void TradeSatChanged()
        {
            // Day key "7" for Saturday, the last of the seven trading handlers.
            CustomerTradingTimesEntity customerTradingTimesEntity = await _customerTradingTimesDB.GetCustomerTradingTimes(SelectedCustomerEntity.CustomerName, "7");

            if (customerTradingTimesEntity.Tfrom == default(DateTime))
                TradingFromSat = Convert.ToDateTime(null);
            else
                TradingFromSat = customerTradingTimesEntity.Tfrom;

            if (customerTradingTimesEntity.Tto == default(DateTime))
                TradingToSat = Convert.ToDateTime(null);
            else
                TradingToSat = customerTradingTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Delivery Time Sunday Changed 
        /// </summary>
        private async void DelSunChanged()
        {
            // The delivery handlers call GetCustomerDelTimes with the same day keys and fill the
            // Del properties, following the same empty-to-MinValue rule as the trading handlers.
            CustomerTradingTimesEntity customerDelTimesEntity = await _customerTradingTimesDB.GetCustomerDelTimes(SelectedCustomerEntity.CustomerName, "1");

            if (customerDelTimesEntity.Tfrom == default(DateTime))
                DelFromSun = Convert.ToDateTime(null);
            else
                DelFromSun = customerDelTimesEntity.Tfrom;

            if (customerDelTimesEntity.Tto == default(DateTime))
                DelToSun = Convert.ToDateTime(null);
            else
                DelToSun = customerDelTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Delivery Time Monday Changed 
        /// </summary>
        private async void DelMonChanged()
        {
            // Day key "2" for Monday delivery times.
            CustomerTradingTimesEntity customerDelTimesEntity = await _customerTradingTimesDB.GetCustomerDelTimes(SelectedCustomerEntity.CustomerName, "2");

            if (customerDelTimesEntity.Tfrom == default(DateTime))
                DelFromMon = Convert.ToDateTime(null);
            else
                DelFromMon = customerDelTimesEntity.Tfrom;

            if (customerDelTimesEntity.Tto == default(DateTime))
                DelToMon = Convert.ToDateTime(null);
            else
                DelToMon = customerDelTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Delivery Time Tuesday Changed 
        /// </summary>
        private async void DelTueChanged()
        {
            // Day key "3" for Tuesday delivery times.
            CustomerTradingTimesEntity customerDelTimesEntity = await _customerTradingTimesDB.GetCustomerDelTimes(SelectedCustomerEntity.CustomerName, "3");

            if (customerDelTimesEntity.Tfrom == default(DateTime))
                DelFromTue = Convert.ToDateTime(null);
            else
                DelFromTue = customerDelTimesEntity.Tfrom;

            if (customerDelTimesEntity.Tto == default(DateTime))
                DelToTue = Convert.ToDateTime(null);
            else
                DelToTue = customerDelTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Delivery Time Wednesday Changed 
        /// </summary>
        private async void DelWedChanged()
        {
            // Day key "4" for Wednesday delivery times.
            CustomerTradingTimesEntity customerDelTimesEntity = await _customerTradingTimesDB.GetCustomerDelTimes(SelectedCustomerEntity.CustomerName, "4");

            if (customerDelTimesEntity.Tfrom == default(DateTime))
                DelFromWed = Convert.ToDateTime(null);
            else
                DelFromWed = customerDelTimesEntity.Tfrom;

            if (customerDelTimesEntity.Tto == default(DateTime))
                DelToWed = Convert.ToDateTime(null);
            else
                DelToWed = customerDelTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Delivery Time Thursday Changed 
        /// </summary>
        private async void DelThuChanged()
        {
            // Day key "5" for Thursday delivery times.
            CustomerTradingTimesEntity customerDelTimesEntity = await _customerTradingTimesDB.GetCustomerDelTimes(SelectedCustomerEntity.CustomerName, "5");

            if (customerDelTimesEntity.Tfrom == default(DateTime))
                DelFromThu = Convert.ToDateTime(null);
            else
                DelFromThu = customerDelTimesEntity.Tfrom;

            if (customerDelTimesEntity.Tto == default(DateTime))
                DelToThu = Convert.ToDateTime(null);
            else
                DelToThu = customerDelTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Delivery Time Friday Changed 
        /// </summary>
        private async void DelFriChanged()
        {
            // Day key "6" for Friday delivery times.
            CustomerTradingTimesEntity customerDelTimesEntity = await _customerTradingTimesDB.GetCustomerDelTimes(SelectedCustomerEntity.CustomerName, "6");

            if (customerDelTimesEntity.Tfrom == default(DateTime))
                DelFromFri = Convert.ToDateTime(null);
            else
                DelFromFri = customerDelTimesEntity.Tfrom;

            if (customerDelTimesEntity.Tto == default(DateTime))
                DelToFri = Convert.ToDateTime(null);
            else
                DelToFri = customerDelTimesEntity.Tto;
        }

        /// <summary>
        /// Command of Delivery Time Saturday Changed 
        /// </summary>
        private async void DelSatChanged()
        {
            // Day key "7" for Saturday delivery times; as in every per-day handler, a selected
            // customer is required.
            CustomerTradingTimesEntity customerDelTimesEntity = await _customerTradingTimesDB.GetCustomerDelTimes(SelectedCustomerEntity.CustomerName, "7");

            if (customerDelTimesEntity.Tfrom == default(DateTime))
                DelFromSat = Convert.ToDateTime(null);
            else
                DelFromSat = customerDelTimesEntity.Tfrom;

            if (customerDelTimesEntity.Tto == default(DateTime))
                DelToSat = Convert.ToDateTime(null);
            else
                DelToSat = customerDelTimesEntity.Tto;
        }

        #endregion
    }
}
