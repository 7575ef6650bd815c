/*
 * Replaces one tax code with another across a customer or vendor module's records. Choosing a
 * radio loads the allowed codes into parallel lists of display names and descriptions, presets the
 * document checkboxes and picks a default From code. Each selection is mapped to its description
 * by position, and every change reruns Validation to decide whether Run is offered. RunClick
 * checks that the two codes differ and agree on price inclusivity. It then calls
 * TaxesDB.TaxCodeUpdateProcess once for each checked option, in a fixed order. The groupbox enable
 * flags are shared state: while they are off, the radio and selection handlers return early.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.ComponentModel;

using GalaSoft.MvvmLight; // Implementing ViewModelBase for PropertyChanged implementation
using GalaSoft.MvvmLight.CommandWpf; // For RelayCommand
using GalaSoft.MvvmLight.Messaging; // Inter view communication

using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.CustomControls;
using Palladium.Reports;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Inherits property-change raising from BaseViewModel. Every setter raises its own name, and
    /// several setters also run follow-up logic, so assigning a property from code can start a
    /// load, a lookup or Validation.
    /// </summary>
    public class SalesTaxesUpdateViewModel : BaseViewModel
    {
        /// <summary>
        /// Tax codes for the current module after filtering by allowed journals; the default-code
        /// lookup after a radio change searches this list.
        /// </summary>
        private ObservableCollection<TaxCodeEntity> _taxCodeData;
        /// <summary>
        /// Display names shown in the From combo. _taxCodeFromHidden holds each code's Description
        /// at the same index, and both are filled in the same loop so that positions line up.
        /// </summary>
        private ObservableCollection<String> _taxCodeFrom;
        private ObservableCollection<String> _taxCodeFromHidden;
        /// <summary>
        /// Same pairing for the To combo: a display name here and its Description at the same index
        /// in _taxCodeToHidden.
        /// </summary>
        private ObservableCollection<String> _taxCodeTo;
        private ObservableCollection<String> _taxCodeToHidden;
        private string _selectedTaxCodeFrom = string.Empty;
        /// <summary>
        /// Description matched to the selected From name; RunClick compares and sends this value,
        /// not the display name.
        /// </summary>
        private string _selectedTaxCodeFromHidden = string.Empty;
        private string _selectedTaxCodeTo = string.Empty;
        private string _selectedTaxCodeToHidden = string.Empty;
        /// <summary>
        /// Both option captions are overwritten by LoadInitialData with the configured customer and
        /// vendor names plus an s.
        /// </summary>
        private string _optCustomers = "#Cust#";
        private string _optVendors = "#Vend#";
        /// <summary>
        /// Cleared by LoadInitialData; afterwards it shows run progress and is cleared again
        /// whenever a From code is picked.
        /// </summary>
        private string _statusLabel = "Label1";
        private bool _customerRadio;
        private bool _vendorRadio;
        /// <summary>
        /// While true, the radio handlers do their work; RunClick turns it off so radio changes
        /// during a run are ignored.
        /// </summary>
        private bool _isModuleGroupboxEnable = true;
        private bool _isDefaultTaxChecked;
        private string _openDAGRVCheckText = "Open DA / GRV";
        /// <summary>
        /// Starts empty and is filled by the radio handlers, because this caption depends on the
        /// module; it is used to restore the caption and to format the run count.
        /// </summary>
        private string _openDAGRVTag = string.Empty;
        private bool _isOpenDAGRVChecked;
        private bool _isOpenOrdersChecked;
        private bool _isOpenQuotesChecked;
        private bool _isOpenFHQuotesChecked;
        private bool _isOpenFHQuotesEnabled = true;
        private bool _isContractBillingChecked;
        private bool _isContractBillingEnabled = true;
        private bool _isWithholdingTaxChecked;
        private bool _isDelMethodChecked;
        private bool _isDelMethodEnabled = true;
        private bool _isSavedInvoiceChecked;
        private bool _isSavedJEChecked;
        private string _savedRPJText = "Saved Rec / Pay Journals";
        /// <summary>
        /// Filled by the radio handlers with Receipt or Payment wording, for the same reasons as
        /// _openDAGRVTag.
        /// </summary>
        private string _savedRPJTag = string.Empty;
        private bool _isSavedRPJChecked;
        private bool _isPriceListIncChecked;
        private bool _isPriceListIncEnabled = true;
        /// <summary>
        /// While false, both selection handlers return before doing anything.
        /// </summary>
        private bool _isTaxCodeGroupboxEnable = true;
        /// <summary>
        /// Stays false after a successful run. Picking a new From code restores the captions and
        /// turns it back on.
        /// </summary>
        private bool _isDocumentGroupboxEnable = true;

        /// <summary>
        /// Each Text field is a checkbox caption that RunClick rewrites as "Tag (count)". The
        /// matching Tag field keeps the plain caption so it can be restored and reused to format
        /// the next run's counts.
        /// </summary>
        private string _defaultTaxText = "Default Tax";
        private string _defaultTaxTag = "Default Tax";
        private string _openOrdersCheckText = "Open Orders";
        private string _openOrdersTag = "Open Orders";
        private string _openQuotesCheckText = "Open Quotes";
        private string _openQuotesTag = "Open Quotes";
        private string _openFHQuotesCheckText = "Open Freehand Quotes";
        private string _openFreehandQuotesTag = "Open Freehand Quotes";
        private string _contractBillingCheckText = "Contract Billing Invoices";
        private string _contractBillingInvoicesTag = "Contract Billing Invoices";
        private string _withholdingTaxCheckText = "Withholding Tax";
        private string _withholdingTaxTag = "Withholding Tax";
        private string _delMethodCheckText = "Warehouse Delivery Methods";
        private string _warehouseDeliveryMethodsTag = "Warehouse Delivery Methods";
        private string _savedInvoiceCheckText = "Saved Invoices";
        private string _savedInvoicesTag = "Saved Invoices";
        private string _savedJECheckText = "Saved Journal Entries";
        private string _savedJournalEntriesTag = "Saved Journal Entries";
        private string _priceListIncCheckText = "Tax Inclusive Pricelists";
        private string _taxInclusivePricelistsTag = "Tax Inclusive Pricelists";

        /// <summary>
        /// Progress bar maximum. Validation and the end of RunClick set it to 0; RunClick sets it
        /// to 100 only while a run is in progress.
        /// </summary>
        private int _proMaxValue = 100;

        /// <summary>
        /// Starts false, so Run stays off until Validation approves a selection.
        /// </summary>
        private bool _isRunEnabled;
        private bool _isCancelEnabled = true;

        /// <summary>
        /// Color name for the status label; RunClick sets it to Blue on success.
        /// </summary>
        private string _labelForeground = "Black";
        private int _proValue;

        /// <summary>
        /// Data access for the tax code list, the extension records and each update pass; created
        /// once in the constructor.
        /// </summary>
        TaxesDB _taxesDB;

        public ObservableCollection<TaxCodeEntity> TaxCodeData
        {
            get { return _taxCodeData; }
            set
            {
                _taxCodeData = value;
                RaisePropertyChanged(() => TaxCodeData);
            }
        }

        /// <summary>
        /// Replacing the From list also resets progress to 0. The radio handlers assign a new empty
        /// list here before loading.
        /// </summary>
        public ObservableCollection<String> TaxCodeFrom
        {
            get { return _taxCodeFrom; }
            set
            {
                _taxCodeFrom = value;
                RaisePropertyChanged(() => TaxCodeFrom);
                ProValue = 0;
            }
        }

        /// <summary>
        /// Gets and sets selected TaxCodeFrom
        /// </summary>
        public string SelectedTaxCodeFrom
        {
            get { return _selectedTaxCodeFrom; }
            set
            {
                _selectedTaxCodeFrom = value;
                RaisePropertyChanged(() => SelectedTaxCodeFrom);
                // Runs the Description lookup and Validation on any assignment, including the ones
                // the radio handlers and RunClick make.
                SelectedTaxCodeFromChange();
            }
        }

        /// <summary>
        /// Filled by the same loop as TaxCodeFrom, so both combos offer the same codes.
        /// </summary>
        public ObservableCollection<String> TaxCodeTo
        {
            get { return _taxCodeTo; }
            set
            {
                _taxCodeTo = value;
                RaisePropertyChanged(() => TaxCodeTo);
            }
        }

        public string SelectedTaxCodeTo
        {
            get { return _selectedTaxCodeTo; }
            set
            {
                _selectedTaxCodeTo = value;
                RaisePropertyChanged(() => SelectedTaxCodeTo);
                // Resets progress before the lookup, so a finished bar doesn't carry over to a new
                // pair.
                ProValue = 0;
                SelectedTaxCodeToChange();
            }
        }

        /// <summary>
        /// Gets and sets TaxCodeFromHidden
        /// </summary>
        public ObservableCollection<String> TaxCodeFromHidden
        {
            get { return _taxCodeFromHidden; }
            set
            {
                _taxCodeFromHidden = value;
                RaisePropertyChanged(() => TaxCodeFromHidden);
            }
        }

        /// <summary>
        /// Gets and sets selected SelectedTaxCodeFromHidden
        /// </summary>
        public string SelectedTaxCodeFromHidden
        {
            get { return _selectedTaxCodeFromHidden; }
            set
            {
                _selectedTaxCodeFromHidden = value;
                RaisePropertyChanged(() => SelectedTaxCodeFromHidden);
            }
        }

        /// <summary>
        /// Gets and sets TaxCodeToHidden
        /// </summary>
        public ObservableCollection<String> TaxCodeToHidden
        {
            get { return _taxCodeToHidden; }
            set
            {
                _taxCodeToHidden = value;
                RaisePropertyChanged(() => TaxCodeToHidden);
            }
        }

        /// <summary>
        /// Gets and sets selected SelectedTaxCodeToHidden
        /// </summary>
        public string SelectedTaxCodeToHidden
        {
            get { return _selectedTaxCodeToHidden; }
            set
            {
                _selectedTaxCodeToHidden = value;
                RaisePropertyChanged(() => SelectedTaxCodeToHidden);
            }
        }

        public string OptCustomers
        {
            get { return _optCustomers; }
            set
            {
                _optCustomers = value;
                RaisePropertyChanged(() => OptCustomers);
            }
        }

        public string OptVendors
        {
            get { return _optVendors; }
            set
            {
                _optVendors = value;
                RaisePropertyChanged(() => OptVendors);
            }
        }

        /// <summary>
        /// Gets and sets labelbox status label text
        /// </summary>
        public string StatusLabel
        {
            get { return _statusLabel; }
            set
            {
                _statusLabel = value;
                RaisePropertyChanged(() => StatusLabel);
            }
        }

        /// <summary>
        /// Setting this, to true or false, runs CustomerRadioChange; LoadInitialData relies on that
        /// to load the customer codes at startup.
        /// </summary>
        public bool CustomerRadio
        {
            get { return _customerRadio; }
            set
            {
                _customerRadio = value;
                RaisePropertyChanged(() => CustomerRadio);
                CustomerRadioChange();
            }
        }

        /// <summary>
        /// Setting this, to true or false, runs VendorRadioChange.
        /// </summary>
        public bool VendorRadio
        {
            get { return _vendorRadio; }
            set
            {
                _vendorRadio = value;
                RaisePropertyChanged(() => VendorRadio);
                VendorRadioChange();
            }
        }

        /// <summary>
        /// Gets and sets ModuleGroupboxEnable
        /// </summary>
        public bool IsModuleGroupboxEnable
        {
            get { return _isModuleGroupboxEnable; }
            set
            {
                _isModuleGroupboxEnable = value;
                RaisePropertyChanged(() => IsModuleGroupboxEnable);
            }
        }

        /// <summary>
        /// Every document checkbox setter calls Validation, so Run is enabled as soon as one option
        /// is checked and disabled when the last one is cleared.
        /// </summary>
        public bool IsDefaultTaxChecked
        {
            get { return _isDefaultTaxChecked; }
            set
            {
                _isDefaultTaxChecked = value;
                RaisePropertyChanged(() => IsDefaultTaxChecked);
                Validation();
            }
        }

        public string OpenDAGRVCheckText
        {
            get { return _openDAGRVCheckText; }
            set
            {
                _openDAGRVCheckText = value;
                RaisePropertyChanged(() => OpenDAGRVCheckText);
            }
        }

        public bool IsOpenDAGRVChecked
        {
            get { return _isOpenDAGRVChecked; }
            set
            {
                _isOpenDAGRVChecked = value;
                RaisePropertyChanged(() => IsOpenDAGRVChecked);
                Validation();
            }
        }

        public bool IsOpenOrdersChecked
        {
            get { return _isOpenOrdersChecked; }
            set
            {
                _isOpenOrdersChecked = value;
                RaisePropertyChanged(() => IsOpenOrdersChecked);
                Validation();
            }
        }

        public bool IsOpenQuotesChecked
        {
            get { return _isOpenQuotesChecked; }
            set
            {
                _isOpenQuotesChecked = value;
                RaisePropertyChanged(() => IsOpenQuotesChecked);
                Validation();
            }
        }

        public bool IsOpenFHQuotesChecked
        {
            get { return _isOpenFHQuotesChecked; }
            set
            {
                _isOpenFHQuotesChecked = value;
                RaisePropertyChanged(() => IsOpenFHQuotesChecked);
                Validation();
            }
        }

        /// <summary>
        /// The Enabled flags let the vendor handler lock options that don't apply to vendors; the
        /// customer handler unlocks them again.
        /// </summary>
        public bool IsOpenFHQuotesEnabled
        {
            get { return _isOpenFHQuotesEnabled; }
            set
            {
                _isOpenFHQuotesEnabled = value;
                RaisePropertyChanged(() => IsOpenFHQuotesEnabled);
            }
        }

        public bool IsContractBillingChecked
        {
            get { return _isContractBillingChecked; }
            set
            {
                _isContractBillingChecked = value;
                RaisePropertyChanged(() => IsContractBillingChecked);
                Validation();
            }
        }

        public bool IsContractBillingEnabled
        {
            get { return _isContractBillingEnabled; }
            set
            {
                _isContractBillingEnabled = value;
                RaisePropertyChanged(() => IsContractBillingEnabled);
            }
        }

        public bool IsWithholdingTaxChecked
        {
            get { return _isWithholdingTaxChecked; }
            set
            {
                _isWithholdingTaxChecked = value;
                RaisePropertyChanged(() => IsWithholdingTaxChecked);
                Validation();
            }
        }

        public bool IsDelMethodChecked
        {
            get { return _isDelMethodChecked; }
            set
            {
                _isDelMethodChecked = value;
                RaisePropertyChanged(() => IsDelMethodChecked);
                Validation();
            }
        }

        public bool IsDelMethodEnabled
        {
            get { return _isDelMethodEnabled; }
            set
            {
                _isDelMethodEnabled = value;
                RaisePropertyChanged(() => IsDelMethodEnabled);
            }
        }

        public bool IsSavedInvoiceChecked
        {
            get { return _isSavedInvoiceChecked; }
            set
            {
                _isSavedInvoiceChecked = value;
                RaisePropertyChanged(() => IsSavedInvoiceChecked);
                Validation();
            }
        }

        public bool IsSavedJEChecked
        {
            get { return _isSavedJEChecked; }
            set
            {
                _isSavedJEChecked = value;
                RaisePropertyChanged(() => IsSavedJEChecked);
                Validation();
            }
        }

        public string SavedRPJText
        {
            get { return _savedRPJText; }
            set
            {
                _savedRPJText = value;
                RaisePropertyChanged(() => SavedRPJText);
            }
        }

        public bool IsSavedRPJChecked
        {
            get { return _isSavedRPJChecked; }
            set
            {
                _isSavedRPJChecked = value;
                RaisePropertyChanged(() => IsSavedRPJChecked);
                Validation();
            }
        }

        public bool IsPriceListIncChecked
        {
            get { return _isPriceListIncChecked; }
            set
            {
                _isPriceListIncChecked = value;
                RaisePropertyChanged(() => IsPriceListIncChecked);
                Validation();
            }
        }

        public bool IsPriceListIncEnabled
        {
            get { return _isPriceListIncEnabled; }
            set
            {
                _isPriceListIncEnabled = value;
                RaisePropertyChanged(() => IsPriceListIncEnabled);
            }
        }

        /// <summary>
        /// Gets and sets TaxCodeGroupboxEnable
        /// </summary>
        public bool IsTaxCodeGroupboxEnable
        {
            get { return _isTaxCodeGroupboxEnable; }
            set
            {
                _isTaxCodeGroupboxEnable = value;
                RaisePropertyChanged(() => IsTaxCodeGroupboxEnable);
            }
        }

        /// <summary>
        /// Gets and sets DocumentGroupboxEnable
        /// </summary>
        public bool IsDocumentGroupboxEnable
        {
            get { return _isDocumentGroupboxEnable; }
            set
            {
                _isDocumentGroupboxEnable = value;
                RaisePropertyChanged(() => IsDocumentGroupboxEnable);
            }
        }

        public string DefaultTaxText
        {
            get { return _defaultTaxText; }
            set
            {
                _defaultTaxText = value;
                RaisePropertyChanged(() => DefaultTaxText);
            }
        }

        public string OpenOrdersCheckText
        {
            get { return _openOrdersCheckText; }
            set
            {
                _openOrdersCheckText = value;
                RaisePropertyChanged(() => OpenOrdersCheckText);
            }
        }

        public string OpenQuotesCheckText
        {
            get { return _openQuotesCheckText; }
            set
            {
                _openQuotesCheckText = value;
                RaisePropertyChanged(() => OpenQuotesCheckText);
            }
        }

        public string OpenFHQuotesCheckText
        {
            get { return _openFHQuotesCheckText; }
            set
            {
                _openFHQuotesCheckText = value;
                RaisePropertyChanged(() => OpenFHQuotesCheckText);
            }
        }

        public string ContractBillingCheckText
        {
            get { return _contractBillingCheckText; }
            set
            {
                _contractBillingCheckText = value;
                RaisePropertyChanged(() => ContractBillingCheckText);
            }
        }

        public string WithholdingTaxCheckText
        {
            get { return _withholdingTaxCheckText; }
            set
            {
                _withholdingTaxCheckText = value;
                RaisePropertyChanged(() => WithholdingTaxCheckText);
            }
        }

        public string DelMethodCheckText
        {
            get { return _delMethodCheckText; }
            set
            {
                _delMethodCheckText = value;
                RaisePropertyChanged(() => DelMethodCheckText);
            }
        }

        public string SavedInvoiceCheckText
        {
            get { return _savedInvoiceCheckText; }
            set
            {
                _savedInvoiceCheckText = value;
                RaisePropertyChanged(() => SavedInvoiceCheckText);
            }
        }

        public string SavedJECheckText
        {
            get { return _savedJECheckText; }
            set
            {
                _savedJECheckText = value;
                RaisePropertyChanged(() => SavedJECheckText);
            }
        }

        public string PriceListIncCheckText
        {
            get { return _priceListIncCheckText; }
            set
            {
                _priceListIncCheckText = value;
                RaisePropertyChanged(() => PriceListIncCheckText);
            }
        }

        public int ProMaxValue
        {
            get { return _proMaxValue; }
            set
            {
                _proMaxValue = value;
                RaisePropertyChanged(() => ProMaxValue);
            }
        }

        /// <summary>
        /// Gets and sets is Run Enabled
        /// </summary>
        public bool IsRunEnabled
        {
            get { return _isRunEnabled; }
            set
            {
                _isRunEnabled = value;
                RaisePropertyChanged(() => IsRunEnabled);
            }
        }

        /// <summary>
        /// Gets and sets is Cancel Enabled
        /// </summary>
        public bool IsCancelEnabled
        {
            get { return _isCancelEnabled; }
            set
            {
                _isCancelEnabled = value;
                RaisePropertyChanged(() => IsCancelEnabled);
            }
        }

        /// <summary>
        /// Gets and sets label foreground
        /// </summary>
        public string LabelForeground
        {
            get { return _labelForeground; }
            set
            {
                _labelForeground = value;
                RaisePropertyChanged(() => LabelForeground);
            }
        }

        /// <summary>
        /// Advanced by 8 per loop step in RunClick; several setters reset it to 0.
        /// </summary>
        public int ProValue
        {
            get { return _proValue; }
            set { _proValue = value; RaisePropertyChanged(() => ProValue); }
        }

        /// <summary>
        /// Built without a can-execute check; IsRunEnabled is the flag this class keeps for whether
        /// Run should be offered.
        /// </summary>
        public RelayCommand RunCommand { get; set; }

        public RelayCommand CloseAddFormCommand { get; set; }

        public SalesTaxesUpdateViewModel()
        {
            _taxesDB = new TaxesDB();

            RunCommand = new RelayCommand(RunClick);
            CloseAddFormCommand = new RelayCommand(CloseForm);

            // LoadInitialData sets CustomerRadio, which starts the async customer load; control
            // returns here once that handler reaches an await that doesn't complete at once.
            LoadInitialData();
        }

        /// <summary>
        /// Async void handler for the customer radio: it presets every document option for the
        /// sales side, reloads the tax code lists and picks a default From code. Exceptions are
        /// caught here because no caller can observe them from an async void method.
        /// </summary>
        private async void CustomerRadioChange()
        {
            try
            {
                // This return leaves the whole method and skips the default selection and
                // Validation below, so radio flips during a run change nothing.
                if (!_isModuleGroupboxEnable)
                    return;

                if (CustomerRadio)
                {
                    IsDefaultTaxChecked = true;

                    // The Tag copy is set together with the text, so that restored captions and
                    // run counts use the customer wording.
                    OpenDAGRVCheckText = "Open Delivery Advices";
                    _openDAGRVTag = OpenDAGRVCheckText;
                    IsOpenDAGRVChecked = true;

                    IsOpenOrdersChecked = true;
                    IsOpenQuotesChecked = true;

                    IsOpenFHQuotesChecked = true;
                    IsOpenFHQuotesEnabled = true;

                    IsContractBillingChecked = true;
                    IsContractBillingEnabled = true;

                    IsWithholdingTaxChecked = true;

                    IsDelMethodChecked = true;
                    IsDelMethodEnabled = true;

                    IsSavedInvoiceChecked = true;

                    IsSavedJEChecked = true;

                    SavedRPJText = "Saved Receipt Journals";
                    _savedRPJTag = SavedRPJText;
                    IsSavedRPJChecked = true;

                    IsPriceListIncChecked = true;
                    IsPriceListIncEnabled = true;

                    // New empty lists are assigned before the await, so the combos are empty
                    // during the load and an earlier selection no longer matches any item.
                    TaxCodeFrom = new ObservableCollection<String>();
                    TaxCodeFromHidden = new ObservableCollection<String>();

                    TaxCodeTo = new ObservableCollection<String>();
                    TaxCodeToHidden = new ObservableCollection<String>();

                    var tcd = await _taxesDB.GetTaxCodeData();
                    // Keeps codes whose AllowedJournalsCode is 0 or the sales-menu value. The
                    // default lookup below searches this filtered list.
                    TaxCodeData = new ObservableCollection<TaxCodeEntity>(tcd.Where(x => x.AllowedJournalsCode == 0 || x.AllowedJournalsCode == (int)TaxCodeAllowedJournals.SalesMenu));

                    if (TaxCodeData != null && TaxCodeData.Count > 0)
                    {
                        // Each code's display name and Description are added in the same step,
                        // keeping From and To index-aligned with their hidden lists.
                        foreach (TaxCodeEntity tce in TaxCodeData)
                        {
                            TaxCodeFrom.Add(tce.DisplayName);
                            TaxCodeFromHidden.Add(tce.Description);

                            TaxCodeTo.Add(tce.DisplayName);
                            TaxCodeToHidden.Add(tce.Description);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // After an error the method still goes on to the default selection and Validation
                // below.
                ErrorDialog.ShowDialog(ex, false);
            }

            // This step is outside the if, so it also runs when the radio has just been turned
            // off, and works on whatever lists are loaded then. Example: for codes A, B, C with A
            // and C flagged IsDefCustomer, C is selected because LastOrDefault takes the last
            // flagged code; with none flagged, A is selected.
            if (TaxCodeFrom != null && TaxCodeFrom.Count > 0)
            {
                if (TaxCodeData.Where(x => x.IsDefCustomer == true).Any())
                    SelectedTaxCodeFrom = TaxCodeData.Where(x => x.IsDefCustomer == true).LastOrDefault().DisplayName;
                else
                    SelectedTaxCodeFrom = TaxCodeFrom.FirstOrDefault();
            }

            Validation();
        }

        /// <summary>
        /// Vendor counterpart of CustomerRadioChange with the same flow. It differs in the
        /// captions, in keeping codes allowed for the purchase menu and in looking for IsDefVendor.
        /// </summary>
        private async void VendorRadioChange()
        {
            try
            {
                if (!_isModuleGroupboxEnable)
                    return;

                if (VendorRadio)
                {
                    // The GRV wording goes into _openDAGRVTag, so run counts for this option use
                    // the vendor caption.
                    OpenDAGRVCheckText = "Open GRV's";
                    _openDAGRVTag = OpenDAGRVCheckText;
                    IsOpenDAGRVChecked = true;

                    IsDefaultTaxChecked = true;

                    IsOpenOrdersChecked = true;
                    IsOpenQuotesChecked = true;

                    // Freehand quotes, contract billing, delivery methods and inclusive price
                    // lists are cleared and locked for vendors, so a vendor run skips them unless
                    // they are checked again.
                    IsOpenFHQuotesChecked = false;
                    IsOpenFHQuotesEnabled = false;

                    IsContractBillingChecked = false;
                    IsContractBillingEnabled = false;

                    IsWithholdingTaxChecked = true;

                    IsDelMethodChecked = false;
                    IsDelMethodEnabled = false;

                    IsSavedInvoiceChecked = true;

                    IsSavedJEChecked = true;

                    SavedRPJText = "Saved Payment Journals";
                    _savedRPJTag = SavedRPJText;
                    IsSavedRPJChecked = true;

                    IsPriceListIncChecked = false;
                    IsPriceListIncEnabled = false;

                    TaxCodeFrom = new ObservableCollection<String>();
                    TaxCodeFromHidden = new ObservableCollection<String>();

                    TaxCodeTo = new ObservableCollection<String>();
                    TaxCodeToHidden = new ObservableCollection<String>();

                    var tcd = await _taxesDB.GetTaxCodeData();
                    TaxCodeData = new ObservableCollection<TaxCodeEntity>(tcd.Where(x => x.AllowedJournalsCode == 0 || x.AllowedJournalsCode == (int)TaxCodeAllowedJournals.PurchaseMenu));

                    if (TaxCodeData != null && TaxCodeData.Count > 0)
                    {
                        foreach (TaxCodeEntity tce in TaxCodeData)
                        {
                            TaxCodeFrom.Add(tce.DisplayName);
                            TaxCodeFromHidden.Add(tce.Description);

                            TaxCodeTo.Add(tce.DisplayName);
                            TaxCodeToHidden.Add(tce.Description);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

            if (TaxCodeFrom != null && TaxCodeFrom.Count > 0)
            {
                // Same rule as for customers: the last code flagged IsDefVendor wins, otherwise
                // the first code in the list.
                if (TaxCodeData.Where(x => x.IsDefVendor == true).Any())
                    SelectedTaxCodeFrom = TaxCodeData.Where(x => x.IsDefVendor == true).LastOrDefault().DisplayName;
                else
                    SelectedTaxCodeFrom = TaxCodeFrom.FirstOrDefault();
            }

            Validation();
        }

        /// <summary>
        /// Method used to selectedTaxCodeFromChange combo box index changed
        /// </summary>
        private void SelectedTaxCodeFromChange()
        {
            // Ignored while a run holds the tax code group disabled.
            if (!IsTaxCodeGroupboxEnable)
                return;

            // Clears the previous run's result message.
            StatusLabel = string.Empty;

            // After a successful run the document group stays disabled and the captions still show
            // counts. Choosing a From code puts back the plain captions from the Tag fields and
            // unlocks the group, which starts a fresh setup.
            if (!IsDocumentGroupboxEnable)
            {
                DefaultTaxText = _defaultTaxTag;
                OpenDAGRVCheckText = _openDAGRVTag;
                OpenOrdersCheckText = _openOrdersTag;
                OpenQuotesCheckText = _openQuotesTag;
                OpenFHQuotesCheckText = _openFreehandQuotesTag;
                ContractBillingCheckText = _contractBillingInvoicesTag;
                WithholdingTaxCheckText = _withholdingTaxTag;
                DelMethodCheckText = _warehouseDeliveryMethodsTag;
                SavedInvoiceCheckText = _savedInvoicesTag;
                SavedJECheckText = _savedJournalEntriesTag;
                SavedRPJText = _savedRPJTag;
                PriceListIncCheckText = _taxInclusivePricelistsTag;

                IsDocumentGroupboxEnable = true;
            }

            // The hidden value is the tax code at the displayed name's place in the parallel
            // Description list.
            SelectedTaxCodeFromHidden = TaxCodeFromHidden?.ElementAtOrDefault(TaxCodeFrom?.IndexOf(SelectedTaxCodeFrom) ?? -1);

            Validation();
        }

        /// <summary>
        /// Method used to selectedTaxCodeToChange combo box index changed
        /// </summary>
        private void SelectedTaxCodeToChange()
        {
            // Unlike the From handler, it doesn't restore captions or unlock the document group.
            if (!IsTaxCodeGroupboxEnable)
                return;

            // As with From, the hidden value is the code at the displayed name's place.
            SelectedTaxCodeToHidden = TaxCodeToHidden?.ElementAtOrDefault(TaxCodeTo?.IndexOf(SelectedTaxCodeTo) ?? -1);

            Validation();
        }

        /// <summary>
        /// Runs in two phases: checks that end by re-enabling the form, then the update passes. All
        /// input groups and both buttons are disabled first, so the handlers guarded by those flags
        /// ignore changes until the run ends.
        /// </summary>
        private async void RunClick()
        {
            IsTaxCodeGroupboxEnable = IsDocumentGroupboxEnable = IsModuleGroupboxEnable = IsCancelEnabled = IsRunEnabled = false;

            StatusLabel = "Validating ...";
            try
            {
                ProValue = 0;
                ProMaxValue = 100;

                // Compares descriptions, not display names; two null descriptions also count as
                // the same code.
                if (SelectedTaxCodeFromHidden == SelectedTaxCodeToHidden)
                {
                    ProMaxValue = 0;
                    throw new InvalidUserOperationException(ExceptionMessage.TaxCodeCantBeSame);
                }

                bool IsFromIncl = false;
                // Only the first extension record's IsIncluded is read; a code with no record
                // counts as not inclusive.
                var TaxFromList = new ObservableCollection<TaxCodeExtEntity>(await _taxesDB.GetTaxCodeExt(SelectedTaxCodeFromHidden));
                if (TaxFromList != null && TaxFromList.Count > 0)
                {
                    IsFromIncl = TaxFromList.FirstOrDefault().IsIncluded;
                }

                bool IsToIncl = false;
                var TaxToList = new ObservableCollection<TaxCodeExtEntity>(await _taxesDB.GetTaxCodeExt(SelectedTaxCodeToHidden));
                if (TaxToList != null && TaxToList.Count > 0)
                {
                    IsToIncl = TaxToList.FirstOrDefault().IsIncluded;
                }

                // Both codes must be price-inclusive or both not. Example: an inclusive From with
                // an exclusive To is rejected with one message, and an exclusive From with an
                // inclusive To with the other; matching pairs pass.
                if (IsFromIncl)
                {
                    if (!IsToIncl)
                    {
                        ProMaxValue = 0;
                        throw new InvalidUserOperationException(ExceptionMessage.ToTaxCodeContainInclusivePriceTaxCode);
                    }
                }
                else//From tax code not inclusive
                {
                    if (IsToIncl)
                    {
                        ProMaxValue = 0;
                        throw new InvalidUserOperationException(ExceptionMessage.FromTaxCodeContainInclusivePriceTaxCode);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure in this phase, including the database reads, ends the method here
                // before any update pass runs.
                ErrorDialog.ShowDialog(ex, false);

                // The assignment runs right to left. SelectedTaxCodeTo is cleared while the tax
                // code group is still disabled, so SelectedTaxCodeToChange returns at once and
                // SelectedTaxCodeToHidden keeps its old value.
                SelectedTaxCodeTo = StatusLabel = string.Empty;

                ProMaxValue = 0;
                IsRunEnabled = IsCancelEnabled = true;
                // Everything disabled at the start is turned back on for another attempt.
                IsDocumentGroupboxEnable = IsModuleGroupboxEnable = IsTaxCodeGroupboxEnable = true;

                return;
            }

            try
            {
                // Module is 1 when CustomerRadio is set and 2 otherwise; ModuleName only feeds the
                // status text.
                int Module = 0;
                string ModuleName = string.Empty;
                if (CustomerRadio)
                {
                    Module = 1;
                    ModuleName = SystemVariables.PL_NameCustomer;
                }
                else
                {
                    Module = 2;
                    ModuleName = SystemVariables.PL_NameVendors;
                }

                StatusLabel = string.Concat("Generating ", ModuleName, " List ... ");

                // One settings object is reused for every pass. Only Option changes between calls;
                // the module and both codes stay fixed.
                TaxCodeUpdateProcessSetEntity tcupse = new TaxCodeUpdateProcessSetEntity();
                tcupse.Module = Module;
                tcupse.TaxCodeFrom = SelectedTaxCodeFromHidden;
                tcupse.TaxCodeTo = SelectedTaxCodeToHidden;

                // Steps run one after another in this fixed order, and each awaits its database
                // call before the next begins. Unchecked steps do nothing but still advance
                // progress.
                for (int i = 1; i <= 12; i++)
                {
                    int result = 0;

                    switch (i)
                    {
                        //Override tax
                        case 1:
                            if (IsDefaultTaxChecked)
                            {
                                // Each pass shows which option is running, sends its option value
                                // and rewrites the caption with the returned count. For example, a
                                // result of 37 gives "Default Tax (37)".
                                StatusLabel = string.Format("Updating {0} ...", _defaultTaxTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.OverrideTax;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                DefaultTaxText = string.Format("{0} ({1})", _defaultTaxTag, result);
                            }
                            break;
                        case 2:
                            if (IsOpenDAGRVChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _openDAGRVTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.OpenDA_GRV;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                // The caption uses whichever delivery advice or GRV wording the
                                // active radio stored in _openDAGRVTag.
                                OpenDAGRVCheckText = string.Format("{0} ({1})", _openDAGRVTag, result);
                            }
                            break;
                        case 3:
                            if (IsOpenOrdersChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _openOrdersTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.OpenOrders;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                OpenOrdersCheckText = string.Format("{0} ({1})", _openOrdersTag, result);
                            }
                            break;
                        case 4:
                            if (IsOpenQuotesChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _openQuotesTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.OpenQuotes;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                OpenQuotesCheckText = string.Format("{0} ({1})", _openQuotesTag, result);
                            }
                            break;
                        case 5:
                            if (IsOpenFHQuotesChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _openFreehandQuotesTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.OpenFreehandQuotes;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                OpenFHQuotesCheckText = string.Format("{0} ({1})", _openFreehandQuotesTag, result);
                            }
                            break;
                        case 6:
                            if (IsContractBillingChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _contractBillingInvoicesTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.ContractBillingInvoices;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                ContractBillingCheckText = string.Format("{0} ({1})", _contractBillingInvoicesTag, result);
                            }
                            break;
                        case 7:
                            if (IsWithholdingTaxChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _withholdingTaxTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.WithholdingTax;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                WithholdingTaxCheckText = string.Format("{0} ({1})", _withholdingTaxTag, result);
                            }
                            break;
                        case 8:
                            if (IsDelMethodChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _warehouseDeliveryMethodsTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.WHSEDeliveryMethods;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                DelMethodCheckText = string.Format("{0} ({1})", _warehouseDeliveryMethodsTag, result);
                            }
                            break;
                        case 9:
                            if (IsSavedInvoiceChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _savedInvoicesTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.SavedInvoices;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                SavedInvoiceCheckText = string.Format("{0} ({1})", _savedInvoicesTag, result);
                            }
                            break;
                        case 10:
                            if (IsSavedJEChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _savedJournalEntriesTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.SavedJE;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                SavedJECheckText = string.Format("{0} ({1})", _savedJournalEntriesTag, result);
                            }
                            break;
                        case 11:
                            if (IsSavedRPJChecked)
                            {
                                // _savedRPJTag holds the Receipt or Payment wording, depending on
                                // which radio last loaded.
                                StatusLabel = string.Format("Updating {0} ...", _savedRPJTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.SavedRPJ;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                SavedRPJText = string.Format("{0} ({1})", _savedRPJTag, result);
                            }
                            break;
                        case 12:
                            if (IsPriceListIncChecked)
                            {
                                StatusLabel = string.Format("Updating {0} ...", _taxInclusivePricelistsTag);

                                tcupse.Option = (int)TaxCodeUpdateOption.TaxInclusivePricelists;
                                result = await _taxesDB.TaxCodeUpdateProcess(tcupse);

                                PriceListIncCheckText = string.Format("{0} ({1})", _taxInclusivePricelistsTag, result);
                            }
                            break;
                        default:
                            break;
                    }

                    // Advances by 8 per step whether or not the step ran. Twelve steps give 96,
                    // and the value is set to 100 after the loop.
                    ProValue += 8;
                }

                // After success, Run stays disabled and the document group stays locked. Picking a
                // new From code unlocks the group, and Validation can then enable Run again.
                IsRunEnabled = false;

                ProValue = 100;
                LabelForeground = "Blue";
                StatusLabel = "Tax Code Global Update Completed Successfully";
            }
            catch (Exception ex)
            {
                // After a failure mid-loop, captions of passes that finished keep their counts.
                // Run and the document group are re-enabled so the user can try again.
                ProValue = 0;
                ErrorDialog.ShowDialog(ex, false);

                IsRunEnabled = true;
                IsDocumentGroupboxEnable = true;
                StatusLabel = string.Empty;
            }
            finally
            {
                // Runs on both outcomes: the progress maximum drops to 0, and the tax code group,
                // module group and Cancel are enabled again.
                ProMaxValue = 0;
                IsCancelEnabled = true;
                IsTaxCodeGroupboxEnable = true;
                IsModuleGroupboxEnable = true;
            }
        }

        /// <summary>
        /// Method used to load initial data.
        /// </summary>
        public void LoadInitialData()
        {
            // Captions take the configured customer and vendor names with an s appended.
            OptCustomers = SystemVariables.PL_NameCustomer + "s";
            OptVendors = SystemVariables.PL_NameVendors + "s";
            StatusLabel = string.Empty;

            // Customer is set first, and its setter loads the sales-side codes. VendorRadio =
            // false then calls VendorRadioChange, which skips its loading block but still runs its
            // default selection and Validation on whatever lists exist at that moment.
            CustomerRadio = true;
            VendorRadio = false;
        }

        /// <summary>
        /// Method used to validate the selections and enable run
        /// </summary>
        public void Validation()
        {
            try
            {
                // Every call sets the progress maximum to 0. Each checkbox and selection setter
                // calls this method, so any such change outside a run does the same.
                ProMaxValue = 0;

                // Run needs both codes chosen and at least one of the twelve options checked;
                // whether the two codes differ is checked later in RunClick.
                if (string.IsNullOrEmpty(SelectedTaxCodeFrom))
                {
                    IsRunEnabled = false;
                    return;
                }
                if (string.IsNullOrEmpty(SelectedTaxCodeTo))
                {
                    IsRunEnabled = false;
                    return;
                }

                if (!IsDefaultTaxChecked && !IsOpenDAGRVChecked && !IsOpenOrdersChecked && !IsOpenQuotesChecked && !IsOpenFHQuotesChecked
                    && !IsContractBillingChecked && !IsWithholdingTaxChecked && !IsDelMethodChecked && !IsSavedInvoiceChecked
                    && !IsSavedJEChecked && !IsSavedRPJChecked && !IsPriceListIncChecked)
                {
                    IsRunEnabled = false;
                    return;
                }

                IsRunEnabled = true;
            }
            catch 
            {
                IsRunEnabled = false;
                return;
            }
        }

        /// <summary>
        /// Raised by CloseForm to ask the owning view to close; with no subscriber, CloseForm does
        /// nothing.
        /// </summary>
        public event DlgtCloseSalesTaxesUpdateForm EventCloseSalesTaxesUpdateForm;
        public delegate void DlgtCloseSalesTaxesUpdateForm();

        public void CloseForm()
        {
            if (this.EventCloseSalesTaxesUpdateForm != null)
                EventCloseSalesTaxesUpdateForm();
        }
    }
}
