/*
 * Drives a picker dialog that lists one kind of workshop record: serviceable items, job templates,
 * process documents (requests, processing jobs, rework jobs, open jobs on invoice), job numbers
 * for requisition, or WIP requisition rows. The WSTransactionType given to the constructor picks
 * the kind, the grid shown, the selection entries and the repository query. Setters and commands
 * set four filter flags (status, date, search, customer/owner) and call FilterApply. FilterApply
 * then runs, in that order, a repository reload, a date-range trim, a text search and an exact
 * customer/owner match. Each step swaps in a new ObservableCollection, and the All* collections
 * hold the loaded set for restoring. The view answers only through the events, which open the
 * customer, owner and serviceable-item forms and close the dialog.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.Workshop
{
    public class WorkshopDocPickerViewModel : BaseViewModel
    {
        #region Events
        /// <summary>
        /// The handler returns whether a customer was picked. OpenCustomerPicker filters only on
        /// true, so false leaves the lists as they are.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm();
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        /// The bool returned by this handler is not read. OpenNewFormServiceableItem only checks
        /// that a handler is attached and then calls FilterApply.
        /// </summary>
        public delegate bool DlgtOpenServiceableItemsForm();
        public event DlgtOpenServiceableItemsForm EventOpenServiceableItemsForm;

        /// <summary>
        /// Receives the bool bound as the parameter of CloseWorkshopDocPickerCommand and passes it
        /// on unchanged to the view.
        /// </summary>
        public delegate void DlgtCloseWorkshopDocPickerForm(bool isOk);
        public event DlgtCloseWorkshopDocPickerForm EventCloseWorkshopDocPickerForm;


       
        /// <summary>
        /// Unlike the customer picker, the result of this handler is ignored: OpenCustomerPicker
        /// sets the filter flags and calls FilterApply whatever it returns.
        /// </summary>
        public delegate bool DlgtOpenOwnerPickerForm();
        public event DlgtOpenOwnerPickerForm EventOpenOwnerPickerForm;

        #endregion

        #region Variables

        /// <summary>
        /// Repositories created in the constructor. _inventoryRequisitionDB is used only to load
        /// job numbers for RequisitionRequest; every other query goes through _workshopDocPickerDB.
        /// </summary>
        WorkshopDocPickerDB _workshopDocPickerDB;
        InventoryRequisitionDB _inventoryRequisitionDB;
        
        #endregion

        #region Properties

        DateTime _endDate;
        /// <summary>
        /// StartDate and EndDate bound the date trim in RefreshForm. Only their date parts are
        /// compared, and both ends are inclusive. Changing them does not filter by itself;
        /// RefreshCommand or a reload applies them.
        /// </summary>
        public DateTime StartDate { get { return _startDate; } set { _startDate = value; RaisePropertyChanged(() => StartDate); } }
        public DateTime EndDate { get { return _endDate; } set { _endDate = value; RaisePropertyChanged(() => EndDate); } }

        DateTime _startDate;
        string _searchText;
        /// <summary>
        /// Setting this drives the text search through FilterApply on every change, so a bound text
        /// box filters as the user types.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // A non-empty value turns the search step on. Clearing it turns search off and
                // status on, so the next FilterApply reloads from the repository instead of
                // searching what is left.
                if (!string.IsNullOrEmpty(_searchText))
                {
                    _filterSearchWise = true;
                }
                else
                {
                    _filterStatusWise = true;
                    _filterSearchWise = false;
                }

                RaisePropertyChanged(() => SearchText);
                FilterApply();
            }

        }

        /// <summary>
        /// The code picked through the customer or owner form. GetCustomerRecord compares it with
        /// exact equality against CustomerCode or OwnerCode. Empty means nothing is picked.
        /// </summary>
        string _pickedCustomerOwner;

        /// <summary>
        /// Holds two entries when the picker is shown, the SystemVariables.PL_NameCustomer text and
        /// "Owner". SelectedCustomerOwner tells GetCustomerRecord which code field to match.
        /// </summary>
        ObservableCollection<string> _customerOwnerList;
        public ObservableCollection<string> CustomerOwnerList
        {
            get { return _customerOwnerList; }
            set { _customerOwnerList = value; RaisePropertyChanged(() => CustomerOwnerList); }
        }

        ObservableCollection<string> _selectionList;
        public ObservableCollection<string> SelectionList
        {
            get { return _selectionList; }
            set { _selectionList = value; RaisePropertyChanged(() => SelectionList); }
        }

        string _selectedCustomerOwner;
        public string SelectedCustomerOwner
        {
            get { return _selectedCustomerOwner; }
            set
            {
                _selectedCustomerOwner = value;
                // Switching between customer and owner only refilters when a code is already
                // picked. It then reloads, and GetCustomerRecord reapplies the same code against
                // the other field.
                if (!string.IsNullOrEmpty(PickedCustomerOwner))
                {
                    _filterCustOwnerWise = true;
                    _filterStatusWise = true;
                    FilterApply();
                }
                RaisePropertyChanged(() => SelectedCustomerOwner);
            }
        }

        string _selectedSelection;
        public string SelectedSelection
        {
            get { return _selectedSelection; }
            set
            {
                _selectedSelection = value;
                // Empty or whitespace values and an empty list are ignored, so the lone "" entry
                // used for OpenProcessingJobOnInvoice never triggers a reload.
                if (!string.IsNullOrEmpty(value) && !string.IsNullOrWhiteSpace(value) && SelectionList != null && SelectionList.Count > 0)
                {
                    // Any entry other than the first sets _isAllSelected to true. For example,
                    // "All Jobs" at index 1 gives true and "Open Jobs Only" at index 0 gives
                    // false. RequisitionRequest has one entry, so it stays false.
                    _isAllSelected = _selectedSelection == SelectionList[0] ? false : true;
                    _filterStatusWise = true;
                    FilterApply();
                }

                RaisePropertyChanged(() => SelectedSelection);
            }
        }

        public string PickedCustomerOwner { get { return _pickedCustomerOwner; } set { _pickedCustomerOwner = value; RaisePropertyChanged(() => PickedCustomerOwner); } }

        bool _isValidToPick;
        public bool IsValidToPick { get { return _isValidToPick; } set { _isValidToPick = value; RaisePropertyChanged(() => IsValidToPick); } }

        bool _isServiceableItemVisible;
        public bool IsServiceableItemVisible { get { return _isServiceableItemVisible; } set { _isServiceableItemVisible = value; RaisePropertyChanged(() => IsServiceableItemVisible); } }

        bool _isRequisitionVisible;
        public bool IsRequisitionVisible { get { return _isRequisitionVisible; } set { _isRequisitionVisible = value; RaisePropertyChanged(() => IsRequisitionVisible); } }

        bool _isOpenDataRequisitionVisible;
        public bool IsOpenDataRequisitionVisible { get { return _isOpenDataRequisitionVisible; } set { _isOpenDataRequisitionVisible = value; RaisePropertyChanged(() => IsOpenDataRequisitionVisible); } }

        bool _isJobTemplateVisible;
        public bool IsJobTemplateVisible { get { return _isJobTemplateVisible; } set { _isJobTemplateVisible = value; RaisePropertyChanged(() => IsJobTemplateVisible); } }

        bool _isProcessDocVisible;
        public bool IsProcessDocVisible { get { return _isProcessDocVisible; } set { _isProcessDocVisible = value; RaisePropertyChanged(() => IsProcessDocVisible); } }

        bool _isCustomerPickerVisible;
        public bool IsCustomerPickerVisible { get { return _isCustomerPickerVisible; } set { _isCustomerPickerVisible = value; RaisePropertyChanged(() => IsCustomerPickerVisible); } }

        /// <summary>
        /// The document kind fixed at construction. Every switch in this class branches on it, and
        /// a kind with no matching case leaves that step doing nothing.
        /// </summary>
        public WSTransactionType _toFind;

        ServiceableItemsEntity _selectedServiceableItemsEntity;
        public ServiceableItemsEntity SelectedServiceableItemsEntity
        {
            get { return _selectedServiceableItemsEntity; }
            set
            {
                _selectedServiceableItemsEntity = value;

                // Each of the five selection setters writes IsValidToPick from its own value, so
                // the setter called last decides whether picking is allowed.
                IsValidToPick = _selectedServiceableItemsEntity != null ? true : false;

                RaisePropertyChanged(() => SelectedServiceableItemsEntity);
            }
        }

        ObservableCollection<ServiceableItemsEntity> _serviceableItemsEntities;
        public ObservableCollection<ServiceableItemsEntity> ServiceableItemsEntities
        {
            get { return _serviceableItemsEntities; }
            set { _serviceableItemsEntities = value; RaisePropertyChanged(() => ServiceableItemsEntities); }
        }

        /// <summary>
        /// The All* collections are filled by InitializeData. Because the filters build new
        /// collections rather than editing in place, these keep the full loaded set that
        /// ClearCustomerRecord and the process-document date trim start from.
        /// </summary>
        ObservableCollection<ServiceableItemsEntity> _allServiceableItemsEntities;
        public ObservableCollection<ServiceableItemsEntity> AllServiceableItemsEntities
        {
            get { return _allServiceableItemsEntities; }
            set { _allServiceableItemsEntities = value; RaisePropertyChanged(() => AllServiceableItemsEntities); }
        }

        JobTemplateEntity _selectedJobTemplateMasterEntity;
        public JobTemplateEntity SelectedJobTemplateMasterEntity
        {
            get { return _selectedJobTemplateMasterEntity; }
            set
            {
                _selectedJobTemplateMasterEntity = value;

                IsValidToPick = _selectedJobTemplateMasterEntity != null ? true : false;

                RaisePropertyChanged(() => SelectedJobTemplateMasterEntity);
            }
        }

        WorkshopWIPEntity _selectedRequisitionEntity;
        public WorkshopWIPEntity SelectedRequisitionEntity
        {
            get { return _selectedRequisitionEntity; }
            set
            {
                _selectedRequisitionEntity = value;
                IsValidToPick = (value != null) ? true : false;

                RaisePropertyChanged(() => SelectedRequisitionEntity);
            }
        }

        ObservableCollection<JobTemplateEntity> _JobTemplateMasterEntities;
        public ObservableCollection<JobTemplateEntity> JobTemplateMasterEntities
        {
            get { return _JobTemplateMasterEntities; }
            set { _JobTemplateMasterEntities = value; RaisePropertyChanged(() => JobTemplateMasterEntities); }
        }

        ObservableCollection<JobTemplateEntity> _allJobTemplateMasterEntities;
        public ObservableCollection<JobTemplateEntity> AllJobTemplateMasterEntities
        {
            get { return _allJobTemplateMasterEntities; }
            set { _allJobTemplateMasterEntities = value; RaisePropertyChanged(() => AllJobTemplateMasterEntities); }
        }

        ProcessDocEntity _selectedProcessDocEntity;
        public ProcessDocEntity SelectedProcessDocEntity
        {
            get { return _selectedProcessDocEntity; }
            set
            {
                _selectedProcessDocEntity = value;

                IsValidToPick = _selectedProcessDocEntity != null ? true : false;

                RaisePropertyChanged(() => SelectedProcessDocEntity);
            }
        }

        ObservableCollection<ProcessDocEntity> _processDocEntities;
        public ObservableCollection<ProcessDocEntity> ProcessDocEntities
        {
            get { return _processDocEntities; }
            set { _processDocEntities = value; RaisePropertyChanged(() => ProcessDocEntities); }
        }


        ProcessDocEntity _selectedJobForRequisitionEntity;
        public ProcessDocEntity SelectedJobForRequisitionEntity
        {
            get { return _selectedJobForRequisitionEntity; }
            set
            {
                _selectedJobForRequisitionEntity = value;

                IsValidToPick = _selectedJobForRequisitionEntity != null ? true : false;

                RaisePropertyChanged(() => SelectedJobForRequisitionEntity);
            }
        }


        /// <summary>
        /// JobNumbersForRequisitionEntities is filled only for RequisitionRequest, and the same
        /// instance is also stored in AllProcessDocEntities.
        /// </summary>
        ObservableCollection<ProcessDocEntity> _jobNumbersForRequisitionEntities;
        public ObservableCollection<ProcessDocEntity> JobNumbersForRequisitionEntities
        {
            get { return _jobNumbersForRequisitionEntities; }
            set { _jobNumbersForRequisitionEntities = value; RaisePropertyChanged(() => JobNumbersForRequisitionEntities); }
        }



        ObservableCollection<WorkshopWIPEntity> _requisitionEntities;
        public ObservableCollection<WorkshopWIPEntity> RequisitionEntities
        {
            get { return _requisitionEntities; }
            set { _requisitionEntities = value; RaisePropertyChanged(() => RequisitionEntities); }
        }


        bool _isConvertColsVisible;
        public bool IsConvertColsVisible { get { return _isConvertColsVisible; } set { _isConvertColsVisible = value; RaisePropertyChanged(() => IsConvertColsVisible); } }


        ObservableCollection<ProcessDocEntity> _allProcessDocEntities;
        public ObservableCollection<ProcessDocEntity> AllProcessDocEntities
        {
            get { return _allProcessDocEntities; }
            set { _allProcessDocEntities = value; RaisePropertyChanged(() => AllProcessDocEntities); }
        }

        ObservableCollection<WorkshopWIPEntity> _allRequisitionEntities;
        public ObservableCollection<WorkshopWIPEntity> AllRequisitionEntities
        {
            get { return _allRequisitionEntities; }
            set { _allRequisitionEntities = value; RaisePropertyChanged(() => AllRequisitionEntities); }
        }

        bool _isNewAvailable;
        public bool IsNewAvailable { get { return _isNewAvailable; } set { _isNewAvailable = value; RaisePropertyChanged(() => IsNewAvailable); } }

        /// <summary>
        /// Passed as the "all" argument to every repository load and to the serviceable-item
        /// search, so the current selection entry decides between active-only and all records.
        /// </summary>
        bool _isAllSelected;
        string _windowTitle;


        /// <summary>
        /// The flags that FilterApply checks. Search is switched off when SearchText is cleared,
        /// and customer/owner is switched off by ClearCustomerRecord. The status and date flags are
        /// only ever set to true here, so once set they take part in every later FilterApply.
        /// </summary>
        bool _filterStatusWise;
        bool _filterDateWise;
        bool _filterCustOwnerWise;
        bool _filterSearchWise;


        public GalaSoft.MvvmLight.Command.RelayCommand OpenCustomerPickerCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand ClearCustLookupCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand RefreshCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand<bool> CloseWorkshopDocPickerCommand { get; set; }
        public GalaSoft.MvvmLight.Command.RelayCommand OpenNewFormServiceableItemCommand { get; set; }

        public string WindowTitle { get { return _windowTitle; } set { _windowTitle = value; RaisePropertyChanged(() => WindowTitle); } }

        string _selectedSortField;
        public string SelectedSortField
        {
            get { return _selectedSortField; }
            set
            {
                _selectedSortField = value;
                RaisePropertyChanged(() => SelectedSortField);

                // Every change of sort field reorders ProcessDocEntities at once. GetSortFieldList
                // sets this during the load of process-document kinds, so the default sort is
                // applied right after loading.
                GetWorkShopDocuments();
            }
        }

        List<string> _sortSelectionList;
        public List<string> SortSelectionList { get { return _sortSelectionList; } set { _sortSelectionList = value; RaisePropertyChanged(() => SortSelectionList); } }

        /// <summary>
        /// These default to true and are changed per kind: InitializeData hides selection and
        /// sort-by for some kinds, and the constructor hides selection when only active items are
        /// asked for.
        /// </summary>
        bool _isSelectionVisible = true;
        bool _isSortByVisibale = true;
        bool _isSelectionEnabled = true;
        bool _enablePanelDates = true;
        bool _isCustFilterEnabled = true;


        public bool IsSelectionVisible { get { return _isSelectionVisible; } set { _isSelectionVisible = value; RaisePropertyChanged(() => IsSelectionVisible); } }
        public bool IsSortByVisibale { get { return _isSortByVisibale; } set { _isSortByVisibale = value; RaisePropertyChanged(() => IsSortByVisibale); } }
        public bool IsSelectionEnabled { get { return _isSelectionEnabled; } set { _isSelectionEnabled = value; RaisePropertyChanged(() => IsSelectionEnabled); } }
        public bool EnablePanelDates { get { return _enablePanelDates; } set { _enablePanelDates = value; RaisePropertyChanged(() => EnablePanelDates); } }
       
        public bool IsCustFilterEnabled { get { return _isCustFilterEnabled; } set { _isCustFilterEnabled = value;RaisePropertyChanged(() => IsCustFilterEnabled); } }

        /// <summary>
        /// Passed to GetProcessDoc for ProcessRequest, ProcessingJob and ReworkJob loads. It has no
        /// other use here.
        /// </summary>
        bool _isFromOpenProcJob;


        #endregion

        #region Constructor
        /// <summary>
        /// Fixes the kind, date range and options, then builds the collections, repositories and
        /// commands before the Initialize calls that depend on them. When CustomerCode is given,
        /// the list opens already filtered to that customer.
        /// </summary>
        public WorkshopDocPickerViewModel(WSTransactionType toFind, DateTime startDate, DateTime endDate, bool isNewAvailable = false, bool isActiveItemsOnly = false, bool isFromOpenProcJob = false, string CustomerCode = "")
        {
            _isFromOpenProcJob = isFromOpenProcJob;
            StartDate = startDate;
            EndDate = endDate;
            _toFind = toFind;


            AllServiceableItemsEntities = new ObservableCollection<ServiceableItemsEntity>();
            AllJobTemplateMasterEntities = new ObservableCollection<JobTemplateEntity>();
            AllProcessDocEntities = new ObservableCollection<ProcessDocEntity>();
            CustomerOwnerList = new ObservableCollection<string>();
            SelectionList = new ObservableCollection<string>();
            JobNumbersForRequisitionEntities = new ObservableCollection<ProcessDocEntity>();

            RequisitionEntities = new ObservableCollection<WorkshopWIPEntity>();
            
            _workshopDocPickerDB = new WorkshopDocPickerDB();
            _inventoryRequisitionDB = new InventoryRequisitionDB ();

            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            ClearCustLookupCommand = new RelayCommand(ClearCustomerRecord);
            RefreshCommand = new RelayCommand(RefreshCom);
            CloseWorkshopDocPickerCommand = new RelayCommand <bool>(CloseWorkshopDocPicker);
            OpenNewFormServiceableItemCommand = new RelayCommand(OpenNewFormServiceableItem);

            IsNewAvailable = isNewAvailable;
            // IsSelectionVisible also switches ReworkJob date trimming on and off in RefreshForm,
            // so isActiveItemsOnly affects that kind's date filter as well.
            IsSelectionVisible = !isActiveItemsOnly;
            // The selection list comes first so that _isAllSelected is set before InitializeData
            // queries with it. The customer/owner list comes last; it filters only once a code is
            // picked.
            InitializeSelectionList();
            InitializeData();
            InitializeCustomerOwner();


            if (!string.IsNullOrEmpty(CustomerCode))
            {
                // The mode is set before the code. PickedCustomerOwner is still empty at this
                // point, so the SelectedCustomerOwner setter does not filter, and the single
                // FilterApply below runs with both values in place.
                SelectedCustomerOwner = SystemVariables.PL_NameCustomer;
                PickedCustomerOwner = CustomerCode;
                // With this flag set, the tail of InitializeData calls GetCustomerRecord once the
                // asynchronous load finishes. The customer filter is therefore also applied to the
                // freshly loaded list, not only to the list as it stood when FilterApply ran.
                _filterCustOwnerWise = true;
                FilterApply();
            }
        }

        /// <summary>
        /// Fills the selection entries and window title for the current kind, then selects the
        /// first entry. The entry order matters: index 0 means active-only in the SelectedSelection
        /// setter. OpenRequisitionRequest shares the RequisitionRequest entry, and a kind not
        /// listed gets an empty list and a null selection.
        /// </summary>
        void InitializeSelectionList()
        {
            try
            {
                SelectionList = new ObservableCollection<string>();

                switch (_toFind)
                {
                    case WSTransactionType.OpenProcessingJobOnInvoice:
                        // A single empty entry. Because the SelectedSelection setter skips empty
                        // values, this kind gets no status-driven reload from the selection.
                        // InitializeData also hides the selection box for it.
                        SelectionList.Add("");
                        WindowTitle = "Select Document To Open";
                        break;

                    case WSTransactionType.JobTemplate:
                        SelectionList.Add("Active Items");  // ACTIVE ITEMS = false, ALL ITEMS = true
                        SelectionList.Add("All Items");
                        WindowTitle = "Select Item To Open";
                        break;

                    case WSTransactionType.ProcessRequest:
                    case WSTransactionType.ProcessingJob:
                    case WSTransactionType.ReworkJob:
                        SelectionList.Add("Open Jobs Only");   // ACTIVE PROJECTS = false, ALL PROJCETS = true
                        SelectionList.Add("All Jobs");
                        WindowTitle = "Select Job To Open";
                        break;

                    case WSTransactionType.Workshop:
                        SelectionList.Add("Active Items");  // ACTIVE ITEMS = false, ALL ITEMS = true
                        SelectionList.Add("All Items");
                        WindowTitle = "Select Item To Open";
                        break;

                    case WSTransactionType.RequisitionRequest:
                    case WSTransactionType.OpenRequisitionRequest:
                        SelectionList.Add("Active Jobs");
                        WindowTitle = "Select Job To Open";
                        break;
                }

                SelectedSelection = SelectionList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Loads the records for the current kind with _isAllSelected and shows the matching grid.
        /// It stores the set in the All* collection, then trims by date and, when the
        /// customer/owner flag is on, by picked code. It returns to its caller at the first await,
        /// so callers go on before the data arrives. Errors, including those from the repository,
        /// are shown in ErrorDialog and the lists are left as they were.
        /// </summary>
        private async void InitializeData()
        {
            try
            {
                switch (_toFind)
                {
                    case WSTransactionType.Workshop:
                        IsServiceableItemVisible = true;
                        IEnumerable<ServiceableItemsEntity> ServiceableitemIEnumerable = await _workshopDocPickerDB.GetServiceableItems(_isAllSelected,"");
                        ServiceableItemsEntities = new ObservableCollection<ServiceableItemsEntity>(ServiceableitemIEnumerable);
                        // The All* property gets the same instance as the shown list. It stays
                        // full because later filters assign new collections instead of removing
                        // items.
                        AllServiceableItemsEntities = ServiceableItemsEntities;
                        IsSortByVisibale = false;
                      
                        break;

                    case WSTransactionType.JobTemplate:
                        IsJobTemplateVisible = true;

                        IEnumerable<JobTemplateEntity> JobtemplateIEnumerable = await _workshopDocPickerDB.GetJobTemplates(_isAllSelected);
                        JobTemplateMasterEntities = new ObservableCollection<JobTemplateEntity>(JobtemplateIEnumerable);
                        AllJobTemplateMasterEntities = JobTemplateMasterEntities;
                        IsSortByVisibale = false;
                        break;

                    case WSTransactionType.ProcessRequest:
                        IsProcessDocVisible = true;
                        IsConvertColsVisible = true;
                        IEnumerable<ProcessDocEntity> iEnumerableProcessReq = await _workshopDocPickerDB.GetProcessDoc((int)_toFind, _isAllSelected, _isFromOpenProcJob);
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(iEnumerableProcessReq);
                        AllProcessDocEntities = ProcessDocEntities;
                        GetSortFieldList();
                        break;

                    case WSTransactionType.ProcessingJob:
                        IsProcessDocVisible = true;
                        IsConvertColsVisible = true;
                        IEnumerable<ProcessDocEntity> iEnumerableProcessDoc = await _workshopDocPickerDB.GetProcessDoc((int)_toFind, _isAllSelected, _isFromOpenProcJob);
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(iEnumerableProcessDoc);
                        AllProcessDocEntities = ProcessDocEntities;
                        GetSortFieldList();

                        break;

                    case WSTransactionType.OpenProcessingJobOnInvoice:
                        IsProcessDocVisible = true;
                        IsConvertColsVisible = true;
                        IEnumerable<ProcessDocEntity> iEnumerableOPJI = await _workshopDocPickerDB.GetWSOpenInvoiceJobDoc(_isAllSelected);
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(iEnumerableOPJI);
                        AllProcessDocEntities = ProcessDocEntities;
                        IsSelectionVisible = false;
                        GetSortFieldList();
                        break;

                    case WSTransactionType.RequisitionRequest:

                        IsRequisitionVisible = true;

                        // This kind loads job numbers without the selection or picker arguments,
                        // and ignores _isAllSelected.
                        IEnumerable<ProcessDocEntity> iEnumerableJobNo = await _inventoryRequisitionDB.GetJobNumbersForRequisition();
                         
                        JobNumbersForRequisitionEntities = new ObservableCollection<ProcessDocEntity>(iEnumerableJobNo);

                        IsSelectionVisible = IsSortByVisibale = false;
                        // The job-number set is also stored in AllProcessDocEntities, although
                        // ClearCustomerRecord has no case for RequisitionRequest, so it does not
                        // restore from there.
                        AllProcessDocEntities = JobNumbersForRequisitionEntities;
                        break;


                    case WSTransactionType.OpenRequisitionRequest:
                        IsOpenDataRequisitionVisible = true;

                        IEnumerable<WorkshopWIPEntity> iEnumerableWorkshopWIPEntity = await _workshopDocPickerDB.GetWorkshopWIPData();
                        RequisitionEntities = new ObservableCollection<WorkshopWIPEntity>(iEnumerableWorkshopWIPEntity);

                        IsSelectionVisible = IsSortByVisibale = false;
                        AllRequisitionEntities = RequisitionEntities;

                        break;
                    case WSTransactionType.ReworkJob:
                        IsProcessDocVisible = true;
                        IsConvertColsVisible = true;
                        IEnumerable<ProcessDocEntity> iEnumerableReworkJobDoc = await _workshopDocPickerDB.GetProcessDoc((int)WSTransactionType.ReworkJob, _isAllSelected,_isFromOpenProcJob);
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(iEnumerableReworkJobDoc);
                        // Here AllProcessDocEntities is a separate copy rather than the same
                        // instance, and RefreshForm's ReworkJob branch rebuilds the shown list
                        // from it.
                        AllProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities);
                        GetSortFieldList();
                        break;
                }
                // Runs after every load, so the date range and any picked customer or owner are
                // applied again to fresh data before it is shown.
                RefreshForm();
                if (_filterCustOwnerWise)
                {
                    GetCustomerRecord();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sets up the customer/owner chooser for kinds that support it and selects the customer
        /// entry first. JobTemplate hides the chooser explicitly. OpenRequisitionRequest has no
        /// case, so its chooser stays hidden and CustomerOwnerList stays empty.
        /// </summary>
        void InitializeCustomerOwner()
        {
            switch (_toFind)
            {
                case WSTransactionType.Workshop:
                case WSTransactionType.ProcessRequest:
                case WSTransactionType.ProcessingJob:
                case WSTransactionType.OpenProcessingJobOnInvoice:
                case WSTransactionType.RequisitionRequest:
                case WSTransactionType.ReworkJob:

                    CustomerOwnerList = new ObservableCollection<string>();
                    IsCustomerPickerVisible = true;
                    CustomerOwnerList.Add(SystemVariables.PL_NameCustomer);
                    CustomerOwnerList.Add("Owner");
                    // PickedCustomerOwner is normally empty here, so the setter records the mode
                    // without filtering.
                    SelectedCustomerOwner = CustomerOwnerList.First();
                    break;

                case WSTransactionType.JobTemplate:

                    IsCustomerPickerVisible = false;
                    break;
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Opens the serviceable-item form through the view and, once the handler returns, calls
        /// FilterApply, which reloads the list only if the status flag is already set.
        /// </summary>
        public void OpenNewFormServiceableItem()
        {
            if (EventOpenServiceableItemsForm != null)
            {
                EventOpenServiceableItemsForm();
                FilterApply();
            }

        }
        /// <summary>
        /// Filters the shown list of the current kind by SearchText, lower-cased, with a substring
        /// match. List-based kinds narrow the collection that is shown now, so they search the
        /// result of earlier filters. Workshop queries the repository again instead. A null
        /// SearchText does nothing, and JobTemplate items are matched on code, description and item
        /// type code.
        /// </summary>
        public async void WorkshopDocSearch()
        {
            try
            {
                if (SearchText == null)
                    return;

                string searchText = SearchText;
                searchText = searchText.ToLower();

                switch (_toFind)
                {
                    case WSTransactionType.JobTemplate:
                        JobTemplateMasterEntities = new ObservableCollection<JobTemplateEntity>(JobTemplateMasterEntities.Where(t => t.JobTemplateCode.ToLower().Contains(searchText) || t.JobTemplateDescription.ToLower().Contains(searchText) || t.ServiceableItemTypeCode.ToLower().Contains(searchText)));
                        break;

                    case WSTransactionType.ProcessRequest:
                    case WSTransactionType.ProcessingJob:
                    case WSTransactionType.OpenProcessingJobOnInvoice:
                    case WSTransactionType.ReworkJob:
                        // For process-document kinds the repository is searched for serviceable
                        // items matching the text. Documents whose ServiceableItemName equals one
                        // of those items' names count as hits as well, even when none of their own
                        // fields contain the text.
                        IEnumerable<ServiceableItemsEntity> le = await _workshopDocPickerDB.GetServiceableItems(_isAllSelected, searchText);

                        List<ServiceableItemsEntity> lstServiceableItemsEntities = new List<ServiceableItemsEntity>(le);

                        List<ProcessDocEntity> lstProcessDocEntities = ProcessDocEntities
                            .Where(x => lstServiceableItemsEntities
                            .Any(y => y.ServiceableItemName == x.ServiceableItemName)).ToList();

                        // A document is kept if any listed field contains the text or its item was
                        // found above. For example, with "pump" a document with reference "PUMP-7"
                        // matches by reference, and one whose item the repository returned for
                        // "pump" matches through lstProcessDocEntities.
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.Where(t => t.ProcessDocID.ToLower().Contains(searchText) || (t.ServiceableItemName ?? string.Empty).ToLower().Contains(searchText) || t.OwnerCode.ToLower().Contains(searchText) || t.CustomerCode.ToLower().Contains(searchText) || t.ReferenceNumber.ToLower().Contains(searchText) || lstProcessDocEntities.Exists(x => x.ServiceableItemName == t.ServiceableItemName)));
                        break;

                    case WSTransactionType.Workshop:
                        IEnumerable<ServiceableItemsEntity> le1 = await _workshopDocPickerDB.GetServiceableItems(_isAllSelected, searchText);
                        // Workshop replaces the list with the repository result. Date and customer
                        // trims that were applied earlier are not repeated here.
                        ServiceableItemsEntities = new ObservableCollection<ServiceableItemsEntity>(le1);
                        break;

                    case WSTransactionType.RequisitionRequest:
                        JobNumbersForRequisitionEntities = new ObservableCollection<ProcessDocEntity>(JobNumbersForRequisitionEntities.Where(t => t.ProcessDocID.ToLower().Contains(searchText) || t.OwnerCode.ToLower().Contains(searchText) || t.CustomerCode.ToLower().Contains(searchText)));
                        break;

                    case WSTransactionType.OpenRequisitionRequest:
                        // Open requisition rows match on either document id: JBDocID or WIPDocID.
                        RequisitionEntities = new ObservableCollection<WorkshopWIPEntity>(RequisitionEntities.Where(t => t.JBDocID.ToLower().Contains(searchText) || t.WIPDocID.ToLower().Contains(searchText)));
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Opens the owner or customer form depending on the chosen mode, then reloads and applies
        /// the customer/owner filter. The owner path filters as soon as a handler exists. The
        /// customer path filters only when the handler reports a pick. A mode matching neither
        /// entry does nothing.
        /// </summary>
        void OpenCustomerPicker()
        {
            if (SelectedCustomerOwner == "Owner")
            {
                if (EventOpenOwnerPickerForm != null)
                {
                    EventOpenOwnerPickerForm();
                    _filterStatusWise = true;
                    _filterCustOwnerWise = true;
                    FilterApply();
                }
            }
            else if (SelectedCustomerOwner == SystemVariables.PL_NameCustomer)
            {
                if (EventOpenCustomerPickerForm != null)
                {
                    if (EventOpenCustomerPickerForm())
                    {
                        _filterStatusWise = true;
                        _filterCustOwnerWise = true;
                        FilterApply();
                    }
                }
            }
        }


        /// <summary>
        /// Keeps only records whose CustomerCode, or OwnerCode when the mode is anything other than
        /// the SystemVariables.PL_NameCustomer entry, equals PickedCustomerOwner exactly. It
        /// filters the list as currently shown, so it stacks on date and search results.
        /// JobTemplate and OpenRequisitionRequest have no case and are left unchanged.
        /// </summary>
        public void GetCustomerRecord()
        {
            switch (_toFind)
            {
                case WSTransactionType.OpenProcessingJobOnInvoice:
                    if (SelectedCustomerOwner == SystemVariables.PL_NameCustomer)
                    {
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.Where(t => t.CustomerCode == PickedCustomerOwner));
                    }
                    else
                    {
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.Where(t => t.OwnerCode == PickedCustomerOwner));
                    }

                    break;

                case WSTransactionType.ProcessRequest:
                case WSTransactionType.ProcessingJob:
                case WSTransactionType.ReworkJob:

                    if (SelectedCustomerOwner == SystemVariables.PL_NameCustomer)
                    {
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.Where(t => t.CustomerCode == PickedCustomerOwner));
                    }
                    else
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.Where(t => t.OwnerCode == PickedCustomerOwner));

                    break;
                case WSTransactionType.Workshop:
                    if (SelectedCustomerOwner == SystemVariables.PL_NameCustomer)
                    {
                        ServiceableItemsEntities = new ObservableCollection<ServiceableItemsEntity>(ServiceableItemsEntities.Where(t => t.CustomerCode == PickedCustomerOwner));
                    }
                    else
                        ServiceableItemsEntities = new ObservableCollection<ServiceableItemsEntity>(ServiceableItemsEntities.Where(t => t.OwnerCode == PickedCustomerOwner));
                    break;

               

                case WSTransactionType.RequisitionRequest:
                    if (SelectedCustomerOwner == SystemVariables.PL_NameCustomer)
                    {
                        JobNumbersForRequisitionEntities = new ObservableCollection<ProcessDocEntity>(JobNumbersForRequisitionEntities.Where(t => t.CustomerCode == PickedCustomerOwner));
                    }
                    else
                        JobNumbersForRequisitionEntities = new ObservableCollection<ProcessDocEntity>(JobNumbersForRequisitionEntities.Where(t => t.OwnerCode == PickedCustomerOwner));
                    break;
            }
        }

        /// <summary>
        /// Removes the customer/owner filter. It shows the full set again for the kinds that have
        /// an All* copy, clears the picked code, turns the customer/owner flag off and the status
        /// flag on, and calls FilterApply so the list is reloaded without that filter.
        /// </summary>
        void ClearCustomerRecord()
        {
            switch (_toFind)
            {
                case WSTransactionType.JobTemplate:
                    JobTemplateMasterEntities = AllJobTemplateMasterEntities;
                    break;

                case WSTransactionType.ProcessRequest:
                case WSTransactionType.ProcessingJob:
                case WSTransactionType.ReworkJob:
                    // OpenProcessingJobOnInvoice and the requisition kinds are not restored here.
                    // For them the reload in FilterApply is what brings the full list back.
                    ProcessDocEntities = AllProcessDocEntities;
                    break;

                case WSTransactionType.Workshop:
                    ServiceableItemsEntities = AllServiceableItemsEntities;
                    break;
            }

            PickedCustomerOwner = string.Empty;
            IsSelectionEnabled = true;
            _filterCustOwnerWise = false;
            _filterStatusWise = true;
            FilterApply();
        }

        /// <summary>
        /// Turns the date step on for good, so after the first refresh every FilterApply also
        /// reruns the date trim.
        /// </summary>
        void RefreshCom()
        {
            _filterDateWise = true;
            FilterApply();
        }


        /// <summary>
        /// Trims the shown list to records dated from StartDate to EndDate, comparing date parts
        /// only. If StartDate is later than EndDate, it shows a warning and returns without
        /// filtering. It does nothing when EnablePanelDates is false, except for ReworkJob, which
        /// always removes quoted jobs.
        /// </summary>
        void RefreshForm()
        {
            if (EnablePanelDates)
            {
                if (StartDate > EndDate)
                {
                    MessageBox.Show(ExceptionMessage.StartDateEndDateValidation, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }
            }

            switch (_toFind)
            {
                case WSTransactionType.JobTemplate:
                    if (EnablePanelDates)
                    {
                        // Both bounds are inclusive and the time is ignored. For example, with
                        // StartDate on the 1st and EndDate on the 31st, an item created on the
                        // 31st at 17:30 is kept, and one from the 1st of the next month is not.
                        JobTemplateMasterEntities = new ObservableCollection<JobTemplateEntity>(JobTemplateMasterEntities.Where(i => i.CreatedDate.Date >= StartDate.Date && i.CreatedDate.Date <= EndDate.Date));
                    }

                    break;

                case WSTransactionType.ProcessRequest:
                case WSTransactionType.ProcessingJob:
                case WSTransactionType.OpenProcessingJobOnInvoice:
                    if (EnablePanelDates)
                    {
                        // Process-document kinds trim from AllProcessDocEntities, so widening the
                        // range brings earlier-hidden documents back. The other kinds trim the
                        // list as shown, which only narrows it.
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(AllProcessDocEntities.Where(i => i.DocumentDate.Date >= StartDate.Date && i.DocumentDate.Date <= EndDate.Date));
                    }

                    break;

                case WSTransactionType.ReworkJob:
                    // Collects every QuoteDocID used by the shown jobs and hides any job whose
                    // ProcessDocID is in that set. For example, if job R2 has QuoteDocID "R1",
                    // then R1 is left out.
                    List<string> temp = new List<string>(ProcessDocEntities.Where(p => !string.IsNullOrEmpty(p.QuoteDocID)).Distinct().Select(p => p.QuoteDocID));
                    ObservableCollection<ProcessDocEntity> beforeFilter = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.Where(p => !temp.Contains(p.ProcessDocID)));
                    // For ReworkJob the date range is applied only when the selection box is
                    // visible; otherwise every job from AllProcessDocEntities that is not quoted
                    // is shown.
                    if (IsSelectionVisible)
                    {
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(AllProcessDocEntities.Where(i => i.DocumentDate.Date >= StartDate.Date && i.DocumentDate.Date <= EndDate.Date && !temp.Contains(i.ProcessDocID)));
                    }
                    else
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(AllProcessDocEntities.Where(i => !temp.Contains(i.ProcessDocID)));
                    break;

                case WSTransactionType.Workshop:
                    if (EnablePanelDates)
                    {
                        ServiceableItemsEntities = new ObservableCollection<ServiceableItemsEntity>(ServiceableItemsEntities.Where(i => i.CreatedDate.Date >= StartDate.Date && i.CreatedDate.Date <= EndDate.Date));
                    }

                    break;

                case WSTransactionType.RequisitionRequest:
                    if (EnablePanelDates)
                    {
                        JobNumbersForRequisitionEntities = new ObservableCollection<ProcessDocEntity>(JobNumbersForRequisitionEntities.Where(i => i.DocumentDate.Date >= StartDate.Date && i.DocumentDate.Date <= EndDate.Date));
                    }

                    break;

                case WSTransactionType.OpenRequisitionRequest:
                    if (EnablePanelDates)
                    {
                        RequisitionEntities = new ObservableCollection<WorkshopWIPEntity>(RequisitionEntities.Where(i => i.JournalDate.Date >= StartDate.Date && i.JournalDate.Date <= EndDate.Date));
                    }

                    break;
            }
        }



        /// <summary>
        /// Relays the dialog result to the view through EventCloseWorkshopDocPickerForm; nothing
        /// happens when no handler is attached.
        /// </summary>
        public void CloseWorkshopDocPicker(bool isOk)
        {
            if (EventCloseWorkshopDocPickerForm != null)
            {
                EventCloseWorkshopDocPickerForm(isOk);
            }
        }

        /// <summary>
        /// Runs every enabled step in a fixed order: reload, date trim, search, customer/owner
        /// match. Each later step filters what the earlier ones left.
        /// </summary>
        void FilterApply()
        {
            if (_filterStatusWise)
            {
                // InitializeData returns at its first await, so the date, search and customer
                // steps below act on the collections as they are before the reload completes. When
                // the reload finishes, it reruns the date trim and customer filter itself, but not
                // the search.
                InitializeData();
            }

            if (_filterDateWise)
            {
                RefreshForm();
            }

            if (_filterSearchWise)
            {
                WorkshopDocSearch();
            }

            if (_filterCustOwnerWise)
            {
                GetCustomerRecord();
            }
        }

        /// <summary>
        /// Fills the sort choices from the descriptions of WorkShopDocPickerSortFields and selects
        /// JobNumber. That selection immediately sorts ProcessDocEntities through the
        /// SelectedSortField setter.
        /// </summary>
        void GetSortFieldList()
        {
            try
            {
                SortSelectionList = new List<string>(CommonFunctions.GetListOfDescription<WorkShopDocPickerSortFields>());
                SelectedSortField = CommonFunctions.GetDescription(WorkShopDocPickerSortFields.JobNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Reorders ProcessDocEntities by the chosen field. Job number, date and total sort
        /// descending; the other fields sort ascending.
        /// </summary>
        async void GetWorkShopDocuments()
        {
            try
            {
                // The position of the chosen text in SortSelectionList is compared with the enum's
                // integer values, so the list order must match those values. A null list uses
                // position 0, and a text not in the list gives -1, which leaves the order as it is
                // unless some field has that value.
                switch (SortSelectionList == null ? 0 : SortSelectionList.IndexOf(SelectedSortField))
                {
                    case (int)WorkShopDocPickerSortFields.JobNumber:
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.OrderByDescending(t => t.ProcessDocID));
                        break;

                    case (int)WorkShopDocPickerSortFields.SerItemCode:
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.OrderBy(t => t.ServiceableItemCode));
                        break;

                    case (int)WorkShopDocPickerSortFields.OwnerCode:
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.OrderBy(t => t.OwnerCode));
                        break;

                    case (int)WorkShopDocPickerSortFields.CustomerCode:
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.OrderBy(t => t.CustomerCode));
                        break;

                    case (int)WorkShopDocPickerSortFields.Date:
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.OrderByDescending(t => t.DocumentDate));
                        break;

                    case (int)WorkShopDocPickerSortFields.ReferenceNumber:
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.OrderBy(t => t.ReferenceNumber));
                        break;

                    case (int)WorkShopDocPickerSortFields.Total:
                        ProcessDocEntities = new ObservableCollection<ProcessDocEntity>(ProcessDocEntities.OrderByDescending(t => t.Total));
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        #endregion
    }
}
