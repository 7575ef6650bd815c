/*
 * Backs the delivery vehicle setup screen. It loads vehicles, active service types and the labels
 * of six optional fields from DeliveryVehiclesDB, and it lets the view add, edit, delete and
 * filter vehicles. The view opens and closes the add/edit form, the service type picker and the
 * mandatory fields form through events it subscribes to. The form's inputs live in bound
 * properties, which Save and Update gather into one entity plus a list of attached files. Attached
 * files are held in memory as byte arrays, can be encrypted with a password, and can be extracted
 * to a folder or removed before saving. The repository loads are async void methods, so their
 * results reach the bound properties after the calling method has already returned.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Collections.ObjectModel;
using Palladium.CustomControls;
using Microsoft.Win32;
using System.Windows;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;
using System.Collections.Generic;

namespace Palladium.ViewModels
{
    public class DeliveryVehiclesViewModel : BaseViewModel
    {
        #region CONSTANT / FIELDS
        /// <summary>
        /// Repository for every database read and write in this class. It is created once in the
        /// constructor and shared by all load, save, update and delete calls.
        /// </summary>
        private DeliveryVehiclesDB _deliveryVehiclesDb;
        /// <summary>
        /// Backing values for Field1 to Field6, the display labels of the six optional fields.
        /// GetDeliveryVehiclesFields fills them from the first optional-field row, or uses the
        /// default names Field1 through Field6.
        /// </summary>
        string _field1, _field2, _field3, _field4, _field5, _field6;
        public event dlgtOpenAddForm eventOpenAddForm;
        /// <summary>
        /// isEdit is true when the form opens with the selected vehicle's values and false when it
        /// opens blank for a new vehicle. The event fires only after the form properties have been
        /// filled.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        /// <summary>
        /// Inactive flag of the vehicle shown in the add/edit form, kept apart from _isInactive,
        /// which drives the list filter.
        /// </summary>
        bool _isInactiveChecked;
        public event dlgtOpenServiceTypeForm eventOpenServiceTypeForm;
        /// <summary>
        /// Raised by OpenServiceTypePicker. Any change to service types is expected back through
        /// IsServiceTypeChanged, whose setter reloads the list.
        /// </summary>
        public delegate void dlgtOpenServiceTypeForm();
        string _textStoreCode;
        bool _isCancel;
        string _selectedServiceType;
        public event dlgtOpenMandatoryFieldsForm eventOpenMandatoryFieldsForm;
        /// <summary>
        /// The handler receives one detail for each flagged optional field left empty. Save and
        /// Update read IsCancel as soon as the handler returns, and later read each detail's
        /// ControlValue, so the handler has to set both before returning.
        /// </summary>
        public delegate void dlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);
        public event dlgtCloseAddForm eventCloseAddForm;
        /// <summary>
        /// Raised by CloseAddForm, which Save and Update call after a successful repository call.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        /// <summary>
        /// Backing value for DeliveryVehiclesOptEntity, the first optional-field row. Its
        /// IsDelVehicle1 to IsDelVehicle6 flags mark which optional fields are mandatory, and
        /// DelVehicle1 to DelVehicle6 hold their labels.
        /// </summary>
        OptFieldsEntity _deliveryVehiclesOptEntity1;
        #endregion

        #region PROPERTY
        /// <summary>
        /// Private auto-properties like this one serve as the backing store for the public property
        /// below it, and only the public setter raises change notification.
        /// </summary>
        ObservableCollection<DeliveryVehiclesEntity> _deliveryVehiclesEntity { get; set; }
        /// <summary>
        /// Vehicles shown in the grid. Reloads assign a whole new collection instead of editing
        /// this one, so bindings pick up the new instance through the raised change.
        /// </summary>
        public ObservableCollection<DeliveryVehiclesEntity> DeliveryVehiclesEntity
        {
            get
            {
                return _deliveryVehiclesEntity;
            }
            set
            {
                _deliveryVehiclesEntity = value;
                RaisePropertyChanged(() => DeliveryVehiclesEntity);
            }
        }

        ObservableCollection<string> _serviceTypeList { get; set; }
        /// <summary>
        /// Codes of active service types in code order. GetServiceTypeList clears and refills this
        /// same instance, unlike ServiceTypeEntites, which it replaces.
        /// </summary>
        public ObservableCollection<string> ServiceTypeList
        {
            get
            {
                return _serviceTypeList;
            }
            set
            {
                _serviceTypeList = value;
                RaisePropertyChanged(() => ServiceTypeList);
            }
        }

        /// <summary>
        /// Service type code chosen in the form. It is set back to null when a reload of the
        /// service types no longer contains it.
        /// </summary>
        public string SelectedServiceType
        {
            get
            {
                return _selectedServiceType;
            }
            set
            {
                _selectedServiceType = value;
                RaisePropertyChanged(() => SelectedServiceType);
            }
        }

        DeliveryVehiclesEntity _selectedDeliveryVehicleEntity { get; set; }
        /// <summary>
        /// Row selected in the grid. Edit and delete act on it only when it is non-null and its
        /// DelVehicleCode is non-null. SetSearchRowSelected also sets it while the user types a
        /// search.
        /// </summary>
        public DeliveryVehiclesEntity SelectedDeliveryVehicleEntity
        {
            get
            {
                return _selectedDeliveryVehicleEntity;
            }
            set
            {
                _selectedDeliveryVehicleEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryVehicleEntity);
            }
        }

        ObservableCollection<OptFieldsEntity> _deliveryVehiclesOptEntity { get; set; }
        /// <summary>
        /// All optional-field rows returned by the repository. Only the first one is used, through
        /// DeliveryVehiclesOptEntity.
        /// </summary>
        public ObservableCollection<OptFieldsEntity> DeliveryVehiclesOptEntities
        {
            get
            {
                return _deliveryVehiclesOptEntity;
            }
            set
            {
                _deliveryVehiclesOptEntity = value;
                RaisePropertyChanged(() => DeliveryVehiclesOptEntities);
            }
        }

        /// <summary>
        /// Null when the repository returns no optional-field rows. In that case no field is
        /// mandatory: CheckMandatoryFieldsValidation returns null, the validation indexer returns
        /// empty text, and the labels use their defaults.
        /// </summary>
        public OptFieldsEntity DeliveryVehiclesOptEntity
        {
            get
            {
                return _deliveryVehiclesOptEntity1;
            }
            set
            {
                _deliveryVehiclesOptEntity1 = value;
                RaisePropertyChanged(() => DeliveryVehiclesOptEntity);
            }
        }

        ObservableCollection<DeliveryVehiclesFEntity> _deliveryVehiclesFEntity { get; set; }
        /// <summary>
        /// Files attached to the vehicle in the form, each carrying its bytes in ImgFile. Adds,
        /// deletes and ejects change only this list, and the whole list is handed to the repository
        /// on save or update.
        /// </summary>
        public ObservableCollection<DeliveryVehiclesFEntity> DeliveryVehiclesFEntity
        {
            get
            {
                return _deliveryVehiclesFEntity;
            }
            set
            {
                _deliveryVehiclesFEntity = value;
                RaisePropertyChanged(() => DeliveryVehiclesFEntity);
            }
        }

        /// <summary>
        /// Field1 to Field6 are the labels of the optional fields. The values typed for the vehicle
        /// are held in Field1Text to Field6Text further down.
        /// </summary>
        public string Field1
        {
            get
            {
                return _field1;
            }
            set
            {
                _field1 = value;
                RaisePropertyChanged(() => Field1);
            }
        }

        public string Field2
        {
            get
            {
                return _field2;
            }
            set
            {
                _field2 = value;
                RaisePropertyChanged(() => Field2);
            }
        }

        public string Field3
        {
            get
            {
                return _field3;
            }
            set
            {
                _field3 = value;
                RaisePropertyChanged(() => Field3);
            }
        }

        public string Field4
        {
            get
            {
                return _field4;
            }
            set
            {
                _field4 = value;
                RaisePropertyChanged(() => Field4);
            }
        }

        public string Field5
        {
            get
            {
                return _field5;
            }
            set
            {
                _field5 = value;
                RaisePropertyChanged(() => Field5);
            }
        }

        public string Field6
        {
            get
            {
                return _field6;
            }
            set
            {
                _field6 = value;
                RaisePropertyChanged(() => Field6);
            }
        }

        private bool _isInactive;
        /// <summary>
        /// When true, the list hides inactive vehicles, because GetDeliveryVehicles filters them
        /// out after loading. FilterDeliveryVehicles toggles it together with the tooltip, and the
        /// constructor starts it as true.
        /// </summary>
        public bool IsInactive
        {
            get
            {
                return _isInactive;
            }
            set
            {
                _isInactive = value;
                RaisePropertyChanged("IsInactive");
            }
        }

        /// <summary>
        /// Bound to the form's inactive check box. CollectDeliveryVehiclesOptionalFieldsData copies
        /// it into the saved entity's IsInactive.
        /// </summary>
        public bool IsInactiveChecked
        {
            get
            {
                return _isInactiveChecked;
            }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged("IsInactiveChecked");
            }
        }

        string _searchText;
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                // The search runs before the change is raised, so the matching row is already
                // selected by the time the view is told about the new text.
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }

        bool _isValidSave;
        /// <summary>
        /// Enables saving. The TextDeliveryVehicleCode setter keeps it in step with whether a code
        /// has been entered.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged("IsValidSave");
            }
        }

        string _textDeliveryVehicleCode;
        public string TextDeliveryVehicleCode
        {
            get
            {
                return _textDeliveryVehicleCode;
            }
            set
            {
                _textDeliveryVehicleCode = value;
                RaisePropertyChanged(() => TextDeliveryVehicleCode);

                // Every attached file carries the vehicle's code, so a changed code is pushed to
                // all files already in the list. Files added later take the current code in
                // AddFiles.
                if (DeliveryVehiclesFEntity != null)
                {
                    foreach (var item in DeliveryVehiclesFEntity)
                    {
                        item.DelVehicleCode = value;
                    }
                }
                // A code made only of spaces, such as "  ", counts as missing and disables saving.
                // A code such as "VAN1" enables it.
                if (!string.IsNullOrEmpty(TextDeliveryVehicleCode) && !string.IsNullOrWhiteSpace(TextDeliveryVehicleCode))
                {
                    IsValidSave = true;
                }
                else
                {
                    IsValidSave = false;
                }
            }
        }

        string _oldDeliveryVehicleCode;
        /// <summary>
        /// Code of the vehicle as it was when the edit form opened. UpdateDeliveryVehicle passes it
        /// to the repository together with the entity, whose code may have been edited in the form.
        /// </summary>
        public string OldDeliveryVehicleCode
        {
            get
            {
                return _oldDeliveryVehicleCode;
            }
            set
            {
                _oldDeliveryVehicleCode = value;
                RaisePropertyChanged(() => OldDeliveryVehicleCode);
            }
        }

        bool _isMandatory;
        public bool IsMandatory
        {
            get
            {
                return _isMandatory;
            }
            set
            {
                _isMandatory = value;
                RaisePropertyChanged(() => IsMandatory);
            }
        }

        string _textDeliveryVehicleDesc;
        public string TextDeliveryVehicleDesc
        {
            get
            {
                return _textDeliveryVehicleDesc;
            }
            set
            {
                _textDeliveryVehicleDesc = value;
                RaisePropertyChanged(() => TextDeliveryVehicleDesc);
            }
        }

        string _field1Text;
        /// <summary>
        /// Value typed for the first optional field. The mandatory checks treat null and empty as
        /// missing, but whitespace counts as filled.
        /// </summary>
        public string Field1Text
        {
            get
            {
                return _field1Text;
            }
            set
            {
                _field1Text = value;
                RaisePropertyChanged("Field1Text");
            }
        }

        string _field2Text;
        public string Field2Text
        {
            get
            {
                return _field2Text;
            }
            set
            {
                _field2Text = value;
                RaisePropertyChanged("Field2Text");
            }
        }

        string _field3Text;
        public string Field3Text
        {
            get
            {
                return _field3Text;
            }
            set
            {
                _field3Text = value;
                RaisePropertyChanged("Field3Text");
            }
        }

        string _field4Text;
        public string Field4Text
        {
            get
            {
                return _field4Text;
            }
            set
            {
                _field4Text = value;
                RaisePropertyChanged("Field4Text");
            }
        }

        string _field5Text;
        public string Field5Text
        {
            get
            {
                return _field5Text;
            }
            set
            {
                _field5Text = value;
                RaisePropertyChanged("Field5Text");
            }
        }

        string _field6Text;
        public string Field6Text
        {
            get
            {
                return _field6Text;
            }
            set
            {
                _field6Text = value;
                RaisePropertyChanged("Field6Text");
            }
        }

        bool _isCourierSetupVisible;
        /// <summary>
        /// True only in edit mode. OpenAddFormDeliverVehicles sets it when editing and clears it
        /// for a new vehicle.
        /// </summary>
        public bool IsCourierSetupVisible
        {
            get
            {
                return _isCourierSetupVisible;
            }
            set
            {
                _isCourierSetupVisible = value;
                RaisePropertyChanged("IsCourierSetupVisible");
            }
        }

        bool _isCheckedCourierIntegration;
        public bool IsCheckedCourierIntegration
        {
            get
            {
                return _isCheckedCourierIntegration;
            }
            set
            {
                _isCheckedCourierIntegration = value;
                RaisePropertyChanged("IsCheckedCourierIntegration");
                // Checking courier integration also checks IsCheckedSalesInvoice, whose setter
                // then switches the headers and enables auto-create. Unchecking courier
                // integration leaves sales invoice as it is.
                if (value)
                {
                    IsCheckedSalesInvoice = true;
                }
            }
        }

        bool _isCheckedWaybillNumber;
        public bool IsCheckedWaybillNumber
        {
            get
            {
                return _isCheckedWaybillNumber;
            }

            set
            {
                _isCheckedWaybillNumber = value;
                RaisePropertyChanged("IsCheckedWaybillNumber");
            }
        }

        string _textSenderAccNo;
        public string TextSenderAccNo
        {
            get
            {
                return _textSenderAccNo;
            }
            set
            {
                _textSenderAccNo = value;
                RaisePropertyChanged("TextSenderAccNo");
            }
        }

        string _textSenderContactPerson;
        public string TextSenderContactPerson
        {
            get
            {
                return _textSenderContactPerson;
            }
            set
            {
                _textSenderContactPerson = value;
                RaisePropertyChanged("TextSenderContactPerson");
            }
        }

        string _textSenderWorkTel;
        public string TextSenderWorkTel
        {
            get
            {
                return _textSenderWorkTel;
            }
            set
            {
                _textSenderWorkTel = value;
                RaisePropertyChanged("TextSenderWorkTel");
            }
        }

        string _textSenderWebSite;
        public string TextSenderWebSite
        {
            get
            {
                return _textSenderWebSite;
            }
            set
            {
                _textSenderWebSite = value;
                RaisePropertyChanged("TextSenderWebSite");
            }
        }

        public string TextStoreCode
        {
            get
            {
                return _textStoreCode;
            }
            set
            {
                _textStoreCode = value;
                RaisePropertyChanged("TextStoreCode");
            }
        }

        string _textSenderCompany;
        public string TextSenderCompany
        {
            get
            {
                return _textSenderCompany;
            }
            set
            {
                _textSenderCompany = value;
                RaisePropertyChanged("TextSenderCompany");
            }
        }

        string _textStreet;
        public string TextStreet
        {
            get
            {
                return _textStreet;
            }
            set
            {
                _textStreet = value;
                RaisePropertyChanged("TextStreet");
            }
        }

        string _textCity;
        public string TextCity
        {
            get
            {
                return _textCity;
            }
            set
            {
                _textCity = value;
                RaisePropertyChanged("TextCity");
            }
        }

        string _textPostalCode;
        public string TextPostalCode
        {
            get
            {
                return _textPostalCode;
            }
            set
            {
                _textPostalCode = value;
                RaisePropertyChanged("TextPostalCode");
            }
        }

        string _prefixSettingHeader;
        /// <summary>
        /// Label text chosen by the IsCheckedSalesInvoice setter, naming either the invoice or the
        /// order prefix.
        /// </summary>
        public string PrefixSettingHeader
        {
            get
            {
                return _prefixSettingHeader;
            }
            set
            {
                _prefixSettingHeader = value;
                RaisePropertyChanged("PrefixSettingHeader");
            }
        }

        string _waybillNumberHeader;
        public string WaybillNumberHeader
        {
            get
            {
                return _waybillNumberHeader;
            }
            set
            {
                _waybillNumberHeader = value;
                RaisePropertyChanged("WaybillNumberHeader");
            }
        }

        bool _isCheckedAutoCreateShipment;
        public bool IsCheckedAutoCreateShipment
        {
            get
            {
                return _isCheckedAutoCreateShipment;
            }
            set
            {
                _isCheckedAutoCreateShipment = value;
                RaisePropertyChanged("IsCheckedAutoCreateShipment");
            }
        }

        bool _isEnabledAutoCreateShipment;
        /// <summary>
        /// Whether the auto-create shipment option can be used. Only the IsCheckedSalesInvoice
        /// setter changes it.
        /// </summary>
        public bool IsEnabledAutoCreateShipment
        {
            get
            {
                return _isEnabledAutoCreateShipment;
            }
            set
            {
                _isEnabledAutoCreateShipment = value;
                RaisePropertyChanged("IsEnabledAutoCreateShipment");
            }
        }

        bool _isCheckedSalesInvoice;
        public bool IsCheckedSalesInvoice
        {
            get
            {
                return _isCheckedSalesInvoice;
            }
            set
            {
                _isCheckedSalesInvoice = value;
                RaisePropertyChanged("IsCheckedSalesInvoice");

                // Switches the form between invoice wording and order wording. Turning sales
                // invoice off disables auto-create shipment but leaves IsCheckedAutoCreateShipment
                // with its current value.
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

        ObservableCollection<string> _courierList { get; set; }
        /// <summary>
        /// Filled by GetCourierTypeList each time the edit form opens.
        /// </summary>
        public ObservableCollection<string> CourierList
        {
            get { return _courierList; }
            set
            {
                _courierList = value;
                RaisePropertyChanged(() => CourierList);
            }
        }

        ObservableCollection<ServiceTypesEntity> _serviceTypeEntites { get; set; }
        /// <summary>
        /// Active service types only, ordered by code. The whole collection is replaced on each
        /// reload.
        /// </summary>
        public ObservableCollection<ServiceTypesEntity> ServiceTypeEntites
        {
            get
            {
                return _serviceTypeEntites;
            }
            set
            {
                _serviceTypeEntites = value;
                RaisePropertyChanged(() => ServiceTypeEntites);
            }
        }

        bool _isServiceTypeChanged;
        /// <summary>
        /// Any assignment, true or false, triggers a reload of the service types.
        /// </summary>
        public bool IsServiceTypeChanged
        {
            get
            {
                return _isServiceTypeChanged;
            }
            set
            {
                _isServiceTypeChanged = value;
                RaisePropertyChanged(() => IsServiceTypeChanged);
                // GetServiceTypeList clears a selected type that is missing once the reload finishes.
                GetServiceTypeList();
            }
        }

        /// <summary>
        /// Set by the handler of eventOpenMandatoryFieldsForm. Save and Update read it right after
        /// raising that event and return without saving when it is true.
        /// </summary>
        public bool IsCancel
        {
            get
            {
                return _isCancel;
            }
            set
            {
                _isCancel = value;
                RaisePropertyChanged(() => IsCancel);
            }
        }

        #region Files
        ObservableCollection<DeliveryVehiclesFEntity> _selectedDeliveryVehiclesFileEntity;
        /// <summary>
        /// Files currently selected in the file grid, which extract, eject and delete act on. The
        /// CollectionChanged handler is attached only to the instance created in the constructor,
        /// so a collection assigned through this setter has no handler.
        /// </summary>
        public ObservableCollection<DeliveryVehiclesFEntity> SelectedDeliveryVehiclesFileEntity
        {
            get
            {
                return _selectedDeliveryVehiclesFileEntity;
            }
            set
            {
                _selectedDeliveryVehiclesFileEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryVehiclesFileEntity);
            }
        }

        DeliveryVehiclesFEntity _selectedDeliveryVehiclesFile;
        public DeliveryVehiclesFEntity SelectedDeliveryVehiclesFile
        {
            get
            {
                return _selectedDeliveryVehiclesFile;
            }
            set
            {
                _selectedDeliveryVehiclesFile = value;
                RaisePropertyChanged(() => SelectedDeliveryVehiclesFile);
            }
        }

        bool _isVisiblePassword;
        /// <summary>
        /// While true, AddFiles and ExtractOrEjectDeliveryVehicleFiles refuse a blank
        /// PasswordValue. A non-blank value is then used to encrypt new files and to decrypt
        /// extracted ones.
        /// </summary>
        public bool IsVisiblePassword
        {
            get
            {
                return _isVisiblePassword;
            }
            set
            {
                _isVisiblePassword = value;
                RaisePropertyChanged(() => IsVisiblePassword);
            }
        }

        string _passwordValue;
        /// <summary>
        /// Set to empty when the form opens and again when the password panel is shown. The Trim
        /// calls guarded by IsVisiblePassword therefore start from a non-null string.
        /// </summary>
        public string PasswordValue
        {
            get
            {
                return _passwordValue;
            }
            set
            {
                _passwordValue = value;
                RaisePropertyChanged(() => PasswordValue);
            }
        }
        #endregion

        string _showInactiveToolTipText;
        /// <summary>
        /// Tooltip of the filter button, naming what the next toggle will do. It reads "Show
        /// Inactive" while inactive rows are hidden.
        /// </summary>
        public string ShowInactiveToolTipText
        {
            get
            {
                return _showInactiveToolTipText;
            }

            set
            {
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
        }
        #endregion

        #region DELEGATE COMMANDS
        /// <summary>
        /// The bool parameter is the edit flag passed to OpenAddFormDeliverVehicles.
        /// </summary>
        public RelayCommand<bool> OpenAddFormDeliveryVehiclesCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EnableCourierIntegrationCommand { get; set; }
        public RelayCommand OpenServiceTypePickerCommand { get; set; }
        public RelayCommand AddFilesCommand { get; set; }
        /// <summary>
        /// The bool parameter selects eject, meaning extracted files are also removed from the
        /// attached list.
        /// </summary>
        public RelayCommand<bool> ExtractOrEjectFilesCommand { get; set; }
        public RelayCommand DeleteFilesCommand { get; set; }
        public RelayCommand EncryptFilesCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand SaveDeliveryVehicleCommand { get; set; }
        public RelayCommand UpdateDeliveryVehicleCommand { get; set; }
        #endregion

        #region CONSTRUCTORS
        public DeliveryVehiclesViewModel()
        {
            _deliveryVehiclesDb = new DeliveryVehiclesDB();
            DeliveryVehiclesEntity = new ObservableCollection<DeliveryVehiclesEntity>();
            SelectedDeliveryVehicleEntity = new DeliveryVehiclesEntity();

            SelectedDeliveryVehiclesFileEntity = new ObservableCollection<DeliveryVehiclesFEntity>();
            // The handler uses DeleteCommand, which is created further down. This is fine because
            // the handler runs only when the collection later changes.
            SelectedDeliveryVehiclesFileEntity.CollectionChanged += SelectedDeliveryVehiclesFileEntity_CollectionChanged;
            DeliveryVehiclesFEntity = new ObservableCollection<DeliveryVehiclesFEntity>();
            ServiceTypeEntites = new ObservableCollection<ServiceTypesEntity>();
            ServiceTypeList = new ObservableCollection<string>();

            OpenAddFormDeliveryVehiclesCommand = new RelayCommand<bool>(OpenAddFormDeliverVehicles);
            FilterCommand = new RelayCommand(FilterDeliveryVehicles);
            DeleteCommand = new RelayCommand(DeleteDeliveryVehicles);
            AddFilesCommand = new RelayCommand(AddDelieryVehiclesFiles);
            DeleteFilesCommand = new RelayCommand(DeleteDeliveryVehicleFiles);
            ExtractOrEjectFilesCommand = new RelayCommand<bool>(ExtractOrEjectDeliveryVehicleFiles);
            EncryptFilesCommand = new RelayCommand(EncryptDeliveryVehiclesFiles);
            EnableCourierIntegrationCommand = new RelayCommand(EnableCourierIntegration);
            OpenServiceTypePickerCommand = new RelayCommand(OpenServiceTypePicker);
            SaveDeliveryVehicleCommand = new RelayCommand(SaveDeliveryVehicles);
            UpdateDeliveryVehicleCommand = new RelayCommand(UpdateDeliveryVehicle);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);

            // Set before the first load so that GetDeliveryVehicles starts by hiding inactive
            // vehicles, which matches the "Show Inactive" tooltip.
            IsInactive = true;
            ShowInactiveToolTipText = "Show Inactive";

            // Both loads are async void and return at their first await. The constructor therefore
            // finishes before the data arrives, and any failure is shown through ErrorDialog
            // instead of being thrown to the caller.
            GetDeliveryVehicles();
            GetDeliveryVehiclesFields();
        }

        /// <summary>
        /// Lets the delete command re-query whether it can run whenever the file selection changes.
        /// </summary>
        private void SelectedDeliveryVehiclesFileEntity_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }
        #endregion

        #region METHODS

        /// <summary>
        /// Loads every vehicle, then replaces the list again with only the active ones when
        /// IsInactive is true. Example: with row A active and row B inactive, the list shows only A
        /// while hiding, and both A and B after FilterDeliveryVehicles flips the flag.
        /// </summary>
        private async void GetDeliveryVehicles()
        {
            try
            {
                var lstDeliveryVehicles = await _deliveryVehiclesDb.GetDeliveryVehicles();
                DeliveryVehiclesEntity = new ObservableCollection<DeliveryVehiclesEntity>(lstDeliveryVehicles);

                if (IsInactive)
                {
                    DeliveryVehiclesEntity = new ObservableCollection<DeliveryVehiclesEntity>(DeliveryVehiclesEntity.Where(a => a.IsInactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Rebuilds ServiceTypeEntites from the active service types in code order and copies their
        /// codes into ServiceTypeList.
        /// </summary>
        private async void GetServiceTypeList()
        {
            try
            {
                ObservableCollection<ServiceTypesEntity> lstServiceTypes = new ObservableCollection<ServiceTypesEntity>(await _deliveryVehiclesDb.GetServiceTypeList());
                ServiceTypeEntites = new ObservableCollection<ServiceTypesEntity>(lstServiceTypes.ToList().Where(z => z.IsInactive == false).OrderBy(b => b.ServiceTypeCode));
                // Cleared and refilled in place, so controls bound to this list instance see the
                // new codes.
                ServiceTypeList.Clear();

                foreach (var serviceTypeCode in ServiceTypeEntites)
                {
                    ServiceTypeList.Add(serviceTypeCode.ServiceTypeCode);
                }

                if (!ServiceTypeList.Contains(SelectedServiceType))
                {
                    SelectedServiceType = null;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Takes the labels from the first optional-field row, and any null or empty label falls
        /// back to its default name. Example: DelVehicle3 = "" gives Field3 = "Field3", while
        /// DelVehicle3 = "Plate" gives "Plate".
        /// </summary>
        private async void GetDeliveryVehiclesFields()
        {
            try
            {
                var deliveryVehiclesOptEntities = await _deliveryVehiclesDb.GetDeliveryVehiclesOptFields();
                DeliveryVehiclesOptEntities = new ObservableCollection<OptFieldsEntity>(deliveryVehiclesOptEntities);
                DeliveryVehiclesOptEntity = DeliveryVehiclesOptEntities.FirstOrDefault();

                if (DeliveryVehiclesOptEntity != null)
                {
                    Field1 = string.IsNullOrEmpty(DeliveryVehiclesOptEntity.DelVehicle1) ? "Field1" : DeliveryVehiclesOptEntity.DelVehicle1;
                    Field2 = string.IsNullOrEmpty(DeliveryVehiclesOptEntity.DelVehicle2) ? "Field2" : DeliveryVehiclesOptEntity.DelVehicle2;
                    Field3 = string.IsNullOrEmpty(DeliveryVehiclesOptEntity.DelVehicle3) ? "Field3" : DeliveryVehiclesOptEntity.DelVehicle3;
                    Field4 = string.IsNullOrEmpty(DeliveryVehiclesOptEntity.DelVehicle4) ? "Field4" : DeliveryVehiclesOptEntity.DelVehicle4;
                    Field5 = string.IsNullOrEmpty(DeliveryVehiclesOptEntity.DelVehicle5) ? "Field5" : DeliveryVehiclesOptEntity.DelVehicle5;
                    Field6 = string.IsNullOrEmpty(DeliveryVehiclesOptEntity.DelVehicle6) ? "Field6" : DeliveryVehiclesOptEntity.DelVehicle6;
                }
                else
                {
                    // With no optional-field row, all six labels use their default names.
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
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Only Field3Text decides the result. Null or "" gives the mandatory message, and any
        /// other text gives an empty string.
        /// </summary>
        string ValidationCheck(bool isItMandatoryField)
        {
            bool error = false;
            string result = string.Empty;

            if (string.IsNullOrEmpty(Field3Text))
            {
                error = true;
            }

            if (error)
            {
                result = "This is mandatory field.";
            }

            return result;
        }

        /// <summary>
        /// Prepares the add/edit form and then raises eventOpenAddForm. Edit mode copies the
        /// selected vehicle into the form properties, and add mode blanks them. An edit request
        /// with no selected vehicle, or one with a null code, does nothing and the form stays
        /// closed.
        /// </summary>
        void OpenAddFormDeliverVehicles(bool isEditForm)
        {
            // Password state is reset on every open, so a password from an earlier form is not
            // reused for encryption or decryption.
            IsVisiblePassword = false;
            PasswordValue = string.Empty;

            if (isEditForm)
            {
                if (SelectedDeliveryVehicleEntity != null && SelectedDeliveryVehicleEntity.DelVehicleCode != null)
                {
                    IsCourierSetupVisible = true;
                    // Courier names load synchronously. Service types and files load
                    // asynchronously and may arrive after the form is shown.
                    GetCourierTypeList();
                    GetServiceTypeList();

                    // Stored before the code field is filled, so Update still has the original
                    // code even if the user edits the code in the form.
                    OldDeliveryVehicleCode = SelectedDeliveryVehicleEntity.DelVehicleCode;
                    // Setting the code also stamps it on any files still in the list from the
                    // previous form. GetFilesDeliveryVehicles below then replaces that list with
                    // this vehicle's stored files.
                    TextDeliveryVehicleCode = SelectedDeliveryVehicleEntity.DelVehicleCode;
                    TextDeliveryVehicleDesc = SelectedDeliveryVehicleEntity.DelVehicleDesc;
                    Field1Text = SelectedDeliveryVehicleEntity.Field1;
                    Field2Text = SelectedDeliveryVehicleEntity.Field2;
                    Field3Text = SelectedDeliveryVehicleEntity.Field3;
                    Field4Text = SelectedDeliveryVehicleEntity.Field4;
                    Field5Text = SelectedDeliveryVehicleEntity.Field5;
                    Field6Text = SelectedDeliveryVehicleEntity.Field6;
                    IsInactiveChecked = SelectedDeliveryVehicleEntity.IsInactive;

                    GetFilesDeliveryVehicles(SelectedDeliveryVehicleEntity.DelVehicleCode);

                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                IsCourierSetupVisible = false;
                TextDeliveryVehicleCode = string.Empty;
                TextDeliveryVehicleDesc = string.Empty;
                Field1Text = string.Empty;
                Field2Text = string.Empty;
                Field3Text = string.Empty;
                Field4Text = string.Empty;
                Field5Text = string.Empty;
                Field6Text = string.Empty;
                IsInactiveChecked = false;
                // Cleared in place, so a new vehicle starts with no files.
                DeliveryVehiclesFEntity.Clear();

                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
        }

        /// <summary>
        /// Rebuilds CourierList from the descriptions that CommonFunctions.GetListOfDescription
        /// returns for the CourierType enum.
        /// </summary>
        void GetCourierTypeList()
        {
            try
            {
                CourierList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<CourierType>());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Toggles between hiding and showing inactive vehicles, then reloads the list. The tooltip
        /// names the opposite action, so after inactive rows are shown it reads "Hide Inactive".
        /// </summary>
        void FilterDeliveryVehicles()
        {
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

            GetDeliveryVehicles();
        }

        /// <summary>
        /// Deletes the selected vehicle after a Yes/No confirmation, then reloads the list.
        /// </summary>
        async void DeleteDeliveryVehicles()
        {
            try
            {
                if (SelectedDeliveryVehicleEntity != null && SelectedDeliveryVehicleEntity.DelVehicleCode != null)
                {
                    // Only an explicit No cancels, and it returns before any repository call.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }


                    await _deliveryVehiclesDb.DeleteDeliveryVehicle(SelectedDeliveryVehicleEntity.DelVehicleCode);
                    // Called without await, so the grid refreshes only once the async reload
                    // completes.
                    GetDeliveryVehicles();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Matching ignores case by lowering both sides. A row is selected only when some code or
        /// description starts with the search text, and the row picked is the first whose code or
        /// description contains it. Null or empty text leaves the selection unchanged, and so does
        /// text that no row starts with.
        /// </summary>
        private void SetSearchRowSelected()
        {
            if (!string.IsNullOrEmpty(SearchText))
            {
                if (DeliveryVehiclesEntity.Where(a => a.DelVehicleCode.ToLower().StartsWith(SearchText.ToLower()) || a.DelVehicleDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                {
                    SelectedDeliveryVehicleEntity = DeliveryVehiclesEntity.Where(a => a.DelVehicleCode.ToLower().Contains(SearchText.ToLower()) || a.DelVehicleDesc.ToLower().Contains(SearchText.ToLower())).FirstOrDefault();
                }
            }
        }

        /// <summary>
        /// Replaces the attached-file list with the stored files for the given vehicle code,
        /// assigning a new collection once the repository call completes.
        /// </summary>
        private async void GetFilesDeliveryVehicles(string delVehicleCode)
        {
            try
            {
                var lstDeliveryVehicleFiles = await _deliveryVehiclesDb.GetFilesDeliveryVehicles(delVehicleCode);

                DeliveryVehiclesFEntity = new ObservableCollection<DeliveryVehiclesFEntity>(lstDeliveryVehicleFiles);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Clears every sender and address field and both shipment options.
        /// IsCheckedCourierIntegration and IsCheckedSalesInvoice keep their values.
        /// </summary>
        void EnableCourierIntegration()
        {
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
        /// Raises the picker event only when the view has subscribed; otherwise the command does
        /// nothing.
        /// </summary>
        void OpenServiceTypePicker()
        {
            if (eventOpenServiceTypeForm != null)
            {
                eventOpenServiceTypeForm();
            }
        }

        #region files 
        /// <summary>
        /// Lets the user pick several files and passes each full path to AddFiles in turn.
        /// </summary>
        void AddDelieryVehiclesFiles()
        {
            try
            {
                OpenFileDialog openFileDialog = new OpenFileDialog()
                {
                    Multiselect = true,
                    Filter = "All files(*.*) | *.*",
                    Title = "Select File to Add..."
                };

                // ShowDialog returns a nullable bool, so only an explicit true goes on. Cancelling
                // adds nothing.
                if (openFileDialog.ShowDialog() == true)
                {
                    var fileNames = openFileDialog.SafeFileNames;
                    var fileLocations = openFileDialog.FileNames;

                    // AddFiles returns early for a file it rejects, so one rejected file does not
                    // stop the rest. An exception, however, ends the loop and is shown by the
                    // catch below.
                    foreach (var addedFile in openFileDialog.FileNames)
                    {
                        AddFiles(addedFile);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Validates one file and appends it to the attached list with its bytes, encrypted when
        /// the password panel is open. It checks, in this order, for a blank password while
        /// encryption is on, the file's existence, its size and a name clash. Each rejecting check
        /// shows a message and returns without changing the list.
        /// </summary>
        private void AddFiles(string openFileLocations)
        {
            if (IsVisiblePassword && PasswordValue.Trim() == string.Empty)
            {
                MessageBox.Show("Please Enter Password for Encryption.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                return;
            }

            var fileLocation = openFileLocations;
            double fileLength = new FileInfo(fileLocation).Length;
            var file = new FileInfo(openFileLocations);

            if (!File.Exists(openFileLocations))
            {
                MessageBox.Show("File not found or access is denied.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                return;
            }

            // The length is converted to kilobytes, rounded, and compared with 10000. Example:
            // 10,240,000 bytes is exactly 10000 KB and passes, while 10,241,024 bytes is 10001 KB
            // and is refused.
            if (Convert.ToInt64((Math.Round(fileLength / 1024))) > 10000) // 10MB
            {
                MessageBox.Show("File Size Maximum is 10MB.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                return;
            }

            // Names are compared trimmed and ignoring case, so "Doc.PDF" clashes with "doc.pdf".
            // Yes removes the old entry so this file takes its place, and No abandons only this
            // file. The loop runs over a copy because an entry may be removed during it.
            foreach (var existingFile in DeliveryVehiclesFEntity.ToList())
            {
                if (file.Name.Trim().ToLower() == existingFile.FileName.Trim().ToLower())
                {
                    if (MessageBox.Show("Overwrite Existing File?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        DeliveryVehiclesFEntity.Remove(existingFile);
                    }
                    else return;
                }
            }

            // The whole file is read into memory, and the size check above limits how much is
            // read.
            byte[] imageReady = File.ReadAllBytes(fileLocation);

            // Encrypts only when the password panel is open and the password is not blank.
            // ExtractFiles applies the matching decryption under the same condition.
            if (IsVisiblePassword && PasswordValue.Trim() != string.Empty)
            {
                EncryptionSHA512 encryptionHelper = new EncryptionSHA512();
                imageReady = encryptionHelper.EncryptOrDecrypt(imageReady, PasswordValue, EncryptionSHA512.CryptoAction.ActionEncrypt);
            }

            DeliveryVehiclesFEntity vehicleFileEntity = new DeliveryVehiclesFEntity();
            vehicleFileEntity.FileName = file.Name;
            vehicleFileEntity.DateModified = new FileInfo(fileLocation).LastWriteTime;
            // A file with no extension gives an empty string here, which is kept as an empty type.
            vehicleFileEntity.Type = Path.GetExtension(fileLocation).TrimStart('.').ToUpper();
            // Size is the length on disk, read from the original file rather than from the bytes
            // stored, which may be encrypted.
            vehicleFileEntity.Size = new FileInfo(fileLocation).Length;
            // Records the user name of CommonProperties.PL_oCurrentUser at the time the file is
            // added.
            vehicleFileEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
            vehicleFileEntity.IsEncrypted = false;
            vehicleFileEntity.ImgFile = imageReady;
            // Takes the code currently in the form. The TextDeliveryVehicleCode setter updates it
            // if the code changes later.
            vehicleFileEntity.DelVehicleCode = TextDeliveryVehicleCode;
            DeliveryVehiclesFEntity.Add(vehicleFileEntity);
        }

        /// <summary>
        /// Writes each selected file into a folder the user picks, and optionally removes it from
        /// the attached list. A blank password while the password panel is open stops the method
        /// before the folder dialog appears.
        /// </summary>
        void ExtractOrEjectDeliveryVehicleFiles(bool isWithEject)
        {
            try
            {
                if (SelectedDeliveryVehiclesFileEntity != null && SelectedDeliveryVehiclesFileEntity.Count > 0)
                {
                    if (IsVisiblePassword && PasswordValue.Trim() == string.Empty)
                    {
                        MessageBox.Show("Please Enter Password for Encryption.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        return;
                    }

                    // Uses the Windows Forms folder browser. Any result other than OK returns
                    // without writing anything.
                    System.Windows.Forms.FolderBrowserDialog folderSave = new System.Windows.Forms.FolderBrowserDialog();
                    folderSave.Description = "Please select location to save extracted files:";

                    if (folderSave.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        string extractedFileLocation = folderSave.SelectedPath;

                        // Iterates a snapshot, so the loop is unaffected if the selection changes
                        // while ejected files are removed from the list.
                        foreach (var selectedFile in SelectedDeliveryVehiclesFileEntity.ToList())
                        {
                            string newFileLocation = string.Empty;

                            // Joins folder and name with exactly one backslash. Example: "C:\Out"
                            // and "a.pdf" give "C:\Out\a.pdf", and a drive root such as "C:\"
                            // gives "C:\a.pdf".
                            if (extractedFileLocation.EndsWith(@"\"))
                            {
                                newFileLocation = extractedFileLocation + selectedFile.FileName;
                            }
                            else
                            {
                                newFileLocation = extractedFileLocation + @"\" + selectedFile.FileName;
                            }

                            if (isWithEject)
                            {
                                // Eject removes each file from the list only after that file has
                                // been written.
                                ExtractFiles(selectedFile.FileName, newFileLocation, selectedFile.ImgFile, true);
                            }
                            else
                            {
                                ExtractFiles(selectedFile.FileName, newFileLocation, selectedFile.ImgFile);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Toggles the password panel. Opening it clears the password first. Closing it keeps the
        /// typed value, but AddFiles and ExtractFiles ignore the password while the panel is
        /// closed.
        /// </summary>
        void EncryptDeliveryVehiclesFiles()
        {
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
        /// Decrypts with the password as typed, the same value AddFiles encrypts with.
        /// </summary>
        private void ExtractFiles(string originalFileName, string newFileLocation, byte[] imageFile, bool withEject = false)
        {
            try
            {
                byte[] imageReady = imageFile;

                // With the panel closed, bytes are written exactly as stored, so a file that was
                // encrypted when added comes out still encrypted.
                if (IsVisiblePassword && PasswordValue.Trim() != string.Empty)
                {
                    EncryptionSHA512 encryptionHelper = new EncryptionSHA512();
                    imageReady = encryptionHelper.EncryptOrDecrypt(imageReady, PasswordValue, EncryptionSHA512.CryptoAction.ActionDecrypt);
                }

                int imageSize = imageReady.Length;
                // FileMode.Create overwrites an existing file of the same name without asking.
                FileStream fs1 = new FileStream(newFileLocation, FileMode.Create, FileAccess.Write);
                fs1.Write(imageReady, 0, imageSize);
                fs1.Close();

                // The file is removed only after the write succeeded. An exception above skips the
                // removal and shows the error, and the caller's loop then moves on to the next
                // file.
                if (withEject)
                {
                    // Removes the first attached file with exactly the same name; this comparison
                    // is case-sensitive.
                    DeliveryVehiclesFEntity.Remove(DeliveryVehiclesFEntity.FirstOrDefault(f => f.FileName == originalFileName));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Removes the selected files from the attached list only. The repository sees the change
        /// when the vehicle is saved or updated with the remaining list.
        /// </summary>
        void DeleteDeliveryVehicleFiles()
        {
            try
            {
                if (SelectedDeliveryVehiclesFileEntity != null && SelectedDeliveryVehiclesFileEntity.Count > 0)
                {
                    foreach (var selectedFileEntity in SelectedDeliveryVehiclesFileEntity.ToList())
                    {
                        DeliveryVehiclesFEntity.Remove(selectedFileEntity);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        /// <summary>
        /// Lists each optional field whose IsDelVehicleN flag is set and whose text is null or
        /// empty. It returns null instead of an empty list when nothing is missing, when there is
        /// no optional-field row, or after an error has been shown. Example: with flags 2 and 5
        /// set, Field2Text "" and Field5Text "abc" give one entry, for Field2Text.
        /// </summary>
        List<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            List<MandatoryFieldsDetail> mandatoryFieldsDetailList = new List<MandatoryFieldsDetail>();
            try
            {
                if (DeliveryVehiclesOptEntity != null)
                {
                    MandatoryFieldsDetail mandatoryFieldsDetail = new MandatoryFieldsDetail();
                    int totalMandatoryFields = 0;

                    if (DeliveryVehiclesOptEntity.IsDelVehicle1)
                    {
                        if (Field1Text == null || Field1Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            // The label is the raw DelVehicle1 text, not the defaulted Field1
                            // label. ControlName is the property name that
                            // CollectDeliveryVehiclesOptionalFieldsData later looks up.
                            mandatoryFieldsDetail.LabelText = DeliveryVehiclesOptEntity.DelVehicle1;
                            mandatoryFieldsDetail.ControlName = "Field1Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            totalMandatoryFields++;
                        }
                    }

                    if (DeliveryVehiclesOptEntity.IsDelVehicle2)
                    {
                        if (Field2Text == null || Field2Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryVehiclesOptEntity.DelVehicle2;
                            mandatoryFieldsDetail.ControlName = "Field2Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            totalMandatoryFields++;
                        }
                    }

                    if (DeliveryVehiclesOptEntity.IsDelVehicle3)
                    {
                        if (Field3Text == null || Field3Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryVehiclesOptEntity.DelVehicle3;
                            mandatoryFieldsDetail.ControlName = "Field3Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            totalMandatoryFields++;
                        }
                    }

                    if (DeliveryVehiclesOptEntity.IsDelVehicle4)
                    {
                        if (Field4Text == null || Field4Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryVehiclesOptEntity.DelVehicle4;
                            mandatoryFieldsDetail.ControlName = "Field4Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            totalMandatoryFields++;
                        }
                    }

                    if (DeliveryVehiclesOptEntity.IsDelVehicle5)
                    {
                        if (Field5Text == null || Field5Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryVehiclesOptEntity.DelVehicle5;
                            mandatoryFieldsDetail.ControlName = "Field5Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            totalMandatoryFields++;
                        }
                    }

                    if (DeliveryVehiclesOptEntity.IsDelVehicle6)
                    {
                        if (Field6Text == null || Field6Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryVehiclesOptEntity.DelVehicle6;
                            mandatoryFieldsDetail.ControlName = "Field6Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetail);
                            totalMandatoryFields++;
                        }
                    }
                }

                if (mandatoryFieldsDetailList.Count > 0)
                {
                    return mandatoryFieldsDetailList;
                }

                return null;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return null;
            }
        }

        /// <summary>
        /// Builds the entity to save from the form. A non-null list can only come from
        /// CheckMandatoryFieldsValidation finding missing fields, which it does only when
        /// DeliveryVehiclesOptEntity is set, so that entity is non-null in the first branch. A
        /// flagged field that is still empty takes the ControlValue of its matching detail, and
        /// every other field takes its text, with null stored as empty.
        /// </summary>
        DeliveryVehiclesEntity CollectDeliveryVehiclesOptionalFieldsData(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            DeliveryVehiclesEntity deliveryVehiclesOptionalFields = new DeliveryVehiclesEntity();
            deliveryVehiclesOptionalFields.DelVehicleCode = TextDeliveryVehicleCode;
            deliveryVehiclesOptionalFields.DelVehicleDesc = TextDeliveryVehicleDesc == null ? string.Empty : TextDeliveryVehicleDesc;

            if (mandatoryFieldsDetailList != null)
            {
                if (DeliveryVehiclesOptEntity.IsDelVehicle1)
                {
                    if (Field1Text == null || Field1Text == string.Empty)
                    {
                        // Looks up the detail named "Field1Text"; if no detail has that name,
                        // FirstOrDefault gives null for this field.
                        deliveryVehiclesOptionalFields.Field1 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field1Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryVehiclesOptionalFields.Field1 = Field1Text == null ? string.Empty : Field1Text;
                    }
                }
                else
                {
                    deliveryVehiclesOptionalFields.Field1 = Field1Text == null ? string.Empty : Field1Text;
                }

                if (DeliveryVehiclesOptEntity.IsDelVehicle2)
                {
                    if (Field2Text == null || Field2Text == string.Empty)
                    {
                        deliveryVehiclesOptionalFields.Field2 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field2Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryVehiclesOptionalFields.Field2 = Field2Text == null ? string.Empty : Field2Text;
                    }
                }
                else
                {
                    deliveryVehiclesOptionalFields.Field2 = Field2Text == null ? string.Empty : Field2Text;
                }

                if (DeliveryVehiclesOptEntity.IsDelVehicle3)
                {
                    if (Field3Text == null || Field3Text == string.Empty)
                    {
                        deliveryVehiclesOptionalFields.Field3 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field3Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryVehiclesOptionalFields.Field3 = Field3Text == null ? string.Empty : Field3Text;
                    }
                }
                else
                {
                    deliveryVehiclesOptionalFields.Field3 = Field3Text == null ? string.Empty : Field3Text;
                }

                if (DeliveryVehiclesOptEntity.IsDelVehicle4)
                {
                    if (Field4Text == null || Field4Text == string.Empty)
                    {
                        deliveryVehiclesOptionalFields.Field4 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field4Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryVehiclesOptionalFields.Field4 = Field4Text == null ? string.Empty : Field4Text;
                    }
                }
                else
                {
                    deliveryVehiclesOptionalFields.Field4 = Field4Text == null ? string.Empty : Field4Text;
                }

                if (DeliveryVehiclesOptEntity.IsDelVehicle5)
                {
                    if (Field5Text == null || Field5Text == string.Empty)
                    {
                        deliveryVehiclesOptionalFields.Field5 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field5Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryVehiclesOptionalFields.Field5 = Field5Text == null ? string.Empty : Field5Text;
                    }
                }
                else
                {
                    deliveryVehiclesOptionalFields.Field5 = Field5Text == null ? string.Empty : Field5Text;
                }

                if (DeliveryVehiclesOptEntity.IsDelVehicle6)
                {
                    if (Field6Text == null || Field6Text == string.Empty)
                    {
                        deliveryVehiclesOptionalFields.Field6 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field6Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryVehiclesOptionalFields.Field6 = Field6Text == null ? string.Empty : Field6Text;
                    }
                }
                else
                {
                    deliveryVehiclesOptionalFields.Field6 = Field6Text == null ? string.Empty : Field6Text;
                }
            }
            else
            {
                // With no missing mandatory fields, all six texts are copied directly, with null
                // stored as empty.
                deliveryVehiclesOptionalFields.Field1 = Field1Text == null ? string.Empty : Field1Text;
                deliveryVehiclesOptionalFields.Field2 = Field2Text == null ? string.Empty : Field2Text;
                deliveryVehiclesOptionalFields.Field3 = Field3Text == null ? string.Empty : Field3Text;
                deliveryVehiclesOptionalFields.Field4 = Field4Text == null ? string.Empty : Field4Text;
                deliveryVehiclesOptionalFields.Field5 = Field5Text == null ? string.Empty : Field5Text;
                deliveryVehiclesOptionalFields.Field6 = Field6Text == null ? string.Empty : Field6Text;
            }

            // Taken from the form's check box, not from IsInactive, which drives the list filter.
            deliveryVehiclesOptionalFields.IsInactive = IsInactiveChecked;
            return deliveryVehiclesOptionalFields;
        }

        /// <summary>
        /// Copies the attached files into a new list. The entries are the same objects as in the
        /// bound collection.
        /// </summary>
        List<DeliveryVehiclesFEntity> CollectDeliveryVehiclesFilesData()
        {
            List<DeliveryVehiclesFEntity> lstDelVehicleFiles = new List<DeliveryVehiclesFEntity>();
            lstDelVehicleFiles.AddRange(DeliveryVehiclesFEntity);
            return lstDelVehicleFiles;
        }

        /// <summary>
        /// Checks mandatory fields, lets the view collect missing values, then adds the vehicle and
        /// its files and refreshes. Any exception in these steps is shown by ErrorDialog and leaves
        /// the form open.
        /// </summary>
        private async void SaveDeliveryVehicles()
        {
            var mandatoryFieldsDetailList = CheckMandatoryFieldsValidation();

            try
            {
                // With no handler subscribed, the save goes ahead, and the missing fields take
                // whatever ControlValue their details hold.
                if (mandatoryFieldsDetailList != null && mandatoryFieldsDetailList.Count > 0)
                {
                    if (eventOpenMandatoryFieldsForm != null)
                    {
                        eventOpenMandatoryFieldsForm(mandatoryFieldsDetailList);
                        // Read as soon as the synchronous event returns, so the handler must have
                        // set it by then.
                        if (IsCancel)
                        {
                            return;
                        }
                    }
                }
                var deliveryVehiclesOptionalFields = CollectDeliveryVehiclesOptionalFieldsData(mandatoryFieldsDetailList);
                var lstDelVehicleFiles = CollectDeliveryVehiclesFilesData();

                await _deliveryVehiclesDb.AddDeliveryVehicles(deliveryVehiclesOptionalFields, lstDelVehicleFiles);

                // The close and both reloads run only after the repository call has completed. The
                // reloads are async and are not awaited.
                CloseAddForm();
                GetDeliveryVehicles();
                // The labels are reloaded as well, which picks up any change to the optional-field
                // row.
                GetDeliveryVehiclesFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Follows the same flow as SaveDeliveryVehicles, but calls UpdateDeliveryVehicles and
        /// passes OldDeliveryVehicleCode. The repository thus receives both the code the form
        /// opened with and the entity carrying the edited code.
        /// </summary>
        private async void UpdateDeliveryVehicle()
        {

            var mandatoryFieldsDetailList = CheckMandatoryFieldsValidation();

            try
            {
                if (mandatoryFieldsDetailList != null && mandatoryFieldsDetailList.Count > 0)
                {
                    if (eventOpenMandatoryFieldsForm != null)
                    {
                        eventOpenMandatoryFieldsForm(mandatoryFieldsDetailList);

                        // As in Save, a cancel set by the mandatory fields handler ends the update
                        // before anything is collected or written.
                        if (IsCancel)
                        {
                            return;
                        }
                    }
                }

                var deliveryVehiclesOptionalFields = CollectDeliveryVehiclesOptionalFieldsData(mandatoryFieldsDetailList);
                var lstDelVehicleFiles = CollectDeliveryVehiclesFilesData();

                await _deliveryVehiclesDb.UpdateDeliveryVehicles(deliveryVehiclesOptionalFields, lstDelVehicleFiles, OldDeliveryVehicleCode);

                CloseAddForm();
                GetDeliveryVehicles();
                GetDeliveryVehiclesFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Public, and does nothing when no handler is subscribed.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }
        #endregion

        #region VALIDATION
        /// <summary>
        /// Per-property validation message. It returns "This is mandatory field." when the named
        /// FieldNText is null or empty and its IsDelVehicleN flag is set, and an empty string
        /// otherwise. Example: "Field4Text" with Field4Text null returns the message when
        /// IsDelVehicle4 is true and empty text when it is false. Without an optional-field row,
        /// every name returns empty text.
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                string result = string.Empty;
                bool isItMandatory = false;
                // A null name is handled the same way as an empty name.
                propertyName = propertyName == null ? string.Empty : propertyName;

                if (DeliveryVehiclesOptEntity != null)
                {
                    if (propertyName == string.Empty || propertyName == "Field1Text")
                    {
                        if (string.IsNullOrEmpty(Field1Text))
                        {
                            isItMandatory = DeliveryVehiclesOptEntity.IsDelVehicle1;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field2Text")
                    {
                        if (string.IsNullOrEmpty(Field2Text))
                        {
                            isItMandatory = DeliveryVehiclesOptEntity.IsDelVehicle2;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field3Text")

                    {
                        if (string.IsNullOrEmpty(Field3Text))
                        {
                            isItMandatory = DeliveryVehiclesOptEntity.IsDelVehicle3;
                        }
                    }
                    else if (propertyName == string.Empty || propertyName == "Field4Text")
                    {
                        if (string.IsNullOrEmpty(Field4Text))
                        {
                            isItMandatory = DeliveryVehiclesOptEntity.IsDelVehicle4;
                        }
                    }
                    else if (propertyName == string.Empty || propertyName == "Field5Text")
                    {
                        if (string.IsNullOrEmpty(Field5Text))
                        {
                            isItMandatory = DeliveryVehiclesOptEntity.IsDelVehicle5;
                        }
                    }
                    else if (propertyName == string.Empty || propertyName == "Field6Text")
                    {
                        if (string.IsNullOrEmpty(Field6Text))
                        {
                            isItMandatory = DeliveryVehiclesOptEntity.IsDelVehicle6;
                        }
                    }
                }

                if (isItMandatory)
                {
                    result = "This is mandatory field.";
                }

                return result;
            }
        }
        #endregion
    }
}
