/*
 * Feeds a CRM calendar view by loading the current user's calendar jobs, the user list used as
 * calendar resources, and the user's pending actions, and exposing them as bindable collections.
 * BindResources drives the reload and, unless ShowAllUser is set, trims the resources to users who
 * have at least one job. The pending-action count is turned into the NumberOfTask text. Opening
 * and closing the add-action form is left to the view, which subscribes to the events the commands
 * raise.
 */
namespace Palladium.ViewModels.CRM
{
    using GalaSoft.MvvmLight.Command;
    using Palladium.DataAccess.Repository.CRM;
    using Palladium.Entities;
    using Palladium.ViewModels.HelperClasses;
    using System;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Threading.Tasks;
    using CustomControls;
    public class CRMCalendarViewModel : BaseViewModel
    {
		/// <summary>
		/// Repository created in the constructor; every load in this class goes through it.
		/// </summary>
		private CRMCalendarDB _cRMCalendarDB = null;

		private ObservableCollection<CRMCalendarEntity> _jobDetails;
		public ObservableCollection<CRMCalendarEntity> JobDetails
		{
			get { return _jobDetails; }
			set
			{
				_jobDetails = value;
				RaisePropertyChanged(() => JobDetails);
			}
		}
		private ObservableCollection<CRMUserEntity> _resourceDetails;
		public ObservableCollection<CRMUserEntity> ResourceDetails
		{
			get { return _resourceDetails; }
			set
			{
				_resourceDetails = value;
				RaisePropertyChanged(() => ResourceDetails);
			}
		}

        private ObservableCollection<CRMActivityActionEntity> _userPendingActionList;
        public ObservableCollection<CRMActivityActionEntity> UserPendingActionList
        {
            get { return _userPendingActionList; }
            set
            {
                _userPendingActionList = value;
                RaisePropertyChanged(() => UserPendingActionList);
            }
        }

        /// <summary>
        /// Private auto-property that serves as the backing store for
        /// SelectedCRMActivityActionEntity.
        /// </summary>
        CRMActivityActionEntity _selectedCRMActivityActionEntity { get; set; }
        public CRMActivityActionEntity SelectedCRMActivityActionEntity
        {
            get { return _selectedCRMActivityActionEntity; }
            set
            {
                _selectedCRMActivityActionEntity = value;
                RaisePropertyChanged(() => SelectedCRMActivityActionEntity);
            }
        }

		private bool _showAllUser;
		public bool ShowAllUser
		{
			get { return _showAllUser; }
			set
			{
				_showAllUser = value;
				RaisePropertyChanged(() => ShowAllUser);
				// Each change of the flag reloads everything and then either applies or skips the
				// per-job resource filter.
				BindResources();
			}
		}

        private string _numberOfTask;
        public string NumberOfTask
        {
            get { return _numberOfTask; }
            set
            {
                _numberOfTask = value;
                RaisePropertyChanged(() => NumberOfTask);
            }
        }

        public async Task<CRMActivityActionEntity> GetActivityActionsByID(long id)
        {
            // Passes the lookup straight to the repository; the result is not stored in
            // SelectedCRMActivityActionEntity.
            return await _cRMCalendarDB.GetActivityActionsByID(id);
        }

		/// <summary>
		/// LoadSqlData is awaited, so the filter below runs on the collections as they are after
		/// the reload.
		/// </summary>
		public async void BindResources()
		{
            // LoadSqlData catches its own errors, so if a query fails the error is shown and the
            // filter below still runs on whichever collections were set before the failure.
            await LoadSqlData();

            if(!ShowAllUser)
            {
                // Join keeps each resource whose ID matches some job's ResourceId, once per
                // matching job, and Distinct then collapses the repeats because anonymous types
                // compare by value. Example: resources 1, 2 and 3 with jobs for ResourceId 1, 1
                // and 3 give resources 1 and 3, while user 2, who has no jobs, drops out.
                var users = ResourceDetails.Join(JobDetails,
                    r => r.ID,
                    j => j.ResourceId,
                    (post, meta) => new { ID = post.ID, UserName = post.UserName }).Distinct();

                // A new collection is assigned first so the view is told of the replacement. It is
                // then filled with fresh entities that carry only ID and UserName.
                ResourceDetails = new ObservableCollection<CRMUserEntity>();
                foreach (var user in users)
                {
                    ResourceDetails.Add(new CRMUserEntity { UserName = user.UserName, ID = user.ID });
                }
            }
		}
        
        public CRMCalendarViewModel()
        {
            try
            { 
				_cRMCalendarDB = new CRMCalendarDB();
				JobDetails = new ObservableCollection<CRMCalendarEntity>();
				ResourceDetails = new ObservableCollection<CRMUserEntity>();
                UserPendingActionList = new ObservableCollection<CRMActivityActionEntity>();
                OpenAddFormActivityActionsCommand = new RelayCommand(OpenAddFormActivityActionsClick);
                CloseAddFormCommand = new RelayCommand(CloseAddFormClick);
                SelectedCRMActivityActionEntity = new CRMActivityActionEntity(); 
				// This assignment runs the ShowAllUser setter, which already starts a
				// BindResources; the call below starts another.
				ShowAllUser = false;
				// BindResources is async void, so the constructor finishes before any data
				// arrives, and exceptions thrown inside it do not reach this catch.
				BindResources();
			}
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand OpenAddFormActivityActionsCommand { get; set; }
        /// <summary>
        /// The view subscribes to these events; the commands only raise them and hold no form logic
        /// of their own.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        public delegate void dlgtOpenAddFormDashboardAction(bool isEdit);
        public event dlgtOpenAddFormDashboardAction eventOpenAddFormDashboardAction;

        public delegate void dlgtOpenAddFormActivityActions();
        public event dlgtOpenAddFormActivityActions eventOpenAddFormActivityActions;

        private void OpenAddFormActivityActionsClick()
        {
            try
            {
                // The event is raised only when a handler is attached, so the command does nothing
                // if the view has not subscribed.
                if (eventOpenAddFormActivityActions != null)
                {
                    this.eventOpenAddFormActivityActions();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void CloseAddFormClick()
        {
            try
            {
                if (eventCloseAddForm != null)
                {
                    this.eventCloseAddForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async Task LoadSqlData()
        {
            try
            {
                // The three queries run one after another, and each collection is replaced as soon
                // as its data arrives, so a later failure leaves the earlier ones already updated.
                // The current user's name and IsAdmin flag are passed to the calendar query.
                var data = await _cRMCalendarDB.GetCRMCalendarDetails(CommonProperties.PL_oCurrentUser.UserName, CommonProperties.PL_oCurrentUser.IsAdmin);
                JobDetails = new ObservableCollection<CRMCalendarEntity>(data);
                var data1 = await _cRMCalendarDB.GetUserListCalendar();
                ResourceDetails = new ObservableCollection<CRMUserEntity>(data1);
                var data2 = await _cRMCalendarDB.LoadCRMNotifitcationDetails(CommonProperties.PL_oCurrentUser.UserName);
                UserPendingActionList = new ObservableCollection<CRMActivityActionEntity>(data2);

                // Example: 4 pending actions give "4 Actions Remaining"; none give "No Actions
                // Remaining".
                if (UserPendingActionList != null && UserPendingActionList.Count() > 0)
                {
                    NumberOfTask = UserPendingActionList.Count() + " Actions Remaining";
                }
                else
                {
                    NumberOfTask = "No Actions Remaining";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Refreshes only the pending actions and their count, using the same text rules as
        /// LoadSqlData, without reloading jobs or resources.
        /// </summary>
        public async void LoadCRMNotifitcationDetails()
        {
            try
            {
                var data = await _cRMCalendarDB.LoadCRMNotifitcationDetails(CommonProperties.PL_oCurrentUser.UserName);
                UserPendingActionList = new ObservableCollection<CRMActivityActionEntity>(data);

                if (UserPendingActionList != null && UserPendingActionList.Count() > 0)
                {
                    NumberOfTask = UserPendingActionList.Count() + " Actions Remaining";
                }
                else
                {
                    NumberOfTask = "No Actions Remaining";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
	}
}
