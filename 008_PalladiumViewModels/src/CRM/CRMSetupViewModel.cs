/*
 * Backs a CRM setup screen whose five commands each raise a matching parameterless event. The
 * subscriber opens the form for activities lists, activity groups, activity statuses, action
 * statuses or action types. The view model holds no data of its own, and IsAdmin reads the current
 * user on every get.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.CRM
{
    public class CRMSetupViewModel : BaseViewModel
    {
        /// <summary>
        /// One parameterless event per setup form; each one is raised only by its own command
        /// below.
        /// </summary>
        public delegate void dlgtOpenAddFormActivitiesList();
        public event dlgtOpenAddFormActivitiesList eventOpenAddFormActivitiesList;

        public delegate void dlgtOpenAddFormActivityGroup();
        public event dlgtOpenAddFormActivityGroup eventOpenAddFormActivityGroup;

        public delegate void dlgtOpenAddFormActivityStatus();
        public event dlgtOpenAddFormActivityStatus eventOpenAddFormActivityStatus;

        public delegate void dlgtOpenAddFormActivityActionStatus();
        public event dlgtOpenAddFormActivityActionStatus eventOpenAddFormActivityActionStatus;

        public delegate void dlgtOpenAddFormActivityActionType();
        public event dlgtOpenAddFormActivityActionType eventOpenAddFormActivityActionType;
       

        #region Property

        /// <summary>
        /// Reads CommonProperties.PL_oCurrentUser on each get and raises no change notification, so
        /// a binding sees a new value only when it reads again.
        /// </summary>
        public bool IsAdmin
        {
            get
            {
                return CommonProperties.PL_oCurrentUser.IsAdmin;
            }
        }

        #endregion

        #region Command
        public RelayCommand OpenAddFormActivitiesListCommand { get; set; }
        public RelayCommand OpenAddFormActivityGroupCommand { get; set; }
        public RelayCommand OpenAddFormActivityStatusCommand { get; set; }
        public RelayCommand OpenAddFormActivityActionStatusCommand { get; set; }
        public RelayCommand OpenAddFormActivityActionTypeCommand { get; set; }
       
        #endregion
        /// <summary>
        /// Each command is wired to one handler and given no CanExecute, so MVVM Light treats every
        /// command as always enabled.
        /// </summary>
        public CRMSetupViewModel()
        {
            OpenAddFormActivitiesListCommand = new RelayCommand(OpenAddFormActivitiesListClick);
            OpenAddFormActivityGroupCommand = new RelayCommand(OpenAddFormActivityGroupClick);
            OpenAddFormActivityStatusCommand = new RelayCommand(OpenAddFormActivityStatusClick);
            OpenAddFormActivityActionStatusCommand = new RelayCommand(OpenAddFormActivityActionStatusClick);
            OpenAddFormActivityActionTypeCommand = new RelayCommand(OpenAddFormActivityActionTypeClick);
        }

		#region Functions

        /// <summary>
        /// Each handler raises its event only when something subscribes; with no subscriber the
        /// click does nothing. The handlers have no try/catch, so an exception from a subscriber
        /// goes back to whoever invoked the command.
        /// </summary>
        private void OpenAddFormActivityActionTypeClick()
        {
            if (eventOpenAddFormActivityActionType != null)
            {
                eventOpenAddFormActivityActionType();
            }
        }

        private void OpenAddFormActivityActionStatusClick()
        {
            if (eventOpenAddFormActivityActionStatus != null)
            {
                eventOpenAddFormActivityActionStatus();
            }
        }

        private void OpenAddFormActivityStatusClick()
        {
            if (eventOpenAddFormActivityStatus != null)
            {
                eventOpenAddFormActivityStatus();
            }
        }

        private void OpenAddFormActivityGroupClick()
        {
            if (eventOpenAddFormActivityGroup != null)
            {
                eventOpenAddFormActivityGroup();
            }
        }

        private void OpenAddFormActivitiesListClick()
        {
            if (eventOpenAddFormActivitiesList != null)
            {
                eventOpenAddFormActivitiesList();
            }
        }
        #endregion
    }
}
