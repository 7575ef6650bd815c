/*
 * Drives a workshop report dialog where the user picks job templates and serviceable item types,
 * then prints a job template listing. Each list has a mode object with All, Search and Selected
 * flags. A group-change command applies the chosen mode, sets which controls are enabled and
 * reloads that list from the database; in All mode every loaded row is copied into the selection.
 * GoodToGo recomputes the OK button state from the two selections and modes after loads and
 * selection changes. OK joins the selected IDs, fetches report rows, fills a dataset, builds the
 * summary or the detail report, and raises events so the view can confirm selections and open or
 * close windows.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Windows;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Report.CS.Reports.Workshop;
using Palladium.ViewModels;
using Palladium.Report.CS.Datasets.Workshop;
using Palladium.DataAccess.Repository.Workshop;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Every setter notifies bound controls through RaisePropertyChanged, by name string for most
    /// properties and by expression for the two mode objects.
    /// </summary>
    public class WSJobTemplateListViewModel : BaseViewModel
    {
        // ActiveReports
        public arJobTemplateListingReport ARJobTemplateListingReport;
        /// <summary>
        /// Each OK click builds only one of these two reports, chosen by IsCheckedSummary. The
        /// other keeps the instance an earlier click left, or null.
        /// </summary>
        public arJobTemplateListingDetailReport ARJobTemplateListingDetailReport;

        #region variables
        private string _searchTextJobTemplate;
        private bool _isCheckedInactiveServiceableItemType;
        private string _searchTextServiceableItemType;
        private bool _isReportOKButtonEnable;

        /// <summary>
        /// These list backing fields are replaced with new collections on each reload rather than
        /// refilled.
        /// </summary>
        public ObservableCollection<JobTemplateEntity> _jobTemplateEntities;
        public ObservableCollection<ServiceableItemTypesEntity> _serviceableItemTypeEntities;

        private ObservableCollection<ServiceableItemTypesEntity> _selectedServiceableItemTypes;
        /// <summary>
        /// Holds the rows from the last OK click. It is replaced, not appended to, on each run.
        /// </summary>
        private ObservableCollection<WSJobTemplateListingReportEntity> _jobTemplateReportDataList;
        public bool _isCheckedInactiveJobTemplate;

        /// <summary>
        /// One data access object serves both list loads and the report query.
        /// </summary>
        private JobTemplateListReportDB _jobTemplateListReportDB;

        public ObservableCollection<JobTemplateEntity> _selectedJobTemplateItems;
        #endregion

        #region properties
        /// <summary>
        /// Setting the text reloads the job template list at once, before the change notification
        /// is raised. Outside Search mode the text is not used and the full list is reloaded with
        /// the "%%" pattern.
        /// </summary>
        public string SearchTextJobTemplate
        {
            get
            {
                return _searchTextJobTemplate;
            }
            set
            {
                _searchTextJobTemplate = value;
                RefreshForm();
                RaisePropertyChanged("SearchTextJobTemplate");
            }
        }

        /// <summary>
        /// Same reload-on-set behaviour as SearchTextJobTemplate, applied to the serviceable item
        /// type list.
        /// </summary>
        public string SearchTextServiceableItemType
        {
            get
            {
                return _searchTextServiceableItemType;
            }
            set
            {
                _searchTextServiceableItemType = value;
                RefreshFormServiceableItemType();
                RaisePropertyChanged("SearchTextServiceableItemType");
            }
        }
        
        /// <summary>
        /// Changing this flag reloads the list, because the query takes it as its third argument.
        /// </summary>
        public bool IsCheckedInactiveJobTemplate
        {
            get { return _isCheckedInactiveJobTemplate; }
            set
            {
                _isCheckedInactiveJobTemplate = value;
                RaisePropertyChanged("IsCheckedInactiveJobTemplate");
                RefreshForm();
            }
        }

        /// <summary>
        /// Notifies first, then reloads the serviceable item type list with the new inactive
        /// filter.
        /// </summary>
        public bool IsCheckedInactiveServiceableItemType
        {
            get { return _isCheckedInactiveServiceableItemType; }
            set
            {
                _isCheckedInactiveServiceableItemType = value;
                RaisePropertyChanged("IsCheckedInactiveServiceableItemType");
                RefreshFormServiceableItemType();
            }
        }
        /// <summary>
        /// Written only by GoodToGo, which derives it from the two selections and modes.
        /// </summary>
        public bool IsReportOKButtonEnable
        {
            get { return _isReportOKButtonEnable; }
            set { _isReportOKButtonEnable = value; RaisePropertyChanged("IsReportOKButtonEnable"); }
        }

        public ObservableCollection<JobTemplateEntity> JobTemplateEntities
        {
            get { return _jobTemplateEntities; }
            set { _jobTemplateEntities = value; RaisePropertyChanged("JobTemplateEntities"); }
        }

        /// <summary>
        /// The rows whose JobTemplateID values OKClick sends to the report query.
        /// SelectAllJobTemplateClick keeps this same instance and refills it in place.
        /// </summary>
        public ObservableCollection<JobTemplateEntity> SelectedJobTemplateItems
        {
            get { return _selectedJobTemplateItems; }
            set { _selectedJobTemplateItems = value; RaisePropertyChanged("SelectedJobTemplateItems"); }
        }

        public ObservableCollection<ServiceableItemTypesEntity> SelectedServiceableItemTypes
        {
            get { return _selectedServiceableItemTypes; }
            set { _selectedServiceableItemTypes = value; RaisePropertyChanged("SelectedServiceableItemTypes"); }
        }

        public ObservableCollection<ServiceableItemTypesEntity> ServiceableItemTypesEntities
        {
            get { return _serviceableItemTypeEntities; }
            set { _serviceableItemTypeEntities = value; RaisePropertyChanged("ServiceableItemTypesEntities"); }
        }

        private bool _isEnabledInactiveServiceableItemType = true;
        public bool IsEnabledInactiveServiceableItemType
        {
            get { return _isEnabledInactiveServiceableItemType; }
            set { _isEnabledInactiveServiceableItemType = value; RaisePropertyChanged("IsEnabledInactiveServiceableItemType"); }
        }
        
        private bool _isEnabledInactiveJobTemplate = true;
        public bool IsEnabledInactiveJobTemplate
        {
            get { return _isEnabledInactiveJobTemplate; }
            set { _isEnabledInactiveJobTemplate = value; RaisePropertyChanged("IsEnabledInactiveJobTemplate"); }
        }

        private bool _isEnabledSelectAllBtnJobTemplate = true;
        public bool IsEnabledSelectAllBtnJobTemplate
        {
            get { return _isEnabledSelectAllBtnJobTemplate; }
            set { _isEnabledSelectAllBtnJobTemplate = value; RaisePropertyChanged("IsEnabledSelectAllBtnJobTemplate"); }
        }

        private bool _isEnabledSelectAllBtnServiceableItemType = true;
        public bool IsEnabledSelectAllBtnServiceableItemType
        {
            get { return _isEnabledSelectAllBtnServiceableItemType; }
            set { _isEnabledSelectAllBtnServiceableItemType = value; RaisePropertyChanged("IsEnabledSelectAllBtnServiceableItemType"); }
        }

        /// <summary>
        /// Mode flags for the job template list. JobTemplateGroupChangedClick makes them exclusive
        /// by setting the other two false, testing IsSearch first, then IsSelected, then IsAll.
        /// </summary>
        private SelectionControlEntity _jobTemplateEntity;
        public SelectionControlEntity JobTemplateEntity
        {
            get { return _jobTemplateEntity; }
            set { _jobTemplateEntity = value; RaisePropertyChanged(() => JobTemplateEntity); }
        }

        private SelectionControlEntity _serviceableItemTypeEntity;
        public SelectionControlEntity ServiceableItemTypeEntity
        {
            get { return _serviceableItemTypeEntity; }
            set { _serviceableItemTypeEntity = value; RaisePropertyChanged(() => ServiceableItemTypeEntity); }
        }
        
        private bool _isEnabledSearchTextJobTemplate;
        public bool IsEnabledSearchTextJobTemplate
        {
            get { return _isEnabledSearchTextJobTemplate; }
            set { _isEnabledSearchTextJobTemplate = value; RaisePropertyChanged("IsEnabledSearchTextJobTemplate"); }
        }

        private bool _isEnabledJobTemplateGrid;
        public bool IsEnabledJobTemplateGrid
        {
            get { return _isEnabledJobTemplateGrid; }
            set { _isEnabledJobTemplateGrid = value; RaisePropertyChanged("IsEnabledJobTemplateGrid"); }
        }

        private bool _isEnabledServiceableItemTypeGrid;
        public bool IsEnabledServiceableItemTypeGrid
        {
            get { return _isEnabledServiceableItemTypeGrid; }
            set { _isEnabledServiceableItemTypeGrid = value; RaisePropertyChanged("IsEnabledServiceableItemTypeGrid"); }
        }

        private bool _isEnabledSearchTextServiceableItemType;
        public bool IsEnabledSearchTextServiceableItemType
        {
            get { return _isEnabledSearchTextServiceableItemType; }
            set { _isEnabledSearchTextServiceableItemType = value; RaisePropertyChanged("IsEnabledSearchTextServiceableItemType"); }
        }

        private decimal _frequencyService;
        public decimal FrequencyService
        {
            get
            {
                return _frequencyService;
            }
            set
            {
                _frequencyService = value;
                RaisePropertyChanged("FrequencyService");
            }
        }

        /// <summary>
        /// Chooses between the summary and the detail report, and is also passed to the report
        /// query. When false, OKClick fills the detail columns.
        /// </summary>
        private bool _isCheckedSummary;
        public bool IsCheckedSummary
        {
            get
            {
                return _isCheckedSummary;
            }
            set
            {
                _isCheckedSummary = value;
                RaisePropertyChanged("IsCheckedSummary");
            }
        }

        private bool _isCheckedDetail;
        public bool IsCheckedDetail
        {
            get
            {
                return _isCheckedDetail;
            }
            set
            {
                _isCheckedDetail = value;
                RaisePropertyChanged("IsCheckedDetail");
            }
        }
        private bool _isCheckedAllServiceFreq;

        public bool IsCheckedAllServiceFreq
        {
            get
            {
                return _isCheckedAllServiceFreq;
            }
            set
            {
                _isCheckedAllServiceFreq = value;
                RaisePropertyChanged("IsCheckedAllServiceFreq");
            }
        }
        #endregion
        #region delegate
        public delegate void DlgtCloseForm();
        public delegate void DlgtOpenActiveReportViewer();
        /// <summary>
        /// Handlers receive the row count and return whether to select all rows. A false result
        /// clears the selection instead.
        /// </summary>
        public delegate bool DlgtSelectAllJobTemplateList(long jobTemplateItemCount);
        public delegate void DlgtUnSelectAllJobTemplateList();
        public delegate bool DlgtSelectAllServiceableItemTypeList(long serviceableItemTypeCount);
        public delegate void DlgtUnSelectAllServiceableItemTypeList();
        #endregion

        #region delegateEvent

        /// <summary>
        /// Each raise of these events checks for null. A missing select-all handler is treated as a
        /// yes.
        /// </summary>
        public event DlgtSelectAllJobTemplateList EventSelectAllJobTemplateList;
        public event DlgtUnSelectAllJobTemplateList EventUnSelectAllJobTemplateList;
        public event DlgtSelectAllServiceableItemTypeList EventSelectAllServiceableItemTypeList;
        public event DlgtUnSelectAllServiceableItemTypeList EventUnSelectAllServiceableItemTypeList;
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        public event DlgtCloseForm EventCloseForm;
        #endregion

        #region command

        public RelayCommand SelectAllJobTemplateCommand { get; set; }
        public RelayCommand JobTemplateGroupChangedCommand { get; set; }
        public RelayCommand SelectAllServiceableItemTypeCommand { get; set; }
        public RelayCommand ServiceableItemTypeGroupChangedCommand { get; set; }
        
        public RelayCommand OKClickCommand { get; set; }
        public RelayCommand GridSelectionChangedCommand { get; set; }

        public RelayCommand CloseReportCommand { get; set; }
        #endregion

        /// <summary>
        /// Order matters here. The data access object, mode objects and collections must exist
        /// before RefreshForm and RefreshFormServiceableItemType run, because both read the mode
        /// flags and clear the lists.
        /// </summary>
        public WSJobTemplateListViewModel()
        {
            // new report db
            _jobTemplateListReportDB = new JobTemplateListReportDB();

            // data model to save list report data
            _jobTemplateReportDataList = new ObservableCollection<WSJobTemplateListingReportEntity>();

            // job template object , default none selected
            JobTemplateEntity = new SelectionControlEntity();

             // ServiceableItemType object , default none selected
            ServiceableItemTypeEntity = new SelectionControlEntity();
            
            JobTemplateEntities = new ObservableCollection<JobTemplateEntity>();
            SelectedJobTemplateItems = new ObservableCollection<JobTemplateEntity>();

            ServiceableItemTypesEntities = new ObservableCollection<ServiceableItemTypesEntity>();
            SelectedServiceableItemTypes = new ObservableCollection<ServiceableItemTypesEntity>();

            SelectAllJobTemplateCommand = new RelayCommand(SelectAllJobTemplateClick);
            JobTemplateGroupChangedCommand = new RelayCommand(JobTemplateGroupChangedClick);
            SelectAllServiceableItemTypeCommand = new RelayCommand(SelectAllServiceableItemTypeClick);
            ServiceableItemTypeGroupChangedCommand = new RelayCommand(ServiceableItemTypeGroupChangedClick);
            OKClickCommand = new RelayCommand(OKClick);
            GridSelectionChangedCommand = new RelayCommand(GridSelectionChangedClick);
            CloseReportCommand = new RelayCommand(CloseReport);
            
            // Both lists start in Selected mode. After loading, OK stays disabled until at least
            // one row is selected in each list, as GoodToGo requires.
            JobTemplateEntity.IsSelected = true;
            ServiceableItemTypeEntity.IsSelected = true;

            // set default controls status
            IsEnabledJobTemplateGrid = true;
            IsEnabledServiceableItemTypeGrid = true;
            IsCheckedSummary = true;
            IsCheckedAllServiceFreq = true;

            // Both loads are async void, so the constructor returns before data arrives. Results
            // land later through the collection properties.
            RefreshForm();
            RefreshFormServiceableItemType();
        }
        #region Job Template
        /// <summary>
        /// Reloads the job template list for the current mode. The old collection is cleared first
        /// so the bound grid empties at once; the awaited result then replaces it through the
        /// property. Errors, including query failures, go to the error dialog, since an async void
        /// method cannot pass them to its caller.
        /// </summary>
        private async void RefreshForm()
        {
            try
            {
                string strTemp = string.Empty;

                // Clear entity data
                if (JobTemplateEntities != null)
                {
                    JobTemplateEntities.Clear();
                }

                // Search text
                if (JobTemplateEntity.IsSearch)
                {
                    // In Search mode, null, empty or whitespace-only text stops here. The list is
                    // left empty, no query runs and the OK state is not recomputed on this path.
                    if (string.IsNullOrEmpty(SearchTextJobTemplate)
                        || string.IsNullOrWhiteSpace(SearchTextJobTemplate))
                    {
                        return;
                    }
                    else
                    {
                        // Same wildcard form as the "%%" used outside Search mode; for example,
                        // "pump" becomes "%pump%".
                        strTemp = "%" + SearchTextJobTemplate + "%";
                    }
                }
                else
                {
                    // Wild card
                    strTemp = "%%";
                }

                // Load Data from DB
                IEnumerable<JobTemplateEntity> loadData = await _jobTemplateListReportDB.LoadJobTempleteList(JobTemplateEntity.IsSearch, strTemp, IsCheckedInactiveJobTemplate);

                // A new collection rather than a refill, so the grid rebinds through the property
                // change.
                JobTemplateEntities = new ObservableCollection<JobTemplateEntity>(loadData);

                // In "all" mode every loaded row is selected once the load has finished.
                if (JobTemplateEntity.IsAll)
                {
                    // Runs after the list is assigned, so the selection is built from the freshly
                    // loaded rows.
                    SelectAllJobTemplateClick();
                }

                // Recomputes the OK state now that the list, and in All mode the selection, are
                // current.
                GoodToGo();
             }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region ServiceableItemType
        /// <summary>
        /// Mirrors RefreshForm, using ServiceableItemTypeEntity's mode, the serviceable item search
        /// text and its inactive flag, and replacing ServiceableItemTypesEntities.
        /// </summary>
        private async void RefreshFormServiceableItemType()
        {
            try
            {
                string strTemp = string.Empty;

                // Clear entity data
                if (ServiceableItemTypesEntities != null)
                {
                    ServiceableItemTypesEntities.Clear();
                }

                // Search text
                if (ServiceableItemTypeEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextServiceableItemType)
                        || string.IsNullOrWhiteSpace(SearchTextServiceableItemType))
                    {
                        // Blank search text leaves the list empty with no query and no OK
                        // recalculation.
                        return;
                    }
                    else
                    {
                        strTemp = "%" + SearchTextServiceableItemType + "%";
                    }
                }
                else
                {
                    // Wild card
                    strTemp = "%%";
                }

                // Load Data from DB
                IEnumerable<ServiceableItemTypesEntity> loadData = await _jobTemplateListReportDB.LoadServiceableItemTypeList(ServiceableItemTypeEntity.IsSearch, strTemp, IsCheckedInactiveServiceableItemType);

                // Replaced rather than refilled, so bound controls rebind through the property
                // change.
                ServiceableItemTypesEntities = new ObservableCollection<ServiceableItemTypesEntity>(loadData);

                // In "all" mode every loaded row is selected once the load has finished.
                if (ServiceableItemTypeEntity.IsAll)
                {
                    SelectAllServiceableItemTypeClick();
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
        #region Event & Function

        /// <summary>
        /// Selects every loaded job template once the view's handler agrees. Clearing before adding
        /// prevents duplicates on repeated calls, which happen after each reload in All mode. With
        /// no handler attached, all rows are selected.
        /// </summary>
        private async void SelectAllJobTemplateClick()
        {
            try
            {
                // An empty list returns before GoodToGo, leaving the OK state as it was.
                if (JobTemplateEntities != null
                    && JobTemplateEntities.Count == 0)
                {
                    return;
                }

                bool returnVal = true;

                if (EventSelectAllJobTemplateList != null)
                {
                    returnVal = EventSelectAllJobTemplateList(JobTemplateEntities.Count);
                }

                if (returnVal)
                {
                    // Cleared in place so anything bound to this collection sees the change.
                    SelectedJobTemplateItems.Clear();

                    // Call selection event to datagrid
                    foreach (JobTemplateEntity searchEntity in JobTemplateEntities)
                    {
                        SelectedJobTemplateItems.Add(searchEntity);
                    }
                }
                else
                {
                    SelectedJobTemplateItems.Clear();
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Disables OK when either list is outside All mode and has nothing selected. Example: job
        /// templates in All mode with zero selected rows pass, but serviceable item types in
        /// Selected mode with zero selected rows make the condition true and disable OK. A null
        /// selection collection does not block OK.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                if ((SelectedJobTemplateItems != null && SelectedJobTemplateItems.Count == 0 && !JobTemplateEntity.IsAll)
                    || (SelectedServiceableItemTypes != null && SelectedServiceableItemTypes.Count == 0 && !ServiceableItemTypeEntity.IsAll))
                {
                    IsReportOKButtonEnable = false;
                }
                else
                {
                    IsReportOKButtonEnable = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Applies a mode change for the job template list. Controls are first reset to their
        /// Selected-mode state, then the view is asked to clear its grid selection, then the mode
        /// branch adjusts flags and controls and reloads. Because IsSearch is tested first, it wins
        /// if several flags are true.
        /// </summary>
        private void JobTemplateGroupChangedClick()
        {
            try
            {
                // Default set all controls
                IsEnabledJobTemplateGrid = true;
                IsEnabledSelectAllBtnJobTemplate = true;
                IsEnabledInactiveJobTemplate = true;
                // The search box is enabled again only in the Search branch below.
                IsEnabledSearchTextJobTemplate = false;

                if (EventUnSelectAllJobTemplateList != null)
                {
                    EventUnSelectAllJobTemplateList();
                }

                if (JobTemplateEntity.IsSearch)
                {
                    JobTemplateEntity.IsAll = false;
                    JobTemplateEntity.IsSelected = false;

                    IsEnabledSearchTextJobTemplate = true;

                    // Refresh controls view, grid
                    RefreshForm();
                }
                else if (JobTemplateEntity.IsSelected)
                {
                    JobTemplateEntity.IsAll = false;
                    JobTemplateEntity.IsSearch = false;

                    // Refresh controls view, grid
                    RefreshForm();
                }
                else if (JobTemplateEntity.IsAll)
                {
                    JobTemplateEntity.IsSearch = false;
                    JobTemplateEntity.IsSelected = false;

                    // All mode locks the grid, the select-all button and the inactive checkbox,
                    // because RefreshForm selects every loaded row itself.
                    IsEnabledJobTemplateGrid = false;
                    IsEnabledSelectAllBtnJobTemplate = false;
                    IsEnabledInactiveJobTemplate = false;

                    // Refresh controls view, grid
                    RefreshForm();
                }
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same flow as SelectAllJobTemplateClick, applied to the serviceable item type list and
        /// its own handler.
        /// </summary>
        private void SelectAllServiceableItemTypeClick()
        {
            try
            {
                if (ServiceableItemTypesEntities != null
                    && ServiceableItemTypesEntities.Count == 0)
                {
                    return;
                }

                bool returnVal = true;

                if (EventSelectAllServiceableItemTypeList != null)
                {
                    // The handler's answer decides between copying all rows and clearing the
                    // selection.
                    returnVal = EventSelectAllServiceableItemTypeList(ServiceableItemTypesEntities.Count);
                }

                if (returnVal)
                {
                    SelectedServiceableItemTypes.Clear();

                    // Call selection event to datagrid
                    foreach (ServiceableItemTypesEntity searchEntity in ServiceableItemTypesEntities)
                    {
                        SelectedServiceableItemTypes.Add(searchEntity);
                    }
                }
                else
                {
                    SelectedServiceableItemTypes.Clear();
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same mode handling as JobTemplateGroupChangedClick, applied to the serviceable item type
        /// controls and reload.
        /// </summary>
        private void ServiceableItemTypeGroupChangedClick()
        {
            try
            {
                // Default set all controls
                IsEnabledServiceableItemTypeGrid = true;
                IsEnabledSelectAllBtnServiceableItemType = true;
                IsEnabledInactiveServiceableItemType = true;
                IsEnabledSearchTextServiceableItemType = false;

                if (EventUnSelectAllServiceableItemTypeList != null)
                {
                    EventUnSelectAllServiceableItemTypeList();
                }

                if (ServiceableItemTypeEntity.IsSearch)
                {
                    ServiceableItemTypeEntity.IsAll = false;
                    ServiceableItemTypeEntity.IsSelected = false;

                    // Only Search mode enables the serviceable item type search box.
                    IsEnabledSearchTextServiceableItemType = true;

                    // Refresh controls view, grid
                    RefreshFormServiceableItemType();
                }
                else if (ServiceableItemTypeEntity.IsSelected)
                {
                    ServiceableItemTypeEntity.IsAll = false;
                    ServiceableItemTypeEntity.IsSearch = false;

                    // Refresh controls view, grid
                    RefreshFormServiceableItemType();
                }
                else if (ServiceableItemTypeEntity.IsAll)
                {
                    ServiceableItemTypeEntity.IsSearch = false;
                    ServiceableItemTypeEntity.IsSelected = false;

                    // In All mode the selection comes from RefreshFormServiceableItemType, so
                    // manual selection controls are locked.
                    IsEnabledServiceableItemTypeGrid = false;
                    IsEnabledSelectAllBtnServiceableItemType = false;
                    IsEnabledInactiveServiceableItemType = false;

                    // Refresh controls view, grid
                    RefreshFormServiceableItemType();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds the chosen report. A failure anywhere, including the no-data exception thrown
        /// below, goes to the error dialog, and the viewer event is not raised.
        /// </summary>
        private async void OKClick()
        {
            try
            {
                string strTempJobTemplate = string.Empty;
                string strTempServiceableItemType = string.Empty;

                if (SelectedJobTemplateItems != null && SelectedJobTemplateItems.Count > 0)
                {
                    foreach (JobTemplateEntity selectedItem in SelectedJobTemplateItems)
                    {
                        strTempJobTemplate = strTempJobTemplate + selectedItem.JobTemplateID + ",";
                    }

                    // IDs are joined with a trailing comma, then the last character is cut off.
                    // For example, IDs 3 and 7 give "3,7," and then "3,7". With no selection the
                    // string stays empty.
                    strTempJobTemplate = strTempJobTemplate.Substring(0, strTempJobTemplate.Length - 1);
                }

                if (SelectedServiceableItemTypes != null && SelectedServiceableItemTypes.Count > 0)
                {
                    foreach (ServiceableItemTypesEntity selectedItem in SelectedServiceableItemTypes)
                    {
                        strTempServiceableItemType = strTempServiceableItemType + selectedItem.ServiceableItemTypeId + ",";
                    }

                    // Same trimming for serviceable item type IDs; for example, "12,15," becomes
                    // "12,15".
                    strTempServiceableItemType = strTempServiceableItemType.Substring(0, strTempServiceableItemType.Length - 1);
                }

                // The summary flag goes to the query as well as choosing the report below.
                IEnumerable<WSJobTemplateListingReportEntity> loadData = await _jobTemplateListReportDB.GetJobTemplateListReportData(strTempJobTemplate, strTempServiceableItemType, IsCheckedSummary);

                _jobTemplateReportDataList = new ObservableCollection<WSJobTemplateListingReportEntity>(loadData);

                dsJobTemplateListing dsReport = new dsJobTemplateListing();

                if (_jobTemplateReportDataList == null || _jobTemplateReportDataList.Count == 0)
                {
                    // Thrown inside the try, so it surfaces as the error dialog message instead of
                    // an empty report.
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }

                foreach (WSJobTemplateListingReportEntity entity in _jobTemplateReportDataList)
                {
                    // insert data to data table row
                    DataRow dr = dsReport.Tables[0].Rows.Add();
                    dr["JobTemplateCode"] = entity.JobTemplateCode;
                    dr["JobTemplateDescription"] = entity.JobTemplateDescription;
                    dr["ServiceableItemTypeCode"] = entity.ServiceableItemTypeCode;
                    dr["ServiceableItemTypeDescription"] = entity.ServiceableItemTypeDescription;
                   
                    if(!IsCheckedSummary)
                    {
                        // Detail mode overwrites the code column with code and description joined.
                        // For example, "JT01" and "Pump check" give "JT01 - Pump check". Part,
                        // location, quantity and item type columns are filled only here; the item
                        // type is converted to text by CommonFunctions.GetItemTypeDiscription.
                        dr["JobTemplateCode"] = entity.JobTemplateCode + " - " + entity.JobTemplateDescription;
                        dr["PartNumber"] = entity.PartNumber;
                        dr["PartDesc"] = entity.PartDesc;
                        dr["ItemType"] = CommonFunctions.GetItemTypeDiscription(entity.ItemType);
                        dr["Location"] = entity.Location;
                        dr["Qty"] = entity.Qty;
                    }
                }

                // Both reports take the company name and the footer from system variables. The
                // summary sets ReportTitle, while the detail sets ReportHeader.
                if (IsCheckedSummary)
                {
                    // initialize new report
                    ARJobTemplateListingReport = new arJobTemplateListingReport();

                    ARJobTemplateListingReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    ARJobTemplateListingReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    ARJobTemplateListingReport.ReportTitle.Value = "Job Template Listing Summary Report";
                    // Merging copies the filled rows into the report's own dataset, so dsReport is
                    // not needed afterwards.
                    ARJobTemplateListingReport.dsJobTemplateListing2.Merge(dsReport);
                }
                else
                {
                    // initialize new report
                    ARJobTemplateListingDetailReport = new arJobTemplateListingDetailReport();

                    ARJobTemplateListingDetailReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    ARJobTemplateListingDetailReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    ARJobTemplateListingDetailReport.ReportHeader.Value = "Job Template Listing Detail Report";
                    ARJobTemplateListingDetailReport.dsJobTemplateListing1.Merge(dsReport);
                }

                // Raised after the report field is assigned, so handlers see the newly built
                // report.
                if (EventOpenActiveReportViewer != null)
                {
                    EventOpenActiveReportViewer();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Rechecks the OK state when the grid selection changes. The selection collections are not
        /// modified here.
        /// </summary>
        private async void GridSelectionChangedClick()
        {
            GoodToGo();
        }

        /// <summary>
        /// Raises the close event. Without a handler, nothing happens.
        /// </summary>
        public void CloseReport()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        #endregion
    }
}
