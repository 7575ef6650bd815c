/*
 * Hosts the CRM task listing window and a secondary grid window that share one
 * CRMTasksListingViewModel instance. The listing window creates the view model and subscribes to
 * its events. The view model raises those events when it needs the view to do something: toggle
 * selection in the activity, activity group and agent grids, open modal pickers or the report
 * viewer, or close the window. The grid window receives the same view model, restores a saved grid
 * layout from XML when it opens and saves it again when it closes. It also exports the grid to an
 * .xlsx file when the view model raises its export event. Both windows detach their handlers in
 * OnClosing, so the view model stops calling into a closed window.
 */
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Printing;
using DevExpress.XtraPrinting;
using Palladium.CustomControls;
using Palladium.ViewModels.CRM;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Windows;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMTaskListing.xaml
    /// </summary>
    public partial class CRMTaskListing : ViewBase
    {
        /// <summary>
        /// The view model is created here and owned by this window; the grid window opened from it
        /// receives this same instance rather than a new one.
        /// </summary>
        CRMTasksListingViewModel _cRMTaskListingViewModel;
        public CRMTaskListing()
        {
            InitializeComponent();
            _cRMTaskListingViewModel = new CRMTasksListingViewModel();
            this.DataContext = _cRMTaskListingViewModel;
           
            // Each handler attached below is detached in OnClosing, and the two lists must be kept
            // in step when events are added or removed.
            _cRMTaskListingViewModel.EventSelectAllActivity += _cRMTaskListingViewModel_EventSelectAllActivity;
            _cRMTaskListingViewModel.EventUnSelectAllActivity += _cRMTaskListingViewModel_EventUnSelectAllActivity;

            _cRMTaskListingViewModel.EventSelectAllActivityGroup += _cRMTaskListingViewModel_EventSelectAllActivityGroup;
            _cRMTaskListingViewModel.EventUnSelectAllActivityGroup += _cRMTaskListingViewModel_EventUnSelectAllActivityGroup;

            _cRMTaskListingViewModel.EventSelectAllAgent += _cRMTaskListingViewModel_EventSelectAllAgent;
            _cRMTaskListingViewModel.EventUnSelectAllAgent += _cRMTaskListingViewModel_EventUnSelectAllAgent;

            _cRMTaskListingViewModel.EventOpenCustomerPicker += _cRMTaskListingViewModel_EventOpenCustomerPicker;
            _cRMTaskListingViewModel.EventOpenVendorPicker += _cRMTaskListingViewModel_EventOpenVendorPicker;
            _cRMTaskListingViewModel.EventOpenInventoryPicker += _cRMTaskListingViewModel_EventOpenInventoryPicker;
            _cRMTaskListingViewModel.EventOpenProjectPicker += _cRMTaskListingViewModel_EventOpenProjectPicker;

            _cRMTaskListingViewModel.EventOpenActiveReportView += _cRMTaskListingViewModel_EventOpenActiveReportView;

            _cRMTaskListingViewModel.EventCloseForm += _cRMTaskListingViewModel_EventCloseForm;
            _cRMTaskListingViewModel.EventOpenReportForm += _cRMTaskListingViewModel_EventOpenReportForm;
        }
        /// <summary>
        /// Opens the grid window modally, passing the shared view model so both windows read and
        /// write the same state; any failure while constructing or showing it is reported through
        /// ErrorDialog instead of propagating to the view model.
        /// </summary>
        private void _cRMTaskListingViewModel_EventOpenReportForm()
        {
            try
            {
                CRMTaskListingGrid cRMTaskListingGrid = new CRMTaskListingGrid(_cRMTaskListingViewModel);
                cRMTaskListingGrid.ShowDialog();
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void _cRMTaskListingViewModel_EventCloseForm()
        {
            // Close runs OnClosing, which detaches every handler attached in the constructor.
            this.Close();
        }

        /// <summary>
        /// Marks the viewer as visible on the supplied view model, then builds the viewer from the
        /// listing view model's report and the listing view model itself. It hands the viewer this
        /// window through ObjParentForm and hides this window for as long as the viewer's modal
        /// dialog runs.
        /// </summary>
        private void _cRMTaskListingViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision)
        {
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(_cRMTaskListingViewModel.report, false, activeReportViewerViewModel, _cRMTaskListingViewModel);
            activeReportViewer.ObjParentForm = this;
            this.Hide();
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// Shows the project picker modally on the view model supplied by the event and reports the
        /// outcome to the view model as a bool. It returns true only when ShowDialog returns true;
        /// a false or null dialog result, or an exception (after showing ErrorDialog), yields
        /// false.
        /// </summary>
        private bool _cRMTaskListingViewModel_EventOpenProjectPicker(ViewModels.ProjectsPickerViewModel projectsPickerViewModel)
        {
            try
            {
                ProjectsPicker projectsPicker = new ProjectsPicker(projectsPickerViewModel);
                if (projectsPicker.ShowDialog() == true)
                {
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Same pattern as the project picker: true only for a ShowDialog result of true, false for
        /// cancel, close or error.
        /// </summary>
        private bool _cRMTaskListingViewModel_EventOpenInventoryPicker(ViewModels.InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                InventoryPicker inventoryPicker = new InventoryPicker(inventoryPickerViewModel);
                if (inventoryPicker.ShowDialog() == true)
                {
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Same pattern as the other pickers, applied to the vendor picker and its view model.
        /// </summary>
        private bool _cRMTaskListingViewModel_EventOpenVendorPicker(ViewModels.VendorPickViewModel vendorPickViewModel)
        {
            try
            {
                VendorPicker vendorPicker = new VendorPicker(vendorPickViewModel);
                if (vendorPicker.ShowDialog() == true)
                {
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Same pattern as the other pickers, applied to the customer picker and its view model.
        /// </summary>
        private bool _cRMTaskListingViewModel_EventOpenCustomerPicker(ViewModels.CustomerPickViewModel customerPickViewModel)
        {
            try
            {
                CustomerPicker customerPicker = new CustomerPicker(customerPickViewModel);
                if (customerPicker.ShowDialog() == true)
                {
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }
        /// <summary>
        /// Clears every selection in the agent grid on request from the view model; errors are
        /// shown rather than thrown back.
        /// </summary>
        private void _cRMTaskListingViewModel_EventUnSelectAllAgent()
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
        /// Toggles select-all on the agent grid, comparing the current selection count with the
        /// total the view model passes in. For example, with agentCount 5, five selected rows are
        /// all deselected and the method returns false, while three selected rows become all
        /// selected and it returns true. An exception shows ErrorDialog and returns false.
        /// </summary>
        private bool _cRMTaskListingViewModel_EventSelectAllAgent(long agentCount)
        {
            try
            {
                if (AgentsGrid.SelectedItems != null && AgentsGrid.SelectedItems.Count == agentCount)
                {
                    AgentsGrid.UnselectAll();
                    AgentsGrid.SelectedItems.Clear();
                    return false;
                }

                // Clearing and unselecting before SelectAll makes the grid start from an empty
                // selection on this path.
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
        /// Clears every selection in the activity group grid; errors are shown rather than thrown
        /// back.
        /// </summary>
        private void _cRMTaskListingViewModel_EventUnSelectAllActivityGroup()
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
        /// Same toggle as the agent grid: a selection count equal to activityGroupCount deselects
        /// everything and returns false; otherwise all rows are selected and it returns true.
        /// </summary>
        private bool _cRMTaskListingViewModel_EventSelectAllActivityGroup(long activityGroupCount)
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
        /// Clears every selection in the activity grid; errors are shown rather than thrown back.
        /// </summary>
        private void _cRMTaskListingViewModel_EventUnSelectAllActivity()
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
        /// Same toggle as the agent grid, driven by activityCount: a full selection is cleared and
        /// returns false, and anything less becomes select-all and returns true.
        /// </summary>
        private bool _cRMTaskListingViewModel_EventSelectAllActivity(long activityCount)
        {
            try
            {
                if (ActivityGrid.SelectedItems != null && ActivityGrid.SelectedItems.Count== activityCount)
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
        #region "Window Closing Event""
        /// <summary>
        /// Detaches each of the thirteen handlers attached in the constructor before the base close
        /// logic runs, so the view model no longer holds references to this window.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _cRMTaskListingViewModel.EventSelectAllActivity -= _cRMTaskListingViewModel_EventSelectAllActivity;
            _cRMTaskListingViewModel.EventUnSelectAllActivity -= _cRMTaskListingViewModel_EventUnSelectAllActivity;

            _cRMTaskListingViewModel.EventSelectAllActivityGroup -= _cRMTaskListingViewModel_EventSelectAllActivityGroup;
            _cRMTaskListingViewModel.EventUnSelectAllActivityGroup -= _cRMTaskListingViewModel_EventUnSelectAllActivityGroup;

            _cRMTaskListingViewModel.EventSelectAllAgent -= _cRMTaskListingViewModel_EventSelectAllAgent;
            _cRMTaskListingViewModel.EventUnSelectAllAgent -= _cRMTaskListingViewModel_EventUnSelectAllAgent;

            _cRMTaskListingViewModel.EventOpenCustomerPicker -= _cRMTaskListingViewModel_EventOpenCustomerPicker;
            _cRMTaskListingViewModel.EventOpenVendorPicker -= _cRMTaskListingViewModel_EventOpenVendorPicker;
            _cRMTaskListingViewModel.EventOpenInventoryPicker -= _cRMTaskListingViewModel_EventOpenInventoryPicker;
            _cRMTaskListingViewModel.EventOpenProjectPicker -= _cRMTaskListingViewModel_EventOpenProjectPicker;

            _cRMTaskListingViewModel.EventOpenActiveReportView -= _cRMTaskListingViewModel_EventOpenActiveReportView;

            _cRMTaskListingViewModel.EventCloseForm -= _cRMTaskListingViewModel_EventCloseForm;
            _cRMTaskListingViewModel.EventOpenReportForm -= _cRMTaskListingViewModel_EventOpenReportForm;
            base.OnClosing(e);
        }
        #endregion
    }

    /// <summary>
    /// Interaction logic for CRMTaskListingGrid.xaml
    /// </summary>
    public partial class CRMTaskListingGrid : ViewBase
    {
        /// <summary>
        /// Not created here: this is the listing window's view model instance, passed in through
        /// the constructor.
        /// </summary>
        CRMTasksListingViewModel _cRMTasksListingViewModel;
        public CRMTaskListingGrid(CRMTasksListingViewModel cRMTasksListingViewModel)
        {
            InitializeComponent();
            _cRMTasksListingViewModel = cRMTasksListingViewModel;
            this.DataContext = _cRMTasksListingViewModel;

            // The saved layout is restored before the export handler is attached, so the grid's
            // columns are already in their saved arrangement when an export can first be
            // requested.
            GetLayoutFromXML();

            _cRMTasksListingViewModel.EventExportToExcel += _cRMTasksListingViewModel_EventExportToExcel;
        }
       
        #region "Export to Excel Event"
        /// <summary>
        /// Builds a printable document from the grid's TableView and writes it as a single .xlsx
        /// file on the current user's desktop, then opens that file. It names the sheet "CRM Task
        /// Listing" both through the sheet-created handler and through the export options. Any
        /// failure in building, writing or opening the file is shown through ErrorDialog.
        /// </summary>
        private void _cRMTasksListingViewModel_EventExportToExcel(string exportFilePath)
        {
            try
            {
                PrintableControlLink link = new PrintableControlLink((TableView)GrdActivityTask.View);
                link.PrintingSystem.XlSheetCreated += new XlSheetCreatedEventHandler(PrintingSystem_XlSheetCreated);
                // CreateDocument(false) builds the document's pages before execution continues to
                // the export call.
                link.CreateDocument(false);

                // The name is "ExcelExport" plus the current local time as a Windows file time
                // (100-nanosecond ticks) plus ".xlsx", so each export gets a new file on the
                // desktop instead of overwriting the last one.
                string path = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop) + "\\" + "ExcelExport" + System.DateTime.Now.ToFileTime().ToString() + ".xlsx";
                var file = path;
                // SingleFile mode writes the whole grid document into one workbook instead of one
                // output per page.
                var options = new XlsxExportOptions() { ExportMode = XlsxExportMode.SingleFile };
                options.ExportHyperlinks = true;
                options.SheetName = "CRM Task Listing";
                link.ExportToXlsx(file, options);
                // Process.Start is given the file path so the new workbook is opened once it has
                // been written.
                Process.Start(path);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void PrintingSystem_XlSheetCreated(object sender, XlSheetCreatedEventArgs e)
        {
            e.SheetName = "CRM Task Listing";
        }
        #endregion

        #region "Window Closing Event""
        /// <summary>
        /// Detaches the export handler and writes the grid's current layout to the view model's
        /// CRMTaskListinLayoutPath, so the next GetLayoutFromXML call restores it.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _cRMTasksListingViewModel.EventExportToExcel -= _cRMTasksListingViewModel_EventExportToExcel;
            GrdActivityTask.SaveLayoutToXml(_cRMTasksListingViewModel.CRMTaskListinLayoutPath);
            base.OnClosing(e);
        }
        #endregion

        #region "Functions"
        /// <summary>
        /// Restores the grid layout from CRMTaskListinLayoutPath when that file exists; a missing
        /// file leaves the layout defined in XAML in place.
        /// </summary>
        private void GetLayoutFromXML()
        {
            try
            {
                if (File.Exists(_cRMTasksListingViewModel.CRMTaskListinLayoutPath))
                {
                    // If the saved XML cannot be applied, the file is deleted so later openings
                    // fall back to the XAML layout until OnClosing writes a fresh one.
                    try
                    {
                        GrdActivityTask.RestoreLayoutFromXml(_cRMTasksListingViewModel.CRMTaskListinLayoutPath);
                    }
                    catch
                    {
                        File.Delete(_cRMTasksListingViewModel.CRMTaskListinLayoutPath);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
