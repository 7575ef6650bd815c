/*
 * Code-behind for a WPF window that lists overdue CRM tasks. It creates its own view model, makes
 * it the data context, and subscribes to its events so the view model can ask the window for work
 * that needs controls or dialogs. That work is toggling selection in the activity, activity group
 * and agent grids, opening modal customer, vendor, inventory and project pickers and reporting
 * whether the user confirmed, showing a report viewer, and closing the window. Grid and picker
 * handlers catch exceptions, show them through ErrorDialog and return false where they return a
 * value. Every subscription made in the constructor is removed again in OnClosing.
 */
namespace Palladium.Views.CRM
{
    using Palladium.CustomControls;
    using Palladium.ViewModels;
    using Palladium.ViewModels.ReportViewer;
    using Palladium.Views.ReportViewer;
    using System;
    using System.Windows;
    using Palladium.ViewModels.CRM;
    using DevExpress.Xpf.Grid;
    /// <summary>
    /// Interaction logic for CRMOverDueTaskListing.xaml
    /// </summary>

    public partial class CRMOverDueTaskListing : ViewBase
    {
        /// <summary>
        /// The single view model instance, created once in the constructor. The data context, every
        /// handler and the unsubscriptions in OnClosing all use this same instance, so replacing it
        /// later would leave the handlers attached to the old object.
        /// </summary>
        CRMOverDueTaskListingViewModel _cRMOverDueTaskListingViewModel;
        public CRMOverDueTaskListing()
        {
            // InitializeComponent must run before anything else because the handlers use grids
            // named in XAML (ActivityGrid, ActivityGroupGrid, AgentsGrid).
            this.InitializeComponent();
            _cRMOverDueTaskListingViewModel = new CRMOverDueTaskListingViewModel();
            DataContext = _cRMOverDueTaskListingViewModel;
            // Every event subscribed from here on is removed in OnClosing, so an event added here
            // also needs a matching removal there.
            _cRMOverDueTaskListingViewModel.EventSelectAllActivity += _cRMOverDueTaskListingViewModel_EventSelectAllActivity;
            _cRMOverDueTaskListingViewModel.EventUnSelectAllActivity += _cRMOverDueTaskListingViewModel_EventUnSelectAllActivity;

            _cRMOverDueTaskListingViewModel.EventSelectAllActivityGroup += _cRMOverDueTaskListingViewModel_EventSelectAllActivityGroup;
            _cRMOverDueTaskListingViewModel.EventUnSelectAllActivityGroup += _cRMOverDueTaskListingViewModel_EventUnSelectAllActivityGroup;
            _cRMOverDueTaskListingViewModel.EventSelectAllAgent += _cRMOverDueTaskListingViewModel_EventSelectAllAgent;
            _cRMOverDueTaskListingViewModel.EventUnSelectAllAgent += _cRMOverDueTaskListingViewModel_EventUnSelectAllAgent;
            _cRMOverDueTaskListingViewModel.EventOpenCustomerPicker += _cRMOverDueTaskListingViewModel_EventOpenCustomerPicker;
            _cRMOverDueTaskListingViewModel.EventOpenVendorPicker += _cRMOverDueTaskListingViewModel_EventOpenVendorPicker;
            _cRMOverDueTaskListingViewModel.EventOpenInventoryPicker += _cRMOverDueTaskListingViewModel_EventOpenInventoryPicker;
            _cRMOverDueTaskListingViewModel.EventOpenProjectPicker += _cRMOverDueTaskListingViewModel_EventOpenProjectPicker;
            _cRMOverDueTaskListingViewModel.EventOpenActiveReportView += _cRMOverDueTaskListingViewModel_EventOpenActiveReportView;
            _cRMOverDueTaskListingViewModel.EventCloseForm += _cRMOverDueTaskListingViewModel_EventCloseForm;
        }

        /// <summary>
        /// Sets the viewer view model's visibility flag, then builds the viewer from the view
        /// model's report field, the viewer view model and this window's view model. ObjParentForm
        /// gives the viewer a reference to this window. The isRevision argument does not affect
        /// what happens here.
        /// </summary>
        private void _cRMOverDueTaskListingViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision)
        {
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(_cRMOverDueTaskListingViewModel.report, false, activeReportViewerViewModel, _cRMOverDueTaskListingViewModel);
            activeReportViewer.ObjParentForm = this;
            // The window is hidden rather than closed, so it and its view model stay alive while
            // the viewer runs modally. This method does not show the window again after ShowDialog
            // returns; only the viewer, through ObjParentForm, has a way back to it.
            this.Hide();
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// Shows the project picker modally over the given view model and returns true only when
        /// its dialog result is true. A false result, a null result or an exception all give false,
        /// so the caller should use the selection in projectsPickerViewModel only on true.
        /// </summary>
        private bool _cRMOverDueTaskListingViewModel_EventOpenProjectPicker(ProjectsPickerViewModel projectsPickerViewModel)
        {
            try
            {
                ProjectsPicker projectsPicker = new ProjectsPicker(projectsPickerViewModel);

                bool? Selectval = projectsPicker.ShowDialog();

                // A null result, for example when the picker closes without setting a dialog
                // result, falls through to return false.
                if ((Selectval.HasValue) && (Selectval == true))
                    return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return false;
        }

        /// <summary>
        /// Same pattern as the project picker: true only on a confirmed dialog, and false on
        /// cancel, null or an error.
        /// </summary>
        private bool _cRMOverDueTaskListingViewModel_EventOpenInventoryPicker(InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                InventoryPicker inventoryPicker = new InventoryPicker(inventoryPickerViewModel);

                bool? Selectval = inventoryPicker.ShowDialog();

                if ((Selectval.HasValue) && (Selectval == true))
                    return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return false;
        }

        /// <summary>
        /// Same pattern as the project picker, applied to the vendor pick view model.
        /// </summary>
        private bool _cRMOverDueTaskListingViewModel_EventOpenVendorPicker(VendorPickViewModel vendorPickViewModel)
        {
            try
            {
                VendorPicker vendorPicker = new VendorPicker(vendorPickViewModel);

                bool? Selectval = vendorPicker.ShowDialog();

                if ((Selectval.HasValue) && (Selectval == true))
                    return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return false;
        }

        /// <summary>
        /// Same pattern as the project picker, applied to the customer pick view model.
        /// </summary>
        private bool _cRMOverDueTaskListingViewModel_EventOpenCustomerPicker(CustomerPickViewModel customerPickViewModel)
        {
            try
            {
                CustomerPicker customerPicker = new CustomerPicker(customerPickViewModel);

                bool? Selectval = customerPicker.ShowDialog();

                if ((Selectval.HasValue) && (Selectval == true))
                    return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return false;
        }

        /// <summary>
        /// Clears every selection in AgentsGrid. An error is shown in a dialog and not passed back
        /// to the view model.
        /// </summary>
        private void _cRMOverDueTaskListingViewModel_EventUnSelectAllAgent()
        {
            try
            {
                AgentsGrid.UnselectAll();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Toggles all agents and returns the resulting state. With agentCount 5, if 5 rows are
        /// already selected, the grid is emptied and the method returns false. If only 3 of 5 are
        /// selected, the selection is reset and every row is selected, and the method returns true.
        /// An exception also returns false.
        /// </summary>
        private bool _cRMOverDueTaskListingViewModel_EventSelectAllAgent(long agentCount)
        {
            try
            {
                if (AgentsGrid.SelectedItems != null && AgentsGrid.SelectedItems.Count == agentCount)
                {
                    // Both UnselectAll and SelectedItems.Clear are called so the grid's selection
                    // and its SelectedItems collection both end up empty.
                    AgentsGrid.UnselectAll();
                    AgentsGrid.SelectedItems.Clear();
                    return false;
                }
                // The selection is cleared before SelectAll so the result is exactly the full set,
                // with nothing left over from before.
                AgentsGrid.SelectedItems.Clear();
                AgentsGrid.UnselectAll();
                AgentsGrid.SelectAll();

                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Clears every selection in ActivityGroupGrid and shows any error in a dialog.
        /// </summary>
        private void _cRMOverDueTaskListingViewModel_EventUnSelectAllActivityGroup()
        {
            try
            {
                ActivityGroupGrid.UnselectAll();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same toggle as the agent handler, compared against activityGroupCount: it returns true
        /// once every row is selected and false once the grid is emptied or an error occurs.
        /// </summary>
        private bool _cRMOverDueTaskListingViewModel_EventSelectAllActivityGroup(long activityGroupCount)
        {
            try
            {
                if (ActivityGroupGrid.SelectedItems != null && ActivityGroupGrid.SelectedItems.Count == activityGroupCount)
                {
                    ActivityGroupGrid.UnselectAll();
                    ActivityGroupGrid.SelectedItems.Clear();
                    return false;
                }
                ActivityGroupGrid.SelectedItems.Clear();
                ActivityGroupGrid.UnselectAll();
                ActivityGroupGrid.SelectAll();

                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Clears every selection in ActivityGrid and shows any error in a dialog.
        /// </summary>
        private void _cRMOverDueTaskListingViewModel_EventUnSelectAllActivity()
        {
            try
            {
                ActivityGrid.UnselectAll();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same toggle as the agent handler, compared against activityCount. The returned flag is
        /// how the view model learns whether everything is now selected.
        /// </summary>
        private bool _cRMOverDueTaskListingViewModel_EventSelectAllActivity(long activityCount)
        {
            try
            {
                if (ActivityGrid.SelectedItems != null && ActivityGrid.SelectedItems.Count == activityCount)
                {
                    ActivityGrid.UnselectAll();
                    ActivityGrid.SelectedItems.Clear();
                    return false;
                }
                ActivityGrid.SelectedItems.Clear();
                ActivityGrid.UnselectAll();
                ActivityGrid.SelectAll();
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Closing through the view model takes the same path as a user close, so OnClosing still
        /// detaches the handlers.
        /// </summary>
        private void _cRMOverDueTaskListingViewModel_EventCloseForm()
        {
            this.Close();
        }

        /// <summary>
        /// Removes every handler the constructor attached, so the view model no longer holds
        /// references to this window and cannot call into its grids or dialogs after it closes.
        /// This runs for each close, whether the view model or the user starts it.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _cRMOverDueTaskListingViewModel.EventSelectAllActivity -= _cRMOverDueTaskListingViewModel_EventSelectAllActivity;
            _cRMOverDueTaskListingViewModel.EventUnSelectAllActivity -= _cRMOverDueTaskListingViewModel_EventUnSelectAllActivity;

            _cRMOverDueTaskListingViewModel.EventSelectAllActivityGroup -= _cRMOverDueTaskListingViewModel_EventSelectAllActivityGroup;
            _cRMOverDueTaskListingViewModel.EventUnSelectAllActivityGroup -= _cRMOverDueTaskListingViewModel_EventUnSelectAllActivityGroup;

            _cRMOverDueTaskListingViewModel.EventSelectAllAgent -= _cRMOverDueTaskListingViewModel_EventSelectAllAgent;
            _cRMOverDueTaskListingViewModel.EventUnSelectAllAgent -= _cRMOverDueTaskListingViewModel_EventUnSelectAllAgent;
            _cRMOverDueTaskListingViewModel.EventOpenCustomerPicker -= _cRMOverDueTaskListingViewModel_EventOpenCustomerPicker;
            _cRMOverDueTaskListingViewModel.EventOpenVendorPicker -= _cRMOverDueTaskListingViewModel_EventOpenVendorPicker;
            _cRMOverDueTaskListingViewModel.EventOpenInventoryPicker -= _cRMOverDueTaskListingViewModel_EventOpenInventoryPicker;
            _cRMOverDueTaskListingViewModel.EventOpenProjectPicker -= _cRMOverDueTaskListingViewModel_EventOpenProjectPicker;
            _cRMOverDueTaskListingViewModel.EventOpenActiveReportView -= _cRMOverDueTaskListingViewModel_EventOpenActiveReportView;
            _cRMOverDueTaskListingViewModel.EventCloseForm -= _cRMOverDueTaskListingViewModel_EventCloseForm;


            // The base call comes after the handlers are removed, and it raises the Closing event
            // for any other listeners.
            base.OnClosing(e);
        }
    }
}
