/*
 * Backs a WPF screen that keeps delivery methods: a list with search and an inactive filter, and
 * an add or edit form with general fields, six configurable optional fields, courier settings,
 * attached files and per-item rate and tiered billing rows. Data comes from DeliveryMethodsDB
 * through async void loaders. These start in the constructor and again after each save, so their
 * results arrive later and replace the bound collections. The view drives this class through
 * commands and bound properties, and the class calls back into the view through events that open
 * pickers, the mandatory-fields dialog and the form itself. Tiered billing lives in two
 * collections: RateBillingBackupEntities holds the rows of every rate service, keyed by service
 * row id, and RateBillingEntities shows only the rows of the selected service. Saving gathers the
 * form state into one entity plus lists of files, services and backup billing rows, and passes
 * them all to the data layer in one call.
 */
using DevExpress.Mvvm;
using DevExpress.Mvvm.POCO;
using GalaSoft.MvvmLight.Command;
using Microsoft.Win32;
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
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using Forms = System.Windows.Forms;

namespace Palladium.ViewModels
{
    /// <summary>
    /// One instance serves both the list and the add or edit form. The form's fields are reset or
    /// refilled by OpenAddFormDeliverMethods each time the form opens, not by a new instance.
    /// </summary>
    public class DeliveryMethodsViewModel : BaseViewModel
    {
        /// <summary>
        /// private variables
        /// </summary>
        private int _rowIdCounter = 0;
        /// <summary>
        /// The single data-access object that every load, insert, update and delete in this class
        /// goes through. It is created in the constructor before any loader runs.
        /// </summary>
        private readonly DeliveryMethodsDB _deliveryMethodsDb;
        private ObservableCollection<DeliveryMethodsEntity> _deliveryMethodsEntity { get; set; }
        private ObservableCollection<string> _serviceTypeList { get; set; }
        private DeliveryMethodsEntity _selectedDeliveryMethodEntity { get; set; }
        private ObservableCollection<OptFieldsEntity> _deliveryMethodsOptEntity { get; set; }       
        private ObservableCollection<DeliveryMethodsFEntity> _deliveryMethodsFEntity { get; set; }      
        private ObservableCollection<ServiceTypesEntity> _serviceTypeEntites { get; set; }
        private string _field1;
        private string _field2;
        private string _field3;
        private string _field4;
        private string _field5;
        private string _field6;
        /// <summary>
        /// Set to true only while PickInventory runs. During that time PickInventoryItem does not
        /// clear the part number when the picker reports no pick. Calls from elsewhere see it
        /// false.
        /// </summary>
        public bool inventoryPickerOpenFlag = false;
        private string _selectedServiceType;
        private OptFieldsEntity _deliveryMethodsOptEntity1;
        private ObservableCollection<string> _courierList;
        private string _selectedCourierOption;
        /// <summary>
        /// public variables
        /// </summary>
        public RelayCommand SelectedValueChangeBillingCommand { get; set; }
        public RelayCommand RateOrCostCheckBoxClickCommand { get; set; }
        public ObservableCollection<DeliveryMethodsEntity> DeliveryMethodsEntity
        {
            get { return _deliveryMethodsEntity; }
            set
            {
                _deliveryMethodsEntity = value;
                RaisePropertyChanged(() => DeliveryMethodsEntity);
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
                RaisePropertyChanged(()=> SelectedServiceType);
                // Any change to the service type invalidates the last connection test, so the
                // shown result is cleared. The other courier setters below do the same.
                TestResultLabel = string.Empty;
            }
        }

        public DeliveryMethodsEntity SelectedDeliveryMethodEntity
        {
            get { return _selectedDeliveryMethodEntity; }
            set
            {
                _selectedDeliveryMethodEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryMethodEntity);
            }
        }

        /// <summary>
        /// Chosen by OpenAddFormDeliverMethods. While it is true, SelectedValueChangeBillingMethod
        /// does not write the rate type back to the item, so the checkbox states rebuilt on
        /// selection do not overwrite loaded values.
        /// </summary>
        public bool IsEditMode { get; set; }

        public ObservableCollection<OptFieldsEntity> DeliveryMethodsOptEntities
        {
            get { return _deliveryMethodsOptEntity; }
            set
            {
                _deliveryMethodsOptEntity = value;
                RaisePropertyChanged(() => DeliveryMethodsOptEntities);
            }
        }

        /// <summary>
        /// The first row of the optional-field configuration, or null when none exists. Its labels
        /// name Field1 to Field6 and its IsDelMethod flags mark which of the six values are
        /// mandatory. Several checks skip mandatory handling entirely when this is null.
        /// </summary>
        public OptFieldsEntity DeliveryMethodsOptEntity
        {
            get { return _deliveryMethodsOptEntity1; }
            set
            {
                _deliveryMethodsOptEntity1 = value;
                RaisePropertyChanged(() => DeliveryMethodsOptEntity);
            }
        }

        /// <summary>
        /// The files attached to the method being edited. Each holds its bytes in ImgFile, and the
        /// whole list is saved with the method. The TextDeliveryMethodCode setter stamps the
        /// current code onto every entry.
        /// </summary>
        public ObservableCollection<DeliveryMethodsFEntity> DeliveryMethodsFEntity
        {
            get { return _deliveryMethodsFEntity; }
            set
            {
                _deliveryMethodsFEntity = value;
                RaisePropertyChanged(() => DeliveryMethodsFEntity);
            }
        }

        public RelayCommand<bool> OpenAddFormDeliveryMethodsCommand { get; set; }

        public RelayCommand FilterCommand { get; set; }

        public RelayCommand DeleteCommand { get; set; }

        public RelayCommand EnableCourierIntegrationCommand { get; set; }

        public RelayCommand OpenServiceTypePickerCommand { get; set; }

        public RelayCommand AddFilesCommand { get; set; }
        public RelayCommand<bool> ExtractOrEjectFilesCommand { get; set; }
        public RelayCommand DeleteFilesCommand { get; set; }
        public RelayCommand EncryptFilesCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }

        public RelayCommand SaveDeliveryMethodCommand { get; set; }

        public RelayCommand UpdateDeliveryMethodCommand { get; set; }

        public RelayCommand TestConnectionClickCommand { get; set; }

        /// <summary>
        /// public properties
        /// </summary>
        private bool _isVisiblePassword;
        private string _passwordValue;

        /// <summary>
        /// When true, the password box is shown, and adding or extracting a file then encrypts or
        /// decrypts its bytes with PasswordValue. When false, the password is ignored even if it
        /// still holds text.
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

        /// <summary>
        /// The key used for file encryption and decryption. It is only read when IsVisiblePassword
        /// is true, and EncryptDeliveryMethodsFiles clears it each time the box is shown again.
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
        /// <summary>
        /// These events are the view's hooks. The view model raises them to open dialogs or close
        /// the form, and does nothing when no handler is attached.
        /// </summary>
        public event dlgtOpenServiceTypeForm eventOpenServiceTypeForm;
        public delegate void dlgtOpenServiceTypeForm();

        public event dlgtOpenMandatoryFieldsForm eventOpenMandatoryFieldsForm;
        /// <summary>
        /// The handler receives one entry per mandatory optional field left empty. It runs
        /// synchronously, and the save reads IsCancel right after it returns.
        /// </summary>
        public delegate void dlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);

        public event dlgtCloseAddForm eventCloseAddForm;
        public delegate void dlgtCloseAddForm();

        public event dlgtOpenInventoryPickerForm eventOpenInventoryPickerForm;
        /// <summary>
        /// Returns whether a part was picked. With several handlers attached, C# hands back only
        /// the last handler's result.
        /// </summary>
        public delegate bool dlgtOpenInventoryPickerForm(string partNumber);

        public event dlgtOpenTaxCodePickerForm eventOpenTaxCodePickerForm;
        public delegate void dlgtOpenTaxCodePickerForm(string taxCode);

        /// <summary>
        /// Field1 to Field6 are the display labels of the optional fields, not their values.
        /// GetDeliveryMethodsFields fills them from configuration and falls back to "Field1" and so
        /// on. The values are in Field1Text to Field6Text.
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
        /// Tab-1 public properties
        /// </summary>
        private bool _isInactive;
        private bool _isCheckedSummary;
        private bool _isCheckedDetail;
        private bool _isInactiveChecked;
        private string _searchText;
        private string _showInactiveToolTipText;
        /// <summary>
        /// When true, GetDeliveryMethods hides inactive methods. FilterDeliveryMethods toggles it,
        /// and opening the add form sets it to true, so the next reload of the list hides inactive
        /// rows.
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
        /// IsCheckedSummary and IsCheckedDetail form the display choice. On save, IsDisplay is
        /// stored as the opposite of IsCheckedSummary, so Detail means IsDisplay true.
        /// </summary>
        public bool IsCheckedSummary
        {
            get { return _isCheckedSummary; }
            set
            {
                _isCheckedSummary = value;
                RaisePropertyChanged("IsCheckedSummary");
            }
        }

        public bool IsCheckedDetail
        {
            get { return _isCheckedDetail; }
            set
            {
                _isCheckedDetail = value;
                RaisePropertyChanged("IsCheckedDetail");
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
        /// Setting the text moves the grid selection at once, before the change notification is
        /// raised.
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

        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set 
            { 
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
        }

        /// <summary>
        /// Tab-2 public properties
        /// </summary>
        private bool _isValidSave;
        private string _textDeliveryMethodCode;
        private string _oldDeliveryMethodCode;
        private bool _isMandatory;
        private string _textDeliveryMethodDesc;
        private string _field1Text;
        private string _field2Text;
        private string _field3Text;
        private string _field4Text;
        private string _field5Text;
        private string _field6Text;
        private string _textAddInfo;
        private bool _isCheckedCourierIntegration;
        private bool _isCheckedWaybillNumber;
        private string _textSenderAccNo;
        private string _textSenderContactPerson;
        private string _textSenderWorkTel;
        private string _textSenderWebSite;
        private string _textStoreCode;
        private string _textSenderCompany;
        private string _textStreet;
        private string _textCity;
        private string _textPostalCode;
        private string _prefixSettingHeader;
        private string _waybillNumberHeader;
        private bool _isCheckedAutoCreateShipment;
        private bool _isEnabledAutoCreateShipment;
        private bool _isCheckedSalesInvoice;
        private bool _isCheckedSalesOrder;
        private bool _isCheckedMethodLive;
        private bool _isCheckedMethodTest;
        private string _textCourierPrefix;
        private bool _isServiceTypeChanged;
        /// <summary>
        /// Kept in step with TextDeliveryMethodCode, so the save button is usable only when a
        /// non-blank code has been entered.
        /// </summary>
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged("IsValidSave");
            }
        }

        public string TextDeliveryMethodCode
        {
            get { return _textDeliveryMethodCode; }
            set
            {
                _textDeliveryMethodCode = value;
                RaisePropertyChanged(()=> TextDeliveryMethodCode);
                // The whitespace test also covers empty and null, so "  " makes IsValidSave false
                // and "EXP" makes it true.
                if (!string.IsNullOrEmpty(TextDeliveryMethodCode) && !string.IsNullOrWhiteSpace(TextDeliveryMethodCode))
                {
                    IsValidSave = true;
                }
                else
                {
                    IsValidSave = false;
                }

                // Every attached file carries the owning method code. Renaming the code in the
                // form renames it on each file row, so files added before the rename save under
                // the new code.
                if (DeliveryMethodsFEntity != null)
                {
                    foreach (var item in DeliveryMethodsFEntity)
                    {
                        item.DelMethodCode = value;
                    }
                }
            }
        }

        /// <summary>
        /// Holds the code the record had when the edit form opened. It is passed to
        /// UpdateDeliveryMethods, so a record whose code was changed in the form can still be found
        /// by its old key.
        /// </summary>
        public string OldDeliveryMethodCode
        {
            get { return _oldDeliveryMethodCode; }
            set
            {
                _oldDeliveryMethodCode = value;
                RaisePropertyChanged(() => OldDeliveryMethodCode);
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

        public string TextDeliveryMethodDesc
        {
            get { return _textDeliveryMethodDesc; }
            set
            {
                _textDeliveryMethodDesc = value;
                RaisePropertyChanged(() => TextDeliveryMethodDesc);
            }
        }
        /// <summary>
        /// Field1Text to Field6Text hold the values of the optional fields. They are checked for
        /// emptiness by CheckMandatoryFieldsValidation and by the indexer at the end of the class.
        /// </summary>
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

        public string TextAddInfo
        {
            get { return _textAddInfo; }
            set
            {
                _textAddInfo = value;
                RaisePropertyChanged("TextAddInfo");
            }
        }

        /// <summary>
        /// Setting this to true also forces the sales-invoice choice on, which in turn switches the
        /// header texts and enables auto-create shipment. Setting it to false changes nothing else.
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

        /// <summary>
        /// Stored as IsInvoiceAsWaybill. Unlike the other courier values, it is saved as checked
        /// even when courier integration is off.
        /// </summary>
        public bool IsCheckedWaybillNumber
        {
            get { return _isCheckedWaybillNumber; }
            set
            {
                _isCheckedWaybillNumber = value;
                RaisePropertyChanged("IsCheckedWaybillNumber");
            }
        }

        /// <summary>
        /// The sender and courier setters all blank TestResultLabel, so a success or failure
        /// message never stays on screen after the data it tested has changed.
        /// </summary>
        public string TextSenderAccNo
        {
            get { return _textSenderAccNo; }
            set
            {
                _textSenderAccNo = value;
                RaisePropertyChanged("TextSenderAccNo");
                TestResultLabel = string.Empty;
            }
        }

        public string TextSenderContactPerson
        {
            get { return _textSenderContactPerson; }
            set
            {
                _textSenderContactPerson = value;
                RaisePropertyChanged("TextSenderContactPerson");
                TestResultLabel = string.Empty;
            }
        }

        public string TextSenderWorkTel
        {
            get { return _textSenderWorkTel; }
            set
            {
                _textSenderWorkTel = value;
                RaisePropertyChanged("TextSenderWorkTel");
                TestResultLabel = string.Empty;
            }
        }

        public string TextSenderWebSite
        {
            get { return _textSenderWebSite; }
            set
            {
                _textSenderWebSite = value;
                RaisePropertyChanged("TextSenderWebSite");
                TestResultLabel = string.Empty;
            }
        }

        public RelayCommand WebSiteClickCommand { get; set; }

        /// <summary>
        /// <para>TextStoreCode is used to set the value of Store Code.</para>
        /// </summary>
        public string TextStoreCode
        {
            get { return _textStoreCode; }
            set 
            {
                _textStoreCode = value;
                RaisePropertyChanged("TextStoreCode");
                TestResultLabel = string.Empty;
            }
        }

        public string TextSenderCompany
        {
            get { return _textSenderCompany; }
            set
            {
                _textSenderCompany = value;
                RaisePropertyChanged("TextSenderCompany");
                TestResultLabel = string.Empty;
            }
        }

        public string TextStreet
        {
            get { return _textStreet; }
            set
            {
                _textStreet = value;
                RaisePropertyChanged("TextStreet");
                TestResultLabel = string.Empty;
            }
        }

        public string TextCity
        {
            get { return _textCity; }
            set
            {
                _textCity = value;
                RaisePropertyChanged("TextCity");
                TestResultLabel = string.Empty;
            }
        }

        public string TextPostalCode
        {
            get { return _textPostalCode; }
            set
            {
                _textPostalCode = value;
                RaisePropertyChanged("TextPostalCode");
                TestResultLabel = string.Empty;
            }
        }

        /// <summary>
        /// PrefixSettingHeader and WaybillNumberHeader are label texts. IsCheckedSalesInvoice
        /// switches them between the invoice and the order wording taken from SystemVariables.
        /// </summary>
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

        /// <summary>
        /// Enabled only while sales invoice is the chosen document. This follows
        /// IsCheckedSalesInvoice and leaves the checkbox value as it is.
        /// </summary>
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
                // The invoice branch also enables auto-create shipment, and the order branch
                // disables it. The headers are swapped in both branches, so they always match the
                // current choice.
                if (value)
                {
                    PrefixSettingHeader = SystemVariables.InvoicePrefix;
                    WaybillNumberHeader = SystemVariables.InvoiceWaybill;
                    IsEnabledAutoCreateShipment = true;
                }
                else
                {
                    PrefixSettingHeader = SystemVariables.OrderPrefix;
                    WaybillNumberHeader = SystemVariables.OrderWaybill;
                    IsEnabledAutoCreateShipment = false;
                }
                TestResultLabel = string.Empty;
            }
        }

        /// <summary>
        /// Only clears the test result. The invoice and order pair is kept opposite by
        /// OpenAddFormDeliverMethods and, on save, by deriving IsSalesOrder from
        /// IsCheckedSalesInvoice.
        /// </summary>
        public bool IsCheckedSalesOrder
        {
            get { return _isCheckedSalesOrder; }
            set
            {
                _isCheckedSalesOrder = value;
                RaisePropertyChanged("IsCheckedSalesOrder");
                TestResultLabel = string.Empty;
            }
        }

        /// <summary>
        /// Live or test decides which web service proxy TestConnectionClick uses, and it is stored
        /// as IsMethod on save.
        /// </summary>
        public bool IsCheckedMethodLive
        {
            get { return _isCheckedMethodLive; }
            set
            {
                _isCheckedMethodLive = value;
                RaisePropertyChanged("IsCheckedMethodLive");
                TestResultLabel = string.Empty;
            }
        }

        public bool IsCheckedMethodTest
        {
            get { return _isCheckedMethodTest; }
            set
            {
                _isCheckedMethodTest = value;
                RaisePropertyChanged("IsCheckedMethodTest");
                TestResultLabel = string.Empty;
            }
        }

        /// <summary>
        /// <para>TextCourierPrefix is used to set the value of Courier Prefix.</para>
        /// </summary>
        public string TextCourierPrefix
        {
            get { return _textCourierPrefix; }
            set 
            { 
                _textCourierPrefix = value;
                RaisePropertyChanged("TextCourierPrefix");
                TestResultLabel = string.Empty;
            }
        }

        /// <summary>
        /// Filled once from the descriptions of the CourierType enum. The selected text is stored
        /// as CourierOption and compared against one option name in CourierSetUpValidation.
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

        public string SelectedCourierOption
        {
            get { return _selectedCourierOption; }
            set
            {
                _selectedCourierOption = value;
                RaisePropertyChanged(() => SelectedCourierOption);
                TestResultLabel = string.Empty;
            }
        }

        /// <summary>
        /// Active service types only, sorted by code. ServiceTypeList holds just their codes for
        /// the combo box.
        /// </summary>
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
        /// Any assignment, true or false, reloads the service types. The stored flag then decides
        /// whether a selection missing from the new list is cleared.
        /// </summary>
        public bool IsServiceTypeChanged
        {
            get { return _isServiceTypeChanged; }
            set
            {
                _isServiceTypeChanged = value;
                RaisePropertyChanged(()=> IsServiceTypeChanged);
                // The service type list is reloaded. Once the reload finishes, a selected type that
                // is not in the list is cleared.
                GetServiceTypeList();
            }
        }
        private bool _isCancel;
        /// <summary>
        /// Read by the save methods straight after the mandatory-fields event returns. The dialog's
        /// handler must set it before returning for a cancel to stop the save.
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
        /// Tab-3 
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;
        /// <summary>
        /// The flag tells the view whether it is opening the form for edit or for add. It is raised
        /// only after the form's data has been prepared.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);

        private ObservableCollection<DeliveryMethodsFEntity> _selectedDeliveryMethodsFileEntity;
        private DeliveryMethodsFEntity _selectedDeliveryMethodsFile;

        /// <summary>
        /// The files selected in the file grid. Extract, eject and delete act on these, and changes
        /// to it notify DeleteCommand.
        /// </summary>
        public ObservableCollection<DeliveryMethodsFEntity> SelectedDeliveryMethodsFileEntity
        {
            get { return _selectedDeliveryMethodsFileEntity; }
            set
            {
                _selectedDeliveryMethodsFileEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryMethodsFileEntity);
            }
        }

        public DeliveryMethodsFEntity SelectedDeliveryMethodsFile
        {
            get { return _selectedDeliveryMethodsFile; }
            set
            {
                _selectedDeliveryMethodsFile = value;
                RaisePropertyChanged(() => SelectedDeliveryMethodsFile);
            }
        }


        /// <summary>
        /// Tab-4 
        /// </summary>
        private ObservableCollection<DeliveryMethodRatesServicesEntity> _inventoryItemsEntities;
        private ObservableCollection<DeliveryMethodRatesServicesEntity> _deliveryMethodsRateServicesEntities;
        private string _code;
        private string _desc;
        private string _minCharge;
        private DeliveryMethodRatesServicesEntity _selectedInventoryItemEntity;
        private string _selectedBillingMethod;
        private decimal _fixedRateValue;
        private ObservableCollection<string> _billingMethodList;
        private bool _isEnabledFixedRateCheckedBox;
        private bool _isCheckedFixedRateCheckedBox;
        private bool _isEnabledFixedCostCheckBox;
        private bool _isCheckedFixedCostCheckBox;
        private bool _isEnabledVariableCostCheckBox;
        private bool _isCheckedVariableCostCheckBox;
        private bool _isEnabledFixedRateCombo;       
        private bool _isRateBillingTabEnabled;

        /// <summary>
        /// The rate-service rows of the form's billing grid. Each row's RowID is the key that links
        /// it to its tier rows in RateBillingBackupEntities. A blank row with an empty part number
        /// is kept as the entry line.
        /// </summary>
        public ObservableCollection<DeliveryMethodRatesServicesEntity> InventoryItemsEntities
        {
            get { return _inventoryItemsEntities; }
            set
            {
                _inventoryItemsEntities = value;
                RaisePropertyChanged(() => InventoryItemsEntities);
            }
        }

        /// <summary>
        /// The setter runs a fixed chain, so any change to its order changes the checkbox and tier
        /// states. It must not run before InventoryItemsEntities exists, because the chain reads
        /// that collection.
        /// </summary>
        public DeliveryMethodRatesServicesEntity SelectedInventoryItemEntity
        {
            get { return _selectedInventoryItemEntity; }
            set
            {
                _selectedInventoryItemEntity = value;
                RaisePropertyChanged(() => SelectedInventoryItemEntity);
                // The fixed-rate box shows the selected row's minimum charge. A null MinCharge
                // converts to 0.
                if (SelectedInventoryItemEntity != null)
                {
                    FixedRateValue = Convert.ToDecimal(SelectedInventoryItemEntity.MinCharge);
                }
                // SelectedValueChangeBillingMethod clears the visible tiers, and
                // RateBillingDataGridBinding then reloads them for this row from the backup. In
                // the other order the tiers would be wiped.
                if (value != null)
                {
                    SelectedValueChangeBillingMethod();
                    RateBillingDataGridBinding();
                }

                // The billing method controls are enabled from the last row of the grid, not from
                // the selected one. With the blank entry row last, an empty part number there
                // disables them.
                var itemsWithPartNumber = InventoryItemsEntities.Select(a => a.PartNumber).LastOrDefault();
                var validPartNumber = !string.IsNullOrEmpty(itemsWithPartNumber);
                IsBillingMethodsEnabled = validPartNumber;

                // The rate type stored on the row then re-ticks the matching checkbox, and the
                // tier tab state is recomputed from billing method and tax code.
                DisplayDeliveryMethodRateType();
                CheckForRateBillingGridEnable();
            }
        }
        public ObservableCollection<DeliveryMethodRatesServicesEntity> DeliveryMethodsRateServicesEntities
        {
            get { return _deliveryMethodsRateServicesEntities; }
            set
            {
                _deliveryMethodsRateServicesEntities = value;
                RaisePropertyChanged(() => DeliveryMethodsRateServicesEntities);
            }
        }

        private ObservableCollection<DeliveryMethodRateBillingEntity> _rateBillingEntities;

        /// <summary>
        /// The tiers shown for the selected rate service only. Edits here reach the saved data only
        /// after RateBillingRowDataBackup copies them into RateBillingBackupEntities.
        /// </summary>
        public ObservableCollection<DeliveryMethodRateBillingEntity> RateBillingEntities
        {
            get { return _rateBillingEntities; }
            set
            {
                _rateBillingEntities = value;
                RaisePropertyChanged(()=> RateBillingEntities);
            }
        }

        private ObservableCollection<DeliveryMethodRateBillingEntity> _rateBillingBackupEntities;

        /// <summary>
        /// Holds the tier rows of every rate service, each tagged with DelMethodRateService equal
        /// to the owning row's RowID. CollectDeliveryMethodsRateBillingData saves this collection,
        /// not RateBillingEntities.
        /// </summary>
        public ObservableCollection<DeliveryMethodRateBillingEntity> RateBillingBackupEntities
        {
            get { return _rateBillingBackupEntities; }
            set
            {
                _rateBillingBackupEntities = value;
                RaisePropertyChanged(() => RateBillingBackupEntities);
            }
        }

        public string Code
        {
            get { return _code; }
            set
            {
                _code = value;
                RaisePropertyChanged(() => Code);
            }
        }

        public string Desc
        {
            get { return _desc; }
            set
            {
                _desc = value;
                RaisePropertyChanged(() => Desc);
            }
        }

        public string MinCharge
        {
            get { return _minCharge; }
            set
            {
                _minCharge = value;
                RaisePropertyChanged(() => MinCharge);
            }
        }

        public RelayCommand PickInventoryItemCommand { get; set; }
        public RelayCommand PickTaxCodeCommand { get; set; }

        public string SelectedBillingMethod
        {
            get { return _selectedBillingMethod; }
            set
            {
                _selectedBillingMethod = value;
                RaisePropertyChanged(() => SelectedBillingMethod);
            }
        }

        public ObservableCollection<string> BillingMethodList
        {
            get { return _billingMethodList; }
            set
            {
                _billingMethodList = value;
                RaisePropertyChanged(() => BillingMethodList);
            }
        }

        public bool IsEnabledFixedRateCheckedBox
        {
            get { return _isEnabledFixedRateCheckedBox; }
            set
            {
                _isEnabledFixedRateCheckedBox = value;
                RaisePropertyChanged(() => IsEnabledFixedRateCheckedBox);
            }
        }

        public bool IsEnabledFixedCostCheckBox
        {
            get { return _isEnabledFixedCostCheckBox; }
            set
            {
                _isEnabledFixedCostCheckBox = value;
                RaisePropertyChanged(() => IsEnabledFixedCostCheckBox);
            }
        }

        public bool IsEnabledVariableCostCheckBox
        {
            get { return _isEnabledVariableCostCheckBox; }
            set
            {
                _isEnabledVariableCostCheckBox = value;
                RaisePropertyChanged(() => IsEnabledVariableCostCheckBox);
            }
        }

        public bool IsCheckedFixedRateCheckedBox
        {
            get { return _isCheckedFixedRateCheckedBox; }
            set
            {
                _isCheckedFixedRateCheckedBox = value;
                RaisePropertyChanged(() => IsCheckedFixedRateCheckedBox);
                // Fixed rate, fixed cost and variable cost act as a group where at most one is
                // ticked. Ticking one unticks the other two. Setting one to false leaves the
                // others alone, so all three can end up unticked. The false assignments do not
                // recurse because the clearing only runs on true.
                if (value)
                {
                    IsCheckedFixedCostCheckBox = false;
                    IsCheckedVariableCostCheckBox = false;
                }
            }
        }

        public bool IsCheckedFixedCostCheckBox
        {
            get { return _isCheckedFixedCostCheckBox; }
            set
            {
                _isCheckedFixedCostCheckBox = value;
                RaisePropertyChanged(() => IsCheckedFixedCostCheckBox);
                if (value)
                {
                    IsCheckedFixedRateCheckedBox = false;
                    IsCheckedVariableCostCheckBox = false;
                }
            }
        }

        public bool IsCheckedVariableCostCheckBox
        {
            get { return _isCheckedVariableCostCheckBox; }
            set
            {
                _isCheckedVariableCostCheckBox = value;
                RaisePropertyChanged(() => IsCheckedVariableCostCheckBox);
                if (value)
                {
                    IsCheckedFixedRateCheckedBox = false;
                    IsCheckedFixedCostCheckBox = false;
                }
            }
        }

        /// <summary>
        /// Enables the fixed-rate amount input. SelectedValueChangeBillingMethod turns it on only
        /// for the first billing method, and opening the edit form turns it off until a row is
        /// selected.
        /// </summary>
        public bool IsEnabledFixedRateCombo
        {
            get { return _isEnabledFixedRateCombo; }
            set
            {
                _isEnabledFixedRateCombo = value;
                RaisePropertyChanged(() => IsEnabledFixedRateCombo);
            }
        }
 
        public RelayCommand DeleteInventoryItemCommand { get; set; }

        public RelayCommand SetMinimumChargeCommand { get; set; }

        /// <summary>
        /// The amount shown in the fixed-rate input. SetMinimumChargeForFixedRate copies it into
        /// the selected row's MinCharge.
        /// </summary>
        public decimal FixedRateValue
        {
            get { return _fixedRateValue; }
            set
            {
                _fixedRateValue = value;
                RaisePropertyChanged(() => FixedRateValue);
            }
        }

        /// <summary>
        /// Controls whether the tier grid can be edited. CheckForRateBillingGridEnable and
        /// SelectedValueChangeBillingMethod both set it, and opening the form resets it to false.
        /// </summary>
        public bool IsRateBillingTabEnabled
        {
            get { return _isRateBillingTabEnabled; }
            set
            {
                _isRateBillingTabEnabled = value;
                RaisePropertyChanged(() => IsRateBillingTabEnabled);
            }
        }

        private int _rowIdOdRateService;
        /// <summary>
        /// The RowID of the rate service whose tiers are being edited, captured by
        /// GetCurrentRowIdOfRateService. RateBillingRowDataBackup uses it as the key to replace
        /// that service's tiers in the backup.
        /// </summary>
        public int RateServiceRowId
        {
            get { return _rowIdOdRateService; }
            set
            {
                _rowIdOdRateService = value;
                RaisePropertyChanged(() => RateServiceRowId);
            }
        }

        /// <summary>
        /// <para>BillingFactor is used to set the value of Billing Factor.</para>
        /// </summary>
        private string _billingFactor;
        /// <summary>
        /// The description of the selected row's billing method. SelectedValueChangeBillingMethod
        /// derives it from BillingMethods plus one.
        /// </summary>
        public string BillingFactor
        {
            get { return _billingFactor; }
            set
            {
                _billingFactor = value;
                RaisePropertyChanged(() => BillingFactor);
            }
        }

        private bool _isBillingMethodsEnabled;

        /// <summary>
        /// Set from the part number of the grid's last row each time the selection changes.
        /// </summary>
        public bool IsBillingMethodsEnabled
        {
            get { return _isBillingMethodsEnabled; }
            set
            {
                _isBillingMethodsEnabled = value;
                RaisePropertyChanged(() => IsBillingMethodsEnabled);
            }
        }

        private string _newRowPosition;
        private string _testResultLabel;

        public string NewRowPosition
        {
            get { return _newRowPosition; }
            set
            {
                _newRowPosition = value;
                RaisePropertyChanged(() => NewRowPosition);
            }
        }

        public RelayCommand GetCurrentRowIdOfRateServiceCommand { get; set; }
        public RelayCommand<string> AllRadioButtonClickCommand { get; set; }

        /// <summary>
        /// Shows the outcome of TestConnectionClick. The courier setters clear it so that an older
        /// result is not left beside edited data.
        /// </summary>
        public string TestResultLabel
        {
            get { return _testResultLabel; }
            set
            {
                _testResultLabel = value;
                RaisePropertyChanged(() => TestResultLabel);
            }
        }

        /// <summary>
        /// The flat rows loaded for one method, one row per tier, with each row repeating its
        /// service's fields. Each edit load replaces the whole collection, and the service and tier
        /// collections are built from it.
        /// </summary>
        public ObservableCollection<DisplayDeliveryMethodRateServicesAndBillingEntity> RateServicesAndBilling = new ObservableCollection<DisplayDeliveryMethodRateServicesAndBillingEntity>();

        /// <summary>
        /// Constructor
        /// </summary>
        public DeliveryMethodsViewModel()
        {

            // The order matters here. The collections are created before
            // SelectedInventoryItemEntity is assigned, because that setter queries
            // InventoryItemsEntities. The loaders run last, after every command and collection
            // exists.
            _deliveryMethodsDb = new DeliveryMethodsDB();
            DeliveryMethodsEntity = new ObservableCollection<DeliveryMethodsEntity>();
            InventoryItemsEntities = new ObservableCollection<DeliveryMethodRatesServicesEntity>();
            DeliveryMethodsRateServicesEntities = new ObservableCollection<DeliveryMethodRatesServicesEntity>();
            RateBillingEntities = new ObservableCollection<DeliveryMethodRateBillingEntity>();
            RateBillingBackupEntities = new ObservableCollection<DeliveryMethodRateBillingEntity>();
            SelectedDeliveryMethodEntity = new DeliveryMethodsEntity();
            SelectedDeliveryMethodsFileEntity = new ObservableCollection<DeliveryMethodsFEntity>();
            // When the file selection changes, the view is told to re-query whether DeleteCommand
            // can run.
            SelectedDeliveryMethodsFileEntity.CollectionChanged += SelectedDeliveryMethodsFileEntity_CollectionChanged;
            // Assigning a fresh row runs the full selection chain once against the still-empty
            // grid collection.
            SelectedInventoryItemEntity = new DeliveryMethodRatesServicesEntity();
            DeliveryMethodsFEntity = new ObservableCollection<DeliveryMethodsFEntity>();
            ServiceTypeEntites = new ObservableCollection<ServiceTypesEntity>();
            ServiceTypeList = new ObservableCollection<string>();
            OpenAddFormDeliveryMethodsCommand = new RelayCommand<bool>(OpenAddFormDeliverMethods);
            FilterCommand = new RelayCommand(FilterDeliveryMethods);
            DeleteCommand = new RelayCommand(DeleteDeliveryMethods);
            AddFilesCommand = new RelayCommand(AddDelieryMethodsFiles);
            DeleteFilesCommand = new RelayCommand(DeleteDeliveryMethodFiles);
            ExtractOrEjectFilesCommand = new RelayCommand<bool>(ExtractOrEjectDeliveryMethodFiles);
            EncryptFilesCommand = new RelayCommand(EncryptDeliveryMethodsFiles);
            EnableCourierIntegrationCommand = new RelayCommand(EnableCourierIntegration);
            OpenServiceTypePickerCommand = new RelayCommand(OpenServiceTypePicker);
            SaveDeliveryMethodCommand = new RelayCommand(SaveDeliveryMethods);
            UpdateDeliveryMethodCommand = new RelayCommand(UpdateDeliveryMethod);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            PickInventoryItemCommand = new RelayCommand(PickInventory);
            PickTaxCodeCommand = new RelayCommand(PickTaxCode);
            DeleteInventoryItemCommand = new RelayCommand(DeleteInventoryItem);
            SetMinimumChargeCommand = new RelayCommand(SetMinimumChargeForFixedRate);
            SelectedValueChangeBillingCommand = new RelayCommand(SelectedValueChangeBillingMethod);
            GetCurrentRowIdOfRateServiceCommand = new RelayCommand(GetCurrentRowIdOfRateService);
            WebSiteClickCommand = new RelayCommand(WebSiteClick);
            RateOrCostCheckBoxClickCommand = new RelayCommand(RateOrCostCheckBoxClick);
            AllRadioButtonClickCommand = new RelayCommand<string>(AllRadioButtonClick);
            TestConnectionClickCommand = new RelayCommand(TestConnectionClick);

            // The billing method list is filled synchronously. The four loaders after it are async
            // void and not awaited, so the constructor returns before their data arrives, and they
            // may finish in any order.
            FillBillingMethodList();
            ShowInactiveToolTipText = "Show Inactive";
            IsEditMode = false;
            GetDeliveryMethods();
            GetDeliveryMethodsFields();
            GetCourierTypeList();
            GetServiceTypeList();
        }

        /// <summary>
        /// <para>GetCurrentRowIdOfRateService method is used to get the current row number of data-grid of Rate Billing and Fixed Rate Billing view.</para>
        /// </summary>
        private void GetCurrentRowIdOfRateService()
        {
            // Only a selected row gives a key. Otherwise the previous RateServiceRowId stays, and
            // RateBillingRowDataBackup would then write under that older id.
            if (SelectedInventoryItemEntity != null)
            {
                RateServiceRowId = SelectedInventoryItemEntity.RowID;
            }
        }

        private void SelectedDeliveryMethodsFileEntity_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            // Re-queries the delete command's can-execute state each time a file is added to or
            // removed from the selection.
            DeleteCommand.RaiseCanExecuteChanged();
        }

        /// <summary>
        /// <para>GetDeliveryMethods method is used to get the Delivery Methods for view. </para>
        /// </summary>
        private async void GetDeliveryMethods()
        {
            try
            {
                // The full list is fetched each time and replaces the bound collection, so the
                // grid rebinds rather than updating row by row.
                var deliveryMethods = await _deliveryMethodsDb.GetDeliveryMethods();
                DeliveryMethodsEntity = new ObservableCollection<DeliveryMethodsEntity>(deliveryMethods);
                // The inactive filter is applied after loading, on the client side. With
                // IsInactive false every method is shown.
                if (IsInactive)
                {
                    DeliveryMethodsEntity = new ObservableCollection<DeliveryMethodsEntity>(DeliveryMethodsEntity.Where(a => a.IsInactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>GetServiceTypeList method is used to get the list of Service Types.</para>
        /// </summary>
        private async void GetServiceTypeList()
        {
            try
            {
                // The fetched list is first narrowed to active types and ordered by code, then
                // only the codes are copied into the bound string list.
                var st = await _deliveryMethodsDb.GetServiceTypeList();
                ObservableCollection<ServiceTypesEntity> sType = new ObservableCollection<ServiceTypesEntity>(st);
                ServiceTypeEntites = new ObservableCollection<ServiceTypesEntity>(sType.ToList().Where(z => z.IsInactive == false).OrderBy(b => b.ServiceTypeCode));

                // The string list is cleared and refilled in place rather than replaced, so the
                // combo box keeps its binding to the same collection.
                ServiceTypeList.Clear();
                foreach(var item in ServiceTypeEntites)
                {
                    ServiceTypeList.Add(item.ServiceTypeCode);
                }

                // A selection that is no longer among the active codes is dropped, but only after
                // a change was signalled through IsServiceTypeChanged. The first load keeps
                // whatever was selected.
                if (_isServiceTypeChanged && !ServiceTypeList.Contains(SelectedServiceType))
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
        /// <para>GetDeliveryMethodsFields method is used to get the configured Delivery Methods optional fields for view.</para>
        /// </summary>
        private async void GetDeliveryMethodsFields()
        {
            try
            {
                // Only the first configuration row is used. Any further rows returned are held in
                // DeliveryMethodsOptEntities but do not affect labels or mandatory checks.
                var deliveryMethodsOptionalFields = await _deliveryMethodsDb.GetDeliveryMethodsOptFields();
                DeliveryMethodsOptEntities = new ObservableCollection<OptFieldsEntity>(deliveryMethodsOptionalFields);

                DeliveryMethodsOptEntity = DeliveryMethodsOptEntities.FirstOrDefault();
                if (DeliveryMethodsOptEntity != null)
                {
                    // An empty or null configured label falls back to its generic name. For
                    // example, a DelMethod1 of "Depot" shows "Depot", while an empty one shows
                    // "Field1".
                    Field1 = string.IsNullOrEmpty(DeliveryMethodsOptEntity.DelMethod1) ? "Field1" : DeliveryMethodsOptEntity.DelMethod1;
                    
                    Field2 = string.IsNullOrEmpty(DeliveryMethodsOptEntity.DelMethod2) ? "Field2" : DeliveryMethodsOptEntity.DelMethod2;
                    
                    Field3 = string.IsNullOrEmpty(DeliveryMethodsOptEntity.DelMethod3) ? "Field3" : DeliveryMethodsOptEntity.DelMethod3;
                    
                    Field4 = string.IsNullOrEmpty(DeliveryMethodsOptEntity.DelMethod4) ? "Field4" : DeliveryMethodsOptEntity.DelMethod4;
                   
                    Field5 = string.IsNullOrEmpty(DeliveryMethodsOptEntity.DelMethod5) ? "Field5" : DeliveryMethodsOptEntity.DelMethod5;
                   
                    Field6 = string.IsNullOrEmpty(DeliveryMethodsOptEntity.DelMethod6) ? "Field6" : DeliveryMethodsOptEntity.DelMethod6;                 
                }
                else
                {
                    // With no configuration row, all six labels take their generic names, and
                    // later mandatory checks skip the optional fields.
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
        /// <para>ValidationCheck method is used to set the mandatory field.</para>
        /// </summary>
        private string ValidationCheck(bool isItMandatoryField)
        {
            // Gives the mandatory message only when Field3Text is null or empty, and an empty
            // string otherwise. Its argument does not affect the result.
            var returnValue = false;
            var errorMessage = string.Empty;

            if (string.IsNullOrEmpty(Field3Text))
            {
                returnValue = true;
            }

            if (returnValue)
            {
                errorMessage = "This is mandatory field.";
            }

            return errorMessage;
        }

        /// <summary>
        /// <para>OpenAddFormDeliverMethods method is used to add new row in the Delivery Methods grid.</para>
        /// </summary>
        private async void OpenAddFormDeliverMethods(bool isEditForm)
        {
            // Whatever the mode, the billing collections are emptied and the tier tab disabled
            // first, so no rows from a previously edited method remain.
            InventoryItemsEntities.Clear();
            RateBillingEntities.Clear();
            RateBillingBackupEntities.Clear();
            IsRateBillingTabEnabled = false;

            #region tab general
            // Resets shared by add and edit. Courier integration is cleared before sales invoice
            // is set, because the courier setter forces sales invoice on. The edit branch below
            // then applies the stored values on top of these defaults.
            IsCheckedCourierIntegration = false;
            _rowIdCounter = 0;
            // Also flips the list filter to hide inactive methods on its next reload.
            IsInactive = true;
            IsCheckedSummary = true;
            IsCheckedSalesInvoice = true;
            IsCheckedMethodLive = true;
            IsVisiblePassword = false;
            PasswordValue = string.Empty;
            #endregion

            // In edit mode nothing is prepared or opened unless a method with a code is selected.
            // A blank selection leaves the form closed.
            if ( isEditForm)
            {
                IsEditMode = true;
                IsEnabledFixedRateCombo = false;
               
                if (SelectedDeliveryMethodEntity != null && SelectedDeliveryMethodEntity.DelMethodCode != null)
                {

                    #region tab general
                    
                    // The old code is kept before the code field is set, so a rename in the form
                    // can still be matched on update.
                    OldDeliveryMethodCode = SelectedDeliveryMethodEntity.DelMethodCode;
                    TextDeliveryMethodCode = SelectedDeliveryMethodEntity.DelMethodCode;                 
                    TextDeliveryMethodDesc = SelectedDeliveryMethodEntity.DelMethodDesc;
                    Field1Text = SelectedDeliveryMethodEntity.Field1;                
                    Field2Text = SelectedDeliveryMethodEntity.Field2;                    
                    Field3Text = SelectedDeliveryMethodEntity.Field3;                    
                    Field4Text = SelectedDeliveryMethodEntity.Field4;                    
                    Field5Text = SelectedDeliveryMethodEntity.Field5;                    
                    Field6Text = SelectedDeliveryMethodEntity.Field6;                    
                    IsInactiveChecked = SelectedDeliveryMethodEntity.IsInactive;
                    TextAddInfo = SelectedDeliveryMethodEntity.AddInfo;

                    #endregion

                    #region tab notes
                    {
                        // The courier flag is applied before the invoice and order pair. Its
                        // setter forces sales invoice on, so setting it later would override a
                        // stored sales-order choice.
                        IsCheckedCourierIntegration = SelectedDeliveryMethodEntity.IsEnableEnvironment;

                        // The invoice and order pair, and below it the live and test pair, are set
                        // as opposites from one stored flag. One of each pair is therefore always
                        // ticked.
                        if (SelectedDeliveryMethodEntity.IsSalesInvoice)
                        {
                            IsCheckedSalesInvoice = true;
                            IsCheckedSalesOrder = false;
                        }
                        else
                        {
                            IsCheckedSalesOrder = true;
                            IsCheckedSalesInvoice = false;
                        }
                        if (SelectedDeliveryMethodEntity.IsMethod)
                        {
                            IsCheckedMethodLive = true;
                            IsCheckedMethodTest = false;
                        }
                        else
                        {
                            IsCheckedMethodLive = false;
                            IsCheckedMethodTest = true;
                        }
                        // Each courier setter blanks TestResultLabel, so the form opens without
                        // any connection result.
                        SelectedCourierOption = SelectedDeliveryMethodEntity.CourierOption;                        
                        TextSenderAccNo = SelectedDeliveryMethodEntity.CourierSenderAccNo;                      
                        TextSenderContactPerson = SelectedDeliveryMethodEntity.CourierSenderContactPerson;
                        TextSenderWorkTel = SelectedDeliveryMethodEntity.CourierSenderWorkTel;
                        TextSenderWebSite = SelectedDeliveryMethodEntity.CourierSenderWebsite;
                        TextStoreCode = SelectedDeliveryMethodEntity.CourierStoreCode;
                        TextCourierPrefix = SelectedDeliveryMethodEntity.CourierPrefix;
                        IsCheckedWaybillNumber = SelectedDeliveryMethodEntity.IsInvoiceAsWaybill;                       
                        TextSenderCompany = SelectedDeliveryMethodEntity.CourierSenderCompany;                        
                        TextStreet = SelectedDeliveryMethodEntity.CourierSenderAdd1;                       
                        TextCity = SelectedDeliveryMethodEntity.CourierSenderAdd4;                        
                        TextPostalCode = SelectedDeliveryMethodEntity.CourierSenderAdd5;                        
                        IsCheckedAutoCreateShipment = SelectedDeliveryMethodEntity.IsShipmentFromInvoice;
                        // A stored service type that is no longer active can still appear here. It
                        // is cleared only when a later reload follows a signalled change.
                        SelectedServiceType = SelectedDeliveryMethodEntity.CourierServiceType;                    
                    }                   

                    #endregion

                    #region tab display

                    // Starts at zero. The selection of the first row below then replaces it with
                    // that row's minimum charge.
                    FixedRateValue = Convert.ToDecimal(0);

                    // IsDisplay true means the detail layout, and false means summary, mirroring
                    // how it is stored on save.
                    if (SelectedDeliveryMethodEntity.IsDisplay)
                    {
                        IsCheckedDetail = true;
                        IsCheckedSummary = false;
                    }
                    else
                    {
                        IsCheckedSummary = true;
                        IsCheckedDetail = false;
                    }

                    #endregion

                    // The file load is not awaited, so the files may arrive after the form has
                    // opened and then replace DeliveryMethodsFEntity.
                    GetFilesDeliveryMethods(SelectedDeliveryMethodEntity.DelMethodCode);
                    // This load is awaited because the blank entry row and the first-row selection
                    // below depend on the loaded services and on _rowIdCounter.
                    await GetRateServicesAndBillingDeliveryMethods(SelectedDeliveryMethodEntity.DelMethodCode);
                    // The blank entry row goes after the loaded rows and takes the next counter
                    // value as its RowID. With three loaded services it gets 3.
                    GetBlankInventoryItemEntry();

                    // Selecting the first row runs the whole selection chain, which sets the rate
                    // checkboxes and shows that row's tiers from the backup.
                    SelectedInventoryItemEntity = InventoryItemsEntities.FirstOrDefault();

                    // The form opens only after the rate data has been loaded and the first row
                    // selected.
                    eventOpenAddForm?.Invoke(isEditForm);
                }
            }
            else
            {
                // Add mode starts from empty values. Because the code is empty, IsValidSave
                // becomes false until a code is typed.
                IsEditMode = false;

                #region tab general
               
                // The courier settings are not blanked here. Apart from the resets above, they
                // keep whatever the previous form left.
                TextDeliveryMethodCode = string.Empty;                
                TextDeliveryMethodDesc = string.Empty;
                Field1Text = string.Empty;
                Field2Text = string.Empty;
                Field3Text = string.Empty;
                Field4Text = string.Empty;
                Field5Text = string.Empty;
                Field6Text = string.Empty;
                IsInactiveChecked = false;
				#endregion

                #region tab display
                IsEnabledFixedCostCheckBox = false;
                IsEnabledVariableCostCheckBox = false;
                
                #endregion               

                #region tab files
                // The file list is emptied in place, so the grid keeps its binding to the same
                // collection.
                DeliveryMethodsFEntity.Clear();
                #endregion
                #region tab billing
                IsEnabledFixedRateCombo = false;
                FixedRateValue = decimal.Zero;
                IsCheckedFixedRateCheckedBox = false;
                IsCheckedFixedCostCheckBox = false;
				#endregion
				#region
				// A new method starts with a single blank entry row. Its RowID is 0 because the
				// counter was reset above.
				GetBlankInventoryItemEntry();
				#endregion
                eventOpenAddForm?.Invoke(isEditForm);
            }
        }

        /// <summary>
        /// <para>GetCourierTypeList method is used to set Courier list.</para>
        /// </summary>
        private void GetCourierTypeList()
        {
            try
            {
                // Built from the descriptions of the CourierType enum. A failure is shown in a
                // dialog and leaves CourierList unset.
                CourierList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<CourierType>());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>FilterDeliveryMethods method is used to filter Inactive Sales Order grid.</para>
        /// </summary>
        private void FilterDeliveryMethods()
        {
            // Toggles the filter and the tooltip together. When inactive rows are hidden the
            // tooltip offers to show them, and the reverse. The list is then reloaded with the new
            // filter.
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
            GetDeliveryMethods();
        }

        /// <summary>
        /// <para>DeleteDeliveryMethods method is used to delete the Delivery Methods.</para>
        /// </summary>
        private async void DeleteDeliveryMethods()
        {
            try
            {
                // Deleting needs a selected method with a code. A blank selection does nothing and
                // shows no prompt.
                if (SelectedDeliveryMethodEntity != null && SelectedDeliveryMethodEntity.DelMethodCode != null)
                {
                    // A "No" answer stops before any database call.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    // The delete is awaited before the reload, so the refreshed list no longer
                    // contains the removed method.
                    await _deliveryMethodsDb.DeleteDeliveryMethod(SelectedDeliveryMethodEntity.DelMethodCode);
                    GetDeliveryMethods();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>SetSearchRowSelected method is used to searched row selected.</para>
        /// </summary>
        private void SetSearchRowSelected()
        {
            // The search is case-insensitive. A row is selected only when at least one code or
            // description starts with the text. With no such row, or with empty text, the
            // selection is left unchanged.
            if (!string.IsNullOrEmpty(SearchText) && DeliveryMethodsEntity.Where(a => a.DelMethodCode.ToLower().StartsWith(SearchText.ToLower()) || a.DelMethodDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
            {
                // The row picked is the first in list order whose code or description contains the
                // text anywhere. With "ex" and codes "NEXT" then "EXPRESS", "EXPRESS" passes the
                // prefix test, but "NEXT" is the row selected.
                SelectedDeliveryMethodEntity = DeliveryMethodsEntity.Where(a => a.DelMethodCode.ToLower().Contains(SearchText.ToLower()) || a.DelMethodDesc.ToLower().Contains(SearchText.ToLower())).FirstOrDefault();
            }
        }

        /// <summary>
        /// <para>GetFilesDeliveryMethods method is used to get configured files.</para>
        /// </summary>
        private async void GetFilesDeliveryMethods(string delMethodCode)
        {
            try
            {
                // The loaded files replace the collection. Files added in the form before this
                // load finishes are dropped.
                var deliveryMethodsFiles = await _deliveryMethodsDb.GetFilesDeliveryMethods(delMethodCode);
                DeliveryMethodsFEntity = new ObservableCollection<DeliveryMethodsFEntity>(deliveryMethodsFiles);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>GetRateServicesAndBillingDeliveryMethods method is used to get configured Rates and Billing data.</para>
        /// </summary>
        private async Task GetRateServicesAndBillingDeliveryMethods(string delMethodCode)
        {
            try
            {
                // Each returned row is one tier of one rate service. A service with three tiers
                // appears three times, with the same service fields each time.
                var deliveryMethodTiredRates = await _deliveryMethodsDb.GetRateServicesAndBillingDeliveryMethods(delMethodCode);
                RateServicesAndBilling = new ObservableCollection<DisplayDeliveryMethodRateServicesAndBillingEntity>(deliveryMethodTiredRates);
                // One row per service is taken, the first of its group, ordered by service id.
                // Three rows for service 4 and two for service 7 give two service rows, 4 and 7.
                var groupRatesServicesAndBilling = RateServicesAndBilling.GroupBy(x => x.DelMethodRateService).Select(x => x.First()).OrderBy(x => x.DelMethodRateService);

                // Only the first service's tiers are copied into the visible grid. The tiers of
                // every service go into the backup below.
                var isFirstEntryOfTieredBilling = true;
                InventoryItemsEntities.Clear();
                RateBillingEntities.Clear();
                RateBillingBackupEntities.Clear();

                foreach (var item in groupRatesServicesAndBilling)
                {                    
                    // A loaded row's RowID is its stored service id, which keeps the tier rows
                    // linked to it through DelMethodRateService.
                    InventoryItemsEntities.Add(new DeliveryMethodRatesServicesEntity
                    {
                        RowID = item.DelMethodRateService,
                        PartNumber = item.PartNumber,
                        Description = item.Description,
                        BillingMethodsDescription = CommonFunctions.GetDescription((DeliveryCostBillingMethodEnum)item.BillingMethods),
                        TaxCode = item.TaxCode,
                        MinCharge = item.MinCharge,
                        DeliveryRateType = item.DeliveryRateType,
                    });
                    // The counter counts loaded services and does not follow their ids. Services
                    // with ids 5 and 9 leave it at 2, so the blank row added next gets RowID 2.
                    _rowIdCounter += 1;

                    // This flag limits the visible tiers to the first service. The selection of
                    // the first row afterwards rebuilds them from the backup anyway.
                    if (isFirstEntryOfTieredBilling)
                    {
                        foreach (var taxedBilling in RateServicesAndBilling.Where(x => x.DelMethodRateService == item.DelMethodRateService).ToList())
                        {
                            RateBillingEntities.Add(new DeliveryMethodRateBillingEntity
                            {
                                DeliveryMethodRateBilling = taxedBilling.DeliveryMethodRateBilling,
                                DelMethodRateService = taxedBilling.DelMethodRateService,
                                From = Convert.ToDecimal(taxedBilling.From),
                                To = Convert.ToDecimal(taxedBilling.To),
                                Amount = Convert.ToDecimal(taxedBilling.Amount)
                            });
                        }
                        isFirstEntryOfTieredBilling = false;
                    }
                }
                // The backup receives every tier row of the method, including its database key,
                // and is the collection that is saved.
                foreach (var item in RateServicesAndBilling.ToList())
                {
                    RateBillingBackupEntities.Add(new DeliveryMethodRateBillingEntity
                    {
                        DeliveryMethodRateBilling = item.DeliveryMethodRateBilling,
                        DelMethodRateService = item.DelMethodRateService,
                        From = Convert.ToDecimal(item.From),
                        To = Convert.ToDecimal(item.To),
                        Amount = Convert.ToDecimal(item.Amount)
                    });
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>FillRateBillingOnSelectionChangeOfRateService method is used to get Rate Billing data on selected Item.</para>
        /// </summary>
        private void FillRateBillingOnSelectionChangeOfRateService()
        {
            // Appends the selected service's tiers to the visible grid without clearing it first,
            // so existing rows stay.
            if (SelectedInventoryItemEntity != null)
            {
                foreach (var item in RateServicesAndBilling.Where(x => x.DelMethodRateService == SelectedInventoryItemEntity.RowID).ToList())
                {
                    RateBillingEntities.Add(new DeliveryMethodRateBillingEntity
                    {
                        DeliveryMethodRateBilling = item.DeliveryMethodRateBilling,
                        DelMethodRateService = item.DelMethodRateService,
                        From = Convert.ToDecimal(item.From),
                        To = Convert.ToDecimal(item.To),
                        Amount = Convert.ToDecimal(item.Amount)
                    });
                }
            }
        }

        /// <summary>
        /// <para>EnableCourierIntegration method is used to set the data as blank while Couiter integration checkbox is unchecked.</para>
        /// </summary>
        private void EnableCourierIntegration()
        {
            // Blanks every courier field, including the courier option and service type. Each
            // setter also clears the test result.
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
            TextCourierPrefix = string.Empty;
            SelectedCourierOption = string.Empty;
            SelectedServiceType = string.Empty;
        }
        
        /// <summary>
        /// <para>OpenServiceTypePicker method is used to open Service Type Picker.</para>
        /// </summary>
        private void OpenServiceTypePicker()
        {
            // With no handler attached, the command does nothing.
            if(eventOpenServiceTypeForm != null)
            {
                eventOpenServiceTypeForm();
            }
        }

        /// <summary>
        /// <para>AddDelieryMethodsFiles method is used to add delivery methods files.</para>
        /// </summary>
        private void AddDelieryMethodsFiles()
        {
            try
            {
                // Several files can be chosen at once, and each one goes through AddFiles
                // separately.
                var dialog = new OpenFileDialog();
                dialog.Multiselect = true;
                dialog.Filter = "All files(*.*) | *.*";
                dialog.Title = "Select File to Add...";
                var xResult = dialog.ShowDialog();
                // Cancelling the dialog leaves the result false or null, and nothing is added.
                if (xResult.GetValueOrDefault(false) == true)
                {
                    // Each file's errors are shown and handled inside AddFiles, so one rejected
                    // file does not stop the rest.
                    foreach (var item in dialog.FileNames)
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

        /// <summary>
        /// <para>AddFiles method is used to add selecetd files in the grid.</para>
        /// </summary>
        private void AddFiles(string openFileLocations)
        {
            try
            {
                // When encryption is switched on, a password is required before any file is read.
                if (IsVisiblePassword == true && PasswordValue.Trim() == string.Empty)
                {
                    throw new InvalidUserOperationException("Please Enter Password for Encryption.");
                }

                string _oSource = openFileLocations;
                // The limit is in kilobytes, rounded. 10,240,000 bytes is exactly 10000 KB and is
                // accepted. 10,241,000 bytes is about 10000.98 KB, which rounds to 10001 and is
                // rejected.
                double _fileSizeInByte = new System.IO.FileInfo(_oSource).Length;
                System.IO.FileInfo _oInfo = new System.IO.FileInfo(openFileLocations);
                if (System.IO.File.Exists(openFileLocations) == false)
                {
                    throw new InvalidUserOperationException("File not found or access is denied.");
                }

                if (Convert.ToInt64(Math.Round(_fileSizeInByte / 1024)) > 10000)
                {
                    throw new InvalidUserOperationException("File Size Maximum is 10MB.");
                }

                // File names are compared trimmed and case-insensitively, so "Rates.PDF" matches
                // an existing "rates.pdf". Agreeing to overwrite removes the old entry before the
                // new one is added.
                foreach (var item in DeliveryMethodsFEntity.ToList())
                {
                    if (_oInfo.Name.Trim().ToLower() == item.FileName.Trim().ToLower())
                    {
                        if (MessageBox.Show("Overwrite Existing File?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                        {
                            DeliveryMethodsFEntity.Remove(item);
                        }
                        else
                        {
                            // Declining the overwrite skips only this file. The caller goes on
                            // with the next selected file.
                            return;
                        }
                    }
                }

                // The whole file is read into memory and kept in the entity as bytes. Nothing
                // refers back to the path after this.
                byte[] bImage = File.ReadAllBytes(_oSource);
                // Bytes are encrypted with the password only while the password box is shown and
                // filled. Otherwise they are stored as read.
                if (IsVisiblePassword == true && PasswordValue.Trim() != string.Empty)
                {
                    EncryptionSHA512 encryptSHA512 = new EncryptionSHA512();
                    bImage = encryptSHA512.EncryptOrDecrypt(bImage, PasswordValue, EncryptionSHA512.CryptoAction.ActionEncrypt);
                }

                DeliveryMethodsFEntity _deliveryMethodsFEntity = new DeliveryMethodsFEntity();
                _deliveryMethodsFEntity.FileName = _oInfo.Name;
                _deliveryMethodsFEntity.DateModified = new System.IO.FileInfo(_oSource).LastWriteTime;
                // The extension without its dot, in upper case, becomes the type. A file with no
                // extension gives an empty type.
                _deliveryMethodsFEntity.Type = System.IO.Path.GetExtension(_oSource).TrimStart('.').ToUpper();
                _deliveryMethodsFEntity.Size = new System.IO.FileInfo(_oSource).Length;
                _deliveryMethodsFEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                _deliveryMethodsFEntity.IsEncrypted = false;
                _deliveryMethodsFEntity.ImgFile = bImage;
                // The file is stamped with the code currently typed. A later change of code also
                // updates it through the TextDeliveryMethodCode setter.
                _deliveryMethodsFEntity.DelMethodCode = TextDeliveryMethodCode;
                DeliveryMethodsFEntity.Add(_deliveryMethodsFEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>ExtractOrEjectDeliveryMethodFiles method is used to extract Delivery Methods file.</para>
        /// </summary>
        private void ExtractOrEjectDeliveryMethodFiles(bool isWithEject)
        {
            try
            {
                // Needs at least one selected file. With encryption on, it also needs a password
                // before the folder dialog is shown.
                if (SelectedDeliveryMethodsFileEntity != null && SelectedDeliveryMethodsFileEntity.Count > 0)
                {
                    if (IsVisiblePassword == true && PasswordValue.Trim() == string.Empty)
                    {
                        System.Windows.MessageBox.Show("Please Enter Password for Encryption.", SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
                        return;
                    }

                    Forms.FolderBrowserDialog dialog = new Forms.FolderBrowserDialog();
                    dialog.Description = "Please select location to save extracted files:";
                    // Cancelling the folder dialog writes nothing.
                    if (dialog.ShowDialog() == Forms.DialogResult.OK)
                    {
                        string xFolderLocation = dialog.SelectedPath;
                        foreach (var item in SelectedDeliveryMethodsFileEntity.ToList())
                        {
                            string xFileLocation = string.Empty;
                            // A backslash is added only when the chosen folder does not already
                            // end with one. "C:\Out" and "C:\Out\" both give "C:\Out\name.pdf".
                            if (xFolderLocation.EndsWith("\\"))
                            {
                                xFileLocation = xFolderLocation + item.FileName;
                            }
                            else
                            {
                                xFileLocation = xFolderLocation + "\\" + item.FileName;
                            }
                            // Eject writes the file and then removes it from the list. Plain
                            // extract leaves the list unchanged.
                            if (isWithEject)
                            {
                                ExtractFiles(item.FileName, xFileLocation, item.ImgFile, true);
                            }
                            else
                            {
                                ExtractFiles(item.FileName, xFileLocation, item.ImgFile, false);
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
        /// <para>EncryptDeliveryMethodsFiles method is used to encrypt Delivery Methods files.</para>
        /// </summary>
        private void EncryptDeliveryMethodsFiles()
        {
            // Hiding the password box keeps the typed password but stops it being used. Showing
            // the box again starts from an empty password.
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
        /// <para>ExtractFiles method is used to extract content and write into to files.</para>
        /// </summary>
        private void ExtractFiles(string originalFileName, string newFileLocation, byte[] imageFile, bool withEject = false)
        {
            try
            {
                byte[] bImage = imageFile;

                // Decrypt the data                
                if (IsVisiblePassword == true && PasswordValue.Trim() != string.Empty)
                {
                    // Bytes are decrypted only when the password box is shown and filled,
                    // mirroring the encryption test in AddFiles. Otherwise the stored bytes are
                    // written as they are.
                    EncryptionSHA512 encryptSHA512 = new EncryptionSHA512();
                    bImage = encryptSHA512.EncryptOrDecrypt(bImage, PasswordValue, EncryptionSHA512.CryptoAction.ActionDecrypt);
                }

                int iArrSize = bImage.Length;
                // FileMode.Create replaces any file of the same name in the target folder without
                // asking.
                System.IO.FileStream oFileStream = new System.IO.FileStream(newFileLocation, System.IO.FileMode.Create, System.IO.FileAccess.Write);
                oFileStream.Write(bImage, 0, iArrSize);
                oFileStream.Close();
                if (withEject)
                {
                    // Ejecting removes only the file just written from the list.
                    DeliveryMethodsFEntity.Remove(DeliveryMethodsFEntity.FirstOrDefault(f => f.FileName == originalFileName));
                }
              
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>DeleteDeliveryMethodFiles method is used to delete the files.</para>
        /// </summary>
        private void DeleteDeliveryMethodFiles()
        {
            try
            {
                // Removes the selected files from the list only. Nothing reaches the database
                // until the method is saved.
                if (SelectedDeliveryMethodsFileEntity != null && SelectedDeliveryMethodsFileEntity.Count > 0)
                {
                    // The loop runs over a copy of the selection, in case removing rows from the
                    // bound list changes the selection while it is walked.
                    foreach (var item in SelectedDeliveryMethodsFileEntity.ToList())
                    {
                        DeliveryMethodsFEntity.Remove(item);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>DeleteDeliveryMethodFilesFromOverwrite method is used to delete delivery methods file after overwrite</para>
        /// </summary>
        private void DeleteDeliveryMethodFilesFromOverwrite(string fileName)
        {
            // The given name is compared against each trimmed, lower-cased file name, so the
            // caller is expected to pass it already in lower case.
            foreach (var item in DeliveryMethodsFEntity)
            {
                if (fileName == item.FileName.Trim().ToLower())
                {
                    DeliveryMethodsFEntity.Remove(item);
                }
            }
        }

        /// <summary>
        /// <para>DeleteInventoryItem method is used to delete selected Item.</para>
        /// </summary>
        private void DeleteInventoryItem()
        {
            try
            {
                // The blank entry row, whose part number is empty, cannot be deleted.
                if (SelectedInventoryItemEntity != null && SelectedInventoryItemEntity.PartNumber.Length > 0)
                {
                    InventoryItemsEntities.Remove(SelectedInventoryItemEntity);

                    // When the last real row is removed, a new blank entry row is added, so the
                    // grid always keeps a row to type into.
                    if (InventoryItemsEntities != null && InventoryItemsEntities.Count == 0)
                    {
                        GetBlankInventoryItemEntry();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>CheckMandatoryFieldsValidation method is used to check the Mandatory field value while saving the data.</para>
        /// </summary>
        private List<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            // Collects one entry for each optional field that is configured as mandatory and left
            // null or empty. The label comes from configuration and the control name matches the
            // bound property.
            List<MandatoryFieldsDetail> mandatoryFieldsDetailList = new List<MandatoryFieldsDetail>();
            try
            {
                // With no configuration row, no field is mandatory and the result is null.
                if (DeliveryMethodsOptEntity != null)
                {
                    MandatoryFieldsDetail mandatoryFieldsDetailEntity = new MandatoryFieldsDetail();
                    if (DeliveryMethodsOptEntity.IsDelMethod1)
                    {
                        if (Field1Text == null || Field1Text == string.Empty)
                        {
                            mandatoryFieldsDetailEntity =
                                new MandatoryFieldsDetail
                                {
                                    LabelText = DeliveryMethodsOptEntity.DelMethod1,
                                    ControlName = "Field1Text",
                                    ControlType = ControlType.TextBox
                                };
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetailEntity);
                        }
                    }

                    if (DeliveryMethodsOptEntity.IsDelMethod2)
                    {                      
                        if (Field2Text == null || Field2Text == string.Empty)
                        {
                            mandatoryFieldsDetailEntity =
                              new MandatoryFieldsDetail
                              {
                                  LabelText = DeliveryMethodsOptEntity.DelMethod2,
                                  ControlName = "Field2Text",
                                  ControlType = ControlType.TextBox
                              };
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetailEntity);
                        }
                    }
                  
                    if (DeliveryMethodsOptEntity.IsDelMethod3)
                    {                    
                        if (Field3Text == null || Field3Text == string.Empty)
                        {
                            mandatoryFieldsDetailEntity =
                              new MandatoryFieldsDetail
                              {
                                  LabelText = DeliveryMethodsOptEntity.DelMethod3,
                                  ControlName = "Field3Text",
                                  ControlType = ControlType.TextBox
                              };
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetailEntity);
                        }
                    }
             
                    if (DeliveryMethodsOptEntity.IsDelMethod4)
                    {                     
                        if (Field4Text == null || Field4Text == string.Empty)
                        {
                            mandatoryFieldsDetailEntity =
                              new MandatoryFieldsDetail
                              {
                                  LabelText = DeliveryMethodsOptEntity.DelMethod4,
                                  ControlName = "Field4Text",
                                  ControlType = ControlType.TextBox
                              };
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetailEntity);
                        }
                    }

                    if (DeliveryMethodsOptEntity.IsDelMethod5)
                    {                    
                        if (Field5Text == null || Field5Text == string.Empty)
                        {
                            mandatoryFieldsDetailEntity =
                              new MandatoryFieldsDetail
                              {
                                  LabelText = DeliveryMethodsOptEntity.DelMethod5,
                                  ControlName = "Field5Text",
                                  ControlType = ControlType.TextBox
                              };
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetailEntity);
                        }
                    }
                    
                    if (DeliveryMethodsOptEntity.IsDelMethod6)
                    {
                        if (Field6Text == null || Field6Text == string.Empty)
                        {
                            mandatoryFieldsDetailEntity =
                              new MandatoryFieldsDetail
                              {
                                  LabelText = DeliveryMethodsOptEntity.DelMethod6,
                                  ControlName = "Field6Text",
                                  ControlType = ControlType.TextBox
                              };
                            mandatoryFieldsDetailList.Add(mandatoryFieldsDetailEntity);
                        }
                    }
                }

                // An empty list is returned as null. Callers therefore treat null as "nothing
                // missing", and an error inside also returns null.
                if (mandatoryFieldsDetailList.Count > 0)
                {
                    return mandatoryFieldsDetailList;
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
        /// <para>CollectOptionalFieldsAndCourierSetUpAndNotesData method is used to collect the delivery methods filed values.</para>
        /// </summary>
        private DeliveryMethodsEntity CollectOptionalFieldsAndCourierSetUpAndNotesData(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            #region add deliver method entry
            // Builds the header record of the method from the form fields. Null text becomes empty
            // text in most places.
            DeliveryMethodsEntity _deliveryMethodsEntity = new DeliveryMethodsEntity();
            // Summary ticked stores false and detail stores true.
            _deliveryMethodsEntity.IsDisplay = IsCheckedSummary ? false: true;
            _deliveryMethodsEntity.DelMethodCode = TextDeliveryMethodCode;
            _deliveryMethodsEntity.DelMethodDesc = TextDeliveryMethodDesc == null ? string.Empty : TextDeliveryMethodDesc;
            // The list is non-null only when a configuration row existed, so
            // DeliveryMethodsOptEntity is safe to read inside this branch.
            if (mandatoryFieldsDetailList != null)
            {
                if (DeliveryMethodsOptEntity.IsDelMethod1)
                {
                    if (Field1Text == null || Field1Text == string.Empty)
                    {
                        // A mandatory field left empty takes the ControlValue of its entry in the
                        // list. The entries are built here without that value, so it is whatever
                        // was set on them after the mandatory-fields dialog was raised.
                        _deliveryMethodsEntity.Field1 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field1Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        _deliveryMethodsEntity.Field1 = Field1Text == null ? string.Empty : Field1Text;
                    }
                }
                else
                {
                    _deliveryMethodsEntity.Field1 = Field1Text == null ? string.Empty : Field1Text;
                }

                if (DeliveryMethodsOptEntity.IsDelMethod2)
                {
                    if (Field2Text == null || Field2Text == string.Empty)
                    {
                        _deliveryMethodsEntity.Field2 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field2Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        _deliveryMethodsEntity.Field2 = Field2Text == null ? string.Empty : Field2Text;
                    }
                }
                else
                {
                    _deliveryMethodsEntity.Field2 = Field2Text == null ? string.Empty : Field2Text;
                }

                if (DeliveryMethodsOptEntity.IsDelMethod3)
                {
                    if (Field3Text == null || Field3Text == string.Empty)
                    {
                        _deliveryMethodsEntity.Field3 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field3Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        _deliveryMethodsEntity.Field3 = Field3Text == null ? string.Empty : Field3Text;
                    }
                }
                else
                {
                    _deliveryMethodsEntity.Field3 = Field3Text == null ? string.Empty : Field3Text;
                }

                if (DeliveryMethodsOptEntity.IsDelMethod4)
                {
                    if (Field4Text == null || Field4Text == string.Empty)
                    {
                        _deliveryMethodsEntity.Field4 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field4Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        _deliveryMethodsEntity.Field4 = Field4Text == null ? string.Empty : Field4Text;
                    }
                }
                else
                {
                    _deliveryMethodsEntity.Field4 = Field4Text == null ? string.Empty : Field4Text;
                }

                if (DeliveryMethodsOptEntity.IsDelMethod5)
                {
                    if (Field5Text == null || Field5Text == string.Empty)
                    {
                        _deliveryMethodsEntity.Field5 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field5Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        _deliveryMethodsEntity.Field5 = Field5Text == null ? string.Empty : Field5Text;
                    }
                }
                else
                {
                    _deliveryMethodsEntity.Field5 = Field5Text == null ? string.Empty : Field5Text;
                }

                if (DeliveryMethodsOptEntity.IsDelMethod6)
                {
                    if (Field6Text == null || Field6Text == string.Empty)
                    {
                        _deliveryMethodsEntity.Field6 = mandatoryFieldsDetailList.Where(a => a.ControlName == "Field6Text").Select(x => x.ControlValue).FirstOrDefault();
                    }
                    else
                    {
                        _deliveryMethodsEntity.Field6 = Field6Text == null ? string.Empty : Field6Text;
                    }
                }
                else
                {
                    _deliveryMethodsEntity.Field6 = Field6Text == null ? string.Empty : Field6Text;
                }
            }
            else
            {
                // Without any missing mandatory fields, each value is saved as typed, with null
                // becoming empty text.
                _deliveryMethodsEntity.Field1 = Field1Text == null ? string.Empty : Field1Text;
                _deliveryMethodsEntity.Field2 = Field2Text == null ? string.Empty : Field2Text;
                _deliveryMethodsEntity.Field3 = Field3Text == null ? string.Empty : Field3Text;
                _deliveryMethodsEntity.Field4 = Field4Text == null ? string.Empty : Field4Text;
                _deliveryMethodsEntity.Field5 = Field5Text == null ? string.Empty : Field5Text;
                _deliveryMethodsEntity.Field6 = Field6Text == null ? string.Empty : Field6Text;
            }
          
            // The inactive flag is taken from the form's checkbox, not from the list filter
            // IsInactive.
            _deliveryMethodsEntity.IsInactive = IsInactiveChecked;
            _deliveryMethodsEntity.IsEnableEnvironment = IsCheckedCourierIntegration;
            // With courier integration on, the courier values are saved as entered. With it off
            // they are blanked, so data left in hidden fields is not stored.
            if (IsCheckedCourierIntegration)
            {
                _deliveryMethodsEntity.CourierOption = string.IsNullOrEmpty(SelectedCourierOption) ? string.Empty : SelectedCourierOption;
                _deliveryMethodsEntity.IsInvoiceAsWaybill = IsCheckedWaybillNumber;
                _deliveryMethodsEntity.CourierSenderAccNo = string.IsNullOrEmpty(TextSenderAccNo)? string.Empty: TextSenderAccNo;
                _deliveryMethodsEntity.CourierSenderContactPerson = string.IsNullOrEmpty(TextSenderContactPerson) ? string.Empty : TextSenderContactPerson;
                _deliveryMethodsEntity.CourierSenderCompany = string.IsNullOrEmpty(TextSenderCompany) ? string.Empty : TextSenderCompany;
                _deliveryMethodsEntity.CourierSenderAdd1 = string.IsNullOrEmpty(TextStreet) ? string.Empty : TextStreet;
                _deliveryMethodsEntity.CourierSenderAdd4 = string.IsNullOrEmpty(TextCity) ? string.Empty : TextCity;
                _deliveryMethodsEntity.CourierSenderAdd5 = string.IsNullOrEmpty(TextPostalCode) ? string.Empty : TextPostalCode;
                _deliveryMethodsEntity.CourierSenderWebsite = string.IsNullOrEmpty(TextSenderWebSite) ? string.Empty : TextSenderWebSite;
                _deliveryMethodsEntity.CourierSenderWorkTel = string.IsNullOrEmpty(TextSenderWorkTel) ? string.Empty : TextSenderWorkTel;
                _deliveryMethodsEntity.CourierServiceType = string.IsNullOrEmpty(SelectedServiceType) ? string.Empty : SelectedServiceType;
                _deliveryMethodsEntity.CourierStoreCode = string.IsNullOrEmpty(TextStoreCode) ? string.Empty : TextStoreCode;
                _deliveryMethodsEntity.IsShipmentFromInvoice = IsCheckedAutoCreateShipment;
                // Only one document type is stored as true. Invoice stores IsSalesInvoice true and
                // IsSalesOrder false, and order stores the reverse.
                if (IsCheckedSalesInvoice)
                {
                    _deliveryMethodsEntity.IsSalesInvoice = IsCheckedSalesInvoice;
	                _deliveryMethodsEntity.IsSalesOrder = false;
                }
                else
                {
                    _deliveryMethodsEntity.IsSalesInvoice = IsCheckedSalesInvoice;
	                _deliveryMethodsEntity.IsSalesOrder = true;
                }
                // IsMethod stores true for live and false for test.
                _deliveryMethodsEntity.IsMethod = IsCheckedMethodLive ? true : false;
                _deliveryMethodsEntity.CourierPrefix = TextCourierPrefix;
            }
            else
            {
                // Courier off blanks every courier value and clears the invoice, order and live
                // flags, except IsInvoiceAsWaybill, which keeps the checkbox value.
                _deliveryMethodsEntity.CourierOption = string.Empty;
                _deliveryMethodsEntity.IsInvoiceAsWaybill = IsCheckedWaybillNumber;
                _deliveryMethodsEntity.CourierSenderAccNo = string.Empty;
                _deliveryMethodsEntity.CourierSenderContactPerson = string.Empty;
                _deliveryMethodsEntity.CourierSenderCompany = string.Empty;
                _deliveryMethodsEntity.CourierSenderAdd1 = string.Empty;
                _deliveryMethodsEntity.CourierSenderAdd4 = string.Empty;
                _deliveryMethodsEntity.CourierSenderAdd5 = string.Empty;
                _deliveryMethodsEntity.CourierSenderWebsite = string.Empty;
                _deliveryMethodsEntity.CourierSenderWorkTel = string.Empty;
                _deliveryMethodsEntity.CourierServiceType = string.Empty;
                _deliveryMethodsEntity.CourierStoreCode = string.Empty;
                _deliveryMethodsEntity.IsShipmentFromInvoice = false;
                _deliveryMethodsEntity.IsSalesInvoice = false;
	            _deliveryMethodsEntity.IsSalesOrder = false;
                _deliveryMethodsEntity.IsMethod = false;
                _deliveryMethodsEntity.CourierPrefix = string.Empty;
            }
            _deliveryMethodsEntity.AddInfo = string.IsNullOrEmpty(TextAddInfo) ? string.Empty : TextAddInfo;
            #endregion

            return _deliveryMethodsEntity;
        }

        /// <summary>
        /// <para>CollectDeliveryMethodsFilesData method is used to collect ddelivery methods files.</para>
        /// </summary>
        private List<DeliveryMethodsFEntity> CollectDeliveryMethodsFilesData()
        {
            #region add deliver method file entry
            // The current file list is copied into a new list, so later changes to the bound
            // collection do not alter what is passed to the data layer.
            List<DeliveryMethodsFEntity> deliveryMethodsFEntity = new List<DeliveryMethodsFEntity>();
            deliveryMethodsFEntity.AddRange(DeliveryMethodsFEntity);

            #endregion

            return deliveryMethodsFEntity;
        }

        /// <summary>
        /// <para>CollectDeliveryMethodsRateServicesData method is used to collect delivery methods rate services.</para>
        /// </summary>
        private List<DeliveryMethodRatesServicesEntity> CollectDeliveryMethodsRateServicesData()
        {
            #region add delivery method services
            // Only rows with a part number are saved, so the blank entry row is left out.
            List<DeliveryMethodRatesServicesEntity> deliveryMethodsRateServicesEntity = new List<DeliveryMethodRatesServicesEntity>();
            try
            {
                foreach (var item in InventoryItemsEntities)
                {
                    if (!string.IsNullOrEmpty(item.PartNumber))
                    {                    
                        // Each saved service keeps its RowID as DelMethodRateService, which
                        // matches the tag on its tier rows in the backup. BillingMethods is saved
                        // plus one, so a grid value of 0 is stored as 1.
                        deliveryMethodsRateServicesEntity.Add(new DeliveryMethodRatesServicesEntity
                        {
                            DelMethodCode = TextDeliveryMethodCode,
                            DelMethodRateService = item.RowID,
                            PartNumber = item.PartNumber,
                            BillingMethods = item.BillingMethods + 1,
                            TaxCode = item.TaxCode,
                            MinCharge = Convert.ToDecimal(item.MinCharge),
                            DeliveryRateType = item.DeliveryRateType
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            #endregion

            return deliveryMethodsRateServicesEntity;
        }

        /// <summary>
        /// <para>CollectDeliveryMethodsRateBillingData method is used to collect delivery methods data.</para>
        /// </summary>
        private List<DeliveryMethodRateBillingEntity> CollectDeliveryMethodsRateBillingData()
        {
            #region add delivery method services
            // The backup holds the tiers of every service, so all services are saved and not just
            // the one on screen. Edits in the visible grid are included only after
            // RateBillingRowDataBackup has copied them.
            List<DeliveryMethodRateBillingEntity> deliveryMethodsRateEntity = new List<DeliveryMethodRateBillingEntity>();
            deliveryMethodsRateEntity.AddRange(RateBillingBackupEntities);

            #endregion

            return deliveryMethodsRateEntity;
        }

        /// <summary>
        /// <para>SaveDeliveryMethods method is used to collect the data from View and store into Database.</para>
        /// </summary>
        private async void SaveDeliveryMethods()
        {
            // The mandatory check runs before the try block and reports its own errors. A null
            // result means nothing is missing.
            List<MandatoryFieldsDetail> mandatoryFieldsDetailList = CheckMandatoryFieldsValidation();
            try
            {
                // With courier integration on, the courier setup is validated first. A failure
                // throws, the catch below shows the message, and nothing is saved.
                if (IsCheckedCourierIntegration)
                {
                    if (!CourierSetUpValidation())
                    {
                        return;
                    }
                }

                // The dialog for missing mandatory values opens only when a handler is attached.
                // Without one, the save goes on with the empty values.
                if (mandatoryFieldsDetailList != null && mandatoryFieldsDetailList.Count > 0 && eventOpenMandatoryFieldsForm != null)
                {
                    eventOpenMandatoryFieldsForm(mandatoryFieldsDetailList);
                    // IsCancel is read straight after the handler returns, so a cancelled dialog
                    // stops the save before any data is collected.
                    if (IsCancel)
                    {
                        return;
                    }
                }
                // All four parts are gathered before the tax code check. A failed check therefore
                // discards them without any database call.
                DeliveryMethodsEntity deliveryMethodsEntity = CollectOptionalFieldsAndCourierSetUpAndNotesData(mandatoryFieldsDetailList);
                List<DeliveryMethodsFEntity> deliveryMethodsFEntity = CollectDeliveryMethodsFilesData();
                List<DeliveryMethodRatesServicesEntity> deliveryMethodsRateServicesEntity = CollectDeliveryMethodsRateServicesData();
                List<DeliveryMethodRateBillingEntity> deliveryMethodsRateEntity = CollectDeliveryMethodsRateBillingData();


                if (InventoryItemsEntities != null)
                {
                    foreach (var billingItem in InventoryItemsEntities)
                    {
                        // A row with a part number must have a tax code. Only an empty string
                        // triggers the error, not null. The reported row number is one-based, so
                        // the second row gives 2.
                        if (!string.IsNullOrEmpty(billingItem.PartNumber) && billingItem.TaxCode == string.Empty)
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.TaxCodeBlank, InventoryItemsEntities.IndexOf(billingItem) + 1));
                        }
                    }
                }

                // All four parts go to the data layer in one call. The form closes only after that
                // call has finished without an exception.
                await _deliveryMethodsDb.AddDeliveryMethods(deliveryMethodsEntity, deliveryMethodsFEntity, deliveryMethodsRateServicesEntity, deliveryMethodsRateEntity);
                // After closing, the list and the optional-field configuration are reloaded
                // without awaiting, so the grid refreshes a little later.
                CloseAddForm();
                GetDeliveryMethods();
                GetDeliveryMethodsFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>CourierSetUpValidation method is used to check the validation.</para>
        /// </summary>
        private bool CourierSetUpValidation()
        {
            // Either throws with a message for the first failing rule or returns true. No path
            // through here returns false, because ValidateFields throws rather than returning
            // false.
            if (IsCheckedCourierIntegration)
            {
                if (string.IsNullOrEmpty(SelectedCourierOption)) //if courier option list has value
                {
                    throw new InvalidUserOperationException(SystemVariables.CourierOptionValidation);
                }

                // Only this one courier option has prefix, service type and sender checks. Any
                // other chosen option passes once a courier is selected.
                if (SelectedCourierOption == "Dawn Wing") 
                {
                    if (string.IsNullOrEmpty(TextCourierPrefix))
                    {
                        throw new InvalidUserOperationException(String.Format(SystemVariables.CourierBlankValidation, "Prefix Setting"));
                    }
                    // The prefix may be at most two characters, so "AB" passes and "ABC" is
                    // rejected.
                    if (TextCourierPrefix.Length > 2)
                    {
                        throw new InvalidUserOperationException(String.Format(SystemVariables.CourierCharacterLimitValidation, "Prefix Setting", 2));
                    }
                    if (string.IsNullOrEmpty(SelectedServiceType))
                    {
                        throw new InvalidUserOperationException(String.Format(SystemVariables.CourierServiceTypeValidation));
                    }
                    // The sender fields are checked in a fixed order, and the first blank or
                    // too-long one raises the error. Each call gives the label shown in the
                    // message and the largest allowed length.
                    if (!ValidateFields(TextSenderAccNo, "Account Number", 20 ))
                    {
                        return false;
                    }
                    if (!ValidateFields(TextSenderContactPerson, "Contact Person", 20))
                    {
                        return false;
                    }
                    if (!ValidateFields(TextSenderWorkTel, "Work Telephone", 15))
                    {
                        return false;
                    }
                    if (!ValidateFields(TextSenderWebSite, "Site Code", 15))
                    {
                        return false;
                    }
                    if (!ValidateFields(TextStoreCode, "Store Code", 50))
                    {
                        return false;
                    }
                    if (!ValidateFields(TextSenderCompany, "Company", 30))
                    {
                        return false;
                    }
                    if (!ValidateFields(TextStreet, "Street", 30))
                    {
                        return false;
                    }
                    if (!ValidateFields(TextCity, "City", 30))
                    {
                        return false;
                    }
                    // The postal code allows up to six characters, so "1234567" is rejected.
                    if (!ValidateFields(TextPostalCode, "Postal Code", 6))
                    {
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Throws for null or empty text or text longer than maxLength, and returns true otherwise.
        /// With maxLength 15, a 16-character telephone number is rejected. Callers cannot receive
        /// false.
        /// </summary>
        private bool ValidateFields(string field, string fieldName, int maxLength)
        {
            if (string.IsNullOrEmpty(field))
            {
                throw new InvalidUserOperationException(String.Format(SystemVariables.CourierSenderBlankValidation,fieldName));
            }
            if (field.Length > maxLength)
            {
                throw new InvalidUserOperationException(String.Format(SystemVariables.CourierSenderCharacterLimitValidation,fieldName, maxLength));
            }

            return true;
        }

        /// <summary>
        /// <para>UpdateDeliveryMethod method is used to collect the data from View and update into Database.</para>
        /// </summary>
        private async void UpdateDeliveryMethod()
        {
            // Follows the same steps as SaveDeliveryMethods: mandatory check, courier validation,
            // optional dialog, collection and tax code check. Only the final data call differs.
            List<MandatoryFieldsDetail> mandatoryFieldsDetailList = CheckMandatoryFieldsValidation();
            try
            {
                if (IsCheckedCourierIntegration)
                {
                    if (!CourierSetUpValidation())
                    {
                        return;
                    }
                }
                if (mandatoryFieldsDetailList != null && mandatoryFieldsDetailList.Count > 0 && eventOpenMandatoryFieldsForm != null)
                {
                    eventOpenMandatoryFieldsForm(mandatoryFieldsDetailList);
                    if (IsCancel)
                    {
                        return;
                    }
                }

                DeliveryMethodsEntity deliveryMethodsEntity = CollectOptionalFieldsAndCourierSetUpAndNotesData(mandatoryFieldsDetailList);
                List<DeliveryMethodsFEntity> deliveryMethodsFEntity = CollectDeliveryMethodsFilesData();
                List<DeliveryMethodRatesServicesEntity> deliveryMethodsRateServicesEntity = CollectDeliveryMethodsRateServicesData();
                List<DeliveryMethodRateBillingEntity> deliveryMethodsRateEntity = CollectDeliveryMethodsRateBillingData();

                if (InventoryItemsEntities != null)
                {
                    foreach (var billingItem in InventoryItemsEntities)
                    {
                        if (!string.IsNullOrEmpty(billingItem.PartNumber) && billingItem.TaxCode == string.Empty)
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.TaxCodeBlank, InventoryItemsEntities.IndexOf(billingItem) + 1));
                        }
                    }
                }

                // The old code is passed as well, so the record is matched on the key it had when
                // the form opened even if the code field was changed.
                await _deliveryMethodsDb.UpdateDeliveryMethods(deliveryMethodsEntity, deliveryMethodsFEntity, deliveryMethodsRateServicesEntity, deliveryMethodsRateEntity, OldDeliveryMethodCode);
                CloseAddForm();
                GetDeliveryMethods();
                GetDeliveryMethodsFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>CloseAddForm method is used to close form.</para>
        /// </summary>
        public void CloseAddForm()
        {
            // Raises the close event. It does nothing when the view has not subscribed.
            eventCloseAddForm?.Invoke();
        }

        /// <summary>
        /// <para>GetBlankInventoryItemEntry mehod is used to add blank Item data.</para>
        /// </summary>
        public void GetBlankInventoryItemEntry()
        {
            try
            {
                // The blank entry row takes the current counter value as its RowID, and the
                // counter then moves up by one. BillingMethods -1 marks that no billing method is
                // chosen, which keeps the tier tab disabled.
                InventoryItemsEntities.Add(new DeliveryMethodRatesServicesEntity
                {
                    RowID = _rowIdCounter++,
                    PartNumber = string.Empty,
                    Description = string.Empty,
                    BillingMethods = -1,
                    TaxCode = string.Empty,
                    MinCharge = Convert.ToDecimal(0),
                });
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>PickInventoryItem method is used to pick up the item.</para>
        /// </summary>
        public void PickInventoryItem(string partNumber = "")
        {
            // With no picker handler attached, nothing happens.
            if (eventOpenInventoryPickerForm != null)
            {
                // The handler opens the inventory picker for the given part number and returns
                // whether a part was picked.
                bool flag = eventOpenInventoryPickerForm(partNumber);

                // The part number is cleared only when called from outside PickInventory and the
                // picker returned false, for example when a typed part number was not accepted.
                if (!inventoryPickerOpenFlag)
                {
                    if (!flag)
                    {
                        SelectedInventoryItemEntity.PartNumber = string.Empty;
                    }
                }
            }
        }

        /// <summary>
        /// <para>PickInventory method is used to set the PArt Number value.</para>
        /// </summary>
        public async void PickInventory()
        {
            // The flag is raised around the call so that a cancelled pick from the command does
            // not wipe the part number already on the row.
            inventoryPickerOpenFlag = true;
            PickInventoryItem("");
            inventoryPickerOpenFlag = false;
        }

        public void CheckForRateBillingGridEnable()
        {
            if (SelectedInventoryItemEntity != null)
            {
                // The tier grid is enabled only when a billing method is chosen that is neither -1
                // (none) nor 0, and a tax code is set. For example, 1 with tax code "T1" enables
                // it, while 0 with the same tax code does not.
                var isRateBillingEnabled = SelectedInventoryItemEntity.BillingMethods != -1 && SelectedInventoryItemEntity.BillingMethods != 0 && SelectedInventoryItemEntity.TaxCode != string.Empty;
                IsRateBillingTabEnabled = isRateBillingEnabled;
            }
        }

        /// <summary>
        /// <para>PickTaxCode method is used to set the TAX cpde value and show in the grid.</para> 
        /// </summary>
        public void PickTaxCode()
        {
           // Runs the picker only when a handler is attached, then rechecks the tier tab.
           // PickTaxCodeItem performs the same recheck.
           if (eventOpenTaxCodePickerForm != null)
           {
               PickTaxCodeItem("");
           }
            CheckForRateBillingGridEnable();
        }

        /// <summary>
        /// <para>PickTaxCodeItem method is used to pick up the tax code value.</para>
        /// </summary>
        public void PickTaxCodeItem(string taxCode = "")
        {
            // The tax code chosen in the picker is written to the row by the handler. The recheck
            // that follows reflects the row as it is once the handler returns.
            if (eventOpenTaxCodePickerForm != null)
            {
               eventOpenTaxCodePickerForm(taxCode);
            }
            CheckForRateBillingGridEnable();
        }

        /// <summary>
        /// <para>SelectedValueChangeBillingMethod method is used to set the value of BIlling Method based on the selection.</para>
        /// </summary>
        private void SelectedValueChangeBillingMethod()
        {
            // Rebuilds the rate checkbox states from the selected row's billing method, then
            // clears the visible tiers. The caller reloads them after this.
            if (SelectedInventoryItemEntity != null)
            {
                // At -1, no billing method has been chosen, and the checkboxes keep their current
                // state except for the blank-row reset below.
                if (SelectedInventoryItemEntity.BillingMethods != -1)
                {
                    // The stored value is one lower than the enum value, so a row value of 0 lands
                    // in case 1.
                    switch (SelectedInventoryItemEntity.BillingMethods + 1)
                    {
                        // The first billing method forces fixed rate: its box is ticked and
                        // locked, the amount input is enabled, and the tier tab is disabled.
                        case 1:
                            IsEnabledFixedRateCheckedBox = false;
                            IsCheckedFixedRateCheckedBox = true;
                            IsEnabledFixedRateCombo = true;
                            IsEnabledFixedCostCheckBox = false;
                            IsCheckedFixedCostCheckBox = false;
                            IsEnabledVariableCostCheckBox = false;
                            IsCheckedVariableCostCheckBox = false;
                            IsRateBillingTabEnabled = false;
                            break;

                        // Any other method forces fixed cost as the default, with fixed cost and
                        // variable cost both selectable. The tier tab is enabled only when a tax
                        // code is present, and otherwise keeps its previous state.
                        default:
                            IsEnabledFixedRateCheckedBox = false;
                            IsCheckedFixedRateCheckedBox = false;
                            IsEnabledFixedRateCombo = false;
                            IsEnabledFixedCostCheckBox = true;
                            IsCheckedFixedCostCheckBox = true;
                            IsEnabledVariableCostCheckBox = true;
                            IsCheckedVariableCostCheckBox = false;
                            if (SelectedInventoryItemEntity.TaxCode.Length > 0)
                            {
                                IsRateBillingTabEnabled = true;
                            }
                            break;
                    }
                    // The description shown next to the method is read from the enum value, which
                    // is the row value plus one.
                    BillingFactor = CommonFunctions.GetDescription((DeliveryCostBillingMethodEnum)(SelectedInventoryItemEntity.BillingMethods + 1));
                    // Only in add mode are the forced checkbox states written back to the row as
                    // its rate type. In edit mode the loaded rate type stays as it was.
                    if (!IsEditMode)
                    {
                        SetDeliveryMethodRateType();
                    }
                }
                // The blank entry row has every rate box unticked and disabled, whatever billing
                // method it carries.
                if (SelectedInventoryItemEntity.PartNumber != null && SelectedInventoryItemEntity.PartNumber.Length == 0)
                {
                    IsEnabledFixedRateCheckedBox = false;
                    IsCheckedFixedRateCheckedBox = false;
                    IsEnabledFixedRateCombo = false;
                    IsEnabledFixedCostCheckBox = false;
                    IsCheckedFixedCostCheckBox = false;
                    IsEnabledVariableCostCheckBox = false;
                    IsCheckedVariableCostCheckBox = false;
                }
                // The visible tiers are always cleared here. The setter of
                // SelectedInventoryItemEntity refills them from the backup right after.
                RateBillingEntities.Clear();
            }
        }

        /// <summary>
        /// <para>RateBillingRowDataBackup method is used to get the Rate and Billing data.</para>
        /// </summary>
        public void RateBillingRowDataBackup()
        {
            try
            {
                // Replaces all backup tiers of the service identified by RateServiceRowId with the
                // rows now in the visible grid. Tiers of other services are kept.
                List<DeliveryMethodRateBillingEntity> deliveryMethodRateBillingEntities = RateBillingBackupEntities.ToList();
                deliveryMethodRateBillingEntities.RemoveAll(x => x.DelMethodRateService == RateServiceRowId);

                // A new backup collection is built, so bindings to the old one see a replacement
                // rather than edits.
                RateBillingBackupEntities = new ObservableCollection<DeliveryMethodRateBillingEntity>(deliveryMethodRateBillingEntities);

                // Copied rows keep only the service id, From, To and Amount. The database key of a
                // tier is not carried over.
                foreach (var item in RateBillingEntities)
                {
                    RateBillingBackupEntities.Add(new DeliveryMethodRateBillingEntity {DelMethodRateService = RateServiceRowId, From = Convert.ToDecimal(item.From), To = Convert.ToDecimal(item.To), Amount = Convert.ToDecimal(item.Amount)});
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>RateBillingDataGridBinding method is used to set the Rate Billing data to View.</para>
        /// </summary>
        private void RateBillingDataGridBinding()
        {
            try
            {
                // Shows the selected row's tiers by filtering the backup on its RowID. A row with
                // no tiers shows an empty grid.
                RateBillingEntities = new ObservableCollection<DeliveryMethodRateBillingEntity>(RateBillingBackupEntities.Where(x => x.DelMethodRateService == SelectedInventoryItemEntity.RowID).ToList());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>FillBillingMethodList method is used to set the billing option list.</para>
        /// </summary>
        private void FillBillingMethodList()
        {
            try
            {
                // The options come from the descriptions of DeliveryCostBillingMethodEnum, in the
                // order that enum helper returns them.
                BillingMethodList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<DeliveryCostBillingMethodEnum>());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>SetMinimumChargeForFixedRate method is used to set the Minimum charge for fixed rate.</para>
        /// </summary>
        private void SetMinimumChargeForFixedRate()
        {
            try
            {
                // Applies only when the selected row uses the first billing method, that is a
                // value of 0, which is the same fixed-rate case as in the switch above.
                if (SelectedInventoryItemEntity != null && SelectedInventoryItemEntity.BillingMethods > -1 && SelectedInventoryItemEntity.BillingMethods + 1 == 1)
                {
                    SelectedInventoryItemEntity.MinCharge = FixedRateValue;
                    // The amount is also written to the grid row that has the same RowID, so the
                    // grid's row is updated as well as the selected object.
                    InventoryItemsEntities.Where(a => a.RowID == SelectedInventoryItemEntity.RowID).FirstOrDefault().MinCharge = SelectedInventoryItemEntity.MinCharge;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>WebSiteClick method is used to redirect ot website.</para>
        /// </summary>
        private void WebSiteClick()
        {
            if (TextSenderWebSite.StartsWith("http://"))
            {
                System.Diagnostics.Process.Start(TextSenderWebSite);
            }
            else
            {
                System.Diagnostics.Process.Start("http://" + TextSenderWebSite);
            }
        }

        private void RateOrCostCheckBoxClick()
        {
            // A click on any of the three rate boxes records the box now ticked as the selected
            // row's rate type.
            SetDeliveryMethodRateType();
        }

        /// <summary>
        /// Ticks the rate box that matches the rate type stored on the selected row. A row with
        /// none of the three known types leaves the boxes as they are. For fixed rate, the row's
        /// minimum charge is also shown as the amount.
        /// </summary>
        private void DisplayDeliveryMethodRateType()
        {
            if (InventoryItemsEntities != null && SelectedInventoryItemEntity != null)
            {
                foreach (var item in InventoryItemsEntities)
                {
                    if (SelectedInventoryItemEntity.RowID == item.RowID)
                    {
                        if (SelectedInventoryItemEntity.DeliveryRateType == Convert.ToInt32(DeliveryRateTypeEnum.Fixed))
                        {
                            IsCheckedFixedRateCheckedBox = true;
                            FixedRateValue = SelectedInventoryItemEntity.MinCharge;
                        }
                        else if (SelectedInventoryItemEntity.DeliveryRateType == Convert.ToInt32(DeliveryRateTypeEnum.Fixed_Cost))
                        {
                            IsCheckedFixedCostCheckBox = true;                            
                        }
                        else if (SelectedInventoryItemEntity.DeliveryRateType == Convert.ToInt32(DeliveryRateTypeEnum.Variable))
                        {
                            IsCheckedVariableCostCheckBox = true;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Writes the rate type of the ticked box onto the grid row that has the selected RowID,
        /// checking fixed rate, fixed cost and variable in that order. With no box ticked, the row
        /// keeps its previous type.
        /// </summary>
        private void SetDeliveryMethodRateType()
        {
            if (InventoryItemsEntities != null && SelectedInventoryItemEntity != null)
            {                
                foreach (var item in InventoryItemsEntities)
                {
                    if (SelectedInventoryItemEntity.RowID == item.RowID)
                    {
                        if (IsCheckedFixedRateCheckedBox)
                        {
                            item.DeliveryRateType = Convert.ToInt32(DeliveryRateTypeEnum.Fixed);
                        }
                        else if (IsCheckedFixedCostCheckBox)
                        {
                            item.DeliveryRateType = Convert.ToInt32(DeliveryRateTypeEnum.Fixed_Cost);
                        }
                        else if (IsCheckedVariableCostCheckBox)
                        {
                            item.DeliveryRateType = Convert.ToInt32(DeliveryRateTypeEnum.Variable);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Only the two known names change anything. Each sets its own choice to true and leaves
        /// the other flag to the view's radio group.
        /// </summary>
        private void AllRadioButtonClick(string radioButtonName)
        {
            if (radioButtonName == "IsSummary")
            {
                IsCheckedSummary = true;
            }
            else if (radioButtonName == "IsDetail")
            {
                IsCheckedDetail = true;
            }
        }

        /// <summary>
        /// Sends one test request with the entered courier data to the live or test web service and
        /// shows success or failure in TestResultLabel. Validation failures and service errors land
        /// in the outer catch, which marks the test as unsuccessful and shows the error.
        /// </summary>
        private void TestConnectionClick()
        {
            try
            {
                if (CourierSetUpValidation())
                {              
                    string senderAccNo = TextSenderAccNo;                   
                    string senderWorkTel = TextSenderWorkTel;                    
                    string senderWebsite = TextSenderWebSite;                   
                    string storeCode = TextStoreCode;                   
                    string senderCompany = TextSenderCompany;                    
                    string senderAdd1 = TextStreet;                    
                    string senderAdd4 = TextCity;                    
                    string senderAdd5 = TextPostalCode;                   
                    string courierPrefix = TextCourierPrefix;                    
                    string courierServiceType = SelectedServiceType;

                    // The test waybill number is the prefix followed by "INTEST", cut to its first
                    // 11 characters. Prefix "AB" gives "ABINTEST" (8 characters, kept), while a
                    // six-character prefix gives 12 characters and loses the last one.
                    string waybillNumber = string.Empty;

                    string customerReference = "REFTEST";

                    waybillNumber = courierPrefix + "INTEST";
                    if (waybillNumber.Length > 11)
                    {
                        waybillNumber = waybillNumber.Substring(0, 11);
                    }

                    // Request and client objects are created for both services, but only the one
                    // chosen by the live or test option is filled and called.
                    WBHServiceLive.WBHInfo webserviceInfo = new WBHServiceLive.WBHInfo();
                    WBHServiceLive.SetWBH setWBH = new WBHServiceLive.SetWBH();

                    WBHService.WBHInfo webserviceInfoTest = new WBHService.WBHInfo();
                    WBHService.SetWBH setWBHTest = new WBHService.SetWBH();

                    if (IsCheckedMethodLive)
                    {
                        webserviceInfo.WaybillNo = waybillNumber;                        
                        webserviceInfo.SenderAdd1 = senderAdd1;
                        webserviceInfo.SenderAdd4 = senderAdd4;
                        webserviceInfo.SenderAdd5 = senderAdd5;
                        webserviceInfo.SenderAccNo = senderAccNo;
                        webserviceInfo.SenderSite = senderWebsite;
                        webserviceInfo.SenderCompany = senderCompany;
                        webserviceInfo.SenderWorkTel = senderWorkTel;
                        webserviceInfo.ServiceType = courierServiceType;
                        webserviceInfo.StoreCode = storeCode;
                        webserviceInfo.CustomerRef = customerReference;                        
                    }
                    else
                    {
                        webserviceInfoTest.WaybillNo = waybillNumber;
                        webserviceInfoTest.SenderAdd1 = senderAdd1;
                        webserviceInfoTest.SenderAdd4 = senderAdd4;
                        webserviceInfoTest.SenderAdd5 = senderAdd5;
                        webserviceInfoTest.SenderAccNo = senderAccNo;
                        webserviceInfoTest.SenderSite = senderWebsite;
                        webserviceInfoTest.SenderCompany = senderCompany;
                        webserviceInfoTest.SenderWorkTel = senderWorkTel;
                        webserviceInfoTest.ServiceType = courierServiceType;
                        webserviceInfoTest.StoreCode = storeCode;
                        webserviceInfoTest.CustomerRef = customerReference;
                    }

                    string returnResult = string.Empty;
                    string errorMessage = string.Empty;

                    // The service call reports through ref parameters. returnResult carries a
                    // result code, and errorMessage is not read afterwards.
                    try
                    {
                        if (IsCheckedMethodLive)
                        {
                            setWBH.submitWBH(webserviceInfo, ref returnResult, ref errorMessage);
                        }
                        else
                        {
                            setWBHTest.submitWBH(webserviceInfoTest, ref returnResult, ref errorMessage);
                        }
                    }
                    catch (Exception ex)
                    {
                        // Known connection and address errors are recognised by text in the
                        // exception message and turned into user messages. A lost connection and
                        // the various address and format problems each map to a readable text.
                        if (ex.Message.Contains(ExceptionMessage.UnableToConnectRemoteServer))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.CheckInternetConnection);
                        }
                        else if (ex.Message.Contains(ExceptionMessage.HTTPstatusNotFoundMessage))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                        }
                        else if (ex.Message.Contains(ExceptionMessage.HTTPHeaderNotRecognized))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                        }
                        else if (ex.Message.Contains(ExceptionMessage.URIFormatNotDetermined))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                        }
                        else if (ex.Message.Contains(ExceptionMessage.AuthorityNotParsed))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                        }
                        else
                        {
                            // Any other error is rethrown, which ends up in the outer catch and
                            // the error dialog.
                            throw ex;
                        }
                    }

                    // Only the three listed result codes count as a successful connection. Any
                    // other code, including an empty one, is reported as unsuccessful.
                    if (returnResult == "0000" || returnResult == "0001" || returnResult == "0005")
                    {
                        TestResultLabel = SystemVariables.ConnectionSuccessful;
                    }
                    else
                    {
                        TestResultLabel = SystemVariables.ConnectionUnsuccessful;
                    }
                }
            }
            catch (Exception ex)
            {
                // Every failure path, from validation through to the service call, leaves the
                // label showing an unsuccessful connection before the error is shown.
                TestResultLabel = SystemVariables.ConnectionUnsuccessful;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// <para>this is used to show the error messages while saving the form</para>
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                string errorMessage = string.Empty;
                bool isItMandatoryField = false;
                // Gives the validation message for a bound property. A null name is treated as
                // empty, and an empty name means the object as a whole. The message appears only
                // when a configuration row exists and it marks the empty field as mandatory.
                propertyName = propertyName == null ? string.Empty : propertyName;
                if (DeliveryMethodsOptEntity != null)
                {
                    // Each check overwrites isItMandatoryField, so when several run for an empty
                    // name, the last one that finds an empty value decides the result.
                    if (propertyName == string.Empty || propertyName == "Field1Text")
                    {
                        if (string.IsNullOrEmpty(Field1Text))
                        {
                            isItMandatoryField = DeliveryMethodsOptEntity.IsDelMethod1;
                        }
                    }

                    if (propertyName == string.Empty || propertyName == "Field2Text")
                    {
                        if (string.IsNullOrEmpty(Field2Text))
                        {
                            isItMandatoryField = DeliveryMethodsOptEntity.IsDelMethod2;
                        }
                    }

                    // This check starts the else-if chain. For an empty name it runs whenever
                    // Field3Text is empty, and the checks for Field4Text to Field6Text are then
                    // skipped. For "Field5Text" the chain falls through to the Field5Text test.
                    if (propertyName == string.Empty || propertyName == "Field3Text")
                    {
                        if (string.IsNullOrEmpty(Field3Text))
                        {
                            isItMandatoryField = DeliveryMethodsOptEntity.IsDelMethod3;
                        }
                    }
                    else if (propertyName == string.Empty || propertyName == "Field4Text")
                    {
                        if (string.IsNullOrEmpty(Field4Text))
                        {
                            isItMandatoryField = DeliveryMethodsOptEntity.IsDelMethod4;
                        }
                    }
                    else if (propertyName == string.Empty || propertyName == "Field5Text")
                    {
                        if (string.IsNullOrEmpty(Field5Text))
                        {
                            isItMandatoryField = DeliveryMethodsOptEntity.IsDelMethod5;
                        }
                    }
                    else if (propertyName == string.Empty || propertyName == "Field6Text")
                    {
                        if (string.IsNullOrEmpty(Field6Text))
                        {
                            isItMandatoryField = DeliveryMethodsOptEntity.IsDelMethod6;
                        }
                    }
                }
                // The same fixed message is used for every field. An empty string means no error.
                if (isItMandatoryField)
                {
                    errorMessage = "This is mandatory field.";
                }
                return errorMessage;
            }
        }    
    }
}
