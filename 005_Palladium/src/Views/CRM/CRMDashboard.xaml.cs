/*
 * Shows a dashboard for CRM activities and actions, bound to a caller-supplied
 * CRMActivityViewModel whose events this view turns into dialogs: activity entry, action entry,
 * notification and named reports. At construction six grids restore column layouts from per-user
 * XML files, and on close four of them save back. The embedded dashboard control is built the
 * first time its tab is selected and has its data reloaded on later selections. Closing also
 * detaches the handlers and asks the home view model, when there is one, to refresh calendar data
 * and document counts.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using Palladium.ViewModels.CRM;
using Palladium.Views.CRM;
using Palladium.CustomControls;
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using System.IO;
using Palladium.Dashboard;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMDashboard.xaml
    /// </summary>
    public partial class CRMDashboard : ViewBase
    {
        private CRMActivityViewModel _cRMActivityViewModel;
        /// <summary>
        /// Stays null until the dashboard tab is first selected, and tabDashboard_SelectionChanged
        /// uses that null to choose between building the control and reloading it.
        /// </summary>
        DashboardViewControl controlDashboardView = null;
        System.Threading.Thread thread;
        public CRMDashboard(CRMActivityViewModel cRMActivityViewModel)
        {
            InitializeComponent();
            _cRMActivityViewModel = cRMActivityViewModel;
            // The view model is also the DataContext, so the grids bind to the same instance whose
            // events are handled below.
            this.DataContext = _cRMActivityViewModel;
            _cRMActivityViewModel.eventOpenAddFormActivityCRM += _cRMActivityViewModel_eventOpenAddFormActivityCRM;
            _cRMActivityViewModel.eventOpenAddFormDashboardAction += _cRMActivityViewModel_eventOpenAddFormDashboardAction;
            _cRMActivityViewModel.eventOpenReportForm += _cRMActivityViewModel_eventOpenReportForm;
            _cRMActivityViewModel.eventOpenAddNotificationForm += _cRMActivityViewModel_eventOpenAddNotificationForm;
            // Layouts are restored after InitializeComponent because the grids must exist first; a
            // missing file leaves a grid with its XAML layout.
            GetLayoutFromXML(_cRMActivityViewModel.UserAllActivityLayoutPath, grdCRMAllActivity);
            GetLayoutFromXML(_cRMActivityViewModel.UserAllActionLayoutPath, grdCRMAllAction);
            GetLayoutFromXML(_cRMActivityViewModel.UserMyActivityLayoutPath, grdCRMMyActivity);
            GetLayoutFromXML(_cRMActivityViewModel.UserMyActionLayoutPath, grdCRMMyAction);
            GetLayoutFromXML(_cRMActivityViewModel.UserAllActivityLayoutPath, grdCRMUnassignedActivity);
            GetLayoutFromXML(_cRMActivityViewModel.UserAllActivityLayoutPath, grdNotifications);
        }

        private async void LoadDashboardLayout()
        {
            // This short await returns control to the caller, so the dashboard control is created
            // in a later continuation rather than inside the selection-change handler.
            await System.Threading.Tasks.Task.Delay(10);
            controlDashboardView = new DashboardViewControl("CRM");
            grdMain.Children.Add(controlDashboardView);
        }

        private void _cRMActivityViewModel_eventOpenReportForm(string formName)
        {
            try
            {
                // Only these four exact, case-sensitive titles open a report, and any other
                // formName does nothing. Each report dialog is modal and gets no owner.
                switch (formName)
                {
                    case ("Task Listing"):
                        {
                            CRMTaskListing formCRM = new CRMTaskListing();
                            formCRM.ShowDialog();
                            break;
                        }
                    case ("Overdue Task"):
                        {
                            CRMOverDueTaskListing formCRM = new CRMOverDueTaskListing();
                            formCRM.ShowDialog();
                            break;
                        }
                    case ("Status Groups"):
                        {
                            CRMStatusGroupReport formCRM = new CRMStatusGroupReport();
                            formCRM.ShowDialog();
                            break;
                        }
                    case ("Productivity"):
                        {
                            CRMProductivityReport formCRM = new CRMProductivityReport();
                            formCRM.ShowDialog();
                            break;
                        }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private void cRMActivityList_EventFormClosing()
        {
            try
            {
                _cRMActivityViewModel.LoadSQLDataAsync();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private void _cRMActivityViewModel_eventOpenAddFormDashboardAction(bool isEdit)
        {
            try
            {
                CRMActionViewModel actionViewModel = new CRMActionViewModel(_cRMActivityViewModel.SelectedCRMActivityActionEntityDashboard, isEdit, Common.Enums.ActionUpdateMode.Edit);
                actionViewModel.IsUpdateDbMode = true;
                // When actions exist, ActivityActionIDCount gets the highest ActivityActionID, so
                // IDs 3, 7 and 5 give 7; for a null or empty collection it keeps the view model's
                // default.
                if (_cRMActivityViewModel.CRMActivityActionEntities != null && _cRMActivityViewModel.CRMActivityActionEntities.Count() > 0)
                {
                    actionViewModel.ActivityActionIDCount = _cRMActivityViewModel.CRMActivityActionEntities.Max(x => x.ActivityActionID);
                }
                CRMActions _actions = new CRMActions(actionViewModel, isEdit);
                _actions.Owner = this;
                _actions.ShowDialog();
                // ShowDialog blocks until the user closes the dialog, so IsUpdateDbMode is on only
                // while the dialog is open.
                actionViewModel.IsUpdateDbMode = false;

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private void _cRMActivityViewModel_eventOpenAddFormActivityCRM(bool isEdit)
        {
            try
            {
                CRMActivity activityADEntry = new CRMActivity(_cRMActivityViewModel,isEdit);
                activityADEntry.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private void _cRMActivityViewModel_eventOpenAddNotificationForm(CRMActivityNotificationViewModel cRMActivityNotificationViewModel)
        {
            try
            {
                // The notification view model comes from the event, and the notification window
                // subscribes to it and closes itself when it signals.
                CRMActivityNotification cRMActivityNotification = new CRMActivityNotification(cRMActivityNotificationViewModel);
                cRMActivityNotification.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // The unassigned and notification grids read the all-activities file and save none
            // of their own.
            grdCRMAllActivity.SaveLayoutToXml(_cRMActivityViewModel.UserAllActivityLayoutPath);
            grdCRMAllAction.SaveLayoutToXml(_cRMActivityViewModel.UserAllActionLayoutPath);
            grdCRMMyActivity.SaveLayoutToXml(_cRMActivityViewModel.UserMyActivityLayoutPath);
            grdCRMMyAction.SaveLayoutToXml(_cRMActivityViewModel.UserMyActionLayoutPath);
            // All view model handlers, including eventOpenReportForm, are removed here.
            _cRMActivityViewModel.eventOpenReportForm -= _cRMActivityViewModel_eventOpenReportForm;
            _cRMActivityViewModel.eventOpenAddFormActivityCRM -= _cRMActivityViewModel_eventOpenAddFormActivityCRM;
            _cRMActivityViewModel.eventOpenAddFormDashboardAction -= _cRMActivityViewModel_eventOpenAddFormDashboardAction;
            _cRMActivityViewModel.eventOpenAddNotificationForm -= _cRMActivityViewModel_eventOpenAddNotificationForm;
            try
            {
                // The home refresh is skipped when no home view model is set, and any exception
                // from it is discarded so that base.OnClosing still runs.
                if (_cRMActivityViewModel.mainHomeViewModel != null)
                {
                    _cRMActivityViewModel.mainHomeViewModel.BindCRMCalendarData();
                    _cRMActivityViewModel.mainHomeViewModel.GetSalesPurchaseDocumentsCount();
                }
            }
            catch (Exception)
            {
            }
            base.OnClosing(e);
        }

        /// <summary>
        /// Restores a grid layout from the given file only when the file exists. A file that fails
        /// to restore is deleted so the next open does not try it again; an exception thrown by
        /// that delete reaches the outer handler and the error dialog.
        /// </summary>
        private void GetLayoutFromXML(string LayoutPath, GridControl gridControl)
        {
            try
            {
                if (File.Exists(LayoutPath))
                {
                    try
                    {
                        gridControl.RestoreLayoutFromXml(LayoutPath);
                    }
                    catch
                    {
                        File.Delete(LayoutPath);
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private void tabDashboard_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            // The first selection of the dashboard tab builds the control and returns, and later
            // selections reload its data instead. The null checks cover selection events raised
            // while tabItemDashboard is still null.
            if (controlDashboardView == null && tabItemDashboard != null)
                if (tabItemDashboard.IsSelected)
                {
                    LoadDashboardLayout();
                    return;
                }

            if (tabItemDashboard != null)
                if (tabItemDashboard.IsSelected)
                    controlDashboardView.dashViewerControl.ReloadData();
        }

        private void ViewBase_Loaded(object sender, RoutedEventArgs e)
        {
            try
            {
                // When the window was opened from a sales document with no links yet (LinkCount
                // zero or less), the add-activity form opens as soon as the window loads; any
                // failure here is discarded.
                if (_cRMActivityViewModel != null && _cRMActivityViewModel.IsFromSalesDoc && _cRMActivityViewModel.LinkCount <= 0)
                {
                    _cRMActivityViewModel.OpenAddFormActivityClick(false);
                }
            }
            catch (Exception)
            {
            }
        }

        private void GrdCRMMyActivity_CustomRowFilter(object sender, RowFilterEventArgs e)
        {

        }
    }
}
