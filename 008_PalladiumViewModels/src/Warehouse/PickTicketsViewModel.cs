/*
 * View model for a warehouse pick ticket screen: it fills filter lists for document type,
 * location, department and delivery method, queries pick tickets that match the chosen filters,
 * and issues the tickets the user checks. The constructor starts an asynchronous load that fills
 * each filter list while _isFormLoad keeps the selection setters from querying, then runs a single
 * query at the end. After that, changing a selected filter reruns the query, and each check change
 * asks the repository which checked documents are already issued, showing that list when it is not
 * empty. Issuing confirms with the user unless AutoIssue suppresses prompts, reads a repository
 * flag, sends the checked tickets, and may offer printing through EventOpenPrintPickTicket.
 * BeforeClose writes the chosen location and department to user settings, and the next load
 * preselects them.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using System.Windows;
using NorreLio.Palladium.Common.Settings;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.Warehouse
{
    public class PickTicketsViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// True while Initialization fills the filter lists; GetPickTicketData returns at once
        /// while it is set, so setting each default selection does not start its own query, and one
        /// query runs after the load instead.
        /// </summary>
        private bool _isFormLoad;
        private Task _initialization;
        /// <summary>
        /// True while GetPickTicketData is reloading the grid; OnCheckClick ignores check changes
        /// during that time, so the issued list is not queried against rows that are being
        /// replaced.
        /// </summary>
        private bool _isFormRefiltering;
        /// <summary>
        /// Flag that SetAPToMDaP reads from the repository just before each issue and that is
        /// passed to IssueSelected; it keeps its last value if the read fails or returns null.
        /// </summary>
        private bool _isAPToMDap;
        /// <summary>
        /// Set only by AutoIssue; while it is true, IssueSelectedItems skips both confirmation
        /// questions, so releaseRemaining stays false.
        /// </summary>
        private bool _isNoPrompts;
        private long _nextTKNumber;

        private bool _showIssued;
        /// <summary>
        /// Cleared by GetDepartments when departments are disabled.
        /// </summary>
        public bool ShowDepartment
        {
            get { return _showDepartment; }
            set
            {
                _showDepartment = value;
                RaisePropertyChanged(() => ShowDepartment);
            }
        }
        public bool ShowIssued
        {
            get { return _showIssued; }
            set 
            { 
                _showIssued = value;
                RaisePropertyChanged(() => ShowIssued);
            }
        }

        /// <summary>
        /// Document number that AutoIssue wants issued; when it is not empty, CheckAllItem checks
        /// only rows with this number instead of every row.
        /// </summary>
        private string _autoIssueOrderNr = string.Empty;
        private bool _showDepartment = true;
        private CommonAccessDB _commonAccessDB;
        private PickTicketsDB _pickTicketsDB;

        private ObservableCollection<string> _locationList;
        public ObservableCollection<string> LocationList
        {
            get { return _locationList; }
            set
            {
                _locationList = value;
                RaisePropertyChanged(() => LocationList);
            }
        }

        private string _selectedLocation;
        public string SelectedLocation
        {
            get { return _selectedLocation; }
            set
            {
                _selectedLocation = value;
                RaisePropertyChanged(() => SelectedLocation);
                // Each filter setter reruns the query without awaiting it, so the grid refreshes
                // after the setter returns; during the initial load the call returns at once.
                GetPickTicketData();
            }
        }

        private ObservableCollection<string> _departmentList;
        public ObservableCollection<string> DepartmentList
        {
            get { return _departmentList; }
            set
            {
                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }

        private string _selectedDepartment;
        public string SelectedDepartment
        {
            get { return _selectedDepartment; }
            set
            {
                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
                GetPickTicketData();
            }
        }

        private ObservableCollection<string> _documentTypeList;
        public ObservableCollection<string> DocumentTypeList
        {
            get { return _documentTypeList; }
            set
            {
                _documentTypeList = value;
                RaisePropertyChanged(() => DocumentTypeList);
            }
        }

        private string _selectedDocumentType;
        public string SelectedDocumentType
        {
            get { return _selectedDocumentType; }
            set
            {
                _selectedDocumentType = value;
                RaisePropertyChanged(() => SelectedDocumentType);
                GetPickTicketData();
            }
        }

        private ObservableCollection<string> _deliveryMethodList;
        public ObservableCollection<string> DeliveryMethodList
        {
            get { return _deliveryMethodList; }
            set
            {
                _deliveryMethodList = value;
                RaisePropertyChanged(() => DeliveryMethodList);
            }
        }

        private string _selectedDeliveryMethods;
        public string SelectedDeliveryMethods
        {
            get { return _selectedDeliveryMethods; }
            set
            {
                _selectedDeliveryMethods = value;
                RaisePropertyChanged(() => SelectedDeliveryMethods);
                GetPickTicketData();
            }
        }

        private ObservableCollection<PickTicketsPartialEntity> _pickTicketsEntities;
        public ObservableCollection<PickTicketsPartialEntity> PickTicketsEntities
        {
            get { return _pickTicketsEntities; }
            set
            {
                _pickTicketsEntities = value;
                RaisePropertyChanged(() => PickTicketsEntities);
            }
        }

        private PickTicketsPartialEntity _selectedPickTicketsEntity;
        public PickTicketsPartialEntity SelectedPickTicketsEntity
        {
            get { return _selectedPickTicketsEntity; }
            set
            {
                _selectedPickTicketsEntity = value;

                RaisePropertyChanged(() => SelectedPickTicketsEntity);
            }
        }

        /// <summary>
        /// Recomputed from the IsSelected flags on every read, so callers see the current checks;
        /// null when no tickets are loaded and an empty list when none are checked.
        /// </summary>
        public List<PickTicketsPartialEntity> CheckedPickTicketsEntities
        {
            get
            {
                if (_pickTicketsEntities != null)
                {
                    return _pickTicketsEntities.Where(p => p.IsSelected).ToList();
                }
                return null;
            }
        }

        private ObservableCollection<PickTicketsPartialEntity> _issuedTicketsList;
        public ObservableCollection<PickTicketsPartialEntity> IssuedTicketsList
        {
            get { return _issuedTicketsList;}
            set
            {
                _issuedTicketsList = value;

                RaisePropertyChanged(() => IssuedTicketsList);

                // ShowIssued follows this list: it is true only when a non-null, non-empty list is
                // assigned, so assigning null hides whatever binds to it.
                ShowIssued = (_issuedTicketsList != null) && (_issuedTicketsList.Count() > 0);
            }
        }

        /// <summary>
        /// Chosen by SetFlowScenario; only the Issue scenario offers printing after issuing.
        /// </summary>
        public PickTicketFlowScenario FlowScewnario;

        #endregion Properties

        #region Commands

        public RelayCommand OnCheckClickCommand { get; set; }
        public RelayCommand CheckAllCommand { get; set; }
        public RelayCommand IssueCommand { get; set; }
        public RelayCommand DoubleClickCommand { get; set; }

        #endregion Commands

        #region Constructor

        public PickTicketsViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            _pickTicketsDB = new PickTicketsDB();

            OnCheckClickCommand = new RelayCommand(OnCheckClick);
            CheckAllCommand = new RelayCommand(CheckAllItem);
            IssueCommand = new RelayCommand(IssueSelectedItems);
            DoubleClickCommand = new RelayCommand(DoubleClick);
            // The load is stored rather than awaited here, so AutoIssue can wait for the filter
            // lists and the first query to finish before it checks rows.
            _initialization = Initialization();
        }

        #endregion Constructor

        #region Methods

        private void GetDocumentTypes()
        {
           // The position of the chosen description in this list is later sent to the repository
           // as the document type id, so the order of this list matters.
           DocumentTypeList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<PickTicketsDocumentTypes>());
           SelectedDocumentType = CommonFunctions.GetDescription(PickTicketsDocumentTypes.All);
        }

        private async Task GetLocations()
        {
            try
            {
                 var list = await _commonAccessDB.GetInvLocationList(CommonProperties.PL_oCurrentUser.UserName);
                 LocationList = new ObservableCollection<string>(list);
                // The all-locations entry sits at index 0, which the query code reads as no
                // location filter; the saved location is selected if it is still offered,
                // otherwise this first entry.
                LocationList.Insert(0, SystemVariables.AllLocations);
                SelectedLocation = LocationList.Contains(mSysVariables.PL_UserSettings.PickTicketLoc) ? 
                    mSysVariables.PL_UserSettings.PickTicketLoc: LocationList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async Task GetDepartments()
        {
            try
            {
                // When departments are disabled the list holds only the all-departments entry and
                // ShowDepartment is cleared, so the department filter always resolves to id 0.
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    var list = await _commonAccessDB.GetAllDepartments();
                    DepartmentList = new ObservableCollection<string>(list);
                }
                else
                {
                    DepartmentList = new ObservableCollection<string>();
                    ShowDepartment = false;
                }
                DepartmentList.Insert(0, SystemVariables.AllDepartments);
                SelectedDepartment = DepartmentList.Contains(mSysVariables.PL_UserSettings.PickTicketDept) ? 
                    mSysVariables.PL_UserSettings.PickTicketDept : DepartmentList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async Task GetDeliveryMethods()
        {
            try
            {
                var list = await _commonAccessDB.GetDeliveryMethodsList();
                DeliveryMethodList = new ObservableCollection<string>(list);
                DeliveryMethodList.Insert(0, SystemVariables.AllDelivertMethods);
                // Delivery method always starts on the all-methods entry; unlike location and
                // department, it is not restored from user settings.
                SelectedDeliveryMethods = DeliveryMethodList.FirstOrDefault();               
            }
            catch (Exception ex)
            {
                DeliveryMethodList = null;
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async Task Initialization()
        {
            try
            {
                // The flag must be set before any list setter fires, and it is cleared in finally
                // so that a failed load still lets later filter changes query.
                _isFormLoad = true;

                GetDocumentTypes();
                await GetLocations();
                await GetDepartments();
                await GetDeliveryMethods();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isFormLoad = false;
            }

            // Runs after the finally block, so the first query happens once, even when filling a
            // list failed.
            await GetPickTicketData();
        }

        private async Task GetPickTicketData()
        {
            if (_isFormLoad)
            {
                return;
            }

            _isFormRefiltering = true;

            try
            {
                // Each filter becomes a repository argument by its index: index 0 is the all
                // entry, so only a later index gives a real filter. For example, delivery method
                // Courier at index 2 becomes %Courier%, a location at index 0 becomes %%, and
                // department text starting with 0012 becomes id 12.
                var docTypeId = DocumentTypeList.IndexOf(SelectedDocumentType);
                var deliveryMethod = DeliveryMethodList.IndexOf(SelectedDeliveryMethods) > 0 ? "%" + SelectedDeliveryMethods + "%" : "";
                var location = LocationList.IndexOf(SelectedLocation) > 0 ? SelectedLocation : "%%";
                // The first four characters of the department text must be digits; a shorter or
                // non-numeric value throws, and the catch below then sets the grid to null and
                // shows the error.
                int departmentId = (DepartmentList.IndexOf(SelectedDepartment) > 0) ? Convert.ToInt16(SelectedDepartment.Substring(0, 4)) : 0;


                var ticketsList = await _pickTicketsDB.GetPickTicketData(docTypeId, deliveryMethod, location, departmentId);

                PickTicketsEntities = new ObservableCollection<PickTicketsPartialEntity>(ticketsList);
            }
            catch (Exception ex)
            {
                PickTicketsEntities = null;
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isFormRefiltering = false;
                // Reloading drops the issued list, which also clears ShowIssued, because that list
                // was built from checks on the previous rows.
                IssuedTicketsList = null;
            }
        }

        private void CheckAllItem()
        {
            if (PickTicketsEntities == null)
            {
                return;
            }
            // Rows are only checked, never unchecked, so earlier checks stay; the issued list is
            // refreshed once after the loop.
            foreach (var item in PickTicketsEntities)
            {
                if (_autoIssueOrderNr != "")
                {
                    if (_autoIssueOrderNr == item.DocumentNumber)
                    {
                        item.IsSelected = true;
                    }
                }
                else
                {
                    item.IsSelected = true;
                }
                
            }
            
            OnCheckClick();
        }

        private async Task SetAPToMDaP()
        {
            try
            {
                // A null result keeps the previous flag value, and any exception is ignored, so
                // issuing still goes ahead with that value.
                bool? value = await _pickTicketsDB.GetAPToMDaP();
                if (value.HasValue)
                {
                    _isAPToMDap = Convert.ToBoolean(value);
                }
            }
            catch (Exception)
            {
            }
        }

        private async  void IssueSelectedItems()
        {
            // The checked list is rebuilt at each use below, so each step sees the checks as they
            // are when it runs.
            if (CheckedPickTicketsEntities == null || CheckedPickTicketsEntities.Count == 0)
            {
                return;
            }

            var releaseRemaining = false;
            if (!_isNoPrompts)
            {
                 if (MessageBox.Show(SystemVariables.IssuePickTicketConfirmation, SystemVariables.ApplicationProductName, 
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return;
                }

                // The release-remaining question is asked only for the sales order to pick
                // document type; answering No still issues the tickets, with releaseRemaining
                // false.
                if (SelectedDocumentType == CommonFunctions.GetDescription(PickTicketsDocumentTypes.SalesOrderToPick))
                {
                    if (MessageBox.Show(SystemVariables.PickRemainingConfirmation, SystemVariables.ApplicationProductName,
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        releaseRemaining = true;
                    }
                }
            }

            await SetAPToMDaP();
            try
            {
                var result = await _pickTicketsDB.IssueSelected(CheckedPickTicketsEntities, _isAPToMDap, CommonProperties.PL_oCurrentUser.TKNumber, releaseRemaining);


                // The repository reports a credit hold through its returned text. The account is
                // taken as the text after the first colon with trailing double quotes removed; for
                // example, a result ending in hold:ACC01 followed by a quote gives ACC01. With no
                // colon, IndexOf gives -1, so the whole text is used.
                if (result.ToLower().Contains("customer on credit hold"))
                {
                    var account = result.Substring(result.IndexOf(":") + 1).TrimEnd(new[] { '\"' });
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.CustomerOnHandMessage, account));
                }

                // Printing is offered only in the Issue scenario with auto print enabled, and this
                // question is shown even when prompts are suppressed; the event is raised only if
                // a handler is attached.
                if (FlowScewnario == PickTicketFlowScenario.Issue && 
                    SystemVariables.PL_AutoPrintPT && 
                    MessageBox.Show(SystemVariables.AutoPickTicket, SystemVariables.ApplicationProductName, 
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                        if (EventOpenPrintPickTicket != null)
                        {
                            EventOpenPrintPickTicket();
                        }
                }

                // The grid is reloaded after issuing only in VPN mode; otherwise the rows stay as
                // they were.
                if (mSysVariables.PL_VPNModeOn)
                {
                    GetPickTicketData();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OnCheckClick()
        {
            if (_isFormRefiltering)
            {
                return; 
            }
            RefreshIssued();

        }

        private async void RefreshIssued()
        {
            try
            {
                 // Checked document numbers are joined with commas and the trailing comma is
                 // trimmed, so A1 and B2 give A1,B2, and no checks give an empty string.
                 var ids = new StringBuilder();
                 foreach (var item in CheckedPickTicketsEntities)
                {
                    ids.Append(item.DocumentNumber);
                    ids.Append(",");
                }
                // Same location rule as the ticket query: the all entry at index 0 becomes the %%
                // pattern.
                var location = LocationList.IndexOf(SelectedLocation) > 0 ? SelectedLocation : "%%";
                
                var list =  await _pickTicketsDB.GetIssuedTickets(ids.ToString().Trim(new[] {','}), location);

                IssuedTicketsList = new ObservableCollection<PickTicketsPartialEntity>(list);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async void AutoIssue(string documentID)
        {
            // Prompts are suppressed and only the given order is checked. The constructor's load
            // is awaited, that order is checked, and then it is issued.
            _isNoPrompts = true;
            _autoIssueOrderNr = documentID;
    
            await _initialization;
            CheckAllItem();
            IssueSelectedItems();
            _isNoPrompts = false;
        }

        /// <summary>
        /// 0 selects Issue and 1 selects UploadData; any other value leaves the current scenario
        /// unchanged.
        /// </summary>
        public void SetFlowScenario(int flow)
        {
            if (flow == 0)
            {
                FlowScewnario = PickTicketFlowScenario.Issue;
            }
            else if (flow == 1)
            {
                FlowScewnario = PickTicketFlowScenario.UploadData;
            }
        }

        /// <summary>
        /// Saves the chosen location and department so the next load can preselect them if they are
        /// still in the lists.
        /// </summary>
        public void BeforeClose()
        {
            mSysVariables.PL_UserSettings.PickTicketLoc = SelectedLocation;
            mSysVariables.PL_UserSettings.PickTicketDept = SelectedDepartment;
        }

        public void DoubleClick()
        {
            // Toggles the check on the current row, then refreshes the issued list the same way a
            // checkbox click does.
            SelectedPickTicketsEntity.IsSelected = ! SelectedPickTicketsEntity.IsSelected;
            OnCheckClick();
        }

        #endregion Methods


        #region Delegate

        /// <summary>
        /// Raised by IssueSelectedItems after the user agrees to print.
        /// </summary>
        public delegate void DlgtOpenPrintPickTicket();

        public event DlgtOpenPrintPickTicket EventOpenPrintPickTicket;

        #endregion Delegate
    }
}
