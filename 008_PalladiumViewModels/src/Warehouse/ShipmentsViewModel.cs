/*
 * Runs a shipment entry screen. The user picks invoice or sales order lines into an editable grid,
 * records them through ShipmentsDB as a numbered shipment, and then prints, previews, emails or
 * labels that shipment with ActiveReports page reports. Screen state is carried by IsPosted and
 * _isAdjusting. IsPosted false means a new or loaded but unrecorded shipment, IsPosted true means
 * a recorded read-only one (set up by LockDownAfterRecord), and _isAdjusting true means a recorded
 * one reopened for change. Dialogs and other windows are reached only through events that the view
 * subscribes to. ClearData resets everything to a blank new shipment, and FileRecord validates
 * before ProcessDocument writes.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.Warehouse
{
    /// <summary>
    /// Holds the header fields, the line grid and the button enable flags for one shipment at a
    /// time. Every property setter raises a change notification through MvvmLight, so the bound
    /// view updates as soon as the code assigns a value.
    /// </summary>
    public class ShipmentsViewModel : BaseViewModel
    {
        #region Properties

        public string RecordDocLabel
        {
            get
            {
                // When the configured record name starts with "R", an underscore is put in front
                // so WPF shows R as the access key. For example "Record" becomes "_Record
                // Document", while a name starting with any other letter gets no access key.
                string docHeader = SystemVariables.PL_NameRecord.StartsWith("R") ? "_" + SystemVariables.PL_NameRecord : SystemVariables.PL_NameRecord;
                return docHeader + " Document";
            }
        }

        /// <summary>
        /// Not set directly by the view. The FileCount setter rewrites it each time the attachment
        /// count changes.
        /// </summary>
        public string AttachFileLabel
        {
            get { return _attachFileLabel; }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        /// <summary>
        /// The leading underscore makes P the access key. The customer wording comes from the
        /// system configuration, so the label follows whatever term the installation uses for
        /// customers.
        /// </summary>
        public string PrevDocCustomerLabel
        {
            get { return "_Previous Document (" + SystemVariables.PL_NameCustomer + ")"; }
        }

        public string NextDocCustomerLabel
        {
            get { return "_Next Document (" + SystemVariables.PL_NameCustomer + ")"; }
        }

        /// <summary>
        /// Besides notifying the view, the setter raises EventEnableNotes with the opposite value.
        /// Notes are switched on while the rest of the form is disabled and switched off while the
        /// form is editable.
        /// </summary>
        public bool IsAllEnable
        {
            get { return _isAllEnable; }
            set
            {
                _isAllEnable = value;
                RaisePropertyChanged(() => IsAllEnable);

                EnableNotes(!value);
            }
        }

        /// <summary>
        /// Driven by the DeliveryInfo setter. It turns true as soon as a delivery address is
        /// present, so the location button only works when there is an address to show.
        /// </summary>
        public bool IsLocationEnable
        {
            get { return _isLocationEnable; }
            set
            {
                _isLocationEnable = value;
                RaisePropertyChanged(() => IsLocationEnable);
            }
        }

        /// <summary>
        /// Read-only and computed from the current user's CompanySetup right on every read. No
        /// change notification is ever raised, so the view sees the right as it was when it first
        /// bound.
        /// </summary>
        public bool IsEnableFormSetup
        {
            get { return CommonProperties.PL_oCurrentUser.CompanySetup; }
        }

        public bool IsEnableAdjust
        {
            get { return _isEnableAdjust; }
            set
            {
                _isEnableAdjust = value;
                RaisePropertyChanged(() => IsEnableAdjust);
            }
        }

        public bool IsEnableDocNavigation
        {
            get { return _isEnableDocNavigation; }
            set
            {
                _isEnableDocNavigation = value;
                RaisePropertyChanged(() => IsEnableDocNavigation);
            }
        }

        public bool IsEnableLoadInv
        {
            get { return _isEnableLoadInv; }
            set
            {
                _isEnableLoadInv = value;
                RaisePropertyChanged(() => IsEnableLoadInv);
            }
        }

        /// <summary>
        /// LockDownAfterRecord sets this from the user's WHShipmentsRemove permission. Every
        /// editing state turns it off.
        /// </summary>
        public bool IsEnableRemoveFile
        {
            get { return _isEnableRemoveFile; }
            set
            {
                _isEnableRemoveFile = value;
                RaisePropertyChanged(() => IsEnableRemoveFile);
            }
        }

        public bool IsEnableFiles
        {
            get { return _isEnableFiles; }
            set
            {
                _isEnableFiles = value;
                RaisePropertyChanged(() => IsEnableFiles);
            }
        }

        public bool IsEnableType
        {
            get { return _isEnableType; }
            set
            {
                _isEnableType = value;
                RaisePropertyChanged(() => IsEnableType);
            }
        }

        /// <summary>
        /// While this is false, the DeliveryInfo and Notes setters copy their value into every grid
        /// line. Multi-customer shipments keep it true, so each line's own ShipTo and Notes stay as
        /// loaded.
        /// </summary>
        public bool IsReadOnlyDeliveryInfo
        {
            get { return _isReadOnlyDeliveryInfo; }
            set
            {
                _isReadOnlyDeliveryInfo = value;
                RaisePropertyChanged(() => IsReadOnlyDeliveryInfo);
            }
        }

        public int SelectedTabIndex
        {
            get { return _selectedTabIndex; }
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged(() => SelectedTabIndex);
            }
        }

        /// <summary>
        /// Null, zero and negative values are coerced to one copy. For example, assigning 0 stores
        /// 1 and also writes 1 back to the user settings.
        /// </summary>
        public int? CopyCount
        {
            get { return _copyCount; }
            set
            {
                if (!value.HasValue || value <= 0)
                {
                    value = 1;
                }
                _copyCount = value;
                RaisePropertyChanged(() => CopyCount);
                // The coerced value is saved to the user settings as the sales copy count.
                // Convert.ToInt16 throws an OverflowException for values above 32767.
                mSysVariables.PL_UserSettings.NoSalesCopies = Convert.ToInt16(value);
            }
        }

        public string CustomerNumber
        {
            get { return _customerNumber; }
            set
            {
                _customerNumber = value;
                RaisePropertyChanged(() => CustomerNumber);
            }
        }

        public string CustomerInfo
        {
            get { return _customerInfo; }
            set
            {
                _customerInfo = value;
                RaisePropertyChanged(() => CustomerInfo);
            }
        }

        /// <summary>
        /// Setting the address does three things: it enables the location button, it pushes the
        /// address into each line's ShipTo unless delivery info is read-only, and it re-announces
        /// the collection so the grid rebinds.
        /// </summary>
        public string DeliveryInfo
        {
            get { return _deliveryInfo; }
            set
            {
                _deliveryInfo = value;
                RaisePropertyChanged(() => DeliveryInfo);
                IsLocationEnable = !string.IsNullOrEmpty(value);

                if (!IsReadOnlyDeliveryInfo && ShipmentsDTEntities != null)
                {
                    foreach (ShipmentDTPartialEntity shipmentDTPartialEntity in ShipmentsDTEntities)
                    {
                        shipmentDTPartialEntity.ShipTo = value;
                    }
                }
                // Raised even when no line was changed, so the grid always refreshes after an
                // address change.
                RaisePropertyChanged(() => ShipmentsDTEntities);
            }
        }

        public string DocumentNumber
        {
            get { return _documentNumber; }
            set
            {
                _documentNumber = value;
                RaisePropertyChanged(() => DocumentNumber);
            }
        }

        public DateTime RequestedDate
        {
            get { return _requestedDate; }
            set
            {
                _requestedDate = value;
                RaisePropertyChanged(() => RequestedDate);
            }
        }

        public string Reference
        {
            get { return _reference; }
            set
            {
                _reference = value;
                RaisePropertyChanged(() => Reference);
            }
        }

        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }

        public DateTime DocumentMinDate
        {
            get { return _documentMinDate; }
            set
            {
                _documentMinDate = value;
                RaisePropertyChanged(() => DocumentMinDate);
            }
        }

        public DateTime DocumentMaxDate
        {
            get { return _documentMaxDate; }
            set
            {
                _documentMaxDate = value;
                RaisePropertyChanged(() => DocumentMaxDate);
            }
        }

        public List<string> ShipmentTypeList
        {
            get { return _shipmentTypeList; }
            set
            {
                _shipmentTypeList = value;
                RaisePropertyChanged(() => ShipmentTypeList);
            }
        }

        public string SelectedType
        {
            get { return _selectedType; }
            set
            {
                _selectedType = value;
                RaisePropertyChanged(() => SelectedType);
            }
        }

        public string DeliveryRouteCode
        {
            get { return _deliveryRouteCode; }
            set
            {
                _deliveryRouteCode = value;
                RaisePropertyChanged(() => DeliveryRouteCode);
            }
        }

        public string DeliveryRouteDesc
        {
            get { return _deliveryRouteDesc; }
            set
            {
                _deliveryRouteDesc = value;
                RaisePropertyChanged(() => DeliveryRouteDesc);
            }
        }

        public string DeliveryVehicleDesc
        {
            get { return _deliveryVehicleDesc; }
            set
            {
                _deliveryVehicleDesc = value;
                RaisePropertyChanged(() => DeliveryVehicleDesc);
            }
        }

        public string DeliveryDriverDesc
        {
            get { return _deliveryDriverDesc; }
            set
            {
                _deliveryDriverDesc = value;
                RaisePropertyChanged(() => DeliveryDriverDesc);
            }
        }

        /// <summary>
        /// Switches the attachment button between its plain and highlighted look. For example, 3
        /// formats AttachFilesHot with 3 and uses the hot paperclip glyph, while 0 shows the plain
        /// AttachFiles text and the plain glyph.
        /// </summary>
        public int FileCount
        {
            get { return _fileCount; }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        public string LoadContent
        {
            get { return _loadContent; }
            set
            {
                _loadContent = value;
                RaisePropertyChanged(() => LoadContent);
            }
        }

        public string DocumentHeader
        {
            get { return _documentHeader; }
            set
            {
                _documentHeader = value;
                RaisePropertyChanged(() => DocumentHeader);
            }
        }

        /// <summary>
        /// Set once in InitializeData from the company option WHShipmentsFromSO. LoadInvoice and
        /// OpenDocumentPickerClick pass it to LoadShipmentDTData to choose sales order lines or
        /// invoice lines.
        /// </summary>
        public bool IsShipmentFromSO
        {
            get { return _isShipmentFromSO; }
            set
            {
                _isShipmentFromSO = value;
                RaisePropertyChanged(() => IsShipmentFromSO);
            }
        }

        public bool ShowCustomerInGrid
        {
            get { return _showCustomerInGrid; }
            set
            {
                _showCustomerInGrid = value;
                RaisePropertyChanged(() => ShowCustomerInGrid);
            }
        }

        /// <summary>
        /// Turning editing on is ignored while CustomerNumber is empty, and turning it off always
        /// applies. For example, if a load leaves CustomerNumber blank, a later assignment of true
        /// leaves the flag false and raises no notification.
        /// </summary>
        public bool IsAllowEditing
        {
            get { return _isAllowEditing; }
            set
            {
                if (value && string.IsNullOrEmpty(CustomerNumber))
                {
                    return;
                }
                _isAllowEditing = value;
                RaisePropertyChanged(() => IsAllowEditing);
            }
        }

        public ObservableCollection<ShipmentDTPartialEntity> ShipmentsDTEntities
        {
            get { return _shipmentsDTEntities; }
            set
            {
                _shipmentsDTEntities = value;
                RaisePropertyChanged(() => ShipmentsDTEntities);
            }
        }

        /// <summary>
        /// Snapshot taken by AdjustShipment. When the add-document picker brings back a line that
        /// is already in this snapshot, OpenDocumentPickerClick reuses the snapshot's object for
        /// it.
        /// </summary>
        public ObservableCollection<ShipmentDTPartialEntity> OriginalShipmentsDTEntities
        {
            get { return _originalShipmentsDTEntities; }
            set { _originalShipmentsDTEntities = value; RaisePropertyChanged(() => OriginalShipmentsDTEntities); }
        }

        /// <summary>
        /// In multi-customer mode, selecting a row that has a customer copies that row's customer,
        /// sold-to, ship-to, notes and route into the header fields. The grid then shows the header
        /// for the selected line.
        /// </summary>
        public ShipmentDTPartialEntity SelectedShipmentsDTEntity
        {
            get { return _selectedShipmentsDTEntity; }
            set
            {
                _selectedShipmentsDTEntity = value;
                RaisePropertyChanged(() => SelectedShipmentsDTEntity);

                if (IsCustomerMultiple && value != null && !string.IsNullOrEmpty(_selectedShipmentsDTEntity.Customer))
                {
                    CustomerNumber = _selectedShipmentsDTEntity.Customer;
                    CustomerInfo = _selectedShipmentsDTEntity.SoldTo;
                    // The DeliveryInfo and Notes setters only copy into all lines when delivery
                    // info is editable. In multi-customer mode LoadInvoice and AdjustShipment keep
                    // it read-only, so these assignments do not overwrite the other lines.
                    DeliveryInfo = _selectedShipmentsDTEntity.ShipTo;
                    Notes = _selectedShipmentsDTEntity.Notes;
                    DeliveryRouteCode = _selectedShipmentsDTEntity.Route;
                }

                // Fired on every selection change, including a change to null. Insert and delete
                // raise the same event right before they read SelectedRowIndex.
                EventGetIndexOfCell?.Invoke();
            }
        }

        public string TrackingNumber
        {
            get { return _trackingNumber; }
            set
            {
                _trackingNumber = value;
                RaisePropertyChanged(() => TrackingNumber);
            }
        }

        public string WaybillNumber
        {
            get { return _waybillNumber; }
            set
            {
                _waybillNumber = value;
                RaisePropertyChanged(() => WaybillNumber);
            }
        }

        public decimal Weight
        {
            get { return _weight; }
            set
            {
                _weight = value;
                RaisePropertyChanged(() => Weight);
            }
        }

        public decimal VolumetricWeight
        {
            get { return _volumetricWeight; }
            set
            {
                _volumetricWeight = value;
                RaisePropertyChanged(() => VolumetricWeight);
            }
        }

        public decimal Width
        {
            get { return _width; }
            set
            {
                _width = value;
                RaisePropertyChanged(() => Width);
            }
        }

        public decimal Height
        {
            get { return _height; }
            set
            {
                _height = value;
                RaisePropertyChanged(() => Height);
            }
        }

        public decimal Deep
        {
            get { return _deep; }
            set
            {
                _deep = value;
                RaisePropertyChanged(() => Deep);
            }
        }

        public decimal Cube
        {
            get { return _cube; }
            set
            {
                _cube = value;
                RaisePropertyChanged(() => Cube);
            }
        }

        public decimal Factor
        {
            get { return _factor; }
            set
            {
                _factor = value;
                RaisePropertyChanged(() => Factor);
            }
        }

        public string UnitOfMeasure
        {
            get { return _unitOfMeasure; }
            set
            {
                _unitOfMeasure = value;
                RaisePropertyChanged(() => UnitOfMeasure);
            }
        }

        /// <summary>
        /// Works like DeliveryInfo: unless delivery info is read-only, the notes text is copied
        /// into every line before the collection is re-announced.
        /// </summary>
        public string Notes
        {
            get { return _notes; }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);

                if (!IsReadOnlyDeliveryInfo && ShipmentsDTEntities != null)
                {
                    foreach (ShipmentDTPartialEntity shipmentDTPartialEntity in ShipmentsDTEntities)
                    {
                        shipmentDTPartialEntity.Notes = value;
                    }
                }

                RaisePropertyChanged(() => ShipmentsDTEntities);
            }
        }

        /// <summary>
        /// InitializeData fills this, and only the first entry's WHShipmentsFromSO is consulted.
        /// </summary>
        public ObservableCollection<CoOptEntity> CompanyOptionsFields
        {
            get { return _companyOptionsFields; }
            set
            {
                _companyOptionsFields = value;
                RaisePropertyChanged(() => CompanyOptionsFields);
            }
        }

        #endregion Properties

        #region Command Properties

        /// <summary>
        /// Each command is bound in the constructor to one handler and has no CanExecute predicate.
        /// Availability is controlled through the IsEnable* properties that the view binds to.
        /// </summary>
        public RelayCommand OpenFormSetupCommand { get; set; }

        public RelayCommand NewShipmentCommand { get; set; }

        public RelayCommand LoadInvCommand { get; set; }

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

        public RelayCommand EditPickQtyCommand { get; set; }

        public RelayCommand PrintCommand { get; set; }

        public RelayCommand PreviewCommand { get; set; }

        public RelayCommand EmailCommand { get; set; }

        public RelayCommand OpenDocumentPickerCommand { get; set; }

        public RelayCommand DeleteLineCommand { get; set; }

        public RelayCommand NewLineAddCommand { get; set; }

        #endregion Command Properties


        #region Delegates

        /// <summary>
        /// Each delegate/event pair below lets the view open a window on request. When an event has
        /// no subscriber, the calling method skips it, and the bool-returning ones are treated as
        /// false.
        /// </summary>
        public delegate void DlgtOpenFormSetupForm();

        public event DlgtOpenFormSetupForm EventOpenFormSetupForm;

        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);

        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;

        /// <summary>
        /// LoadInvoice reads PickedShipments and IsCustomerMultiple right after this returns true.
        /// Nothing in this class assigns PickedShipments itself.
        /// </summary>
        public delegate bool DlgtOpenShipmentPickerForm();

        public event DlgtOpenShipmentPickerForm EventOpenShipmentPickerForm;

        /// <summary>
        /// OpenDocument calls LoadShipment with DocumentNumber after a true return. ClearData has
        /// just set DocumentNumber to a new number at that point.
        /// </summary>
        public delegate bool DlgtOpenSalesDocPickerForm();

        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;

        /// <summary>
        /// Used by OpenDocumentPickerClick, which then loads lines for PickedShipments into the
        /// current grid row.
        /// </summary>
        public delegate bool DlgtOpenAddDocumentPickerForm();

        public event DlgtOpenAddDocumentPickerForm EventOpenAddDocumentPickerForm;

        public delegate void DlgtGetIndexOfCell();

        public event DlgtGetIndexOfCell EventGetIndexOfCell;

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

        /// <summary>
        /// A true result makes PreviewClick call UpdatePrintedEmailedFlag, which reads IsPrinted
        /// and IsEmailed from activeReportViewerViewModel.
        /// </summary>
        public delegate bool DlgtOpenActiveReportViewer();

        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        public delegate bool DlgtOpenLabelQtyMultipleForm();

        public event DlgtOpenLabelQtyMultipleForm EventOpenLabelQtyMultipleForm;

        /// <summary>
        /// Receives the label view model so the dialog can change Qty and SelectedInvDocListCombo.
        /// LabelShipment reads both back after a true return.
        /// </summary>
        public delegate bool DlgtOpenLabelQtyForm(WHLabelQtyViewModel wHLabelQtyViewModel);

        public event DlgtOpenLabelQtyForm EventOpenLabelQtyForm;

        #endregion Delegates

        #region Public Fields

        /// <summary>
        /// Key for attachments and temporary documents while no shipment number exists yet.
        /// ClearData gives it a new GUID, and ProcessDocument and LoadShipment replace it with the
        /// shipment number.
        /// </summary>
        public string TempGuid;
        /// <summary>
        /// When true, customer details live on each line instead of the header. ProcessDocument
        /// then sends null or empty header customer fields, and LabelShipment groups labels by
        /// customer and ship-to.
        /// </summary>
        public bool IsCustomerMultiple;
        /// <summary>
        /// Default picker range, set in InitializeData: from one month before the session date
        /// through the end of the current year.
        /// </summary>
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;
        public string CustomerName;
        /// <summary>
        /// Shared by every print path and replaced on each run. It is set back to null after
        /// printing, previewing or emailing.
        /// </summary>
        public PageDocument report;
        /// <summary>
        /// Kept after PreviewClick returns so that UpdatePrintedEmailedFlag can read what the user
        /// did in the viewer.
        /// </summary>
        public ActiveReportViewerViewModel activeReportViewerViewModel;

        #endregion Public Fields

        #region Private Fields

        private bool _isAllEnable = true;
        private bool _isEnableType = true;
        private bool _isEnableAdjust = true;
        private bool _isEnableDocNavigation = true;
        private bool _isEnableFiles = true;
        private bool _isEnableRemoveFile = true;
        private CompanyOptionsDB _companyOptionsDB;

        #endregion Private Fields

        #region Public Variable

        /// <summary>
        /// True when the shown shipment is recorded and read-only. Adjust, remove and user-entered
        /// lookups require it. Print, preview, email and labels record the shipment first when it
        /// is false.
        /// </summary>
        public bool IsPosted;
        /// <summary>
        /// True from AdjustShipment until the next record or clear. It makes FileRecord keep the
        /// current number and ProcessDocument change the counter differently. It also stops
        /// ConfirmClose and DocumentSearchAndDelete from deleting by TempGuid.
        /// </summary>
        public bool _isAdjusting;
        private int? _copyCount;
        /// <summary>
        /// Guard shared by FileRecordClick and LabelShipment, so that only one of them records at a
        /// time.
        /// </summary>
        private bool _isRecordInProgress;
        /// <summary>
        /// Starts as an already completed task, so a print path that awaits it before any record
        /// has run finishes at once instead of awaiting null.
        /// </summary>
        private Task _recordTask = Task.FromResult(0);
        /// <summary>
        /// Numeric part of the next shipment number, equal to the last stored number plus one.
        /// GetNextDocNumber formats it and can advance it.
        /// </summary>
        private long _nextSHNumber;

        private string _customerNumber;
        private string _customerInfo;
        private string _deliveryInfo;
        private string _documentNumber;
        private DateTime _requestedDate;
        private string _reference;
        private DateTime _documentDate;
        private DateTime _documentMinDate;
        private DateTime _documentMaxDate;
        private List<string> _shipmentTypeList;
        private string _selectedType;
        private string _trackingNumber;
        private string _waybillNumber;
        private decimal _weight;
        private decimal _volumetricWeight;
        private decimal _width;
        private decimal _height;
        private decimal _deep;
        private decimal _cube;
        private decimal _factor;
        private string _unitOfMeasure;
        private string _notes;
        public string _deliveryRouteCode;
        private string _deliveryRouteDesc;
        public string DeliveryVehicleCode;
        private string _deliveryVehicleDesc;
        private string _loadContent;
        private string _documentHeader;
        private bool _isShipmentFromSO;
        public string DeliveryDriverCode;
        private string _deliveryDriverDesc;
        private bool _isAllowEditing;
        /// <summary>
        /// Data access objects are created once in the constructor and used by every load, save and
        /// print call.
        /// </summary>
        private readonly ShipmentsDB _shipmentsDB;
        private readonly CommonAccessDB _commonAccessDB;
        private readonly ContractBillingDB _contractBillingDB;
        private ObservableCollection<ShipmentDTPartialEntity> _shipmentsDTEntities;
        private ShipmentDTPartialEntity _selectedShipmentsDTEntity;
        private ObservableCollection<ShipmentDTPartialEntity> _originalShipmentsDTEntities;
        private bool _isEnableLoadInv;
        private bool _isLocationEnable;
        private int _selectedTabIndex;
        private int _fileCount;
        private string _attachFileLabel;
        private string _attachFileGlyph;
        public List<ShipmentPickEntity> PickedShipments;
        private bool _showCustomerInGrid;
        private bool _isReadOnlyDeliveryInfo;
        /// <summary>
        /// Written from outside this class. Insert, delete and the add-document picker index
        /// ShipmentsDTEntities by it, so it has to match a row position.
        /// </summary>
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        private ObservableCollection<CoOptEntity> _companyOptionsFields;

        #endregion Public Variable

        #region Constructor

        /// <summary>
        /// Creates the data access objects, binds every command to its handler and then starts
        /// InitializeData. InitializeData is async void, so the constructor returns before the
        /// dimension factor, the company options and the next shipment number have been fetched.
        /// </summary>
        public ShipmentsViewModel()
        {
            _shipmentsDB = new ShipmentsDB();
            _commonAccessDB = new CommonAccessDB();
            _contractBillingDB = new ContractBillingDB();

            OpenFormSetupCommand = new RelayCommand(OpenFormSetup);
            NewShipmentCommand = new RelayCommand(LoadNewShipment);
            LoadInvCommand = new RelayCommand(LoadInvoice);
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
            PrintCommand = new RelayCommand(PrintClick);
            PreviewCommand = new RelayCommand(PreviewClick);
            EmailCommand = new RelayCommand(EmailClick);
            PickDeliveryVehicleCommand = new RelayCommand(OpenDeliveryVehiclePicker);
            PickDeliveryDriverCommand = new RelayCommand(OpenDeliveryDriverPicker);
            LocationCommand = new RelayCommand(OpenGoogleMap);
            CloseShipmentsCommand = new RelayCommand(CloseShipments);
            OpenDocumentPickerCommand = new RelayCommand(OpenDocumentPickerClick);
            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);
            NewLineAddCommand = new RelayCommand(InsertRowAboveToolStripMenuItem);
            EditPickQtyCommand = new RelayCommand(EditPickQty);
            _companyOptionsDB = new CompanyOptionsDB();

            // Starts empty so that OpenDocumentPickerClick can search it even before any
            // adjustment has taken a snapshot.
            OriginalShipmentsDTEntities = new ObservableCollection<ShipmentDTPartialEntity>();
            InitializeData();
        }

        #endregion Constructor

        #region Private Methods

        private void OpenFormSetup()
        {
            if (EventOpenFormSetupForm != null)
            {
                EventOpenFormSetupForm();
            }
        }

        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
            {
                EventOpenUserEnteredForm(user, entryDate);
            }
        }

        /// <summary>
        /// Returns false when no view is listening, so OpenDocument stops without loading anything.
        /// </summary>
        private bool OpenSalesDocPicker()
        {
            if (EventOpenSalesDocPickerForm != null)
            {
                return EventOpenSalesDocPickerForm();
            }

            return false;
        }

        private bool OpenShipmentPicker()
        {
            // The && short-circuit means a missing handler gives false without invoking anything.
            return EventOpenShipmentPickerForm != null && EventOpenShipmentPickerForm();
        }

        private void OpenPriceCheck()
        {
            if (EventOpenPriceCheckForm != null)
            {
                EventOpenPriceCheckForm();
            }
        }

        private void OpenDeliveryVehiclePicker()
        {
            if (EventOpenDeliveryVehiclePickerForm != null)
            {
                EventOpenDeliveryVehiclePickerForm();
            }
        }

        private void OpenDeliveryDriverPicker()
        {
            if (EventOpenDeliveryDriverPickerForm != null)
            {
                EventOpenDeliveryDriverPickerForm();
            }
        }

        private void OpenGoogleMap()
        {
            if (EventOpenGoogleMapForm != null)
            {
                EventOpenGoogleMapForm();
            }
        }

        private void OpenFileBrowser()
        {
            if (EventOpenFileBrowserForm != null)
            {
                EventOpenFileBrowserForm();
            }
        }

        private void CloseShipments()
        {
            if (EventCloseShipmentsForm != null)
            {
                EventCloseShipmentsForm();
            }
        }

        /// <summary>
        /// Order matters. CopyCount writes its coerced value back to the settings, ClearData(true)
        /// resets without asking, and PopulateFactor and the company option query run
        /// asynchronously after the blank form is already shown.
        /// </summary>
        private async void InitializeData()
        {
            FileCount = 0;
            PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
            PickerEndDate = mSysVariables.dteCurrentYearEnds;
            GetShipmentTypeList();
            CopyCount = mSysVariables.PL_UserSettings.NoSalesCopies;
            ClearData(true);
            PopulateFactor();

            try
            {
                var fieldList = await _companyOptionsDB.GetCompanyOptions();
                CompanyOptionsFields = new ObservableCollection<CoOptEntity>(fieldList);
                // An empty option list makes FirstOrDefault return null, and null compared with 1
                // is false, so invoice mode is used. Only the value 1 selects sales order mode.
                bool isFromSo = CompanyOptionsFields.FirstOrDefault()?.WHShipmentsFromSO == 1;
                if (!isFromSo)
                {
                    LoadContent = "Load INV";
                    DocumentHeader = "Invoice";
                    IsShipmentFromSO = false;
                }
                else
                {
                    LoadContent = "Load SO";
                    DocumentHeader = "Order";
                    IsShipmentFromSO = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void GetShipmentTypeList()
        {
            // The type choices are the descriptions of the ShipmentType enum values. SelectedType
            // later holds one of these strings, and FileRecord rejects an empty one.
            ShipmentTypeList = new List<string>(CommonFunctions.GetListOfDescription<ShipmentType>());
        }

        /// <summary>
        /// Returns false only when the user refuses to discard work, and callers such as
        /// LoadInvoice and OpenDocument then stop. Any other path resets every field to a new blank
        /// shipment and returns true.
        /// </summary>
        private bool ClearData(bool isForceClear)
        {
            // Asks only for an unrecorded, unforced clear whose first line came from a document.
            // For example, invoice lines loaded but not recorded, then New, then an answer of No
            // keeps everything as it was.
            if (!IsPosted && !isForceClear && ShipmentsDTEntities != null && ShipmentsDTEntities.Count > 0 && !string.IsNullOrEmpty(ShipmentsDTEntities.FirstOrDefault().InvDocumentID))
            {
                if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return false;
                }
            }

            _isRecordInProgress = false;
            SelectedTabIndex = 0;
            IsPosted = false;
            _isAdjusting = false;
            IsCustomerMultiple = false;
            CustomerNumber = string.Empty;
            CustomerInfo = string.Empty;
            DeliveryInfo = string.Empty;
            // GetNextSHNumber updates _nextSHNumber when its query completes. GetNextDocNumber(0)
            // on the next line formats whatever value the counter holds at that moment.
            GetNextSHNumber();
            DocumentNumber = GetNextDocNumber(0);
            RequestedDate = mSysVariables.dteSessionDate;
            Reference = string.Empty;
            DeliveryRouteCode = string.Empty;
            DeliveryRouteDesc = string.Empty;
            DeliveryVehicleCode = string.Empty;
            DeliveryVehicleDesc = string.Empty;
            DeliveryDriverCode = string.Empty;
            DeliveryDriverDesc = string.Empty;
            DocumentMinDate = SystemVariables.PL_MinDate;
            DocumentMaxDate = SystemVariables.PL_MaxDate;
            DocumentMinDate = mSysVariables.dteEarliestAllowed;
            DocumentMaxDate = mSysVariables.dteMaximumAllowed;
            DocumentDate = mSysVariables.dteSessionDate;
            IsEnableType = false;
            SelectedType = string.Empty;
            // The grid starts with one blank line. FileRecord drops every line without an
            // InvDocumentID, so this placeholder is never recorded.
            ShipmentsDTEntities = new ObservableCollection<ShipmentDTPartialEntity>();
            ShipmentsDTEntities.Add(new ShipmentDTPartialEntity());
            // Setting false always applies, because IsAllowEditing only blocks turning editing on
            // without a customer.
            IsAllowEditing = false;
            TrackingNumber = string.Empty;
            WaybillNumber = string.Empty;
            Weight = decimal.Zero;
            Width = decimal.Zero;
            Height = decimal.Zero;
            Deep = decimal.Zero;
            Cube = decimal.Zero;
            VolumetricWeight = decimal.Zero;
            UnitOfMeasure = string.Empty;
            Notes = string.Empty;
            // Because of the IsAllEnable setter, this also raises EventEnableNotes(true).
            IsAllEnable = false;
            IsReadOnlyDeliveryInfo = true;
            IsEnableAdjust = false;
            IsEnableLoadInv = true;
            IsEnableRemoveFile = false;
            IsEnableDocNavigation = false;
            // Each blank shipment gets a new key, so attachments made before recording are not
            // mixed with an earlier shipment's.
            TempGuid = Guid.NewGuid().ToString();

            return true;
        }

        private async void PopulateFactor()
        {
            try
            {
                // CalculateCube divides by this factor. If the query fails, Factor keeps its
                // previous value, which is zero on first load, and volumetric weight then stays
                // zero.
                Factor = await _shipmentsDB.GetDimensionFactor();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Puts the form into the read-only recorded state: adjust and document navigation on,
        /// editing off, and removal allowed only with the user's WHShipmentsRemove permission.
        /// LoadInvoice calls it and then overrides several of these flags to reach an editable
        /// state.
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
            IsEnableRemoveFile = CommonProperties.PL_oCurrentUser.WHShipmentsRemove;
        }

        private async void GetNextSHNumber()
        {
            try
            {
                long result = await _shipmentsDB.GetLastSHNumber();
                // For example, a last stored number of 41 makes the next one 42. If the query
                // throws, the counter keeps its old value.
                _nextSHNumber = result + 1;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The increment changes _nextSHNumber permanently, not just the returned text. The number
        /// is left-padded with zeros to nine digits and can carry the user's SHNumber prefix. For
        /// example, 42 with prefix "A" gives "SH-A-000000042", and without a prefix it gives
        /// "SH-000000042".
        /// </summary>
        private string GetNextDocNumber(long addIncrement = 0)
        {
            _nextSHNumber += addIncrement;
            var tempNo = _nextSHNumber.ToString();
            var zeroString = "";
            // Adds 9 minus the digit count in zeros. A number of nine or more digits gets none,
            // because the loop starts at zero or below.
            for (int i = 9 - tempNo.Length; i > 0; i--)
            {
                zeroString += "0";
            }
            if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.SHNumber))
            {
                zeroString = CommonProperties.PL_oCurrentUser.SHNumber + "-" + zeroString;
            }
            tempNo = "SH-" + zeroString + tempNo;
            return tempNo;
        }

        private void LoadNewShipment()
        {
            ClearData(false);
            // The attachment count is reset whatever ClearData returned.
            FileCount = 0;
        }

        /// <summary>
        /// Flow: clear (the user may refuse), pick documents, load their lines and header, then
        /// switch to an unrecorded editable state. Any failure resets the form with
        /// ClearData(true).
        /// </summary>
        private async void LoadInvoice()
        {
            if (!ClearData(false))
            {
                return;
            }

            if (!OpenShipmentPicker())
            {
                return;
            }

            try
            {
                // IsPosted stays true while the load runs and is set to false only after the load
                // has succeeded.
                IsPosted = true;
                if (ShipmentsDTEntities != null)
                {
                    ShipmentsDTEntities.Clear();
                }
                var shipmentPartialEntityResult = await _shipmentsDB.LoadShipmentDTData(PickedShipments, IsCustomerMultiple,IsShipmentFromSO);
                RequestedDate = shipmentPartialEntityResult.Required;
                // The result's CustomerName field fills CustomerNumber. ProcessDocument sends
                // CustomerNumber back in that same field.
                CustomerNumber = shipmentPartialEntityResult.CustomerName;
                CustomerInfo = shipmentPartialEntityResult.SoldTo;
                DeliveryInfo = shipmentPartialEntityResult.ShipTo;
                Notes = shipmentPartialEntityResult.Notes;
                ShipmentsDTEntities = new ObservableCollection<ShipmentDTPartialEntity>(shipmentPartialEntityResult.ShipmentDetailList);
                Weight = shipmentPartialEntityResult.Weight;
                if (ShipmentsDTEntities != null && ShipmentsDTEntities.Count > 0)
                {
                    SelectedShipmentsDTEntity = ShipmentsDTEntities.FirstOrDefault();
                }

                // LockDownAfterRecord runs first and the flags below then reopen editing. Delivery
                // info stays read-only for a multi-customer load, so per-line addresses are kept.
                LockDownAfterRecord();
                if(!IsCustomerMultiple)
                {
                    IsReadOnlyDeliveryInfo = false;
                }
                IsEnableType = true;
                IsAllEnable = true;
                IsEnableAdjust = false;
                IsEnableLoadInv = true;
                IsEnableRemoveFile = false;
                IsEnableDocNavigation = false;
                // Only takes effect when the load set a non-empty CustomerNumber, because of the
                // guard in the IsAllowEditing setter.
                IsAllowEditing = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearData(true);
                return;
            }
            // Reached only after a successful load, because the catch returns. The shipment is now
            // loaded but unrecorded.
            IsPosted = false;
            _isAdjusting = false;
            // Stores the customer's description in the CustomerName field.
            await GetCustomerDescription();
        }

        private async void OpenDocument()
        {
            if (!ClearData(false))
            {
                return;
            }

            if (!OpenSalesDocPicker())
            {
                return;
            }

            // Loads the shipment whose number is in DocumentNumber once the picker has returned
            // true, then looks up the customer description.
            await LoadShipment(DocumentNumber);
            await GetCustomerDescription();
        }

        /// <summary>
        /// The _isRecordInProgress flag blocks a second record from starting while one is running.
        /// FileRecord awaits ProcessDocument, so the flag stays set until the save finishes.
        /// </summary>
        private async void FileRecordClick()
        {
            if (_isRecordInProgress)
            {
                return;
            }
            try
            {
                _isRecordInProgress = true;
                // The task is stored before it is awaited. A caller such as PrintClick gets
                // control back at the first await and then awaits the same _recordTask to learn
                // when recording has finished.
                _recordTask = FileRecord();
                await _recordTask;
            }
            catch
            {
                // Exceptions escaping FileRecord end here without a message. FileRecord and
                // ProcessDocument already show their own errors for validation and save failures.
                return;
            }
            finally
            {
                _isRecordInProgress = false;
            }
        }

        /// <summary>
        /// Reopens a recorded shipment for change. The date limit and the container check have to
        /// pass first. The lines after the try block mark it unrecorded and adjusting, so the next
        /// record keeps the current DocumentNumber.
        /// </summary>
        private void AdjustShipment()
        {
            if (!IsPosted)
            {
                return;
            }

            try
            {
                if (DocumentDate < mSysVariables.dteEarliestAllowed)
                {
                    // A shipment dated before the earliest allowed date cannot be reopened, and
                    // the error goes to the catch below.
                    throw new InvalidUserOperationException(ExceptionMessage.ShipmentAdjustExceptionMessage);
                }
                // .Result waits synchronously on the query. When a container shipment exists, the
                // warning shows and the return leaves the whole method, so IsPosted stays true and
                // nothing is reopened.
                if(_shipmentsDB.CheckContainerShipmentCreatedForThisShipment(DocumentNumber).Result > 0 )
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.CanNotAdjustShipmentMessage,SystemVariables.ApplicationProductName,System.Windows.Forms.MessageBoxButtons.OK,System.Windows.Forms.MessageBoxIcon.Warning);
                    return;
                }
                // The new collection holds the same line objects, not copies. Later edits to those
                // lines therefore also appear in the snapshot.
                OriginalShipmentsDTEntities = new ObservableCollection<ShipmentDTPartialEntity>(ShipmentsDTEntities);
                DocumentMinDate = mSysVariables.dteEarliestAllowed;
                DocumentMaxDate = mSysVariables.dteMaximumAllowed;
                // A single-customer shipment gets an editable address, while a multi-customer one
                // keeps its per-line addresses read-only.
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
            IsPosted = false;
            _isAdjusting = true;
        }

        /// <summary>
        /// An unrecorded shipment is recorded first after the user confirms. Labels then print in
        /// one of two ways: one report per distinct customer and ship-to pair for multi-customer
        /// shipments, or one report in Qty copies from the label dialog for single-customer ones.
        /// </summary>
        private async void LabelShipment()
        {
            if (_isRecordInProgress)
            {
                return;
            }
            if (!IsPosted)
            {
                try
                {
                    var recordResult = MessageBox.Show(SystemVariables.RecordConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (recordResult != MessageBoxResult.Yes)
                    {
                        return;
                    }
                    _isRecordInProgress = true;
                    await FileRecord();
                }
                catch
                {
                    // ignored
                }
                finally
                {
                    _isRecordInProgress = false;
                }

                // FileRecord returns without throwing when validation fails or the user cancels.
                // Checking IsPosted is how this method learns whether recording actually
                // succeeded.
                if (!IsPosted)
                {
                    return;
                }
            }

            try
            {
                var forms = new FormsSets(false);
                string formLocation = forms.SHLBLReport;

                if (IsCustomerMultiple)
                {
                    var wHLabelQtyMultipleViewModel = new WHLabelQtyMultipleViewModel();
                    wHLabelQtyMultipleViewModel.Item = DocumentNumber;

                    wHLabelQtyMultipleViewModel.LabelQtyMultipleEntities = new ObservableCollection<ShipmentDTPartialEntity>();
                    // Builds one label entry per distinct Customer and ShipTo pair. For example,
                    // lines (C1,A), (C1,A), (C1,B) and (C2,A) give three entries.
                    foreach (ShipmentDTPartialEntity shipmentDTPartialEntity in ShipmentsDTEntities)
                    {
                        var isSame = false;
                        foreach (ShipmentDTPartialEntity labelQtyMultipleEntity in wHLabelQtyMultipleViewModel.LabelQtyMultipleEntities)
                        {
                            if (shipmentDTPartialEntity.Customer == labelQtyMultipleEntity.Customer && shipmentDTPartialEntity.ShipTo == labelQtyMultipleEntity.ShipTo)
                            {
                                isSame = true;
                                break;
                            }
                        }
                        if (!isSame)
                        {
                            var entity = new ShipmentDTPartialEntity();
                            entity.Customer = shipmentDTPartialEntity.Customer;
                            entity.ShipTo = shipmentDTPartialEntity.ShipTo;
                            // Every entry starts at one label. ShipQuantity on the entry is reused
                            // here as the copy count for that label.
                            entity.ShipQuantity = 1;
                            entity.SoldTo = shipmentDTPartialEntity.SoldTo;
                            entity.Notes = shipmentDTPartialEntity.Notes;
                            wHLabelQtyMultipleViewModel.LabelQtyMultipleEntities.Add(entity);
                        }
                    }
                    if (EventOpenLabelQtyMultipleForm != null && EventOpenLabelQtyMultipleForm())
                    {
                        formLocation = forms.SHLBLReport;
                        // The company record is only checked for presence here, and a missing one
                        // stops label printing with NoDataFoundException.
                        var companyResult = await _contractBillingDB.GetCompanyData();
                        if (companyResult == null)
                        {
                            throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                        }
                        var file = new FileInfo(formLocation);
                        foreach (ShipmentDTPartialEntity labelQtyMultipleEntity in wHLabelQtyMultipleViewModel.LabelQtyMultipleEntities)
                        {
                            // A new report is built from the same form file for every entry, so
                            // parameter values from one entry never build up in the next.
                            PageReport rpt = new PageReport(file);
                            report = new PageDocument(rpt);
                            // Points the report's first data source at the current company
                            // connection before it runs.
                            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                            var vCustomerName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                            vCustomerName.Value = labelQtyMultipleEntity.Customer;
                            report.Parameters["CustomerName"].Values.Add(vCustomerName);
                            var vSoldTo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                            vSoldTo.Value = labelQtyMultipleEntity.SoldTo;
                            report.Parameters["SoldTo"].Values.Add(vSoldTo);
                            var vShipTo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                            vShipTo.Value = labelQtyMultipleEntity.ShipTo;
                            report.Parameters["ShipTo"].Values.Add(vShipTo);
                            var vNotes = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                            vNotes.Value = labelQtyMultipleEntity.Notes;
                            report.Parameters["Notes"].Values.Add(vNotes);
                            var vDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                            vDocNumber.Value = DocumentNumber;
                            report.Parameters["DocNumber"].Values.Add(vDocNumber);
                            var vMultiple = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                            vMultiple.Value = IsCustomerMultiple;
                            report.Parameters["IsCustomerMultiple"].Values.Add(vMultiple);

                            // A printer name that cannot be applied becomes
                            // InvalidPrinterException. The outer catch then shows it and printing
                            // stops for the remaining entries.
                            if (!string.IsNullOrEmpty(forms.PrinterSHLBL))
                            {
                                try
                                {
                                    report.Printer.PrinterName = forms.PrinterSHLBL;
                                }
                                catch (Exception)
                                {
                                    throw new InvalidPrinterException(forms.PrinterSHLBL);
                                }
                            }
                            // The number of copies is driven by ShipQuantity on each label entry.
                            for (int i = 0; i < labelQtyMultipleEntity.ShipQuantity; i++)
                            {
                                PrintExtension.Print(report, false, false);
                            }
                            try
                            {
                                // Drops the report and forces a collection after each entry.
                                // Exceptions from this cleanup are ignored.
                                if (report != null) report = null;
                                GC.WaitForPendingFinalizers();
                                GC.Collect();
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }
                }
                else
                {
                    // Single-customer path. The dialog starts at one copy and can change both the
                    // quantity and the chosen form or printer.
                    var wHLabelQtyViewModel = new WHLabelQtyViewModel(DocumentNumber);
                    wHLabelQtyViewModel.Item = DocumentNumber;
                    wHLabelQtyViewModel.Qty = 1;
                    if (EventOpenLabelQtyForm != null && EventOpenLabelQtyForm(wHLabelQtyViewModel))
                    {
                        // A form chosen in the dialog replaces the default label form SHLBLReport.
                        if (!string.IsNullOrEmpty(wHLabelQtyViewModel.SelectedInvDocListCombo.Form))
                        {
                            formLocation = wHLabelQtyViewModel.SelectedInvDocListCombo.Form;
                        }

                        var file = new FileInfo(formLocation);
                        PageReport rpt = new PageReport(file);
                        report = new PageDocument(rpt);

                        report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                        var vDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        vDocNumber.Value = DocumentNumber;
                        // These parameters are added only when the chosen form declares them, so a
                        // form without them still prints.
                        if (report.Parameters.Contains("DocNumber"))
                        {
                            report.Parameters["DocNumber"].Values.Add(vDocNumber);
                        }
                        var vMultiple2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        vMultiple2.Value = IsCustomerMultiple;
                        if (report.Parameters.Contains("IsCustomerMultiple"))
                        {
                            report.Parameters["IsCustomerMultiple"].Values.Add(vMultiple2);
                        }

                        // Printer precedence: first the printer chosen in the dialog, then the
                        // FormsSets label printer, and otherwise the report's own printer.
                        if (!string.IsNullOrEmpty(wHLabelQtyViewModel.SelectedInvDocListCombo.Printer))
                        {
                            try
                            {
                                report.Printer.PrinterName = wHLabelQtyViewModel.SelectedInvDocListCombo.Printer;
                            }
                            catch (Exception)
                            {
                                throw new InvalidPrinterException(wHLabelQtyViewModel.SelectedInvDocListCombo.Printer);
                            }
                        }
                        else
                        {
                            if (!string.IsNullOrEmpty(forms.PrinterSHLBL))
                            {
                                try
                                {
                                    report.Printer.PrinterName = forms.PrinterSHLBL;
                                }
                                catch (Exception)
                                {
                                    throw new InvalidPrinterException(forms.PrinterSHLBL);
                                }
                            }
                        }
                        // Prints Qty copies of the same document. A Qty of zero or less prints
                        // nothing.
                        for (int i = 0; i < wHLabelQtyViewModel.Qty; i++)
                        {
                            PrintExtension.Print(report, false, false);
                        }
                        try
                        {
                            if (report != null) report = null;
                            GC.WaitForPendingFinalizers();
                            GC.Collect();
                        }
                        catch (Exception)
                        {
                        }
                        return;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Needs a recorded shipment, the WHShipmentsRemove permission and a Yes answer, checked in
        /// that order.
        /// </summary>
        private void RemoveShipment()
        {
            if (!IsPosted)
            {
                return;
            }

            if (!CommonProperties.PL_oCurrentUser.WHShipmentsRemove)
            {
                return;
            }

            var result = MessageBox.Show(SystemVariables.RemoveShipmentConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
            if (result != MessageBoxResult.Yes)
            {
                return;
            }

            // RemoveDocument is async void, so this method returns before the deletion finishes.
            RemoveDocument();
        }

        /// <summary>
        /// Only recorded shipments have entry data. An unrecorded one gives
        /// InvalidUserOperationException, which shows in the same error dialog as a missing record.
        /// </summary>
        private async void DisplayUserEntered()
        {
            try
            {
                if (!IsPosted)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }

                var result = await _shipmentsDB.GetShipmentUserData(DocumentNumber);
                if (result == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }
                OpenUserEntered(result.UserName, result.SystemDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void NavigatePreviousCustomer()
        {
            // Navigate takes isPrevious first and isCustomer second, so this call moves to the
            // previous shipment of the same customer.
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
        /// Cube is width times height times depth rounded to three decimals, and volumetric weight
        /// is cube divided by the dimension factor. For example, 2 × 3 × 0.5 gives 3.000, and a
        /// factor of 4 gives 0.75. A zero factor gives zero instead of dividing.
        /// </summary>
        private void CalculateCube()
        {
            try
            {
                Cube = Math.Round(Width * Height * Deep, 3);
                if (Factor != decimal.Zero)
                {
                    VolumetricWeight = Cube / Factor;
                }
                else
                {
                    VolumetricWeight = decimal.Zero;
                }
            }
            catch (Exception ex)
            {
                // A decimal overflow in the multiplication lands here and leaves volumetric weight
                // at zero.
                VolumetricWeight = decimal.Zero;
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async Task GetCustomerDescription()
        {
            // With no customer there is nothing to look up, and CustomerName keeps its previous
            // value.
            if (string.IsNullOrEmpty(CustomerNumber))
            {
                return;
            }

            try
            {
                CustomerName = await _commonAccessDB.GetCustomerDescription(CustomerNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Checks in this order: delivery address, shipment type, cube consistency, the date
        /// window, then the lines. Every failed check shows a message or question and returns,
        /// leaving IsPosted false. Only a passing run reaches ProcessDocument.
        /// </summary>
        private async Task FileRecord()
        {
            try
            {
                if (string.IsNullOrEmpty(DeliveryInfo))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DeliveryAddressMessage);
                }

                if (string.IsNullOrEmpty(SelectedType))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ShipmentTypeMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            // Recomputes cube from the dimensions to catch a typed cube that no longer matches.
            // For example, 1 × 2 × 3 = 6.000 against a stored 5 asks the user: Yes recalculates,
            // No keeps 5, and Cancel stops. A zero result from any zero dimension never asks.
            var calcCube = Math.Round(Width * Height * Deep, 3);
            if (calcCube != Cube && calcCube != decimal.Zero)
            {
                MessageBoxResult rsltMessageBox = MessageBox.Show(SystemVariables.ShipmentCubeMismatchConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNoCancel, MessageBoxImage.Question);
                if (rsltMessageBox == MessageBoxResult.Cancel)
                {
                    return;
                }
                if (rsltMessageBox == MessageBoxResult.Yes)
                {
                    CalculateCube();
                }
            }

            // Asks about dates more than seven days from the session date. For example, with a
            // session date of the 10th, a shipment dated the 18th or later needs a Yes, and so
            // does one dated the 2nd or earlier.
            if (DocumentDate > mSysVariables.dteSessionDate.AddDays(7) && MessageBox.Show(SystemVariables.TransactionDateBeyondMessage, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
            {
                return;
            }
            if (DocumentDate < mSysVariables.dteSessionDate.AddDays(-7) && MessageBox.Show(SystemVariables.TransactionDateBeforeMessage, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
            {
                return;
            }

            try
            {
                // Keeps only lines loaded from a document. This drops the placeholder line from
                // ClearData and any rows inserted blank.
                ShipmentsDTEntities = new ObservableCollection<ShipmentDTPartialEntity>(ShipmentsDTEntities.Where(s => !string.IsNullOrEmpty(s.InvDocumentID)));
                if (ShipmentsDTEntities != null && ShipmentsDTEntities.Count > 0)
                {
                    SelectedShipmentsDTEntity = ShipmentsDTEntities.FirstOrDefault();
                }
                if (ShipmentsDTEntities.Count == 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);
                }
                // A shipment whose ship quantities add up to zero is rejected. For example, lines
                // of 2 and -2 together count as no shipment.
                if (ShipmentsDTEntities.Sum(s => s.ShipQuantity) == decimal.Zero)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            // A new shipment takes a fresh number here, while an adjustment keeps the number it
            // was loaded with.
            if (!_isAdjusting)
            {
                try
                {
                    GetNextSHNumber();
                    DocumentNumber = GetNextDocNumber();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
            await ProcessDocument();
        }

        /// <summary>
        /// Copies the form into one ShipmentPartialEntity and sends it to the database. It retries
        /// with the next number until the save returns a non-empty result, then locks the form as
        /// recorded. Errors show a message and leave the form editable.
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
                // Multi-customer shipments carry customer details on their lines, so the header
                // gets null or empty values.
                shipmentResult.CustomerName = IsCustomerMultiple ? null : CustomerNumber;
                shipmentResult.SoldTo = IsCustomerMultiple ? "" : CustomerInfo;
                shipmentResult.ShipTo = IsCustomerMultiple ? "" : DeliveryInfo;
                shipmentResult.Notes = IsCustomerMultiple ? "" : Notes;
                shipmentResult.Reference = Reference;
                shipmentResult.TrackingNo = TrackingNumber;
                shipmentResult.WayBillNo = WaybillNumber;
                // Total value is the sum over lines of tax-inclusive unit price times ship
                // quantity. For example, 2 × 10 plus 1 × 5.50 gives 25.50.
                shipmentResult.TotalValue = ShipmentsDTEntities.Sum(s => (s.PriceEaInc * s.ShipQuantity));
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
                shipmentResult.VolumetricWeight = VolumetricWeight;
                shipmentResult.Factor = Factor;
                shipmentResult.UnitOfMeasure = UnitOfMeasure;
                shipmentResult.ShipmentDetailList = ShipmentsDTEntities.ToList();

                // For an adjustment the counter is lowered by one before being sent as
                // NextDocNumber. It is not raised again after the save.
                if (_isAdjusting)
                {
                    _nextSHNumber--;
                }
                shipmentResult.NextDocNumber = _nextSHNumber;
                shipmentResult.TempGuid = TempGuid;

                // An empty or null result from the save moves DocumentNumber one number on through
                // GetNextDocNumber(1) and tries again. For example, SH-000000042 then
                // SH-000000043. The loop ends only on a non-empty result or an exception.
                while (true)
                {
                    shipmentResult.DocumentID = DocumentNumber;
                    var vResult = await _shipmentsDB.ProcessDocument(shipmentResult);
                    if (!string.IsNullOrEmpty(vResult))
                    {
                        break;
                    }
                    DocumentNumber = GetNextDocNumber(1);
                    shipmentResult.NextDocNumber = _nextSHNumber;
                }
                // From here on, attachments and temporary documents are keyed by the real shipment
                // number.
                TempGuid = DocumentNumber;
                if (!_isAdjusting)
                {
                    // Moves the counter past the number just used, so the next new shipment does
                    // not reuse it.
                    _nextSHNumber++;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            LockDownAfterRecord();
        }

        /// <summary>
        /// The form is reset to a blank shipment whether or not the removal succeeds. A failure is
        /// also shown as an error.
        /// </summary>
        private async void RemoveDocument()
        {
            try
            {
                await _shipmentsDB.RemoveShipment(DocumentNumber);
            }
            catch (Exception ex)
            {
                ClearData(true);
                ErrorDialog.ShowDialog(ex);
            }

            ClearData(true);
        }

        /// <summary>
        /// Public entry point used by OpenDocument and Navigate. It fetches the attachment count in
        /// the background, loads the stored shipment into every field and leaves the form
        /// read-only. A failed load resets the form.
        /// </summary>
        public async Task LoadShipment(string documentNumber)
        {
            SetAttachedFiles(documentNumber);
            DocumentNumber = documentNumber;
            TempGuid = documentNumber;
            try
            {
                IsPosted = true;
                _isAdjusting = false;
                var shipmentPartialEntityResult = await _shipmentsDB.LoadShipment(documentNumber);
                IsCustomerMultiple = shipmentPartialEntityResult.IsCustomerMultiple;

                // Widens the date range when needed. For example, a shipment dated before
                // dteEarliestAllowed still shows its own date because the minimum moves back to
                // it.
                if (shipmentPartialEntityResult.JournalDate < DocumentMinDate)
                {
                    DocumentMinDate = shipmentPartialEntityResult.JournalDate;
                }

                DocumentDate = shipmentPartialEntityResult.JournalDate;
                RequestedDate = shipmentPartialEntityResult.Required;
                // A multi-customer shipment has no header customer, so CustomerNumber stays empty
                // and the customer fields follow the selected row instead.
                CustomerNumber = IsCustomerMultiple ? "" : shipmentPartialEntityResult.CustomerName;
                CustomerInfo = shipmentPartialEntityResult.SoldTo;
                DeliveryInfo = shipmentPartialEntityResult.ShipTo;
                Notes = shipmentPartialEntityResult.Notes;
                Reference = shipmentPartialEntityResult.Reference;
                TrackingNumber = shipmentPartialEntityResult.TrackingNo;
                WaybillNumber = shipmentPartialEntityResult.WayBillNo;
                Width = shipmentPartialEntityResult.Width;
                Height = shipmentPartialEntityResult.Height;
                Deep = shipmentPartialEntityResult.Depth;
                Cube = shipmentPartialEntityResult.CubeVolume;
                Weight = shipmentPartialEntityResult.Weight;
                SelectedType = shipmentPartialEntityResult.Type;
                DeliveryRouteCode = shipmentPartialEntityResult.DeliveryRouteCode;
                DeliveryRouteDesc = shipmentPartialEntityResult.DeliveryRouteDesc;
                DeliveryVehicleCode = shipmentPartialEntityResult.DeliveryVehicleCode;
                DeliveryVehicleDesc = shipmentPartialEntityResult.DeliveryVehicleDesc;
                DeliveryDriverCode = shipmentPartialEntityResult.DeliveryDriverCode;
                DeliveryDriverDesc = shipmentPartialEntityResult.DeliveryDriverDesc;
                VolumetricWeight = shipmentPartialEntityResult.VolumetricWeight;
                Factor = shipmentPartialEntityResult.Factor;
                UnitOfMeasure = shipmentPartialEntityResult.UnitOfMeasure;
                ShipmentsDTEntities = new ObservableCollection<ShipmentDTPartialEntity>(shipmentPartialEntityResult.ShipmentDetailList);
                if (ShipmentsDTEntities != null && ShipmentsDTEntities.Count > 0)
                {
                    SelectedShipmentsDTEntity = ShipmentsDTEntities.FirstOrDefault();
                }
                LockDownAfterRecord();
                if (ShipmentsDTEntities != null && ShipmentsDTEntities.Count > 0)
                {
                    SelectedShipmentsDTEntity = ShipmentsDTEntities.FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearData(true);
            }
        }

        public async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                // Failures are ignored, and FileCount then keeps its previous value.
                FileCount = await _commonAccessDB.GetDocumentCount(documentNumber);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Customer navigation steps through shipments of CustomerNumber. Number navigation also
        /// passes the user name and the IsBPToolsMode flag. A null result only shows a message and
        /// keeps the current shipment on screen.
        /// </summary>
        private async void Navigate(bool isPrevious, bool isCustomer)
        {
            try
            {
                string result;
                if (isCustomer)
                {
                    result = await _shipmentsDB.NavigateDocumentNumberByCustomer(CustomerNumber, DocumentNumber, isPrevious);
                }
                else
                {
                    result = await _shipmentsDB.NavigateDocumentNumberByNumber(DocumentNumber, isPrevious, CommonProperties.PL_oCurrentUser.UserName,SystemVariables.IsBPToolsMode);
                }

                if (result == null)
                {
                    MessageBox.Show(isCustomer ? SystemVariables.NoDocumentCustomerMessage : SystemVariables.NoDocumentMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }

                // The clear is forced, so unrecorded lines are discarded without asking before the
                // found shipment loads.
                ClearData(true);
                 LoadShipment(result);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Normalises the selected line's ship quantity in three steps: round to two decimals,
        /// match the sign of InvQuantity, then cap at the remaining quantity. It then recomputes
        /// the total weight. For example, InvQuantity 10, remaining 4 and typed -6.456 go to -6.46,
        /// then 6.46, then 4.
        /// </summary>
        public void EditPickQty()
        {
            try
            {
                if (_selectedShipmentsDTEntity != null)
                {
                    _selectedShipmentsDTEntity.ShipQuantity = Math.Round(_selectedShipmentsDTEntity.ShipQuantity, 2);

                    // A zero InvQuantity leaves the sign alone, and a zero InvRemQuantity below
                    // skips the cap.
                    if (_selectedShipmentsDTEntity.InvQuantity > 0 && _selectedShipmentsDTEntity.ShipQuantity < 0)
                    {
                        _selectedShipmentsDTEntity.ShipQuantity = _selectedShipmentsDTEntity.ShipQuantity * -1;
                    }
                    else if (_selectedShipmentsDTEntity.InvQuantity < 0 && _selectedShipmentsDTEntity.ShipQuantity > 0)
                    {
                        _selectedShipmentsDTEntity.ShipQuantity = _selectedShipmentsDTEntity.ShipQuantity * -1;
                    }

                    if (_selectedShipmentsDTEntity.InvRemQuantity > 0 && _selectedShipmentsDTEntity.ShipQuantity > _selectedShipmentsDTEntity.InvRemQuantity)
                    {
                        _selectedShipmentsDTEntity.ShipQuantity = _selectedShipmentsDTEntity.InvRemQuantity;
                    }
                    else if (_selectedShipmentsDTEntity.InvRemQuantity < 0 && _selectedShipmentsDTEntity.ShipQuantity < _selectedShipmentsDTEntity.InvRemQuantity)
                    {
                        _selectedShipmentsDTEntity.ShipQuantity = _selectedShipmentsDTEntity.InvRemQuantity;
                    }
                }

                if (ShipmentsDTEntities != null)
                {
                    // Total weight is the sum over lines of ship quantity times item weight. For
                    // example, 4 × 2.5 plus 1 × 3 gives 13. It replaces whatever weight was typed
                    // or loaded.
                    Weight = ShipmentsDTEntities.Sum(s => (s.ShipQuantity * s.ItemWeight));
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Returns false only when the user refuses to discard unrecorded lines. A new shipment
        /// still being edited has its temporary documents deleted by TempGuid. Exceptions from that
        /// delete are not caught here and reach the caller.
        /// </summary>
        public async Task<bool> ConfirmClose()
        {
            if (!IsPosted && ShipmentsDTEntities != null)
            {
                if (ShipmentsDTEntities.Count(s => !string.IsNullOrEmpty(s.InvDocumentID)) > 0)
                {
                    if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }
            }

            // Recorded shipments and adjustments keep their documents, because they are already
            // keyed by a real shipment number.
            if (IsAllEnable && !_isAdjusting)
            {
                await _shipmentsDB.DeleteShipmentDocuments(TempGuid);
            }

            return true;
        }

        public void EnableNotes(bool isEnable)
        {
            if (EventEnableNotes != null)
            {
                EventEnableNotes(isEnable);
            }
        }

        /// <summary>
        /// Same rule as ConfirmClose, but goes through CommonAccessDB and shows any error instead
        /// of throwing.
        /// </summary>
        public async void DocumentSearchAndDelete()
        {
            try
            {
                if (IsAllEnable && !_isAdjusting)
                {
                    await _commonAccessDB.DocumentSearchAndDelete(TempGuid);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// An unrecorded shipment is recorded first. FileRecordClick hands control back at its
        /// first await, and awaiting _recordTask waits for that same record. If one was already
        /// running, it waits for that one instead. Printing goes ahead only if IsPosted turned
        /// true.
        /// </summary>
        public async void PrintClick()
        {
            if (!IsPosted)
            {
                var recordResult = MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                if (recordResult == MessageBoxResult.No)
                {
                    return;
                }

                FileRecordClick();
                await _recordTask;

                if (!IsPosted)
                {
                    return;
                }
            }

            try
            {
                var forms = new FormsSets(false);
                // Loads the document form paths and printers before SHNew and PrinterSH are read.
                await forms.LoadDataDocuments();

                var file = new FileInfo(forms.SHNew);
                PageReport rpt = new PageReport(file);
                report = new PageDocument(rpt);

                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                // Reads the stored shipment rather than the form fields, so the printout shows
                // what was recorded.
                ShipmentEntity shipmentEntity = await _shipmentsDB.GetShipmentUserData(DocumentNumber);
                if (shipmentEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                }

                CompanyEntity companyResult = await _contractBillingDB.GetCompanyData();
                if (companyResult == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                    // The report parameters below are looked up by name, so the SHNew form has to
                    // declare each of them.
                    var vCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoName.Value = companyResult.Name;
                    report.Parameters["CoName"].Values.Add(vCoName);
                    var vCoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoAddress1.Value = companyResult.Street1;
                    report.Parameters["CoAddress1"].Values.Add(vCoAddress1);
                    var vCoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoAddress2.Value = companyResult.Street2;
                    report.Parameters["CoAddress2"].Values.Add(vCoAddress2);
                    var vCoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoCity.Value = companyResult.City;
                    report.Parameters["CoCity"].Values.Add(vCoCity);
                    var vCoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoProvince.Value = companyResult.Province;
                    report.Parameters["CoProvince"].Values.Add(vCoProvince);
                    var vCoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoPostal.Value = companyResult.Postal;
                    report.Parameters["CoPostal"].Values.Add(vCoPostal);
                    var vCoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoPhone1.Value = companyResult.Phone1;
                    report.Parameters["CoPhone1"].Values.Add(vCoPhone1);
                    var vCoPhone2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoPhone2.Value = companyResult.Phone2;
                    report.Parameters["CoPhone2"].Values.Add(vCoPhone2);
                    var vCoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoFax.Value = companyResult.Fax;
                    report.Parameters["CoFax"].Values.Add(vCoFax);
                    var vCoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoEmail.Value = companyResult.Email;
                    report.Parameters["CoEmail"].Values.Add(vCoEmail);
                    var vCoCk = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoCk.Value = companyResult.CK;
                    report.Parameters["CoCK"].Values.Add(vCoCk);
                    var vCoVat = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vCoVat.Value = companyResult.VAT;
                    report.Parameters["CoVAT"].Values.Add(vCoVat);
                    var vReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vReportFooter.Value = SystemVariables.PL_ReportFooter;
                    report.Parameters["ReportFooter"].Values.Add(vReportFooter);
                    var vSqDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vSqDocNumber.Value = DocumentNumber;
                    report.Parameters["SQDocNumber"].Values.Add(vSqDocNumber);

                    if (shipmentEntity == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.ContainersInfoMissing);
                    }
                    
                    var vTrackingNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vTrackingNumber.Value = shipmentEntity.TrackingNo;
                    report.Parameters["TrackingNumber"].Values.Add(vTrackingNumber);
                    var vWayBillNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vWayBillNumber.Value = shipmentEntity.WayBillNo;
                    report.Parameters["WayBillNumber"].Values.Add(vWayBillNumber);
                    var vShipmentType = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vShipmentType.Value = shipmentEntity.Type;
                    report.Parameters["ShipmentType"].Values.Add(vShipmentType);
                    var vReference = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vReference.Value = shipmentEntity.Reference;
                    report.Parameters["Reference"].Values.Add(vReference);
                    var vVehicle = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vVehicle.Value = shipmentEntity.DelVehicleCode;
                    report.Parameters["Vehicle"].Values.Add(vVehicle);
                    var vDriver = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vDriver.Value = shipmentEntity.DelDriverCode;
                    report.Parameters["Driver"].Values.Add(vDriver);
                    var vRoute = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vRoute.Value = shipmentEntity.DelRouteCode;
                    report.Parameters["Route"].Values.Add(vRoute);
                    var vDate = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    // "d" is the short date pattern of the current culture, so the printed date
                    // follows the machine's regional settings.
                    vDate.Value = shipmentEntity.JournalDate.ToString("d");
                    report.Parameters["Date"].Values.Add(vDate);
                    var vRequiredDate = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    vRequiredDate.Value = shipmentEntity.Required.ToString("d");
                    report.Parameters["RequiredDate"].Values.Add(vRequiredDate);

                    var vWeightHeight = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    // Builds one summary string with each measure rounded to two decimals. For
                    // example, a VolW of 10.256 appears as "W: 10.26".
                    vWeightHeight.Value = "W: " + Convert.ToString(Math.Round(shipmentEntity.VolW, 2)) + " H: " + Convert.ToString(Math.Round(shipmentEntity.VolH, 2)) + " D: " + Convert.ToString(Math.Round(shipmentEntity.VolD, 2))
                                          + " Cu: " + Convert.ToString(Math.Round(shipmentEntity.CuVol, 2)) + " Weight: " + Convert.ToString(Math.Round(shipmentEntity.Weight, 2));
                    report.Parameters["strWeightHeight"].Values.Add(vWeightHeight);

                if (!string.IsNullOrEmpty(forms.PrinterSH))
                {
                    try
                    {
                        report.Printer.PrinterName = forms.PrinterSH;
                    }
                    catch (Exception)
                    {
                        throw new InvalidPrinterException(forms.PrinterSH);
                    }
                }
                // Prints one copy to the printer chosen above, or to the report's default printer.
                PrintExtension.Print(report, false, false);
                try
                {
                    if (report != null) report = null;
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception)
                {
                }
                try
                {
                    // A failure to set the printed flag is ignored, so it cannot undo a print that
                    // already happened.
                    await _shipmentsDB.UpdatePrintedFlagForShipments(DocumentNumber);
                }
                catch
                {
                    // ignored
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Records first if needed, the same way PrintClick does. It then shows the report in the
        /// viewer. The printed and emailed flags are updated only when the viewer reports true.
        /// </summary>
        public async void PreviewClick()
        {
            if (!IsPosted)
            {
                var recordResult = MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                if (recordResult == MessageBoxResult.No)
                {
                    return;
                }

                FileRecordClick();
                await _recordTask;

                if (!IsPosted)
                {
                    return;
                }
            }

            try
            {
                var forms = new FormsSets(false);
                await forms.LoadDataDocuments();
                var file = new FileInfo(forms.SHNew);
                PageReport rpt = new PageReport(file);
                report = new PageDocument(rpt);

                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                ShipmentEntity shipmentEntity = await _shipmentsDB.GetShipmentUserData(DocumentNumber);
                if (shipmentEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                }

                CompanyEntity companyResult = await _contractBillingDB.GetCompanyData();
                if (companyResult == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                var vCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoName.Value = companyResult.Name;
                report.Parameters["CoName"].Values.Add(vCoName);
                var vCoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoAddress1.Value = companyResult.Street1;
                report.Parameters["CoAddress1"].Values.Add(vCoAddress1);
                var vCoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoAddress2.Value = companyResult.Street2;
                report.Parameters["CoAddress2"].Values.Add(vCoAddress2);
                var vCoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoCity.Value = companyResult.City;
                report.Parameters["CoCity"].Values.Add(vCoCity);
                var vCoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoProvince.Value = companyResult.Province;
                report.Parameters["CoProvince"].Values.Add(vCoProvince);
                var vCoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoPostal.Value = companyResult.Postal;
                report.Parameters["CoPostal"].Values.Add(vCoPostal);
                var vCoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoPhone1.Value = companyResult.Phone1;
                report.Parameters["CoPhone1"].Values.Add(vCoPhone1);
                var vCoPhone2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoPhone2.Value = companyResult.Phone2;
                report.Parameters["CoPhone2"].Values.Add(vCoPhone2);
                var vCoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoFax.Value = companyResult.Fax;
                report.Parameters["CoFax"].Values.Add(vCoFax);
                var vCoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoEmail.Value = companyResult.Email;
                report.Parameters["CoEmail"].Values.Add(vCoEmail);
                var vCoCk = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoCk.Value = companyResult.CK;
                report.Parameters["CoCK"].Values.Add(vCoCk);
                var vCoVat = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoVat.Value = companyResult.VAT;
                report.Parameters["CoVAT"].Values.Add(vCoVat);
                var vReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(vReportFooter);
                var vSqDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vSqDocNumber.Value = DocumentNumber;
                report.Parameters["SQDocNumber"].Values.Add(vSqDocNumber);
                if (shipmentEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.ContainersInfoMissing);
                }

                var vTrackingNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vTrackingNumber.Value = shipmentEntity.TrackingNo;
                report.Parameters["TrackingNumber"].Values.Add(vTrackingNumber);
                var vWayBillNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vWayBillNumber.Value = shipmentEntity.WayBillNo;
                report.Parameters["WayBillNumber"].Values.Add(vWayBillNumber);
                var vShipmentType = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vShipmentType.Value = shipmentEntity.Type;
                report.Parameters["ShipmentType"].Values.Add(vShipmentType);
                var vReference = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vReference.Value = shipmentEntity.Reference;
                report.Parameters["Reference"].Values.Add(vReference);
                var vVehicle = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vVehicle.Value = shipmentEntity.DelVehicleCode;
                report.Parameters["Vehicle"].Values.Add(vVehicle);
                var vDriver = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vDriver.Value = shipmentEntity.DelDriverCode;
                report.Parameters["Driver"].Values.Add(vDriver);
                var vRoute = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vRoute.Value = shipmentEntity.DelRouteCode;
                report.Parameters["Route"].Values.Add(vRoute);
                var vDate = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vDate.Value = shipmentEntity.JournalDate.ToString("d");
                report.Parameters["Date"].Values.Add(vDate);
                var vRequiredDate = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vRequiredDate.Value = shipmentEntity.Required.ToString("d");
                report.Parameters["RequiredDate"].Values.Add(vRequiredDate);

                var vWeightHeight = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vWeightHeight.Value = "W: " + Convert.ToString(Math.Round(shipmentEntity.VolW, 2)) + " H: " + Convert.ToString(Math.Round(shipmentEntity.VolH, 2)) + " D: " + Convert.ToString(Math.Round(shipmentEntity.VolD, 2))
                                      + " Cu: " + Convert.ToString(Math.Round(shipmentEntity.CuVol, 2)) + " Weight: " + Convert.ToString(Math.Round(shipmentEntity.Weight, 2));
                report.Parameters["strWeightHeight"].Values.Add(vWeightHeight);

                activeReportViewerViewModel = new ActiveReportViewerViewModel();
                activeReportViewerViewModel.ActiveReportViewerTitle = "Shipments";
                activeReportViewerViewModel.IsRedoVisible = false;
                // The viewer gets the fully parameterised document, and the local report reference
                // is dropped right after.
                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                if (EventOpenActiveReportViewer != null && EventOpenActiveReportViewer())
                {
                    UpdatePrintedEmailedFlag();
                }
                try
                {
                    if (report != null) report = null; GC.WaitForPendingFinalizers(); GC.Collect();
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

        /// <summary>
        /// Does nothing until PreviewClick has created a viewer. Passing true as the second
        /// argument marks the shipment as emailed rather than printed, and failures of either
        /// update are ignored.
        /// </summary>
        public async void UpdatePrintedEmailedFlag()
        {
            if (activeReportViewerViewModel != null)
            {
                if (activeReportViewerViewModel.IsPrinted)
                {
                    try
                    {
                        await _shipmentsDB.UpdatePrintedFlagForShipments(DocumentNumber);
                    }
                    catch
                    {
                    }
                }

                if (activeReportViewerViewModel.IsEmailed)
                {
                    try
                    {
                        await _shipmentsDB.UpdatePrintedFlagForShipments(DocumentNumber, true);
                    }
                    catch
                    {
                    }
                }
            }
        }

        /// <summary>
        /// Records first if needed. It then exports the packing slip to a PDF and mails it to the
        /// customer's address from GetCustomerInfoForEmail. A null customer raises an exception
        /// that the outer catch shows.
        /// </summary>
        public async void EmailClick()
        {
            if (!IsPosted)
            {
                var recordResult = MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                if (recordResult == MessageBoxResult.No)
                {
                    return;
                }

                FileRecordClick();
                await _recordTask;

                if (!IsPosted)
                {
                    return;
                }
            }

            try
            {
                var email = new Email();
                var forms = new FormsSets(false);
                await forms.LoadDataDocuments();
                var file = new FileInfo(forms.SHNew);
                PageReport rpt = new PageReport(file);
                report = new PageDocument(rpt);

                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                ShipmentEntity shipmentEntity = await _shipmentsDB.GetShipmentUserData(DocumentNumber);
                if (shipmentEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                }

                CompanyEntity companyResult = await _contractBillingDB.GetCompanyData();
                if (companyResult == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }
                var vCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoName.Value = companyResult.Name;
                report.Parameters["CoName"].Values.Add(vCoName);
                var vCoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoAddress1.Value = companyResult.Street1;
                report.Parameters["CoAddress1"].Values.Add(vCoAddress1);
                var vCoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoAddress2.Value = companyResult.Street2;
                report.Parameters["CoAddress2"].Values.Add(vCoAddress2);
                var vCoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoCity.Value = companyResult.City;
                report.Parameters["CoCity"].Values.Add(vCoCity);
                var vCoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoProvince.Value = companyResult.Province;
                report.Parameters["CoProvince"].Values.Add(vCoProvince);
                var vCoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoPostal.Value = companyResult.Postal;
                report.Parameters["CoPostal"].Values.Add(vCoPostal);
                var vCoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoPhone1.Value = companyResult.Phone1;
                report.Parameters["CoPhone1"].Values.Add(vCoPhone1);
                var vCoPhone2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoPhone2.Value = companyResult.Phone2;
                report.Parameters["CoPhone2"].Values.Add(vCoPhone2);
                var vCoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoFax.Value = companyResult.Fax;
                report.Parameters["CoFax"].Values.Add(vCoFax);
                var vCoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoEmail.Value = companyResult.Email;
                report.Parameters["CoEmail"].Values.Add(vCoEmail);
                var vCoCk = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoCk.Value = companyResult.CK;
                report.Parameters["CoCK"].Values.Add(vCoCk);
                var vCoVat = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vCoVat.Value = companyResult.VAT;
                report.Parameters["CoVAT"].Values.Add(vCoVat);
                var vReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(vReportFooter);
                var vSqDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vSqDocNumber.Value = DocumentNumber;
                report.Parameters["SQDocNumber"].Values.Add(vSqDocNumber);

                if (shipmentEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.ContainersInfoMissing);
                }

                var vTrackingNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vTrackingNumber.Value = shipmentEntity.TrackingNo;
                report.Parameters["TrackingNumber"].Values.Add(vTrackingNumber);
                var vWayBillNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vWayBillNumber.Value = shipmentEntity.WayBillNo;
                report.Parameters["WayBillNumber"].Values.Add(vWayBillNumber);
                var vShipmentType = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vShipmentType.Value = shipmentEntity.Type;
                report.Parameters["ShipmentType"].Values.Add(vShipmentType);
                var vReference = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vReference.Value = shipmentEntity.Reference;
                report.Parameters["Reference"].Values.Add(vReference);
                var vVehicle = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vVehicle.Value = shipmentEntity.DelVehicleCode;
                report.Parameters["Vehicle"].Values.Add(vVehicle);
                var vDriver = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vDriver.Value = shipmentEntity.DelDriverCode;
                report.Parameters["Driver"].Values.Add(vDriver);
                var vRoute = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vRoute.Value = shipmentEntity.DelRouteCode;
                report.Parameters["Route"].Values.Add(vRoute);
                var vDate = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vDate.Value = shipmentEntity.JournalDate.ToString("d");
                report.Parameters["Date"].Values.Add(vDate);
                var vRequiredDate = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vRequiredDate.Value = shipmentEntity.Required.ToString("d");
                report.Parameters["RequiredDate"].Values.Add(vRequiredDate);

                var vWeightHeight = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                vWeightHeight.Value = "W: " + Convert.ToString(Math.Round(shipmentEntity.VolW, 2)) + " H: " + Convert.ToString(Math.Round(shipmentEntity.VolH, 2)) + " D: " + Convert.ToString(Math.Round(shipmentEntity.VolD, 2))
                                      + " Cu: " + Convert.ToString(Math.Round(shipmentEntity.CuVol, 2)) + " Weight: " + Convert.ToString(Math.Round(shipmentEntity.Weight, 2));
                report.Parameters["strWeightHeight"].Values.Add(vWeightHeight);

                // The PDF goes to the user's internet cache folder, named after the shipment, for
                // example SH-000000042.pdf. A later export of the same shipment overwrites it.
                string sFile = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + @"\" + DocumentNumber + ".pdf";
                var pdfExport = new PdfExport();
                pdfExport.Export(report, sFile);

                // Multi-customer shipments look the recipient up by shipment number with the
                // multiple flag set, because they have no header customer.
                string customerCode = IsCustomerMultiple ? DocumentNumber : CustomerNumber;
                CustomerEntity customer = await _shipmentsDB.GetCustomerInfoForEmail(customerCode, IsCustomerMultiple);
                email.SendMail(customer.Email, "Packing Slip " + DocumentNumber + " from " + mSysVariables.PL_CurrentCompanyName, forms.WarehouseEmailPS, sFile, null, null);

                try
                {
                    if (report != null) report = null;
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception)
                {
                }

                try
                {
                    // Sending marks the shipment as emailed, and a failure to set the flag is
                    // ignored.
                    await _shipmentsDB.UpdatePrintedFlagForShipments(DocumentNumber, true);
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
        /// Works only on a grid row without a part number. The first line returned by the picker
        /// replaces that row and the rest are added at the end. For example, with row 3 blank and
        /// three lines returned, one goes to index 3 and two are appended. Renumbering runs
        /// afterwards, and a bad index is shown as an error.
        /// </summary>
        public async void OpenDocumentPickerClick()
        {
            try
            {
            if(ShipmentsDTEntities.ElementAt(SelectedRowIndex) == null || string.IsNullOrEmpty(ShipmentsDTEntities.ElementAt(SelectedRowIndex).PartNumber))
            {
            if (!OpenDocumentPicker())
            {
                return;
            }
            var shipmentSODocResult = await _shipmentsDB.LoadShipmentDTData(PickedShipments, IsCustomerMultiple, IsShipmentFromSO);
            
            int counter = 0;
            foreach (var item in shipmentSODocResult.ShipmentDetailList)
            {
                if (counter == 0)
                {
                    // Matched by InvDocumentID and LineNumber, so a line that was already on the
                    // adjusted shipment comes back as the same snapshot object with its edited
                    // values.
                    if(OriginalShipmentsDTEntities.Any(x => x.InvDocumentID == item.InvDocumentID && x.LineNumber == item.LineNumber))
                    {
                        ShipmentsDTEntities[SelectedRowIndex] = OriginalShipmentsDTEntities.Where(x => x.InvDocumentID == item.InvDocumentID && x.LineNumber == item.LineNumber).FirstOrDefault();
                    }
                    else
                    {
                    ShipmentsDTEntities[SelectedRowIndex] = item;
                    }
                }
                else
                {
                        if (OriginalShipmentsDTEntities.Any(x => x.InvDocumentID == item.InvDocumentID && x.LineNumber == item.LineNumber))
                        {
                            ShipmentsDTEntities.Insert(ShipmentsDTEntities.Count, (OriginalShipmentsDTEntities.Where(x => x.InvDocumentID == item.InvDocumentID && x.LineNumber == item.LineNumber).FirstOrDefault()));

                        }
                        else
                        {
                            ShipmentsDTEntities.Insert(ShipmentsDTEntities.Count, item);
                        }
                }
                counter++;
            }
            // Re-sequences the grid so new rows get numbers that follow their position.
            CorrectRowNumberForAddDeleteRow();
            }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private bool OpenDocumentPicker()
        {
            if (EventOpenAddDocumentPickerForm != null)
            {
                return EventOpenAddDocumentPickerForm();
            }

            return false;
        }

        /// <summary>
        /// Inserts a blank row above the current row, after the view has refreshed
        /// SelectedRowIndex. The blank row gets no sequence number until a part number is filled in
        /// and rows are renumbered.
        /// </summary>
        private void InsertRowAboveToolStripMenuItem()
        {
            if (!IsAllowEditing)
            {
                return;
            }
            EventGetIndexOfCell?.Invoke();
            ShipmentsDTEntities.Insert(SelectedRowIndex, new ShipmentDTPartialEntity());
            CorrectRowNumberForAddDeleteRow();
        }

        private void DeleteRowToolStripMenuItemClick()
        {
            if (!IsAllowEditing)
            {
                return;
            }
            if (ShipmentsDTEntities == null || ShipmentsDTEntities.Count == 0)
            {
                return;
            }
            EventGetIndexOfCell?.Invoke();
            // An index outside the grid throws here. This method has no catch of its own.
            ShipmentsDTEntities.Remove(ShipmentsDTEntities.ElementAt(SelectedRowIndex));
            CorrectRowNumberForAddDeleteRow();
        }

        /// <summary>
        /// Sets each row's SequenceNumber to its position plus one, but only for rows with a part
        /// number. Blank rows are skipped yet still count as positions. For example, rows A, blank,
        /// B get 1, unchanged and 3.
        /// </summary>
        public void CorrectRowNumberForAddDeleteRow()
        {
            try
            {
                for (int i = ShipmentsDTEntities.Count() - 1; i >= 0; i--)
                {
                    if (!string.IsNullOrWhiteSpace(ShipmentsDTEntities[i].PartNumber))
                    {
                        var correctedRowNo = i + 1;
                        ShipmentsDTEntities[i].SequenceNumber = correctedRowNo;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion Private Methods
    }
}
