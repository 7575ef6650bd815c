/*
 * Drives a warehouse form that builds, records, reopens, adjusts, removes and prints
 * shipment-container manifest documents. Each document is made of ContainerEntity grid lines plus
 * header fields for customer, delivery, dimensions and type. ClearData resets the form to a blank
 * unsaved document with a freshly formatted "MS-" number, and BrowseContainer, OpenDocument,
 * Navigate or LoadContainer fill it. FileRecord validates the document and ProcessDocument saves
 * it; LockDownAfterRecord then makes it read-only until AdjustShipment reopens it. Print, Preview,
 * Email and Labels record an unsaved document first, then build a GrapeCity page report from the
 * saved data. The view supplies every dialog through events, and the paths share IsPosted,
 * _isAdjusting, _nextMSNumber, TempGuid and _recordTask.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Collections.ObjectModel;
using System.Collections.Generic;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using Palladium.DataAccess.Repository.AccountsReceivable;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Section;

namespace Palladium.ViewModels.Warehouse
{
    /// <summary>
    /// Bound view model for the container form. Every property setter calls RaisePropertyChanged
    /// from BaseViewModel so the view refreshes. Fields declared as plain public fields, such as
    /// CustomerName or the Delivery*Code values, raise no notification when they change.
    /// </summary>
    public class ShipmentContainersViewModel : BaseViewModel
    {
        #region Attributes
        /// <summary>
        /// These flags start true, but the constructor's call to ClearData sets all of them except
        /// _isEnableFiles to false before the view sees the instance.
        /// </summary>
        private bool _isAllEnable = true, _isEnableType = true, _isEnableAdjust = true, _isEnableDocNavigation = true, _isEnableFiles = true, _isEnableRemoveFile = true;
        /// <summary>
        /// ClearData replaces this with a new GUID string. After a successful save, or after
        /// LoadContainer, it holds the document number instead. Temp document data, the
        /// attached-file count and DocumentSearchAndDelete are all keyed by this value.
        /// </summary>
        public string TempGuid; //Guid of the document being used on temp table
        public bool IsCustomerMultiple;
        /// <summary>
        /// True once the document is saved or loaded from the database. Print, Preview, Email,
        /// Labels, Adjust, Remove and DisplayUserEntered all branch on it. ClearData,
        /// AdjustShipment and a successful BrowseContainer set it back to false.
        /// </summary>
        public bool IsPosted;
        /// <summary>
        /// Set only by AdjustShipment and cleared by every load, clear and lock-down.
        /// ProcessDocument passes it to the database and uses it to decide whether _nextMSNumber
        /// advances. DocumentSearchAndDelete skips its cleanup while it is true.
        /// </summary>
        public bool _isAdjusting;
        /// <summary>
        /// InitializeData sets this to one month before the session date and PickerEndDate to the
        /// end of the current year.
        /// </summary>
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;
        /// <summary>
        /// Only a record name that begins with "R" gets an underscore in front. The underscore is
        /// the WPF access-key marker, so "Record" becomes "_Record Document" and any other name is
        /// shown without an access key.
        /// </summary>
        public string RecordDocLabel => (SystemVariables.PL_NameRecord.StartsWith("R") ? "_" + SystemVariables.PL_NameRecord : SystemVariables.PL_NameRecord) + " Document";
        public string AttachFileLabel
        {
            get => _attachFileLabel;
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }
        public string AttachFileGlyph
        {
            get => _attachFileGlyph;
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }
        /// <summary>
        /// Both navigation labels carry a fixed underscore on "Previous" and "Next" and embed the
        /// configured customer term.
        /// </summary>
        public string PrevDocCustomerLabel => "_Previous Document (" + SystemVariables.PL_NameCustomer + ")";
        public string NextDocCustomerLabel => "_Next Document (" + SystemVariables.PL_NameCustomer + ")";
        public string CustomerName;
        /// <summary>
        /// The setter calls EnableNotes with the inverse of the new value. Setting IsAllEnable to
        /// true therefore raises EventEnableNotes(false), and setting it to false raises
        /// EventEnableNotes(true).
        /// </summary>
        public bool IsAllEnable
        {
            get => _isAllEnable;
            set
            {
                _isAllEnable = value;
                RaisePropertyChanged(() => IsAllEnable);
                //Enable Notes based on Disabled or Enabled
                EnableNotes(!value);
            }
        }
        public bool IsLocationEnable
        {
            get => _isLocationEnable;
            set
            {
                _isLocationEnable = value;
                RaisePropertyChanged(() => IsLocationEnable);
            }
        }
        /// <summary>
        /// Read straight from the current user's CompanySetup permission on each get. There is no
        /// setter and no change notification.
        /// </summary>
        public bool IsEnableFormSetup => CommonProperties.PL_oCurrentUser.CompanySetup;
        public bool IsEnableAdjust
        {
            get => _isEnableAdjust;
            set
            {
                _isEnableAdjust = value;
                RaisePropertyChanged(() => IsEnableAdjust);
            }
        }
        public bool IsEnableDocNavigation
        {
            get => _isEnableDocNavigation;
            set
            {
                _isEnableDocNavigation = value;
                RaisePropertyChanged(() => IsEnableDocNavigation);
            }
        }
        public bool IsEnableLoadInv
        {
            get => _isEnableLoadInv;
            set
            {
                _isEnableLoadInv = value;
                RaisePropertyChanged(() => IsEnableLoadInv);
            }
        }
        public bool IsEnableRemoveFile
        {
            get => _isEnableRemoveFile;
            set
            {
                _isEnableRemoveFile = value;
                RaisePropertyChanged(() => IsEnableRemoveFile);
            }
        }
        public bool IsEnableFiles
        {
            get => _isEnableFiles;
            set
            {
                _isEnableFiles = value;
                RaisePropertyChanged(() => IsEnableFiles);
            }
        }
        public bool IsEnableType
        {
            get => _isEnableType;
            set
            {
                _isEnableType = value;
                RaisePropertyChanged(() => IsEnableType);
            }
        }
        public bool IsReadOnlyDeliveryInfo
        {
            get => _isReadOnlyDeliveryInfo;
            set
            {
                _isReadOnlyDeliveryInfo = value;
                RaisePropertyChanged(() => IsReadOnlyDeliveryInfo);
            }
        }
        public int SelectedTabIndex
        {
            get => _selectedTabIndex;
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged(() => SelectedTabIndex);
            }
        }
        /// <summary>
        /// Null, zero or negative input is coerced to 1, so the bound box can never hold an
        /// unusable copy count, and PrintClick prints at least once. The value is also written back
        /// to the user setting NoSalesCopies through Convert.ToInt16, which throws
        /// OverflowException above 32767.
        /// </summary>
        public int? CopyCount
        {
            get => _copyCount;
            set
            {
                if (value == null || value <= 0)
                    value = 1;
                _copyCount = value;
                RaisePropertyChanged(() => CopyCount);
                mSysVariables.PL_UserSettings.NoSalesCopies = Convert.ToInt16(value);
            }
        }
        public string CustomerNumber
        {
            get => _customerNumber;
            set
            {
                _customerNumber = value;
                RaisePropertyChanged(() => CustomerNumber);

            }
        }
        public string CustomerInfo
        {
            get => _customerInfo;
            set
            {
                _customerInfo = value;
                RaisePropertyChanged(() => CustomerInfo);
            }
        }

        /// <summary>
        /// Any non-empty delivery text enables the location command through IsLocationEnable, and
        /// an empty or null value disables it. ClearData's empty assignment therefore always turns
        /// the command off.
        /// </summary>
        public string DeliveryInfo
        {
            get => _deliveryInfo;
            set
            {
                _deliveryInfo = value;
                RaisePropertyChanged(() => DeliveryInfo);
                IsLocationEnable = !string.IsNullOrEmpty(value);
            }
        }

        public string DocumentNumber
        {
            get => _documentNumber;
            set
            {
                _documentNumber = value;
                RaisePropertyChanged(() => DocumentNumber);
            }
        }
        public DateTime RequestedDate
        {
            get => _requestedDate;
            set
            {
                _requestedDate = value;
                RaisePropertyChanged(() => RequestedDate);
            }
        }
        public string Reference
        {
            get => _reference;
            set
            {
                _reference = value;
                RaisePropertyChanged(() => Reference);
            }
        }
        public DateTime DocumentDate
        {
            get => _documentDate;
            set
            {
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }

        public DateTime DocumentMinDate
        {
            get => _documentMinDate;
            set
            {
                _documentMinDate = value;
                RaisePropertyChanged(() => DocumentMinDate);
            }
        }

        public DateTime DocumentMaxDate
        {
            get => _documentMaxDate;
            set
            {
                _documentMaxDate = value;
                RaisePropertyChanged(() => DocumentMaxDate);
            }
        }
        public List<string> ShipmentTypeList
        {
            get => _shipmentTypeList;
            set
            {
                _shipmentTypeList = value;
                RaisePropertyChanged(() => ShipmentTypeList);
            }
        }
        public string SelectedType
        {
            get => _selectedType;
            set
            {
                _selectedType = value;
                RaisePropertyChanged(() => SelectedType);
            }
        }
        public string DeliveryRouteCode;
        public string DeliveryRouteDesc
        {
            get => _deliveryRouteDesc;
            set
            {
                _deliveryRouteDesc = value;
                RaisePropertyChanged(() => DeliveryRouteDesc);
            }
        }

        public string DeliveryVehicleCode;
        public string DeliveryVehicleDesc
        {
            get => _deliveryVehicleDesc;
            set
            {
                _deliveryVehicleDesc = value;
                RaisePropertyChanged(() => DeliveryVehicleDesc);
            }
        }

        public string DeliveryDriverCode;
        public string DeliveryDriverDesc
        {
            get => _deliveryDriverDesc;
            set
            {
                _deliveryDriverDesc = value;
                RaisePropertyChanged(() => DeliveryDriverDesc);
            }
        }
        /// <summary>
        /// Also updates the attach-files caption and icon. With 3 files the label is
        /// SystemVariables.AttachFilesHot formatted with 3 and the glyph is the "hot" paperclip.
        /// With 0 files the plain caption and glyph are used.
        /// </summary>
        public int FileCount
        {
            get => _fileCount;
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                AttachFileLabel = value > 0 ? String.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }
        public bool ShowCustomerInGrid
        {
            get => _showCustomerInGrid;
            set
            {
                _showCustomerInGrid = value;
                RaisePropertyChanged(() => ShowCustomerInGrid);
            }
        }
        public bool IsAllowEditing
        {
            get => _isAllowEditing;
            set
            {
                _isAllowEditing = value;
                RaisePropertyChanged(() => IsAllowEditing);
            }
        }
        public ObservableCollection<ContainerEntity> ContainerEntities
        {
            get => _containerEntities;
            set
            {
                _containerEntities = value;
                RaisePropertyChanged(() => ContainerEntities);
            }
        }

        /// <summary>
        /// Selecting a row starts SetCustomerData, which is async void and is not awaited. The
        /// event then lets the view record the selected cell's indexes. The header may therefore
        /// still show the previous row's customer when the event fires.
        /// </summary>
        public ContainerEntity SelectedContainerEntity
        {
            get => _selectedContainerEntity;
            set
            {
                _selectedContainerEntity = value;
                RaisePropertyChanged(() => SelectedContainerEntity);
                SetCustomerData();

                //Get the index of the selected row for edit purpose
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }
            }
        }

        /// <summary>
        /// A snapshot of the grid taken by AdjustShipment. OpenDocumentPickerClick looks picked
        /// lines up in it by ShpDocID so that re-adding a line already on the document reuses the
        /// original entity object.
        /// </summary>
        public ObservableCollection<ContainerEntity> OriginalContainerEntities
        {
            get => _originalContainerEntities;
            set
            {
                _originalContainerEntities = value;
                RaisePropertyChanged(() => OriginalContainerEntities);
            }
        }
        public string TrackingNumber
        {
            get => _trackingNumber;
            set
            {
                _trackingNumber = value;
                RaisePropertyChanged(() => TrackingNumber);
            }
        }
        public string WaybillNumber
        {
            get => _waybillNumber;
            set
            {
                _waybillNumber = value;
                RaisePropertyChanged(() => WaybillNumber);
            }
        }
        public decimal Weight
        {
            get => _weight;
            set
            {
                _weight = value;
                RaisePropertyChanged(() => Weight);
            }
        }
        public decimal Width
        {
            get => _width;
            set
            {
                _width = value;
                RaisePropertyChanged(() => Width);
            }
        }
        public decimal Height
        {
            get => _height;
            set
            {
                _height = value;
                RaisePropertyChanged(() => Height);
            }
        }
        public decimal Deep
        {
            get => _deep;
            set
            {
                _deep = value;
                RaisePropertyChanged(() => Deep);
            }
        }

        public decimal Cube
        {
            get => _cube;
            set
            {
                _cube = value;
                RaisePropertyChanged(() => Cube);
            }
        }
        public string Notes
        {
            get => _notes;
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        /// <summary>
        /// Filled by SetCustomerData with the per-customer breakdown of a multi-customer line. It
        /// is set to null when the selected line is not multi-customer, and ClearData resets it to
        /// an empty collection.
        /// </summary>
        public ObservableCollection<ContainerEntity> MultipleCustomerList
        {
            get => _multipleCustomerList;
            set
            {
                _multipleCustomerList = value;
                RaisePropertyChanged(() => MultipleCustomerList);
            }
        }

        /// <summary>
        /// The constructor creates every command with RelayCommand and no CanExecute predicate.
        /// Enabling and disabling is therefore done through the IsEnable* properties bound in the
        /// view, not through the commands.
        /// </summary>
        public RelayCommand OpenFormSetupCommand { get; set; }
        public RelayCommand NewContainerCommand { get; set; }
        public RelayCommand LoadShipmentCommand { get; set; }
        public RelayCommand OpenDocumentCommand { get; set; }
        public RelayCommand FileRecordCommand { get; set; }
        public RelayCommand AdjustCommand { get; set; }
        public RelayCommand AttachFilesCommand { get; set; }
        public RelayCommand PriceCheckCommand { get; set; }
        public RelayCommand LabelsCommand { get; set; }
        public RelayCommand RemoveCommand { get; set; }
        public RelayCommand PreviousCustomerCommand { get; set; }
        public RelayCommand NextCustomerCommand { get; set; }
        public RelayCommand PreviousDocNumberCommand { get; set; }
        public RelayCommand NextDocNumberCommand { get; set; }
        public RelayCommand DisplayUserEnteredCommand { get; set; }
        public RelayCommand CalculateCubeCommand { get; set; }
        public RelayCommand PickDeliveryVehicleCommand { get; set; }
        public RelayCommand PickDeliveryDriverCommand { get; set; }
        public RelayCommand LocationCommand { get; set; }
        public RelayCommand CloseShipmentsCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        public RelayCommand EmailCommand { get; set; }
        public RelayCommand OpenDocumentPickerCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        public RelayCommand NewLineAddCommand { get; set; }

        /// <summary>
        /// Re-entry guard shared by FileRecordClick and LabelShipment, so a second save cannot
        /// start while one is still awaiting the database.
        /// </summary>
        private bool _isRecordInProgress;
        /// <summary>
        /// Starts as an already completed task, so awaiting it before any record is made returns
        /// immediately. FileRecordClick replaces it with the running save.
        /// </summary>
        private Task _recordTask = Task.FromResult(0);
        /// <summary>
        /// Numeric part of the next new document number. GetNextMSNumber loads it from the
        /// database, ProcessDocument bumps it on retry and after a non-adjusting save, and
        /// GetNextDocNumber formats it.
        /// </summary>
        private long _nextMSNumber;
        private string _customerNumber;
        private string _customerInfo;
        private string _deliveryInfo;
        private string _documentNumber;
        private DateTime _requestedDate;
        private string _reference;
        private DateTime _documentDate, _documentMinDate, _documentMaxDate;
        private List<string> _shipmentTypeList;
        private string _selectedType;
        private string _trackingNumber, _waybillNumber;
        private decimal _weight, _width, _height, _deep, _cube;
        private string _notes;
        private string _deliveryRouteDesc;
        private string _deliveryVehicleDesc;
        private string _deliveryDriverDesc;
        private CommonAccessDB _commonDB;
        private ShipmentContainersDB _shipmentContainersDB;
        private FileBrowserDB _fileBrowserDB;
        private string _attachFileLabel, _attachFileGlyph;
        private ContractBillingDB _contractBillingDB;
        private bool _isAllowEditing;
        private ObservableCollection<ContainerEntity> _containerEntities;
        private ContainerEntity _selectedContainerEntity;
        private ObservableCollection<ContainerEntity> _originalContainerEntities;
        private ObservableCollection<ContainerEntity> _multipleCustomerList;
        private bool _isEnableLoadInv, _isLocationEnable;
        private int _selectedTabIndex;
        private int _fileCount;
        /// <summary>
        /// Filled by the view when the container picker or the add-document picker confirms.
        /// BrowseContainer and OpenDocumentPickerClick read it right after the picker returns true.
        /// </summary>
        public List<ContainerEntity> PickedContainers;
        private bool _showCustomerInGrid, _isReadOnlyDeliveryInfo;
        private int? _copyCount;
        /// <summary>
        /// Holds the page document built by the current Print, Preview, Email or Labels run. Each
        /// of these sets it to null again once the output is produced.
        /// </summary>
        public PageDocument report;

        /// <summary>
        /// The bool-returning dialog delegates return the user's confirmation. Their wrapper
        /// methods return false when no handler is subscribed, so a missing view handler behaves as
        /// a cancelled dialog.
        /// </summary>
        public delegate bool DlgtOpenShipmentPickerForm();
        public event DlgtOpenShipmentPickerForm EventOpenContainerPickerForm;
        public delegate void DlgtOpenFormSetupForm();
        public event DlgtOpenFormSetupForm EventOpenFormSetupForm;
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
        public delegate bool DlgtOpenSalesDocPickerForm();
        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;
        /// <summary>
        /// Created by PreviewClick and handed to the viewer form. UpdatePrintedEmailedFlag later
        /// reads its IsPrinted and IsEmailed results.
        /// </summary>
        public ActiveReportViewerViewModel activeReportViewerViewModel;
        public delegate void DlgtOpenPriceCheckForm();
        public event DlgtOpenPriceCheckForm EventOpenPriceCheckForm;
        public delegate void DlgtOpenDeliveryVehiclePickerForm();
        public event DlgtOpenDeliveryVehiclePickerForm EventOpenDeliveryVehiclePickerForm;
        public delegate void DlgtOpenDeliveryDriverPickerForm();
        public event DlgtOpenDeliveryDriverPickerForm EventOpenDeliveryDriverPickerForm;
        public delegate void DlgtOpenGoogleMapForm();
        public event DlgtOpenGoogleMapForm EventOpenGoogleMapForm;
        public delegate void DlgtOpenFileBrowserForm();
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
        public delegate void DlgtCloseShipmentsForm();
        public event DlgtCloseShipmentsForm EventCloseShipmentsForm;
        public delegate void DlgtEnableNotes(bool isEnable);
        public event DlgtEnableNotes EventEnableNotes;
        public delegate bool DlgtOpenActiveReportViewer();
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        /// <summary>
        /// The handler receives the label view model before it returns. LabelShipment reads its Qty
        /// afterwards, so a quantity changed in the dialog controls how many labels print.
        /// </summary>
        public delegate bool DlgtOpenLabelQtyForm(WHLabelQtyViewModel wHLabelQtyViewModel);
        public event DlgtOpenLabelQtyForm EventOpenLabelQtyForm;
        //Manage Grids
        public delegate bool DlgtOpenAddDocumentPickerForm();
        public event DlgtOpenAddDocumentPickerForm EventOpenAddDocumentPickerForm;
        public delegate void DlgtGetIndexOfCell();
        /// <summary>
        /// Raised before every use of SelectedRowIndex in the row commands. The handler is expected
        /// to store the grid's current cell in SelectedRowIndex and SelectedColumnIndex, and these
        /// are read immediately afterwards.
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;
        /// <summary>
        /// Zero-based positions in ContainerEntities, used with ElementAt, Insert and the indexer.
        /// </summary>
        public int SelectedRowIndex, SelectedColumnIndex;
        private PrintContainerManifestDB _printContainerManifestDB;
        private ShipmentsDB _shipmentsDB;
        #endregion

        #region Constructor
        /// <summary>
        /// Creates the database helpers and wires each command to its action method. It ends with
        /// InitializeData, which runs ClearData(true), so a new instance always starts as a blank,
        /// unposted document with no prompt.
        /// </summary>
        public ShipmentContainersViewModel()
        {
            _commonDB = new CommonAccessDB();
            _fileBrowserDB = new FileBrowserDB();
            _printContainerManifestDB = new PrintContainerManifestDB();
            _contractBillingDB = new ContractBillingDB();
            _shipmentContainersDB = new ShipmentContainersDB();
            _shipmentsDB = new ShipmentsDB();
            //command
            OpenFormSetupCommand = new RelayCommand(OpenFormSetup);
            NewContainerCommand = new RelayCommand(LoadNewContainer);
            LoadShipmentCommand = new RelayCommand(BrowseContainer);
            OpenDocumentCommand = new RelayCommand(OpenDocument);
            FileRecordCommand = new RelayCommand(FileRecordClick);
            AdjustCommand = new RelayCommand(AdjustShipment);
            AttachFilesCommand = new RelayCommand(OpenFileBrowser);
            PriceCheckCommand = new RelayCommand(OpenPriceCheck);
            LabelsCommand = new RelayCommand(LabelShipment);
            RemoveCommand = new RelayCommand(RemoveShipment);
            PreviousCustomerCommand = new RelayCommand(NavigatePreviousCustomer);
            NextCustomerCommand = new RelayCommand(NavigateNextCustomer);
            PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);
            NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
            DisplayUserEnteredCommand = new RelayCommand(DisplayUserEntered);
            CalculateCubeCommand = new RelayCommand(CalculateCube);
            PickDeliveryVehicleCommand = new RelayCommand(OpenDeliveryVehiclePicker);
            PickDeliveryDriverCommand = new RelayCommand(OpenDeliveryDriverPicker);
            LocationCommand = new RelayCommand(OpenGoogleMap);
            CloseShipmentsCommand = new RelayCommand(CloseShipments);
            PrintCommand = new RelayCommand(PrintClick);
            PreviewCommand = new RelayCommand(PreviewClick);
            EmailCommand = new RelayCommand(EmailClick);
            OpenDocumentPickerCommand = new RelayCommand(OpenDocumentPickerClick);
            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);
            NewLineAddCommand = new RelayCommand(InsertRowAboveToolStripMenuItem);
            OriginalContainerEntities = new ObservableCollection<ContainerEntity>();
            //initial load
            InitializeData();
        }
        #endregion

        #region Window utilities for VM
        /// <summary>
        /// This helper and the similar ones below raise their event only when the view has
        /// subscribed; with no handler nothing happens.
        /// </summary>
        private void OpenFormSetup()
        {
            if (EventOpenFormSetupForm != null)
                EventOpenFormSetupForm();
        }
        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
                EventOpenUserEnteredForm(user, entryDate);
        }
        /// <summary>
        /// Returns true only when a handler exists and reports that the user picked a document.
        /// </summary>
        private bool OpenSalesDocPicker()
        {
            return EventOpenSalesDocPickerForm != null && EventOpenSalesDocPickerForm();
        }
        /// <summary>
        /// Same contract as OpenSalesDocPicker, but for the container picker that fills
        /// PickedContainers.
        /// </summary>
        private bool OpenContainerPicker()
        {
            return EventOpenContainerPickerForm != null && EventOpenContainerPickerForm();
        }
        private void OpenPriceCheck()
        {
            if (EventOpenPriceCheckForm != null)
                EventOpenPriceCheckForm();
        }
        private void OpenDeliveryVehiclePicker()
        {
            if (EventOpenDeliveryVehiclePickerForm != null)
                EventOpenDeliveryVehiclePickerForm();
        }
        private void OpenDeliveryDriverPicker()
        {
            if (EventOpenDeliveryDriverPickerForm != null)
                EventOpenDeliveryDriverPickerForm();
        }
        private void OpenGoogleMap()
        {
            if (EventOpenGoogleMapForm != null)
                EventOpenGoogleMapForm();
        }
        private void OpenFileBrowser()
        {
            if (EventOpenFileBrowserForm != null)
                EventOpenFileBrowserForm();
        }
        /// <summary>
        /// Asks the view to close the form; no data is cleared here.
        /// </summary>
        private void CloseShipments()
        {
            if (EventCloseShipmentsForm != null)
                EventCloseShipmentsForm();
        }


        /// <summary>
        /// E-mails the manifest as a PDF to the customer, recording it first if needed. For a
        /// multi-customer manifest the address is looked up by document number instead of customer.
        /// As in Print and Preview, the form settings are loaded with LoadData before
        /// MSDefault is read.
        /// </summary>
        public async void EmailClick()
        {
            // An unsaved document is recorded first, unless the user answers No.
            if (!(IsPosted))
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                // FileRecordClick is async void, but it assigns _recordTask before its first
                // await, so the await below waits on this save. If a save is already running, the
                // guard returns early and _recordTask still refers to that running save.
                FileRecordClick();
                await _recordTask;
                // IsPosted stays false when validation failed, a prompt was declined or the save
                // threw, and no mail is sent in that case.
                if (!(IsPosted))
                    return;
            }
            try
            {
                string fileName = string.Empty;
                var email = new Email();
                
                var forms = new FormsSets(false, "");
                await forms.LoadData();
                //MSDefault is used via Container CubeRect
                var report = new PageReport(new FileInfo(forms.MSDefault));
                this.report = new PageDocument(report);
                // Points the report's first data source at the current connection so its queries
                // run against the open company database.
                this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                // The saved header row supplies tracking, type, dates, notes and dimensions for
                // the report. A null result stops the e-mail with a NoDataFoundException shown by
                // ErrorDialog.
                var containerInfo = await _shipmentContainersDB.GetContainerUserData(DocumentNumber);
                if (containerInfo == null)
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                var companyInfo = await _contractBillingDB.GetCompanyData();
                if (companyInfo == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                // Each Values.Add appends a value to a parameter named in the MSDefault report
                // layout, so these names have to match that layout exactly.
                this.report.Parameters["CoName"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Name });
                this.report.Parameters["CoAddress1"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Street1 });
                this.report.Parameters["CoAddress2"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Street2 });
                this.report.Parameters["CoCity"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.City });
                this.report.Parameters["CoProvince"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Province });
                this.report.Parameters["CoPostal"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Postal });
                this.report.Parameters["CoPhone1"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Phone1 });
                this.report.Parameters["CoPhone2"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Phone2 });
                this.report.Parameters["CoFax"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Fax });
                this.report.Parameters["CoEmail"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.Email });
                this.report.Parameters["CoCK"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.CK });
                this.report.Parameters["CoVAT"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = companyInfo.VAT });
                this.report.Parameters["SQDocNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = DocumentNumber });
                this.report.Parameters["ReportFooter"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SystemVariables.PL_ReportFooter });
                if (containerInfo == null)
                    throw new NoDataFoundException(ExceptionMessage.ContainerInfoMissing);
                this.report.Parameters["TrackingNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.TrackingNo });
                this.report.Parameters["WayBillNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.WayBillNo });
                this.report.Parameters["ShipmentType"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.Type });
                this.report.Parameters["Reference"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.Reference });
                this.report.Parameters["Vehicle"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.DelVehicleCode });
                this.report.Parameters["Driver"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.DelDriverCode });
                this.report.Parameters["Route"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.DelRouteCode });
                // The "G" format prints the general short-date and long-time pattern of the
                // current culture.
                this.report.Parameters["Date"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.JournalDate.ToString("G") });
                this.report.Parameters["RequiredDate"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.Required.ToString("G") });
                this.report.Parameters["strNote"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = containerInfo.Notes });
                // Each measure is rounded to two places with Math.Round's default to-even rule. A
                // width of 1.245 becomes 1.24 and 1.235 becomes 1.24, giving text such as "W: 1.24
                // H: 2.5 D: 0.8 Cu: 2.48 Weight: 40".
                this.report.Parameters["strWeightHeight"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = "W: " + Math.Round(containerInfo.VolW, 2)
                        + " H: " + Math.Round(containerInfo.VolH, 2)
                        + " D: " + Math.Round(containerInfo.VolD, 2)
                        + " Cu: " + Math.Round(containerInfo.CuVol, 2)
                        + " Weight: " + Math.Round(containerInfo.Weight, 2) });

                //generate pdf data
                fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + ExportReports.ReplaceUnwantedCharaters(SystemVariables.PL_CurrentCompanyName) + " " + DocumentNumber + ".pdf";
                var pdfExport = new PdfExport();
                pdfExport.Export(this.report, fileName);
                // A multi-customer manifest has no single customer, so the e-mail address lookup
                // uses the document number and the multiple flag instead of CustomerNumber.
                var customerNameOrNumber = IsCustomerMultiple ? DocumentNumber: CustomerNumber;
                var customerEmailData =await _shipmentsDB.GetCustomerInfoForEmail(customerNameOrNumber, IsCustomerMultiple);
                await email.GetCompanyOptions();
                // Sends to the looked-up address with subject "Manifest <number> from <company>",
                // the configured warehouse manifest body and the PDF attached.
                email.SendMail(customerEmailData.Email, "Manifest " + DocumentNumber + " from " + mSysVariables.PL_CurrentCompanyName, forms.WarehouseEmailMF, fileName);
                // Drops the report and forces a collection; any error during this cleanup is
                // ignored.
                try
                {
                    //dispose object
                    if (this.report != null)
                        this.report = null;
                    System.GC.WaitForPendingFinalizers();
                    System.GC.Collect();
                }
                catch (Exception)
                {
                }
                // True marks the document as e-mailed (PrintClick passes false for printed). A
                // failure here is ignored, so a mail that was already sent is not reported as an
                // error.
                try
                {
                    //update emailed flag
                    await _shipmentContainersDB.UpdatePrintedFlagForShipmentContainer(DocumentNumber, true);
                }
                catch (Exception)
                {
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Actions for the ViewModel
        /// <summary>
        /// Order matters: CopyCount is loaded from the user settings and written back through its
        /// setter, which coerces a missing or non-positive value to 1 before ClearData resets the
        /// form.
        /// </summary>
        private void InitializeData()
        {
            FileCount = 0;
            PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
            PickerEndDate = mSysVariables.dteCurrentYearEnds;
            GetShipmentTypeList();
            CopyCount = mSysVariables.PL_UserSettings.NoSalesCopies;
            ClearData(true);
        }
        private void GetShipmentTypeList()
        {
            // Fills the type dropdown with the descriptions of the ShipmentType enum values.
            ShipmentTypeList = new List<string>(CommonFunctions.GetListOfDescription<ShipmentType>());
        }
        /// <summary>
        /// Returns false, and changes nothing, only when the document is unposted, the call is not
        /// forced, the first grid line holds a ShpDocID and the user answers No to the discard
        /// prompt. BrowseContainer and OpenDocument stop on false. Every other path resets the
        /// whole form to a new unsaved document and returns true.
        /// </summary>
        private bool ClearData(bool isForceClear)
        {
            //prompt before discard data
            if (!IsPosted && !isForceClear
                    && ContainerEntities != null
                    && ContainerEntities.Count > 0
                    && !string.IsNullOrEmpty(ContainerEntities.FirstOrDefault().ShpDocID)
                    && MessageBox.Show(SystemVariables.DiscardTransactionConfirmation,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                return false;
            _isRecordInProgress = false;
            SelectedTabIndex = 0;
            IsPosted = false;
            _isAdjusting = false;
            IsCustomerMultiple = false;
            CustomerNumber = string.Empty;
            CustomerInfo = string.Empty;
            DeliveryInfo = string.Empty;
            // Starts the asynchronous reload of the last used number; the next line formats
            // whatever _nextMSNumber held before the reload.
            GetNextMSNumber();
            DocumentNumber = GetNextDocNumber();
            RequestedDate = mSysVariables.dteSessionDate;
            Reference = string.Empty;
            DeliveryRouteCode = string.Empty;
            DeliveryRouteDesc = string.Empty;
            DeliveryVehicleCode = string.Empty;
            DeliveryVehicleDesc = string.Empty;
            DeliveryDriverCode = string.Empty;
            DeliveryDriverDesc = string.Empty;
            MultipleCustomerList = new ObservableCollection<ContainerEntity>();
            // The second pair of assignments wins, so the allowed date range ends up as
            // dteEarliestAllowed to dteMaximumAllowed.
            DocumentMinDate = SystemVariables.PL_MinDate;
            DocumentMaxDate = SystemVariables.PL_MaxDate;
            DocumentMinDate = mSysVariables.dteEarliestAllowed;
            DocumentMaxDate = mSysVariables.dteMaximumAllowed;
            DocumentDate = mSysVariables.dteSessionDate;
            IsEnableType = false;
            SelectedType = null;
            // The grid always starts with one blank line, which gives OpenDocumentPickerClick an
            // empty row to fill.
            ContainerEntities = new ObservableCollection<ContainerEntity>();
            ContainerEntities.Add(new ContainerEntity());
            IsAllowEditing = false;
            OriginalContainerEntities = new ObservableCollection<ContainerEntity>();
            TrackingNumber = "";
            WaybillNumber = "";
            Weight = 0;
            Width = 0;
            Height = 0;
            Deep = 0;
            Cube = 0;
            Notes = "";
            IsAllEnable = false;
            IsReadOnlyDeliveryInfo = true;
            IsEnableAdjust = false;
            IsEnableLoadInv = true;
            IsEnableRemoveFile = false;
            IsEnableDocNavigation = false;
            // A new temp key per cleared document keeps temp data from different drafts apart.
            TempGuid = System.Guid.NewGuid().ToString();
            return true;
        }

        /// <summary>
        /// Puts the form into the saved, read-only state. Adjust and navigation become available,
        /// Remove depends on the user's WHContainersRemove permission, and editing of type,
        /// delivery info and grid is switched off.
        /// </summary>
        private void LockDownAfterRecord()
        {
            IsPosted = true;
            _isAdjusting = false;
            IsAllEnable = false;
            IsReadOnlyDeliveryInfo = true;
            IsEnableLoadInv = true;
            IsEnableType = false;
            IsEnableAdjust = true;
            IsEnableDocNavigation = true;
            IsAllowEditing = false;
            IsEnableFiles = true;
            IsEnableRemoveFile = CommonProperties.PL_oCurrentUser.WHContainersRemove;
        }

        /// <summary>
        /// async void, so the caller does not wait for it. In ClearData, GetNextDocNumber runs
        /// right after this call and can format the previous _nextMSNumber before the database
        /// value arrives; the new document's number is refreshed once the value arrives.
        /// </summary>
        private async void GetNextMSNumber()
        {
            try
            {
                // Fetches the last used number; the next one is that value plus 1.
                long docNumber = await _shipmentContainersDB.GetLastMSNumber();
                // The number formatted before the update is kept so the document number is
                // replaced only if it still shows that provisional value. For example, with an old
                // 41 and a database value of 57, "MS-000000041" becomes "MS-000000058", unless the
                // form has since been posted or its number changed.
                string staleNumber = GetNextDocNumber();
                _nextMSNumber = docNumber + 1;
                if (!IsPosted && DocumentNumber == staleNumber)
                    DocumentNumber = GetNextDocNumber();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Adds addIncrement to _nextMSNumber (a side effect that changes the field), then
        /// zero-pads the number to nine digits. 42 gives "MS-000000042", and with a user MSNumber
        /// of "A" it gives "MS-A-000000042". A number of nine or more digits gets no padding.
        /// </summary>
        private string GetNextDocNumber(long addIncrement = 0)
        {
            _nextMSNumber += addIncrement;
            string strDocNumber = _nextMSNumber.ToString();
            string strZeros = "";
            for (int i = 9 - strDocNumber.Length; i > 0; i--)
                strZeros += "0";
            if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.MSNumber))
                strZeros = CommonProperties.PL_oCurrentUser.MSNumber + "-" + strZeros;
            strDocNumber = "MS-" + strZeros + strDocNumber;
            return strDocNumber;
        }
        /// <summary>
        /// Async void and not awaited by callers. A failed count is swallowed, leaving FileCount at
        /// its previous value.
        /// </summary>
        private async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                FileCount = await _commonDB.GetDocumentCount(documentNumber, "");
            }
            catch (Exception)
            {
            }
        }

        #endregion

        #region Command Actions
        /// <summary>
        /// ClearData(false) may ask before discarding an unposted document that already has lines.
        /// </summary>
        private void LoadNewContainer()
        {
            ClearData(false);
            FileCount = 0;
        }

        /// <summary>
        /// Builds a new unsaved document from the containers chosen in the picker. The header
        /// customer, sold-to, ship-to and notes come from the first pick, while the requested date,
        /// reference, route, vehicle and driver come from the last. The line dimensions are summed,
        /// the form is opened for editing, and it is left unposted so the user must still record
        /// it.
        /// </summary>
        private async void BrowseContainer()
        {
            if (!ClearData(false))
                return;
            if (!OpenContainerPicker())
                return;
            try
            {
                // IsPosted stays true while the picks are applied and is set back to false at the
                // end of a successful run. On error the catch clears the form instead.
                IsPosted = true;
                int seqNo = 1;
                // An empty PickedContainers leaves firstItem null, and the resulting exception
                // lands in the catch, which shows it and clears the form.
                var firstItem = PickedContainers.FirstOrDefault();
                SetAttachedFiles(firstItem.ShpDocID);
                SalesDB _salesDB = new SalesDB();
                FreehandQuotesDB _freehandQuotesDB = new FreehandQuotesDB();
                // Copies the first picked source document's data into the temp store under this
                // draft's TempGuid.
                await _salesDB.SaveDocumentData(new List<DocumentEntity>(await _freehandQuotesDB.DocumentsSearch(new DocumentEntity { DocumentNumber = firstItem.ShpDocID})), TempGuid);
                CustomerNumber = firstItem.IsCustMultiple ? SystemVariables.Multiple : firstItem.CustomerName;
                CustomerInfo = firstItem.IsCustMultiple ? "" : firstItem.SoldTo;
                DeliveryInfo = firstItem.IsCustMultiple ? "" : firstItem.ShipTo;
                Notes = firstItem.IsCustMultiple ? "" : firstItem.Notes;
                var lastItem = PickedContainers.LastOrDefault();
                RequestedDate = lastItem.Required;
                Reference = lastItem.Reference;
                DeliveryRouteCode = lastItem.DeliveryRouteCode;
                DeliveryRouteDesc = lastItem.DeliveryRouteDesc;
                DeliveryVehicleCode = lastItem.DeliveryVehicleCode;
                DeliveryVehicleDesc = lastItem.DeliveryVehicleDesc;
                DeliveryDriverCode = lastItem.DeliveryDriverCode;
                DeliveryDriverDesc = lastItem.DeliveryDriverDesc;

                // The document becomes multi-customer when any single-customer pick names a
                // different customer than the first pick. For picks for customers A, A and B, the
                // flag turns on at B.
                foreach (var item in PickedContainers)
                {
                    if (!item.IsCustMultiple &&
                        firstItem.CustomerName != item.CustomerName)
                    {
                        IsCustomerMultiple = true;
                    }
                    
                    // Multi-customer picks are shown as SystemVariables.Multiple with blank
                    // addresses and notes. When the first pick is itself multi-customer, this
                    // overwrites its CustomerName on the first pass, so later picks are compared
                    // against that value.
                    if (item.IsCustMultiple)
                    {
                        item.CustomerName = SystemVariables.Multiple;
                        item.SoldTo = "";
                        item.ShipTo = "";
                        item.Notes = "";
                    }
                    // Lines are numbered 1, 2, 3 in picker order.
                    item.SequenceNo = seqNo++;
                }
                ContainerEntities = new ObservableCollection<ContainerEntity>(PickedContainers);
                // Header dimensions are sums over the picks; widths of 1.2 and 0.8 give a header
                // Width of 2.0. Cube is summed too, not recomputed from the summed sides.
                Width = PickedContainers.Sum(c => c.Width);
                Height = PickedContainers.Sum(c => c.Height);
                Deep = PickedContainers.Sum(c => c.Depth);
                Cube = PickedContainers.Sum(c => c.CubeVolume);
                Weight = PickedContainers.Sum(c => c.Weight);
                // LockDownAfterRecord is reused for its common settings, and the lines below then
                // override it into the editable state. Delivery info is editable only for a
                // single-customer document.
                LockDownAfterRecord();
                if (!IsCustomerMultiple)
                    IsReadOnlyDeliveryInfo = false;
                IsEnableType = true;
                IsAllEnable = true;
                IsEnableAdjust = false;
                IsEnableLoadInv = true;
                IsEnableRemoveFile = false;
                IsEnableDocNavigation = false;
                IsAllowEditing = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearData(true);
                return;
            }
            // Leaves the document as an unsaved, non-adjusting draft. GetCustomerDescription runs
            // without being awaited.
            IsPosted = false;
            _isAdjusting = false;
            GetCustomerDescription();
        }

        /// <summary>
        /// Loads an existing document chosen in the sales-document picker. LoadContainer reads
        /// DocumentNumber after the picker returns, and ClearData had just set it to the next new
        /// number.
        /// </summary>
        private async void OpenDocument()
        {
            if (!ClearData(false))
                return;
            if (!OpenSalesDocPicker())
                return;
            await LoadContainer(DocumentNumber);
            await GetCustomerDescription();
        }
        /// <summary>
        /// Guard against a second record while one is running. FileRecord awaits ProcessDocument,
        /// so the flag stays set until the save finishes.
        /// </summary>
        private async void FileRecordClick()
        {
            if (_isRecordInProgress)
                return;
            try
            {
                _isRecordInProgress = true;
                // _recordTask is assigned before the await so callers that invoke this method and
                // then await _recordTask wait on this exact save.
                _recordTask = FileRecord();
                await _recordTask;
            }
            catch (Exception)
            {
            }
            finally
            {
                _isRecordInProgress = false;
            }
        }
        /// <summary>
        /// Reopens a saved document for editing. Documents dated before the earliest allowed date
        /// are refused with an error, and the form is then cleared.
        /// </summary>
        private void AdjustShipment()
        {
            if (!IsPosted)
                return;
            try
            {
                DateTime date = mSysVariables.dteEarliestAllowed;
                if (DocumentDate < date)
                    throw new InvalidUserOperationException(ExceptionMessage.ShipmentAdjustExceptionMessage);
                // The snapshot is a new collection holding the same entity objects the grid holds.
                OriginalContainerEntities = new ObservableCollection<ContainerEntity>(ContainerEntities);
                DocumentMinDate = mSysVariables.dteEarliestAllowed;
                DocumentMaxDate = mSysVariables.dteMaximumAllowed;
                // Delivery info stays read-only for a multi-customer document, which has no single
                // delivery address.
                IsReadOnlyDeliveryInfo = IsCustomerMultiple;
                IsAllEnable = true;
                IsEnableType = true;
                IsEnableAdjust = false;
                IsEnableLoadInv = true;
                IsEnableRemoveFile = false;
                IsEnableDocNavigation = false;
                IsAllowEditing = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearData(true);
            }
            // An unposted, adjusting document makes the next FileRecord save it as an adjustment,
            // and ProcessDocument then leaves _nextMSNumber unchanged.
            IsPosted = false;
            _isAdjusting = true;
        }
        /// <summary>
        /// Prints container labels. Unlike Print, Preview and Email, it records an unsaved document
        /// inline with its own prompt and guard handling rather than through FileRecordClick.
        /// </summary>
        private async void LabelShipment()
        {
            if (_isRecordInProgress)
                return;
            if (!IsPosted)
            {
                try
                {
                    if (MessageBox.Show(SystemVariables.RecordConfirmation,
                            SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        return;

                    _isRecordInProgress = true;
                    await FileRecord();
                }
                catch (Exception)
                {
                }
                finally
                {
                    _isRecordInProgress = false;
                }
                // Skips printing when the record was declined or failed.
                if (!IsPosted)
                    return;
            }
            try
            {
                string strReport;
                // The label report path and printer are read from this FormsSets instance.
                var forms = new FormsSets(false, "");
                strReport = forms.MSLBLReport;
                var labelQuanity = new WHLabelQtyViewModel(DocumentNumber);
                labelQuanity.Item = DocumentNumber;
                labelQuanity.Qty = 1;
                // Nothing prints unless the quantity dialog handler exists and returns true.
                if (EventOpenLabelQtyForm != null && EventOpenLabelQtyForm(labelQuanity))
                {
                    var report = new PageReport(new FileInfo(strReport));
                    this.report = new PageDocument(report);
                    this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                    this.report.Parameters["DocNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = DocumentNumber });
                    // With no configured label printer, the report's own printer setting is kept.
                    // A printer name that cannot be applied is reported as InvalidPrinterException
                    // carrying that name.
                    if (!string.IsNullOrEmpty(forms.PrinterMSLBL))
                    {
                        try
                        {
                            this.report.Printer.PrinterName = forms.PrinterMSLBL;
                        }
                        catch (Exception)
                        {
                            throw new NorreLio.Palladium.Common.Settings.InvalidPrinterException(forms.PrinterMSLBL);
                        }
                    }
                    // One print job per label; a Qty of 0 or less prints nothing.
                    for (int i=0; i < labelQuanity.Qty; i++)
                    {
                        this.report.Print(false, false);
                    }
                    try
                    {
                        //dispose object
                        if (this.report != null)
                            this.report = null;
                        System.GC.WaitForPendingFinalizers();
                        System.GC.Collect();
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Requires a saved document, the WHContainersRemove permission and a Yes answer.
        /// RemoveDocument is async void, so this returns before the removal finishes.
        /// </summary>
        private void RemoveShipment()
        {
            if (!IsPosted)
                return;
            if (!CommonProperties.PL_oCurrentUser.WHContainersRemove)
                return;
            if (MessageBox.Show(SystemVariables.RemoveContainerConfirmation,
               SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                return;
            RemoveDocument();
        }
        /// <summary>
        /// Shows who entered the saved document and when, using the user name and system date from
        /// the stored header. Unsaved documents get an error instead.
        /// </summary>
        private async void DisplayUserEntered()
        {
            try
            {
                if (!IsPosted)
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                var container = await _shipmentContainersDB.GetContainerUserData(DocumentNumber);
                if (container == null)
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                OpenUserEntered(container.UserName, container.SystemDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// These four wrappers call Navigate(isPrevious, isCustomer): previous or next, within the
        /// current customer or across all document numbers.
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
        /// Cube is width × height × depth, rounded to three places with the to-even rule. For
        /// example, 1.25 × 1.1 × 0.7 = 0.9625 becomes 0.962. A decimal overflow in the
        /// multiplication is shown through ErrorDialog.
        /// </summary>
        private void CalculateCube()
        {
            try
            {
                Cube = Math.Round(Width * Height * Deep, 3);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Reuseable Methods Actions
        /// <summary>
        /// Fills the plain CustomerName field, which raises no notification, and does nothing when
        /// CustomerNumber is empty.
        /// </summary>
        private async Task GetCustomerDescription()
        {
            if (string.IsNullOrEmpty(CustomerNumber))
                return;
            try
            {
                CustomerName = await _shipmentContainersDB.GetCustomerDescription(CustomerNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Validates the draft, then hands it to ProcessDocument. Returning early at any check
        /// leaves IsPosted false, which is how Print, Preview, Email and Labels detect a record
        /// that did not happen.
        /// </summary>
        private async Task FileRecord()
        {
            try
            {
                // The delivery address is required only for a single-customer document; a shipment
                // type is always required.
                if (string.IsNullOrEmpty(DeliveryInfo) && !IsCustomerMultiple)
                    throw new InvalidUserOperationException(ExceptionMessage.DeliveryAddressMessage);
                if (string.IsNullOrEmpty(SelectedType))
                    throw new InvalidUserOperationException(ExceptionMessage.ContainerTypeMessage);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
            // The recomputed cube is compared with the entered one. When any side is 0 the
            // recomputed cube is 0 and no prompt appears. Yes recalculates, No keeps the entered
            // Cube, and Cancel aborts the save.
            Decimal cube = Math.Round(Width * Height * Deep, 3);
            if (cube != Cube && cube != 0)
            {
                DialogResult result = MessageBox.Show(SystemVariables.ContainerCubeMismatchConfirmation,
                   SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                if (result == DialogResult.Cancel)
                    return;
                if (result == DialogResult.Yes)
                    CalculateCube();
            }
            // A date more than seven days after the session date needs confirmation. Exactly seven
            // days later passes because the test is a strict greater-than.
            DateTime dateAfter = mSysVariables.dteSessionDate.AddDays(7);
            if (DocumentDate > dateAfter && MessageBox.Show(SystemVariables.TransactionDateBeyondMessage,
                  SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                return;
            // The same seven-day rule applies before the session date.
            DateTime dateBefore = mSysVariables.dteSessionDate.AddDays(-7);
            if (DocumentDate < dateBefore && MessageBox.Show(SystemVariables.TransactionDateBeforeMessage,
                  SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                return;
            try
            {
                // Blank rows (no ShpDocID) are dropped from the grid itself before saving, and a
                // document with no remaining lines is refused.
                var existData = ContainerEntities.Where(s => !string.IsNullOrEmpty(s.ShpDocID)).ToList();
                ContainerEntities = new ObservableCollection<ContainerEntity>(existData);
                if (ContainerEntities.Count == 0)
                    throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
            await ProcessDocument();
        }
        /// <summary>
        /// FileRecord awaits this, so callers that check IsPosted after awaiting the record (Print,
        /// Preview, Email, Labels) see the result of the save.
        /// </summary>
        private async Task ProcessDocument()
        {
            try
            {
                var shipmentResult = new ShipmentPartialEntity();
                shipmentResult.IsAdjusting = _isAdjusting;
                shipmentResult.JournalDate = DocumentDate;
                shipmentResult.Required = RequestedDate;
                shipmentResult.UserName = CommonProperties.PL_oCurrentUser.UserName;
                // For a multi-customer document the header customer is null and the addresses and
                // notes are saved empty; each line keeps its own customer.
                shipmentResult.CustomerName = IsCustomerMultiple ? null : CustomerNumber;
                shipmentResult.SoldTo = IsCustomerMultiple ? "" : CustomerInfo;
                shipmentResult.ShipTo = IsCustomerMultiple ? "" : DeliveryInfo;
                shipmentResult.Notes = IsCustomerMultiple ? "" : Notes;
                shipmentResult.Reference = Reference;
                shipmentResult.TrackingNo = TrackingNumber;
                shipmentResult.WayBillNo = WaybillNumber;
                // TotalValue is the sum of the line values.
                shipmentResult.TotalValue = ContainerEntities.Sum(s => s.TotalValue);
                shipmentResult.Width = Width;
                shipmentResult.Height = Height;
                shipmentResult.Depth = Deep;
                shipmentResult.CubeVolume = Cube;
                shipmentResult.Weight = Weight;
                shipmentResult.Type = SelectedType;
                shipmentResult.IsCustomerMultiple = IsCustomerMultiple;
                shipmentResult.DeliveryRouteCode = DeliveryRouteCode;
                shipmentResult.DeliveryVehicleCode = DeliveryVehicleCode;
                shipmentResult.DeliveryDriverCode = DeliveryDriverCode;
                shipmentResult.ContainerDetailList = ContainerEntities.ToList();
                shipmentResult.NextDocNumber = _nextMSNumber;
                shipmentResult.TempGuid = TempGuid;
                // Retries until the database returns a non-empty number. Each rejection moves to
                // the next number, so "MS-000000042" followed by "MS-000000043", and NextDocNumber
                // follows it. There is no retry limit.
                while (true)
                {
                    shipmentResult.DocumentID = DocumentNumber;
                    string strDocNumber = await _shipmentContainersDB.ProcessDocument(shipmentResult);
                    if (!string.IsNullOrEmpty(strDocNumber))
                        break;
                    DocumentNumber = GetNextDocNumber(1);
                    shipmentResult.NextDocNumber = _nextMSNumber;
                }
                // From now on the temp key is the saved document number, matching what
                // LoadContainer uses for a loaded document.
                TempGuid = DocumentNumber;
                // Only a new document uses up a number, so an adjustment leaves the counter alone.
                if (!_isAdjusting)
                    _nextMSNumber++;
            }
            catch (Exception ex)
            {
                // On failure the form keeps its editable, unposted state so the user can retry.
                ErrorDialog.ShowDialog(ex);
                return;
            }
            LockDownAfterRecord();
        }
        /// <summary>
        /// Removes the saved container and then resets the form to a blank document with no prompt.
        /// </summary>
        private async void RemoveDocument()
        {
            try
            {
                await _shipmentContainersDB.RemoveContainer(DocumentNumber);
            }
            catch (Exception ex)
            {
                ClearData(true);
                ErrorDialog.ShowDialog(ex);
            }
            ClearData(true);
        }

        /// <summary>
        /// Loads a saved document into the read-only posted state. DocumentNumber and TempGuid are
        /// set before the first await, so code that continues while this runs already sees the new
        /// number. On failure the form is cleared.
        /// </summary>
        public async Task LoadContainer(string documentNumber)
        {
            DocumentNumber = documentNumber;
            TempGuid = documentNumber;
            try
            {
                IsPosted = true;
                _isAdjusting = false;
                // The attached-file count is fetched in the background under the document number.
                SetAttachedFiles(TempGuid);
                var container = await _shipmentContainersDB.LoadContainer(documentNumber);
                IsCustomerMultiple = container.IsCustomerMultiple;
                // The date picker's lower bound is lowered to an older document's date so that
                // date can still be shown.
                if (container.JournalDate < DocumentMinDate)
                    DocumentMinDate = container.JournalDate;
                DocumentDate = container.JournalDate;
                RequestedDate = container.Required;
                // A multi-customer document shows no header customer number.
                CustomerNumber = IsCustomerMultiple ? "" : container.CustomerName;
                CustomerInfo = container.SoldTo;
                DeliveryInfo = container.ShipTo;
                Notes = container.Notes;
                Reference = container.Reference;
                TrackingNumber = container.TrackingNo;
                WaybillNumber = container.WayBillNo;
                Width = container.Width;
                Height = container.Height;
                Deep = container.Depth;
                Cube = container.CubeVolume;
                Weight = container.Weight;
                SelectedType = container.Type;
                DeliveryRouteCode = container.DeliveryRouteCode;
                DeliveryRouteDesc = container.DeliveryRouteDesc;
                DeliveryVehicleCode = container.DeliveryVehicleCode;
                DeliveryVehicleDesc = container.DeliveryVehicleDesc;
                DeliveryDriverCode = container.DeliveryDriverCode;
                DeliveryDriverDesc = container.DeliveryDriverDesc;
                ContainerEntities = new ObservableCollection<ContainerEntity>(container.ContainerDetailList);
                LockDownAfterRecord();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearData(true);
            }
        }

        /// <summary>
        /// Moves to the neighbouring saved document. A null result from the database means no
        /// further document in that direction and only shows a message; the current form is kept.
        /// </summary>
        private async void Navigate(bool isPrevious, bool isCustomer)
        {
            try
            {
                string strNextNumber;
                if (isCustomer)
                    strNextNumber = await _shipmentContainersDB.NavigateDocumentNumberByCustomer(CustomerNumber, DocumentNumber, isPrevious);
                else
                    strNextNumber = await _shipmentContainersDB.NavigateDocumentNumberByNumber(DocumentNumber, isPrevious, CommonProperties.PL_oCurrentUser.UserName, SystemVariables.IsBPToolsMode);
                if (strNextNumber == null)
                {
                    MessageBox.Show(isCustomer ? SystemVariables.NoDocumentCustomerMessage : SystemVariables.NoDocumentMessage,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return;
                }
                ClearData(true);
                // LoadContainer is not awaited. TempGuid is already set to strNextNumber before
                // its first await, so the file count lookup below uses the new number.
                LoadContainer(strNextNumber);
                if (!isCustomer)
                {
                    SetAttachedFiles(TempGuid);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Runs for each grid selection. For a multi-customer line it loads that line's
        /// per-customer breakdown and copies the line's customer, sold-to, ship-to and notes into
        /// the header fields. Any other selection only clears MultipleCustomerList.
        /// </summary>
        private async void SetCustomerData()
        {
            try
            {
                if (_selectedContainerEntity != null && _selectedContainerEntity.IsCustMultiple)
                {
                    var detail = await _shipmentContainersDB.GetContainerMultiCustomer(_selectedContainerEntity.ShpDocID);
                    MultipleCustomerList = new ObservableCollection<ContainerEntity>(detail);

                    CustomerNumber = _selectedContainerEntity.CustomerName;
                    CustomerInfo = _selectedContainerEntity.SoldTo;
                    DeliveryInfo = _selectedContainerEntity.ShipTo;
                    Notes = _selectedContainerEntity.Notes;
                }
                else
                {
                    MultipleCustomerList = null;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void EnableNotes(bool isEnable)
        {
            if (EventEnableNotes != null)
                EventEnableNotes(isEnable);
        }

        /// <summary>
        /// Deletes the temp data stored under TempGuid. This happens only while a new draft is open
        /// for editing, not during an adjustment and not for a posted document.
        /// </summary>
        public async void DocumentSearchAndDelete()
        {
            try
            {
                if (IsAllEnable && !_isAdjusting)
                    await _commonDB.DocumentSearchAndDelete(TempGuid, "");
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Same record-first pattern as EmailClick, then prints the manifest CopyCount times on the
        /// configured manifest printer, or on the report's own printer when none is configured.
        /// </summary>
        public async void PrintClick()
        {
            if (!IsPosted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                FileRecordClick();
                await _recordTask;
                if (!IsPosted)
                    return;
            }
            try
            {
                string strReport = string.Empty;
                //MSDefault is used via Container CubeRect
                var forms = new FormsSets(false, "");
                await forms.LoadData();
                strReport = forms.MSDefault;
                var report = new PageReport(new FileInfo(strReport));
                this.report = new PageDocument(report);
                this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                var container = await _shipmentContainersDB.GetContainerUserData(DocumentNumber);
                if (container == null)
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                var company = await _contractBillingDB.GetCompanyData();
                if (company == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                this.report.Parameters["CoName"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Name });
                this.report.Parameters["CoAddress1"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Street1 });
                this.report.Parameters["CoAddress2"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Street2 });
                this.report.Parameters["CoCity"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.City });
                this.report.Parameters["CoProvince"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Province });
                this.report.Parameters["CoPostal"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Postal });
                this.report.Parameters["CoPhone1"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Phone1 });
                this.report.Parameters["CoPhone2"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Phone2 });
                this.report.Parameters["CoFax"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Fax });
                this.report.Parameters["CoEmail"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Email });
                this.report.Parameters["CoCK"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.CK });
                this.report.Parameters["CoVAT"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.VAT });
                this.report.Parameters["SQDocNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = DocumentNumber });
                this.report.Parameters["ReportFooter"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SystemVariables.PL_ReportFooter });
                if (container == null)
                    throw new NoDataFoundException(ExceptionMessage.ContainersInfoMissing);
                this.report.Parameters["TrackingNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.TrackingNo });
                this.report.Parameters["WayBillNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.WayBillNo });
                this.report.Parameters["ShipmentType"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.Type });
                this.report.Parameters["Reference"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.Reference });
                this.report.Parameters["Vehicle"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.DelVehicleCode });
                this.report.Parameters["Driver"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.DelDriverCode });
                this.report.Parameters["Route"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.DelRouteCode });
                this.report.Parameters["Date"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.JournalDate.ToString("G") });
                this.report.Parameters["RequiredDate"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.Required.ToString("G") });
                this.report.Parameters["strNote"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.Notes });
                this.report.Parameters["strWeightHeight"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = "W: " + Convert.ToString(Math.Round(container.VolW, 2))
                        + " H: " + Convert.ToString(Math.Round(container.VolH, 2))
                        + " D: " + Convert.ToString(Math.Round(container.VolD, 2))
                        + " Cu: " + Convert.ToString(Math.Round(container.CuVol, 2))
                        + " Weight: " + Convert.ToString(Math.Round(container.Weight, 2)) });
                if (!string.IsNullOrEmpty(forms.PrinterMS))
                {
                    try
                    {
                        this.report.Printer.PrinterName = forms.PrinterMS;
                    }
                    catch (Exception)
                    {
                        throw new NorreLio.Palladium.Common.Settings.InvalidPrinterException(forms.PrinterMS);
                    }
                }
                // CopyCount is at least 1 after its setter has run, so at least one copy prints.
                for (int i = 0; i < CopyCount; ++i)
                    this.report.Print(false, false);
                try
                {
                    //dispose object
                    if (this.report != null)
                        this.report = null;
                    System.GC.WaitForPendingFinalizers();
                    System.GC.Collect();
                }
                catch (Exception)
                {
                }
                //update printedflag
                try
                {
                    // False marks the document as printed; a failure to set the flag is ignored.
                    await _shipmentContainersDB.UpdatePrintedFlagForShipmentContainer(DocumentNumber, false);
                }
                catch
                {
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reads the outcome of the preview viewer and sets the printed and e-mailed flags for
        /// whichever actions the user took there. Both can be set from one preview, and each
        /// failure is ignored.
        /// </summary>
        public async void UpdatePrintedEmailedFlag()
        {
            if (activeReportViewerViewModel != null)
            {
                if (activeReportViewerViewModel.IsPrinted)
                {
                    //update printedflag
                    try
                    {
                        await _shipmentContainersDB.UpdatePrintedFlagForShipmentContainer(DocumentNumber, false);
                    }
                    catch
                    {
                    }
                }
                if (activeReportViewerViewModel.IsEmailed)
                {
                    //update emailed flag
                    try
                    {
                        await _shipmentContainersDB.UpdatePrintedFlagForShipmentContainer(DocumentNumber, true);
                    }
                    catch (Exception)
                    {
                    }
                }
            }
        }
        /// <summary>
        /// Same record-first pattern as Print, but it loads the document into a report viewer
        /// instead of printing. After a viewer that returns true, the printed and e-mailed flags
        /// are updated; that update is async void and is not awaited.
        /// </summary>
        public async void PreviewClick()
        {
            if (!IsPosted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                FileRecordClick();
                await _recordTask;
                if (!IsPosted)
                    return;
            }
            try
            {
                string strReport = string.Empty;
                //MSDefault is used via Container CubeRect
                var forms = new FormsSets(false, "");
                await forms.LoadData();
                strReport = forms.MSDefault;
                var report = new PageReport(new FileInfo(strReport));
                this.report = new PageDocument(report);
                this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                var container = await _shipmentContainersDB.GetContainerUserData(DocumentNumber);
                if (container == null)
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                var company = await _contractBillingDB.GetCompanyData();
                if (company == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                this.report.Parameters["CoName"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Name });
                this.report.Parameters["CoAddress1"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Street1 });
                this.report.Parameters["CoAddress2"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Street2 });
                this.report.Parameters["CoCity"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.City });
                this.report.Parameters["CoProvince"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Province });
                this.report.Parameters["CoPostal"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Postal });
                this.report.Parameters["CoPhone1"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Phone1 });
                this.report.Parameters["CoPhone2"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Phone2 });
                this.report.Parameters["CoFax"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Fax });
                this.report.Parameters["CoEmail"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.Email });
                this.report.Parameters["CoCK"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.CK });
                this.report.Parameters["CoVAT"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = company.VAT });
                this.report.Parameters["SQDocNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = DocumentNumber });
                this.report.Parameters["ReportFooter"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SystemVariables.PL_ReportFooter });
                if (container == null)
                    throw new NoDataFoundException(ExceptionMessage.ContainersInfoMissing);
                this.report.Parameters["TrackingNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.TrackingNo });
                this.report.Parameters["WayBillNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.WayBillNo });
                this.report.Parameters["ShipmentType"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.Type });
                this.report.Parameters["Reference"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.Reference });
                this.report.Parameters["Vehicle"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.DelVehicleCode });
                this.report.Parameters["Driver"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.DelDriverCode });
                this.report.Parameters["Route"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.DelRouteCode });
                this.report.Parameters["Date"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.JournalDate.ToString("G") });
                this.report.Parameters["RequiredDate"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.Required.ToString("G") });
                this.report.Parameters["strNote"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = container.Notes });
                this.report.Parameters["strWeightHeight"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = "W: " + Convert.ToString(Math.Round(container.VolW, 2))
                        + " H: " + Convert.ToString(Math.Round(container.VolH, 2))
                        + " D: " + Convert.ToString(Math.Round(container.VolD, 2))
                        + " Cu: " + Convert.ToString(Math.Round(container.CuVol, 2))
                        + " Weight: " + Convert.ToString(Math.Round(container.Weight, 2)) });
                activeReportViewerViewModel = new ActiveReportViewerViewModel();
                activeReportViewerViewModel.ActiveReportViewerTitle = "Shipment Containers";
                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(this.report);
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                // The flags are updated only when the viewer handler reports true.
                if (EventOpenActiveReportViewer != null && EventOpenActiveReportViewer())
                {
                    //update emailed flag and printed flag, as they can be done within the report viewer
                    UpdatePrintedEmailedFlag();
                  
                }
                try
                {
                    //dispose object
                    if (this.report != null)
                        this.report = null;
                    System.GC.WaitForPendingFinalizers();
                    System.GC.Collect();
                }
                catch (Exception)
                {
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Manage Added/Deleting Rows
        /// <summary>
        /// Fills a blank grid row from the add-document picker. The first picked document replaces
        /// the selected blank row and the rest are appended at the end; for selected row 2 and
        /// picks X, Y and Z, row 2 becomes X, and Y and Z follow the last row. Nothing happens when
        /// the selected row already holds a document.
        /// </summary>
        public async void OpenDocumentPickerClick()
        {

            if (ContainerEntities.ElementAt(SelectedRowIndex) == null ||
               string.IsNullOrEmpty(ContainerEntities.ElementAt(SelectedRowIndex).ShpDocID))
            {
                
                if (!OpenDocumentPicker())
                {
                    return;
                }

                int counter = 0;
                foreach (var container in PickedContainers)
                {
                    //Replace structure for empty line
                    if (counter == 0)
                    {
                        // A document that was on the line snapshot taken at adjust time is
                        // restored as its original entity rather than the freshly picked one.
                        if (OriginalContainerEntities.Any(x=>x.ShpDocID==container.ShpDocID))
                        {
                           ContainerEntities[SelectedRowIndex] = OriginalContainerEntities.Where(x => x.ShpDocID == container.ShpDocID).FirstOrDefault();
                        }
                        else
                        {
                            ContainerEntities[SelectedRowIndex] = container;
                        }
                    }
                    else
                    {
                        if (OriginalContainerEntities.Any(x => x.ShpDocID == container.ShpDocID))
                        {
                           ContainerEntities.Insert(ContainerEntities.Count, OriginalContainerEntities.Where(x => x.ShpDocID == container.ShpDocID).FirstOrDefault());
                        }
                        else
                        {
                            ContainerEntities.Insert(ContainerEntities.Count, container);
                        }
                    }
                    counter++;
                }
                // Renumbers the lines after the insertions.
                CorrectRowNumberForAddDeleteRow();

                
            }

        }
        private bool OpenDocumentPicker()
        {
            return EventOpenAddDocumentPickerForm != null && EventOpenAddDocumentPickerForm();
        }
        /// <summary>
        /// Does nothing unless editing is allowed. Inserts a blank row at the selected index,
        /// pushing the selected row down; selecting index 1 in [A, B] gives [A, blank, B], and
        /// after renumbering B is 3.
        /// </summary>
        private void InsertRowAboveToolStripMenuItem()
        {
            if (!IsAllowEditing)
                return;

            //Get Selected Item
             if (EventGetIndexOfCell != null)
                EventGetIndexOfCell();


            ContainerEntities.Insert(SelectedRowIndex, new ContainerEntity());

            CorrectRowNumberForAddDeleteRow();
        }
        /// <summary>
        /// Removes the selected row when editing is allowed and the grid is not empty, then
        /// renumbers.
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            if (!IsAllowEditing) return;

            if (ContainerEntities == null || ContainerEntities.Count == 0) return;


            //Get Selected Item
            if (EventGetIndexOfCell != null)
                EventGetIndexOfCell();

                 
            ContainerEntities.Remove(ContainerEntities.ElementAt(SelectedRowIndex));

            
            CorrectRowNumberForAddDeleteRow();
                
            
        }

        /// <summary>
        /// Sets SequenceNo to position plus 1 for every row that has a ShpDocID; blank rows keep
        /// their value. [A, blank, B] numbers A as 1 and B as 3. Errors are shown through
        /// ErrorDialog.
        /// </summary>
        public void CorrectRowNumberForAddDeleteRow()
        {
            try
            {
                int counter = ContainerEntities.Count();
                for (int i = counter-1; i >= 0; i--)
                {
                    if (string.IsNullOrWhiteSpace(ContainerEntities[i].ShpDocID))
                    {
                        continue;
                    }
                    else
                    {
                        ContainerEntities[i].SequenceNo = i + 1;
                    }
                }
            }
            catch (Exception err)
            {
                ErrorDialog.ShowDialog(err);
            }
        }
        #endregion
    }
}
