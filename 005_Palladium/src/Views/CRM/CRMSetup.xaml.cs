/*
 * Setup hub for CRM lookup lists. Its own CRMSetupViewModel raises one event per list, and each
 * handler opens the matching editor window: activities, groups, statuses, action statuses or
 * action types. All editors share the single CRMActivityViewModel created in the constructor. They
 * open with Show, not ShowDialog, so several can be open at once alongside this window. OnClosing
 * detaches all five handlers so the setup view model no longer calls back into a closed window.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using System;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using Palladium.Entities;
using DevExpress.Xpf.Grid.LookUp;
using Palladium.Common.Helpers;
using DevExpress.XtraRichEdit;
using System.Windows.Controls.Primitives;
using DevExpress.Xpf.RichEdit;
using System.Windows.Threading;
using System.Windows.Annotations;
using Palladium.CustomControls;
using DevExpress.Xpf.Printing;
using DevExpress.XtraCharts;
using System.Net.Mail;
using Palladium.ViewModels.CRM;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMSetup.xaml
    /// </summary>
    public partial class CRMSetup : ViewBase
    {
        private CRMSetupViewModel _cRMSetupViewModel;
        /// <summary>
        /// Created once per setup window and passed to every editor it opens. Every open editor
        /// works on this same instance, not on one of its own.
        /// </summary>
        private CRMActivityViewModel _cRMActivityViewModel;

        #region Constructor

        /// <summary>
        /// Class constructor
        /// </summary>
        public CRMSetup()
        {
            InitializeComponent();

            _cRMSetupViewModel = new CRMSetupViewModel();
            _cRMActivityViewModel = new CRMActivityViewModel();
            this.DataContext = _cRMSetupViewModel;

            // Each event maps to exactly one handler below. Any new list event needs a matching
            // subscription here and an unsubscription in OnClosing.
            _cRMSetupViewModel.eventOpenAddFormActivitiesList += _cRMSetupViewModel_eventOpenAddFormActivitiesList;
            _cRMSetupViewModel.eventOpenAddFormActivityGroup += _cRMSetupViewModel_eventOpenAddFormActivityGroup;
            _cRMSetupViewModel.eventOpenAddFormActivityStatus += _cRMSetupViewModel_eventOpenAddFormActivityStatus;
            _cRMSetupViewModel.eventOpenAddFormActivityActionStatus += _cRMSetupViewModel_eventOpenAddFormActivityActionStatus;
            _cRMSetupViewModel.eventOpenAddFormActivityActionType += _cRMSetupViewModel_eventOpenAddFormActivityActionType;
        }

        private void _cRMSetupViewModel_eventOpenAddFormActivityActionType()
        {
            // Exceptions thrown while building or showing the editor are reported through
            // ErrorDialog instead of reaching the view model that raised the event.
            try
            {
                CRMActionsType cRMActionsType = new CRMActionsType(_cRMActivityViewModel);
                cRMActionsType.Show();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        private void _cRMSetupViewModel_eventOpenAddFormActivityActionStatus()
        {
            try
            {
                ActivityActionsStatus activityActionsStatus = new ActivityActionsStatus(_cRMActivityViewModel);
                activityActionsStatus.Show();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        private void _cRMSetupViewModel_eventOpenAddFormActivityStatus()
        {
            try
            {
                ActivityStatus activityStatus = new ActivityStatus(_cRMActivityViewModel);
                activityStatus.Show();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        private void _cRMSetupViewModel_eventOpenAddFormActivityGroup()
        {
            try
            {
                ActivityGroup activityGroup = new ActivityGroup(_cRMActivityViewModel);
                activityGroup.Show();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        private void _cRMSetupViewModel_eventOpenAddFormActivitiesList()
        {
            try
            {
                CRMActivityList cRMActivityList = new CRMActivityList(_cRMActivityViewModel);
                cRMActivityList.Show();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }

        }

        /// <summary>
        /// The unsubscriptions mirror the five subscriptions in the constructor one for one. They
        /// run before base.OnClosing.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _cRMSetupViewModel.eventOpenAddFormActivitiesList -= _cRMSetupViewModel_eventOpenAddFormActivitiesList;
            _cRMSetupViewModel.eventOpenAddFormActivityGroup -= _cRMSetupViewModel_eventOpenAddFormActivityGroup;
            _cRMSetupViewModel.eventOpenAddFormActivityStatus -= _cRMSetupViewModel_eventOpenAddFormActivityStatus;
            _cRMSetupViewModel.eventOpenAddFormActivityActionStatus -= _cRMSetupViewModel_eventOpenAddFormActivityActionStatus;
            _cRMSetupViewModel.eventOpenAddFormActivityActionType -= _cRMSetupViewModel_eventOpenAddFormActivityActionType;
            base.OnClosing(e);
        }
        #endregion

    }
}
