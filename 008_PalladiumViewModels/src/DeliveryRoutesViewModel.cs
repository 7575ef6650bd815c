/*
 * Backs a delivery-route maintenance screen. It loads routes and the six configurable
 * optional-field labels through DeliveryRoutesDB, and hides inactive routes unless the user
 * switches the filter. It drives an add/edit form through events the view subscribes to; the form
 * edits code, description, six field texts, an inactive flag and an in-memory list of attached
 * files that can be added, encrypted with a typed password, extracted, ejected or removed. Save
 * and update first gather required-but-empty optional fields through an event, then build an
 * entity and send it with the file list to the repository, close the form and reload. Most loads
 * are async void, so callers carry on before the collections are replaced.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using DiaOpenFileDialog = Microsoft.Win32.OpenFileDialog;
using DialogResult = System.Windows.Forms.DialogResult;
using MessageBox = System.Windows.MessageBox;

namespace Palladium.ViewModels
{
    public class DeliveryRoutesViewModel : BaseViewModel
    {
        #region Variable

        /// <summary>
        /// Repository behind every read and write in this view model; it is created once in the
        /// constructor and reused for the whole lifetime of the screen.
        /// </summary>
        private DeliveryRoutesDB _deliveryRoutesDb;

        #region Label
        /// <summary>
        /// Labels for the six optional fields, filled by GetDeliveryRoutesFields with the
        /// configured names or with "Field1" to "Field6" when a name is missing.
        /// </summary>
        private string _field1;
        private string _field2;
        private string _field3;
        private string _field4;
        private string _field5;
        private string _field6;
        #endregion

        private string _textStoreCode;
        private bool _isCancel;
        private string _selectedServiceType;
        /// <summary>
        /// Settings row taken from the first entry of DeliveryRoutesOptEntities; its DelRoute1..6
        /// names label the fields and its IsDelRoute1..6 flags decide which field texts are
        /// mandatory.
        /// </summary>
        private OptFieldsEntity _deliveryRoutesOptEntity1;
        /// <summary>
        /// List filter flag: when true, GetDeliveryRoutes keeps only routes whose IsInactive is
        /// false. The constructor starts it as true, so inactive routes are hidden on first load.
        /// </summary>
        private bool _isInactive;
        private string _searchText;
        private bool _isValidSave;
        private string _textDeliveryRouteCode;
        /// <summary>
        /// Code of the route as it was when the edit form opened; UpdateDeliveryRoute passes it to
        /// the repository next to the entity whose DelRouteCode the user may have changed.
        /// </summary>
        private string _oldDeliveryRouteCode;
        private string _textDeliveryRouteDesc;

        #region Field text
        /// <summary>
        /// Values typed into the six optional fields for the route on the form, as opposed to
        /// Field1..Field6, which hold their labels.
        /// </summary>
        private string _field1Text;
        private string _field2Text;
        private string _field3Text;
        private string _field4Text;
        private string _field5Text;
        private string _field6Text;
        #endregion

        #region CourierSetup
        /// <summary>
        /// Courier setup values bound to the form; EnableCourierIntegration blanks the text values
        /// and two checkboxes, and IsCheckedSalesInvoice switches the two header texts and whether
        /// auto-create shipment is enabled.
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
        #endregion


        /// <summary>
        /// Inactive checkbox of the route being edited, copied into the saved entity; separate from
        /// _isInactive, which only filters the list.
        /// </summary>
        private bool _isInactiveChecked;
        private bool _isMandatory;
        /// <summary>
        /// Backing value of a flag whose setter, on every assignment, reloads the service type
        /// list.
        /// </summary>
        private bool _isServiceTypeChanged;
        private ObservableCollection<DeliveryRoutesEntity> _deliveryRoutesEntity;
        private ObservableCollection<string> _serviceTypeList;
        private DeliveryRoutesEntity _selectedDeliveryRouteEntity;
        private ObservableCollection<OptFieldsEntity> _deliveryRoutesOptEntity;
        /// <summary>
        /// Files attached to the route on the form, each holding its bytes in ImgFile until save or
        /// update sends the whole list to the repository.
        /// </summary>
        private ObservableCollection<DeliveryRoutesFEntity> _deliveryRoutesFEntity;
        private ObservableCollection<ServiceTypesEntity> _serviceTypeEntites;
        private ObservableCollection<string> _courierList;
        private DeliveryRoutesFEntity _selectedDeliveryRoutesFile;
        /// <summary>
        /// Files currently selected in the file grid; extract, eject and delete act only on these.
        /// </summary>
        private ObservableCollection<DeliveryRoutesFEntity> _selectedDeliveryRoutesFileEntity;
        /// <summary>
        /// When the password box is shown and the password is not blank, files are encrypted as
        /// they are added and decrypted as they are extracted.
        /// </summary>
        private bool _isVisiblePassword;
        private string _passwordValue;
        private string _showInactiveToolTipText;




        #endregion Variable

        #region Properties

        /// <summary>
        /// Grid source for the route list; GetDeliveryRoutes replaces the whole collection rather
        /// than editing it, so each reload raises a change for this property.
        /// </summary>
        public ObservableCollection<DeliveryRoutesEntity> DeliveryRoutesEntity
        {
            get { return _deliveryRoutesEntity; }
            set
            {
                _deliveryRoutesEntity = value;
                RaisePropertyChanged(() => DeliveryRoutesEntity);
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

        /// <summary>
        /// Starts as an empty entity, so the edit and delete paths check DelRouteCode as well as
        /// null before acting on it.
        /// </summary>
        public DeliveryRoutesEntity SelectedDeliveryRouteEntity
        {
            get { return _selectedDeliveryRouteEntity; }
            set
            {
                _selectedDeliveryRouteEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryRouteEntity);
            }
        }
        /// <summary>
        /// Every optional-field settings row returned by the repository; only the first one is
        /// used.
        /// </summary>
        public ObservableCollection<OptFieldsEntity> DeliveryRoutesOptEntities
        {
            get { return _deliveryRoutesOptEntity; }
            set
            {
                _deliveryRoutesOptEntity = value;
                RaisePropertyChanged(() => DeliveryRoutesOptEntities);
            }
        }
        public OptFieldsEntity DeliveryRoutesOptEntity
        {
            get { return _deliveryRoutesOptEntity1; }
            set
            {
                _deliveryRoutesOptEntity1 = value;
                RaisePropertyChanged(() => DeliveryRoutesOptEntity);
            }
        }
        /// <summary>
        /// Replaced wholesale when an existing route's files are loaded for editing, but cleared in
        /// place when the add form opens.
        /// </summary>
        public ObservableCollection<DeliveryRoutesFEntity> DeliveryRoutesFEntity
        {
            get { return _deliveryRoutesFEntity; }
            set
            {
                _deliveryRoutesFEntity = value;
                RaisePropertyChanged(() => DeliveryRoutesFEntity);
            }
        }

        #region RelayCommands
        /// <summary>
        /// OpenAddFormDeliveryRoutesCommand takes true for edit and false for add;
        /// ExtractOrEjectFilesCommand takes true to also remove the extracted files from the list.
        /// </summary>
        public RelayCommand<bool> OpenAddFormDeliveryRoutesCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EnableCourierIntegrationCommand { get; set; }
        public RelayCommand OpenServiceTypePickerCommand { get; set; }
        public RelayCommand AddFilesCommand { get; set; }
        public RelayCommand<bool> ExtractOrEjectFilesCommand { get; set; }
        public RelayCommand DeleteFilesCommand { get; set; }
        public RelayCommand EncryptFilesCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand SaveDeliveryRouteCommand { get; set; }
        public RelayCommand UpdateDeliveryRouteCommand { get; set; }

        #endregion

        /// <summary>
        /// Toggled by EncryptFilesCommand and reset to false each time the add/edit form opens,
        /// together with PasswordValue.
        /// </summary>
        public bool IsVisiblePassword
        {
            get { return _isVisiblePassword; }
            set
            {
                _isVisiblePassword = value;
                RaisePropertyChanged(() => IsVisiblePassword);
            }
        }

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

        #region Event

        /// <summary>
        /// The view subscribes to these events; every raise in this class is guarded by a null
        /// check, so with no subscriber the matching action does nothing.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);

        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtOpenServiceTypeForm();

        public event dlgtOpenServiceTypeForm eventOpenServiceTypeForm;

        /// <summary>
        /// Save and update read IsCancel, and later each detail's ControlValue, right after raising
        /// this event, so a handler must set them before it returns for them to take effect.
        /// </summary>
        public delegate void dlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);

        public event dlgtOpenMandatoryFieldsForm eventOpenMandatoryFieldsForm;

        public delegate void dlgtCloseAddForm();

        public event dlgtCloseAddForm eventCloseAddForm;


        #endregion Event

        /// <summary>
        /// Field1..Field6 carry label text only; the entered values live in Field1Text..Field6Text.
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
        /// <summary>
        /// True means inactive routes are hidden; FilterDeliveryRoutes flips it and reloads.
        /// </summary>
        public bool IsInactive
        {
            get { return _isInactive; }
            set
            {
                _isInactive = value;
                RaisePropertyChanged("IsInactive");
            }
        }
        /// <summary>
        /// Bound to the form's inactive checkbox; it is loaded from the selected route on edit and
        /// cleared on add.
        /// </summary>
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
        /// The setter moves the grid selection to a matching row before it announces the new text.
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

        /// <summary>
        /// Besides storing the code, the setter writes it into every attached file's DelRouteCode
        /// and recomputes IsValidSave.
        /// </summary>
        public string TextDeliveryRouteCode
        {
            get { return _textDeliveryRouteCode; }
            set
            {
                _textDeliveryRouteCode = value;
                RaisePropertyChanged(() => TextDeliveryRouteCode);

                // Keeps every file in the list tagged with the code currently typed, so files
                // added before the code is finished still carry the final code.
                if (DeliveryRoutesFEntity != null)
                {
                    foreach (DeliveryRoutesFEntity drfEntity in DeliveryRoutesFEntity)
                    {
                        drfEntity.DelRouteCode = value;
                    }
                }

                // Save is enabled only for a code with a visible character; for example "" and "
                // " both give false, while " A1" gives true.
                if (!string.IsNullOrEmpty(TextDeliveryRouteCode) && !string.IsNullOrWhiteSpace(TextDeliveryRouteCode))
                {
                    IsValidSave = true;
                }
                else
                {
                    IsValidSave = false;
                }

            }
        }

        /// <summary>
        /// Set only on the edit path, before TextDeliveryRouteCode, so it keeps the stored code
        /// even after the user edits the code field.
        /// </summary>
        public string OldDeliveryRouteCode
        {
            get { return _oldDeliveryRouteCode; }
            set
            {
                _oldDeliveryRouteCode = value;
                RaisePropertyChanged(() => OldDeliveryRouteCode);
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

        public string TextDeliveryRouteDesc
        {
            get { return _textDeliveryRouteDesc; }
            set
            {
                _textDeliveryRouteDesc = value;
                RaisePropertyChanged(() => TextDeliveryRouteDesc);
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

        /// <summary>
        /// Checking this also checks IsCheckedSalesInvoice, which in turn switches the headers to
        /// invoice wording; unchecking leaves the sales-invoice choice as it was.
        /// </summary>
        public bool IsCheckedCourierIntegration
        {
            get { return _isCheckedCourierIntegration; }
            set
            {
                _isCheckedCourierIntegration = value;
                RaisePropertyChanged("IsCheckedCourierIntegration");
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
            get { return _textStoreCode; }
            set
            {
                _textStoreCode = value;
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

        /// <summary>
        /// Picks between invoice and order wording for the prefix and waybill headers, and enables
        /// auto-create shipment only for invoices.
        /// </summary>
        public bool IsCheckedSalesInvoice
        {
            get { return _isCheckedSalesInvoice; }
            set
            {
                _isCheckedSalesInvoice = value;
                RaisePropertyChanged("IsCheckedSalesInvoice");

                // Unchecking disables auto-create shipment but does not clear
                // IsCheckedAutoCreateShipment.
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
        /// Every assignment, true or false, reloads the service type list; the stored value is not
        /// read anywhere else in this class.
        /// </summary>
        public bool IsServiceTypeChanged
        {
            get { return _isServiceTypeChanged; }
            set
            {
                _isServiceTypeChanged = value;
                RaisePropertyChanged(() => IsServiceTypeChanged);

                // GetServiceTypeList clears a selected type that is missing once the reload finishes.
                GetServiceTypeList();
            }
        }
        /// <summary>
        /// Nothing in this class sets this flag; save and update only read it right after raising
        /// eventOpenMandatoryFieldsForm.
        /// </summary>
        public bool IsCancel
        {
            get { return _isCancel; }
            set
            {
                _isCancel = value;
                RaisePropertyChanged(() => IsCancel);
            }
        }
        /// <summary>
        /// The constructor hooks CollectionChanged on the instance it creates, so that instance
        /// drives DeleteCommand's re-query.
        /// </summary>
        public ObservableCollection<DeliveryRoutesFEntity> SelectedDeliveryRoutesFileEntity
        {
            get { return _selectedDeliveryRoutesFileEntity; }
            set
            {
                _selectedDeliveryRoutesFileEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryRoutesFileEntity);
            }
        }
        public DeliveryRoutesFEntity SelectedDeliveryRoutesFile
        {
            get { return _selectedDeliveryRoutesFile; }
            set
            {
                _selectedDeliveryRoutesFile = value;
                RaisePropertyChanged(() => SelectedDeliveryRoutesFile);
            }
        }

        /// <summary>
        /// Names the action the filter button will perform next: "Show Inactive" while inactive
        /// routes are hidden, "Hide Inactive" while they are shown.
        /// </summary>
        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set
            {
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
        }

        #region Constructor
        /// <summary>
        /// Creates every collection before wiring the commands and starting the loads, so bindings
        /// and the Clear and Add calls elsewhere always find an instance.
        /// </summary>
        public DeliveryRoutesViewModel()
        {
            _deliveryRoutesDb = new DeliveryRoutesDB();
            DeliveryRoutesEntity = new ObservableCollection<DeliveryRoutesEntity>();
            SelectedDeliveryRouteEntity = new DeliveryRoutesEntity();
            SelectedDeliveryRoutesFileEntity = new ObservableCollection<DeliveryRoutesFEntity>();
            SelectedDeliveryRoutesFileEntity.CollectionChanged += SelectedDeliveryRoutesFileEntity_CollectionChanged;
            DeliveryRoutesFEntity = new ObservableCollection<DeliveryRoutesFEntity>();
            ServiceTypeEntites = new ObservableCollection<ServiceTypesEntity>();
            ServiceTypeList = new ObservableCollection<string>();
            OpenAddFormDeliveryRoutesCommand = new RelayCommand<bool>(OpenAddFormDeliverRoutes);
            FilterCommand = new RelayCommand(FilterDeliveryRoutes);
            DeleteCommand = new RelayCommand(DeleteDeliveryRoutes);
            AddFilesCommand = new RelayCommand(AddDelieryRoutesFiles);
            DeleteFilesCommand = new RelayCommand(DeleteDeliveryRouteFiles);
            ExtractOrEjectFilesCommand = new RelayCommand<bool>(ExtractOrEjectDeliveryRouteFiles);
            EncryptFilesCommand = new RelayCommand(EncryptDeliveryRoutesFiles);
            EnableCourierIntegrationCommand = new RelayCommand(EnableCourierIntegration);
            OpenServiceTypePickerCommand = new RelayCommand(OpenServiceTypePicker);
            SaveDeliveryRouteCommand = new RelayCommand(SaveDeliveryRoutes);
            UpdateDeliveryRouteCommand = new RelayCommand(UpdateDeliveryRoute);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);

            // Must be set before GetDeliveryRoutes so the first load already hides inactive
            // routes.
            IsInactive = true;
            ShowInactiveToolTipText = "Show Inactive";

            #region Method calls
            // Both loads are async void, so the constructor returns before any routes or field
            // labels arrive; the labels stay null until the fields load completes.
            GetDeliveryRoutes();
            GetDeliveryRoutesFields();
            #endregion

        }



        #endregion

        #region CollectionChanged Event

        /// <summary>
        /// Runs on every add, remove or reset of the file selection and makes the delete command
        /// re-query whether it can run.
        /// </summary>
        private void SelectedDeliveryRoutesFileEntity_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        #endregion CollectionChanged Event

        #region Methods

        /// <summary>
        /// get all delivery routes
        /// </summary>
        private async void GetDeliveryRoutes()
        {
            try
            {
                // Because this method is async void, callers cannot await it; any failure,
                // including one from the repository, is caught here and shown in the error dialog.
                IEnumerable<DeliveryRoutesEntity> deliveryRoutesList = await _deliveryRoutesDb.GetDeliveryRoutes();
                DeliveryRoutesEntity = new ObservableCollection<DeliveryRoutesEntity>(deliveryRoutesList);

                // Filters the freshly loaded list a second time; for example, 5 routes of which 2
                // are inactive leave 3 in the grid while IsInactive is true.
                if (IsInactive)
                {
                    DeliveryRoutesEntity = new ObservableCollection<DeliveryRoutesEntity>(DeliveryRoutesEntity.Where(a => a.IsInactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Keeps only active service types, ordered by code, then rebuilds the code list shown in
        /// the picker.
        /// </summary>
        private async void GetServiceTypeList()
        {
            try
            {
                // The repository result is copied into a collection and then filtered again, so
                // later changes to the repository result cannot affect the list shown here.
                ObservableCollection<ServiceTypesEntity> collection = new ObservableCollection<ServiceTypesEntity>(await _deliveryRoutesDb.GetServiceTypeList());
                ServiceTypeEntites = new ObservableCollection<ServiceTypesEntity>(collection.ToList().Where(z => z.IsInactive == false).OrderBy(b => b.ServiceTypeCode));

                // Refills the existing ServiceTypeList in place instead of replacing it, so
                // bindings to this instance keep working.
                ServiceTypeList.Clear();
                foreach (ServiceTypesEntity serviceType in ServiceTypeEntites)
                {
                    ServiceTypeList.Add(serviceType.ServiceTypeCode);
                }

                // Example: if "EXP" was selected and has since been made inactive, it is missing
                // from the rebuilt list and the selection becomes null.
                if (!ServiceTypeList.Contains(SelectedServiceType))
                {
                    SelectedServiceType = null;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sets the six field labels from the first settings row, falling back to
        /// "Field1".."Field6" for each null or empty name, or for all six when no row exists.
        /// </summary>
        private async void GetDeliveryRoutesFields()
        {
            try
            {
                IEnumerable<OptFieldsEntity> fieldList = await _deliveryRoutesDb.GetDeliveryRoutesOptFields();
                DeliveryRoutesOptEntities = new ObservableCollection<OptFieldsEntity>(fieldList);

                // Only the first row is used; its IsDelRoute flags later drive
                // CheckMandatoryFieldsValidation and the indexer.
                DeliveryRoutesOptEntity = DeliveryRoutesOptEntities.FirstOrDefault();
                if (DeliveryRoutesOptEntity != null)
                {
                    // Example: DelRoute1 = "Zone" and DelRoute2 = "" give Field1 = "Zone" and
                    // Field2 = "Field2".
                    Field1 = string.IsNullOrEmpty(DeliveryRoutesOptEntity.DelRoute1) ? "Field1" : DeliveryRoutesOptEntity.DelRoute1;
                    Field2 = string.IsNullOrEmpty(DeliveryRoutesOptEntity.DelRoute2) ? "Field2" : DeliveryRoutesOptEntity.DelRoute2;
                    Field3 = string.IsNullOrEmpty(DeliveryRoutesOptEntity.DelRoute3) ? "Field3" : DeliveryRoutesOptEntity.DelRoute3;
                    Field4 = string.IsNullOrEmpty(DeliveryRoutesOptEntity.DelRoute4) ? "Field4" : DeliveryRoutesOptEntity.DelRoute4;
                    Field5 = string.IsNullOrEmpty(DeliveryRoutesOptEntity.DelRoute5) ? "Field5" : DeliveryRoutesOptEntity.DelRoute5;
                    Field6 = string.IsNullOrEmpty(DeliveryRoutesOptEntity.DelRoute6) ? "Field6" : DeliveryRoutesOptEntity.DelRoute6;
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
        /// validationCheck
        /// </summary>
        private string ValidationCheck(bool isItMandatoryField)
        {
            // Returns "This is mandatory field." only when Field3Text is null or empty; any other
            // value, including whitespace, gives an empty string.
            bool isRetVal = false;
            string errorMessage = string.Empty;

            if (string.IsNullOrEmpty(Field3Text))
            {
                isRetVal = true;
            }


            if (isRetVal) { errorMessage = "This is mandatory field."; }

            return errorMessage;
        }

        /// <summary>
        /// open add delivery routes form
        /// </summary>
        private void OpenAddFormDeliverRoutes(bool isEditForm)
        {
            // The password box is hidden and emptied on every open, so each add or edit session
            // starts with file encryption off.
            IsVisiblePassword = false;
            PasswordValue = string.Empty;

            if (isEditForm)
            {
                // Editing needs a selected route with a non-null code; otherwise nothing is loaded
                // and the form is not opened.
                if (SelectedDeliveryRouteEntity != null)
                {
                    if (SelectedDeliveryRouteEntity.DelRouteCode != null)
                    {
                        IsCourierSetupVisible = false;

                        // Courier and service type lists load only on the edit path;
                        // GetServiceTypeList is async and may finish after the form has opened.
                        GetCourierTypeList();
                        GetServiceTypeList();

                        // Captures the stored code before TextDeliveryRouteCode is set, so
                        // UpdateDeliveryRoute can pass the code the route had before editing.
                        OldDeliveryRouteCode = SelectedDeliveryRouteEntity.DelRouteCode;
                        TextDeliveryRouteCode = SelectedDeliveryRouteEntity.DelRouteCode;
                        TextDeliveryRouteDesc = SelectedDeliveryRouteEntity.DelRouteDesc;
                        Field1Text = SelectedDeliveryRouteEntity.Field1;
                        Field2Text = SelectedDeliveryRouteEntity.Field2;
                        Field3Text = SelectedDeliveryRouteEntity.Field3;
                        Field4Text = SelectedDeliveryRouteEntity.Field4;
                        Field5Text = SelectedDeliveryRouteEntity.Field5;
                        Field6Text = SelectedDeliveryRouteEntity.Field6;
                        IsInactiveChecked = SelectedDeliveryRouteEntity.IsInactive;
                        // This load is async void, so eventOpenAddForm below may fire before the
                        // route's files replace DeliveryRoutesFEntity.
                        GetFilesDeliveryRoutes(SelectedDeliveryRouteEntity.DelRouteCode);

                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(isEditForm);

                        }
                    }
                }
            }
            else
            {
                IsCourierSetupVisible = false;
                // Setting the code to empty also sets IsValidSave to false, so save starts
                // disabled on a new route.
                TextDeliveryRouteCode = string.Empty;
                TextDeliveryRouteDesc = string.Empty;
                Field1Text = string.Empty;
                Field2Text = string.Empty;
                Field3Text = string.Empty;
                Field4Text = string.Empty;
                Field5Text = string.Empty;
                Field6Text = string.Empty;
                IsInactiveChecked = false;
                // Cleared in place so that anything bound to this collection instance sees the
                // empty file list.
                DeliveryRoutesFEntity.Clear();
                
                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }


        }

        /// <summary>
        /// Replaces CourierList with the list CommonFunctions.GetListOfDescription builds for
        /// CourierType; on failure the error dialog is shown and the previous list stays.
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
        /// filter- show/hide inactive delivery routes
        /// </summary>
        private void FilterDeliveryRoutes()
        {
            // Flips the filter and the tooltip together, then reloads from the repository instead
            // of filtering the rows already in memory.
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
            GetDeliveryRoutes();
        }

        /// <summary>
        /// delete delivery routes
        /// </summary>
        private async void DeleteDeliveryRoutes()
        {
            try
            {
                // Acts only on a real selected row; the empty placeholder entity from the
                // constructor has a null code and is skipped.
                if (SelectedDeliveryRouteEntity != null)
                {
                    if (SelectedDeliveryRouteEntity.DelRouteCode != null)
                    {
                        // Answering No cancels the delete; the route is removed only after the
                        // user confirms.
                        if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                        {
                            return;
                        }

                        // The list is reloaded only after the delete has completed; if the delete
                        // throws, the error dialog shows and the grid is left as it was.
                        await _deliveryRoutesDb.DeleteDeliveryRoute(SelectedDeliveryRouteEntity.DelRouteCode);
                        GetDeliveryRoutes();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// search rows
        /// </summary>
        private void SetSearchRowSelected()
        {
            // Matching ignores case; empty text and text that no code or description starts with
            // leave the current selection unchanged.
            if (!string.IsNullOrEmpty(SearchText))
            {
                if (DeliveryRoutesEntity.Where(a => a.DelRouteCode.ToLower().StartsWith(SearchText.ToLower()) || a.DelRouteDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                {
                    // Picks the first row, in grid order, whose code or description contains the
                    // text; for example, "nor" selects a route described "North Zone".
                    SelectedDeliveryRouteEntity = DeliveryRoutesEntity.Where(a => a.DelRouteCode.ToLower().Contains(SearchText.ToLower()) || a.DelRouteDesc.ToLower().Contains(SearchText.ToLower())).FirstOrDefault();
                }
            }
        }
        /// <summary>
        /// Loads the stored files of one route and replaces DeliveryRoutesFEntity with them; on
        /// failure the error dialog is shown and the current list stays.
        /// </summary>
        private async void GetFilesDeliveryRoutes(string delRouteCode)
        {
            try
            {
                IEnumerable<DeliveryRoutesFEntity> deliveryRoutesFList = await _deliveryRoutesDb.GetFilesDeliveryRoutes(delRouteCode);
                DeliveryRoutesFEntity = new ObservableCollection<DeliveryRoutesFEntity>(deliveryRoutesFList);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);

            }
        }

        /// <summary>
        /// Resets every courier text value to empty and unchecks auto-create shipment and waybill
        /// number; the integration, visibility and sales-invoice flags are left untouched.
        /// </summary>
        private void EnableCourierIntegration()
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
        /// Only raises eventOpenServiceTypeForm; opening the picker is left to whichever view
        /// handles the event.
        /// </summary>
        private void OpenServiceTypePicker()
        {
            if (eventOpenServiceTypeForm != null)
            {
                eventOpenServiceTypeForm();
            }
        }

        /// <summary>
        /// Lets the user pick several files at once and passes each path to AddFiles in turn; a
        /// file refused with a message is skipped and the loop continues, but an exception stops
        /// the remaining files.
        /// </summary>
        private void AddDelieryRoutesFiles()
        {
            try
            {
                DiaOpenFileDialog ofdDeliveryRoutes = new DiaOpenFileDialog();
                ofdDeliveryRoutes.Multiselect = true;
                ofdDeliveryRoutes.Filter = "All files(*.*) | *.*";
                ofdDeliveryRoutes.Title = "Select File to Add...";
                if (ofdDeliveryRoutes.ShowDialog() == true)
                {
                    foreach (string item in ofdDeliveryRoutes.FileNames)
                    {
                        AddFiles(item);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void AddFiles(string openFileLocations)
        {
            // With the password box shown but blank, every file is refused, so choosing three
            // files shows this message three times.
            if (IsVisiblePassword && PasswordValue.Trim() == string.Empty)
            {
                MessageBox.Show("Please Enter Password for Encryption.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            double fileSize = new FileInfo(openFileLocations).Length;
            FileInfo _fileInfo = new FileInfo(openFileLocations);
            if (!System.IO.File.Exists(openFileLocations))
            {
                MessageBox.Show("File not found or access is denied.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            // Size is compared in kilobytes, rounded to the nearest whole number, against 10000;
            // for example, 10,240,511 bytes is 10000.499 KB, rounds to 10000 and is accepted,
            // while 10,240,600 bytes rounds to 10001 and is refused.
            if (Convert.ToInt64(Math.Round(fileSize / 1024.0)) > 10000)
            {
                MessageBox.Show("File Size Maximum is 10MB.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            // Names are compared trimmed and ignoring case, so "Map.PDF" replaces "map.pdf". The
            // loop runs over a copy so that removing an entry does not break the enumeration.
            foreach (DeliveryRoutesFEntity drfEntity in DeliveryRoutesFEntity.ToList())
            {
                if (_fileInfo.Name.Trim().ToLower() == drfEntity.FileName.Trim().ToLower())
                {
                    // Yes drops the old entry and the new file is added below; No skips this file
                    // entirely, and the existing entry is kept.
                    if (MessageBox.Show("Overwrite Existing File?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        DeliveryRoutesFEntity.Remove(drfEntity);
                    }
                    else
                    {
                        return;
                    }
                }
            }

            // The whole file is read into memory and, when a password is active, the stored bytes
            // are the encrypted form.
            byte[] _imgFile = System.IO.File.ReadAllBytes(openFileLocations);
            if (IsVisiblePassword && PasswordValue.Trim() != string.Empty)
            {
                EncryptionSHA512 sLibrary = new EncryptionSHA512();
                _imgFile = sLibrary.EncryptOrDecrypt(_imgFile, PasswordValue, EncryptionSHA512.CryptoAction.ActionEncrypt);
            }


            DeliveryRoutesFEntity drfEntity1 = new DeliveryRoutesFEntity();
            drfEntity1.FileName = _fileInfo.Name;
            drfEntity1.DateModified = new FileInfo(openFileLocations).LastWriteTime;
            // Stores the extension without its dot and in upper case; "report.pdf" gives "PDF",
            // and a file with no extension gives "".
            drfEntity1.Type = Path.GetExtension(openFileLocations).TrimStart('.').ToUpper();
            drfEntity1.Size = new FileInfo(openFileLocations).Length;
            drfEntity1.UserName = CommonProperties.PL_oCurrentUser.UserName;
            drfEntity1.IsEncrypted = false;
            drfEntity1.ImgFile = _imgFile;
            // Tagged with the code typed so far; the TextDeliveryRouteCode setter updates the tag
            // again if the code changes later.
            drfEntity1.DelRouteCode = TextDeliveryRouteCode; 
            DeliveryRoutesFEntity.Add(drfEntity1);
        }

        private void ExtractOrEjectDeliveryRouteFiles(bool isWithEject)
        {
            try
            {
                // Nothing happens when no file is selected, not even the folder dialog.
                if (SelectedDeliveryRoutesFileEntity != null && SelectedDeliveryRoutesFileEntity.Count > 0)
                {
                    if (IsVisiblePassword && PasswordValue.Trim() == string.Empty)
                    {
                        MessageBox.Show("Please Enter Password for Encryption.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                        return;
                    }

                    // A WinForms folder picker is used here; cancelling it writes nothing and
                    // leaves the list unchanged.
                    FolderBrowserDialog folderBrowserDialog = new FolderBrowserDialog();
                    folderBrowserDialog.Description = "Please select location to save extracted files:";
                    if (folderBrowserDialog.ShowDialog() == DialogResult.OK)
                    {
                        string savePath = folderBrowserDialog.SelectedPath;
                        // Works on a snapshot of the selection taken before any eject removes rows
                        // from the file list.
                        foreach (DeliveryRoutesFEntity drfEntity in SelectedDeliveryRoutesFileEntity.ToList())
                        {
                            string newFileLocation = string.Empty;
                            // Joins folder and file name with one backslash; "D:\Out" gives
                            // "D:\Out\a.pdf", and a drive root such as "D:\" gives "D:\a.pdf".
                            if (savePath.EndsWith("\\"))
                            {
                                newFileLocation = savePath + drfEntity.FileName;
                            }
                            else
                            {
                                newFileLocation = savePath + "\\" + drfEntity.FileName;
                            }

                            // Both branches call ExtractFiles, which catches its own errors, so a
                            // failed file is reported and the remaining files are still written.
                            if (isWithEject)
                            {
                                ExtractFiles(drfEntity.FileName, newFileLocation, drfEntity.ImgFile, true);
                            }
                            else
                            {
                                ExtractFiles(drfEntity.FileName, newFileLocation, drfEntity.ImgFile);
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
        /// Toggles the password box; showing it always starts from an empty password, and hiding it
        /// keeps the typed text, which then goes unused because every encryption check also
        /// requires IsVisiblePassword.
        /// </summary>
        private void EncryptDeliveryRoutesFiles()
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
        /// Writes one file's bytes to disk, decrypting them first with the password when
        /// the password box is shown; an existing file at the path is overwritten.
        /// </summary>
        private void ExtractFiles(string originalFileName, string newFileLocation, byte[] imageFile, bool withEject = false)
        {
            try
            {
                // Without an active password the bytes are written exactly as stored, so a file
                // added encrypted comes out still encrypted.
                byte[] _imgFile = imageFile;
                // The password is used as typed, the same as when encrypting in AddFiles.
                if (IsVisiblePassword && PasswordValue.Trim() != string.Empty)
                {
                    EncryptionSHA512 sLibrary = new EncryptionSHA512();
                    _imgFile = sLibrary.EncryptOrDecrypt(_imgFile, PasswordValue, EncryptionSHA512.CryptoAction.ActionDecrypt);
                }

                int ArraySize = _imgFile.Length;
                // FileMode.Create truncates any existing file at the path before the bytes are
                // written.
                FileStream fs = new FileStream(newFileLocation, FileMode.Create, FileAccess.Write);
                fs.Write(_imgFile, 0, ArraySize);
                fs.Close();

                // The file is found by its exact, case-sensitive name, and only the first match is
                // removed.
                if (withEject)
                {
                    // Ejecting removes only the file written here from the list.
                    DeliveryRoutesFEntity.Remove(DeliveryRoutesFEntity.FirstOrDefault(f => f.FileName == originalFileName));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the selected files only from the in-memory list; nothing is written until save
        /// or update passes the list to the repository.
        /// </summary>
        private void DeleteDeliveryRouteFiles()
        {
            try
            {
                if (SelectedDeliveryRoutesFileEntity != null && SelectedDeliveryRoutesFileEntity.Count > 0)
                {
                    foreach (DeliveryRoutesFEntity drfEntity in SelectedDeliveryRoutesFileEntity.ToList())
                    {
                        DeliveryRoutesFEntity.Remove(drfEntity);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }



        /// <summary>
        /// Builds one detail for each optional field whose IsDelRoute flag is set and whose text is
        /// null or empty. It returns null instead of an empty list when none apply or when no
        /// settings row exists.
        /// </summary>
        private List<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            List<MandatoryFieldsDetail> retVal = new List<MandatoryFieldsDetail>();

            try
            {
                if (DeliveryRoutesOptEntity != null)
                {
                    MandatoryFieldsDetail mandatoryFieldsDetail = new MandatoryFieldsDetail();
                    int controlNum = 0;
                    // Example: flags 1 and 3 set, Field1Text "" and Field3Text "x" give a single
                    // detail, labelled with DelRoute1 and naming Field1Text. Whitespace-only text
                    // counts as filled here.
                    if (DeliveryRoutesOptEntity.IsDelRoute1)
                    {
                        if (Field1Text == null || Field1Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryRoutesOptEntity.DelRoute1;
                            // ControlName holds the property name, which
                            // CollectDeliveryRoutesOptionalFieldsData later uses to find the value
                            // the mandatory-fields form collected.
                            mandatoryFieldsDetail.ControlName = "Field1Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            retVal.Add(mandatoryFieldsDetail);
                            controlNum++;
                        }
                    }

                    if (DeliveryRoutesOptEntity.IsDelRoute2)
                    {
                        if (Field2Text == null || Field2Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryRoutesOptEntity.DelRoute2;
                            mandatoryFieldsDetail.ControlName = "Field2Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            retVal.Add(mandatoryFieldsDetail);
                            controlNum++;
                        }
                    }
                    if (DeliveryRoutesOptEntity.IsDelRoute3)
                    {
                        if (Field3Text == null || Field3Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryRoutesOptEntity.DelRoute3;
                            mandatoryFieldsDetail.ControlName = "Field3Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            retVal.Add(mandatoryFieldsDetail);
                            controlNum++;
                        }
                    }
                    if (DeliveryRoutesOptEntity.IsDelRoute4)
                    {
                        if (Field4Text == null || Field4Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryRoutesOptEntity.DelRoute4;
                            mandatoryFieldsDetail.ControlName = "Field4Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            retVal.Add(mandatoryFieldsDetail);
                            controlNum++;
                        }
                    }

                    if (DeliveryRoutesOptEntity.IsDelRoute5)
                    {
                        if (Field5Text == null || Field5Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryRoutesOptEntity.DelRoute5;
                            mandatoryFieldsDetail.ControlName = "Field5Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            retVal.Add(mandatoryFieldsDetail);
                            controlNum++;
                        }
                    }

                    if (DeliveryRoutesOptEntity.IsDelRoute6)
                    {
                        if (Field6Text == null || Field6Text == string.Empty)
                        {
                            mandatoryFieldsDetail = new MandatoryFieldsDetail();
                            mandatoryFieldsDetail.LabelText = DeliveryRoutesOptEntity.DelRoute6;
                            mandatoryFieldsDetail.ControlName = "Field6Text";
                            mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                            retVal.Add(mandatoryFieldsDetail);
                            controlNum++;
                        }
                    }
                }

                // Returning null for "nothing missing" is what save and update test, alongside
                // Count, before raising the mandatory-fields event.
                if (retVal.Count > 0)
                {
                    return retVal;
                }
                else
                {
                    return null;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return null;
            }
        }

        /// <summary>
        /// Builds the entity to save from the form: a null description becomes "", and each field
        /// takes the form text, or for a flagged empty field the ControlValue of the matching
        /// detail.
        /// </summary>
        private DeliveryRoutesEntity CollectDeliveryRoutesOptionalFieldsData(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            DeliveryRoutesEntity deliveryRoutesEntity = new DeliveryRoutesEntity();
            deliveryRoutesEntity.DelRouteCode = TextDeliveryRouteCode;
            deliveryRoutesEntity.DelRouteDesc = TextDeliveryRouteDesc == null ? string.Empty : TextDeliveryRouteDesc;

            // A non-null list is only ever built when DeliveryRoutesOptEntity exists, so the flag
            // reads below have a settings row to read from.
            if (mandatoryFieldsDetailList != null)
            {
                if (DeliveryRoutesOptEntity.IsDelRoute1)
                {
                    if (Field1Text == null || Field1Text == string.Empty)
                    {
                        // Takes the value the mandatory-fields form stored for Field1Text; this is
                        // null if no detail has that name or its ControlValue was never set.
                        deliveryRoutesEntity.Field1 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field1Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryRoutesEntity.Field1 = Field1Text == null ? string.Empty : Field1Text;
                    }
                }
                else
                {
                    deliveryRoutesEntity.Field1 = Field1Text == null ? string.Empty : Field1Text;
                }
                if (DeliveryRoutesOptEntity.IsDelRoute2)
                {
                    if (Field2Text == null || Field2Text == string.Empty)
                    {
                        deliveryRoutesEntity.Field2 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field2Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryRoutesEntity.Field2 = Field2Text == null ? string.Empty : Field2Text;
                    }
                }
                else
                {
                    deliveryRoutesEntity.Field2 = Field2Text == null ? string.Empty : Field2Text;
                }

                if (DeliveryRoutesOptEntity.IsDelRoute3)
                {
                    if (Field3Text == null || Field3Text == string.Empty)
                    {
                        deliveryRoutesEntity.Field3 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field3Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryRoutesEntity.Field3 = Field3Text == null ? string.Empty : Field3Text;
                    }
                }
                else
                {
                    deliveryRoutesEntity.Field3 = Field3Text == null ? string.Empty : Field3Text;
                }

                if (DeliveryRoutesOptEntity.IsDelRoute4)
                {
                    if (Field4Text == null || Field4Text == string.Empty)
                    {
                        deliveryRoutesEntity.Field4 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field4Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryRoutesEntity.Field4 = Field4Text == null ? string.Empty : Field4Text;
                    }
                }
                else
                {
                    deliveryRoutesEntity.Field4 = Field4Text == null ? string.Empty : Field4Text;
                }
                if (DeliveryRoutesOptEntity.IsDelRoute5)
                {
                    if (Field5Text == null || Field5Text == string.Empty)
                    {
                        deliveryRoutesEntity.Field5 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field5Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryRoutesEntity.Field5 = Field5Text == null ? string.Empty : Field5Text;
                    }
                }
                else
                {
                    deliveryRoutesEntity.Field5 = Field5Text == null ? string.Empty : Field5Text;
                }
                if (DeliveryRoutesOptEntity.IsDelRoute6)
                {
                    if (Field6Text == null || Field6Text == string.Empty)
                    {
                        deliveryRoutesEntity.Field6 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field6Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        deliveryRoutesEntity.Field6 = Field6Text == null ? string.Empty : Field6Text;
                    }
                }
                else
                {
                    deliveryRoutesEntity.Field6 = Field6Text == null ? string.Empty : Field6Text;
                }
            }
            else
            {
                // Without missing mandatory fields, all six texts are copied as typed, with null
                // turned into "".
                deliveryRoutesEntity.Field1 = Field1Text == null ? string.Empty : Field1Text;
                deliveryRoutesEntity.Field2 = Field2Text == null ? string.Empty : Field2Text;
                deliveryRoutesEntity.Field3 = Field3Text == null ? string.Empty : Field3Text;
                deliveryRoutesEntity.Field4 = Field4Text == null ? string.Empty : Field4Text;
                deliveryRoutesEntity.Field5 = Field5Text == null ? string.Empty : Field5Text;
                deliveryRoutesEntity.Field6 = Field6Text == null ? string.Empty : Field6Text;
            }

            // Taken from the form's inactive checkbox, not from the list filter.
            deliveryRoutesEntity.IsInactive = IsInactiveChecked;

            return deliveryRoutesEntity;
        }

        /// <summary>
        /// Copies the file references into a new list; the entities themselves are shared with
        /// DeliveryRoutesFEntity, not cloned.
        /// </summary>
        private List<DeliveryRoutesFEntity> CollectDeliveryRoutesFilesData()
        {
            List<DeliveryRoutesFEntity> deliveryRoutesFEntityList = new List<DeliveryRoutesFEntity>();
            deliveryRoutesFEntityList.AddRange(DeliveryRoutesFEntity);

            return deliveryRoutesFEntityList;
        }

        /// <summary>
        /// Validation runs before the try, then the save proceeds unless the mandatory-fields
        /// handler set IsCancel; that check happens only when a handler was raised.
        /// </summary>
        private async void SaveDeliveryRoutes()
        {
            List<MandatoryFieldsDetail> mandatoryFieldsDetailList = CheckMandatoryFieldsValidation();

            try
            {
                if (mandatoryFieldsDetailList != null && mandatoryFieldsDetailList.Count > 0)
                {
                    if (eventOpenMandatoryFieldsForm != null)
                    {
                        eventOpenMandatoryFieldsForm(mandatoryFieldsDetailList);

                        if (IsCancel)
                        {
                            return;
                        }
                    }
                }

                // Gathered after the mandatory-fields handler returns, so values it wrote into the
                // details are included.
                DeliveryRoutesEntity deliveryRoutesEntity = CollectDeliveryRoutesOptionalFieldsData(mandatoryFieldsDetailList);
                List<DeliveryRoutesFEntity> deliveryRoutesFEntityList = CollectDeliveryRoutesFilesData();
                // The form closes and the lists reload only after the repository call succeeds; on
                // failure the error dialog shows and the form stays open with its data.
                await _deliveryRoutesDb.AddDeliveryRoutes(deliveryRoutesEntity, deliveryRoutesFEntityList);

                CloseAddForm();
                GetDeliveryRoutes();
                GetDeliveryRoutesFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Same flow as SaveDeliveryRoutes, but the repository call also receives
        /// OldDeliveryRouteCode, captured when the edit form opened.
        /// </summary>
        private async void UpdateDeliveryRoute()
        {
            List<MandatoryFieldsDetail> mandatoryFieldsDetailList = CheckMandatoryFieldsValidation();

            try
            {
                if (mandatoryFieldsDetailList != null && mandatoryFieldsDetailList.Count > 0)
                {
                    if (eventOpenMandatoryFieldsForm != null)
                    {
                        eventOpenMandatoryFieldsForm(mandatoryFieldsDetailList);

                        if (IsCancel)
                        {
                            return;
                        }
                    }
                }

                DeliveryRoutesEntity deliveryRoutesEntity = CollectDeliveryRoutesOptionalFieldsData(mandatoryFieldsDetailList);
                List<DeliveryRoutesFEntity> deliveryRoutesFEntityList = CollectDeliveryRoutesFilesData();
                // If the user changed the code while editing, the entity carries the new code and
                // OldDeliveryRouteCode still holds the stored one.
                await _deliveryRoutesDb.UpdateDeliveryRoutes(deliveryRoutesEntity, deliveryRoutesFEntityList, OldDeliveryRouteCode);
                CloseAddForm();
                GetDeliveryRoutes();
                GetDeliveryRoutesFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Public so it can be called directly as well as through CloseAddFormCommand; it only
        /// raises the event and resets none of the form values.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        #endregion Methods

        /// <summary>
        /// Returns "This is mandatory field." for a FieldNText property whose text is null or empty
        /// while its IsDelRouteN flag is set, and "" for any other name or when no settings row is
        /// loaded.
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                string errorMessage = string.Empty;
                bool isErrorReturn = false;

                // A null name is treated as empty, so the comparisons below never see null.
                propertyName = propertyName ?? string.Empty;

                if (DeliveryRoutesOptEntity != null)
                {
                    if (propertyName == string.Empty || propertyName == "Field1Text")
                    {
                        if (string.IsNullOrEmpty(Field1Text))
                            isErrorReturn = DeliveryRoutesOptEntity.IsDelRoute1;
                    }
                    if (propertyName == string.Empty || propertyName == "Field2Text")
                    {
                        if (string.IsNullOrEmpty(Field2Text))
                            isErrorReturn = DeliveryRoutesOptEntity.IsDelRoute2;
                    }
                    if (propertyName == string.Empty || propertyName == "Field3Text")
                    {
                        if (string.IsNullOrEmpty(Field3Text))
                            isErrorReturn = DeliveryRoutesOptEntity.IsDelRoute3;
                    }
                    else if (propertyName == string.Empty || propertyName == "Field4Text")
                    {
                        if (string.IsNullOrEmpty(Field4Text))
                            isErrorReturn = DeliveryRoutesOptEntity.IsDelRoute4;
                    }
                    else if (propertyName == string.Empty || propertyName == "Field5Text")
                    {
                        if (string.IsNullOrEmpty(Field5Text))
                            isErrorReturn = DeliveryRoutesOptEntity.IsDelRoute5;
                    }
                    else if (propertyName == string.Empty || propertyName == "Field6Text")
                    {
                        if (string.IsNullOrEmpty(Field6Text))
                            isErrorReturn = DeliveryRoutesOptEntity.IsDelRoute6;
                    }

                }

                if (isErrorReturn)
                    errorMessage = "This is mandatory field.";

                return errorMessage;
            }
        }
    }
}
