/*
 * Holds the state, bindable properties, commands and events of the delivery advice view model, and
 * wires them together when the object is built. The constructor creates the repository objects,
 * binds each command to a handler method, runs the load routines and resets both attachment
 * counters. Most setters store the value and raise change notification so the bound view
 * refreshes; the file-count setters also derive the matching attachment label and glyph. Dialogs
 * are opened by raising events that the view handles, and some of those events return a Boolean
 * that is used as the dialog result. Navigation and picker-based loading clear the form first,
 * then load the document number returned by the repository or picker.
 */
#region

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.ControlPanel;
using Palladium.Report;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using Keys = System.Windows.Forms.Keys;
using MessageBox = System.Windows.Forms.MessageBox;
using Panel = System.Windows.Forms.Panel;
using Point = System.Drawing.Point;
using Size = System.Drawing.Size;


#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        #region PRIVATE DATA MEMBERS

        /// <summary>
        /// Enable and visibility flags in this region all start as true, so every control bound to
        /// them starts enabled or shown until code turns it off.
        /// </summary>
        private bool _isFieldEnabled = true;
        private bool _isFieldDateEnabled = true;
        private bool _isWeightBtnEnabled = true;
        private bool _isWeightEnabled = true;
        private bool _isVolumetricEnabled = true;

        /// <summary>
        /// A fixed array of 12 slots; as with any array of a reference type, each slot is null
        /// until a collection is assigned to it, so readers must not assume an element exists.
        /// </summary>
        private ObservableCollection<System.String>[] _fieldDataList =
            new System.Collections.ObjectModel.ObservableCollection<System.String>[12];

        private ObservableCollection<System.String> _fieldNameList =
            new System.Collections.ObjectModel.ObservableCollection<System.String>();

        /// <summary>
        /// Backed by a 14-element string array, so the list has a fixed size: indexes 0 to 13 can
        /// be read and written, but Add or Remove through IList throws NotSupportedException.
        /// </summary>
        private IList<System.String> _selectedFieldDataList = new System.String[14];
        private List<SerialNumberAdjustEntity> _serialNumbersAdjustEntities = new System.Collections.Generic.List<Palladium.Entities.SerialNumberAdjustEntity>();
        private Boolean _isAllowEditingGridCol = true;
        private Boolean _isAllowEditingBin = true;
        private Boolean _isDeliveryMethodVisible = true;
        private Boolean _isSerialLotTypeVisible = true; // Serial/Lot Type
        private Boolean _isPanelVisible = true;
        private List<AuthorizeTrackingEntity> _authorizeTrackingList = new System.Collections.Generic.List<Palladium.Entities.AuthorizeTrackingEntity>();
        

        #endregion

        #region Web Request Data Members

        /// <summary>
        /// Public fields, not properties, so assigning them raises no change notification and bound
        /// controls do not refresh on their own.
        /// </summary>
        public System.String StoreNumber = System.String.Empty;
        public System.String EDI = System.String.Empty;
        /// <summary>
        /// Starts at one rather than zero, so the value is never zero before a rate is assigned.
        /// </summary>
        public System.Decimal ExchangeRate = System.Decimal.One;

        public System.String DocumentTerms = System.String.Empty;
        public System.String OrdFQDocID = System.String.Empty;

        public System.String StatusTypeCode = System.String.Empty;
        public System.String SalesName = System.String.Empty;
        public System.String CustCurrencyCode = System.String.Empty;
        public System.String TempGuid = System.String.Empty;
        public System.String ReasonCode = System.String.Empty;

        private List<InvExtBinEntity> _listInvBinExt = new System.Collections.Generic.List<Palladium.Entities.InvExtBinEntity>();
        private List<InvExtBinEntity> _listInvBinExtTemp = new System.Collections.Generic.List<Palladium.Entities.InvExtBinEntity>();
        private List<InvExtBinEntity> _listInvBinExtRowId = new System.Collections.Generic.List<Palladium.Entities.InvExtBinEntity>();

        /// <summary>
        /// Defaults to true, like the enable flags above, until other code assigns it.
        /// </summary>
        private Boolean _isAllowNegInv = true;
        private List<System.String> _listAllowDeliveryDays = new List<System.String>();
        private List<System.String> _lstAllowDeliveryDays = new List<System.String>();
        private Boolean _isSerialNumberAssigned = true;
        /// <summary>
        /// Read by Navigate and NewAddFormClick when refreshing the proof-of-delivery attachments,
        /// so it must hold the current document's value before those calls run.
        /// </summary>
        private System.String _pODGuid = System.String.Empty;
        
        #endregion Web Request Data Members

        #region PROPERTIES

        /// <summary>
        /// Attachment count for the document; the setter keeps the label and glyph in step with it.
        /// </summary>
        public Int32 FileCount
        {
            get
            {
                return _fileCount;
            }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                // Any count above zero picks the "hot" wording with the count filled in, e.g. 3
                // gives String.Format(AttachFilesHot, 3); zero or a negative value falls back to
                // the plain AttachFiles text.
                AttachFileLabel = value > 0
                    ? String.Format(SystemVariables.AttachFilesHot, value)
                    : SystemVariables.AttachFiles;
                // Same rule as the label: the hot paperclip glyph only for a count above zero,
                // otherwise the plain paperclip.
                AttachFileGlyph = value > 0
                    ? SystemVariables.GlyphPaperclipHot
                    : SystemVariables.GlyphPaperclip;
            }
        }
        /// <summary>
        /// Mirror of FileCount for the proof-of-delivery attachments, with its own label, glyph and
        /// backing field.
        /// </summary>
        public Int32 PODFileCount
        {
            get
            {
                return _pODfileCount;
            }
            set
            {
                _pODfileCount = value;
                RaisePropertyChanged(() => PODFileCount);
                // Count 2 gives String.Format(PODAttachFilesHot, 2); zero or a negative count
                // gives the plain PODAttachFiles text.
                PODAttachFileLabel = value > 0
                    ? String.Format(SystemVariables.PODAttachFilesHot, value)
                    : SystemVariables.PODAttachFiles;
                PODAttachFileGlyph = value > 0
                    ? SystemVariables.GlyphPaperclipHot
                    : SystemVariables.GlyphPaperclip;
            }
        }

        public System.String AttachFileLabel
        {
            get
            {
                return _attachFileLabel;
            }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        public System.String AttachFileGlyph
        {
            get
            {
                return _attachFileGlyph;
            }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        public System.String PODAttachFileLabel
        {
            get
            {
                return _pODattachFileLabel;
            }
            set
            {
                _pODattachFileLabel = value;
                RaisePropertyChanged(() => PODAttachFileLabel);
            }
        }

        public System.String PODAttachFileGlyph
        {
            get
            {
                return _pODattachFileGlyph;
            }
            set
            {
                _pODattachFileGlyph = value;
                RaisePropertyChanged(() => PODAttachFileGlyph);
            }
        }

        public Boolean IsFileFormsSetupEnabled
        {
            get
            {
                return _isFileFormsSetupEnabled;
            }
            set
            {
                _isFileFormsSetupEnabled = value;
                RaisePropertyChanged(() => IsFileFormsSetupEnabled);
            }
        }

        public ObservableCollection<System.String> FieldNameList
        {
            get
            {
                return _fieldNameList;
            }
            set
            {
                _fieldNameList = value;
                RaisePropertyChanged(() => FieldNameList);
            }
        }

        public IList<System.String> SelectedFieldDataList
        {
            get
            {
                return _selectedFieldDataList;
            }
            set
            {
                _selectedFieldDataList = value;
                RaisePropertyChanged(() => SelectedFieldDataList);
            }
        }

        /// <summary>
        /// Number of copies; the setter never stores a value below one.
        /// </summary>
        public Int32 NoOfSalesCopy
        {
            get
            {
                return _noOfSalesCopy;
            }
            set
            {
                // Zero or negative input is replaced by 1 before storing, e.g. setting -2 stores
                // 1, and the notification reports the stored value rather than the rejected one.
                if (value <= 0)
                {
                    value = 1;
                }
                _noOfSalesCopy = value;
                RaisePropertyChanged(() => NoOfSalesCopy);
            }
        }

        public Boolean IsWeightBtnEnabled
        {
            get
            {
                return _isWeightBtnEnabled;
            }
            set
            {
                _isWeightBtnEnabled = value;
                RaisePropertyChanged(() => IsWeightBtnEnabled);
            }
        }

        public Boolean IsWeightEnabled
        {
            get
            {
                return _isWeightEnabled;
            }
            set
            {
                _isWeightEnabled = value;
                RaisePropertyChanged(() => IsWeightEnabled);
            }
        }

        public Boolean IsVolumetricEnabled
        {
            get
            {
                return _isVolumetricEnabled;
            }
            set
            {
                _isVolumetricEnabled = value;
                RaisePropertyChanged(() => IsVolumetricEnabled);
            }
        }

        /// <summary>
        /// Stores the total as given; nothing in this setter recomputes or checks it against the
        /// grid lines.
        /// </summary>
        public Decimal TotalQty
        {
            get
            {
                return _totalQty;
            }
            set
            {
                _totalQty = value;
                RaisePropertyChanged(() => TotalQty);
            }
        }

        public Boolean IsAllowEditingPartNumber
        {
            get
            {
                return _isAllowEditingPartNumber;
            }
            set
            {
                _isAllowEditingPartNumber = value;
                RaisePropertyChanged(() => IsAllowEditingPartNumber);
            }
        }

        public Boolean IsAllowEditingLocation
        {
            get
            {
                return _isAllowEditingLocation;
            }
            set
            {
                _isAllowEditingLocation = value;
                RaisePropertyChanged(() => IsAllowEditingLocation);
            }
        }

        public Boolean IsAllowEditingQty
        {
            get
            {
                return _isAllowEditingQty;
            }
            set
            {
                _isAllowEditingQty = value;
                RaisePropertyChanged(() => IsAllowEditingQty);
            }
        }

        public Boolean IsAllowEditingSerialOrLot
        {
            get
            {
                return _isAllowEditingSerialOrLot;
            }
            set
            {
                _isAllowEditingSerialOrLot = value;
                RaisePropertyChanged(() => IsAllowEditingSerialOrLot);
            }
        }

        public Boolean IsAllowEditingGridCol
        {
            get
            {
                return _isAllowEditingGridCol;
            }
            set
            {
                _isAllowEditingGridCol = value;
                RaisePropertyChanged(() => IsAllowEditingGridCol);
            }
        }

        public Boolean IsAllowEditingBin
        {
            get
            {
                return _isAllowEditingBin;
            }
            set
            {
                _isAllowEditingBin = value;
                RaisePropertyChanged(() => IsAllowEditingBin);
            }
        }

        public Boolean IsDeliveryMethodVisible
        {
            get
            {
                return _isDeliveryMethodVisible;
            }
            set
            {
                _isDeliveryMethodVisible = value;
                RaisePropertyChanged(() => IsDeliveryMethodVisible);
            }
        }

        public ObservableCollection<System.String> DeliveryMethodList
        {
            get
            {
                return _deliveryMethodList;
            }
            set
            {
                _deliveryMethodList = value;
                RaisePropertyChanged(() => DeliveryMethodList);
            }
        }

        public System.String SelectedDeliveryMethod
        {
            get
            {
                return _selectedDeliveryMethod;
            }
            set
            {
                _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);
            }
        }

        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
        {
            get
            {
                return _serialNumbersEntities;
            }
            set
            {
                _serialNumbersEntities = value;
                RaisePropertyChanged(() => SerialNumbersEntities);
            }
        }

        public Boolean IsSerialLotTypeVisible
        {
            get
            {
                return _isSerialLotTypeVisible;
            }
            set
            {
                _isSerialLotTypeVisible = value;
                RaisePropertyChanged(() => IsSerialLotTypeVisible);
            }
        }

        public Boolean IsPriceVisible
        {
            get
            {
                return _isPriceVisible;
            }
            set
            {
                _isPriceVisible = value;
                RaisePropertyChanged(() => IsPriceVisible);
            }
        }

        public Boolean IsDiscountVisible
        {
            get
            {
                return _isDiscountVisible;
            }
            set
            {
                _isDiscountVisible = value;
                RaisePropertyChanged(() => IsDiscountVisible);
            }
        }

        public Boolean IsTaxCodeVisible
        {
            get
            {
                return _isTaxCodeVisible;
            }
            set
            {
                _isTaxCodeVisible = value;
                RaisePropertyChanged(() => IsTaxCodeVisible);
            }
        }

        public Boolean IsTaxVisible
        {
            get
            {
                return _isTaxVisible;
            }
            set
            {
                _isTaxVisible = value;
                RaisePropertyChanged(() => IsTaxVisible);
            }
        }

        public Boolean IsAmountVisible
        {
            get
            {
                return _isAmountVisible;
            }
            set
            {
                _isAmountVisible = value;
                RaisePropertyChanged(() => IsAmountVisible);
            }
        }

        public Boolean IsPanelVisible
        {
            get
            {
                return _isPanelVisible;
            }
            set
            {
                _isPanelVisible = value;
                RaisePropertyChanged(() => IsPanelVisible);
            }
        }

        public Boolean IsDeliveryLocationEnabled
        {
            get
            {
                return _isDeliveryLocationEnabled;
            }
            set
            {
                _isDeliveryLocationEnabled = value;
                RaisePropertyChanged(() => IsDeliveryLocationEnabled);
            }
        }

        public Boolean IsMenuRecordEnabled
        {
            get
            {
                return _isMenuRecordEnabled;
            }
            set
            {
                _isMenuRecordEnabled = value;
                RaisePropertyChanged(() => IsMenuRecordEnabled);
            }
        }

        public Boolean IsRequestedEnabled
        {
            get
            {
                return _isRequestedEnabled;
            }
            set
            {
                _isRequestedEnabled = value;
                RaisePropertyChanged(() => IsRequestedEnabled);
            }
        }

        #endregion

        #region COMMANDS

        /// <summary>
        /// Each command is assigned in InitializeVariables; those built with only an action have no
        /// can-execute test, so RelayCommand reports them as always executable.
        /// </summary>
        public RelayCommand NewAddFormCommand { get; set; }
        public RelayCommand PreviousCustomerCommand { get; set; }
        public RelayCommand NextCustomerCommand { get; set; }
        public RelayCommand PreviousDocNumberCommand { get; set; }
        public RelayCommand NextDocNumberCommand { get; set; }
        public RelayCommand OpenFormCommand { get; set; }
        public RelayCommand OpenFileBrowserCommand { get; set; }
        public RelayCommand OpenPODFileBrowserCommand { get; set; }
        public RelayCommand OpenPriceStockCheckCommand { get; set; }
        public RelayCommand FormSetupCommand { get; set; }
        public RelayCommand OpenEditFormCommand { get; set; }
        public RelayCommand ConvertDocumentClickCommand { get; set; }
        public RelayCommand PickInventoryItemCommand { get; set; }
        public RelayCommand OpenUserFormCommand { get; set; }
        public RelayCommand OpenProjectAllocationCommand { get; set; }
        public RelayCommand LineDocumentCommand { get; set; }
        public RelayCommand RemoveFileDocumentClickCommand { get; set; }
        public RelayCommand FileRecordCommand { get; set; }
        public RelayCommand OpenItemWeightListCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }
        public RelayCommand JournalReportCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        public RelayCommand RowColChangeCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        public RelayCommand EmailCommand { get; set; }
        public RelayCommand RevisionNumberDetailsCommand { get; set; }

        #endregion

        #region EVENTS

        /// <summary>
        /// The view subscribes to these events to open its forms; every raise in this class checks
        /// for null first so that, with no view attached, nothing is shown and no
        /// NullReferenceException occurs.
        /// </summary>
        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
        public event DlgtOpenPriceCheck EventOpenPriceCheck;
        public event DlgtOpenFormsSetupForm EventOpenFormsSetupForm;
        public event DlgtOpenPickTicketsForm EventOpenPickTicketsForm;
        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;
        public event DlgtOpenSalesDimensionsForm EventOpenSalesDimensionsForm;
        public event DlgtGetIndexOfCell EventGetIndexOfCell;
        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;
        public event DlgtOpenExtendedDescription EventOpenExtendedDescription;
        public event DlgtOpenSalesOrderReasonCodeForm EventOpenSalesOrderReasonCodeForm;
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
        public event DlgtOpenProjectAllocationForm EventOpenProjectAllocationForm;
        public event DlgtOpenOptDocLines EventOpenOptDocLines;
        public event DlgtOpenMandatoryFieldsForm EventOpenMandatoryFieldsForm;
        public event DlgtOpenItemWeightForm EventOpenItemWeightForm;
        /// <summary>
        /// Its handler returns a Boolean that Authorization uses as the dialog result: false means
        /// the user backed out.
        /// </summary>
        public event DlgtOpenAuthorization EventOpenAuthorization;
        public event DlgtOpenDAReadOnlyForm EventOpenDAReadOnlyForm;
        public event DlgtFocusedGridCell EventFocussedGridCell;
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        public event DlgtOpenInvLocBinForm EventOpenInvLocBinForm;
        public event DlgtOpenWHCompareForm EventOpenWHCompareForm;
        public event DlgtCloseForm EventCloseForm;
        public event DlgtOpenActiveReportView EventOpenActiveReportView;
        public event DlgtOpenAttachementForm EventOpenAttachementForm;
        public event DlgtGridLastRowFocus EventGridLastrowFocus;

        #endregion

        #region CTOR

        /// <summary>
        /// All setup lives in InitializeVariables, so the constructor only calls it.
        /// </summary>
        public DeliveryAdviceViewModel()
        {
            #region 0. Initialize Variables

            InitializeVariables();

            #endregion
        }

        /// <summary>
        /// Builds repositories, binds commands to their handlers, runs the load routines and resets
        /// the attachment counters, in that order.
        /// </summary>
        private void InitializeVariables()
        {
            // The repository objects are created first, so they exist before any later call in
            // this method runs.
            _contractBillingDB = new ContractBillingDB();
            _freehandQuotesDB = new FreehandQuotesDB();
            _salesDB = new SalesDB();
            _deliveryAdviceDB = new DeliveryAdviceDB();
            _companyOptionsdb = new CompanyOptionsDB();
            _commonAccessDB = new CommonAccessDB();
            _invJournalCodesDB = new InvJournalCodesDB();
            _dataIntegrityDB = new DataIntegrityDB();
            _customerDB = new DataAccess.Repository.CustomerDB();
            

            // Each command is bound to a handler defined in this class; binding a button to a
            // command runs the named method.
            NewAddFormCommand = new RelayCommand(NewAddFormClick);
            PreviousCustomerCommand = new RelayCommand(NavigatePreviousCustomer);
            NextCustomerCommand = new RelayCommand(NavigateNextCustomer);
            PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);
            NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
            OpenFormCommand = new RelayCommand(OpenDeliveryAdvice);
            OpenFileBrowserCommand = new RelayCommand(OpenFileBrowser);
            OpenPODFileBrowserCommand = new RelayCommand(OpenPODFileBrowser);
            OpenPriceStockCheckCommand = new RelayCommand(OpenPriceStockCheck);
            FormSetupCommand = new RelayCommand(OpenFormsSetup);
            OpenEditFormCommand = new RelayCommand(AdjustDocumentClick);
            ConvertDocumentClickCommand = new RelayCommand(LoadSOClick);
            PickInventoryItemCommand = new RelayCommand(PickInventory);
            OpenUserFormCommand = new RelayCommand(OpenUserForm);
            OpenProjectAllocationCommand = new RelayCommand(OpenProjectAllocation);
            LineDocumentCommand = new RelayCommand(LineDocumentClick);
            RemoveFileDocumentClickCommand = new RelayCommand(RemoveFileDocumentClick);
            FileRecordCommand = new RelayCommand(FileRecordClick);
            OpenItemWeightListCommand = new RelayCommand(OpenItemWeightList);
            // The delivery cost list is given an empty list here, so it is not null once
            // construction finishes.
            _deliveryCostList = new List<DeliveryCostsEntity>();
            CellValueChangedCommand = new RelayCommand(CellValueChanged);
            JournalReportCommand = new RelayCommand(JournalReport);
            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);

            CloseFormCommand = new RelayCommand(CloseForm);
            PrintCommand = new RelayCommand(PrintData);
            PreviewCommand = new RelayCommand(PreviewData);
            EmailCommand = new RelayCommand(EmailData);
            RevisionNumberDetailsCommand = new RelayCommand(RevisionNumberDetailsClick);

            // Load and the time settings run after the commands are bound, so commands already
            // exist if these routines use them.
            Load();
            LoadTimeSettings();
            CustomerExemptions = new clTaxExemptions();
            LoadTimeSettings();
            // Going through the setters rather than the backing fields makes them compute the
            // initial plain labels and glyphs for both attachment buttons.
            FileCount = 0;
            PODFileCount = 0;
        }

        /// <summary>
        /// Runs after a grid cell changes; the view is first given the chance to report the cell
        /// position, then the edit is processed.
        /// </summary>
        public void CellValueChanged()
        {
            // The handler runs before GridAfterEdit reads FieldName and SelectedRowIndex, so any
            // values it sets are the ones used; with no handler, the previous values are used.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }
            GridAfterEdit(FieldName, SelectedRowIndex, false, false,
                false, false, false, false, false, false);
            // Records Tab as the last key after every edit processed here, whatever key the user
            // actually pressed.
            Lastkeys = Keys.Tab;
        }

        /// <summary>
        /// The four navigation handlers differ only in the flags passed: the first says direction
        /// (true for previous), the second says whether to move within the current customer's
        /// documents or through all document numbers.
        /// </summary>
        private void NavigatePreviousCustomer()
        {
            Navigate(true, true);
        }

        private void NavigateNextCustomer()
        {
            Navigate(false, true);
        }

        private void NavigatePreviousDocNumber()
        {
            Navigate(true, false);
        }

        private void NavigateNextDocNumber()
        {
            Navigate(false, false);
        }

        #endregion

        #region HELPERS

        /// <summary>
        /// Moves to the neighbouring document and loads it. Being async void, it cannot be awaited
        /// by callers, so every failure is caught here and turned into a message box.
        /// </summary>
        private async void Navigate(Boolean isPrevious, Boolean isCustomer)
        {
            // Customer navigation is ignored unless the current document is posted;
            // document-number navigation has no such check.
            if (isCustomer && !Posted)
            {
                return;
            }
            try
            {
                String docNumber = String.Empty;
                // The next number is looked up before the form is cleared, because the lookup
                // starts from the current CustNumber and DocNumber.
                if (isCustomer)
                {
                    docNumber = await _deliveryAdviceDB.NavigateDocumentNumberByCustomer(CustNumber,
                        DocNumber, isPrevious);
                    // In the customer branch the result of ClearForm is not checked, so loading
                    // goes ahead whatever it returns.
                    await ClearForm(true);
                }
                else
                {
                    docNumber = await _deliveryAdviceDB.NavigateDocumentNumberByNumber(DocNumber,
                        isPrevious);
                    // In the number branch a false result from ClearForm stops navigation, leaving
                    // the current document on screen.
                    if (!await ClearForm(false))
                    {
                        return;
                    }
                }
                // Part numbers are cleared before the new document is loaded.
                ClearPartNumbers();
                LoadDeliveryAdvice(docNumber);
                // Runs after LoadDeliveryAdvice, so it uses whatever _pODGuid holds once loading
                // is done.
                SetPODAttachedFiles(_pODGuid);
            }
            catch
            {
                if (isCustomer)
                {
                    MessageBox.Show(SystemVariables.NoDocumentCustomerMessage,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
                MessageBox.Show(SystemVariables.NoDocumentMessage,
                    SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }

        #endregion

        #region BUTTONS

        /// <summary>
        /// Resets the screen for a new document, then refreshes both attachment views from the
        /// current GUID fields and reloads the revision details.
        /// </summary>
        private void NewAddFormClick()
        {
            // ClearForm is called without await here, so the calls below do not wait for it to
            // finish.
            ClearForm(false);
            SetAttachedFiles(TempGuid);
            SetPODAttachedFiles(_pODGuid);
            GetRevisionDetails();
        }

        /// <summary>
        /// Only raises the event; what opens is up to the view's handler.
        /// </summary>
        private void OpenPriceStockCheck()
        {
            if (EventOpenPriceCheck != null)
            {
                EventOpenPriceCheck();
            }
        }

        private void OpenFormsSetup()
        {
            if (EventOpenFormsSetupForm != null)
            {
                EventOpenFormsSetupForm();
            }
        }

        /// <summary>
        /// Returns true when no authorization handler is attached or when the entered password
        /// matches the selected user's; returns false when the dialog handler returns false.
        /// </summary>
        public Boolean Authorization()
        {
            if (EventOpenAuthorization != null)
            {
                if (!EventOpenAuthorization(AuthorizationViewModelObj))
                {
                    return false;
                }
                // The dialog fills AuthorizationViewModelObj, and its Password is compared with
                // the password held on SelectedUser through CommonFunctions.PasswordMatches.
                if (!CommonFunctions.PasswordMatches(AuthorizationViewModelObj.Password,
                    AuthorizationViewModelObj.SelectedUser.Password))
                {
                    MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                        MessageBoxIcon.Warning);
                    // The rejected password is cleared before the dialog opens again, so the retry
                    // starts with an empty box.
                    AuthorizationViewModelObj.Password = string.Empty;
                    // Retries by calling itself, so the dialog keeps coming back until the
                    // password matches or the user backs out; each retry adds a stack frame.
                    return Authorization();
                }
            }
            return true;
        }

        /// <summary>
        /// Loads a document chosen in the picker. The form is cleared first, and a false result
        /// from ClearForm cancels the whole action before the picker opens.
        /// </summary>
        private async void LoadSOClick()
        {
            if (!await ClearForm(false))
            {
                return;
            }

            // With no picker handler attached, the form has already been cleared but nothing is
            // loaded.
            if (EventOpenSalesDocPickerForm != null)
            {
                // The picker opens in ConvertDocument mode with the date range last used, so the
                // user sees the same range as before.
                var salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.ConvertDocument, PickerStartDate, PickerEndDate,
                    true, false, true, "", false, "", "", false, false);

                // A false return means no document was picked; the dates are still copied back so
                // the next picker opens with the range the user last set.
                if (!EventOpenSalesDocPickerForm(salesDocPickerViewModel))
                {
                    PickerStartDate = salesDocPickerViewModel.StartDate;
                    PickerEndDate = salesDocPickerViewModel.EndDate;
                    return;
                }
                // On a confirmed pick the range is saved the same way, and then the picked number
                // is loaded; the load is awaited so it finishes before this handler ends.
                PickerStartDate = salesDocPickerViewModel.StartDate;
                PickerEndDate = salesDocPickerViewModel.EndDate;
                await LoadSONumber(salesDocPickerViewModel.PickedDocNumber);
            }
        }

        #endregion
    }
}
