/*
 * Holds the bindable state of a CRM activity screen and its dashboard lists. Private backing
 * members are paired with public properties that raise change notifications for the view. Most
 * setters only store and notify, but several start work in other members of the class. The overdue
 * toggles reload the activity or action lists, SearchText reselects a row, and changing the
 * selected activity, group, status, priority or action collection reruns ValidateData. Choosing a
 * transaction type clears the transaction number and decides whether the prospect option is
 * offered, and CustomerProspect in turn sets IsProspect.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.DataAccess.Repository.CRM;
using GalaSoft.MvvmLight;
using Palladium.Common.Helpers;
using System.Collections.ObjectModel;
using Palladium.Common.Enums;
using Palladium.Common;
using System.Net.Http;
using System.Net.Http.Headers;
using Newtonsoft.Json;
using Palladium.CustomControls;
using System.Windows;
using Palladium.ViewModels.Home;

namespace Palladium.ViewModels.CRM
{
    public partial class CRMActivityViewModel : BaseViewModel
    {
        /// <summary>
        /// Public field rather than property, so assigning it raises no change notification; it
        /// holds a reference to a MainHomeViewModel instance.
        /// </summary>
        public MainHomeViewModel mainHomeViewModel;
        #region Data Members
        /// <summary>
        /// Holds the CRM data-access repository instance of type CRMActivityDB.
        /// </summary>
        private CRMActivityDB _cRMActivityDB;
        private string _itemNo;
        /// <summary>
        /// The backing members from here down are private auto-properties rather than plain fields.
        /// They behave like fields, and none raises change notification, so the view only learns of
        /// a change through the matching public property.
        /// </summary>
        private ObservableCollection<CRMActivityEntity> _myCRMActivityEntities { get; set; }
        private ObservableCollection<CRMActivityActionEntity> _myCRMActivityActionEntitiesDashboard { get; set; }
        private ObservableCollection<CRMActivityActionEntity> _cRMActivityActionEntitiesDashboard { get; set; }
        private ObservableCollection<CRMActivityEntity> _cRMActivityEntities { get; set; }
        private ObservableCollection<CRMActivityEntity> _cRMUnassignedActivityEntities { get; set; }
        private ObservableCollection<CRMActivityEntity> _cRMActivityNotificationEntities { get; set; }
        private ObservableCollection<ActivityEntity> _activityEntityList { get; set; }
        private ObservableCollection<ActivityGroupEntity> _activityGroupEntities { get; set; }
        private ObservableCollection<ActivityStatusEntity> _statusTypeEntities { get; set; }
        private ObservableCollection<ActivityPriorityEntity> _priorityTypeEntities { get; set; }
        private ObservableCollection<string> _trancationTypeList { get; set; }
        private ObservableCollection<CustomerContactsEntity> _customerContactList { get; set; }
        private ObservableCollection<CRMActivityActionEntity> _cRMActivityActionEntities { get; set; }
        private ObservableCollection<VendorContactsEntity> _vendorContactList { get; set; }
        private ObservableCollection<string> _fileList { get; set; }
        private ObservableCollection<ActionStatusEnums> _taskStatusDashEntities { get; set; }
        /// <summary>
        /// A plain List, not an ObservableCollection. The view sees SelectedFiles change only when
        /// the whole list is replaced through its setter, not when items are added to it.
        /// </summary>
        private List<String> _selectedFiles { get; set; } 
        private ObservableCollection<ActivityGroupEntity> _salesActivityGroupDashEntites { get; set; }
        private ObservableCollection<CRMFunnelChartEntity> _salesGroupFunnelDataEntities { get; set; }

        private CRMActivityActionEntity _selectedCRMActivityActionEntityDashboard { get; set; }
        private CRMActivityEntity _selectedMyCRMActivityEntity { get; set; }
        private CRMActivityActionEntity _selectedMyCRMActivityActionEntityDashboard { get; set; }
        private CRMActivityEntity _selectedCRMActivityEntity { get; set; }
        private CRMActivityEntity _selectedCRMUnAssignedActivityEntity { get; set; }
        private CRMActivityEntity _selectedCRMActivityNotificationEntity { get; set; }
        private string _selectedTransactionType { get; set; }
        private CRMActivityActionEntity _selectedCRMActivityActionEntity { get; set; }
        private ActivityEntity _selectedActivityEntity { get; set; }
        private ActivityGroupEntity _selectedActivityGroupEntity { get; set; }
        private ActivityStatusEntity _selectedStatusTypeEntity { get; set; }
        private ActivityPriorityEntity _selectedPriorityTypeEntity { get; set; }
        private CustomerContactsEntity _selectedCustomerContactNumber { get; set; }
        private VendorContactsEntity _selectedVendorContactNumber { get; set; }
        private ActivityGroupEntity _selectedSalesActivityGroupDashEntiry { get; set; }
        private CRMNotificationEntiry _cRMNotificationEnt { get; set; }
        
        private string _transactionNumber { get; set; }
        private string _description { get; set; }
        private string _createdBy { get; set; }
        private string _salesPipelineText { get; set; }
        private string _customerName { get; set; }
        private string _customerNo { get; set; }
        private string _vendorName { get; set; }
        private string _vendorNo { get; set; }
        private string _inventoryItemName { get; set; }
        private string _projectNumber { get; set; }
        private string _projectName { get; set; }
        private string _selectedTaskStatus { get; set; }
        private bool _isSalesGroupEnabled { get; set; }
        private bool _isCreateDateEnabled { get; set; }
        private bool _isInactive { get; set; }
        private bool _isValidSave { get; set; }
        private decimal _salesPipelinePercentage { get; set; }
        private DateTime _createdDate { get; set; }
        /// <summary>
        /// Nullable, so an activity can be held with no due date, whereas _createdDate always
        /// carries a DateTime value.
        /// </summary>
        private DateTime? _dueDate { get; set; }
        private bool _isNotifyOwnerofActions { get; set; }
        private bool _isNotifyGroupofActivity { get; set; }
        private int _fileCount { get; set; }
        private string _attachFileLabel { get; set; }
        private string _attachFileGlyph { get; set; }
        private bool _isAvailableCreditEnabled { get; set; }
        private bool _isAccountBalEnabled { get; set; }
        private bool _isOpenOrdersEnabled { get; set; }
        private bool _isOpenQuotesEnabled { get; set; }
        private string _accountBalanceText { get; set; }
        private string _openOrdersText { get; set; }
        private string _openQuotesText { get; set; }
        private string _creditAvailableText { get; set; }
        private string _creditAvailableColor { get; set; }
        /*---------------------------------------- Customer masters------------------------------------*/
        private ObservableCollection<VendorEntity> _vendorDashEntities { get; set; }
        private ObservableCollection<CustomerEntity> _customerDashEntities { get; set; }
        private ObservableCollection<InventoryEntity> _inventoryDashEntities { get; set; }
        private ObservableCollection<ProjectsPickerEntity> _projectsDashEntities { get; set; }
        private ObservableCollection<ActivityGroupEntity> _activityGroupDashEntities { get; set; }
        private ObservableCollection<ActivityStatusEntity> _activityStatusDashEntities { get; set; }
        private ObservableCollection<ActivityPriorityEntity> _activityPriorityDashEntities { get; set; }
        private ObservableCollection<ActivityActionsStatusEntity> _actionsStatusDashEntities { get; set; }
        private string _selectedVendorDash { get; set; }
        private string _selectedCustomerDash { get; set; }
        private string _selectedInventoryDash { get; set; }
        private string _selectedProjectsDash { get; set; }
        private string _selectedActivityGroupDash { get; set; }
        private string _selectedActivityStatusDash { get; set; }
        private string _selectedActivityPriorityDash { get; set; }
        private string _selectedActionsStatusDash { get; set; }
        private string _selectedDocumentNumberDash { get; set; }
        /// <summary>
        /// These four are public auto-properties with no change notification, so setting them
        /// updates no binding. IntervalStart and IntervalEnd may be null, while IntervalDate always
        /// carries a value.
        /// </summary>
        public bool IsFromCalendar { get; set; }
        public DateTime? IntervalStart { get; set; }
        public DateTime? IntervalEnd { get; set; }
        public DateTime IntervalDate { get; set; }
        private bool _isProspect { get; set; }
        private bool _IsVisibleProspect { get; set; }
        /// <summary>
        /// Unlike the phone, mobile and email fields below, _custAddress has no initializer, so
        /// CustAddress reads null until it is assigned.
        /// </summary>
        private string _custAddress;
        /// <summary>
        /// A private field despite its Pascal-case name; it has no public property and raises no
        /// notification.
        /// </summary>
        private string CustomerCurrencyCode;
        private decimal _creditLimitAmount;
        private bool _isTemporaryLimitSet;
        private DateTime _creditLimitExpiryDate;
        private bool _isFromSalesDoc;
        private int _linkCount;

        private long _activityID;
        private double _latitude { get; set; }
        private double _longitude { get; set; }
        /// <summary>
        /// _latitude and _longitude are private auto-properties while these two copies are plain
        /// fields; none of the four notifies the view by itself.
        /// </summary>
        private double _originalLatitude;
        private double _originalLongitude;
        /// <summary>
        /// Both overdue flags start false and change only through IsShowOverDueActivities or
        /// IsShowOverDueActions, whose setters also trigger a reload.
        /// </summary>
        private bool _isShowOverDueActivities = false;
        private bool _isShowOverDueActions = false;
        private decimal _accountBalanceTag;
        private decimal _openTextOrdersTag;
        private decimal _openQuotesTag;
        private decimal _creditAvailableTag;
        private string _searchText;
        private bool _isEnquiriesEnabled;
        private decimal _valueText;
        /// <summary>
        /// These strings begin non-null, so calls on them such as Length or Trim do not throw
        /// before any value is assigned.
        /// </summary>
        private string _prosName = "";
        private string _prosCompanyName = "";
        private string _custPhoneNo = "";
        private string _custMobileNo = "";
        private string _custEmailId = "";
        private bool _isValueTextEnabled = false;
        /// <summary>
        /// The initializer sets the field directly and does not run the CustomerProspect setter, so
        /// IsProspect keeps its own default until CustomerProspect is first assigned.
        /// </summary>
        private int _customerProspect = 0;
        #endregion

        #region Properties

        /// <summary>
        /// Notifies with a string name; a mistyped name would silently stop the view updating,
        /// which the lambda form used by later properties avoids.
        /// </summary>
        public decimal ValueText
        {
            get
            {
                return _valueText;
            }
            set
            {
                _valueText = value;
                RaisePropertyChanged("ValueText");
            }
        }

        public string ProsName
        {
            get
            {
                return _prosName;
            }
            set
            {
                _prosName = value;
                RaisePropertyChanged("ProsName");
            }
        }
        public string ProsCompanyName
        {
            get
            {
                return _prosCompanyName;
            }
            set
            {
                _prosCompanyName = value;
                RaisePropertyChanged("ProsCompanyName");
            }
        }

        public string CustPhoneNo
        {
            get
            {
                return _custPhoneNo;
            }
            set
            {
                _custPhoneNo = value;
                RaisePropertyChanged("CustPhoneNo");
            }
        }

        public string CustMobileNo
        {
            get
            {
                return _custMobileNo;
            }
            set
            {
                _custMobileNo = value;
                RaisePropertyChanged("CustMobileNo");
            }
        }

        public string CustEmailId
        {
            get
            {
                return _custEmailId;
            }
            set
            {
                _custEmailId = value;
                RaisePropertyChanged("CustEmailId");
            }
        }

        public string CustAddress
        {
            get
            {
                return _custAddress;
            }
            set
            {
                _custAddress = value;
                RaisePropertyChanged("CustAddress");
            }
        }

        public bool IsValueTextEnabled {
            get
            {
                return _isValueTextEnabled;
            }
            set
            {
             _isValueTextEnabled = value;
                RaisePropertyChanged("IsValueTextEnabled");
            }
        }

        public int CustomerProspect
        {
            get
            {
                return _customerProspect;
            }
            set
            {
                _customerProspect = value;
                // The CustomerProspect notification is raised before IsProspect is updated, so a
                // handler for it still sees the old IsProspect value.
                RaisePropertyChanged("CustomerProspect");
                // Maps the numeric choice onto IsProspect: 1 sets it true, and 0 or any other
                // value sets it false, so assigning 2 or -1 behaves exactly like assigning 0.
                switch (_customerProspect)
                {
                    case 0:
                        IsProspect = false;
                        break;
                    case 1:
                        IsProspect = true;
                        break;
                    default:
                        IsProspect = false;
                        break;
                }
            }
        }

        /// <summary>
        /// Public field holding a CRMFieldsControl; replacing it raises no change notification,
        /// unlike the collection property below.
        /// </summary>
        public CRMFieldsControl ItemTypeFieldControl;
        private ObservableCollection<CRMItemTypeOptFieldsEntity> _userItemTypeFieldEntities;
        /// <summary>
        /// Replacing the collection notifies the view, while adding or removing items inside it
        /// relies on the ObservableCollection's own events instead of this setter.
        /// </summary>
        public ObservableCollection<CRMItemTypeOptFieldsEntity> UserItemTypeFieldEntities
        {
            get
            {
                return _userItemTypeFieldEntities;
            }
            set
            {
                _userItemTypeFieldEntities = value;
                RaisePropertyChanged(() => UserItemTypeFieldEntities);
            }
        }

        //Message for Mandatory missing fields
        private string _mandatoryFieldMessageDisplay;
        public string MandatoryFieldMessageDisplay
        {
            get
            {
                return _mandatoryFieldMessageDisplay;
            }
            set
            {
                _mandatoryFieldMessageDisplay = value;
                RaisePropertyChanged(() => MandatoryFieldMessageDisplay);
            }
        }
        /// <summary>
        /// Every assignment, including one that repeats the current value, stores the flag,
        /// notifies, and then calls GetActivityListCRM. Toggling it several times therefore reloads
        /// the list each time.
        /// </summary>
        public bool IsShowOverDueActivities
        {
            get
            {
                return _isShowOverDueActivities;
            }
            set
            {
               _isShowOverDueActivities = value;
                RaisePropertyChanged(() => IsShowOverDueActivities);
                // The reload runs after the field is assigned, so the flag already holds the new
                // value when GetActivityListCRM is called.
                GetActivityListCRM();
            }
        }
        /// <summary>
        /// Same pattern as IsShowOverDueActivities, but each assignment calls
        /// GetActivityActionsListCRM instead.
        /// </summary>
        public bool IsShowOverDueActions
        {
            get
            {
                return _isShowOverDueActions;
            }
            set
            {
                _isShowOverDueActions = value;
                RaisePropertyChanged(() => IsShowOverDueActions);
                GetActivityActionsListCRM();
            }
        }
        public long ActivityID
        {
            get
            {
                return _activityID;
            }
            set
            {
                _activityID = value;
                RaisePropertyChanged("ActivityID");
            }
        }
        // CRM Dashboard Report
        private bool _isDashCRMVisible;
        /// <summary>
        /// These visibility flags are plain fields and raise no notification by themselves.
        /// </summary>
        private bool _isCRMReportVisible;
        private bool _isCRMMyActivitiesVisible;
        private bool _isCRMMyActionsVisible;
        private bool _isCRMUnassignedActivitiesVisible;
        private bool _isCRMNotificationsVisible;
        private bool _isCRMAllActivitiesVisible;
        private bool _isCRMAllActionsVisible;

        public string GroupColumnfilter
        {
            get
            {
                return _groupColumnfilter;
            }
            set
            {
                _groupColumnfilter = value;
                RaisePropertyChanged(() => GroupColumnfilter);
            }
        }
        public string CellNoMask
        {
            get
            {
                return _cellNoMask;
            }
            set
            {
                _cellNoMask = value;
                RaisePropertyChanged(() => CellNoMask);
            }
        }
        public bool IsGroupEnable
        {
            get
            {
                return _isGroupEnable;
            }
            set
            {
                _isGroupEnable = value;
                RaisePropertyChanged("IsGroupEnable");
            }
        }
        /// <summary>
        /// SetSearchRowSelected runs after the new text is stored but before SearchText is
        /// announced, so it already sees the new value. It runs for any assignment, including null
        /// or an unchanged string.
        /// </summary>
        public string SearchText
        {
            get
            {
                return _searchText;
            }

            set
            {
                _searchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }
        /// <summary>
        /// The lookup collections for the activity, group, status and priority pickers only store
        /// and notify. Replacing one does not clear or revalidate the matching Selected property.
        /// </summary>
        public ObservableCollection<ActivityEntity> ActivityEntityList
        {
            get
            {
                return _activityEntityList;
            }
            set
            {
                _activityEntityList = value;
                RaisePropertyChanged(() => ActivityEntityList);
            }
        }
        public ObservableCollection<ActivityGroupEntity> ActivityGroupEntities
        {
            get
            {
                return _activityGroupEntities;
            }
            set
            {
                _activityGroupEntities = value;
                RaisePropertyChanged(() => ActivityGroupEntities);
            }
        }
        public ObservableCollection<ActivityStatusEntity> StatusTypeEntities
        {
            get
            {
                return _statusTypeEntities;
            }
            set
            {
                _statusTypeEntities = value;
                RaisePropertyChanged(() => StatusTypeEntities);
            }
        }
        public ObservableCollection<ActivityPriorityEntity> PriorityTypeEntities
        {
            get
            {
                return _priorityTypeEntities;
            }
            set
            {
                _priorityTypeEntities = value;
                RaisePropertyChanged(() => PriorityTypeEntities);
            }
        }
        public ObservableCollection<string> TransactionTypeList
        {
            get
            {
                return _trancationTypeList;
            }
            set
            {
                _trancationTypeList = value;
                RaisePropertyChanged(() => TransactionTypeList);
            }
        }
        public ObservableCollection<CustomerContactsEntity> CustomerContactList
        {
            get
            {
                return _customerContactList;
            }
            set
            {
                _customerContactList = value;
                RaisePropertyChanged(() => CustomerContactList);
            }
        }
        /// <summary>
        /// Replacing the whole action collection reruns ValidateData after the notification. Adding
        /// or removing actions in the existing collection does not pass through this setter, so it
        /// does not revalidate by itself.
        /// </summary>
        public ObservableCollection<CRMActivityActionEntity> CRMActivityActionEntities
        {
            get
            {
                return _cRMActivityActionEntities;
            }
            set
            {
                _cRMActivityActionEntities = value;
                RaisePropertyChanged(() => CRMActivityActionEntities);
                ValidateData();
            }
        }

        /// <summary>
        /// Unlike CRMActivityActionEntities, the two dashboard action collections only store and
        /// notify, with no validation.
        /// </summary>
        public ObservableCollection<CRMActivityActionEntity> CRMActivityActionEntitiesDashboard
        {
            get
            {
                return _cRMActivityActionEntitiesDashboard;
            }
            set
            {
                _cRMActivityActionEntitiesDashboard = value;
                RaisePropertyChanged(() => CRMActivityActionEntitiesDashboard);
            }
        }
        public ObservableCollection<CRMActivityActionEntity> MyCRMActivityActionEntitiesDashboard
        {
            get
            {
                return _myCRMActivityActionEntitiesDashboard;
            }
            set
            {
                _myCRMActivityActionEntitiesDashboard = value;
                RaisePropertyChanged(() => MyCRMActivityActionEntitiesDashboard);
            }
        }
        /// <summary>
        /// The activity list collections are swapped wholesale by their setters and carry no reload
        /// or validation logic.
        /// </summary>
        public ObservableCollection<CRMActivityEntity> CRMActivityEntities
        {
            get
            {
                return _cRMActivityEntities;
            }
            set
            {
                _cRMActivityEntities = value;
                RaisePropertyChanged(() => CRMActivityEntities);
            }
        }
        public ObservableCollection<CRMActivityEntity> CRMUnassignedActivityEntities
        {
            get
            {
                return _cRMUnassignedActivityEntities;
            }
            set
            {
                _cRMUnassignedActivityEntities = value;
                RaisePropertyChanged(() => CRMUnassignedActivityEntities);
            }
        }

        public ObservableCollection<CRMActivityEntity> CRMActivityNotificationEntities
        {
            get
            {
                return _cRMActivityNotificationEntities;
            }
            set
            {
                _cRMActivityNotificationEntities = value;
                RaisePropertyChanged(() => CRMActivityNotificationEntities);
            }
        }
        public ObservableCollection<CRMActivityEntity> MyCRMActivityEntities
        {
            get
            {
                return _myCRMActivityEntities;
            }
            set
            {
                _myCRMActivityEntities = value;
                RaisePropertyChanged(() => MyCRMActivityEntities);
            }
        }
        public ObservableCollection<VendorContactsEntity> VendorContactList
        {
            get
            {
                return _vendorContactList;
            }
            set
            {
                _vendorContactList = value;
                RaisePropertyChanged(() => VendorContactList);
            }
        }
        /// <summary>
        /// Holds ActionStatusEnums values directly rather than entity objects.
        /// </summary>
        public ObservableCollection<ActionStatusEnums> TaskStatusDashEntities
        {
            get
            {
                return _taskStatusDashEntities;
            }
            set
            {
                _taskStatusDashEntities = value;
                RaisePropertyChanged(() => TaskStatusDashEntities);
            }
        }
        public ObservableCollection<String> FileList
        {
            get
            {
                return _fileList;
            }
            set
            {
                _fileList = value;
                RaisePropertyChanged(() => FileList);
                // FileCount is kept in step only for a non-null list; for example, a new list of
                // three paths sets FileCount to 3. Assigning null notifies the view but leaves
                // FileCount at its previous value. Adding to the existing collection does not
                // update the count either, because the setter does not run.
                if (FileList != null) {
                    FileCount = FileList.Count;
                }
            }
        }
        public ObservableCollection<ActivityGroupEntity> SalesActivityGroupDashEntites
        {
            get
            {
                return _salesActivityGroupDashEntites;
            }
            set
            {
                _salesActivityGroupDashEntites = value;
                RaisePropertyChanged(() => SalesActivityGroupDashEntites);
            }
        }
        public ObservableCollection<CRMFunnelChartEntity> SalesGroupFunnelDataEntities
        {
            get
            {
                return _salesGroupFunnelDataEntities;
            }
            set
            {
                _salesGroupFunnelDataEntities = value;
                RaisePropertyChanged(() => SalesGroupFunnelDataEntities);
            }
        }
        public List<String> SelectedFiles
        {
            get
            {
                return _selectedFiles;
            }
            set
            {
                _selectedFiles = value;
                RaisePropertyChanged(() => SelectedFiles);
            }
        }

        public string SelectedTransactionType
        {
            get
            {
                return _selectedTransactionType;
            }
            set
            {
                _selectedTransactionType = value;
                RaisePropertyChanged(() => SelectedTransactionType);
                // TransactionNumber is cleared on every assignment, even when the same type is
                // chosen again or the selection is blanked.
                TransactionNumber = "";
                if (!string.IsNullOrWhiteSpace(SelectedTransactionType))
                {
                    // Converts the display text back to an ARSalesTypeCRM value through
                    // CommonFunctions.GetEnumValueFromDescription before choosing a branch.
                    var trans = CommonFunctions.GetEnumValueFromDescription<ARSalesTypeCRM>(SelectedTransactionType);
                    // The sales document types (enquiry, quote, order, despatch, invoice) show the
                    // prospect option. The other listed types hide it and reset CustomerProspect.
                    // A type matching neither group leaves IsVisibleProspect as it was.
                    switch (trans)
                    {
                        case ARSalesTypeCRM.Sales_Enquiry:
                        case ARSalesTypeCRM.Sales_Quote:
                        case ARSalesTypeCRM.Sales_Order:
                        case ARSalesTypeCRM.Despatch:
                        case ARSalesTypeCRM.Sales_Invoice:
                            // CustomerProspect is left untouched here, so a prospect choice
                            // survives switching from one sales type to another.
                            IsVisibleProspect = true;
                            break;
                        case ARSalesTypeCRM.Fixed_Asset:
                        case ARSalesTypeCRM.Meeting_Minutes:
                        case ARSalesTypeCRM.Project:
                        case ARSalesTypeCRM.BOM_Services:
                        case ARSalesTypeCRM.Stock_Reservation:
                            // Resetting CustomerProspect to 0 also sets IsProspect to false
                            // through its setter. For example, choosing Sales_Quote with
                            // CustomerProspect 1 and then Project leaves CustomerProspect 0,
                            // IsProspect false and the option hidden.
                            CustomerProspect = 0;
                            IsVisibleProspect = false;
                            break;
                    }
                }
                else
                {
                    // A blank or whitespace-only selection shows the prospect option again without
                    // changing CustomerProspect.
                    IsVisibleProspect = true;
                }

            }
        }

        public CRMNotificationEntiry CRMNotificationEnt
        {
            get
            {
                return _cRMNotificationEnt;
            }
            set
            {
                _cRMNotificationEnt = value;
                RaisePropertyChanged(() => CRMNotificationEnt);
            }
        }
        public ActivityEntity SelectedActivityEntity
        {
            get
            {
                return _selectedActivityEntity;
            }
            set
            {
                _selectedActivityEntity = value;
                RaisePropertyChanged(() => SelectedActivityEntity);                
                // The selected activity, group, status and priority setters each rerun
                // ValidateData after notifying, so loading a record that assigns all four calls
                // ValidateData four times.
                ValidateData();
            }
        }

        public ActivityGroupEntity SelectedActivityGroupEntity
        {
            get
            {
                return _selectedActivityGroupEntity;
            }
            set
            {
                _selectedActivityGroupEntity = value;
                RaisePropertyChanged(() => SelectedActivityGroupEntity);
                // The user field list for the new group is loaded before ValidateData runs, so
                // validation happens only after LoadActivityUserFieldList has returned.
                LoadActivityUserFieldList();
                ValidateData();
            }
        }

        public ActivityStatusEntity SelectedStatusTypeEntity
        {
            get
            {
                return _selectedStatusTypeEntity;
            }
            set
            {
                _selectedStatusTypeEntity = value;
                RaisePropertyChanged(() => SelectedStatusTypeEntity);
                ValidateData();
            }
        }

        public ActivityPriorityEntity SelectedPriorityTypeEntity
        {
            get
            {
                return _selectedPriorityTypeEntity;
            }
            set
            {
                _selectedPriorityTypeEntity = value;
                RaisePropertyChanged(() => SelectedPriorityTypeEntity);
                ValidateData();
            }
        }
        #endregion
    }
}
