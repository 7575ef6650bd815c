/*
 * Runs a stock-pick screen: it loads a pick ticket for conversion, or a recorded stock pick, into
 * a grid of PickTicketsDTEntity lines. The user can then change picked quantities, bins and serial
 * or lot assignments, record the result through StockPickDB, and print, preview or email it as an
 * ActiveReports page report. The constructor binds RelayCommands to private handlers, and events
 * hand pickers, dialogs and the report viewer to the view, which reports serial choices back
 * through AfterPickingSerialNumber. IsPosted separates a recorded, locked document from an
 * editable one; ClearData must run before a new document loads because it restarts the line
 * counter and empties the bin lists. Most handlers are async void and show their own errors
 * instead of rethrowing them.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.ReportViewer;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Warehouse;
using NorreLio.Palladium.Common.Settings;
using Palladium.ViewModels.HelperClasses;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Viewer.Win;
using PLCommon = Palladium.Common.Shared.SystemVariables;
using GrapeCity.ActiveReports.Export.Word.Section;
using GrapeCity.ActiveReports.Export.Excel.Section;
using System.Windows;

namespace Palladium.ViewModels.ViewModels.Warehouse
{
    public class StockPickViewModel : BaseViewModel
    {
        /// <summary>
        /// Picker view model that RefreshSerialNumbers builds anew for the selected line and passes
        /// to the view through EventOpenSerialNumbersForm; its lists are filled before the event is
        /// raised.
        /// </summary>
        private SerialNumbersPickersViewModel objSerialNumbersPickersViewModel;
        /// <summary>
        /// Backing field for SerialNumbersEntities, the rows offered in the serial or lot picker.
        /// RefreshSerialNumbers clears and refills it, and AfterPickingSerialNumber reads it back
        /// when the picker closes with OK.
        /// </summary>
        private ObservableCollection<SerialNumberEntity> _serialNumbersEntities;

        /// <summary>
        /// Key under which attached files are counted and deleted. ClearData gives it a new GUID
        /// for each new document, LoadStockPick replaces it with the loaded document number, and
        /// ProcessDocument sends it with the recorded pick.
        /// </summary>
        public string TempGuid;
        /// <summary>
        /// Public fields rather than notifying properties. The constructor sets them to one month
        /// before the session date and to the end of the current year, and no method here changes
        /// them afterwards.
        /// </summary>
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;
        /// <summary>
        /// True while the form shows a recorded or just-loaded document. AdjustClick,
        /// RemoveStockPick and DisplayUserEntered do nothing or refuse when it is false. When it is
        /// false, the print, preview and email paths offer to record first.
        /// </summary>
        public bool IsPosted;
        /// <summary>
        /// Copied from the pick ticket's IsCleared flag by LoadDocumentForConversion. When it is
        /// set, AdjustClick shows ConvertedTransactionMessage and stops before setting
        /// _isAdjusting.
        /// </summary>
        private bool _isCleared;
        /// <summary>
        /// Re-entry guard for FileRecordClick; ClearData also resets it to false.
        /// </summary>
        private bool _isRecordInProgress;
        /// <summary>
        /// True when GetInventorySerialTypesCount found a nonzero count; ClearData uses it to
        /// decide whether the pick status column is shown.
        /// </summary>
        private bool _serialTypes;
        private string _pickStatusToolTip;
        /// <summary>
        /// Backing field for CopyCount. It stays null until a value is assigned, since the
        /// constructor assigns one only when user settings exist.
        /// </summary>
        private int? _copyCount;
        /// <summary>
        /// Repository for all stock-pick reads and writes; _commonAccessDB serves file counts, file
        /// deletion, bin searches and stored bin lines.
        /// </summary>
        private StockPickDB _stockPickDb;
        private CommonAccessDB _commonAccessDB;
        private string _quantityFieldName;
        /// <summary>
        /// Company options read by GetStockPickDefaultNotes: _autoAssignPT turns on automatic lot
        /// or serial assignment during conversion, and _allowNegInv skips the on-hand check in
        /// FileRecord.
        /// </summary>
        private bool _autoAssignPT;
        private bool _aPToMDaP;
        private bool _allowNegInv;
        private CoOptEntity _shipmentsDocumentItemsEntities;
        private string _customerNumber;
        private string _customerInfo;
        private string _documentNumber;
        private DateTime _requestedDate;
        private string _reference;
        private string _salesOrderNumber;
        private string _deliveryInfo;
        private bool _isReadOnlyDeliveryInfo;
        private bool _isAllEnable;
        private bool _isEnableAdjust;
        private bool _isDisabledSalesOrderNumber;
        private bool _isInventorySerialType;
        private bool _isPickStatusVisible;
        private DateTime _documentMinDate;
        private DateTime _documentMaxDate;
        private DateTime _documentDate;
        private bool _isEnableDocNavigation;
        private bool _isEnableRemoveFile;
        private bool _isAllowEditing;
        private bool _isEnableDocumentDate;
        private bool _isEnableFileRecord;
        private string _stockPickNotes;
        private string _attachFileLabel;
        private string _attachFileGlyph;
        private int _fileCount;
        /// <summary>
        /// Backing field for the grid lines. Several methods replace the whole collection instead
        /// of changing it in place, so a reference kept to an older instance does not see later
        /// loads.
        /// </summary>
        private ObservableCollection<PickTicketsDTEntity> _stockPickTicketsDTEntities;
        private PickTicketsDTEntity _selectedStockPickTicketsDTEntity;
        /// <summary>
        /// Scratch collection rebuilt for each serial-tracked line while loading. Its contents are
        /// copied into that line's UserData, so reusing the field across lines does not mix their
        /// assignments.
        /// </summary>
        private ObservableCollection<SerialNumberEntity> _serialNumberEntities;
        /// <summary>
        /// Running line counter. ClearData sets it to 0 and LoadDocumentForConversionDetails
        /// increments it once per line, so after a fresh clear the first line gets 1, the second 2,
        /// and so on.
        /// </summary>
        private int _rowId;
        /// <summary>
        /// Bin candidates returned by GetAllBinItems, each tagged with the grid RowId it was
        /// fetched for. UpdateBinQtyAssignList lowers their Avail as quantities are issued, and
        /// CheckQtyAvailableInBin picks default bins from it.
        /// </summary>
        private List<InvExtBinEntity> _invBinExtEntities;
        /// <summary>
        /// Holds the latest BinExt_Search result inside GetAllBinItems before its items are copied
        /// into _invBinExtEntities.
        /// </summary>
        private List<InvExtBinEntity> _invBinExtTemp;
        /// <summary>
        /// One entry per row and bin that has an issue quantity, kept by UpdateBinQtyAssignList.
        /// ProcessDocument sends it with the pick, and RefreshSerialNumbers and OpenBinPicker read
        /// a row's entries from it.
        /// </summary>
        private List<InvExtBinEntity> _invBinExtRowId;
        /// <summary>
        /// Set by AdjustClick when a posted pick is reopened for change, reset by ClearData, and
        /// passed to ProcessDocument.
        /// </summary>
        private bool _isAdjusting;
        /// <summary>
        /// ClearData sets it to true, and LoadDocumentForConversionDetails sets it to false when
        /// consecutive lines change location. LoadStockPick builds _serialNumberAdjusts only while
        /// it is true, and it is passed to ProcessDocument and RemoveStockPick.
        /// </summary>
        private bool _isPickingAllow;
        /// <summary>
        /// Reset to false by ClearData and passed as is to ProcessDocument.
        /// </summary>
        private bool _isInvEntries;
        /// <summary>
        /// Serial and lot rows of a recorded pick, with part and bin. LoadStockPick and
        /// ProcessDocument rebuild it from stored serial data, and ProcessDocument and
        /// RemoveStockPick send it to the repository.
        /// </summary>
        private List<SerialNumberAdjustEntity> _serialNumberAdjusts;

        /// <summary>
        /// Gets the RecordDocLabel property.
        /// </summary>
        public string RecordDocLabel { get { return (SystemVariables.PL_NameRecord.StartsWith("R") ? "_" + SystemVariables.PL_NameRecord : SystemVariables.PL_NameRecord) + " Document"; } }

        /// <summary>
        /// Gets the PrevDocCustomerLabel property.
        /// </summary>
        public string PrevDocCustomerLabel { get { return "_Previous Document (" + SystemVariables.PL_NameCustomer + ")"; } }

        /// <summary>
        /// Gets the NextDocCustomerLabel property.
        /// </summary>
        public string NextDocCustomerLabel { get { return "_Next Document (" + SystemVariables.PL_NameCustomer + ")"; } }

        /// <summary>
        /// Gets the IsEnableFormSetup property.
        /// </summary>
        public bool IsEnableFormSetup { get { return CommonProperties.PL_oCurrentUser.CompanySetup; } }

        /// <summary>
        /// Gets or sets the CopyCount property value.
        /// </summary>
        public int? CopyCount
        {
            get { return _copyCount; }
            set
            {
                // A null or non-positive value becomes 1. Null fails the comparison but trips
                // !HasValue, so null, 0 and -3 each store 1, while 2 stays 2.
                if (value <= 0 || !value.HasValue)
                    value = 1;
                _copyCount = value;
                RaisePropertyChanged(() => CopyCount);
            }
        }

        /// <summary>
        /// Gets or sets the PickStatusToolTip property value.
        /// </summary>
        public string PickStatusToolTip
        {
            get { return _pickStatusToolTip; }
            set { _pickStatusToolTip = value; RaisePropertyChanged(() => PickStatusToolTip); }
        }

        #region "Top Section"
        /// <summary>
        /// Gets or sets the CustomerNumber property value.
        /// </summary>
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; RaisePropertyChanged(() => CustomerNumber); } }

        public bool IsInventorySerialType
        {
            get { return _isInventorySerialType; }
            set { _isInventorySerialType = value; RaisePropertyChanged(() => IsInventorySerialType); }
        }

        /// <summary>
        /// Set from _serialTypes by ClearData, and forced to false by GetInventorySerialTypesCount
        /// when no serial types exist.
        /// </summary>
        public bool IsPickStatusVisible
        {
            get { return _isPickStatusVisible; }
            set { _isPickStatusVisible = value; RaisePropertyChanged(() => IsPickStatusVisible); }
        }

        /// <summary>
        /// Gets or sets the CustomerInfo property value.
        /// </summary>
        public string CustomerInfo { get { return _customerInfo; } set { _customerInfo = value; RaisePropertyChanged(() => CustomerInfo); } }

        /// <summary>
        /// Gets or sets the DocumentNumber property value.
        /// </summary>
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; RaisePropertyChanged(() => DocumentNumber); } }

        /// <summary>
        /// Gets or sets the RequestedDate property value.
        /// </summary>
        public DateTime RequestedDate { get { return _requestedDate; } set { _requestedDate = value; RaisePropertyChanged(() => RequestedDate); } }

        /// <summary>
        /// Gets or sets the Reference property value.
        /// </summary>
        public string Reference { get { return _reference; } set { _reference = value; RaisePropertyChanged(() => Reference); } }

        /// <summary>
        /// Gets or sets the SalesOrderNumber property value.
        /// </summary>
        public string SalesOrderNumber { get { return _salesOrderNumber; } set { _salesOrderNumber = value; RaisePropertyChanged(() => SalesOrderNumber); } }

        /// <summary>
        /// Gets or sets the DeliveryInfo property value.
        /// </summary>
        public string DeliveryInfo { get { return _deliveryInfo; } set { _deliveryInfo = value; RaisePropertyChanged(() => DeliveryInfo); } }

        /// <summary>
        /// Gets or sets the StockPickTicketsDTEntities property value.
        /// </summary>
        public ObservableCollection<PickTicketsDTEntity> StockPickTicketsDTEntities { get { return _stockPickTicketsDTEntities; } set { _stockPickTicketsDTEntities = value; RaisePropertyChanged(() => StockPickTicketsDTEntities); } }

        /// <summary>
        /// Gets or sets the SelectedStockPickTicketsDTEntity property value.
        /// </summary>
        public PickTicketsDTEntity SelectedStockPickTicketsDTEntity { get { return _selectedStockPickTicketsDTEntity; } set { _selectedStockPickTicketsDTEntity = value; RaisePropertyChanged(() => SelectedStockPickTicketsDTEntity); } }

        public CoOptEntity ShipmentsDocumentItemsEntities
        {
            get { return _shipmentsDocumentItemsEntities; }
            set { _shipmentsDocumentItemsEntities = value; RaisePropertyChanged(() => ShipmentsDocumentItemsEntities); }
        }

        /// <summary>
        /// Gets or sets the AttachFileLabel property value.
        /// </summary>
        public string AttachFileLabel { get { return _attachFileLabel; } set { _attachFileLabel = value; RaisePropertyChanged(() => AttachFileLabel); } }

        /// <summary>
        /// Gets or sets the AttachFileGlyph property value.
        /// </summary>
        public string AttachFileGlyph { get { return _attachFileGlyph; } set { _attachFileGlyph = value; RaisePropertyChanged(() => AttachFileGlyph); } }

        /// <summary>
        /// Gets or sets the FileCount property value.
        /// </summary>
        public int FileCount
        {
            get { return _fileCount; }
            set
            {
                _fileCount = value; RaisePropertyChanged(() => FileCount);
                // The label and glyph follow the count. With 3 files, the label is AttachFilesHot
                // formatted with 3 and the hot paperclip glyph is used; with 0, the plain label
                // and glyph return.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        /// <summary>
        /// Gets or sets the IsReadOnlyDeliveryInfo property value.
        /// </summary>
        public bool IsReadOnlyDeliveryInfo { get { return _isReadOnlyDeliveryInfo; } set { _isReadOnlyDeliveryInfo = value; RaisePropertyChanged(() => IsReadOnlyDeliveryInfo); } }

        /// <summary>
        /// Gets or sets the IsAllEnable property value.
        /// </summary>
        public bool IsAllEnable { get { return _isAllEnable; } set { _isAllEnable = value; RaisePropertyChanged(() => IsAllEnable); } }

        /// <summary>
        /// Gets or sets the IsEnableAdjust property value.
        /// </summary>
        public bool IsEnableAdjust { get { return _isEnableAdjust; } set { _isEnableAdjust = value; RaisePropertyChanged(() => IsEnableAdjust); } }

        /// <summary>
        /// Gets or sets the IsDisabledSalesOrderNumber property value.
        /// </summary>
        public bool IsDisabledSalesOrderNumber { get { return _isDisabledSalesOrderNumber; } set { _isDisabledSalesOrderNumber = value; RaisePropertyChanged(() => IsDisabledSalesOrderNumber); } }

        /// <summary>
        /// Gets or sets the DocumentMinDate property value.
        /// </summary>
        public DateTime DocumentMinDate { get { return _documentMinDate; } set { _documentMinDate = value; RaisePropertyChanged(() => DocumentMinDate); } }

        /// <summary>
        /// Gets or sets the DocumentMaxDate property value.
        /// </summary>
        public DateTime DocumentMaxDate { get { return _documentMaxDate; } set { _documentMaxDate = value; RaisePropertyChanged(() => DocumentMaxDate); } }

        /// <summary>
        /// Gets or sets the DocumentDate property value.
        /// </summary>
        public DateTime DocumentDate { get { return _documentDate; } set { _documentDate = value; RaisePropertyChanged(() => DocumentDate); } }

        /// <summary>
        /// Gets or sets the IsEnableDocNavigation property value.
        /// </summary>
        public bool IsEnableDocNavigation { get { return _isEnableDocNavigation; } set { _isEnableDocNavigation = value; RaisePropertyChanged(() => IsEnableDocNavigation); } }

        /// <summary>
        /// Gets or sets the IsEnableRemoveFile property value.
        /// </summary>
        public bool IsEnableRemoveFile { get { return _isEnableRemoveFile; } set { _isEnableRemoveFile = value; RaisePropertyChanged(() => IsEnableRemoveFile); } }
        /// <summary>
        /// Set to SystemVariables.QuantityField by LoadPickTickets and to
        /// SystemVariables.QuantiryPickedField by OpenDocument, before the picker opens.
        /// </summary>
        public string QuantityFieldName { get { return _quantityFieldName; } set { _quantityFieldName = value; RaisePropertyChanged(() => QuantityFieldName); } }

        /// <summary>
        /// Gets or sets the IsAllowEditing property value.
        /// </summary>
        public bool IsAllowEditing { get { return _isAllowEditing; } set { _isAllowEditing = value; RaisePropertyChanged(() => IsAllowEditing); } }

        /// <summary>
        /// Gets or sets the IsEnableDocumentDate property value.
        /// </summary>
        public bool IsEnableDocumentDate { get { return _isEnableDocumentDate; } set { _isEnableDocumentDate = value; RaisePropertyChanged(() => IsEnableDocumentDate); } }

        /// <summary>
        /// Gets or sets the IsEnableFileRecord property value.
        /// </summary>
        public bool IsEnableFileRecord { get { return _isEnableFileRecord; } set { _isEnableFileRecord = value; RaisePropertyChanged(() => IsEnableFileRecord); } }

        /// <summary>
        /// Gets or sets the StockPickNotes property value.
        /// </summary>
        public string StockPickNotes { get { return _stockPickNotes; } set { _stockPickNotes = value; RaisePropertyChanged(() => StockPickNotes); } }

        /// <summary>
        /// The collection handed to the serial picker; see _serialNumbersEntities for who fills and
        /// reads it.
        /// </summary>
        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
        {
            get { return _serialNumbersEntities; }
            set { _serialNumbersEntities = value; RaisePropertyChanged(() => SerialNumbersEntities); }
        }
        #endregion

        #region "Events Handle"

        /// <summary>
        /// Raised by OpenFormSetup when a handler is attached; IsEnableFormSetup exposes the
        /// current user's CompanySetup right.
        /// </summary>
        public delegate void DlgtOpenFormSetupForm();
        public event DlgtOpenFormSetupForm EventOpenFormSetupForm;

        /// <summary>
        /// Raised by OpenPriceCheck; nothing is passed and no result comes back.
        /// </summary>
        public delegate void DlgtOpenPriceCheckForm();
        public event DlgtOpenPriceCheckForm EventOpenPriceCheckForm;

        /// <summary>
        /// OpenSalesDocPickerForLoadPickTickets returns the handler's bool result, or false when no
        /// handler is attached; LoadPickTickets and OpenDocument ignore that result.
        /// </summary>
        public delegate bool DlgtOpenSalesDocPickerForm(SalesDocPickerTypeToFind typeToFind);
        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;

        public delegate void DlgtOpenFileBrowserForm();
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;

        /// <summary>
        /// Raised by OpenUserEntered with the user name and system date returned by
        /// GetStockPickUserData.
        /// </summary>
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;

        /// <summary>
        /// Raised after a line's serial status or assignments change during loading, and after the
        /// serial picker has been raised.
        /// </summary>
        public delegate void DlgtFocusedGridCell();
        public event DlgtFocusedGridCell EventFocussedGridCell;

        /// <summary>
        /// After the picker view model, its parameters match the first eighteen parameters of
        /// AfterPickingSerialNumber in the same order; AfterPickingSerialNumber adds isOk.
        /// </summary>
        public delegate void DlgtOpenSerialNumbersForm(SerialNumbersPickersViewModel objSerialNumbersPickersViewModel, bool posted, string documentNumber, int lineNo, string partNumber, string location,
                                                       decimal quantity, int minCharacters, int maxCharacters, int serialNumFormat, bool assignMethod, int serialLotType, bool trackExpiryDate,
                                                       int expiryDateAuthorization, TranTypeSerialNumbers tranTypes, string poNumber, string inventorySerialType, string dimentionProCode, bool isDimensions);

        public event DlgtOpenSerialNumbersForm EventOpenSerialNumbersForm;

        /// <summary>
        /// Raised by CloseStockPickForm, which CheckQtyAvailableInBin and OpenBinPicker also call
        /// after an error.
        /// </summary>
        public delegate void DlgtCloseStockPickForm();
        public event DlgtCloseStockPickForm EventCloseStockPickForm;

        /// <summary>
        /// OpenBinPicker treats a true result as acceptance and then reads LocationBinEntities from
        /// the same view model; with no handler attached the result is false.
        /// </summary>
        public delegate bool DlgtOpenInvLocBinPickForm(InvLocBinPickerViewModel invLocBinPickerViewModel);
        public event DlgtOpenInvLocBinPickForm EventOpenInvLocBinPickForm;

        /// <summary>
        /// Raised by PreviewCommonData with a viewer view model that already holds the loaded
        /// report.
        /// </summary>
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);
        public event DlgtOpenActiveReportView EventOpenActiveReportView;

        #endregion

        #region "Commands"
        /// <summary>
        /// Gets or sets the AfterEditCommand property value.
        /// </summary>
        public RelayCommand AfterEditCommand { get; set; }

        /// <summary>
        /// Gets or sets the LoadPTCommand property value.
        /// </summary>
        public RelayCommand LoadPTCommand { get; set; }

        /// <summary>
        /// Gets or sets the NewStockPickCommand property value.
        /// </summary>
        public RelayCommand NewStockPickCommand { get; set; }

        /// <summary>
        /// Gets or sets the OpenDocumentCommand property value.
        /// </summary>
        public RelayCommand OpenDocumentCommand { get; set; }

        /// <summary>
        /// Gets or sets the AdjustClickCommand property value.
        /// </summary>
        public RelayCommand AdjustClickCommand { get; set; }

        /// <summary>
        /// Gets or sets the AttachFilesClickCommand property value.
        /// </summary>
        public RelayCommand AttachFilesClickCommand { get; set; }

        /// <summary>
        /// Gets or sets the DisplayUserEnteredCommand property value.
        /// </summary>
        public RelayCommand DisplayUserEnteredCommand { get; set; }

        /// <summary>
        /// Gets or sets the OpenFormSetupCommand property value.
        /// </summary>
        public RelayCommand OpenFormSetupCommand { get; set; }

        /// <summary>
        /// Gets or sets the PriceCheckCommand property value.
        /// </summary>
        public RelayCommand PriceCheckCommand { get; set; }

        /// <summary>
        /// Gets or sets the FileRecordCommand property value.
        /// </summary>
        public RelayCommand FileRecordCommand { get; set; }

        /// <summary>
        /// Gets or sets the PreviousCustomerCommand property value.
        /// </summary>
        public RelayCommand PreviousCustomerCommand { get; set; }

        /// <summary>
        /// Gets or sets the NextCustomerCommand property value.
        /// </summary>
        public RelayCommand NextCustomerCommand { get; set; }

        /// <summary>
        /// Gets or sets the PreviousDocNumberCommand property value.
        /// </summary>
        public RelayCommand PreviousDocNumberCommand { get; set; }

        /// <summary>
        /// Gets or sets the NextDocNumberCommand property value.
        /// </summary>
        public RelayCommand NextDocNumberCommand { get; set; }

        /// <summary>
        /// Gets or sets the RemoveCommand property value.
        /// </summary>
        public RelayCommand RemoveCommand { get; set; }
        /// <summary>
        /// Wired in the constructor to InventorySerialTypeClick, CloseStockPickForm,
        /// OpenLocationPick, OpenBinPick, PrintData, PreviewData and EmailData respectively.
        /// </summary>
        public RelayCommand InventorySerialTypeClickCommand { get; set; }
        public RelayCommand CloseStockPickFormCommand { get; set; }
        public RelayCommand OpenLocationPickerCommand { get; set; }
        public RelayCommand OpenBinPickerCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        public RelayCommand EmailCommand { get; set; }

        #endregion

        #region "Main Constructor"

        /// <summary>
        /// Builds a blank form in this order: fields and repositories, then commands, then two
        /// background lookups and a forced ClearData. The lookups are async void, so the
        /// constructor returns before they finish. The company options keep their false defaults
        /// until GetStockPickDefaultNotes completes.
        /// </summary>
        public StockPickViewModel()
        {
            PickerStartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1);
            PickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;
            // The starting label and glyph match a FileCount of 0.
            AttachFileLabel = SystemVariables.AttachFiles;
            AttachFileGlyph = SystemVariables.GlyphPaperclip;
            SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
            IsPosted = false;
            // The repositories and the three bin lists must exist before ClearData runs, since it
            // clears the lists. The grid collection must exist too, because ClearData calls Clear
            // on it.
            _stockPickDb = new StockPickDB();
            _commonAccessDB = new CommonAccessDB();
            _contractBillingDB = new ContractBillingDB();
            StockPickTicketsDTEntities = new ObservableCollection<PickTicketsDTEntity>();
            _serialNumberEntities = new ObservableCollection<SerialNumberEntity>();
            _invBinExtEntities = new List<InvExtBinEntity>();
            _invBinExtTemp = new List<InvExtBinEntity>();
            _invBinExtRowId = new List<InvExtBinEntity>();
            // Defaults used until GetStockPickDefaultNotes returns; a missing options row leaves
            // them false.
            _autoAssignPT = false; _aPToMDaP = false;
            _allowNegInv = false;
            IsEnableFileRecord = true;
            IsReadOnlyDeliveryInfo = true;
            IsAllEnable = false; IsEnableAdjust = false;
            // NoSalesCopies passes through the CopyCount setter, so 0 or less becomes 1.
            if (mSysVariables.PL_UserSettings != null)
                CopyCount = mSysVariables.PL_UserSettings.NoSalesCopies;
            _serialTypes = false;

            // Each command calls its method when executed. The async void targets return to the
            // command at their first pending await and report their own errors.
            LoadPTCommand = new RelayCommand(LoadPickTickets);
            NewStockPickCommand = new RelayCommand(NewStockPick);
            OpenDocumentCommand = new RelayCommand(OpenDocument);
            AdjustClickCommand = new RelayCommand(AdjustClick);
            AttachFilesClickCommand = new RelayCommand(AttachFilesClick);
            DisplayUserEnteredCommand = new RelayCommand(DisplayUserEntered);
            OpenFormSetupCommand = new RelayCommand(OpenFormSetup);
            PriceCheckCommand = new RelayCommand(OpenPriceCheck);
            FileRecordCommand = new RelayCommand(FileRecordClick);
            PreviousCustomerCommand = new RelayCommand(NavigatePreviousCustomer);
            NextCustomerCommand = new RelayCommand(NavigateNextCustomer);
            PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);
            NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
            RemoveCommand = new RelayCommand(RemoveStockPick);
            AfterEditCommand = new RelayCommand(AfterEdit);
            InventorySerialTypeClickCommand = new RelayCommand(InventorySerialTypeClick);
            CloseStockPickFormCommand = new RelayCommand(CloseStockPickForm);
            OpenLocationPickerCommand = new RelayCommand(OpenLocationPick);
            OpenBinPickerCommand = new RelayCommand(OpenBinPick);
            PrintCommand = new RelayCommand(PrintData);
            PreviewCommand = new RelayCommand(PreviewData);
            EmailCommand = new RelayCommand(EmailData);
            // The options and the serial-type count are requested before the clear. ClearData
            // reads _serialTypes, which may still hold its false default at that moment.
            GetStockPickDefaultNotes();
            GetInventorySerialTypesCount();
            ClearData(true);
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// Reads company options for stock picking. Only the first returned row is used; when none
        /// comes back, the three flags keep their current values. Errors are shown and not
        /// rethrown.
        /// </summary>
        private async void GetStockPickDefaultNotes()
        {
            try
            {
                var _orders = new ObservableCollection<CoOptEntity>(await _stockPickDb.GetStockPickDefaultNotes());

                CoOptEntity _order = _orders.FirstOrDefault();

                if (_order != null)
                {
                    _autoAssignPT = _order.WHAutoAssignPT;
                    _aPToMDaP = _order.APToMDaP;
                    _allowNegInv = _order.NegInv;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// A zero count hides the pick status column and clears _serialTypes. Any other count only
        /// sets _serialTypes, and the column becomes visible at the next ClearData.
        /// </summary>
        private async void GetInventorySerialTypesCount()
        {
            try
            {
                int countSerialTypes = await _stockPickDb.GetInventorySerialTypesCount();

                if (countSerialTypes == 0)
                {
                    IsPickStatusVisible = false;
                    _serialTypes = false;
                    return;
                }
                else
                    _serialTypes = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Starts a conversion. ClearData(false) may ask to discard current edits, and this method
        /// stops on No. The quantity field name and picker type are set before the picker opens.
        /// </summary>
        private void LoadPickTickets()
        {
            if (!ClearData(false))
                return;
            QuantityFieldName = SystemVariables.QuantityField;
            OpenSalesDocPickerForLoadPickTickets(SalesDocPickerTypeToFind.LoadPickTickets);
        }

        /// <summary>
        /// Same flow as LoadPickTickets but for a posted stock pick, using the picked-quantity
        /// field name.
        /// </summary>
        private void OpenDocument()
        {
            if (!ClearData(false))
                return;
            QuantityFieldName = SystemVariables.QuantiryPickedField;
            OpenSalesDocPickerForLoadPickTickets(SalesDocPickerTypeToFind.PostedStock);
        }

        /// <summary>
        /// After a successful clear, only the serial flag of the still-selected entity is reset;
        /// the grid already holds the single blank line from ClearData.
        /// </summary>
        private void NewStockPick()
        {
            if (!ClearData(false))
                return;
            if (SelectedStockPickTicketsDTEntity != null)
                SelectedStockPickTicketsDTEntity.IsInventorySerialType = false;
        }

        /// <summary>
        /// Reopens a posted pick for change. Only a posted document passes the first check, and a
        /// document dated before the earliest allowed date is refused with a message.
        /// </summary>
        private void AdjustClick()
        {
            try
            {
                if (!IsPosted)
                    return;
                if (DocumentDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed)
                {
                    MessageBox.Show(SystemVariables.ClosedTransactionMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }
                // The date range, date field, grid editing and Record are opened up before the
                // _isCleared check, so a converted document also ends with these controls
                // unlocked.
                DocumentMinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
                DocumentMaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
                IsEnableDocumentDate = true;
                IsAllowEditing = true;
                IsEnableAdjust = false;
                IsEnableFileRecord = true;
                IsEnableRemoveFile = false;
                IsEnableDocNavigation = false;
                // This early return, like the closed-period return above, skips the IsPosted reset
                // at the end of the method, so the document still counts as posted.
                if (_isCleared)
                {
                    MessageBox.Show(SystemVariables.ConvertedTransactionMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }
                // ProcessDocument receives this flag when the changed pick is recorded.
                _isAdjusting = true;
            }
            catch (Exception ex)
            {
                // On error the form is force-cleared, which also sets IsPosted to false.
                ClearData(true);
                ErrorDialog.ShowDialog(ex, false);
            }
            // Reached after a successful unlock or after an error. With IsPosted false, print,
            // preview and email offer to record again.
            IsPosted = false;
        }

        /// <summary>
        /// Does nothing when no view is listening.
        /// </summary>
        private void AttachFilesClick()
        {
            if (EventOpenFileBrowserForm != null)
                EventOpenFileBrowserForm();
        }

        /// <summary>
        /// Returns false without a handler; otherwise returns the handler's answer.
        /// </summary>
        private bool OpenSalesDocPickerForLoadPickTickets(SalesDocPickerTypeToFind typeToFind)
        {
            return EventOpenSalesDocPickerForm != null && EventOpenSalesDocPickerForm(typeToFind);
        }

        /// <summary>
        /// Loads a recorded stock pick for viewing: header, lines, serial assignments and bins,
        /// then locks the form. It is async void, so Navigate continues before loading finishes,
        /// and a failure clears the form.
        /// </summary>
        public async void LoadStockPick(string pickTicketsDocId)
        {
            // The document number doubles as the file key, so the file count below counts files
            // stored under the recorded number.
            TempGuid = pickTicketsDocId;
            DocumentNumber = pickTicketsDocId;

            try
            {
                // Set before loading, so the form already counts as posted while the rest of the
                // load runs; LockDownAfterRecord sets it again at the end.
                IsPosted = true;

                var _pickTicketsEntity = new ObservableCollection<PickTicketsEntity>(await _stockPickDb.LoadDocumentForConversion(pickTicketsDocId));
                var _picking = _pickTicketsEntity.FirstOrDefault();

                // Header fields come from the first row returned.
                SalesOrderNumber = _picking.OrdDocID;
                // The minimum allowed date is lowered to the picked date when that is earlier, so
                // the date field can hold it; a later picked date leaves the range alone.
                if (_picking.Picked < DocumentMinDate)
                    DocumentMinDate = Convert.ToDateTime(_picking.Picked);
                DocumentDate = Convert.ToDateTime(_picking.Picked);
                RequestedDate = _picking.Required;
                CustomerNumber = _picking.CustName;
                CustomerInfo = _picking.SoldTo;
                DeliveryInfo = _picking.ShipTo;
                Reference = _picking.Reference;

                // The details are loaded into the grid before the loop below runs over it.
                await LoadDocumentForConversionDetails(pickTicketsDocId, false);

                // Rebuilt from scratch for this document.
                _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();

                // Called with true here and in ProcessDocument, and with false by
                // LoadDocumentForConversion.
                ObservableCollection<PickTicketsDTSerialEntity> _observablePickTicketsDetailsSerial = new ObservableCollection<PickTicketsDTSerialEntity>(await _stockPickDb.GetPickTicketsDetailSerialData(pickTicketsDocId, true));

                // Only serial-tracked lines are visited; the others keep the status set by
                // LoadDocumentForConversionDetails.
                foreach (var i in StockPickTicketsDTEntities)
                {
                    if (i.IsInventorySerialType)
                    {
                        // Rows are matched by RowId, which LoadDocumentForConversionDetails set to
                        // the stored LineNo, since this load passes isLoadPT false.
                        var listOfSerialNumbers = _observablePickTicketsDetailsSerial.Where(x => x.LineNo == i.RowId).ToList();

                        _serialNumberEntities = new ObservableCollection<SerialNumberEntity>();

                        foreach (var item in listOfSerialNumbers)
                        {
                            // The two branches differ only in that the expiry branch copies
                            // ExpiryDate; without it the entity keeps its default expiry date.
                            if (item.IsExpiryDate)
                            {
                                _serialNumberEntities.Add(new SerialNumberEntity
                                {
                                    SerialNumber = item.SerialNumber,
                                    Location = i.Location,
                                    Quantity = item.Quantity,
                                    Unit = item.Unit,
                                    IsExpiryDateExists = item.IsExpiryDate,
                                    ExpiryDate = item.ExpiryDate,
                                    SerialLotType = item.SerialLotType,
                                    IsDimensionExists = item.IsDimensionExists,
                                    Dimension = item.Dimension,
                                    Bin = item.BinCode,
                                    BinId = item.BinId,
                                    LineNumber = item.LineNo
                                });

                                // Adjustment rows are kept only while _isPickingAllow is still
                                // true and the line's PickingBin is nonzero; a document whose
                                // lines change location gets none.
                                if (_isPickingAllow)
                                {
                                    if (i.PickingBin != 0)
                                    {
                                        _serialNumberAdjusts.Add(new SerialNumberAdjustEntity
                                        {
                                            SerialNumber = item.SerialNumber,
                                            Location = i.Location,
                                            Quantity = item.Quantity,
                                            Unit = item.Unit,
                                            IsExpiryDateExists = item.IsExpiryDate,
                                            ExpiryDate = item.ExpiryDate,
                                            SerialLotType = item.SerialLotType,
                                            IsDimensionExists = item.IsDimensionExists,
                                            Dimension = item.Dimension,
                                            Bin = item.BinCode,
                                            BinID = item.BinId,
                                            PartNumber = item.PartNumber,
                                            LineNumber = item.LineNo
                                        });
                                    }
                                }
                            }
                            else
                            {
                                _serialNumberEntities.Add(new SerialNumberEntity
                                {
                                    SerialNumber = item.SerialNumber,
                                    Location = i.Location,
                                    Quantity = item.Quantity,
                                    Unit = item.Unit,
                                    IsExpiryDateExists = item.IsExpiryDate,
                                    SerialLotType = item.SerialLotType,
                                    IsDimensionExists = item.IsDimensionExists,
                                    Dimension = item.Dimension,
                                    Bin = item.BinCode,
                                    BinId = item.BinId,
                                    LineNumber = item.LineNo
                                });

                                if (_isPickingAllow)
                                {
                                    if (i.PickingBin != 0)
                                    {
                                        _serialNumberAdjusts.Add(new SerialNumberAdjustEntity
                                        {
                                            SerialNumber = item.SerialNumber,
                                            Location = i.Location,
                                            Quantity = item.Quantity,
                                            Unit = item.Unit,
                                            IsExpiryDateExists = item.IsExpiryDate,
                                            SerialLotType = item.SerialLotType,
                                            IsDimensionExists = item.IsDimensionExists,
                                            Dimension = item.Dimension,
                                            Bin = item.BinCode,
                                            BinID = item.BinId,
                                            PartNumber = item.PartNumber,
                                            LineNumber = item.LineNo
                                        });
                                    }
                                }
                            }
                        }

                        // A line with at least one stored row gets those rows as UserData and the
                        // Assigned status. A line with none becomes Unassigned and keeps whatever
                        // UserData it had.
                        if (_serialNumberEntities.Count() > 0)
                        {
                            i.UserData = new List<SerialNumberEntity>();
                            i.UserData.AddRange(_serialNumberEntities);
                            i.PickStatus = "Assigned";
                        }
                        else
                        {
                            i.PickStatus = "Unassigned";
                        }

                        if (EventFocussedGridCell != null)
                            EventFocussedGridCell();
                    }
                }

                // LoadBinItems is async void and is not awaited, so the lockdown and the file
                // count below start while the bin columns may still be filling.
                LoadBinItems();

                LockDownAfterRecord();

                // Counts files stored under TempGuid, which now equals the document number.
                FileCount = await _commonAccessDB.GetDocumentCount(TempGuid, "");
            }
            catch (Exception ex)
            {
                // After a failed load the form is force-cleared, which also gives TempGuid a new
                // GUID.
                ErrorDialog.ShowDialog(ex, false);
                ClearData(true);
            }
        }

        /// <summary>
        /// Converts a pick ticket into a new stock pick. It loads every line fully picked, checks
        /// the customer's credit hold, restores or auto-assigns serials and lots, and picks bins.
        /// It then unlocks the form for editing; it is async void, so callers continue at its first
        /// await.
        /// </summary>
        public async void LoadDocumentForConversion(string pickTicketsDocId)
        {
            // IsPosted is true while loading and is set to false after the catch; the credit-hold
            // return below skips that reset.
            IsPosted = true;
            // The new stock pick takes the pick ticket's ID as its document number, which
            // ProcessDocument and the reports later use.
            DocumentNumber = pickTicketsDocId;

            try
            {
                var _pickTicketsEntity = new ObservableCollection<PickTicketsEntity>(await _stockPickDb.LoadDocumentForConversion(pickTicketsDocId));
                var _picking = _pickTicketsEntity.FirstOrDefault();

                // Unlike LoadStockPick, DocumentDate is not taken from the ticket, so it keeps the
                // session date ClearData gave it.
                if (_picking.Picked < DocumentMinDate)
                    DocumentMinDate = Convert.ToDateTime(_picking.Picked);
                SalesOrderNumber = _picking.OrdDocID;
                RequestedDate = _picking.Required;
                CustomerNumber = _picking.CustName;
                CustomerInfo = _picking.SoldTo;
                DeliveryInfo = _picking.ShipTo;
                Reference = _picking.Reference;
                // AdjustClick later refuses to reopen a document with this flag set.
                _isCleared = _picking.IsCleared;

                // Lines start with QuantityPicked equal to Quantity and RowIds 1, 2, 3 when _rowId
                // was cleared beforehand.
                await LoadDocumentForConversionDetails(pickTicketsDocId, true);

                // A customer on credit hold gets a message, and the method returns here. This
                // happens before serials and bins are handled and before the unlocking and
                // IsPosted reset at the end, so the lines stay loaded with IsPosted true.
                if (await _stockPickDb.GetCreditHoldsData(CustomerNumber))
                {
                    MessageBox.Show(SystemVariables.CreditHoldMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }

                var _pickTicketsDetailsSerialEntities = await _stockPickDb.GetPickTicketsDetailSerialData(pickTicketsDocId, false);
                ObservableCollection<PickTicketsDTSerialEntity> _observablePickTicketsDetailsSerial = new ObservableCollection<PickTicketsDTSerialEntity>(_pickTicketsDetailsSerialEntities);

                foreach (var i in StockPickTicketsDTEntities)
                {
                    if (i.IsInventorySerialType)
                    {
                        // A SerialLotType of 1 takes the lot path below; any other value takes the
                        // serial path.
                        var inventorySerialType = i.SerialLotType;

                        // Conversion rows are matched on LineNo, while LoadStockPick matches on
                        // RowId.
                        var listOfSerialNumbers = _observablePickTicketsDetailsSerial.Where(x => x.LineNo == i.LineNo).ToList();

                        _serialNumberEntities = new ObservableCollection<SerialNumberEntity>();

                        foreach (var item in listOfSerialNumbers)
                        {
                            if (item.IsExpiryDate)
                            {
                                _serialNumberEntities.Add(new SerialNumberEntity
                                {
                                    SerialNumber = item.SerialNumber,
                                    Location = i.Location,
                                    Quantity = item.Quantity,
                                    Unit = item.Unit,
                                    IsExpiryDateExists = item.IsExpiryDate,
                                    ExpiryDate = item.ExpiryDate,
                                    SerialLotType = item.SerialLotType,
                                    IsDimensionExists = item.IsDimensionExists,
                                    Dimension = item.Dimension,
                                    BinId = Convert.ToInt64(item.BinId),
                                    Bin = Convert.ToString(item.Bin)
                                });
                            }
                            else
                            {
                                _serialNumberEntities.Add(new SerialNumberEntity
                                {
                                    SerialNumber = item.SerialNumber,
                                    Location = i.Location,
                                    Quantity = item.Quantity,
                                    Unit = item.Unit,
                                    IsExpiryDateExists = item.IsExpiryDate,
                                    SerialLotType = item.SerialLotType,
                                    IsDimensionExists = item.IsDimensionExists,
                                    Dimension = item.Dimension,
                                    BinId = Convert.ToInt64(item.BinId),
                                    Bin = Convert.ToString(item.Bin)
                                });
                            }
                        }

                        if (_serialNumberEntities.Count() > 0)
                        {
                            i.UserData = new List<SerialNumberEntity>();
                            i.UserData.AddRange(_serialNumberEntities);
                            i.PickStatus = "Assigned";
                        }
                        else if (i.IsInventorySerialType && !i.IsDimensionExist)
                        {
                            // Lines with no stored rows and no dimensions are auto-assigned only
                            // when the company option is on; otherwise they are marked Unassigned.
                            if (_autoAssignPT)
                            {
                                // The remainder starts at StockQty, which is QuantityPicked times
                                // SellFromStock.
                                decimal decTotalQtyRemain = i.StockQty, _quantityAssigned;
                                var invLotExt = new ObservableCollection<InvLotExtEntity>();
                                var invSerialExt = new ObservableCollection<InvSerialExtEntity>();

                                // Lots are taken in the order returned, each covering as much as
                                // it can. Example: a StockQty of 10 with lots of 4, 3 and 8
                                // assigns 4, then 3, then 3 from the third lot. That reaches 0,
                                // and the line is Assigned.
                                if (inventorySerialType == 1)
                                {
                                    invLotExt = new ObservableCollection<InvLotExtEntity>(await _stockPickDb.GetInventoryLotExtData(i.PartNumber, i.Location));
                                    if (invLotExt != null)
                                    {
                                        // An empty lot list leaves the loop idle; with a StockQty
                                        // above 0 the remainder stays positive, and the line ends
                                        // Unassigned below.
                                        if (invLotExt.Count == 0)
                                            i.PickStatus = "Unassigned";
                                        foreach (var item in invLotExt)
                                        {
                                            if (decTotalQtyRemain <= Convert.ToDecimal(item.Quantity))
                                            {
                                                _quantityAssigned = decTotalQtyRemain;
                                                decTotalQtyRemain = 0;
                                            }
                                            else
                                            {
                                                _quantityAssigned = Convert.ToDecimal(item.Quantity);
                                                decTotalQtyRemain -= _quantityAssigned;
                                            }
                                            _serialNumberEntities.Add(new SerialNumberEntity
                                            {
                                                SerialNumber = item.LotNumber,
                                                Location = i.Location,
                                                Quantity = _quantityAssigned,
                                                Unit = i.Unit,
                                                IsExpiryDateExists = item.IsExpiryDate,
                                                ExpiryDate = item.ExpiryDate,
                                                SerialLotType = inventorySerialType,
                                                LineNumber = i.LineNo,
                                                OldSerialNumber = string.Empty,
                                                OldQuantity = 0,
                                                OldExpiryDate = DateTime.Now
                                            });
                                            if (decTotalQtyRemain == 0)
                                                break;
                                        }
                                        // Only an exact cover marks the line Assigned. A
                                        // shortfall, such as 10 wanted against lots of 4 and 3,
                                        // leaves the line Unassigned with no UserData copied.
                                        if (decTotalQtyRemain == 0)
                                        {
                                            i.UserData = new List<SerialNumberEntity>();
                                            i.UserData.AddRange(_serialNumberEntities);
                                            i.PickStatus = "Assigned";
                                        }
                                        else
                                            i.PickStatus = "Unassigned";
                                    }
                                }
                                else
                                {
                                    // Serials take their whole quantity each. Example: a StockQty
                                    // of 3 with three serials of 1 reaches 0 after the third
                                    // serial and is Assigned. The loop stops only at exactly 0, so
                                    // a remainder that drops below 0 runs through every serial and
                                    // ends Unassigned.
                                    invSerialExt = new ObservableCollection<InvSerialExtEntity>(await _stockPickDb.GetInventorySerialExtData(i.PartNumber, i.Location));
                                    if (invSerialExt != null)
                                    {
                                        if (invSerialExt.Count == 0)
                                            i.PickStatus = "Unassigned";
                                        foreach (var item in invSerialExt)
                                        {
                                            _quantityAssigned = Convert.ToDecimal(item.Quantity);
                                            decTotalQtyRemain -= _quantityAssigned;
                                            // For serials, the stock row's UpdatedDate is stored
                                            // as ExpiryDate.
                                            _serialNumberEntities.Add(new SerialNumberEntity
                                            {
                                                SerialNumber = item.SerialNumber,
                                                Location = i.Location,
                                                Quantity = _quantityAssigned,
                                                Unit = i.Unit,
                                                IsExpiryDateExists = item.IsExpiryDate,
                                                ExpiryDate = item.UpdatedDate,
                                                SerialLotType = inventorySerialType,
                                                LineNumber = i.LineNo,
                                                OldSerialNumber = string.Empty,
                                                OldQuantity = 0,
                                                OldExpiryDate = DateTime.Now
                                            });
                                            if (decTotalQtyRemain == 0)
                                                break;
                                        }
                                        if (decTotalQtyRemain == 0)
                                        {
                                            i.UserData = new List<SerialNumberEntity>();
                                            i.UserData.AddRange(_serialNumberEntities);
                                            i.PickStatus = "Assigned";
                                        }
                                        else
                                            i.PickStatus = "Unassigned";
                                    }
                                }
                            }
                            else
                                i.PickStatus = "Unassigned";
                            if (EventFocussedGridCell != null)
                                EventFocussedGridCell();
                        }
                    }
                    // Every line, serial-tracked or not, gets its bin candidates. IndexOf(i) + 1
                    // equals the RowId set during the details load when _rowId started from 0, so
                    // candidates carry the line's RowId.
                    await GetAllBinItems(i.PartNumber, i.Location, StockPickTicketsDTEntities.IndexOf(i) + 1, DocumentNumber);
                    // A default bin is then chosen or, when none fits, the bin picker opens for
                    // that line.
                    CheckQtyAvailableInBin(StockPickTicketsDTEntities.IndexOf(i));
                }

                // LockDownAfterRecord sets the posted layout, and the lines after it reverse most
                // of it. Editing, the date and Record are enabled, while navigation, Adjust and
                // Remove stay off.
                LockDownAfterRecord();
                IsEnableDocNavigation = false;
                IsEnableDocumentDate = true;
                IsEnableAdjust = false;
                IsEnableFileRecord = true;
                IsAllowEditing = true;
                IsEnableRemoveFile = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            // Reached after success and after a caught error, so the converted pick counts as
            // unrecorded.
            IsPosted = false;
        }

        /// <summary>
        /// Replaces the grid lines with the details of one document. With isLoadPT true (a pick
        /// ticket being converted), each line starts fully picked: QuantityPicked = Quantity, RowId
        /// takes a running counter, and any bin is cleared. With false (a posted pick), RowId takes
        /// the stored LineNo and the bin candidates are fetched for each line. Callers that do not
        /// await it continue before the grid is replaced.
        /// </summary>
        private async Task LoadDocumentForConversionDetails(string pickTicketsDocId, bool isLoadPT)
        {
            try
            {
                // Counts changes of Location between neighbouring lines; any change turns
                // _isPickingAllow off at the end.
                var locCount = 0;
                var _stockPickTicketsDTEntities = await _stockPickDb.LoadDocumentForConversionDetails(pickTicketsDocId, isLoadPT);
                // The grid gets a new collection instance here, replacing whatever the previous
                // load or ClearData left.
                StockPickTicketsDTEntities = new ObservableCollection<PickTicketsDTEntity>(_stockPickTicketsDTEntities);
                if(isLoadPT)
                {
                    if (StockPickTicketsDTEntities != null)
                    {
                        foreach (var i in StockPickTicketsDTEntities)
                        {
                            // Only lines that are serial-tracked and have IsMethod set stay
                            // serial-tracked, starting Unassigned; every other line is treated as
                            // not serial-tracked.
                            if (i.IsInventorySerialType && i.IsMethod)
                            {
                                i.PickStatus = "Unassigned";
                                i.IsInventorySerialType = i.IsInventorySerialType;
                            }
                            else
                            {
                                i.IsInventorySerialType = false;
                            }
                            // Example: a Quantity of 4 with SellFromStock 12 gives QuantityPicked
                            // 4 and StockQty 48, with OldQty 4 kept for later bin checks.
                            i.QuantityPicked = i.Quantity;
                            i.StockQty = i.QuantityPicked * i.SellFromStock;
                            // OldQty is the baseline that CheckQtyAvailableInBin compares against
                            // when the quantity is edited.
                            _rowId++; i.RowId = _rowId; i.BinId = 0; i.Bin = string.Empty; i.BinCode = string.Empty; i.OldQty = i.QuantityPicked; i.InvSerialTypeID = i.InvSerialTypeID;
                            // _rowId here is the count after the increment, so [_rowId - 2]
                            // indexes the previous line, and a location change from it is counted.
                            if (_rowId > 1 && StockPickTicketsDTEntities[_rowId - 2].Location != i.Location)
                                locCount += 1;
                        }
                    }
                }
                else
                {
                    if (StockPickTicketsDTEntities != null)
                    {
                        foreach (var i in StockPickTicketsDTEntities)
                        {
                            if (i.IsInventorySerialType && i.IsMethod)
                            {
                                i.PickStatus = "Unassigned";
                                i.IsInventorySerialType = i.IsInventorySerialType;
                            }
                            else
                            {
                                i.IsInventorySerialType = false;
                            }
                            // StockQty is rounded to 4 places here but not in the pick-ticket
                            // branch. Example: QuantityPicked 2.5 with SellFromStock 1.33333 gives
                            // 3.333325, stored as 3.3333.
                            i.StockQty = Math.Round(i.QuantityPicked * i.SellFromStock, 4);
                            // RowId takes the stored LineNo, while _rowId still counts lines. The
                            // counter, not LineNo, tags the bin candidates; the two agree when
                            // stored line numbers run 1, 2, 3 in grid order.
                            _rowId++; i.RowId = i.LineNo;
                            i.OldQty = i.QuantityPicked; i.InvSerialTypeID = i.InvSerialTypeID;
                            // Bin candidates are awaited line by line, so the next line is handled
                            // only after this line's search finishes.
                            await GetAllBinItems(i.PartNumber, i.Location, _rowId);
                            if (_rowId > 1 && StockPickTicketsDTEntities[_rowId - 2].Location != i.Location)
                                locCount += 1;
                        }
                    }
                }
                // Example: locations A, A, B count one change and turn _isPickingAllow off. If all
                // lines are in A, the flag stays as ClearData set it.
                if (locCount > 0)
                    _isPickingAllow = false;
            }
            catch (Exception ex)
            {
                // Errors are shown and not rethrown, so awaiting callers carry on with whatever
                // part of the grid was set.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Resets the form for a new document and returns true, or returns false when the user
        /// declines to discard edits. The prompt appears only when the form is unposted, not
        /// forced, and the first grid line carries a PkTkDocID.
        /// </summary>
        private bool ClearData(bool isForceClear)
        {
            //If there are edits and a new document has not been recorded yet
            if (!IsPosted && !isForceClear
                && StockPickTicketsDTEntities != null
                && StockPickTicketsDTEntities.Count > 0
                && !string.IsNullOrEmpty(StockPickTicketsDTEntities.FirstOrDefault().PkTkDocID)
                && MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                return false;

            //Set the control values
            _isRecordInProgress = false;
            // A cleared form never counts as posted, so the print paths will offer to record it.
            IsPosted = false;
            SalesOrderNumber = string.Empty;
            Reference = string.Empty;
            IsDisabledSalesOrderNumber = true;
            // The PL_MinDate and PL_MaxDate pair is overwritten at once by the session limits, so
            // the range ends as dteEarliestAllowed to dteMaximumAllowed.
            DocumentMinDate = SystemVariables.PL_MinDate;
            DocumentMaxDate = SystemVariables.PL_MaxDate;
            DocumentMinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
            DocumentMaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
            // Both the document date and the requested date start at the session date.
            DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            RequestedDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            DeliveryInfo = string.Empty;
            IsEnableAdjust = false;
            IsEnableRemoveFile = false;
            _isAdjusting = false;
            CustomerNumber = string.Empty;
            CustomerInfo = string.Empty;

            //Clears the entities data and adds an empty entity collection back
            StockPickTicketsDTEntities.Clear();
            // The old collection is emptied first, then the grid gets a new collection with one
            // blank line; anything still holding the old instance sees it empty.
            StockPickTicketsDTEntities = new ObservableCollection<PickTicketsDTEntity> { new PickTicketsDTEntity() };
            if (_serialTypes)
                IsPickStatusVisible = true;
            else
                IsPickStatusVisible = false;

            IsAllowEditing = false;
            IsEnableDocNavigation = false;
            // Starts true for each document and is switched off only by
            // LoadDocumentForConversionDetails.
            _isPickingAllow = true;
            _isInvEntries = false;
            // Restarts at 0 so the next load numbers its lines from 1.
            _rowId = 0;
            // A fresh GUID keeps files attached to a new, unrecorded document apart from those of
            // any earlier one.
            TempGuid = Guid.NewGuid().ToString();

            // The bin lists are emptied in place rather than replaced.
            if (_invBinExtEntities != null)
                _invBinExtEntities.Clear();
            if (_invBinExtRowId != null)
                _invBinExtRowId.Clear();
            if (_invBinExtTemp != null)
                _invBinExtTemp.Clear();
            return true;
        }

        /// <summary>
        /// Switches to the recorded layout: read-only grid and date, Adjust and navigation on, and
        /// Record off. Remove is on only for users with the WHStockPickRemove right. Used after
        /// loads and after a successful record.
        /// </summary>
        private void LockDownAfterRecord()
        {
            IsPosted = true;
            IsEnableDocumentDate = false;
            IsAllowEditing = false;
            IsEnableAdjust = true;
            IsEnableFileRecord = false;
            IsEnableDocNavigation = true;
            IsEnableRemoveFile = CommonProperties.PL_oCurrentUser.WHStockPickRemove;
        }

        /// <summary>
        /// Shows who entered the recorded pick. Both failure cases throw into the method's own
        /// catch, which shows them in the error dialog.
        /// </summary>
        private async void DisplayUserEntered()
        {
            try
            {
                if (!IsPosted)
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);

                var _pickTicketsEntity = await _stockPickDb.GetStockPickUserData(DocumentNumber);
                if (_pickTicketsEntity == null)
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                OpenUserEntered(_pickTicketsEntity.UserName, _pickTicketsEntity.SystemDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Does nothing when no view is listening.
        /// </summary>
        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
                EventOpenUserEnteredForm(user, entryDate);
        }

        /// <summary>
        /// Does nothing when no view is listening.
        /// </summary>
        private void OpenFormSetup()
        {
            if (EventOpenFormSetupForm != null)
                EventOpenFormSetupForm();
        }

        /// <summary>
        /// Does nothing when no view is listening.
        /// </summary>
        private void OpenPriceCheck()
        {
            if (EventOpenPriceCheckForm != null)
                EventOpenPriceCheckForm();
        }

        /// <summary>
        /// _isRecordInProgress blocks a second click while recording. The flag is released when
        /// recording finishes.
        /// </summary>
        private async void FileRecordClick()
        {
            if (_isRecordInProgress)
                return;
            try
            {
                _isRecordInProgress = true;
                await FileRecord();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isRecordInProgress = false;
            }

        }

        /// <summary>
        /// Validates the grid and hands it to ProcessDocument. Every failure, including a declined
        /// date confirmation, ends without recording and leaves IsPosted unchanged; the print,
        /// preview and email paths test IsPosted afterwards.
        /// </summary>
        private async Task FileRecord()
        {
            try
            {
                // A document date more than seven days after the session date needs confirmation:
                // exactly seven days passes silently, while eight days asks.
                if (
                    DocumentDate > NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(7) &&
                    MessageBox.Show(SystemVariables.TransactionDateBeyondMessage, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes
                   )
                    return;

                // The same rule applies to dates more than seven days before the session date.
                if (
                    DocumentDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(-7) &&
                    MessageBox.Show(SystemVariables.TransactionDateBeforeMessage, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes
                   )
                    return;

                // Becomes true as soon as any line has a non-empty part number.
                var _isPartNumberBlank = false;

                foreach (var i in StockPickTicketsDTEntities)
                {
                    if (i.PartNumber.Length > 0)
                        _isPartNumberBlank = true;

                    // A serial-tracked line with a positive picked quantity must have UserData and
                    // must not be Unassigned. Otherwise AssignedSerialLotNumbersBlank is thrown
                    // with its LineNo, unless StockQty is below 0.
                    if (i.IsInventorySerialType && i.QuantityPicked > 0)
                    {
                        if (i.UserData == null || i.PickStatus == "Unassigned")
                        {
                            if (!(i.StockQty < 0))
                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.AssignedSerialLotNumbersBlank, i.LineNo));
                        }
                    }
                }

                // This branch runs only when no line has a part number, so the filtered collection
                // is empty and InvalidLineMessage is thrown.
                if (!_isPartNumberBlank)
                {
                    StockPickTicketsDTEntities = new ObservableCollection<PickTicketsDTEntity>(StockPickTicketsDTEntities.Where(s => !string.IsNullOrEmpty(s.PartNumber)));
                    if (StockPickTicketsDTEntities.Count == 0)
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);
                }

                // All inventory rows are read once and then searched in memory for each line.
                var arrInventoryData = await _stockPickDb.GetAllInventoryData();
                var arrInventoryExtData = await _stockPickDb.GetAllInventoryExtData();
                foreach (var i in StockPickTicketsDTEntities.ToList())
                {
                    // When negative inventory is not allowed, lines with a positive quantity whose
                    // item Type is 4 need a positive on-hand amount at the line's location. A
                    // missing row reads as 0 through FirstOrDefault and also fails. Example: on
                    // hand of -2 or 0 throws with the item number, while 5 passes.
                    if (!_allowNegInv)
                    {
                        if (i.QuantityPicked > 0 || i.Quantity > 0)
                        {
                            if (arrInventoryData.Where(y => y.PartNumber == i.PartNumber).Select(x => x.Type).FirstOrDefault() == 4)
                            {
                                decimal onHandQty = 0;
                                if (arrInventoryExtData.Where(x => x.LocName == i.Location && x.PartNumber == i.PartNumber).Select(x => x.OnHand).FirstOrDefault() != decimal.Zero)
                                    onHandQty = arrInventoryExtData.Where(x => x.LocName == i.Location && x.PartNumber == i.PartNumber).Select(x => x.OnHand).FirstOrDefault();

                                if (onHandQty <= 0)
                                    throw new InvalidUserOperationException("Item Number: " + i.PartNumber + " On Hand: " + onHandQty);
                            }
                        }
                    }
                }

                if (StockPickTicketsDTEntities.Count == 0)
                    throw new InvalidUserOperationException(ExceptionMessage.TransactionCancledMessage);

                // Reached only after every check above has passed.
                await ProcessDocument();
            }
            catch (Exception ex)
            {
                // Errors are shown here and not rethrown, so FileRecordClick's own catch does not
                // see them.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sends the whole pick to the repository, then reloads its stored serial rows into
        /// _serialNumberAdjusts and locks the form. A failure is shown and skips
        /// LockDownAfterRecord, so IsPosted stays as it was.
        /// </summary>
        private async Task ProcessDocument()
        {
            try
            {
                // The repository takes a List, so the grid lines are copied into one.
                var entity = new List<PickTicketsDTEntity>();
                entity.AddRange(StockPickTicketsDTEntities);

                // Arguments include the current user, today's date, the document date, the notes,
                // the lines, the file key, the per-row bin issues, and the picking, adjust and
                // inventory flags.
                await _stockPickDb.ProcessDocument(CommonProperties.PL_oCurrentUser.UserName,
                                                   DateTime.Today,
                                                   DocumentDate,
                                                   DocumentNumber,
                                                   StockPickNotes,
                                                   entity,
                                                   TempGuid,
                                                   _invBinExtRowId,
                                                   _isPickingAllow,
                                                   _isAdjusting,
                                                   CustomerNumber,
                                                   _serialNumberAdjusts,
                                                   _isInvEntries);

                // The list sent above is replaced, not cleared, before being refilled from the
                // stored rows.
                _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();

                var pickTicketsDetailsSerialEntities = await _stockPickDb.GetPickTicketsDetailSerialData(DocumentNumber, true);
                ObservableCollection<PickTicketsDTSerialEntity> _observablePickTicketsDetailsSerial = new ObservableCollection<PickTicketsDTSerialEntity>(pickTicketsDetailsSerialEntities);

                foreach (var i in StockPickTicketsDTEntities)
                {
                    if (i.IsInventorySerialType)
                    {
                        var inventorySerialType = i.SerialLotType;
                        // Rows are matched on LineNo; the expiry branch differs from the other
                        // only in also copying ExpiryDate.
                        foreach (var item in _observablePickTicketsDetailsSerial.Where(x => x.LineNo == i.LineNo).ToList())
                        {
                            if (item.IsExpiryDate)
                            {
                                _serialNumberAdjusts.Add(new SerialNumberAdjustEntity
                                {
                                    SerialNumber = item.SerialNumber,
                                    Location = i.Location,
                                    Quantity = item.Quantity,
                                    Unit = item.Unit,
                                    IsExpiryDateExists = item.IsExpiryDate,
                                    ExpiryDate = item.ExpiryDate,
                                    SerialLotType = inventorySerialType,
                                    IsDimensionExists = item.IsDimensionExists,
                                    Dimension = item.Dimension,
                                    Bin = item.BinCode,
                                    BinID = item.BinId,
                                    PartNumber = item.PartNumber,
                                    LineNumber = item.LineNo
                                });
                            }

                            else
                            {
                                _serialNumberAdjusts.Add(new SerialNumberAdjustEntity
                                {
                                    SerialNumber = item.SerialNumber,
                                    Location = i.Location,
                                    Quantity = item.Quantity,
                                    Unit = item.Unit,
                                    IsExpiryDateExists = item.IsExpiryDate,
                                    SerialLotType = inventorySerialType,
                                    IsDimensionExists = item.IsDimensionExists,
                                    Dimension = item.Dimension,
                                    Bin = item.BinCode,
                                    BinID = item.BinId,
                                    PartNumber = item.PartNumber,
                                    LineNumber = item.LineNo
                                });
                            }
                        }
                    }
                }
                // Sets IsPosted to true, which the print paths check after awaiting FileRecord.
                LockDownAfterRecord();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The four navigation commands call Navigate with fixed flags: previous or next document
        /// for this customer, or previous or next by number.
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

        /// <summary>
        /// Asks the repository for the neighbouring document, by customer or by number, starting
        /// from the current DocumentNumber. A null result shows a message and keeps the current
        /// document.
        /// </summary>
        private async void Navigate(bool isPrevious, bool isCustomer)
        {
            try
            {
                string pickTicketsDocId;
                if (isCustomer)
                    pickTicketsDocId = await _stockPickDb.NavigateDocumentNumberByCustomer(CustomerNumber, DocumentNumber, isPrevious);
                else
                    pickTicketsDocId = await _stockPickDb.NavigateDocumentNumberByNumber(DocumentNumber, isPrevious);
                if (pickTicketsDocId == null)
                {
                    MessageBox.Show(isCustomer ? SystemVariables.NoDocumentCustomerMessage : SystemVariables.NoDocumentMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }
                // The current form is cleared without the discard prompt, then the found pick
                // loads in the background, since LoadStockPick is async void.
                ClearData(true);
                LoadStockPick(pickTicketsDocId);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Removal needs a posted document, the WHStockPickRemove right and a Yes answer; if any of
        /// these is missing, nothing happens.
        /// </summary>
        private void RemoveStockPick()
        {
            if (!IsPosted)
                return;
            if (!CommonProperties.PL_oCurrentUser.WHStockPickRemove)
                return;
            if (MessageBox.Show(SystemVariables.RemoveStockPick, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
                return;
            RemoveDocument();
        }

        /// <summary>
        /// Sends the lines and the serial adjustment rows kept since loading or recording to the
        /// repository. ClearData runs after success and failure alike; on failure it runs in the
        /// catch and once more after it.
        /// </summary>
        private async void RemoveDocument()
        {
            try
            {
                var entity = new List<PickTicketsDTEntity>();
                entity.AddRange(StockPickTicketsDTEntities);

                await _stockPickDb.RemoveStockPick(DocumentNumber,
                                                   CommonProperties.PL_oCurrentUser.UserName,
                                                   _isPickingAllow,
                                                   DocumentDate,
                                                   CustomerNumber,
                                                   _serialNumberAdjusts,
                                                   entity);
            }
            catch (Exception ex)
            {
                ClearData(true);
                ErrorDialog.ShowDialog(ex, false);
            }
            ClearData(true);
        }

        /// <summary>
        /// Grid edit hook. It passes false, so mismatches between the quantity and the assigned
        /// serials are reported.
        /// </summary>
        private void AfterEdit()
        {
            AfterEditUserData(false);
        }

        /// <summary>
        /// Normalises the selected line's edited picked quantity, recomputes StockQty and rechecks
        /// the bin. For serial-tracked lines it also compares the new stock quantity with what is
        /// assigned; IsSerialLot true skips that comparison.
        /// </summary>
        private void AfterEditUserData(bool IsSerialLot = false)
        {
            // The value is rounded to 2 places first, so 3.456 becomes 3.46.
            SelectedStockPickTicketsDTEntity.QuantityPicked = Math.Round(Convert.ToDecimal(SelectedStockPickTicketsDTEntity.QuantityPicked), 2);

            // The sign is forced to follow Quantity. Example: Quantity 5 with an entry of -2 gives
            // 2; Quantity -5 with 3 gives -3; Quantity 0 leaves the entry alone.
            if (SelectedStockPickTicketsDTEntity.Quantity > 0 && SelectedStockPickTicketsDTEntity.QuantityPicked < 0)
                SelectedStockPickTicketsDTEntity.QuantityPicked = SelectedStockPickTicketsDTEntity.QuantityPicked * -1;
            else if (SelectedStockPickTicketsDTEntity.Quantity < 0 && SelectedStockPickTicketsDTEntity.QuantityPicked > 0)
                SelectedStockPickTicketsDTEntity.QuantityPicked = SelectedStockPickTicketsDTEntity.QuantityPicked * -1;

            // The size is then capped at Quantity: Quantity 5 with an entry of 7.46 gives 5, and
            // Quantity -5 with -8 gives -5.
            if (SelectedStockPickTicketsDTEntity.Quantity > 0 && SelectedStockPickTicketsDTEntity.QuantityPicked > SelectedStockPickTicketsDTEntity.Quantity)
                SelectedStockPickTicketsDTEntity.QuantityPicked = SelectedStockPickTicketsDTEntity.Quantity;
            else if (SelectedStockPickTicketsDTEntity.Quantity < 0 && SelectedStockPickTicketsDTEntity.QuantityPicked < SelectedStockPickTicketsDTEntity.Quantity)
                SelectedStockPickTicketsDTEntity.QuantityPicked = SelectedStockPickTicketsDTEntity.Quantity;

            // StockQty follows the capped value; for example, 5 picked with SellFromStock 12 gives
            // 60.
            SelectedStockPickTicketsDTEntity.StockQty = SelectedStockPickTicketsDTEntity.QuantityPicked * SelectedStockPickTicketsDTEntity.SellFromStock;
            // Runs before the serial check. If it moves the line to another bin it clears
            // UserData, and the comparison below is then skipped.
            CheckQtyAvailableInBin(StockPickTicketsDTEntities.IndexOf(SelectedStockPickTicketsDTEntity));
            if (SelectedStockPickTicketsDTEntity.IsInventorySerialType)
            {
                var _lotSerialUserData = new ObservableCollection<SerialNumberEntity>();
                if (SelectedStockPickTicketsDTEntity != null && SelectedStockPickTicketsDTEntity.UserData != null)
                {
                    foreach (var item in SelectedStockPickTicketsDTEntity.UserData)
                    {
                        _lotSerialUserData.Add(item);
                    }
                }
                if (_lotSerialUserData != null && _lotSerialUserData.Count > 0)
                {
                    // Example: 4 assigned against a StockQty of 6 shows the increased message, and
                    // 8 assigned shows the decreased message. Either way, the picker reopens
                    // through RefreshSerialNumbers.
                    decimal assigned = 0;
                    foreach (SerialNumberEntity item in _lotSerialUserData)
                    {
                        assigned += item.Quantity;
                    }

                    if (!IsSerialLot && SelectedStockPickTicketsDTEntity.StockQty != assigned)
                    {
                        if (SelectedStockPickTicketsDTEntity.StockQty > assigned)
                        {
                            MessageBox.Show(SystemVariables.QuantityIncreasedMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        }

                        else if (SelectedStockPickTicketsDTEntity.StockQty < assigned)
                        {
                            MessageBox.Show(SystemVariables.QuantityDecreasedMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        }

                        RefreshSerialNumbers();
                    }
                }
            }
        }

        /// <summary>
        /// Prepares and opens the serial or lot picker for the selected line. It reads the part's
        /// serial settings, collects serials already used on other lines, builds the editable rows
        /// and raises EventOpenSerialNumbersForm. Nothing happens when the part is not
        /// serial-tracked or has no settings row.
        /// </summary>
        private async void RefreshSerialNumbers()
        {
            try
            {
                var inventorySerialTypes = await _stockPickDb.GetInventorySerialTypeData(SelectedStockPickTicketsDTEntity.PartNumber);
                var inventorySerialTypesData = new ObservableCollection<InventorySerialTypesEntity>(inventorySerialTypes);
                bool isInventorySerialType = false;
                bool isMethod = false;
                int minimum = 0;
                int maximum = 0;
                int format = 0;
                int type = 0;
                int expiryDateAuth = 0;
                bool isExpiryDate = false;
                string unit = string.Empty;
                string inventorySerialType = string.Empty;
                string dimentionProCode = string.Empty;
                var isDimentions = SelectedStockPickTicketsDTEntity.IsDimensionExist;
                var _invExtBinEntities = new List<InvExtBinEntity>();

                // Only the first settings row is used. Without one, every setting keeps its
                // default above and isInventorySerialType stays false.
                var _serialNumbersEntity = inventorySerialTypesData.FirstOrDefault();
                if (_serialNumbersEntity != null)
                {
                    isInventorySerialType = _serialNumbersEntity.IsInventorySerialType;
                    isMethod = _serialNumbersEntity.IsMethod;
                    minimum = _serialNumbersEntity.Minimum;
                    maximum = _serialNumbersEntity.Maximum;
                    format = _serialNumbersEntity.Format;
                    type = _serialNumbersEntity.Type;
                    isExpiryDate = _serialNumbersEntity.IsTrackExpiryDate;
                    unit = _serialNumbersEntity.BuyUnit;
                    expiryDateAuth = _serialNumbersEntity.ExpiryDateAuthAD;
                    inventorySerialType = _serialNumbersEntity.InventorySerialType;
                    // The dimension code is passed only for lines with dimensions.
                    dimentionProCode = isDimentions ? _serialNumbersEntity.DimProCode : string.Empty;
                }

                if (isInventorySerialType)
                {
                    List<KeyValuePair<string, string>> serialNumberList = new List<KeyValuePair<string, string>>();
                    // Each other Assigned line contributes pairs of serial number and part number.
                    // The selected line is skipped by comparing the 1-based grid position with its
                    // LineNo.
                    for (int i = 1; i <= StockPickTicketsDTEntities.Count; i++)
                    {
                        if (i != SelectedStockPickTicketsDTEntity.LineNo && StockPickTicketsDTEntities[i - 1].PickStatus != null && StockPickTicketsDTEntities[i - 1].PickStatus.ToString() == "Assigned")
                        {
                            ObservableCollection<SerialNumberEntity> lotSerialUserData = new ObservableCollection<SerialNumberEntity>();
                            lotSerialUserData = new ObservableCollection<SerialNumberEntity>(StockPickTicketsDTEntities[i - 1].UserData); if (lotSerialUserData != null)
                                for (int y = 1; y <= lotSerialUserData.Count; y++)
                                {
                                    serialNumberList.Add(new KeyValuePair<string, string>(lotSerialUserData[y - 1].SerialNumber, StockPickTicketsDTEntities[i - 1].PartNumber));
                                }
                        }
                    }
                    // Bins already issued to this line are the entries of _invBinExtRowId with a
                    // positive IssueQty for the RowId of the grid line at position LineNo - 1.
                    _invExtBinEntities = new List<InvExtBinEntity>(_invBinExtRowId.Where(x => x.RowId == StockPickTicketsDTEntities.ElementAt(SelectedStockPickTicketsDTEntity.LineNo - 1).RowId && x.IssueQty > 0));
                    var stockQty = SelectedStockPickTicketsDTEntity.StockQty;
                    int index = 1;
                    // The picker is created for an Adjustment transaction, with the line's
                    // StockQty, the part's limits and format, and the line's BinId as text.
                    objSerialNumbersPickersViewModel = new SerialNumbersPickersViewModel(false,
                                                                                         DocumentNumber,
                                                                                         SelectedStockPickTicketsDTEntity.LineNo,
                                                                                         SelectedStockPickTicketsDTEntity.PartNumber,
                                                                                         SelectedStockPickTicketsDTEntity.Location,
                                                                                         stockQty,
                                                                                         minimum,
                                                                                         maximum,
                                                                                         format,
                                                                                         isMethod,
                                                                                         type,
                                                                                         isExpiryDate,
                                                                                         expiryDateAuth,
                                                                                         TranTypeSerialNumbers.Adjustment,
                                                                                         string.Empty,
                                                                                         inventorySerialType,
                                                                                         dimentionProCode,
                                                                                         isDimentions,
                                                                                         false,
                                                                                         false,
                                                                                         true,
                                                                                         false,
                                                                                         Convert.ToString(SelectedStockPickTicketsDTEntity.BinId),
                                                                                         false,
                                                                                         false,
                                                                                         false,
                                                                                         _invExtBinEntities,
                                                                                         false,
                                                                                         false,
                                                                                         false,
                                                                                         false);
                    // Running offset into the blank rows when they are spread over several bins.
                    decimal defaultIssueQty = 0;
                    SerialNumbersEntities.Clear();
                    objSerialNumbersPickersViewModel._serialNumberList = serialNumberList;
                    objSerialNumbersPickersViewModel.pickTicketNumber = DocumentNumber;
                    // With no assignments yet, blank rows are generated; otherwise the existing
                    // rows are copied in the else branch.
                    if (SelectedStockPickTicketsDTEntity.UserData == null)
                    {
                        objSerialNumbersPickersViewModel.unassigned = stockQty;
                        // Lots (type 1) get one blank row when the line has a single bin, or one
                        // row per issued bin when BinId holds a comma-joined list. A null BinId
                        // gets no row.
                        if (type == 1)
                        {
                            if (SelectedStockPickTicketsDTEntity.BinId != null)
                            {
                                if (!Convert.ToString(SelectedStockPickTicketsDTEntity.BinId).Contains(','))
                                {
                                    var defaultSerialNo = new SerialNumberEntity();
                                    defaultSerialNo.Bin = Convert.ToString(SelectedStockPickTicketsDTEntity.Bin);
                                    defaultSerialNo.BinId = SelectedStockPickTicketsDTEntity.BinId;
                                    defaultSerialNo.Location = SelectedStockPickTicketsDTEntity.Location;
                                    defaultSerialNo.SerialNumber = string.Empty;
                                    defaultSerialNo.Quantity = 0;
                                    defaultSerialNo.Unit = unit;
                                    defaultSerialNo.ExpiryDate = DateTime.Now;
                                    defaultSerialNo.OldSerialNumber = string.Empty;
                                    defaultSerialNo.OldQuantity = 0;
                                    defaultSerialNo.OldExpiryDate = DateTime.Now;
                                    defaultSerialNo.SerialLotType = type;
                                    defaultSerialNo.LineNumber = SelectedStockPickTicketsDTEntity.LineNo;
                                    SerialNumbersEntities.Add(defaultSerialNo);
                                }
                                else
                                {
                                    for (int i = 0; i < _invExtBinEntities.Count; i++)
                                    {
                                        var defaultSerialNo = new SerialNumberEntity();
                                        if (i == 0)
                                        {
                                            defaultSerialNo.Bin = _invExtBinEntities[i].BinCode;
                                            defaultSerialNo.BinId = _invExtBinEntities[i].BinId;
                                        }
                                        else
                                        {
                                            index++;
                                            defaultSerialNo.Bin = _invExtBinEntities[i].BinCode;
                                            defaultSerialNo.BinId = _invExtBinEntities[i].BinId;
                                        }
                                        defaultSerialNo.Location = SelectedStockPickTicketsDTEntity.Location;
                                        defaultSerialNo.SerialNumber = string.Empty;
                                        defaultSerialNo.Quantity = 0;
                                        defaultSerialNo.Unit = unit;
                                        defaultSerialNo.ExpiryDate = DateTime.Now;
                                        defaultSerialNo.OldSerialNumber = string.Empty;
                                        defaultSerialNo.OldQuantity = 0;
                                        defaultSerialNo.OldExpiryDate = DateTime.Now;
                                        defaultSerialNo.SerialLotType = type;
                                        defaultSerialNo.LineNumber = SelectedStockPickTicketsDTEntity.LineNo;
                                        SerialNumbersEntities.Add(defaultSerialNo);
                                    }
                                }
                            }
                        }
                        else
                        {
                            // Serials get one row of quantity 1 per stock unit, and dimension
                            // lines get one row of quantity 0 per issued bin. The decimal bound
                            // rounds up: a stockQty of 3 gives 3 rows, and 2.5 also gives 3 rows
                            // (i = 0, 1, 2).
                            decimal boundCount = isDimentions ? _invExtBinEntities.Count : stockQty;
                            for (int i = 0; i < boundCount; i++)
                            {
                                var defaultSerialNo = new SerialNumberEntity();
                                defaultSerialNo.Location = SelectedStockPickTicketsDTEntity.Location;
                                defaultSerialNo.SerialNumber = string.Empty;
                                defaultSerialNo.Quantity = isDimentions ? 0 : 1;
                                defaultSerialNo.Unit = unit;
                                defaultSerialNo.ExpiryDate = DateTime.Now;
                                defaultSerialNo.OldSerialNumber = string.Empty;
                                defaultSerialNo.OldQuantity = 0;
                                defaultSerialNo.OldExpiryDate = DateTime.Now;
                                defaultSerialNo.SerialLotType = type;
                                defaultSerialNo.LineNumber = SelectedStockPickTicketsDTEntity.LineNo;
                                defaultSerialNo.Bin = string.Empty;
                                defaultSerialNo.BinId = string.Empty;
                                // Each blank row starts in the line's bin when the line has
                                // exactly one bin.
                                if (SelectedStockPickTicketsDTEntity.BinId != null && !Convert.ToString(SelectedStockPickTicketsDTEntity.BinId).Contains(','))
                                {
                                    defaultSerialNo.Bin = Convert.ToString(SelectedStockPickTicketsDTEntity.Bin);
                                    defaultSerialNo.BinId = Convert.ToString(SelectedStockPickTicketsDTEntity.BinId);
                                }
                                SerialNumbersEntities.Add(defaultSerialNo);
                            }
                            // Issued bins then overwrite the rows' bins. For dimensions, bin i
                            // goes to row i; otherwise bins fill blocks of rows by IssueQty.
                            // Example: bins issuing 2 and 1 put the first bin on rows 0 and 1 and
                            // the second on row 2.
                            for (int i = 0; i < _invExtBinEntities.Count; i++)
                            {
                                if (isDimentions)
                                {
                                    SerialNumbersEntities[i].Bin = _invExtBinEntities[i].BinCode;
                                    SerialNumbersEntities[i].BinId = _invExtBinEntities[i].BinId;
                                }
                                else if (i == 0)
                                {
                                    for (int k = 0; k < _invExtBinEntities[i].IssueQty; k++)
                                    {
                                        SerialNumbersEntities[k].Bin = _invExtBinEntities[i].BinCode;
                                        SerialNumbersEntities[k].BinId = _invExtBinEntities[i].BinId;
                                    }
                                    defaultIssueQty += _invExtBinEntities[i].IssueQty;
                                }
                                else
                                {
                                    // The block for this bin starts at defaultIssueQty, the total
                                    // issued by earlier bins.
                                    for (int k = (int)defaultIssueQty; k < _invExtBinEntities[i].IssueQty + defaultIssueQty; k++)
                                    {
                                        SerialNumbersEntities[k].Bin = _invExtBinEntities[i].BinCode;
                                        SerialNumbersEntities[k].BinId = _invExtBinEntities[i].BinId;
                                    }
                                    defaultIssueQty += _invExtBinEntities[i].IssueQty;
                                }
                            }
                        }
                    }
                    else
                    {
                        // Existing assignments are copied with Old values equal to the current
                        // ones; AfterPickingSerialNumber uses them to tell changed rows from
                        // unchanged ones.
                        ObservableCollection<SerialNumberEntity> _lotSerialUserData = new ObservableCollection<SerialNumberEntity>();
                        _lotSerialUserData = new ObservableCollection<SerialNumberEntity>(SelectedStockPickTicketsDTEntity.UserData);
                        objSerialNumbersPickersViewModel.unassigned = stockQty;
                        decimal assigned = 0;
                        for (int i = 0; i < _lotSerialUserData.Count; i++)
                        {
                            assigned += _lotSerialUserData[i].Quantity;
                            SerialNumbersEntities.Add(new SerialNumberEntity
                            {
                                Location = SelectedStockPickTicketsDTEntity.Location,
                                LastDoc = _lotSerialUserData[i].LastDoc != string.Empty ? _lotSerialUserData[i].LastDoc : string.Empty,
                                SerialNumber = _lotSerialUserData[i].SerialNumber,
                                Bin = _lotSerialUserData[i].Bin,
                                BinId = _lotSerialUserData[i].BinId,
                                Quantity = _lotSerialUserData[i].Quantity,
                                Unit = _lotSerialUserData[i].Unit,
                                ExpiryDate = isExpiryDate ? _lotSerialUserData[i].ExpiryDate : DateTime.Now,
                                OldSerialNumber = _lotSerialUserData[i].SerialNumber,
                                OldQuantity = _lotSerialUserData[i].Quantity,
                                OldExpiryDate = isExpiryDate ? _lotSerialUserData[i].ExpiryDate : DateTime.Now,
                                SerialLotType = _lotSerialUserData[i].SerialLotType,
                                LineNumber = _lotSerialUserData[i].LineNumber,
                                Dimension = _lotSerialUserData[i].IsDimensionExists ? _lotSerialUserData[i].Dimension : string.Empty
                            });
                        }

                        // When less than StockQty is assigned and the line has no dimensions, rows
                        // are added to make up the difference. Lots get one blank row, and serials
                        // get StockQty minus the existing row count. Example: a StockQty of 5 with
                        // 3 rows adds 2.
                        if (stockQty > assigned && !isDimentions)
                        {
                            if (type == 1)
                            {
                                // The lot row is added only when at least one assigned row was
                                // copied above.
                                if (SerialNumbersEntities != null && SerialNumbersEntities.Count > 0)
                                {
                                    var defaultSerialNo = new SerialNumberEntity();
                                    defaultSerialNo.Location = SelectedStockPickTicketsDTEntity.Location;
                                    defaultSerialNo.SerialNumber = string.Empty;
                                    defaultSerialNo.Bin = string.Empty;
                                    defaultSerialNo.BinId = string.Empty;
                                    if (SelectedStockPickTicketsDTEntity.BinId != null && !Convert.ToString(SelectedStockPickTicketsDTEntity.BinId).Contains(','))
                                    {
                                        defaultSerialNo.Bin = Convert.ToString(SelectedStockPickTicketsDTEntity.Bin);
                                        defaultSerialNo.BinId = Convert.ToString(SelectedStockPickTicketsDTEntity.BinId);
                                    }
                                    defaultSerialNo.Quantity = 0;
                                    defaultSerialNo.Unit = unit;
                                    defaultSerialNo.ExpiryDate = DateTime.Now;
                                    defaultSerialNo.OldSerialNumber = string.Empty;
                                    defaultSerialNo.OldQuantity = 0;
                                    defaultSerialNo.OldExpiryDate = DateTime.Now;
                                    defaultSerialNo.SerialLotType = type;
                                    defaultSerialNo.LineNumber = SelectedStockPickTicketsDTEntity.LineNo;
                                    SerialNumbersEntities.Add(defaultSerialNo);
                                }
                            }
                            else
                            {
                                for (decimal i = 0; i < (stockQty - _lotSerialUserData.Count); i++)
                                {
                                    var defaultSerialNo = new SerialNumberEntity();
                                    defaultSerialNo.Location = SelectedStockPickTicketsDTEntity.Location;
                                    defaultSerialNo.SerialNumber = string.Empty;
                                    if (SelectedStockPickTicketsDTEntity.BinId != null && !Convert.ToString(SelectedStockPickTicketsDTEntity.BinId).Contains(','))
                                    {
                                        defaultSerialNo.Bin = Convert.ToString(SelectedStockPickTicketsDTEntity.Bin);
                                        defaultSerialNo.BinId = Convert.ToString(SelectedStockPickTicketsDTEntity.BinId);
                                    }
                                    defaultSerialNo.Quantity = isDimentions ? 0 : 1;
                                    defaultSerialNo.Unit = unit;
                                    defaultSerialNo.ExpiryDate = DateTime.Now;
                                    defaultSerialNo.OldSerialNumber = string.Empty;
                                    defaultSerialNo.OldQuantity = 0;
                                    defaultSerialNo.OldExpiryDate = DateTime.Now;
                                    defaultSerialNo.SerialLotType = type;
                                    defaultSerialNo.LineNumber = SelectedStockPickTicketsDTEntity.LineNo;
                                    SerialNumbersEntities.Add(defaultSerialNo);
                                }
                            }
                        }
                    }
                    // The picker's own list is cleared and then set to this view model's
                    // collection. After the picker closes, AfterPickingSerialNumber reads
                    // SerialNumbersEntities, not the picker.
                    objSerialNumbersPickersViewModel.SerialNumbersItemEntities.Clear();
                    objSerialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumbersEntities;
                    objSerialNumbersPickersViewModel._serialNumberList = serialNumberList;
                    // The picker opens only when the view handles the event; the focus event
                    // follows either way.
                    if (EventOpenSerialNumbersForm != null)
                        EventOpenSerialNumbersForm(objSerialNumbersPickersViewModel,
                                                   false,
                                                   DocumentNumber,
                                                   SelectedStockPickTicketsDTEntity.LineNo,
                                                   SelectedStockPickTicketsDTEntity.PartNumber,
                                                   SelectedStockPickTicketsDTEntity.Location,
                                                   stockQty,
                                                   minimum,
                                                   maximum,
                                                   format,
                                                   isMethod,
                                                   type,
                                                   isExpiryDate,
                                                   expiryDateAuth,
                                                   TranTypeSerialNumbers.Adjustment,
                                                   string.Empty,
                                                   string.Empty,
                                                   dimentionProCode,
                                                   isDimentions);
                    if (EventFocussedGridCell != null)
                        EventFocussedGridCell();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Called when the serial picker closes. With isOk, the picker's rows become the line's
        /// UserData; without it, the existing UserData is recounted. Either way, when the total
        /// differs from quantity, QuantityPicked is recomputed from the total and AfterEditUserData
        /// runs again.
        /// </summary>
        public void AfterPickingSerialNumber(bool posted,
                                      string documentNumber,
                                      int lineNo,
                                      string partNumber,
                                      string location,
                                      decimal quantity,
                                      int minCharacters,
                                      int maxCharacters,
                                      int serialNumFormat,
                                      bool assignMethod,
                                      int serialLotType,
                                      bool trackExpiryDate,
                                      int expiryDateAuthorization,
                                      TranTypeSerialNumbers tranTypes,
                                      string poNumber,
                                      string inventorySerialType,
                                      string dimentionProCode,
                                      bool isDimensions,
                                      bool isOk)
        {
            if (isOk)
            {
                decimal _assigned = 0;
                var _lotSerialUserData = new ObservableCollection<SerialNumberEntity>();
                for (int i = 0; i < SerialNumbersEntities.Count; i++)
                {
                    // Each row's quantity adds to the assigned total.
                    _assigned += SerialNumbersEntities[i].Quantity;
                    var _pageSerials = new SerialNumberEntity();
                    _pageSerials.LastDoc = SerialNumbersEntities[i].LastDoc != null ? SerialNumbersEntities[i].LastDoc : string.Empty;
                    _pageSerials.SerialNumber = SerialNumbersEntities[i].SerialNumber;
                    _pageSerials.Quantity = SerialNumbersEntities[i].Quantity;
                    _pageSerials.Unit = SerialNumbersEntities[i].Unit;
                    _pageSerials.IsExpiryDateExists = trackExpiryDate;
                    _pageSerials.ExpiryDate = SerialNumbersEntities[i].ExpiryDate;
                    _pageSerials.SerialLotType = SerialNumbersEntities[i].SerialLotType;
                    _pageSerials.LineNumber = SerialNumbersEntities[i].LineNumber;
                    _pageSerials.IsDimensionExists = isDimensions;
                    _pageSerials.Dimension = SerialNumbersEntities[i].Dimension;
                    // Old values are kept only when the serial number changed, compared without
                    // regard to case; an unchanged or new row gets empty Old values. Example:
                    // editing A1 to a1 counts as unchanged.
                    if (!string.IsNullOrEmpty(SerialNumbersEntities[i].OldSerialNumber))
                    {
                        if (string.Compare(SerialNumbersEntities[i].SerialNumber, SerialNumbersEntities[i].OldSerialNumber, true) != 0)
                        {
                            _pageSerials.OldSerialNumber = SerialNumbersEntities[i].OldSerialNumber;
                            _pageSerials.OldQuantity = SerialNumbersEntities[i].OldQuantity;
                            _pageSerials.OldExpiryDate = SerialNumbersEntities[i].OldExpiryDate;
                        }
                        else
                        {
                            _pageSerials.OldSerialNumber = string.Empty;
                            _pageSerials.OldQuantity = 0;
                            _pageSerials.OldExpiryDate = DateTime.Now;
                        }
                    }
                    else
                    {
                        _pageSerials.OldSerialNumber = string.Empty;
                        _pageSerials.OldQuantity = 0;
                        _pageSerials.OldExpiryDate = DateTime.Now;
                    }
                    _pageSerials.Bin = Convert.ToString(SerialNumbersEntities[i].Bin);
                    // BinId is converted to a long here.
                    _pageSerials.BinId = Convert.ToInt64(SerialNumbersEntities[i].BinId);
                    _pageSerials.InvSerialType = inventorySerialType;
                    _lotSerialUserData.Add(_pageSerials);
                }
                SelectedStockPickTicketsDTEntity.UserData = new List<SerialNumberEntity>(_lotSerialUserData);
                SelectedStockPickTicketsDTEntity.PickStatus = "Assigned";
                // Example: 4 assigned with SellFromStock 2, against a quantity of 6, gives
                // QuantityPicked 2, or -2 when it was negative.
                if (quantity != _assigned)
                {
                    SelectedStockPickTicketsDTEntity.QuantityPicked = SelectedStockPickTicketsDTEntity.QuantityPicked < 0 ? (_assigned / SelectedStockPickTicketsDTEntity.SellFromStock) * -1 : (_assigned / SelectedStockPickTicketsDTEntity.SellFromStock);
                    // Lot and dimension lines re-run AfterEditUserData with IsSerialLot true,
                    // which skips the mismatch prompt. Plain serial lines use false, so a
                    // remaining mismatch reopens the picker.
                    if (serialLotType == 1)
                        AfterEditUserData(true);
                    else if (isDimensions)
                        AfterEditUserData(true);
                    else
                        AfterEditUserData(false);
                }
            }
            else
            {
                // On cancel, the assigned amount is recomputed from the stored rows: summed
                // quantities for lots and dimensions, and a row count for serials. Example: three
                // serial rows count as 3, whatever their quantities.
                decimal _assigned = 0;
                var _lotSerialUserData = new ObservableCollection<SerialNumberEntity>();
                if (SelectedStockPickTicketsDTEntity.UserData != null)
                    _lotSerialUserData = new ObservableCollection<SerialNumberEntity>(SelectedStockPickTicketsDTEntity.UserData);
                if (_lotSerialUserData != null && _lotSerialUserData.Count > 0)
                {
                    if (serialLotType == 1)
                    {
                        foreach (SerialNumberEntity item in _lotSerialUserData)
                        {
                            _assigned += item.Quantity;
                        }
                    }
                    else if (isDimensions)
                    {
                        foreach (SerialNumberEntity item in _lotSerialUserData)
                        {
                            _assigned += item.Quantity;
                        }
                    }
                    else
                        _assigned = _lotSerialUserData.Count;

                    if (quantity != _assigned)
                    {
                        // Same scaling as in the OK path, followed by a full recheck that includes
                        // the mismatch prompt.
                        SelectedStockPickTicketsDTEntity.QuantityPicked = SelectedStockPickTicketsDTEntity.QuantityPicked < 0 ? (_assigned / SelectedStockPickTicketsDTEntity.SellFromStock) * -1 : (_assigned / SelectedStockPickTicketsDTEntity.SellFromStock);
                        AfterEditUserData(false);
                    }
                }
            }
        }

        /// <summary>
        /// Opens the picker for the selected line only when it has a part number and a nonzero
        /// picked quantity.
        /// </summary>
        private void InventorySerialTypeClick()
        {
            try
            {
                if (string.IsNullOrEmpty(SelectedStockPickTicketsDTEntity.PartNumber))
                    return;
                if (SelectedStockPickTicketsDTEntity.QuantityPicked == 0)
                    return;
                RefreshSerialNumbers();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Does nothing without a handler; CheckQtyAvailableInBin and OpenBinPicker call it after
        /// an error.
        /// </summary>
        public void CloseStockPickForm()
        {
            if (EventCloseStockPickForm != null)
                EventCloseStockPickForm();
        }

        /// <summary>
        /// Deletes the files stored under TempGuid when the document is not recorded; the files of
        /// a recorded document stay.
        /// </summary>
        public async void DocumentSearchAndDelete()
        {
            try
            {
                if (!IsPosted)
                {
                    //Do Searching and Deleting
                    await _commonAccessDB.DocumentSearchAndDelete(TempGuid, "");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Opens the location and bin picker with a default view model; nothing from it is applied
        /// to the grid.
        /// </summary>
        private void OpenLocationPick()
        {
            try
            {
                InvLocBinPickerViewModel _invLocBinPickerViewModel = new InvLocBinPickerViewModel();
                bool _isCheck = false;
                if (EventOpenInvLocBinPickForm != null)
                    _isCheck = EventOpenInvLocBinPickForm(_invLocBinPickerViewModel);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens the bin picker for the selected line's grid position.
        /// </summary>
        private void OpenBinPick()
        {
            OpenBinPicker(StockPickTicketsDTEntities.IndexOf(SelectedStockPickTicketsDTEntity));
        }

        /// <summary>
        /// Fetches bin candidates for a part and location and appends them to _invBinExtEntities,
        /// tagged with rowId. Searches are limited to the current user unless that user is the
        /// default user.
        /// </summary>
        private async Task GetAllBinItems(string partNumber, string locName, int rowId, string docId="")
        {
            try
            {
                bool _isCheck = false;
                var _invBinExt = new InvExtBinEntity();
                _invBinExt.IsAllowed = true;
                _invBinExt.PartNumber = partNumber;
                _invBinExt.LocName = locName;
                _invBinExt.RowId = rowId;
                _invBinExt.DocId = docId;
                if (!CommonProperties.PL_oCurrentUser.IsDefaultUser)
                {
                    _isCheck = true;
                    _invBinExt.UserName = CommonProperties.PL_oCurrentUser.UserName;
                }
                var _invExtBins = await _commonAccessDB.BinExt_Search(_invBinExt, string.Empty);
                _invBinExtTemp = new List<InvExtBinEntity>(_invExtBins);
                // With bin control on and no bin found, a restricted user gets a second,
                // unrestricted search. Any hit there raises BinSecurityEnforced; no hit, or an
                // unrestricted user, raises BinPartNotSetup.
                if (PLCommon.PL_BinAllow && _invBinExtTemp.Count == 0)
                {
                    if (_isCheck)
                    {
                        _invBinExt.UserName = string.Empty;
                        _invExtBins = await _commonAccessDB.BinExt_Search(_invBinExt, string.Empty);
                        _invBinExtTemp = new List<InvExtBinEntity>(_invExtBins);

                        if (_invBinExtTemp.Count > 0)
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.BinSecurityEnforced, partNumber));
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.BinPartNotSetup, partNumber));
                    }
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.BinPartNotSetup, partNumber));
                }
                // Retagging each result with rowId lets OpenBinPicker and UpdateBinQtyAssignList
                // find the candidates of one line.
                foreach (var item in _invBinExtTemp)
                {
                    item.RowId = rowId;
                    _invBinExtEntities.Add(item);
                }
            }
            catch (Exception ex)
            {
                // Errors are shown and not rethrown, so the calling load continues with the next
                // line.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Restores a recorded pick's bins. For each line, stored bin rows with PickingBin false
        /// are joined into Bin and BinId, and each row is recorded through UpdateBinQtyAssignList.
        /// Example: bins A1 and B2 give Bin "A1,B2", BinCode "&lt;Multiple&gt;", and BinId as the
        /// joined ids.
        /// </summary>
        private async void LoadBinItems()
        {
            var _pickTicketsDTBin = new List<InvDocDTBinEntity>(await _commonAccessDB.ListPickTicketsDTBin(DocumentNumber));
            if (_pickTicketsDTBin != null)
            {
                for (int i = 0; i < StockPickTicketsDTEntities.Count; i++)
                {
                    string binCode = string.Empty, binId = string.Empty;
                    var _invBins = _pickTicketsDTBin.Where(x => x.LineNo == StockPickTicketsDTEntities.ElementAt(i).LineNo && x.PickingBin == false).ToList();
                    if (_invBins != null)
                    {
                        foreach (var item in _invBins)
                         {
                            binCode += "," + item.BinCode;
                            binId += "," + item.BinId;
                            UpdateBinQtyAssignList(i, StockPickTicketsDTEntities.ElementAt(i).PartNumber, item.BinCode, item.Qty, item.BinId);
                        }
                    }
                    binCode = binCode.TrimStart(',');
                    binId = binId.TrimStart(',');
                    if (binCode.Contains(','))
                        StockPickTicketsDTEntities.ElementAt(i).BinCode = "<Multiple>";
                    else
                        StockPickTicketsDTEntities.ElementAt(i).BinCode = binCode;
                    StockPickTicketsDTEntities.ElementAt(i).Bin = binCode;
                    StockPickTicketsDTEntities.ElementAt(i).BinId = binId;
                }
            }
        }

        /// <summary>
        /// Checks or picks the bin for one grid row after its quantity changed, then stores the
        /// quantity as OldQty. Lines with InvSerialTypeID 1 get a default bin, a recheck of their
        /// single bin, or, with several bins, the picker when the quantity changed. Other lines
        /// take the stocking or default bin; errors close the form.
        /// </summary>
        private void CheckQtyAvailableInBin(int row)
        {
            try
            {
                var locationName = StockPickTicketsDTEntities.ElementAt(row).Location;
                var partNumber = StockPickTicketsDTEntities.ElementAt(row).PartNumber;
                var qty = StockPickTicketsDTEntities.ElementAt(row).QuantityPicked;
                var oldQty = StockPickTicketsDTEntities.ElementAt(row).OldQty;
                var binCode = StockPickTicketsDTEntities.ElementAt(row).Bin;
                var rowId = StockPickTicketsDTEntities.ElementAt(row).RowId;
                int binIndex = -1;
                bool _isChanged = false;
                if (StockPickTicketsDTEntities.ElementAt(row).InvSerialTypeID == 1)
                {
                    // Without a bin, the stocking bin is tried first, then the default bin. With
                    // bin control on, the bin must also have an Avail of at least the picked
                    // quantity. No match opens the picker.
                    if (string.IsNullOrEmpty(binCode))
                    {
                        if (PLCommon.PL_BinAllow)
                        {
                            binIndex = _invBinExtEntities.FindIndex(x => x.LocName == locationName && x.PartNumber == partNumber && x.StockingBin && x.Avail >= qty);
                            if (binIndex < 0)
                                binIndex = _invBinExtEntities.FindIndex(x => x.LocName == locationName && x.PartNumber == partNumber && x.IsDefault && x.Avail >= qty);
                        }
                        else
                        {
                            binIndex = _invBinExtEntities.FindIndex(x => x.LocName == locationName && x.PartNumber == partNumber && x.StockingBin);
                            if (binIndex < 0)
                                binIndex = _invBinExtEntities.FindIndex(x => x.LocName == locationName && x.PartNumber == partNumber && x.IsDefault);
                        }
                        if (binIndex > -1)
                        {
                            StockPickTicketsDTEntities.ElementAt(row).Bin = _invBinExtEntities.ElementAt(binIndex).BinCode;
                            StockPickTicketsDTEntities.ElementAt(row).BinCode = _invBinExtEntities.ElementAt(binIndex).BinCode;
                            StockPickTicketsDTEntities.ElementAt(row).BinId = _invBinExtEntities.ElementAt(binIndex).BinId;
                            UpdateBinQtyAssignList(row, partNumber, _invBinExtEntities.ElementAt(binIndex).BinCode, qty, _invBinExtEntities.ElementAt(binIndex).BinId);
                        }
                        else
                            _isChanged = true;
                    }
                    else if (!Convert.ToString(!string.IsNullOrEmpty(Convert.ToString(StockPickTicketsDTEntities.ElementAt(row).BinId)) ? Convert.ToString(StockPickTicketsDTEntities.ElementAt(row).BinId) : "0").Contains(','))
                    {
                        // This branch is for a line whose BinId holds no comma (an empty BinId
                        // reads as "0"), so exactly one bin is set and is rechecked here.
                        var _binId = Convert.ToInt64(StockPickTicketsDTEntities.ElementAt(row).BinId);
                        var _invExtBinEntity = _invBinExtRowId.Where(x => x.RowId == rowId && x.LocName == locationName && x.PartNumber == partNumber && x.BinCode == binCode).ToList();
                        // Exactly one issue record for this row and bin is required; none or
                        // several open the picker.
                        if (_invExtBinEntity.Count == 1)
                        {
                            // With bin control on, the bin must hold enough, counting the quantity
                            // it already gave this line. Example: on hand 3 with OldQty 2 allows
                            // up to 5, while 6 opens the picker.
                            if (PLCommon.PL_BinAllow)
                                binIndex = _invBinExtEntities.FindIndex(x => x.LocName == locationName && x.PartNumber == partNumber && x.BinCode == binCode && (x.OnHand + oldQty) >= qty);
                            else
                                binIndex = _invBinExtEntities.FindIndex(x => x.LocName == locationName && x.PartNumber == partNumber && x.BinCode == binCode);
                            if (binIndex > -1)
                            {
                                StockPickTicketsDTEntities.ElementAt(row).Bin = _invBinExtEntities.ElementAt(binIndex).BinCode;
                                StockPickTicketsDTEntities.ElementAt(row).BinCode = _invBinExtEntities.ElementAt(binIndex).BinCode;
                                StockPickTicketsDTEntities.ElementAt(row).BinId = _invBinExtEntities.ElementAt(binIndex).BinId;
                                UpdateBinQtyAssignList(row, partNumber, binCode, qty, _binId);
                                // Serial assignments are cleared after the bin is re-recorded, so
                                // they must be picked again.
                                if (StockPickTicketsDTEntities.ElementAt(row).IsInventorySerialType)
                                {
                                    StockPickTicketsDTEntities.ElementAt(row).UserData = null;
                                    StockPickTicketsDTEntities.ElementAt(row).PickStatus = "Unassigned";
                                }
                            }
                            else
                                _isChanged = true;
                        }
                        else
                            _isChanged = true;
                    }
                    else if (StockPickTicketsDTEntities.ElementAt(row).QuantityPicked != StockPickTicketsDTEntities.ElementAt(row).OldQty)
                        _isChanged = true;
                }
                else
                {
                    //Only Pick From Stocking Bin Or Default Bin
                    binIndex = _invBinExtEntities.FindIndex(x => x.LocName == locationName && x.PartNumber == partNumber && x.StockingBin);
                    if (binIndex < 0)
                        binIndex = _invBinExtEntities.FindIndex(x => x.LocName == locationName && x.PartNumber == partNumber && x.IsDefault);
                    // These lines are not checked against availability, and no issue record is
                    // written. With no bin found, the line's bin is cleared.
                    if (binIndex > -1)
                    {
                        StockPickTicketsDTEntities[row].Bin = _invBinExtEntities.ElementAt(binIndex).BinCode;
                        StockPickTicketsDTEntities[row].BinCode = _invBinExtEntities.ElementAt(binIndex).BinCode;
                        StockPickTicketsDTEntities[row].BinId = _invBinExtEntities.ElementAt(binIndex).BinId;
                    }
                    else
                    {
                        StockPickTicketsDTEntities[row].Bin = string.Empty;
                        StockPickTicketsDTEntities[row].BinCode = string.Empty;
                        StockPickTicketsDTEntities[row].BinId = 0;
                    }
                }
                if (_isChanged)
                    OpenBinPicker(row);
                // Stored after any picker has run, and becomes the baseline for the next edit.
                StockPickTicketsDTEntities[row].OldQty = qty;
            }
            catch (Exception ex)
            {
                // A failure here shows the error and closes the whole form.
                ErrorDialog.ShowDialog(ex, false);
                CloseStockPickForm();
            }
        }

        /// <summary>
        /// Opens the bin picker for one row, showing its current issues and its candidates. On
        /// acceptance, the returned bins are recorded and joined into the row; on refusal,
        /// QuantityPicked goes back to OldQty.
        /// </summary>
        private void OpenBinPicker(int row)
        {
            try
            {
                // Lines without a part number are skipped.
                if (string.IsNullOrEmpty(StockPickTicketsDTEntities.ElementAt(row).PartNumber))
                    return;
                var locationName = StockPickTicketsDTEntities.ElementAt(row).Location;
                var partNumber = StockPickTicketsDTEntities.ElementAt(row).PartNumber;
                var qty = StockPickTicketsDTEntities.ElementAt(row).QuantityPicked;
                string binCodeList = string.Empty, binIdList = string.Empty;
                InvLocBinPickerViewModel _invLocBinPickerViewModel = new InvLocBinPickerViewModel(InvLocationBinPickerModuleType.SalesBin,
                                                                                                  partNumber,
                                                                                                  locationName,
                                                                                                  qty,
                                                                                                  new List<InvExtBinEntity>(_invBinExtRowId.Where(x => x.RowId == StockPickTicketsDTEntities.ElementAt(row).RowId)),
                                                                                                  new List<InvExtBinEntity>(_invBinExtEntities.Where(x => x.RowId == StockPickTicketsDTEntities.ElementAt(row).RowId)),
                                                                                                  false,
                                                                                                  string.Empty,
                                                                                                  string.Empty,
                                                                                                  false,
                                                                                                  true,
                                                                                                  false);

                bool _isCheck = false;
                if (EventOpenInvLocBinPickForm != null)
                    _isCheck = EventOpenInvLocBinPickForm(_invLocBinPickerViewModel);

                if (_isCheck)
                {
                    // Every returned bin is recorded, even with IssueQty 0, so an issue can be
                    // reset to 0; only positive issues appear in Bin and BinId.
                    for (int k = 0; k < _invLocBinPickerViewModel.LocationBinEntities.Count; k++)
                    {
                        UpdateBinQtyAssignList(row, partNumber, _invLocBinPickerViewModel.LocationBinEntities.ElementAt(k).BinCode, _invLocBinPickerViewModel.LocationBinEntities.ElementAt(k).IssueQty, _invLocBinPickerViewModel.LocationBinEntities.ElementAt(k).BinId);
                        if (_invLocBinPickerViewModel.LocationBinEntities.ElementAt(k).IssueQty > 0)
                        {
                            binCodeList = binCodeList + "," + _invLocBinPickerViewModel.LocationBinEntities.ElementAt(k).BinCode;
                            binIdList = binIdList + "," + _invLocBinPickerViewModel.LocationBinEntities.ElementAt(k).BinId;
                        }
                    }
                    binCodeList = binCodeList.Trim(',');
                    binIdList = binIdList.Trim(',');
                    StockPickTicketsDTEntities.ElementAt(row).Bin = binCodeList;
                    // One bin shows its code, while several show "<Multiple>" in BinCode; Bin
                    // keeps the full list.
                    StockPickTicketsDTEntities.ElementAt(row).BinCode = binCodeList.Contains(',') ? "<Multiple>" : binCodeList;
                    StockPickTicketsDTEntities.ElementAt(row).BinId = binIdList;
                    // A new bin split invalidates the serial assignment, which is cleared and
                    // marked Unassigned.
                    if (StockPickTicketsDTEntities.ElementAt(row).IsInventorySerialType)
                    {
                        StockPickTicketsDTEntities.ElementAt(row).UserData = null;
                        StockPickTicketsDTEntities.ElementAt(row).PickStatus = "Unassigned";
                    }
                }
                else
                    StockPickTicketsDTEntities.ElementAt(row).QuantityPicked = StockPickTicketsDTEntities.ElementAt(row).OldQty;
                // A new collection instance is set so the setter raises change notification for
                // the whole grid.
                StockPickTicketsDTEntities = new ObservableCollection<PickTicketsDTEntity>(StockPickTicketsDTEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                CloseStockPickForm();
            }
        }

        /// <summary>
        /// Records that a row issues qty from a bin and keeps the candidate's Avail in step. It
        /// acts only when a candidate exists for the row, location, part and bin.
        /// </summary>
        private void UpdateBinQtyAssignList(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            var _bins = new InvExtBinEntity
            {
                RowId = StockPickTicketsDTEntities.ElementAt(row).RowId,
                PartNumber = partNumber,
                BinCode = binCode,
                LocName = StockPickTicketsDTEntities.ElementAt(row).Location,
                IssueQty = qty,
                BinId = binId
            };
            int binIndex = _invBinExtEntities.FindIndex(x => x.LocName == _bins.LocName && x.PartNumber == _bins.PartNumber && x.BinCode == _bins.BinCode && x.RowId == _bins.RowId);
            if (binIndex > -1)
            {
                // Avail drops by the new quantity. If the row already had an issue for this bin,
                // the old issue is added back and replaced. Example: Avail 10 with an issue of 4
                // gives Avail 6; changing the issue to 7 gives 6 - 7 + 4 = 3 and IssueQty 7.
                _invBinExtEntities.ElementAt(binIndex).Avail -= qty;
                int index = _invBinExtRowId.FindIndex(x => x.RowId == _bins.RowId && x.LocName == _bins.LocName && x.PartNumber == _bins.PartNumber && x.BinCode == _bins.BinCode);
                if (index > -1)
                {
                    _invBinExtEntities.ElementAt(binIndex).Avail += _invBinExtRowId.ElementAt(index).IssueQty;
                    _invBinExtRowId.ElementAt(index).IssueQty = qty;
                    _invBinExtRowId.ElementAt(index).Avail = _invBinExtEntities.ElementAt(binIndex).Avail;

                }
                else
                {
                    // A first issue for this row and bin adds a new record carrying the reduced
                    // Avail.
                    _bins.Avail = _invBinExtEntities.ElementAt(binIndex).Avail;
                    _invBinExtRowId.Add(_bins);
                }
            }
        }

        /// <summary>
        /// Prints the stock pick, offering to record an unposted document first. FileRecord is
        /// awaited, so the IsPosted check right after it sees the state after recording completes.
        /// </summary>
        public async void PrintData()
        {
            //Check --> if NOT posted
            if (!IsPosted)
            {
                //Confirm the saving of the data
                if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                    return;

                //Save the data first
                await FileRecord();
                if (!IsPosted)
                    return;
            }

            //Create Report
            try
            {
                // The default stock pick form path and the show-totals option come from the forms
                // set.
                string formLocation = string.Empty;
                FormsSets _reportFormSet = new FormsSets(false, "");
                formLocation = _reportFormSet.SPDefault;
                bool _isSPShowTotalsOnDoc = false;
                _isSPShowTotalsOnDoc = _reportFormSet.SPShowTotalsOnDoc;
                // PrintGoto is async void and is not awaited, so the lines after it run once
                // PrintGoto reaches its first pending await.
                PrintGoto(formLocation, _isSPShowTotalsOnDoc);
                try
                {
                    // Clears the shared field; PrintGoto keeps printing through its own local
                    // reference.
                    if (report != null)
                        report = null;
                    System.GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception)
                {
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Used only to fetch company details for the report parameters.
        /// </summary>
        public ContractBillingDB _contractBillingDB;

        /// <summary>
        /// The report document most recently built by the print, preview or email path; each path
        /// assigns it and later sets it to null.
        /// </summary>
        public PageDocument report;

        /// <summary>
        /// Builds the stock pick report from the form file, fills its parameters and prints it
        /// CopyCount times. The report reads its data through the current connection string and the
        /// DocNumber parameter.
        /// </summary>
        public async void PrintGoto(string formLocation, bool isSPShowTotalsOnDoc)
        {
            //Create Report
            try
            {
                // Stays empty here, so the printer block below is skipped.
                string formPrinter = string.Empty;

                var _formFile = new System.IO.FileInfo(formLocation);

                PageReport _pageReport = new PageReport(_formFile);

                // The local report shadows the field; both refer to the same document until one of
                // them is cleared.
                var report = this.report = new PageDocument(_pageReport);

                // Only the first data source gets the connection string.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                var objCoAdd = await _contractBillingDB.GetCompanyData();
                // Missing company details stop the print with CompanyInfoMissing.
                if (objCoAdd == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);

                // Each named parameter gets a single value; the names must match parameters
                // defined in the form file.
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoName.Value = objCoAdd.Name;
                report.Parameters["CoName"].Values.Add(psCoName);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoAddress1.Value = objCoAdd.Street1;
                report.Parameters["CoAddress1"].Values.Add(psCoAddress1);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoAddress2.Value = objCoAdd.Street2;
                report.Parameters["CoAddress2"].Values.Add(psCoAddress2);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoCity.Value = objCoAdd.City;
                report.Parameters["CoCity"].Values.Add(psCoCity);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoProvince.Value = objCoAdd.Province;
                report.Parameters["CoProvince"].Values.Add(psCoProvince);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoPostal.Value = objCoAdd.Postal;
                report.Parameters["CoPostal"].Values.Add(psCoPostal);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoPhone1.Value = objCoAdd.Phone1;
                report.Parameters["CoPhone1"].Values.Add(psCoPhone1);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoFax.Value = objCoAdd.Fax;
                report.Parameters["CoFax"].Values.Add(psCoFax);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoEmail.Value = objCoAdd.Email;
                report.Parameters["CoEmail"].Values.Add(psCoEmail);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoCK = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoCK.Value = objCoAdd.CK;
                report.Parameters["CoCK"].Values.Add(psCoCK);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoVAT = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoVAT.Value = objCoAdd.VAT;
                report.Parameters["CoVAT"].Values.Add(psCoVAT);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psDocNumber.Value = DocumentNumber;
                report.Parameters["DocNumber"].Values.Add(psDocNumber);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psShowTotalOnDocument = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // The show-totals option is passed as a boolean value.
                psShowTotalOnDocument.Value = isSPShowTotalsOnDoc;
                report.Parameters["ShowTotalOnDocument"].Values.Add(psShowTotalOnDocument);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psReportFooter.Value = PLCommon.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(psReportFooter);

                if (formPrinter.Length > 0)
                {
                    try
                    {
                        //Set the printer
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception)
                    {
                        // A printer name the report rejects becomes an InvalidPrinterException
                        // carrying the name.
                        throw new InvalidPrinterException(formPrinter);
                    }
                }

                // Example: a CopyCount of 3 sends three print jobs; the setter has already turned
                // 0 or negative values into 1.
                int copyCount = CopyCount <= 0 ? 1 : CopyCount.GetValueOrDefault();

                for (int index = 0; index < copyCount; index++)
                    report.Print(false, false);

                try
                {
                    // Only the local reference is cleared here; the field still holds the
                    // document.
                    if (report != null)
                        report = null;
                    System.GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception ex)
                {
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same record-first rule as PrintData. PreviewCommonData is awaited here, so its
        /// exceptions reach this catch.
        /// </summary>
        public async void PreviewData()
        {
            if (!IsPosted)
            {
                if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                {
                    return;
                }

                await FileRecord();
                if (!IsPosted)
                    return;
            }

            try
            {
                // Same forms set values as the print path.
                string formLocation = string.Empty;
                FormsSets _reportFormSet = new FormsSets(false, "");
                formLocation = _reportFormSet.SPDefault;
                bool _isSPShowTotalsOnDoc = false;
                _isSPShowTotalsOnDoc = _reportFormSet.SPShowTotalsOnDoc;
                await PreviewCommonData(formLocation, _isSPShowTotalsOnDoc);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds the same report as the print path and hands it to the viewer form. Exceptions
        /// here are not caught inside this method and pass to the caller.
        /// </summary>
        private async Task PreviewCommonData(string formLocation, bool isSPShowTotalsOnDoc)
        {
            //Create Report
            var _formFile = new System.IO.FileInfo(formLocation);

            PageReport _pageReport = new PageReport(_formFile);

            // Here the field itself holds the document, with no local copy.
            report = new PageDocument(_pageReport);

            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

            var objCoAdd = await _contractBillingDB.GetCompanyData();
            if (objCoAdd == null)
                throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoName.Value = objCoAdd.Name;
            report.Parameters["CoName"].Values.Add(psCoName);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoAddress1.Value = objCoAdd.Street1;
            report.Parameters["CoAddress1"].Values.Add(psCoAddress1);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoAddress2.Value = objCoAdd.Street2;
            report.Parameters["CoAddress2"].Values.Add(psCoAddress2);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoCity.Value = objCoAdd.City;
            report.Parameters["CoCity"].Values.Add(psCoCity);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoProvince.Value = objCoAdd.Province;
            report.Parameters["CoProvince"].Values.Add(psCoProvince);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoPostal.Value = objCoAdd.Postal;
            report.Parameters["CoPostal"].Values.Add(psCoPostal);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoPhone1.Value = objCoAdd.Phone1;
            report.Parameters["CoPhone1"].Values.Add(psCoPhone1);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoFax.Value = objCoAdd.Fax;
            report.Parameters["CoFax"].Values.Add(psCoFax);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoEmail.Value = objCoAdd.Email;
            report.Parameters["CoEmail"].Values.Add(psCoEmail);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoCK = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoCK.Value = objCoAdd.CK;
            report.Parameters["CoCK"].Values.Add(psCoCK);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoVAT = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psCoVAT.Value = objCoAdd.VAT;
            report.Parameters["CoVAT"].Values.Add(psCoVAT);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psDocNumber.Value = DocumentNumber;
            report.Parameters["DocNumber"].Values.Add(psDocNumber);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psShowTotalOnDocument = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psShowTotalOnDocument.Value = isSPShowTotalsOnDoc;
            report.Parameters["ShowTotalOnDocument"].Values.Add(psShowTotalOnDocument);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            psReportFooter.Value = PLCommon.PL_ReportFooter;
            report.Parameters["ReportFooter"].Values.Add(psReportFooter);

            // The viewer loads the document before the field is cleared below, and clearing the
            // field does not remove the viewer's own reference.
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();

            activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
            // Example: document SP100 gives the title "Stock Pick SP100".
            activeReportViewerViewModel.ActiveReportViewerTitle = "Stock Pick " + DocumentNumber;
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

            if (EventOpenActiveReportView != null)
                EventOpenActiveReportView(activeReportViewerViewModel);

            try
            {
                if (report != null)
                    report = null;
                System.GC.WaitForPendingFinalizers();
                GC.Collect();
            }
            catch (Exception ex)
            {
                return;
            }
        }

        /// <summary>
        /// Same record-first rule, then builds and mails the report through EmailCommandData. The
        /// WarehouseEmailSP text from the forms set is passed along to SendMail.
        /// </summary>
        public async void EmailData()
        {
            if (!IsPosted)
            {
                if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                {
                    return;
                }

                await FileRecord();
                if (!IsPosted)
                    return;
            }

            try
            {
                string formLocation = string.Empty;
                FormsSets _reportFormSet = new FormsSets(false, "");
                formLocation = _reportFormSet.SPDefault;
                bool _isSPShowTotalsOnDoc = false;
                _isSPShowTotalsOnDoc = _reportFormSet.SPShowTotalsOnDoc;
                string _warehouseEmailSP = string.Empty;
                _warehouseEmailSP = _reportFormSet.WarehouseEmailSP;
                // EmailCommandData is async void and is not awaited, so this method clears the
                // field while the email report may still be building; EmailCommandData uses its
                // own local reference.
                EmailCommandData(formLocation, _isSPShowTotalsOnDoc, _warehouseEmailSP);
                try
                {
                    if (report != null)
                        report = null;
                    System.GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception ex)
                {
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds the same report as printing, exports it to a PDF in the Internet cache folder and
        /// mails it to the customer's address.
        /// </summary>
        public async void EmailCommandData(string formLocation, bool isSPShowTotalsOnDoc, string warehouseEmailSP)
        {
            try
            {
                Email _email = new Email();

                //Create Report
                var formFile = new System.IO.FileInfo(formLocation);

                PageReport pageReport = new PageReport(formFile);

                var report = this.report = new PageDocument(pageReport);

                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                var objCoAdd = await _contractBillingDB.GetCompanyData();
                if (objCoAdd == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoName.Value = objCoAdd.Name;
                report.Parameters["CoName"].Values.Add(psCoName);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoAddress1.Value = objCoAdd.Street1;
                report.Parameters["CoAddress1"].Values.Add(psCoAddress1);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoAddress2.Value = objCoAdd.Street2;
                report.Parameters["CoAddress2"].Values.Add(psCoAddress2);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoCity.Value = objCoAdd.City;
                report.Parameters["CoCity"].Values.Add(psCoCity);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoProvince.Value = objCoAdd.Province;
                report.Parameters["CoProvince"].Values.Add(psCoProvince);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoPostal.Value = objCoAdd.Postal;
                report.Parameters["CoPostal"].Values.Add(psCoPostal);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoPhone1.Value = objCoAdd.Phone1;
                report.Parameters["CoPhone1"].Values.Add(psCoPhone1);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoFax.Value = objCoAdd.Fax;
                report.Parameters["CoFax"].Values.Add(psCoFax);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoEmail.Value = objCoAdd.Email;
                report.Parameters["CoEmail"].Values.Add(psCoEmail);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoCK = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoCK.Value = objCoAdd.CK;
                report.Parameters["CoCK"].Values.Add(psCoCK);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psCoVAT = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psCoVAT.Value = objCoAdd.VAT;
                report.Parameters["CoVAT"].Values.Add(psCoVAT);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psDocNumber.Value = DocumentNumber;
                report.Parameters["DocNumber"].Values.Add(psDocNumber);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psShowTotalOnDocument = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psShowTotalOnDocument.Value = isSPShowTotalsOnDoc;
                report.Parameters["ShowTotalOnDocument"].Values.Add(psShowTotalOnDocument);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue psReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                psReportFooter.Value = PLCommon.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(psReportFooter);

                // The file name is the document number plus .pdf, for example SP100.pdf, in the
                // InternetCache special folder.
                string fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + @"\" + DocumentNumber + ".pdf";

                var pdfExport = new PdfExport();
                pdfExport.Export(report, fileName);

                // The recipient is the Email of the customer record for CustomerNumber. The
                // subject joins "Stock Pick", the document number and the current company name.
                var cust = await _stockPickDb.GetCustomerInfo(CustomerNumber);
                _email.SendMail(cust.Email, "Stock Pick " + DocumentNumber + " from " + mSysVariables.PL_CurrentCompanyName, warehouseEmailSP, fileName);

                try
                {
                    // Only the local reference is cleared; the field still points to the emailed
                    // document until another path replaces it.
                    if (report != null)
                        report = null;
                    System.GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception ex)
                {
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
