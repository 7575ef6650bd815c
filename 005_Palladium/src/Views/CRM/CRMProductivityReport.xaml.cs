/*
 * Connects a CRM productivity report view model to this window and turns the view model's requests
 * into window actions: changing the selection on three grids, opening modal picker dialogs,
 * showing the report viewer and closing. The constructor creates the view model, makes it the
 * DataContext and subscribes twelve handlers. OnClosing detaches those same twelve handlers before
 * the base close logic runs. Each picker handler returns true only when its dialog returns true.
 * Each handler that catches an exception reports it through ErrorDialog, and those that return a
 * bool return false.
 */
using DevExpress.Xpf.Grid;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.CRM;
using Palladium.Views.CRM;
using Palladium.Views.ReportViewer;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMProductivityReport.xaml
    /// </summary>
    public partial class CRMProductivityReport : ViewBase
    {
        /// <summary>
        /// The single view model owned by this window, created in the constructor. It is the
        /// binding source, the source of every event handled here, and the supplier of the report
        /// passed to the report viewer.
        /// </summary>
        CRMProductivityReportViewModel _cRMProductivityReportViewModel = null;

        public CRMProductivityReport()
        {
            InitializeComponent();

            // Created after InitializeComponent, so the XAML-declared grids exist before any event
            // that touches them can be raised.
            _cRMProductivityReportViewModel = new CRMProductivityReportViewModel();

            this.DataContext = _cRMProductivityReportViewModel;

            // Every subscription below has a matching removal in OnClosing, so an event added here
            // needs a line there as well.
            _cRMProductivityReportViewModel.EventSelectAllActivity += _cRMProductivityReportViewModel_EventSelectAllActivity;
            _cRMProductivityReportViewModel.EventUnSelectAllActivity += _cRMProductivityReportViewModel_EventUnSelectAllActivity;

            _cRMProductivityReportViewModel.EventSelectAllActivityGroup += _cRMProductivityReportViewModel_EventSelectAllActivityGroup;
            _cRMProductivityReportViewModel.EventUnSelectAllActivityGroup += _cRMProductivityReportViewModel_EventUnSelectAllActivityGroup;

            _cRMProductivityReportViewModel.EventSelectAllAgent += _cRMProductivityReportViewModel_EventSelectAllAgent;
            _cRMProductivityReportViewModel.EventUnSelectAllAgent += _cRMProductivityReportViewModel_EventUnSelectAllAgent;

            _cRMProductivityReportViewModel.EventOpenCustomerPicker += _cRMProductivityReportViewModel_EventOpenCustomerPicker;

            _cRMProductivityReportViewModel.EventOpenVendorPicker += _cRMProductivityReportViewModel_EventOpenVendorPicker;

            _cRMProductivityReportViewModel.EventOpenInventoryPicker += _cRMProductivityReportViewModel_EventOpenInventoryPicker;

            _cRMProductivityReportViewModel.EventOpenProjectPicker += _cRMProductivityReportViewModel_EventOpenProjectPicker;

            _cRMProductivityReportViewModel.EventOpenActiveReportView += _cRMProductivityReportViewModel_EventOpenActiveReportView;

            _cRMProductivityReportViewModel.EventCloseForm += _cRMProductivityReportViewModel_EventCloseForm;
        }

        /// <summary>
        /// Close runs OnClosing, which detaches every handler from the view model.
        /// </summary>
        private void _cRMProductivityReportViewModel_EventCloseForm()
        {
            this.Close();
        }

        /// <summary>
        /// Sets the viewer flags on the supplied view model before constructing the viewer. The
        /// viewer receives the report held by this window's view model, the flag false, the viewer
        /// view model and this window's view model.
        /// </summary>
        private void _cRMProductivityReportViewModel_EventOpenActiveReportView(ViewModels.ReportViewer.ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision)
        {
            activeReportViewerViewModel.IsRedoVisible = true;
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer objActiveReportViewer = new ActiveReportViewer(_cRMProductivityReportViewModel.report, false, activeReportViewerViewModel, _cRMProductivityReportViewModel);
            // Gives the viewer a reference to this window, which is hidden rather than closed
            // while the viewer is open.
            objActiveReportViewer.ObjParentForm = this;
            // Hides this window before ShowDialog blocks. Nothing in this method shows it again
            // after the viewer's dialog returns.
            this.Hide();
            objActiveReportViewer.ShowDialog();
        }

        /// <summary>
        /// Shows the project picker modally on the caller's view model. It returns true only for an
        /// accepted dialog. A cancelled dialog, a dialog closed without a result, or an exception
        /// all yield false.
        /// </summary>
        private bool _cRMProductivityReportViewModel_EventOpenProjectPicker(ProjectsPickerViewModel projectsPickerViewModel)
        {
            try
            {
                ProjectsPicker objProjectsPicker = new ProjectsPicker(projectsPickerViewModel);
                // ShowDialog returns a nullable bool, so comparing with true treats null the same
                // as false.
                if (objProjectsPicker.ShowDialog() == true)
                    return true;
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
            return false;
        }

        /// <summary>
        /// Same pattern as the project picker: true only when the inventory picker's dialog returns
        /// true, otherwise false.
        /// </summary>
        private bool _cRMProductivityReportViewModel_EventOpenInventoryPicker(InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                InventoryPicker objInventoryPicker = new InventoryPicker(inventoryPickerViewModel);
                if (objInventoryPicker.ShowDialog() == true)
                    return true;
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
            return false;
        }

        /// <summary>
        /// Same pattern for the vendor picker: an accepted dialog yields true, and anything else,
        /// including an exception shown through ErrorDialog, yields false.
        /// </summary>
        private bool _cRMProductivityReportViewModel_EventOpenVendorPicker(VendorPickViewModel vendorPickViewModel)
        {
            try
            {
                VendorPicker objVendorPicker = new VendorPicker(vendorPickViewModel);
                if (objVendorPicker.ShowDialog() == true)
                    return true;
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
            return false;
        }

        /// <summary>
        /// Same pattern for the customer picker, with the same true and false outcomes.
        /// </summary>
        private bool _cRMProductivityReportViewModel_EventOpenCustomerPicker(CustomerPickViewModel customerPickViewModel)
        {
            try
            {
                CustomerPicker objCustomerPicker = new CustomerPicker(customerPickViewModel);
                if (objCustomerPicker.ShowDialog() == true)
                    return true;
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
            return false;
        }

        /// <summary>
        /// Clears the agent grid's selection. An exception is shown to the user and goes no
        /// further.
        /// </summary>
        private void _cRMProductivityReportViewModel_EventUnSelectAllAgent()
        {
            try
            {
                AgentsGrid.UnselectAll();
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
        }

        /// <summary>
        /// Works as a toggle rather than a plain select-all. If the number of selected rows equals
        /// agentCount, the selection is cleared and false is returned; otherwise every row is
        /// selected and true is returned. For example, with agentCount 5 and 5 rows selected the
        /// result is false and nothing stays selected. With 3 of 5 selected, all rows end up
        /// selected and the result is true.
        /// </summary>
        private bool _cRMProductivityReportViewModel_EventSelectAllAgent(long agentCount)
        {
            try
            {
                // The count is an int compared with a long, so it is widened before the
                // comparison.
                if (AgentsGrid.SelectedItems != null && AgentsGrid.SelectedItems.Count == agentCount)
                {
                    AgentsGrid.UnselectAll();
                    AgentsGrid.SelectedItems.Clear();
                    return false;
                }
                else
                {
                    // Empties the selection before SelectAll, so the final selection holds only
                    // the rows that SelectAll picks.
                    AgentsGrid.SelectedItems.Clear();
                    AgentsGrid.UnselectAll();
                    AgentsGrid.SelectAll();
                    return true;
                }
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); return false; }
        }

        /// <summary>
        /// Clears the activity group grid's selection and reports any exception through
        /// ErrorDialog.
        /// </summary>
        private void _cRMProductivityReportViewModel_EventUnSelectAllActivityGroup()
        {
            try
            {
                ActivityGroupGrid.UnselectAll();
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
        }

        /// <summary>
        /// The same toggle applied to the activity group grid: a full selection matching
        /// activityGroupCount is cleared and false is returned. Any other selection is replaced by
        /// all rows, and true is returned.
        /// </summary>
        private bool _cRMProductivityReportViewModel_EventSelectAllActivityGroup(long activityGroupCount)
        {
            try
            {
                if (ActivityGroupGrid.SelectedItems != null && ActivityGroupGrid.SelectedItems.Count == activityGroupCount)
                {
                    ActivityGroupGrid.UnselectAll();
                    ActivityGroupGrid.SelectedItems.Clear();
                    return false;
                }
                else
                {
                    ActivityGroupGrid.SelectedItems.Clear();
                    ActivityGroupGrid.UnselectAll();
                    ActivityGroupGrid.SelectAll();
                    return true;
                }
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); return false; }
        }

        /// <summary>
        /// Clears the activity grid's selection and reports any exception through ErrorDialog.
        /// </summary>
        private void _cRMProductivityReportViewModel_EventUnSelectAllActivity()
        {
            try
            {
                ActivityGrid.UnselectAll();
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
        }

        /// <summary>
        /// The same toggle applied to the activity grid, using activityCount. An exception is shown
        /// and also yields false, the same result as clearing.
        /// </summary>
        private bool _cRMProductivityReportViewModel_EventSelectAllActivity(long activityCount)
        {
            try
            {
                if (ActivityGrid.SelectedItems != null && ActivityGrid.SelectedItems.Count == activityCount)
                {
                    ActivityGrid.UnselectAll();
                    ActivityGrid.SelectedItems.Clear();
                    return false;
                }
                else
                {
                    ActivityGrid.SelectedItems.Clear();
                    ActivityGrid.UnselectAll();
                    ActivityGrid.SelectAll();
                    return true;
                }
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); return false; }

        }

        /// <summary>
        /// Detaches all twelve handlers so the view model no longer calls into this window, then
        /// runs the base closing logic last.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _cRMProductivityReportViewModel.EventSelectAllActivity -= _cRMProductivityReportViewModel_EventSelectAllActivity;
            _cRMProductivityReportViewModel.EventUnSelectAllActivity -= _cRMProductivityReportViewModel_EventUnSelectAllActivity;
            _cRMProductivityReportViewModel.EventSelectAllActivityGroup -= _cRMProductivityReportViewModel_EventSelectAllActivityGroup;
            _cRMProductivityReportViewModel.EventUnSelectAllActivityGroup -= _cRMProductivityReportViewModel_EventUnSelectAllActivityGroup;
            _cRMProductivityReportViewModel.EventSelectAllAgent -= _cRMProductivityReportViewModel_EventSelectAllAgent;
            _cRMProductivityReportViewModel.EventUnSelectAllAgent -= _cRMProductivityReportViewModel_EventUnSelectAllAgent;
            _cRMProductivityReportViewModel.EventOpenCustomerPicker -= _cRMProductivityReportViewModel_EventOpenCustomerPicker;
            _cRMProductivityReportViewModel.EventOpenVendorPicker -= _cRMProductivityReportViewModel_EventOpenVendorPicker;
            _cRMProductivityReportViewModel.EventOpenInventoryPicker -= _cRMProductivityReportViewModel_EventOpenInventoryPicker;
            _cRMProductivityReportViewModel.EventOpenProjectPicker -= _cRMProductivityReportViewModel_EventOpenProjectPicker;
            _cRMProductivityReportViewModel.EventOpenActiveReportView-= _cRMProductivityReportViewModel_EventOpenActiveReportView;
            _cRMProductivityReportViewModel.EventCloseForm -= _cRMProductivityReportViewModel_EventCloseForm;
            base.OnClosing(e);
        }
    }
}
