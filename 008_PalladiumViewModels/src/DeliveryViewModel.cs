/*
 * Backs a WPF screen that lists delivery drivers and edits one driver at a time, together with its
 * six optional fields and its attached files. Loads go through one DeliveryDB instance in async
 * void methods that catch their own errors and show them with ErrorDialog, so callers never wait
 * for them and the bound collections are replaced whenever the data arrives. Subscribers to this
 * class's events open and close the add/edit form, the service type picker and the mandatory-field
 * prompt. A save first lists the required optional fields left empty and raises the prompt event
 * so they can be filled. It then sends the driver and its in-memory file list to DeliveryDB and
 * reloads.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using Microsoft.Win32;
using Palladium.ViewModels.HelperClasses;
using System.Collections.ObjectModel;
using System.Windows.Forms;
using MessageBox = System.Windows.MessageBox;
using OpenFileDialog = Microsoft.Win32.OpenFileDialog;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Property setters notify bound controls through RaisePropertyChanged, using either a lambda
    /// or a string name. The string indexer at the end overrides BaseViewModel's to report empty
    /// mandatory optional fields.
    /// </summary>
    public class DeliveryViewModel : BaseViewModel
    {
        #region Private Variables

        /// <summary>
        /// Created once in the constructor; every load, delete, add and update in this class awaits
        /// a method on this one instance.
        /// </summary>
        private DeliveryDB _deliverydb;

        /// <summary>
        /// Backing list for the driver grid after GetDeliveryDrivers has applied the inactive
        /// filter; SetSearchRowSelected searches this filtered list, not the full result.
        /// </summary>
        private ObservableCollection<DeliveryDriversEntity> _deliveryDriversEntity { get; set; }

        private ObservableCollection<string> _serviceTypeList { get; set; }
        /// <summary>
        /// _field1 to _field6 hold the labels of the six optional fields, not their values; the
        /// values typed in the form live in _field1Text to _field6Text.
        /// </summary>
        private string _field1;
        private string _field2;
        private string _field3;
        private string _field4;
        private string _field5;
        private string _field6;
        /// <summary>
        /// Service type code chosen in the form; GetServiceTypeList may reset it to null after a
        /// reload.
        /// </summary>
        private string _selectedServiceType;
        private DeliveryDriversEntity _selectedDeliveryDriverEntity { get; set; }
        /// <summary>
        /// All optional-field setup records returned by DeliveryDB; GetDeliveryDriversFields uses
        /// just the first of them.
        /// </summary>
        private ObservableCollection<OptFieldsEntity> _deliveryDriversOptEntity { get; set; }
        /// <summary>
        /// The setup record whose DelDriver1 to DelDriver6 labels and IsDelDriver1 to IsDelDriver6
        /// flags drive the field labels, the mandatory checks and the indexer's error text.
        /// </summary>
        private OptFieldsEntity _deliveryDriversOptEntity1;
        /// <summary>
        /// Files attached to the driver open in the form; add, delete and eject work on this
        /// collection, and it is passed as a whole to DeliveryDB on save or update.
        /// </summary>
        private ObservableCollection<DeliveryDriversFEntity> _deliveryDriversFEntity { get; set; }

        /// <summary>
        /// True means inactive drivers are hidden from the list; the constructor starts it at true
        /// and FilterDeliveryDrivers flips it.
        /// </summary>
        private bool _isInactive;
        private string _searchText;
        private bool _isValidSave;
        /// <summary>
        /// Code typed in the form; its setter also drives IsValidSave and stamps the code onto
        /// every loaded file.
        /// </summary>
        private string _textDeliveryDriverCode;
        /// <summary>
        /// The code of the driver as it was when the edit form opened; UpdateDeliveryDriver passes
        /// it to DeliveryDB next to the possibly edited code.
        /// </summary>
        private string _oldDeliveryDriverCode;
        private string _textDeliveryDriverDesc;
        private string _field1Text;
        private string _field2Text;
        private string _field3Text;
        private string _field4Text;
        private string _field5Text;
        private string _field6Text;
        /// <summary>
        /// True only while editing an existing driver; OpenAddFormDeliverDrivers sets it.
        /// </summary>
        private bool _isCourierSetupVisible;
        private bool _isCheckedCourierIntegration;
        private bool _isCheckedWaybillNumber;
        private string _textSenderAccNo;
        private string _textSenderContactPerson;
        private string _textSenderWorkTel;
        private string _textSenderWebSite;
        private string _textSenderCompany;
        private string _textStreet;
        private string _textCity;
        private string _textPostalCode;
        private string _prefixSettingHeader;
        private string _waybillNumberHeader;
        private bool _isCheckedAutoCreateShipment;
        private bool _isEnabledAutoCreateShipment;
        private bool _isCheckedSalesInvoice;
        /// <summary>
        /// Its setter does the work; the stored value itself is read only by the getter.
        /// </summary>
        private bool _isServiceTypeChanged;
        /// <summary>
        /// One-shot flag set by the IsServiceTypeChanged setter and cleared by the next
        /// GetServiceTypeList that runs, which is the only run that rechecks SelectedServiceType.
        /// </summary>
        private bool _recheckServiceTypeSelection;
        private ObservableCollection<ServiceTypesEntity> _serviceTypeEntites { get; set; }
        private ObservableCollection<string> _courierList { get; set; }
        private DeliveryDriversFEntity _selectedDeliveryDriversFile;
        /// <summary>
        /// Multi-selection of rows in the file list; extract, eject and delete act on these items.
        /// </summary>
        private ObservableCollection<DeliveryDriversFEntity> _selectedDeliveryDriversFileEntity;
        /// <summary>
        /// When true, AddFiles encrypts and ExtractFiles decrypts file bytes with _passwordValue;
        /// when false the password text is ignored everywhere.
        /// </summary>
        private bool _isVisiblePassword;
        private string _passwordValue;
        /// <summary>
        /// Checkbox for the edited driver's own inactive flag, copied into the saved entity;
        /// unrelated to the list filter _isInactive.
        /// </summary>
        private bool _isInactiveChecked;
        private bool _isMandatory;
        private string _TextStoreCode;
        /// <summary>
        /// Read by SaveDeliveryDrivers and UpdateDeliveryDriver right after the mandatory-field
        /// prompt event returns; true stops the save.
        /// </summary>
        private bool _isCancel;
        /// <summary>
        /// Tooltip of the filter button: "Show Inactive" while inactive drivers are hidden, "Hide
        /// Inactive" while they are listed.
        /// </summary>
        private string _showInactiveToolTipText;

        #endregion

        #region Public Properties

        public ObservableCollection<DeliveryDriversEntity> DeliveryDriversEntity
        {
            get { return _deliveryDriversEntity; }
            set
            {
                _deliveryDriversEntity = value;
                RaisePropertyChanged(() => DeliveryDriversEntity);
            }
        }

        public ObservableCollection<string> ServiceTypeList
        {
            get { return _serviceTypeList; }
            set
            {
                _serviceTypeList = value;
                RaisePropertyChanged(() => ServiceTypeList);
            }
        }

        public string SelectedServiceType
        {
            get { return _selectedServiceType; }
            set
            {
                _selectedServiceType = value;
                RaisePropertyChanged(() => SelectedServiceType);
            }
        }

        public DeliveryDriversEntity SelectedDeliveryDriverEntity
        {
            get { return _selectedDeliveryDriverEntity; }
            set
            {
                _selectedDeliveryDriverEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryDriverEntity);
            }
        }

        public ObservableCollection<OptFieldsEntity> DeliveryDriversOptEntities
        {
            get { return _deliveryDriversOptEntity; }
            set
            {
                _deliveryDriversOptEntity = value;
                RaisePropertyChanged(() => DeliveryDriversOptEntities);
            }
        }

        public OptFieldsEntity DeliveryDriversOptEntity
        {
            get { return _deliveryDriversOptEntity1; }
            set
            {
                _deliveryDriversOptEntity1 = value;
                RaisePropertyChanged(() => DeliveryDriversOptEntity);
            }
        }

        public ObservableCollection<DeliveryDriversFEntity> DeliveryDriversFEntity
        {
            get { return _deliveryDriversFEntity; }
            set
            {
                _deliveryDriversFEntity = value;
                RaisePropertyChanged(() => DeliveryDriversFEntity);
            }
        }

        #region Commands

        /// <summary>
        /// Parameter true opens the form to edit the selected driver, false to add a new one.
        /// </summary>
        public RelayCommand<bool> OpenAddFormDeliveryDriversCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EnableCourierIntegrationCommand { get; set; }
        public RelayCommand OpenServiceTypePickerCommand { get; set; }
        public RelayCommand AddFilesCommand { get; set; }
        /// <summary>
        /// Parameter true ejects: each file is written to disk and then removed from the form's
        /// list; false only writes the files.
        /// </summary>
        public RelayCommand<bool> ExtractOrEjectFilesCommand { get; set; }
        public RelayCommand DeleteFilesCommand { get; set; }
        /// <summary>
        /// Toggles the password box rather than encrypting anything at once; encryption happens in
        /// AddFiles.
        /// </summary>
        public RelayCommand EncryptFilesCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand SaveDeliveryDriverCommand { get; set; }
        public RelayCommand UpdateDeliveryDriverCommand { get; set; }

        public bool IsVisiblePassword
        {
            get { return _isVisiblePassword; }
            set
            {
                _isVisiblePassword = value;
                RaisePropertyChanged(() => IsVisiblePassword);
            }
        }

        /// <summary>
        /// Used as the key for EncryptionSHA512 in AddFiles and ExtractFiles, but only while
        /// IsVisiblePassword is true and the trimmed text is not empty.
        /// </summary>
        public string PasswordValue
        {
            get { return _passwordValue; }
            set
            {
                _passwordValue = value;
                RaisePropertyChanged(() => PasswordValue);
            }
        }        

        #endregion

        #region EventHandler

        /// <summary>
        /// Raised with the same flag the command received, after the form fields have been filled.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtOpenServiceTypeForm();
        public event dlgtOpenServiceTypeForm eventOpenServiceTypeForm;

        /// <summary>
        /// Raised synchronously by saves with the missing-field entries. A handler can write each
        /// entry's ControlValue, which is then saved, and can set IsCancel before it returns to
        /// stop the save.
        /// </summary>
        public delegate void dlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);
        public event dlgtOpenMandatoryFieldsForm eventOpenMandatoryFieldsForm;

        /// <summary>
        /// Raised by CloseAddForm, which both save paths call after DeliveryDB has finished.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        #endregion

        #region Optional Fields

        /// <summary>
        /// Label text for optional field 1 from the setup record, or "Field1" when none is set; the
        /// value the user enters is Field1Text.
        /// </summary>
        public string Field1
        {
            get { return _field1; }
            set
            {
                _field1 = value;
                RaisePropertyChanged(() => Field1);
            }
        }

        public string Field2
        {
            get { return _field2; }
            set
            {
                _field2 = value;
                RaisePropertyChanged(() => Field2);
            }
        }

        public string Field3
        {
            get { return _field3; }
            set
            {
                _field3 = value;
                RaisePropertyChanged(() => Field3);
            }
        }

        public string Field4
        {
            get { return _field4; }
            set
            {
                _field4 = value;
                RaisePropertyChanged(() => Field4);
            }
        }

        public string Field5
        {
            get { return _field5; }
            set
            {
                _field5 = value;
                RaisePropertyChanged(() => Field5);
            }
        }

        public string Field6
        {
            get { return _field6; }
            set
            {
                _field6 = value;
                RaisePropertyChanged(() => Field6);
            }
        }

        #endregion

        #region Properties

        public bool IsInactive
        {
            get { return _isInactive; }
            set
            {
                _isInactive = value;
                RaisePropertyChanged("IsInactive");
            }
        }

        public bool IsInactiveChecked
        {
            get { return _isInactiveChecked; }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged("IsInactiveChecked");
            }
        }

        /// <summary>
        /// The selection moves before the change is announced, so a bound grid sees the new
        /// SelectedDeliveryDriverEntity first.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");

            }
        }

        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged("IsValidSave");
            }
        }

        public string TextDeliveryDriverCode
        {
            get { return _textDeliveryDriverCode; }
            set
            {
                _textDeliveryDriverCode = value;
                RaisePropertyChanged(() => TextDeliveryDriverCode);

                // Every file already in the list follows the code as it is typed, so files saved
                // with a new or renamed driver carry the current code.
                if (DeliveryDriversFEntity != null)
                {
                    foreach (var item in DeliveryDriversFEntity)
                    {
                        item.DelDriverCode = value;
                    }
                }

                // The second test already covers the first; "D01" enables saving, while null, ""
                // or "   " disables it.
                if (!string.IsNullOrEmpty(TextDeliveryDriverCode) && !string.IsNullOrWhiteSpace(TextDeliveryDriverCode))
                {
                    IsValidSave = true;
                }
                else
                {
                    IsValidSave = false;
                }
            }
        }

        public string OldDeliveryDriverCode
        {
            get { return _oldDeliveryDriverCode; }
            set
            {
                _oldDeliveryDriverCode = value;
                RaisePropertyChanged(() => OldDeliveryDriverCode);
            }
        }

        public bool IsMandatory
        {
            get { return _isMandatory; }
            set
            {
                _isMandatory = value;
                RaisePropertyChanged(() => IsMandatory);
            }
        }

        public string TextDeliveryDriverDesc
        {
            get { return _textDeliveryDriverDesc; }
            set
            {
                _textDeliveryDriverDesc = value;
                RaisePropertyChanged(() => TextDeliveryDriverDesc);
            }
        }

        public string Field1Text
        {
            get { return _field1Text; }
            set
            {
                _field1Text = value;
                RaisePropertyChanged("Field1Text");
            }
        }

        public string Field2Text
        {
            get { return _field2Text; }
            set
            {
                _field2Text = value;
                RaisePropertyChanged("Field2Text");
            }
        }

        public string Field3Text
        {
            get { return _field3Text; }
            set
            {
                _field3Text = value;
                RaisePropertyChanged("Field3Text");
            }
        }

        public string Field4Text
        {
            get { return _field4Text; }
            set
            {
                _field4Text = value;
                RaisePropertyChanged("Field4Text");
            }
        }

        public string Field5Text
        {
            get { return _field5Text; }
            set
            {
                _field5Text = value;
                RaisePropertyChanged("Field5Text");
            }
        }

        public string Field6Text
        {
            get { return _field6Text; }
            set
            {
                _field6Text = value;
                RaisePropertyChanged("Field6Text");
            }
        }

        public bool IsCourierSetupVisible
        {
            get { return _isCourierSetupVisible; }
            set
            {
                _isCourierSetupVisible = value;
                RaisePropertyChanged("IsCourierSetupVisible");
            }
        }

        public bool IsCheckedCourierIntegration
        {
            get { return _isCheckedCourierIntegration; }
            set
            {
                _isCheckedCourierIntegration = value;
                RaisePropertyChanged("IsCheckedCourierIntegration");

                // Turning courier integration on also forces the sales-invoice option on, which
                // relabels the prefix and waybill headers; turning it off leaves the sales-invoice
                // option as it is.
                if (value)
                {
                    IsCheckedSalesInvoice = true;
                }
            }
        }

        public bool IsCheckedWaybillNumber
        {
            get { return _isCheckedWaybillNumber; }
            set
            {
                _isCheckedWaybillNumber = value;
                RaisePropertyChanged("IsCheckedWaybillNumber");
            }
        }

        public string TextSenderAccNo
        {
            get { return _textSenderAccNo; }
            set
            {
                _textSenderAccNo = value;
                RaisePropertyChanged("TextSenderAccNo");
            }
        }

        public string TextSenderContactPerson
        {
            get { return _textSenderContactPerson; }
            set
            {
                _textSenderContactPerson = value;
                RaisePropertyChanged("TextSenderContactPerson");
            }
        }

        public string TextSenderWorkTel
        {
            get { return _textSenderWorkTel; }
            set
            {
                _textSenderWorkTel = value;
                RaisePropertyChanged("TextSenderWorkTel");
            }
        }

        public string TextSenderWebSite
        {
            get { return _textSenderWebSite; }
            set
            {
                _textSenderWebSite = value;
                RaisePropertyChanged("TextSenderWebSite");
            }
        }

        public string TextStoreCode
        {
            get { return _TextStoreCode; }
            set
            {
                _TextStoreCode = value;
                RaisePropertyChanged("TextStoreCode");
            }
        }

        public string TextSenderCompany
        {
            get { return _textSenderCompany; }
            set
            {
                _textSenderCompany = value;
                RaisePropertyChanged("TextSenderCompany");
            }
        }

        public string TextStreet
        {
            get { return _textStreet; }
            set
            {
                _textStreet = value;
                RaisePropertyChanged("TextStreet");
            }
        }

        public string TextCity
        {
            get { return _textCity; }
            set
            {
                _textCity = value;
                RaisePropertyChanged("TextCity");
            }
        }

        public string TextPostalCode
        {
            get { return _textPostalCode; }
            set
            {
                _textPostalCode = value;
                RaisePropertyChanged("TextPostalCode");
            }
        }

        public string PrefixSettingHeader
        {
            get { return _prefixSettingHeader; }
            set
            {
                _prefixSettingHeader = value;
                RaisePropertyChanged("PrefixSettingHeader");
            }
        }

        public string WaybillNumberHeader
        {
            get { return _waybillNumberHeader; }
            set
            {
                _waybillNumberHeader = value;
                RaisePropertyChanged("WaybillNumberHeader");
            }
        }


        public bool IsCheckedAutoCreateShipment
        {
            get { return _isCheckedAutoCreateShipment; }
            set
            {
                _isCheckedAutoCreateShipment = value;
                RaisePropertyChanged("IsCheckedAutoCreateShipment");
            }
        }

        public bool IsEnabledAutoCreateShipment
        {
            get { return _isEnabledAutoCreateShipment; }
            set
            {
                _isEnabledAutoCreateShipment = value;
                RaisePropertyChanged("IsEnabledAutoCreateShipment");
            }
        }

        public bool IsCheckedSalesInvoice
        {
            get { return _isCheckedSalesInvoice; }
            set
            {
                _isCheckedSalesInvoice = value;
                RaisePropertyChanged("IsCheckedSalesInvoice");

                // The header texts and the availability of auto-create shipment follow this flag.
                // For example, true gives "Prefix for Invoice:" and enables auto-create, while
                // false switches back to the order wording and disables it.
                if (value)
                {
                    PrefixSettingHeader = "Prefix for Invoice:";
                    WaybillNumberHeader = "Use Invoice Number as Waybill Number";
                    IsEnabledAutoCreateShipment = true;
                }
                else
                {
                    PrefixSettingHeader = "Prefix for Order:";
                    WaybillNumberHeader = "Use Order Number as Waybill Number";
                    IsEnabledAutoCreateShipment = false;
                }
            }
        }

        public ObservableCollection<string> CourierList
        {
            get { return _courierList; }
            set
            {
                _courierList = value;
                RaisePropertyChanged(() => CourierList);
            }
        }

        public ObservableCollection<ServiceTypesEntity> ServiceTypeEntites
        {
            get { return _serviceTypeEntites; }
            set
            {
                _serviceTypeEntites = value;
                RaisePropertyChanged(() => ServiceTypeEntites);
            }
        }

        /// <summary>
        /// Any assignment, true or false, triggers the reload described below, even if the value
        /// did not change.
        /// </summary>
        public bool IsServiceTypeChanged
        {
            get { return _isServiceTypeChanged; }
            set
            {
                _isServiceTypeChanged = value;
                RaisePropertyChanged(() => IsServiceTypeChanged);
                // The active service type list is reloaded first. A selected type that is not
                // among the reloaded codes is then cleared once the reload completes.
                _recheckServiceTypeSelection = true;
                GetServiceTypeList();
            }
        }

        public bool IsCancel
        {
            get { return _isCancel; }
            set
            {
                _isCancel = value;
                RaisePropertyChanged(() => IsCancel);
            }
        }

        public ObservableCollection<DeliveryDriversFEntity> SelectedDeliveryDriversFileEntity
        {
            get { return _selectedDeliveryDriversFileEntity; }
            set
            {
                _selectedDeliveryDriversFileEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryDriversFileEntity);
            }
        }

        public DeliveryDriversFEntity SelectedDeliveryDriversFile
        {
            get { return _selectedDeliveryDriversFile; }
            set
            {
                _selectedDeliveryDriversFile = value;
                RaisePropertyChanged(() => SelectedDeliveryDriversFile);
            }
        }

        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set
            {
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
        }

        #endregion

        #endregion

        #region Constructor

        /// <summary>
        /// Fills every collection before the commands and loads run, because the async loads and
        /// the file-selection handler write to or read these collections.
        /// </summary>
        public DeliveryViewModel()
        {
            _deliverydb = new DeliveryDB();

            DeliveryDriversEntity = new ObservableCollection<DeliveryDriversEntity>();
            SelectedDeliveryDriverEntity = new DeliveryDriversEntity();
            SelectedDeliveryDriversFileEntity = new ObservableCollection<DeliveryDriversFEntity>();
            // Each change to the file selection makes controls bound to DeleteCommand re-query
            // whether it can run; the handler stays attached to this collection instance.
            SelectedDeliveryDriversFileEntity.CollectionChanged += SelectedDeliveryDriversFileEntity_CollectionChanged;
            DeliveryDriversFEntity = new ObservableCollection<DeliveryDriversFEntity>();
            ServiceTypeEntites = new ObservableCollection<ServiceTypesEntity>();
            ServiceTypeList = new ObservableCollection<string>();

            #region OpenAddFormDeliveryDriver
            OpenAddFormDeliveryDriversCommand = new RelayCommand<bool>(OpenAddFormDeliverDrivers);
            #endregion

            #region FilterDeliveryDrivers
            FilterCommand = new RelayCommand(FilterDeliveryDrivers);
            #endregion

            #region DeleteDeliveryDrivers
            DeleteCommand = new RelayCommand(DeleteDeliveryDrivers);
            #endregion

            #region AddFiles
            AddFilesCommand = new RelayCommand(AddDelieryDriversFiles);
            #endregion

            #region DeleteFiles
            DeleteFilesCommand = new RelayCommand(DeleteDeliveryDriverFiles);
            #endregion

            #region ExtractFiles
            ExtractOrEjectFilesCommand = new RelayCommand<bool>(ExtractOrEjectDeliveryDriverFiles);
            #endregion

            #region EncryptFiles
            EncryptFilesCommand = new RelayCommand(EncryptDeliveryDriversFiles);
            #endregion

            #region EnableCI
            EnableCourierIntegrationCommand = new RelayCommand(EnableCourierIntegration);
            #endregion

            #region OpenServiceTypePicker
            OpenServiceTypePickerCommand = new RelayCommand(OpenServiceTypePicker);
            #endregion

            #region SaveDeliveryDrivers
            SaveDeliveryDriverCommand = new RelayCommand(SaveDeliveryDrivers);
            #endregion

            #region UpdateDeliveryDrivers
            UpdateDeliveryDriverCommand = new RelayCommand(UpdateDeliveryDriver);
            #endregion

            #region CloseAddForm
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            #endregion

            // Set before GetDeliveryDrivers starts, because that method reads IsInactive to decide
            // whether to drop inactive drivers.
            IsInactive = true;
            ShowInactiveToolTipText = "Show Inactive";
            
            // Neither load is awaited; the constructor returns at once and the driver list and the
            // field labels fill in when DeliveryDB answers.
            GetDeliveryDrivers();
            GetDeliveryDriversFields();
        }

        private void SelectedDeliveryDriversFileEntity_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            // The selection changes often during multi-select, and the command state is refreshed
            // on each of those changes.
            DeleteCommand.RaiseCanExecuteChanged();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Get Delivery Driver Details
        /// </summary>
        private async void GetDeliveryDrivers()
        {
            try
            {
                // The list is rebuilt from a fresh query on every call, so filter toggles, deletes
                // and saves all reread the data.
                var result = await _deliverydb.GetDeliveryDrivers();
                DeliveryDriversEntity = new ObservableCollection<DeliveryDriversEntity>(result);
                // With IsInactive true, the collection is replaced a second time by one holding
                // only drivers whose IsInactive is false. For example, 5 drivers of which 2 are
                // inactive leave 3 rows.
                if (IsInactive)
                {
                    DeliveryDriversEntity = new ObservableCollection<DeliveryDriversEntity>(DeliveryDriversEntity.Where(a => a.IsInactive == false));
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get Active Service Types
        /// </summary>
        private async void GetServiceTypeList()
        {
            try
            {
                // Only active service types are kept, sorted by ServiceTypeCode;
                // ServiceTypeEntites holds the entities and ServiceTypeList their codes in the
                // same order.
                var result = new ObservableCollection<ServiceTypesEntity>(await _deliverydb.GetServiceTypeList());
                ServiceTypeEntites = new ObservableCollection<ServiceTypesEntity>(result.ToList().Where(z => z.IsInactive == false).OrderBy(b => b.ServiceTypeCode));

                // ServiceTypeList is cleared and refilled in place rather than replaced, so
                // controls bound to the existing collection instance see the change.
                ServiceTypeList.Clear();
                foreach (var item in ServiceTypeEntites)
                {
                    ServiceTypeList.Add(item.ServiceTypeCode);
                }

                // The flag is consumed before the check, so one IsServiceTypeChanged assignment
                // causes one recheck. For example, with "EXP" selected and reloaded codes "ECO"
                // and "STD", the selection becomes null, while "STD" would be kept.
                if (_recheckServiceTypeSelection)
                {
                    _recheckServiceTypeSelection = false;
                    if (!ServiceTypeList.Contains(SelectedServiceType))
                    {
                        SelectedServiceType = null;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get Delivery Driver Optional Fields
        /// </summary>
        private async void GetDeliveryDriversFields()
        {
            try
            {
                // Only the first setup record counts; with no records, every label falls back to
                // its default name.
                var result = await _deliverydb.GetDeliveryDriversOptFields();
                DeliveryDriversOptEntities = new ObservableCollection<OptFieldsEntity>(result);
                DeliveryDriversOptEntity = DeliveryDriversOptEntities.FirstOrDefault();
                if (DeliveryDriversOptEntity != null && DeliveryDriversOptEntities.Count > 0)
                {
                    // Each label falls back to "FieldN" when its configured text is null or empty,
                    // so the form never shows a blank label.
                    Field1 = string.IsNullOrEmpty(DeliveryDriversOptEntity.DelDriver1) ? "Field1" : DeliveryDriversOptEntity.DelDriver1;
                    Field2 = string.IsNullOrEmpty(DeliveryDriversOptEntity.DelDriver2) ? "Field2" : DeliveryDriversOptEntity.DelDriver2;
                    Field3 = string.IsNullOrEmpty(DeliveryDriversOptEntity.DelDriver3) ? "Field3" : DeliveryDriversOptEntity.DelDriver3;
                    Field4 = string.IsNullOrEmpty(DeliveryDriversOptEntity.DelDriver4) ? "Field4" : DeliveryDriversOptEntity.DelDriver4;
                    Field5 = string.IsNullOrEmpty(DeliveryDriversOptEntity.DelDriver5) ? "Field5" : DeliveryDriversOptEntity.DelDriver5;
                    Field6 = string.IsNullOrEmpty(DeliveryDriversOptEntity.DelDriver6) ? "Field6" : DeliveryDriversOptEntity.DelDriver6;
                }
                else
                {
                    Field1 = "Field1";
                    Field2 = "Field2";
                    Field3 = "Field3";
                    Field4 = "Field4";
                    Field5 = "Field5";
                    Field6 = "Field6";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Check Add Edit textbox with Mandatory Fields Validation
        /// </summary>
        /// <param name="isItMandatoryField"></param>
        /// <returns></returns>
        private string ValidationCheck(bool isItMandatoryField)
        {
            // The isItMandatoryField argument is not read. The result depends on Field3Text alone:
            // null or empty gives "This is mandatory field.", anything else gives an empty string.
            var isItValidationForMandatoryField = false;
            var error = string.Empty;

            if (string.IsNullOrEmpty(Field3Text))
            {
                isItValidationForMandatoryField = true;
            }

            if (isItValidationForMandatoryField)
            {
                error = "This is mandatory field.";
            }
            return error;
        }

        /// <summary>
        /// Open Add Form Delivery Drivers
        /// </summary>
        /// <param name="isEditForm"></param>
        private void OpenAddFormDeliverDrivers(bool isEditForm)
        {
            // The password box is hidden and emptied on every open, so a password from the
            // previous form is not reused for encryption.
            IsVisiblePassword = false;
            PasswordValue = string.Empty;
            if (isEditForm)
            {
                // Edit mode needs a selected driver with a non-null code; otherwise the method
                // does nothing and raises no event.
                if (SelectedDeliveryDriverEntity != null && SelectedDeliveryDriverEntity.DelDriverCode != null)
                {
                    // Courier setup is shown when editing and hidden when adding.
                    IsCourierSetupVisible = true;
                    GetCourierTypeList();
                    // This call does not set the recheck flag, so the current SelectedServiceType
                    // is kept whatever codes come back.
                    GetServiceTypeList();

                    // Captured before TextDeliveryDriverCode is filled, so the code loaded from
                    // the list survives any later edit of the code box.
                    OldDeliveryDriverCode = SelectedDeliveryDriverEntity.DelDriverCode;
                    TextDeliveryDriverCode = SelectedDeliveryDriverEntity.DelDriverCode;
                    TextDeliveryDriverDesc = SelectedDeliveryDriverEntity.DelDriverDesc;
                    Field1Text = SelectedDeliveryDriverEntity.Field1;
                    Field2Text = SelectedDeliveryDriverEntity.Field2;
                    Field3Text = SelectedDeliveryDriverEntity.Field3;
                    Field4Text = SelectedDeliveryDriverEntity.Field4;
                    Field5Text = SelectedDeliveryDriverEntity.Field5;
                    Field6Text = SelectedDeliveryDriverEntity.Field6;
                    IsInactiveChecked = SelectedDeliveryDriverEntity.IsInactive;
                    // Not awaited. The open event below fires before the files arrive, and
                    // DeliveryDriversFEntity is replaced when they do, so any file changes made in
                    // between are lost with the old collection.
                    GetFilesDeliveryDrivers(SelectedDeliveryDriverEntity.DelDriverCode);
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                IsCourierSetupVisible = false;
                // Emptying the code first sets IsValidSave to false and blanks DelDriverCode on
                // the files left from the last form, which are then cleared below.
                TextDeliveryDriverCode = string.Empty;
                TextDeliveryDriverDesc = string.Empty;
                Field1Text = string.Empty;
                Field2Text = string.Empty;
                Field3Text = string.Empty;
                Field4Text = string.Empty;
                Field5Text = string.Empty;
                Field6Text = string.Empty;
                IsInactiveChecked = false;
                DeliveryDriversFEntity.Clear();

                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
        }

        /// <summary>
        /// Get Courier List from CourierType enum
        /// </summary>
        private void GetCourierTypeList()
        {
            try
            {
                CourierList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<CourierType>());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);

            }
        }

        /// <summary>
        /// Filter Delivery Driver based on Is Inactive Filter
        /// </summary>
        private void FilterDeliveryDrivers()
        {
            // Each call flips the filter and its tooltip, then reloads. For example, from the
            // start state (IsInactive true, "Show Inactive") one click lists all drivers and shows
            // "Hide Inactive".
            if (IsInactive)
            {
                IsInactive = false;
                ShowInactiveToolTipText = "Hide Inactive";

            }
            else
            {
                IsInactive = true;
                ShowInactiveToolTipText = "Show Inactive";
            }
            GetDeliveryDrivers();
        }

        /// <summary>
        /// Delete the selected delivery driver
        /// </summary>
        private async void DeleteDeliveryDrivers()
        {
            try
            {
                // Nothing happens unless a driver with a non-null code is selected.
                if (SelectedDeliveryDriverEntity != null && SelectedDeliveryDriverEntity.DelDriverCode != null)
                {
                    // The dialog offers only Yes and No, so any answer other than No goes on to
                    // delete.
                    var confirmation = MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (confirmation == MessageBoxResult.No)
                    {
                        return;
                    }
                    // The list is reloaded after the delete completes; the reload itself is not
                    // awaited.
                    await _deliverydb.DeleteDeliveryDriver(SelectedDeliveryDriverEntity.DelDriverCode);
                    GetDeliveryDrivers();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);

            }
        }

        /// <summary>
        /// Set SearchRow Selected based on Search Text
        /// </summary>
        private void SetSearchRowSelected()
        {
            try
            {
                // An empty or null search text leaves the current selection as it is.
                if (!string.IsNullOrEmpty(SearchText))
                {
                    // A match is tested with StartsWith but the row is chosen with Contains. For
                    // example, with rows "XAB" then "ABC" and search "ab", "ABC" makes the test
                    // pass, yet "XAB" is selected as the first Contains match.
                    if (DeliveryDriversEntity.Where(a => a.DelDriverCode.ToLower().StartsWith(SearchText.ToLower()) || a.DelDriverDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                    {
                        // A driver whose code or description is null throws inside the lambda; the
                        // catch below shows the error and the selection stays unchanged.
                        SelectedDeliveryDriverEntity = DeliveryDriversEntity.Where(a => a.DelDriverCode.ToLower().Contains(SearchText.ToLower()) || a.DelDriverDesc.ToLower().Contains(SearchText.ToLower())).FirstOrDefault();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get Files for particular Delivery Driver
        /// </summary>
        /// <param name="delDriverCode"></param>
        private async void GetFilesDeliveryDrivers(string delDriverCode)
        {
            try
            {
                // The loaded files replace the collection instance; handlers attached to the
                // previous instance do not follow it.
                var result = await _deliverydb.GetFilesDeliveryDrivers(delDriverCode);
                DeliveryDriversFEntity = new ObservableCollection<DeliveryDriversFEntity>(result);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reset the Courier Integration fields
        /// </summary>
        private void EnableCourierIntegration()
        {
            // Clears the sender details and unchecks auto-create shipment and waybill numbering;
            // IsCheckedCourierIntegration and IsCheckedSalesInvoice keep their values.
            TextSenderAccNo = string.Empty;
            TextSenderContactPerson = string.Empty;
            TextSenderWorkTel = string.Empty;
            TextSenderWebSite = string.Empty;
            TextStoreCode = string.Empty;
            TextSenderCompany = string.Empty;
            TextStreet = string.Empty;
            TextCity = string.Empty;
            TextPostalCode = string.Empty;
            IsCheckedAutoCreateShipment = false;
            IsCheckedWaybillNumber = false;
        }

        /// <summary>
        /// Open Service Type Picker Modal
        /// </summary>
        private void OpenServiceTypePicker()
        {
            // Has no effect when nothing is subscribed.
            if (eventOpenServiceTypeForm != null)
            {
                eventOpenServiceTypeForm();
            }
        }

        /// <summary>
        /// Add Delivery Drivers File
        /// </summary>
        private void AddDelieryDriversFiles()
        {
            try
            {
                // Multiselect lets several files be added in one pass; a cancelled dialog adds
                // nothing.
                OpenFileDialog dlg = new OpenFileDialog();
                dlg.Multiselect = true;
                dlg.Filter = "All files(*.*) | *.*";
                dlg.Title = "Select File to Add...";

                if (dlg.ShowDialog() == true)
                {
                    string[] selectedFiles = dlg.SafeFileNames;

                    // FileNames gives full paths, which AddFiles needs to read the bytes. A file
                    // refused by AddFiles is skipped, and the loop goes on with the next path.
                    foreach (string openFileLocations in dlg.FileNames)
                    {
                        AddFiles(openFileLocations);

                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Add Files
        /// </summary>
        /// <param name="openFileLocations"></param>
        private void AddFiles(string openFileLocations)
        {
            // A shown but blank password stops this file before it is read; with several files
            // selected the message appears once per file.
            if (IsVisiblePassword && PasswordValue.Trim() == string.Empty)
            {
                MessageBox.Show("Please Enter Password for Encryption.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            var fileToCopy = openFileLocations;
            // The length is read before the existence check below, so a path that cannot be opened
            // raises from FileInfo.Length first and ends in the caller's catch instead of showing
            // the message.
            var sizeInBytes = new FileInfo(fileToCopy).Length;
            var fInfo = new System.IO.FileInfo(openFileLocations);

            if (!System.IO.File.Exists(openFileLocations))
            {
                MessageBox.Show("File not found or access is denied.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            // The size is rounded to whole kilobytes before comparing with 10000. For example,
            // 10,240,000 bytes is 10000 KB and is accepted, while 10,241,024 bytes is 10001 KB and
            // is refused.
            if (Convert.ToInt64(Math.Round(sizeInBytes / 1024.0)) > 10000)
            {
                MessageBox.Show("File Size Maximum is 10MB.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            // Names are compared trimmed and lower-cased, so "Report.PDF" matches an existing
            // "report.pdf". Yes removes the old entry and goes on, while No abandons just this
            // file.
            foreach (var item in DeliveryDriversFEntity.ToList())
            {
                if (fInfo.Name.Trim().ToLower() == item.FileName.Trim().ToLower())
                {
                    var confirmation = MessageBox.Show("Overwrite Existing File?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (confirmation == MessageBoxResult.Yes)
                    {
                        DeliveryDriversFEntity.Remove(item);
                    }
                    else
                    {
                        return;
                    }
                }
            }

            // The whole file is read into memory; when a password is active, these bytes are
            // replaced by their encrypted form before being stored.
            byte[] imgFile = System.IO.File.ReadAllBytes(fileToCopy);
            if (IsVisiblePassword && PasswordValue.Trim() != string.Empty)
            {
                EncryptionSHA512 encryptionSHA512 = new EncryptionSHA512();
                imgFile = encryptionSHA512.EncryptOrDecrypt(imgFile, PasswordValue, EncryptionSHA512.CryptoAction.ActionEncrypt);
            }

            DeliveryDriversFEntity driverFiles = new DeliveryDriversFEntity();
            driverFiles.FileName = fInfo.Name;
            driverFiles.DateModified = new FileInfo(fileToCopy).LastWriteTime;
            // The type is the extension without its dot, upper-cased; for example "scan.pdf" gives
            // "PDF", and a file with no extension gives an empty string.
            driverFiles.Type = (Path.GetExtension(fileToCopy).TrimStart('.')).ToUpper();
            // Size and DateModified describe the file on disk, not the bytes stored in ImgFile,
            // which may have been encrypted.
            driverFiles.Size = new FileInfo(fileToCopy).Length;
            driverFiles.UserName = CommonProperties.PL_oCurrentUser.UserName;
            driverFiles.IsEncrypted = false;
            driverFiles.ImgFile = imgFile;
            // The file takes the code currently in the form; later edits of the code box update it
            // again through the TextDeliveryDriverCode setter.
            driverFiles.DelDriverCode = TextDeliveryDriverCode;
            DeliveryDriversFEntity.Add(driverFiles);
        }

        /// <summary>
        /// Extract Or Eject Selected files of Delivery Drivers
        /// </summary>
        /// <param name="isWithEject"></param>
        private void ExtractOrEjectDeliveryDriverFiles(bool isWithEject)
        {
            try
            {

                // With no files selected the command does nothing and no folder dialog appears.
                if (SelectedDeliveryDriversFileEntity != null && SelectedDeliveryDriversFileEntity.Count > 0)
                {
                    // The blank-password check runs once for the whole batch, before any folder is
                    // chosen.
                    if (IsVisiblePassword && PasswordValue.Trim() == string.Empty)
                    {
                        MessageBox.Show("Please Enter Password for Encryption.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                        return;
                    }


                    // This uses the Windows Forms folder picker, which is why the file compares
                    // against System.Windows.Forms.DialogResult.OK; any other result writes
                    // nothing.
                    FolderBrowserDialog folderBrowserDialog_Explode = new FolderBrowserDialog();
                    folderBrowserDialog_Explode.Description = "Please select location to save extracted files:";

                    if (folderBrowserDialog_Explode.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        string selectedPath = folderBrowserDialog_Explode.SelectedPath;

                        // The selection is copied with ToList because ejecting removes items from
                        // DeliveryDriversFEntity while the loop runs.
                        foreach (var filesDetail in SelectedDeliveryDriversFileEntity.ToList())
                        {
                            string fullFilePath = string.Empty;
                            // A separator is added unless the path already ends with one. For
                            // example, "D:\Exports" with "a.pdf" gives "D:\Exports\a.pdf", while a
                            // drive root "D:\" gives "D:\a.pdf".
                            if (selectedPath.EndsWith(@"\"))
                            {
                                fullFilePath = selectedPath + filesDetail.FileName;
                            }
                            else
                            {
                                fullFilePath = selectedPath + @"\" + filesDetail.FileName;
                            }

                            // Each file is handled on its own; a failure in ExtractFiles is caught
                            // there, so the remaining files are still written.
                            if (isWithEject)
                            {
                                ExtractFiles(filesDetail.FileName, fullFilePath, filesDetail.ImgFile, true);
                            }
                            else
                            {
                                ExtractFiles(filesDetail.FileName, fullFilePath, filesDetail.ImgFile);
                            }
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
        /// Toggle password entry for file encryption
        /// </summary>
        private void EncryptDeliveryDriversFiles()
        {
            // Hiding the box keeps the typed text, but every use of the password also checks
            // IsVisiblePassword, so a hidden password has no effect. Showing it again starts from
            // an empty password.
            if (IsVisiblePassword)
            {
                IsVisiblePassword = false;
            }
            else
            {
                PasswordValue = string.Empty;
                IsVisiblePassword = true;
            }
        }

        /// <summary>
        /// Extract Files
        /// </summary>
        /// <param name="originalFileName"></param>
        /// <param name="newFileLocation"></param>
        /// <param name="imageFile"></param>
        /// <param name="withEject"></param>
        private void ExtractFiles(string originalFileName, string newFileLocation, byte[] imageFile, bool withEject = false)
        {
            try
            {
                // Stored bytes are decrypted with the current password when one is active;
                // otherwise they are written exactly as stored.
                byte[] imgFile = imageFile;
                if (IsVisiblePassword && PasswordValue.Trim() != string.Empty)
                {
                    EncryptionSHA512 encryptionSHA512 = new EncryptionSHA512();
                    imgFile = encryptionSHA512.EncryptOrDecrypt(imgFile, PasswordValue, EncryptionSHA512.CryptoAction.ActionDecrypt);
                }
                int ArraySize = imgFile.Length;
                // FileMode.Create replaces any existing file of the same name at the destination
                // without asking.
                FileStream fs = new FileStream(newFileLocation, FileMode.Create, FileAccess.Write);
                fs.Write(imgFile, 0, ArraySize);
                fs.Close();

                // Eject matches by exact, case-sensitive FileName, unlike the case-insensitive
                // duplicate check in AddFiles; when no name matches, null is passed to Remove,
                // which removes nothing.
                if (withEject)
                {
                    // Only the file just written is removed from the list.
                    DeliveryDriversFEntity.Remove(DeliveryDriversFEntity.FirstOrDefault(f => f.FileName == originalFileName));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Delete Delivery Driver Files
        /// </summary>
        private void DeleteDeliveryDriverFiles()
        {
            try
            {
                // Files are only removed from the in-memory list; the removal reaches DeliveryDB
                // through the file list passed on the next save or update.
                if (SelectedDeliveryDriversFileEntity != null && SelectedDeliveryDriversFileEntity.Count > 0)
                {
                    // ToList copies the selection first, because removing rows from the list can
                    // also change the selected items while the loop runs.
                    foreach (var driverFilesDetail in SelectedDeliveryDriversFileEntity.ToList())
                    {
                        DeliveryDriversFEntity.Remove(driverFilesDetail);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Check Mandatory Fields for Delivery Driver
        /// </summary>
        /// <returns></returns>
        private List<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            // The list is built only when a setup record exists; with none, no field counts as
            // mandatory.
            List<MandatoryFieldsDetail> mandatoryFieldsDetailList = new List<MandatoryFieldsDetail>();
            try
            {
                // A field is reported only when its IsDelDriverN flag is set and its text is null
                // or empty; whitespace counts as filled. Each entry carries the label text and the
                // name of the bound property.
                if (DeliveryDriversOptEntity != null)
                {
                    var mandatoryFieldsDetail = new MandatoryFieldsDetail();
                    var index = 0;
                    // For example, with IsDelDriver1 and IsDelDriver3 set, Field1Text "A" and
                    // Field3Text empty, the list holds one entry named "Field3Text" labelled with
                    // DelDriver3.
                    if (DeliveryDriversOptEntity.IsDelDriver1)
                    {
                        if (Field1Text == null || Field1Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryDriversOptEntity.DelDriver1;
                            mandatoryFieldsDetail.ControlName = "Field1Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            index++;
                        }
                    }
                    if (DeliveryDriversOptEntity.IsDelDriver2)
                    {
                        if (Field2Text == null || Field2Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryDriversOptEntity.DelDriver2;
                            mandatoryFieldsDetail.ControlName = "Field2Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            index++;
                        }
                    }
                    if (DeliveryDriversOptEntity.IsDelDriver3)
                    {
                        if (Field3Text == null || Field3Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryDriversOptEntity.DelDriver3;
                            mandatoryFieldsDetail.ControlName = "Field3Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            index++;
                        }
                    }
                    if (DeliveryDriversOptEntity.IsDelDriver4)
                    {
                        if (Field4Text == null || Field4Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryDriversOptEntity.DelDriver4;
                            mandatoryFieldsDetail.ControlName = "Field4Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            index++;
                        }
                    }
                    if (DeliveryDriversOptEntity.IsDelDriver5)
                    {
                        if (Field5Text == null || Field5Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryDriversOptEntity.DelDriver5;
                            mandatoryFieldsDetail.ControlName = "Field5Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            index++;
                        }
                    }
                    if (DeliveryDriversOptEntity.IsDelDriver6)
                    {
                        if (Field6Text == null || Field6Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryDriversOptEntity.DelDriver6;
                            mandatoryFieldsDetail.ControlName = "Field6Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            index++;
                        }
                    }
                }

                // An empty list is turned into null, so callers see either null or at least one
                // entry.
                if (mandatoryFieldsDetailList.Count > 0)
                {
                    return mandatoryFieldsDetailList;
                }

                return null;
            }
            catch (Exception ex)
            {
                // On error the caller gets null and saves as if no field were missing.
                ErrorDialog.ShowDialog(ex);
                return null;
            }

        }

        /// <summary>
        /// Collect Optional Data For Delivery Driver Add-Edit
        /// </summary>
        /// <returns></returns>
        private DeliveryDriversEntity CollectDeliveryDriversOptionalFieldsData(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            // Builds a new entity from the form rather than changing SelectedDeliveryDriverEntity;
            // the description defaults to an empty string, while the code is passed through even
            // if null.
            var fields = new DeliveryDriversEntity();

            fields.DelDriverCode = TextDeliveryDriverCode;
            fields.DelDriverDesc = TextDeliveryDriverDesc == null ? string.Empty : TextDeliveryDriverDesc;
            // A non-null list can exist only if DeliveryDriversOptEntity was non-null when
            // CheckMandatoryFieldsValidation ran, which is why the flags below are read without a
            // null check.
            if (mandatoryFieldsDetailList != null)
            {
                // For a required field left empty, the value comes from the list entry with the
                // matching ControlName, which the mandatory-field prompt may have filled; for any
                // other field the typed text is used, or an empty string for null.
                if (DeliveryDriversOptEntity.IsDelDriver1)
                {
                    if (Field1Text == null || Field1Text == string.Empty)
                    {
                        // If no entry matches, FirstOrDefault yields the default value of
                        // ControlValue's type.
                        fields.Field1 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field1Text").Select(x => x.ControlValue).FirstOrDefault(); ;
                    }
                    else
                    {
                        fields.Field1 = Field1Text == null ? string.Empty : Field1Text;
                    }
                }
                else
                {
                    fields.Field1 = Field1Text == null ? string.Empty : Field1Text;
                }

                if (DeliveryDriversOptEntity.IsDelDriver2)
                {
                    if (Field2Text == null || Field2Text == string.Empty)
                    {
                        fields.Field2 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field2Text").Select(x => x.ControlValue).FirstOrDefault(); ;
                    }
                    else
                    {
                        fields.Field2 = Field2Text == null ? string.Empty : Field2Text;
                    }
                }
                else
                {
                    fields.Field2 = Field2Text == null ? string.Empty : Field2Text;
                }

                if (DeliveryDriversOptEntity.IsDelDriver3)
                {
                    if (Field3Text == null || Field3Text == string.Empty)
                    {
                        fields.Field3 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field3Text").Select(x => x.ControlValue).FirstOrDefault(); ;
                    }
                    else
                    {
                        fields.Field3 = Field3Text == null ? string.Empty : Field3Text;
                    }
                }
                else
                {
                    fields.Field3 = Field3Text == null ? string.Empty : Field3Text;
                }

                if (DeliveryDriversOptEntity.IsDelDriver4)
                {
                    if (Field4Text == null || Field4Text == string.Empty)
                    {
                        fields.Field4 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field4Text").Select(x => x.ControlValue).FirstOrDefault(); ;
                    }
                    else
                    {
                        fields.Field4 = Field4Text == null ? string.Empty : Field4Text;
                    }
                }
                else
                {
                    fields.Field4 = Field4Text == null ? string.Empty : Field4Text;
                }

                if (DeliveryDriversOptEntity.IsDelDriver5)
                {
                    if (Field5Text == null || Field5Text == string.Empty)
                    {
                        fields.Field5 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field5Text").Select(x => x.ControlValue).FirstOrDefault(); ;
                    }
                    else
                    {
                        fields.Field5 = Field5Text == null ? string.Empty : Field5Text;
                    }
                }
                else
                {
                    fields.Field5 = Field5Text == null ? string.Empty : Field5Text;
                }

                if (DeliveryDriversOptEntity.IsDelDriver6)
                {
                    if (Field6Text == null || Field6Text == string.Empty)
                    {
                        fields.Field6 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field6Text").Select(x => x.ControlValue).FirstOrDefault(); ;
                    }
                    else
                    {
                        fields.Field6 = Field6Text == null ? string.Empty : Field6Text;
                    }
                }
                else
                {
                    fields.Field6 = Field6Text == null ? string.Empty : Field6Text;
                }
            }
            else
            {

                // With no list, each of the six values is the typed text, with null turned into an
                // empty string.
                fields.Field1 = Field1Text == null ? string.Empty : Field1Text;
                fields.Field2 = Field2Text == null ? string.Empty : Field2Text;
                fields.Field3 = Field3Text == null ? string.Empty : Field3Text;
                fields.Field4 = Field4Text == null ? string.Empty : Field4Text;
                fields.Field5 = Field5Text == null ? string.Empty : Field5Text;
                fields.Field6 = Field6Text == null ? string.Empty : Field6Text;
            }
            // The inactive flag comes from the form checkbox, not from the list filter.
            fields.IsInactive = IsInactiveChecked;
            return fields;
        }

        /// <summary>
        /// Collect Files Data for Delivery Driver
        /// </summary>
        /// <returns></returns>
        private List<DeliveryDriversFEntity> CollectDeliveryDriversFilesData()
        {
            // A new list holding the same file objects, so later changes to the observable
            // collection do not change what is handed to DeliveryDB.
            List<DeliveryDriversFEntity> deliveryDriversFileEntities = new List<DeliveryDriversFEntity>();
            deliveryDriversFileEntities.AddRange(DeliveryDriversFEntity);
            return deliveryDriversFileEntities;
        }

        /// <summary>
        /// Save Delivery Driver
        /// </summary>
        private async void SaveDeliveryDrivers()
        {
            // Runs outside the try; CheckMandatoryFieldsValidation catches its own errors and
            // returns null, and then the save proceeds.
            var mandatoryFields = CheckMandatoryFieldsValidation();
            try
            {
                if (mandatoryFields != null && mandatoryFields.Count > 0)
                {
                    if (eventOpenMandatoryFieldsForm != null)
                    {
                        // The handler runs synchronously and must finish its prompt before
                        // returning, because ControlValue entries and IsCancel are read right
                        // after this call.
                        eventOpenMandatoryFieldsForm(mandatoryFields);

                        // IsCancel is read as it stands after the handler returns; nothing in this
                        // class sets it, and with no subscriber the save goes on with the list as
                        // built.
                        if (IsCancel)
                        {
                            return;
                        }
                    }
                }

                // Both collectors run only after the prompt, so values entered in it end up in the
                // entity.
                var deliveryDriverEntity = CollectDeliveryDriversOptionalFieldsData(mandatoryFields);
                var fileEntities = CollectDeliveryDriversFilesData();

                // Driver and files are passed in one call; if it throws, the form stays open and
                // the error is shown.
                await _deliverydb.AddDeliveryDrivers(deliveryDriverEntity, fileEntities);
                // The form closes before the reloads, which are started but not awaited.
                CloseAddForm();
                GetDeliveryDrivers();
                GetDeliveryDriversFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Update Delivery Driver
        /// </summary>
        private async void UpdateDeliveryDriver()
        {
            // Same flow as SaveDeliveryDrivers, ending in an update call instead of an add.
            var mandatoryFields = CheckMandatoryFieldsValidation();
            try
            {
                if (mandatoryFields != null && mandatoryFields.Count > 0)
                {
                    if (eventOpenMandatoryFieldsForm != null)
                    {
                        eventOpenMandatoryFieldsForm(mandatoryFields);

                        if (IsCancel)
                        {
                            return;
                        }
                    }

                }
                var deliveryDriverEntity = CollectDeliveryDriversOptionalFieldsData(mandatoryFields);
                var fileEntities = CollectDeliveryDriversFilesData();
                // OldDeliveryDriverCode goes with the entity, whose DelDriverCode may differ if
                // the code was edited in the form.
                await _deliverydb.UpdateDeliveryDrivers(deliveryDriverEntity, fileEntities, OldDeliveryDriverCode);
                CloseAddForm();
                GetDeliveryDrivers();
                GetDeliveryDriversFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Close Add Form
        /// </summary>
        public void CloseAddForm()
        {
            // Public so a view can also close the form directly; with no subscriber nothing
            // happens.
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        #endregion

        #region DataErrorHandler

        /// <summary>
        /// Returns "This is mandatory field." when the named property is an empty optional field
        /// whose IsDelDriverN flag is set, otherwise an empty string; with no setup record, nothing
        /// is reported.
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                string result = string.Empty;
                bool isItValidationForMandatoryField = false;
                // A null name is treated like an empty name, which asks about the whole object.
                propertyName = propertyName ?? string.Empty;

                // Each matching check overwrites the flag instead of combining with it. With an
                // empty name, Field1Text empty and required but Field2Text empty and not required,
                // the flag ends false and no error is returned.
                if (DeliveryDriversOptEntity != null)
                {
                    if (propertyName == string.Empty || propertyName == "Field1Text")
                    {
                        if (string.IsNullOrEmpty(Field1Text))
                        {
                            isItValidationForMandatoryField = DeliveryDriversOptEntity.IsDelDriver1;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field2Text")
                    {
                        if (string.IsNullOrEmpty(Field2Text))
                        {
                            isItValidationForMandatoryField = DeliveryDriversOptEntity.IsDelDriver2;
                        }
                    }

                    // The Field4Text to Field6Text checks are chained with else-if after this one.
                    // With an empty name the Field3Text branch is taken, so fields 4 to 6 are
                    // checked only when asked for by their own names.
                    if (propertyName == string.Empty || propertyName == "Field3Text")
                    {
                        if (string.IsNullOrEmpty(Field3Text))
                        {
                            isItValidationForMandatoryField = DeliveryDriversOptEntity.IsDelDriver3;
                        }
                    }

                    else if (propertyName == string.Empty || propertyName == "Field4Text")
                    {
                        if (string.IsNullOrEmpty(Field4Text))
                        {
                            isItValidationForMandatoryField = DeliveryDriversOptEntity.IsDelDriver4;
                        }
                    }

                    else if (propertyName == string.Empty || propertyName == "Field5Text")
                    {
                        if (string.IsNullOrEmpty(Field5Text))
                        {
                            isItValidationForMandatoryField = DeliveryDriversOptEntity.IsDelDriver5;
                        }
                    }

                    else if (propertyName == string.Empty || propertyName == "Field6Text")
                    {
                        if (string.IsNullOrEmpty(Field6Text))
                        {
                            isItValidationForMandatoryField = DeliveryDriversOptEntity.IsDelDriver6;
                        }
                    }
                }


                // The same text as ValidationCheck, so the field tooltips and that helper show
                // matching messages.
                if (isItValidationForMandatoryField)
                {
                    result = "This is mandatory field.";
                }
                return result;
            }
        }


        #endregion
    }
}
