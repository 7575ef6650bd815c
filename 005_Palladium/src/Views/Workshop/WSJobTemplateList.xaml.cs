/*
 * Hosts the workshop job template listing window and acts on events raised by its view model. The
 * constructor binds a new view model and subscribes handlers that toggle or clear selection on the
 * job template and serviceable item type grids. Other handlers close the window or display the
 * summary or detail listing report. A single report viewer window is cached: it is created and
 * shown modally on the first request and reloaded on later ones. OnClosing detaches the handlers
 * attached in the constructor.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for WSJobTemplateList.xaml
    /// </summary>
    public partial class WSJobTemplateList
    {
        /// <summary>
        /// Binding source and event source for the window's whole lifetime, assigned once in the
        /// constructor.
        /// </summary>
        private readonly WSJobTemplateListViewModel _wsJobTemplateListViewModel;
        /// <summary>
        /// Null until the first report request. After that it always points to the same viewer,
        /// because nothing here resets it.
        /// </summary>
        private ActiveReportViewer activeReportViewer = null;

        public WSJobTemplateList()
        {
            // Controls must exist before the handlers below can reference JobTemplateGrid or
            // ServiceableItemTypeGrid.
            InitializeComponent();

            _wsJobTemplateListViewModel = new WSJobTemplateListViewModel();
            DataContext = _wsJobTemplateListViewModel;

            // Each event lets the view model ask this window to act on its grids, open the report
            // viewer or close.
            _wsJobTemplateListViewModel.EventSelectAllJobTemplateList += WSJobTemplateListViewModel_EventSelectAllJobTemplateList;
            _wsJobTemplateListViewModel.EventUnSelectAllJobTemplateList += WSJobTemplateListViewModel_EventUnSelectAllJobTemplateList;
            _wsJobTemplateListViewModel.EventSelectAllServiceableItemTypeList += WSJobTemplateListViewModel_EventSelectAllServiceableItemTypeList;
            _wsJobTemplateListViewModel.EventUnSelectAllServiceableItemTypeList += WSJobTemplateListViewModel_EventUnSelectAllServiceableItemTypeList;
            _wsJobTemplateListViewModel.EventOpenActiveReportViewer += WSJobTemplateListViewModel_EventOpenActiveReportViewer;
            _wsJobTemplateListViewModel.EventCloseForm += WSJobTemplateListViewModel_EventCloseForm;
        }

        /// <summary>
        /// Toggles the job template grid between all selected and none, and returns the resulting
        /// state to the raising view model. Example: with jobTemplateItemsCount 8, eight selected
        /// rows become none (false), while three selected rows become all eight (true).
        /// </summary>
        private bool WSJobTemplateListViewModel_EventSelectAllJobTemplateList(long jobTemplateItemsCount)
        {
            // A null SelectedItems skips the comparison and takes the select-all branch.
            if (JobTemplateGrid.SelectedItems != null && (JobTemplateGrid.SelectedItems.Count == jobTemplateItemsCount))
            {
                JobTemplateGrid.UnselectAll();
                JobTemplateGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                // Clearing first means SelectAll starts from an empty selection rather than adding
                // to a partial one.
                JobTemplateGrid.SelectedItems.Clear();
                JobTemplateGrid.UnselectAll();
                JobTemplateGrid.SelectAll();
                return true;
            }
        }

        /// <summary>
        /// Same toggle for the serviceable item type grid, compared against
        /// serviceableItemTypesCount.
        /// </summary>
        private bool WSJobTemplateListViewModel_EventSelectAllServiceableItemTypeList(long serviceableItemTypesCount)
        {
            if (ServiceableItemTypeGrid.SelectedItems != null && (ServiceableItemTypeGrid.SelectedItems.Count == serviceableItemTypesCount))
            {
                ServiceableItemTypeGrid.UnselectAll();
                ServiceableItemTypeGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                ServiceableItemTypeGrid.SelectedItems.Clear();
                ServiceableItemTypeGrid.UnselectAll();
                ServiceableItemTypeGrid.SelectAll();
                return true;
            }
        }

        /// <summary>
        /// Unselects every job template row without reporting a state back.
        /// </summary>
        private void WSJobTemplateListViewModel_EventUnSelectAllJobTemplateList()
        {
            JobTemplateGrid.UnselectAll();
        }

        /// <summary>
        /// Unselects every serviceable item type row without reporting a state back.
        /// </summary>
        private void WSJobTemplateListViewModel_EventUnSelectAllServiceableItemTypeList()
        {
            ServiceableItemTypeGrid.UnselectAll();
        }

        /// <summary>
        /// Each call builds a new viewer view model. IsCheckedSummary then selects the summary or
        /// detail listing report, which is loaded both into the embedded viewer and, through its
        /// Document, into the viewer window.
        /// </summary>
        private void WSJobTemplateListViewModel_EventOpenActiveReportViewer()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            // Example: with IsCheckedSummary false the title is "Job Template Listing Detail ",
            // ending in a space.
            activeReportViewerViewModel.ActiveReportViewerTitle = "Job Template Listing"+ (_wsJobTemplateListViewModel.IsCheckedSummary ? " Summary " : " Detail ");
            activeReportViewerViewModel.ReportFilterName = "JobTemplateListingReport";

            // Viewer already exists: it is focused and reloaded, and this window hides without
            // opening another dialog.
            if (activeReportViewer != null)
            {
                activeReportViewer.Focus();

                if (_wsJobTemplateListViewModel.IsCheckedSummary)
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsJobTemplateListViewModel.ARJobTemplateListingReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer.LoadReport(_wsJobTemplateListViewModel.ARJobTemplateListingReport.Document, false, activeReportViewerViewModel, _wsJobTemplateListViewModel);
                }
                else
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsJobTemplateListViewModel.ARJobTemplateListingDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer.LoadReport(_wsJobTemplateListViewModel.ARJobTemplateListingDetailReport.Document, false, activeReportViewerViewModel, _wsJobTemplateListViewModel);
                }

                // Gives the viewer window a reference to this window on each request.
                activeReportViewer.ObjParentForm = this;

                this.Hide();
            }
            else
            {
                // First request: constructs the viewer with the selected report and stores it for
                // later requests.
                if (_wsJobTemplateListViewModel.IsCheckedSummary)
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsJobTemplateListViewModel.ARJobTemplateListingReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ActiveReportViewer(_wsJobTemplateListViewModel.ARJobTemplateListingReport.Document, false, activeReportViewerViewModel, _wsJobTemplateListViewModel);
                }
                else
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsJobTemplateListViewModel.ARJobTemplateListingDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ActiveReportViewer(_wsJobTemplateListViewModel.ARJobTemplateListingDetailReport.Document, false, activeReportViewerViewModel, _wsJobTemplateListViewModel);
                }

                activeReportViewer.ObjParentForm = this;

                this.Hide();
                // Modal call: execution waits here until the viewer window closes, with this
                // window hidden.
                activeReportViewer.ShowDialog();
            }
        }

        /// <summary>
        /// Close leads into the OnClosing override below.
        /// </summary>
        private void WSJobTemplateListViewModel_EventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// Detaches every handler attached in the constructor before the base close runs, so the
        /// view model no longer calls into this window.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _wsJobTemplateListViewModel.EventSelectAllJobTemplateList -= WSJobTemplateListViewModel_EventSelectAllJobTemplateList;
            _wsJobTemplateListViewModel.EventUnSelectAllJobTemplateList -= WSJobTemplateListViewModel_EventUnSelectAllJobTemplateList;
            _wsJobTemplateListViewModel.EventSelectAllServiceableItemTypeList -= WSJobTemplateListViewModel_EventSelectAllServiceableItemTypeList;
            _wsJobTemplateListViewModel.EventUnSelectAllServiceableItemTypeList -= WSJobTemplateListViewModel_EventUnSelectAllServiceableItemTypeList;
            _wsJobTemplateListViewModel.EventOpenActiveReportViewer -= WSJobTemplateListViewModel_EventOpenActiveReportViewer;
            _wsJobTemplateListViewModel.EventCloseForm -= WSJobTemplateListViewModel_EventCloseForm;
            base.OnClosing(e);
        }
    }
}
