/*
 * Sets up and drives a CRM activities screen: the view model's events ask the view to open forms,
 * pickers and dialogs, and its commands run handlers that raise them. The constructor first copies
 * the current user's CRM permission flags into tab visibility properties. It then creates the
 * data-access object, empty collections, placeholder selections and every command, sets form
 * defaults, and starts loading data and dashboard filters. Each dashboard filter setter re-queries
 * the activity list, the action list or both. The action handlers change or delete the selected
 * dashboard action through the data-access object and then reload both lists; several handlers
 * catch errors and show them in ErrorDialog instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;
using Palladium.DataAccess.Repository.CRM;
using GalaSoft.MvvmLight.Command;
using Palladium.ViewModels.HelperClasses;
using System.Windows;
using Palladium.ViewModels.AccountsReceivable;
using System.IO;
using System.Net.Http;
using Newtonsoft.Json;
using System.Diagnostics;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using System.Windows.Controls;
using Palladium.CustomControls;
using SystemVariables = Palladium.Common.Shared.SystemVariables;
using DevExpress.Utils;

namespace Palladium.ViewModels.CRM
{
    public partial class CRMActivityViewModel : BaseViewModel
    {
        #region Delegate

        /// <summary>
        /// These events let the view model ask the view to open windows without creating them
        /// itself. Every handler in this file that raises an event first checks it for null, so
        /// nothing happens when no view has subscribed.
        /// </summary>
        public delegate void dlgtOpenActivityAddFrom();
        public event dlgtOpenActivityAddFrom eventOpenActivityAddForm;


        public delegate void dlgtOpenActivityGroupAddFrom();
        public event dlgtOpenActivityGroupAddFrom eventOpenActivityGroupAddForm;

        /// <summary>
        /// Unlike the void open-form delegates, the picker delegates return bool, so the code that
        /// raises them can get a result back from the view; if several handlers subscribe, the C#
        /// multicast call returns only the last handler's value.
        /// </summary>
        public delegate bool dlgtOpenCustomerPickerFrom();
        public event dlgtOpenCustomerPickerFrom eventOpenCustomerPickerForm;

        public event dlgtOpenVendorPickerForm eventOpenVendorPickerForm;

        public delegate bool dlgtOpenInventoryItemPickerFrom();
        public event dlgtOpenInventoryItemPickerFrom eventOpenInventoryItemPickerFrom;

        public delegate bool dlgtOpenProjectPickerFrom();
        public event dlgtOpenProjectPickerFrom eventOpenProjectPickerFrom;

        public event dlgtOpenAddForm eventOpenAddForm;

        public event dlgtOpenAddNotificationForm eventOpenAddNotificationForm;

        public event dlgtGetSelectedItemsFiles eventGetSelectedItemsFiles;

        /// <summary>
        /// The bool argument is passed to the subscriber, which decides how the activity form
        /// opens.
        /// </summary>
        public delegate void dlgtOpenAddFormActivityCRM(bool isFormAdd);
        public event dlgtOpenAddFormActivityCRM eventOpenAddFormActivityCRM;

        public event dlgtOpenAddFormDashboardAction eventOpenAddFormDashboardAction;

        public delegate void dlgtCloseAddFormCRMActivity();
        public event dlgtCloseAddFormCRMActivity eventCloseAddFormCRMActivity;

        public event dlgtOpenTransactionNoPickerForm EventOpenTransactionNoPickerForm;

        public event dlgtOpenReportForm eventOpenReportForm;
        /// <summary>
        /// The subscriber receives a CreditInfoViewModel that OpenCustomerAvailableCreditFormClick
        /// has already filled, so the view only has to display it.
        /// </summary>
        public delegate void dlgtOpenAvailableCreditForm(CreditInfoViewModel creditInfoViewModelObj);
        public event dlgtOpenAvailableCreditForm EventOpenAvailableCredit;

        public event DlgtOpenAccountBalance EventOpenAccountBalance;

        public event DlgtOpenOrdersCommand EventOpenOrders;

        public event DlgtOpenQuotesCommand EventOpenQuotes;

        public delegate void dlgtOpenAttchmentDailog();
        public event dlgtOpenAttchmentDailog EventOpenAttchmentDailog;

        /// <summary>
        /// The subscriber receives a BrowserARViewModel that EnquiriesClick has already set to the
        /// current customer, refreshed and given its column settings.
        /// </summary>
        public delegate void dlgtOpenEnquiriesDailog(BrowserARViewModel selectedQuotesViewModelObj);
        public event dlgtOpenEnquiriesDailog EventOpenEnquiriesDailog;

        public delegate void DlgtOpenGoogleMapForm();
        public event DlgtOpenGoogleMapForm EventOpenGoogleMapForm;

        public event DlgtAddServiceableItemTypeUserControl EventAddServiceableItemTypeUserControl;

        public event DlgtEnabledFieldTypesUserControl EventEnabledFieldTypesUserControl;

        public delegate void DlgtAddOpenUserControlForm();
        public event DlgtAddOpenUserControlForm EventAddOpenUserControlForm;
        #endregion

        #region Variable

        /// <summary>
        /// Field initializers run before the constructor body, so they read
        /// CommonProperties.PL_oCurrentUser outside the constructor's try/catch, and any exception
        /// here is not shown through ErrorDialog.
        /// </summary>
        public string UserName = CommonProperties.PL_oCurrentUser.UserName;
        /// <summary>
        /// Combines the roaming application-data folder with a Palladium subfolder. The trailing
        /// backslash lets a file name be appended directly.
        /// </summary>
        public string FileBasePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\";
        /// <summary>
        /// String.Format puts the current user name into any {0} placeholder of each layout-path
        /// template. This gives each user separate grid layout files for the all and my activity
        /// and action views.
        /// </summary>
        public string UserAllActivityLayoutPath = String.Format(SystemVariables.crmUserAllActivityLayoutPath, CommonProperties.PL_oCurrentUser.UserName);
        public string UserAllActionLayoutPath = String.Format(SystemVariables.crmUserAllActionLayoutPath, CommonProperties.PL_oCurrentUser.UserName);

        public string UserMyActivityLayoutPath = String.Format(SystemVariables.crmUserMyActivityLayoutPath, CommonProperties.PL_oCurrentUser.UserName);
        public string UserMyActionLayoutPath = String.Format(SystemVariables.crmUserMyActionLayoutPath, CommonProperties.PL_oCurrentUser.UserName);

        /// <summary>
        /// The mask is made of twenty '#' characters.
        /// </summary>
        string _cellNoMask = "####################";
        private string _originalCustAddress = string.Empty;
        /// <summary>
        /// The default of 2 matches the constructor, which also sets SelectedTab to 2.
        /// </summary>
        private int _selectedTab = 2;
        /// <summary>
        /// The constructor overwrites this default from the user's company rights.
        /// </summary>
        private bool _isGroupEnable = true;
        private bool _isLocationEnabled = true;
        string _groupColumnfilter = string.Empty;
        public List<string> MandatoryfieldsNameList = new List<string>();
        #endregion

        #region Dashboard Properties

        /// <summary>
        /// Replacing the whole collection raises PropertyChanged so that bound dashboard controls
        /// pick up the new list. Changes inside the collection are reported by ObservableCollection
        /// itself.
        /// </summary>
        public ObservableCollection<ActivityPriorityEntity> ActivityPriorityDashEntities
        {
            get { return _activityPriorityDashEntities; }
            set
            {
                _activityPriorityDashEntities = value;
                RaisePropertyChanged(() => ActivityPriorityDashEntities);
            }
        }

        public ObservableCollection<ActivityActionsStatusEntity> ActionsStatusDashEntities
        {
            get { return _actionsStatusDashEntities; }
            set
            {
                _actionsStatusDashEntities = value;
                RaisePropertyChanged(() => ActionsStatusDashEntities);
            }
        }

        /// <summary>
        /// Each dashboard filter setter stores the value, notifies the view and then reloads data.
        /// There is no equality check, so assigning the same vendor again still runs both reloads.
        /// </summary>
        public string SelectedVendorDash
        {
            get { return _selectedVendorDash; }
            set
            {
                _selectedVendorDash = value;
                RaisePropertyChanged(() => SelectedVendorDash);
                GetActivityListCRM();
                GetActivityActionsListCRM();
            }
        }

        /// <summary>
        /// Like the vendor filter, a customer change reloads both the activity list and the action
        /// list.
        /// </summary>
        public string SelectedCustomerDash
        {
            get { return _selectedCustomerDash; }
            set
            {
                _selectedCustomerDash = value;
                RaisePropertyChanged(() => SelectedCustomerDash);
                GetActivityListCRM();
                GetActivityActionsListCRM();
            }
        }

        public string SelectedInventoryDash
        {
            get { return _selectedInventoryDash; }
            set
            {
                _selectedInventoryDash = value;
                RaisePropertyChanged(() => SelectedInventoryDash);
                GetActivityListCRM();
                GetActivityActionsListCRM();
            }
        }

        public string SelectedProjectsDash
        {
            get { return _selectedProjectsDash; }
            set
            {
                _selectedProjectsDash = value;
                RaisePropertyChanged(() => SelectedProjectsDash);
                GetActivityListCRM();
                GetActivityActionsListCRM();
            }
        }

        public string SelectedActivityGroupDash
        {
            get { return _selectedActivityGroupDash; }
            set
            {
                _selectedActivityGroupDash = value;
                RaisePropertyChanged(() => SelectedActivityGroupDash);
                GetActivityListCRM();
                GetActivityActionsListCRM();
            }
        }

        /// <summary>
        /// The activity status filter reloads only the activity list and leaves the action list as
        /// it is.
        /// </summary>
        public string SelectedActivityStatusDash
        {
            get { return _selectedActivityStatusDash; }
            set
            {
                _selectedActivityStatusDash = value;
                RaisePropertyChanged(() => SelectedActivityStatusDash);
                GetActivityListCRM();
            }
        }

        /// <summary>
        /// The priority filter also reloads only the activity list.
        /// </summary>
        public string SelectedActivityPriorityDash
        {
            get { return _selectedActivityPriorityDash; }
            set
            {
                _selectedActivityPriorityDash = value;
                RaisePropertyChanged(() => SelectedActivityPriorityDash);
                GetActivityListCRM();
            }
        }

        /// <summary>
        /// The action status filter reloads only the action list, unlike the activity status and
        /// priority filters.
        /// </summary>
        public string SelectedActionsStatusDash
        {
            get { return _selectedActionsStatusDash; }
            set
            {
                _selectedActionsStatusDash = value;
                RaisePropertyChanged(() => SelectedActionsStatusDash);
                GetActivityActionsListCRM();
            }
        }

        /// <summary>
        /// The document number filter narrows both lists, so it reloads both.
        /// </summary>
        public string SelectedDocumentNumberDash
        {
            get { return _selectedDocumentNumberDash; }
            set
            {
                _selectedDocumentNumberDash = value;
                RaisePropertyChanged(() => SelectedDocumentNumberDash);
                GetActivityListCRM();
                GetActivityActionsListCRM();
            }
        }
        #endregion

        #region Commands

        /// <summary>
        /// The view binds to these commands. Each one is assigned once in the constructor, so a
        /// binding made earlier than that sees null.
        /// </summary>
        public RelayCommand OpenActivityAddFromCommand { get; set; }
        public RelayCommand ActivitySelectedIndexChangedCommand { get; set; }
        public RelayCommand OpenActivityGroupAddFromCommand { get; set; }
        public RelayCommand ActivityGroupSelectedIndexChangedCommand { get; set; }
        public RelayCommand OpenCustomerListFormCommand { get; set; }
        public RelayCommand OpenOpenVendorPickerFormCommand { get; set; }
        public RelayCommand OpenInventoryItemPickerFormCommand { get; set; }
        public RelayCommand OpenProjectPickerFormCommand { get; set; }
        public RelayCommand SaveActionsCommand { get; set; }
        public RelayCommand UpdateCRMActivityCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        /// <summary>
        /// The generic RelayCommand&lt;bool&gt; receives its bool from the view's command parameter
        /// and passes it to the handler.
        /// </summary>
        public RelayCommand<bool> OpenAddFormActivityActionsCommand { get; set; }
        public RelayCommand OpenAddActivityNotificationCommand { get; set; }
        public RelayCommand SaveCRMActivityCommand { get; set; }
        public RelayCommand OpenFileBrowserCommand { get; set; }
        public RelayCommand<bool> OpenAddFormActivityCommand { get; set; }
        public RelayCommand<bool> OpenAddFormUnAssignedActivityCommand { get; set; }
        public RelayCommand<bool> OpenAddFormDashboardActionCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand OpenAddFormDeleteActivityCommand { get; set; }
        public RelayCommand OpenTransactionNumberForm { get; set; }
        public RelayCommand<object> ChangeActionStatusCommand { get; set; }
        public RelayCommand DeleteActionCommand { get; set; }
        public RelayCommand<object> OpenReportCommand { get; set; }
        public RelayCommand OpenCustomerAccountBalanceFormCommand { get; set; }
        public RelayCommand OpenCustomerOpenQuotesFormCommand { get; set; }
        public RelayCommand OpenCustomerAvailableCreditFormCommand { get; set; }
        public RelayCommand OpenCustomerOrdersFormCommand { get; set; }
        public RelayCommand EnquiriesCommand { get; set; }
        public RelayCommand<bool> OpenAddFormUserFieldCommand { get; set; }
        public RelayCommand LocationCommand { get; set; }
        #endregion

        #region Constructor
        /// <summary>
        /// If any step throws, the catch shows the error and construction still completes.
        /// Everything assigned before the failing step keeps its value, and everything after it
        /// keeps its default.
        /// </summary>
        public CRMActivityViewModel()
        {
            try
            {
                // Each flag copied from the current user controls whether one CRM tab or the
                // dashboard is visible.
                IsCRMMyActivitiesVisible = CommonProperties.PL_oCurrentUser.CRMMyActivities;
                IsCRMAllActivitiesVisible = CommonProperties.PL_oCurrentUser.CRMAllActivities;
                IsCRMMyActionsVisible = CommonProperties.PL_oCurrentUser.CRMMyActions;
                IsCRMUnassignedActivitiesVisible = CommonProperties.PL_oCurrentUser.CRMUnassignedActivities;
                IsCRMNotificationsVisible = CommonProperties.PL_oCurrentUser.CRMNotifications;
                IsCRMAllActionsVisible = CommonProperties.PL_oCurrentUser.CRMAllActions;
                IsCRMReportVisible = CommonProperties.PL_oCurrentUser.CRMReports;
                IsDashCRMVisible = CommonProperties.PL_oCurrentUser.CRMDashboard;

                // The data-access object is created before LoadSQLDataAsync and the command
                // handlers that use it. The collections start empty rather than null, so bindings
                // and later Add calls have an object to work on.
                _cRMActivityDB = new CRMActivityDB();
                UserItemTypeFieldEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>();
                ItemTypeFieldControl = new CRMFieldsControl();
                ActivityEntityList = new ObservableCollection<ActivityEntity>();
                ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>();
                StatusTypeEntities = new ObservableCollection<ActivityStatusEntity>();
                PriorityTypeEntities = new ObservableCollection<ActivityPriorityEntity>();
                CRMActivityActionEntities = new ObservableCollection<CRMActivityActionEntity>();
                TransactionTypeList = new ObservableCollection<string>();
                CustomerContactList = new ObservableCollection<CustomerContactsEntity>();
                VendorContactList = new ObservableCollection<VendorContactsEntity>();

                MyCRMActivityActionEntitiesDashboard = new ObservableCollection<CRMActivityActionEntity>();
                MyCRMActivityEntities = new ObservableCollection<CRMActivityEntity>();
                CRMActivityEntities = new ObservableCollection<CRMActivityEntity>();
                CRMActivityActionEntitiesDashboard = new ObservableCollection<CRMActivityActionEntity>();
                SalesActivityGroupDashEntites = new ObservableCollection<ActivityGroupEntity>();
                SalesGroupFunnelDataEntities = new ObservableCollection<CRMFunnelChartEntity>();


                VendorDashEntities = new ObservableCollection<VendorEntity>();
                CustomerDashEntities = new ObservableCollection<CustomerEntity>();
                InventoryDashEntities = new ObservableCollection<InventoryEntity>();
                ProjectsDashEntities = new ObservableCollection<ProjectsPickerEntity>();

                ActivityGroupDashEntities = new ObservableCollection<ActivityGroupEntity>();
                ActivityStatusDashEntities = new ObservableCollection<ActivityStatusEntity>();
                ActivityPriorityDashEntities = new ObservableCollection<ActivityPriorityEntity>();
                ActionsStatusDashEntities = new ObservableCollection<ActivityActionsStatusEntity>();

                CRMUnassignedActivityEntities = new ObservableCollection<CRMActivityEntity>();
                CRMActivityNotificationEntities = new ObservableCollection<CRMActivityEntity>();

                FileList = new ObservableCollection<string>();
                // The selections start as new empty entities instead of null. DeleteActionClick
                // and ChangeActionStatusClick act only when the selected dashboard action has an
                // ActivityActionID above 0, so this placeholder counts as no selection while its
                // ID is not positive.
                SelectedActivityEntity = new ActivityEntity();
                SelectedActivityGroupEntity = new ActivityGroupEntity();
                SelectedStatusTypeEntity = new ActivityStatusEntity();
                SelectedPriorityTypeEntity = new ActivityPriorityEntity();
                SelectedCRMActivityActionEntity = new CRMActivityActionEntity();
                CRMNotificationEnt = new CRMNotificationEntiry();
                SelectedCRMActivityEntity = new CRMActivityEntity();
                SelectedCRMUnAssignedActivityEntity = new CRMActivityEntity();
                SelectedCRMActivityNotificationEntity = new CRMActivityEntity();
                SelectedCRMActivityActionEntityDashboard = new CRMActivityActionEntity();
                TaskStatusDashEntities = new ObservableCollection<ActionStatusEnums>();

                SelectedSalesActivityGroupDashEntiry = new ActivityGroupEntity();
                SelectedVendorContactNumber = new VendorContactsEntity();
                SelectedCustomerContactNumber = new CustomerContactsEntity();

                // Each command is wired to its private handler. The RelayCommand<bool> and
                // RelayCommand<object> handlers receive the view's command parameter.
                OpenActivityAddFromCommand = new RelayCommand(OpenActivityAddFromClick);
                ActivitySelectedIndexChangedCommand = new RelayCommand(ActivitySelectedIndexChanged);
                OpenActivityGroupAddFromCommand = new RelayCommand(OpenActivityGroupAddFrom);
                ActivityGroupSelectedIndexChangedCommand = new RelayCommand(ActivityGroupSelectedIndexChanged);
                OpenCustomerListFormCommand = new RelayCommand(OpenCustomerListFormClick);
                OpenOpenVendorPickerFormCommand = new RelayCommand(OpenOpenVendorPickerFormClick);
                OpenInventoryItemPickerFormCommand = new RelayCommand(OpenInventoryItemPickerFormClick);
                OpenProjectPickerFormCommand = new RelayCommand(OpenProjectPickerFormClick);

                UpdateCRMActivityCommand = new RelayCommand(UpdateCRMActivityClick);
                SaveCRMActivityCommand = new RelayCommand(SaveCRMActivityClick);
                DeleteLineCommand = new RelayCommand(DeleteLineClick);
                CloseAddFormCommand = new RelayCommand(CloseAddFormClick);
                OpenTransactionNumberForm = new RelayCommand(OpenTransactionNumberFormClick);
                OpenFileBrowserCommand = new RelayCommand(OpenFileBrowserClick);
                OpenAddFormActivityCommand = new RelayCommand<bool>(OpenAddFormActivityClick);
                OpenAddFormUnAssignedActivityCommand = new RelayCommand<bool>(OpenAddFormUnAssignedActivityClick);
                OpenAddFormDeleteActivityCommand = new RelayCommand(OpenAddFormDeleteActivityClick);
                OpenAddActivityNotificationCommand = new RelayCommand(OpenAddActivityNotificationClick);
                OpenAddFormDashboardActionCommand = new RelayCommand<bool>(OpenAddFormDashboardActionClick);
                OpenAddFormActivityActionsCommand = new RelayCommand<bool>(OpenAddFormActivityActionsClick);
                ChangeActionStatusCommand = new RelayCommand<object>(ChangeActionStatusClick);
                DeleteActionCommand = new RelayCommand(DeleteActionClick);

                OpenReportCommand = new RelayCommand<object>(OpenReportClick);

                OpenCustomerAccountBalanceFormCommand = new RelayCommand(OpenCustomerAccountBalanceFormClick);
                OpenCustomerOpenQuotesFormCommand = new RelayCommand(OpenCustomerOpenQuotesFormClick);
                OpenCustomerAvailableCreditFormCommand = new RelayCommand(OpenCustomerAvailableCreditFormClick);
                OpenCustomerOrdersFormCommand = new RelayCommand(OpenCustomerOrdersFormClick);
                EnquiriesCommand = new RelayCommand(EnquiriesClick);
                OpenAddFormUserFieldCommand = new RelayCommand<bool>(OpenAddFormUserFieldClick);
                LocationCommand = new RelayCommand(LocationClick);

                // Sets the defaults for a new activity form: tab 2 selected, no files, sales group
                // and create date locked, both notify options off, both dates at the current local
                // time and the creator set to the current user.
                SelectedTab = 2;
                FileCount = 0;
                IsSalesGroupEnabled = false;
                IsCreateDateEnabled = false;
                IsFromSalesDoc = false;
                CreatedDate = DateTime.Now;
                DueDate = DateTime.Now;
                IsNotifyOwnerofActions = false;
                IsNotifyGroupofActivity = false;
                CreatedBy = CommonProperties.PL_oCurrentUser.UserName;


                // A constructor cannot await, so this call is not awaited. GetDashboardFilterData
                // runs as soon as the call returns, whether or not the load has finished by then.
                LoadSQLDataAsync();
                GetDashboardFilterData();
                // Clears the group column filter after the loads have been started.
                GroupColumnfilter = string.Empty;
                // Process owners/managers are also not allowed to have full access to all CRM tabs for ALL users.
                if (CommonProperties.PL_oCurrentUser.CompanyAdmin || CommonProperties.PL_oCurrentUser.CompanySetup || CommonProperties.PL_oCurrentUser.CoFileHandling)
                {
                    // Group controls are enabled only when the user has the company admin, company
                    // setup or file handling right; every other user gets them disabled.
                    IsGroupEnable = true;
                }
                else
                {
                    IsGroupEnable = false;
                }
            }
            catch (Exception ex)
            {
                // Errors are shown in a dialog instead of being rethrown, so the view still gets a
                // view model it can bind to.
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
        /// <summary>
        /// Raises the map event only when a view has subscribed. Errors from the subscriber are
        /// caught and shown.
        /// </summary>
        private void LocationClick()
        {
            try
            {
                if (EventOpenGoogleMapForm != null)
                {
                    EventOpenGoogleMapForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #region Command Methods

        #region Enquiries
        /// <summary>
        /// Builds a quotes browser for the current CustomerNo, picks the first quote when there is
        /// one, refreshes its data, loads its column settings and hands it to the view. This work
        /// is done before the subscriber check, so it runs even when no dialog opens.
        /// </summary>
        private void EnquiriesClick()
        {
            try
            {
                BrowserARViewModel selectedQuotesViewModelObj = new BrowserARViewModel(true);

                selectedQuotesViewModelObj.CustomerNumber = CustomerNo;
                // Checking for null and for a count above zero keeps ElementAt(0) from throwing
                // when there are no quotes. SelectedQuotes is set before RefreshData runs.
                if (selectedQuotesViewModelObj.ShowQuotesList != null && selectedQuotesViewModelObj.ShowQuotesList.Count > 0)
                    selectedQuotesViewModelObj.SelectedQuotes = selectedQuotesViewModelObj.ShowQuotesList.ElementAt(0);
                selectedQuotesViewModelObj.RefreshData();
                selectedQuotesViewModelObj.LoadColumnSettings();
                if (EventOpenEnquiriesDailog != null)
                {
                    EventOpenEnquiriesDailog(selectedQuotesViewModelObj);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Open File Browser
        /// <summary>
        /// This handler has no try/catch, so an exception thrown by the subscriber goes back to
        /// whatever ran the command.
        /// </summary>
        private void OpenFileBrowserClick()
        {
            if (EventOpenAttchmentDailog != null)
            {
                EventOpenAttchmentDailog();
            }
        }
        #endregion
        /// <summary>
        /// The account balance, orders and quotes handlers each pass CustomerNo unchanged to their
        /// subscriber and catch nothing.
        /// </summary>
        private void OpenCustomerAccountBalanceFormClick()
        {
            if (EventOpenAccountBalance != null)
            {
                EventOpenAccountBalance(CustomerNo);
            }
        }
        private void OpenCustomerOrdersFormClick()
        {
            if (EventOpenOrders != null)
            {
                EventOpenOrders(CustomerNo);
            }
        }

        private void OpenCustomerOpenQuotesFormClick()
        {
            if (EventOpenQuotes != null)
            {
                EventOpenQuotes(CustomerNo);
            }
        }

        /// <summary>
        /// The credit view model is built only when a subscriber exists. It receives the credit
        /// limit formatted as currency in the customer's currency code, along with the account
        /// balance, open orders and available credit texts and the temporary-limit flag and its
        /// expiry date.
        /// </summary>
        private void OpenCustomerAvailableCreditFormClick()
        {
            if (EventOpenAvailableCredit != null)
            {
                CreditInfoViewModel creditInfoViewModelObj = new CreditInfoViewModel();
                creditInfoViewModelObj.LoadCreditInfo(CreditInfoModuleType.SALES, CustomerNo, CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_creditLimitAmount, CustomerCurrencyCode), AccountBalanceText, OpenOrdersText, CreditAvailableText, _isTemporaryLimitSet, _creditLimitExpiryDate);
                EventOpenAvailableCredit(creditInfoViewModelObj);
            }
        }
        /// <summary>
        /// This handler is async void, so nothing outside can await it or catch its errors; its own
        /// try/catch is what reports a failed delete.
        /// </summary>
        private async void DeleteActionClick()
        {
            try
            {
                // Acts only when a dashboard action is selected and its ID is positive, so the
                // empty placeholder and unsaved actions are ignored.
                if (SelectedCRMActivityActionEntityDashboard != null && SelectedCRMActivityActionEntityDashboard.ActivityActionID > 0)
                {
                    // The Yes/No box returns only Yes or No, so any answer other than No goes on
                    // to the delete.
                    MessageBoxResult result = MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (result == MessageBoxResult.No)
                    {
                        return;
                    }
                    // The delete is awaited, so both lists reload only after the delete task has
                    // finished.
                    await _cRMActivityDB.DeleteCRMActivityAction(SelectedCRMActivityActionEntityDashboard);

                    GetActivityListCRM();
                    GetActivityActionsListCRM();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The view passes the new status as an object. A string that is not blank is written to
        /// ActionStatus as it is; a null, a non-string value or a blank string does nothing.
        /// </summary>
        private async void ChangeActionStatusClick(object status)
        {
            try
            {
                if (SelectedCRMActivityActionEntityDashboard != null && SelectedCRMActivityActionEntityDashboard.ActivityActionID > 0)
                {
                    var actionStatus = status as string;
                    if (!string.IsNullOrWhiteSpace(actionStatus))
                    {
                        // entity is the selected object itself, so the status, date and user
                        // change in memory before the save. They stay changed even if the update
                        // then throws.
                        CRMActivityActionEntity entity = SelectedCRMActivityActionEntityDashboard;
                        entity.ActionStatus = actionStatus;
                        // UpdateDate uses local time from DateTime.Now.
                        entity.UpdateDate = DateTime.Now;
                        entity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;

                        // Awaiting the status update makes the reloads run after the update task
                        // has completed, so the lists are read again only once the save is done.
                        await _cRMActivityDB.UpdateCRMActivityActionStatus(entity);

                        GetActivityListCRM();
                        GetActivityActionsListCRM();
                    }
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
