/*
 * Hosts the workshop resource usage window and services events raised by its view model. The
 * constructor binds a new view model and subscribes handlers that toggle or clear selection on the
 * items grid, close the window, and display the summary or detail resource usage report. Report
 * titles come from the report's own title value. The viewer window is cached after the first
 * request, which shows it modally; later requests reload it in place.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for WSResourceUsage.xaml
    /// </summary>
    public partial class WSResourceUsage
    {
        /// <summary>
        /// Created once in the constructor and used as both DataContext and event source.
        /// </summary>
        private readonly WSResourceUsageViewModel _wsResourceUsageViewModel;
        /// <summary>
        /// Null until the first report request. It is assigned only in the creation branch and
        /// never cleared here.
        /// </summary>
        private ActiveReportViewer activeReportViewer = null;

        public WSResourceUsage()
        {
            // Creates ItemsGrid and the other XAML controls before any handler can run.
            InitializeComponent();

            _wsResourceUsageViewModel = new WSResourceUsageViewModel();
            DataContext = _wsResourceUsageViewModel;

            _wsResourceUsageViewModel.EventSelectAllItems += WSResourceUsageViewModel_EventSelectAllItems;
            _wsResourceUsageViewModel.EventUnSelectAllItems += WSResourceUsageViewModel_EventUnSelectAllItems;
            _wsResourceUsageViewModel.EventCloseForm += WSResourceUsageViewModel_EventCloseForm;
            _wsResourceUsageViewModel.EventOpenActiveReportViewer += WSResourceUsageViewModel_EventOpenActiveReportViewer;
        }

        /// <summary>
        /// Toggles selection on the items grid and returns the new state to the view model.
        /// Example: with itemsCount 4, four selected rows become none and false is returned, while
        /// one selected row becomes all four and true is returned.
        /// </summary>
        private bool WSResourceUsageViewModel_EventSelectAllItems(long itemsCount)
        {
            // When SelectedItems is null the comparison is skipped and the select-all branch runs.
            if (ItemsGrid.SelectedItems != null && (ItemsGrid.SelectedItems.Count == itemsCount))
            {
                ItemsGrid.UnselectAll();
                ItemsGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                // The selection is emptied before SelectAll so the result is exactly all rows.
                ItemsGrid.SelectedItems.Clear();
                ItemsGrid.UnselectAll();
                ItemsGrid.SelectAll();
                return true;
            }
        }

        /// <summary>
        /// Clears the items grid selection without returning a state.
        /// </summary>
        private void WSResourceUsageViewModel_EventUnSelectAllItems()
        {
            ItemsGrid.UnselectAll();
        }

        /// <summary>
        /// IsSummary chooses between the summary and detail reports. The viewer title is taken from
        /// the chosen report's ReportTitle value rather than from a fixed string.
        /// </summary>
        private void WSResourceUsageViewModel_EventOpenActiveReportViewer()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();

            // Existing viewer: it is focused and reloaded, and this window hides without opening a
            // new dialog.
            if (activeReportViewer != null)
            {
                activeReportViewer.Focus();

                if (_wsResourceUsageViewModel.IsSummary)
                {
                    activeReportViewerViewModel.ActiveReportViewerTitle = _wsResourceUsageViewModel.ARResourceUsageReport.ReportTitle.Value;
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsResourceUsageViewModel.ARResourceUsageReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer.LoadReport(_wsResourceUsageViewModel.ARResourceUsageReport.Document, false, activeReportViewerViewModel, _wsResourceUsageViewModel);
                }
                else
                {
                    activeReportViewerViewModel.ActiveReportViewerTitle = _wsResourceUsageViewModel.ARResourceUsageDetailReport.ReportTitle.Value;
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsResourceUsageViewModel.ARResourceUsageDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer.LoadReport(_wsResourceUsageViewModel.ARResourceUsageDetailReport.Document, false, activeReportViewerViewModel, _wsResourceUsageViewModel);
                }
                
                // Gives the viewer window a reference to this window on each request.
                activeReportViewer.ObjParentForm = this;

                this.Hide();
            }
            else
            {
                // First request: sets title and filter name, loads the chosen report, then creates
                // and caches the viewer window.
                if (_wsResourceUsageViewModel.IsSummary)
                {
                    activeReportViewerViewModel.ActiveReportViewerTitle = _wsResourceUsageViewModel.ARResourceUsageReport.ReportTitle.Value;
                    // The filter name differs between the summary and detail reports in this
                    // branch.
                    activeReportViewerViewModel.ReportFilterName = "ResourceUsageReport";
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsResourceUsageViewModel.ARResourceUsageReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ActiveReportViewer(_wsResourceUsageViewModel.ARResourceUsageReport.Document, false, activeReportViewerViewModel, _wsResourceUsageViewModel);
                }
                else
                {
                    activeReportViewerViewModel.ActiveReportViewerTitle = _wsResourceUsageViewModel.ARResourceUsageDetailReport.ReportTitle.Value;
                    activeReportViewerViewModel.ReportFilterName = "ResourceUsageDetailReport";
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsResourceUsageViewModel.ARResourceUsageDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ActiveReportViewer(_wsResourceUsageViewModel.ARResourceUsageDetailReport.Document, false, activeReportViewerViewModel, _wsResourceUsageViewModel);
                }
                activeReportViewer.ObjParentForm = this;

                this.Hide();
                // Blocks until the viewer closes, while this window stays hidden.
                activeReportViewer.ShowDialog();
            }
        }

        /// <summary>
        /// Close triggers the OnClosing override below.
        /// </summary>
        private void WSResourceUsageViewModel_EventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// Detaches all four handlers attached in the constructor before base closing runs, so the
        /// view model no longer calls into this window.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _wsResourceUsageViewModel.EventSelectAllItems -= WSResourceUsageViewModel_EventSelectAllItems;
            _wsResourceUsageViewModel.EventUnSelectAllItems -= WSResourceUsageViewModel_EventUnSelectAllItems;
            _wsResourceUsageViewModel.EventCloseForm -= WSResourceUsageViewModel_EventCloseForm;
            _wsResourceUsageViewModel.EventOpenActiveReportViewer -= WSResourceUsageViewModel_EventOpenActiveReportViewer;
            base.OnClosing(e);
        }
    }
}
