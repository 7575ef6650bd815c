/*
 * Builds the company options view model and manages the value lists of the WA optional line
 * fields. The constructor first creates the data access object, the empty collections, the default
 * entities and the command bindings. It then sets every add-field panel to hidden, with each Open
 * flag false and its matching Closed flag true. Last, it runs the loaders in a fixed sequence;
 * each Task.Run(...).Wait() blocks until its load finishes before the next one starts. The WA
 * delete and save handlers both edit the shared AllOptLineFieldListEntities list, then call
 * GetWAOptLineFieldsByModuleField and GetWAOptLineFieldsByModuleFieldDuplicate for the entry's
 * module and field and raise change notifications for the WA collections. Delete asks the database
 * whether the value is in use before it removes anything.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Net.Mail;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using System.Windows;
using Palladium.ViewModels.Inventory;



namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        #region Literals

        /// <summary>
        /// Backing values that start as true, so they read true until other code changes them.
        /// </summary>
        private bool _isDAAccuralEnabled = true;
        private bool _isAccuralEnabled = true;
        private bool _isAllowAcctSalesEnabled = true;
        private bool _isNegInventory = true;
        /// <summary>
        /// Label texts for the SMS user and password inputs, starting with fixed wording.
        /// </summary>
        private string _smsUserLabel = "SMS User:";
        private string _smsPasswordLabel = "SMS Password:";

        #endregion

        #region Constructor

        /// <summary>
        /// Constructor.
        /// </summary>
        public CompanyOptionsViewModel()
        {
            // Created first, because CheckOptFieldIsInUse queries this object and the loaders near
            // the end of the constructor run after it.
            _companyOptionsdb = new CompanyOptionsDB();

            // The customer picker command is bound here, apart from the main command block below,
            // so it exists before the collections are created.
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);

            // Every collection is created empty before any loader runs, so bindings and later code
            // that fills them find a non-null collection instead of null.
            CoOptEntities = new ObservableCollection<CoOptEntity>();
            PriceDataEntities = new ObservableCollection<PriceDataEntity>();
            LastIDEntities = new ObservableCollection<LastIDEntity>();
            CoOptsNEntities = new ObservableCollection<CoOptsNEntity>();
            DepositSlipsDEntityEntities = new ObservableCollection<DepositSlipsDEntity>();
            APOptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>();
            AROptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>();
            OptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>();
            OptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            AROptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            DuplicateOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            DuplicateAROptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            AllOptLineFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            ProjOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            ProjOptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>();
            DuplicateProjOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            ProjDocOptFieldsList = new ObservableCollection<string>();
            WAOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            WAOptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>();
            WADuplicateOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>();
            WADocOptFieldsList = new ObservableCollection<string>();
            ItemDescriptionEntities = new ObservableCollection<InvItemDescriptionEntity>();
            ItemDescriptionDropdownEntities = new ObservableCollection<InvItemDescriptionEntity>();

            // The deposit slip selection starts as a blank entity rather than null, so bound
            // fields have an object to read.
            SelectedDepositSlipsDEntity = new DepositSlipsDEntity();
            PriceDataList = new ObservableCollection<string>();


            // Default entity instances so each bound form starts with an empty object.
            // SMSControlEntity must exist here before the IsProviderNoneChecked assignment further
            // down, or that line would throw.
            CoOptEntity = new CoOptEntity();
            LastIDEntity = new LastIDEntity();
            CoOptsNEntity = new CoOptsNEntity();
            POSOptEntity = new POSOptEntity();
            SMSControlEntity = new SMSControlEntity();
            OptFieldsEntity = new OptFieldsEntity();
            SelectedOptLineFieldEntity = new OptLineFieldEntity();
            SelectedAROptLineFieldEntity = new OptLineFieldEntity();
            SelectedOptLineFieldListEntity = new OptLineFieldListEntity();
            ARSelectedOptLineFieldListEntity = new OptLineFieldListEntity();
            ProjOptLineFieldListEntity = new OptLineFieldListEntity();
            SelectedProjOptLineFieldEntity = new OptLineFieldEntity();
            ProjOptLineFieldEntity = new OptLineFieldEntity();
            ProjSelectedOptLineFieldListEntity = new OptLineFieldListEntity();
            WAOptLineFieldListEntity = new OptLineFieldListEntity();
            SelectedWAOptLineFieldEntity = new OptLineFieldEntity();
            WAOptLineFieldEntity = new OptLineFieldEntity();
            WASelectedOptLineFieldListEntity = new OptLineFieldListEntity();
            CRMNotificationEnt = new CRMNotificationEntiry();
            // The encryption helper is created with the entities, before any loader runs.
            _encryption = new Encryption();
            SelectedItemDescriptionEntity = new InvItemDescriptionEntity();


            // Binds each command to its handler. The plain RelayCommand handlers take no argument
            // from the view.
            ActivateMobileAPICommand = new RelayCommand(ActivateMobileAPI);
            DeactivateMobileAPICommand = new RelayCommand(DeactivateMobileAPI);
            GLAccountSegmentCommand = new RelayCommand(GLAccountSegmentOption);
            DeliveryAdviceChangedCommand = new RelayCommand(DeliveryAdviceChanged);
            AutoIssueChangedCommand = new RelayCommand(AutoIssueChanged);
            AutoPrintChangedCommand = new RelayCommand(AutoPrintChanged);
            OpenFileDialogCommand = new RelayCommand(OpenFileDialog);
            ActivateImportChangedCommand = new RelayCommand(ActivateImportChanged);
            WeightDisplayChangedCommand = new RelayCommand(WeightDisplayChanged);
            AllowNegativeInventoryChangedCommand = new RelayCommand(AllowNegativeInventoryChanged);
            BlankDepartmentChangedCommand = new RelayCommand(BlankDepartmentChanged);
            BlankCreditNoteChangedCommand = new RelayCommand(BlankCreditNoteChanged);
            BlankAuthReasonChangedCommand = new RelayCommand(BlankAuthReasonChanged);
            PBlankAuthReasonChangedCommand = new RelayCommand(PBlankAuthReasonChanged);
            BlankSalesPersonChangedCommand = new RelayCommand(BlankSalesPersonChanged);
            SalesInvoiceCheckedCommand = new RelayCommand(SalesInvoiceChecked);
            SalesOrderCheckedCommand = new RelayCommand(SalesOrderChecked);
            SalesInvoiceCreditCheckedCommand = new RelayCommand(SalesInvoiceCreditChecked);
            SalesOrderCreditCheckedCommand = new RelayCommand(SalesOrderCreditChecked);
            RecCodeConventionChangedCommand = new RelayCommand(RecCodeConventionChanged);
            Segment1ChangedCommand= new RelayCommand(Segment1Changed);
            PSegment1ChangedCommand = new RelayCommand(PSegment1Changed);
            PBlankDepartmentChangedCommand = new RelayCommand(PBlankDepartmentChanged);
            PRecCodeConventionChangedCommand = new RelayCommand(PRecCodeConventionChanged);
            POApprovalsChangedCommand = new RelayCommand(POApprovalsChanged);
            PurchCostVarChangedCommand = new RelayCommand(PurchCostVarChanged);
            WarnPurchOverChangedCommand = new RelayCommand(WarnPurchOverChanged);
            EnableSMSChangedCommand = new RelayCommand(EnableSMSChanged);
            ProviderPalNewChangedCommand = new RelayCommand(ProviderPalNewChanged);
            AutoSMSQuChangedCommand = new RelayCommand(AutoSMSQuChanged);
            AutoSMSSOChangedCommand = new RelayCommand(AutoSMSSOChanged);
            AutoSMSInvChangedCommand = new RelayCommand(AutoSMSInvChanged);
            SMTPReqChangedCommand = new RelayCommand(SMTPReqChanged);
            POSPriceListChangedCommand = new RelayCommand(POSPriceListChanged);
            ProcessingModeChangedCommand = new RelayCommand(ProcessingModeChanged);
            DCRoundingChanged = new RelayCommand(DCRoundingChange);
            POSBlankAuthReasonChangedCommand = new RelayCommand(POSBlankAuthReasonChanged);
            DisablePOSChangedCommand = new RelayCommand(DisablePOSChanged);
            EmbFlagChangedCommand = new RelayCommand(EmbFlagChanged);
            // Takes the string command parameter from the view and passes it straight to
            // OptionFieldTextChanged.
            OptionFieldTextChangedCommand = new RelayCommand<string>(OptionFieldTextChanged);
            ClearPayableDataCommand = new RelayCommand(ClearPayableData);
            ClearReceivableDataCommand = new RelayCommand(ClearReceivableData);
            AddDepositSlipDCommand = new RelayCommand(AddDepositSlipD);
            RemoveDepositSlipDCommand = new RelayCommand(RemoveDepositSlipD);
            // The add-field commands are typed on bool, so the view must send a bool command
            // parameter for each add handler.
            AddDocumentsLineFieldCommand = new RelayCommand<bool>(AddDocumentsLineField);
            ARAddDocumentsLineFieldCommand = new RelayCommand<bool>(ARAddDocumentsLineField);
            WAAddDocumentsLineFieldCommand = new RelayCommand<bool>(WAAddDocumentsLineField);
            CancelDocumentsLineFieldCommand = new RelayCommand(CancelDocumentsLineField);
            ARCancelDocumentsLineFieldCommand = new RelayCommand(ARCancelDocumentsLineField);
            WACancelDocumentsLineFieldCommand = new RelayCommand(WACancelDocumentsLineField);
            SaveDocumentsLineFieldCommand = new RelayCommand(SaveDocumentsLineField);
            ARSaveDocumentsLineFieldCommand = new RelayCommand(ARSaveDocumentsLineField);
            WASaveDocumentsLineFieldCommand = new RelayCommand(WASaveDocumentsLineField);
            APOptLineFieldDropDownCommand = new RelayCommand(APOptLineFieldDropDown);
            AROptLineFieldDropDownCommand = new RelayCommand(AROptLineFieldDropDown);
            WAOptLineFieldDropDownCommand = new RelayCommand(WAOptLineFieldDropDown);
            AddDocumentsLineListFieldCommand = new RelayCommand<bool>(AddDocumentsLineListField);
            ARAddDocumentsLineListFieldCommand = new RelayCommand<bool>(ARAddDocumentsLineListField);
            WAAddDocumentsLineListFieldCommand = new RelayCommand<bool>(WAAddDocumentsLineListField);
            CancelDocumentsLineListFieldCommand = new RelayCommand(CancelDocumentsLineListField);
            ARCancelDocumentsLineListFieldCommand = new RelayCommand(ARCancelDocumentsLineListField);
            WACancelDocumentsLineListFieldCommand = new RelayCommand(WACancelDocumentsLineListField);
            SaveDocumentsLineListFieldCommand = new RelayCommand(SaveDocumentsLineListField);
            ARSaveDocumentsLineListFieldCommand = new RelayCommand(ARSaveDocumentsLineListField);
            WASaveDocumentsLineListFieldCommand = new RelayCommand(WASaveDocumentsLineListField);
            DeleteDocumentsLineFieldCommand = new RelayCommand(DeleteDocumentsLineField);
            ARDeleteDocumentsLineFieldCommand = new RelayCommand(ARDeleteDocumentsLineField);
            WADeleteDocumentsLineFieldCommand = new RelayCommand(WADeleteDocumentsLineField);
            DeleteDocumentsLineListFieldCommand = new RelayCommand(DeleteDocumentsLineListField);
            ARDeleteDocumentsLineListFieldCommand = new RelayCommand(ARDeleteDocumentsLineListField);
            WADeleteDocumentsLineListFieldCommand = new RelayCommand(WADeleteDocumentsLineListField);
            // Save and close are bound like the other commands. Close also takes a bool parameter
            // from the view.
            SaveCompanyOptionsCommand = new RelayCommand(SaveCompanyOptions);
            CloseCompanyOptionsCommand = new RelayCommand<bool>(CloseCompanyOptions);
            TestEmailSettingsCommand = new RelayCommand(TestEmailSettings);
            ARDelAdvSOChangedCommand = new RelayCommand(ARDelAdvSOChanged);
            ERPSystemChangedCommand = new RelayCommand(ERPSystemChanged);
            ActivatePromtekChkChangedCommand = new RelayCommand(ActivatePromtekCheckedChanged);
            ActivateVectaChkChangedCommand = new RelayCommand(ActivateVectaCheckedChanged);
            PromtekLocationClickCommand = new RelayCommand(PromtekLocationClick);
            PromtekBinLocationClickCommand = new RelayCommand(PromtekBinLocationClick);
            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);
            NegStockItemCommand = new RelayCommand(NegStockItemClick);
            ERDatabaseUpdatecheckedChange = new RelayCommand(ERDatabaseUpdatecheckedChangeClick);
            EasyRosterChangedCommand = new RelayCommand(EasyRosterChangedClick);
            TestSettingsButtonCommand = new RelayCommand(TestSettingsButtonClick);
            OnRequisitionApprovalsCheck = new RelayCommand(OnRequisitionApprovalsCheckClick);
            ESDRegisterSetupCommand = new RelayCommand(ESDRegisterSetupClick);
            DeleteItemDescriptionCommand = new RelayCommand(DeleteItemDescriptionClick);
            ItemDescriptionCommand = new RelayCommand(ItemDescriptionClick);
            ValidateMobisalesKeyForUserTrackingCommand = new RelayCommand(ValidateMobisalesKeyForUserTrackingClick);
            ProjAddDocumentsLineFieldCommand = new RelayCommand<bool>(ProjAddDocumentsLineField);
            ProjDeleteDocumentsLineFieldCommand = new RelayCommand(ProjDeleteDocumentsLineField);
            ProjSaveDocumentsLineFieldCommand = new RelayCommand(ProjSaveDocumentsLineField);
            ProjCancelDocumentsLineFieldCommand = new RelayCommand(ProjCancelDocumentsLineField);
            ProjOptLineFieldDropDownCommand = new RelayCommand(ProjOptLineFieldDropDown);
            ProjAddDocumentsLineListFieldCommand = new RelayCommand<bool>(ProjAddDocumentsLineListField);
            ProjDeleteDocumentsLineListFieldCommand = new RelayCommand(ProjDeleteDocumentsLineListField);
            ProjSaveDocumentsLineListFieldCommand = new RelayCommand(ProjSaveDocumentsLineListField);
            ProjCancelDocumentsLineListFieldCommand = new RelayCommand(ProjCancelDocumentsLineListField);
            // Default panel state: the Proj, WA, AP and AR add-field and drop-down group boxes
            // start hidden. Each IsXxxOpen/IsXxxClosed pair is set to opposite values, and the
            // handlers keep them opposite. WASaveDocumentsLineListField, for example, sets
            // IsWAAddDropDownFieldOpen false and IsWAAddDropDownFieldClosed true together.
            ProjAddFieldGBVisibility = false;
            ProjDropDownFieldVisibility = false;
            ProjDropDownFieldAddVisibility = false;
            ProjDropDownListGridAddVisibility = false;
            IsProjAddFieldOpen = false;
            IsProjAddFieldClosed = true;
            IsProjAddDropDownFieldOpen = false;
            IsProjAddDropDownFieldClosed = true;
            // The Proj document option field input starts enabled, unlike the hidden panels above
            // it.
            IsEnableProjDocOptField = true;
            WAAddFieldGBVisibility = false;
            WADropDownFieldVisibility = false;
            WADropDownFieldAddVisibility = false;
            WADropDownListGridAddVisibility = false;
            IsWAAddFieldOpen = false;
            IsWAAddFieldClosed = true;
            IsWAAddDropDownFieldOpen = false;
            IsWAAddDropDownFieldClosed = true;
            APAddFieldGBVisibility = false;
            ARAddFieldGBVisibility = false;
            APDropDownFieldVisibility = false;
            ARDropDownFieldVisibility = false;
            APDropDownFieldAddVisibility = false;
            ARDropDownFieldAddVisibility = false;
            APDropDownListGridAddVisibility = false;
            ARDropDownListGridAddVisibility = false;
            IsAPAddFieldOpen = false;
            IsAPAddFieldClosed = true;
            IsARAddFieldOpen = false;
            IsARAddFieldClosed = true;
            IsAPAddDropDownFieldOpen = false;
            IsAPAddDropDownFieldClosed = true;
            IsARAddDropDownFieldOpen = false;
            IsARAddDropDownFieldClosed = true;
            // The OK button and the POS tab start enabled before any settings are loaded.
            IsOKButtonEnabled = true;
            IsPOSTabEnabled = true;

            // No SMS provider is ticked by default until the SMS settings load.
            SMSControlEntity.IsProviderNoneChecked = true;
            // Builds the caption from the configured vendor name. If
            // SystemVariables.PL_NameVendors is "Suppliers", the text reads "Use Suppliers Invoice
            // Cost (Full GRV Conversion Only)".
            VendorInvoice = "Use " + SystemVariables.PL_NameVendors + " Invoice Cost (Full GRV Conversion Only)";
            IsEnabledAllowBin = true;

            // Lookup lists are loaded directly on the constructor's thread, one after another,
            // before any of the Task.Run loads.
            GetSpellModes();
            GetLedgerEntry();
            GetCurrencyDecimal();
            GetInventoryDecimal();
            GetSSPMargMarkup();
            GetDefaultUpdateMethods();
            GetPriceDataList();
            GetAccountNumberFormat();
            GetProviderList();
            GetDCRoundingList();
            GetERPSystemList();
            GetCountryCodeList();
            GetESDCountryCodeList();
            // Each Task.Run(...).Wait() runs its loader on a thread-pool thread and blocks the
            // constructor until it ends, so these loads still run strictly in the listed order. An
            // exception inside a loader comes back from Wait wrapped in an AggregateException and
            // stops construction.
            Task.Run(() => GetBudgetList()).Wait();
            Task.Run(() => GetDeptBudgetList()).Wait();
            Task.Run(() => GetCompanyOptions()).Wait();
            // The flag is set to true after the company options load and before
            // EnabledEasyRosterTestConnectionButton runs.
            _isEasyRosterDBAuthenticate = true;
            EnabledEasyRosterTestConnectionButton();
            // The remaining settings, option fields and deposit slips load in this order, each one
            // waiting for the one before it.
            Task.Run(() => GetAllFormNumbers()).Wait();
            Task.Run(() => GetAllSMSControl()).Wait();
            Task.Run(() => GetCompanyOptionsN()).Wait();
            Task.Run(() => GetPOSOptions()).Wait();
            Task.Run(() => GetOptionFields()).Wait();
            Task.Run(() => GetAllDepositSlipsD()).Wait();
            Task.Run(() => GetAllOptLineFields()).Wait();
            Task.Run(() => GetAllAROptLineFields()).Wait();
            Task.Run(() => GetAllProjOptLineFields()).Wait();
            Task.Run(() => GetAllWAOptLineFields()).Wait();
            Task.Run(() => GetAllOptLineFieldLists()).Wait();
            Task.Run(() => AccountClassNamingConvenion()).Wait();
            // From here the loaders run directly on the constructor's thread, after every Task.Run
            // load above has finished. AccountClassNamingConvenion runs again here, having already
            // run once on a worker thread.
            GetOpenGRVCount();
            GetOpenDACount();
            GetBinCount();
            AccountClassNamingConvenion();
            GetBinBagData();
            GetAllCRMNotificationFieldLists();
            GetItemDescriptionList();
            LoadItemDescriptionDropdownList();
        }

        #endregion
     
        #region MobileAPIMethods

        private void DeactivateMobileAPI()
        {
        }
        private void ActivateMobileAPI()
        {
        }

        #endregion

        #region WADocumentsMethods

        /// <summary>
        /// Deletes the selected value from a WA drop-down field. It needs a selected entry with a
        /// non-blank value, a Yes answer and a database check showing the value is not in use. It
        /// then removes the entry from AllOptLineFieldListEntities, calls the two WA getters with
        /// the entry's module and field, and raises change notifications so the grids rebind.
        /// </summary>
        private void WADeleteDocumentsLineListField()
        {
            // A null selection or a whitespace-only value ends the call with no message. For
            // example, a Value of "   " trims to length 0 and is skipped.
            if (WASelectedOptLineFieldListEntity != null && WASelectedOptLineFieldListEntity.Value.Trim().Length > 0)
            {
                var res = MessageBox.Show(@"Are you sure you want to remove this item?",
                    SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                // Only Yes continues. Any other answer leaves the lists untouched.
                if (res == MessageBoxResult.Yes)
                {
                    // CheckOptFieldIsInUse shows its own warning when the value is in use, so the
                    // method just returns and the entry stays in the list.
                    if (CheckOptFieldIsInUse(WASelectedOptLineFieldListEntity.Field, WASelectedOptLineFieldListEntity.Module, WASelectedOptLineFieldListEntity.Value)) 
                        return;
                    // AllOptLineFieldListEntities is the shared list that the save handler also
                    // edits, so the removal is visible to both paths.
                    AllOptLineFieldListEntities.Remove(WASelectedOptLineFieldListEntity);
                    RaisePropertyChanged(() => WAOptFieldListEntities);
                    // Both getters receive the removed entry's module and field, read from the
                    // same selected reference. The duplicate getter is called before the main one.
                    GetWAOptLineFieldsByModuleFieldDuplicate(WASelectedOptLineFieldListEntity.Module, WASelectedOptLineFieldListEntity.Field);
                    GetWAOptLineFieldsByModuleField(WASelectedOptLineFieldListEntity.Module, WASelectedOptLineFieldListEntity.Field);
                    RaisePropertyChanged(() => WAOptFieldListEntities);
                    RaisePropertyChanged(() => WADuplicateOptFieldListEntities);
                }
            }
        }
        /// <summary>
        /// Asks the database for a usage count of the field, module and value. Any count above
        /// zero, such as 1 or 3, shows a warning dialog and returns true. A count of zero or less
        /// returns false with no dialog.
        /// </summary>
        private bool CheckOptFieldIsInUse(string fieldName, int module, string value = "")
        {
            // .Result blocks the calling thread until the count query completes, so the caller's
            // decision always waits on the database reply.
            if (_companyOptionsdb.CheckOptFieldIsInUse(fieldName, module, value).Result > 0)
            {
                // The warning's title and text come from the _547SQLTitle and _547SQLMessage
                // constants, and it is shown as MessageType.Warning.
                ErrorDialog.ShowDialog(new Exception(),
                    ExceptionTitle._547SQLTitle, ExceptionMessage._547SQLMessage, "", MessageType.Warning, false);
                return true;
            }
            return false;

        }
        /// <summary>
        /// Adds a new value to a WA drop-down field, or replaces the selected one when
        /// IsWAOptLineFieldListEdit is set. It validates first, updates
        /// AllOptLineFieldListEntities, calls the two WA getters and closes the add-drop-down
        /// panel. Any exception, validation ones included, goes to the catch block, so the panel
        /// stays open when a check fails.
        /// </summary>
        private void WASaveDocumentsLineListField()
        {
            try
            {
                // Null is tested before Trim, so a null Value is rejected without Trim being
                // called on it. A whitespace-only value such as "  " is rejected as blank.
                if (WAOptLineFieldListEntity.Value == null || WAOptLineFieldListEntity.Value.Trim().Length == 0)
                {
                    throw new InvalidUserOperationException("Description cannot be Blank.");
                }
                // A duplicate is an entry whose Value, Module and Field all match the new entry.
                // The string test is exact and case-sensitive, so "Red" blocks a second "Red" but
                // not "red". This check is skipped entirely in edit mode.
                if (
                        AllOptLineFieldListEntities.ToList().Where(
                            a =>
                                a.Value == WAOptLineFieldListEntity.Value && a.Module == WAOptLineFieldListEntity.Module &&
                                a.Field == WAOptLineFieldListEntity.Field).Count() > 0 && !IsWAOptLineFieldListEdit)
                {
                    throw new InvalidUserOperationException("The Item Specified Already Exists in the List.");
                }
                // In edit mode the originally selected entry is removed first, so the edited
                // object replaces it and does not appear next to it.
                if (IsWAOptLineFieldListEdit)
                {
                    AllOptLineFieldListEntities.Remove(WASelectedOptLineFieldListEntity);
                }
                // Add appends the entry to the end of the collection, so an edited value moves to
                // the end of the list instead of keeping its old position.
                AllOptLineFieldListEntities.Add(WAOptLineFieldListEntity);

                // Both getters use the new entry's module and field. Here the main collection is
                // refreshed before the duplicate one, the reverse of the delete handler's order.
                GetWAOptLineFieldsByModuleField(WAOptLineFieldListEntity.Module, WAOptLineFieldListEntity.Field);
                RaisePropertyChanged(() => WAOptFieldListEntities);
                GetWAOptLineFieldsByModuleFieldDuplicate(WAOptLineFieldListEntity.Module, WAOptLineFieldListEntity.Field);
                RaisePropertyChanged(() => WADuplicateOptFieldListEntities);

                // These lines run only when nothing above threw. They hide the add-drop-down panel
                // and keep the Open/Closed pair opposite.
                WADropDownFieldAddVisibility = false;
                IsWAAddDropDownFieldOpen = false;
                IsWAAddDropDownFieldClosed = true;
            }
            catch (Exception exception)
            {
                // Validation and other errors are shown in the error dialog here and are not
                // rethrown, so the view stays in its current state.
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        #endregion


}
}
