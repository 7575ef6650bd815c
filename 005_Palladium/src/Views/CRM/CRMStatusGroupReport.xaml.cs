/*
 * Code-behind for a CRM status-group report window. It creates its own view model, makes it the
 * DataContext, and carries out work the view model asks for through events, since that work needs
 * the window's grids or other windows. Select-all requests on the activity, activity-group and
 * agent grids toggle the grid's selection and tell the view model which way it went. Picker
 * requests open modal dialogs and return whether the user confirmed. Report and close requests
 * hide or close this window. Handlers are attached in the constructor and detached in OnClosing.
 */
using System;
using System.Windows;
using Palladium.CustomControls;
using Palladium.ViewModels.CRM;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;
using DevExpress.Xpf.Editors;
using Palladium.ViewModels;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMStatusGroupReport.xaml
    /// </summary>
    public partial class CRMStatusGroupReport : ViewBase
    {
        /// <summary>
        /// The one view model this window owns. It is created in the constructor, read by every
        /// handler, and also passed to the report viewer as its parent view model.
        /// </summary>
        CRMStatusGroupReportViewModel _cRMStatusGroupReportViewModel;
        public CRMStatusGroupReport()
        {
            // Runs before any subscription, so the named grids the handlers use (AgentsGrid,
            // ActivityGroupGrid, ActivityGrid) exist before the view model can raise an event.
            InitializeComponent();

            _cRMStatusGroupReportViewModel = new CRMStatusGroupReportViewModel();
            DataContext = _cRMStatusGroupReportViewModel;

            // Each subscription here has a matching removal in OnClosing. A new event needs both,
            // or it is either never handled or leaves the view model holding a delegate to a
            // closed window.
            _cRMStatusGroupReportViewModel.EventSelectAllActivity += _cRMStatusGroupReportViewModel_EventSelectAllActivity;
            _cRMStatusGroupReportViewModel.EventUnSelectAllActivity += _cRMStatusGroupReportViewModel_EventUnSelectAllActivity;

            _cRMStatusGroupReportViewModel.EventSelectAllActivityGroup += _cRMStatusGroupReportViewModel_EventSelectAllActivityGroup;
            _cRMStatusGroupReportViewModel.EventUnSelectAllActivityGroup += _cRMStatusGroupReportViewModel_EventUnSelectAllActivityGroup;

            _cRMStatusGroupReportViewModel.EventSelectAllAgent += _cRMStatusGroupReportViewModel_EventSelectAllAgent;
            _cRMStatusGroupReportViewModel.EventUnSelectAllAgent += _cRMStatusGroupReportViewModel_EventUnSelectAllAgent;

            _cRMStatusGroupReportViewModel.EventOpenCustomerPicker += _cRMStatusGroupReportViewModel_EventOpenCustomerPicker;
            _cRMStatusGroupReportViewModel.EventOpenVendorPicker += _cRMStatusGroupReportViewModel_EventOpenVendorPicker;
            _cRMStatusGroupReportViewModel.EventOpenInventoryPicker += _cRMStatusGroupReportViewModel_EventOpenInventoryPicker;
            _cRMStatusGroupReportViewModel.EventOpenProjectPicker += _cRMStatusGroupReportViewModel_EventOpenProjectPicker;

            _cRMStatusGroupReportViewModel.EventOpenActiveReportView += _cRMStatusGroupReportViewModel_EventOpenActiveReportView;
            _cRMStatusGroupReportViewModel.EventCloseForm += _cRMStatusGroupReportViewModel_EventCloseForm;
        }

        /// <summary>
        /// Close runs OnClosing, which detaches every handler from the view model.
        /// </summary>
        void _cRMStatusGroupReportViewModel_EventCloseForm()
        {
            this.Close();
        }

        void _cRMStatusGroupReportViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision)
        {
            // The flag is set on the viewer's view model before the viewer is built from it.
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            // The viewer gets the report object held by this form's view model, the viewer view
            // model and this form's view model. The isRevision argument is not used here.
            ActiveReportViewer ActiveReportViewerVariable = new ActiveReportViewer(_cRMStatusGroupReportViewModel.report, false, activeReportViewerViewModel, _cRMStatusGroupReportViewModel);
            // Gives the viewer a reference to this window, which is hidden rather than closed just
            // below.
            ActiveReportViewerVariable.ObjParentForm = this;
            // The window is hidden before ShowDialog, which blocks until the viewer is closed.
            // Because it is only hidden, its handlers stay attached while the viewer is open.
            this.Hide();
            ActiveReportViewerVariable.ShowDialog();
        }

        /// <summary>
        /// The result is true only when the dialog returns true. Both false and null, for a window
        /// closed without a result, give false. Any exception is shown in an ErrorDialog and also
        /// reported as false, so to the view model it looks the same as a cancel.
        /// </summary>
        bool _cRMStatusGroupReportViewModel_EventOpenProjectPicker(Palladium.ViewModels.ProjectsPickerViewModel projectsPickerViewModel)
        {
            try
            {
                var ProjectsPicker = new ProjectsPicker(projectsPickerViewModel);
                if (ProjectsPicker.ShowDialog() == true)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
                return false;
            }

        }

        /// <summary>
        /// Same confirm-or-cancel mapping as the project picker, over the inventory picker view
        /// model it is given.
        /// </summary>
        bool _cRMStatusGroupReportViewModel_EventOpenInventoryPicker(InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                var InventoryPicker = new InventoryPicker(inventoryPickerViewModel);
                if (InventoryPicker.ShowDialog() == true)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
                return false;
            }
        }

        /// <summary>
        /// Same confirm-or-cancel mapping as the project picker, for the vendor picker.
        /// </summary>
        bool _cRMStatusGroupReportViewModel_EventOpenVendorPicker(VendorPickViewModel vendorPickViewModel)
        {
            try
            {
                var VendorPicker = new VendorPicker(vendorPickViewModel);
                if (VendorPicker.ShowDialog() == true)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
                return false;
            }
        }

        /// <summary>
        /// Same confirm-or-cancel mapping as the project picker, for the customer picker.
        /// </summary>
        bool _cRMStatusGroupReportViewModel_EventOpenCustomerPicker(CustomerPickViewModel customerPickViewModel)
        {
            try
            {
                var CustomerPicker = new CustomerPicker(customerPickViewModel);
                if (CustomerPicker.ShowDialog() == true)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
                return false;
            }
        }

        /// <summary>
        /// Clears the agent selection. Errors are shown to the user instead of being passed back to
        /// the view model.
        /// </summary>
        void _cRMStatusGroupReportViewModel_EventUnSelectAllAgent()
        {
            try
            {
                AgentsGrid.UnselectAll();
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// Toggles the agent selection. It compares the number of selected rows with the count the
        /// view model passes in. With agentCount 5 and all 5 selected, the selection is cleared and
        /// false is returned. With 3 selected, the selection is cleared, every row is selected and
        /// true is returned. False also comes back when an exception is caught.
        /// </summary>
        bool _cRMStatusGroupReportViewModel_EventSelectAllAgent(long agentCount)
        {
            try
            {
                // The int Count is widened to long for the comparison, so the match has to be
                // exact. If the view model's count differs from the grid's row count, the grid
                // never toggles off and always selects all.
                if (AgentsGrid.SelectedItems != null && AgentsGrid.SelectedItems.Count == agentCount)
                {
                    AgentsGrid.UnselectAll();
                    AgentsGrid.SelectedItems.Clear();
                    return false;
                }
                else
                {
                    // Starts from an empty selection before SelectAll, so what remains comes only
                    // from the select-all.
                    AgentsGrid.SelectedItems.Clear();
                    AgentsGrid.UnselectAll();
                    AgentsGrid.SelectAll();
                    return true;
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
                return false;
            }
        }

        /// <summary>
        /// Clears the activity-group selection, with errors shown rather than passed back.
        /// </summary>
        void _cRMStatusGroupReportViewModel_EventUnSelectAllActivityGroup()
        {
            try
            {
                ActivityGroupGrid.UnselectAll();
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// The same toggle as the agent grid, applied to ActivityGroupGrid and compared with
        /// activityGroupCount.
        /// </summary>
        bool _cRMStatusGroupReportViewModel_EventSelectAllActivityGroup(long activityGroupCount)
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
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
                return false;
            }
        }

        /// <summary>
        /// Clears the activity selection, with errors shown rather than passed back.
        /// </summary>
        void _cRMStatusGroupReportViewModel_EventUnSelectAllActivity()
        {
            try
            {
                ActivityGrid.UnselectAll();
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// The same toggle as the agent grid, applied to ActivityGrid and compared with
        /// activityCount. True means every row was just selected. False means the selection was
        /// cleared or an error occurred.
        /// </summary>
        bool _cRMStatusGroupReportViewModel_EventSelectAllActivity(long activityCount)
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
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
                return false;
            }
        }

        /// <summary>
        /// Removes every handler the constructor attached, one for one, so the view model no longer
        /// holds delegates that reach this window.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {

            _cRMStatusGroupReportViewModel.EventSelectAllActivity -= _cRMStatusGroupReportViewModel_EventSelectAllActivity;
            _cRMStatusGroupReportViewModel.EventUnSelectAllActivity -= _cRMStatusGroupReportViewModel_EventUnSelectAllActivity;

            _cRMStatusGroupReportViewModel.EventSelectAllActivityGroup -= _cRMStatusGroupReportViewModel_EventSelectAllActivityGroup;
            _cRMStatusGroupReportViewModel.EventUnSelectAllActivityGroup -= _cRMStatusGroupReportViewModel_EventUnSelectAllActivityGroup;

            _cRMStatusGroupReportViewModel.EventSelectAllAgent -= _cRMStatusGroupReportViewModel_EventSelectAllAgent;
            _cRMStatusGroupReportViewModel.EventUnSelectAllAgent -= _cRMStatusGroupReportViewModel_EventUnSelectAllAgent;

            _cRMStatusGroupReportViewModel.EventOpenCustomerPicker -= _cRMStatusGroupReportViewModel_EventOpenCustomerPicker;
            _cRMStatusGroupReportViewModel.EventOpenVendorPicker -= _cRMStatusGroupReportViewModel_EventOpenVendorPicker;
            _cRMStatusGroupReportViewModel.EventOpenInventoryPicker -= _cRMStatusGroupReportViewModel_EventOpenInventoryPicker;
            _cRMStatusGroupReportViewModel.EventOpenProjectPicker -= _cRMStatusGroupReportViewModel_EventOpenProjectPicker;

            _cRMStatusGroupReportViewModel.EventOpenActiveReportView -= _cRMStatusGroupReportViewModel_EventOpenActiveReportView;
            _cRMStatusGroupReportViewModel.EventCloseForm -= _cRMStatusGroupReportViewModel_EventCloseForm;

            // Called after the handlers are detached, so whatever the base class does on closing
            // runs with the view model already disconnected.
            base.OnClosing(e);
        }
    }
}
