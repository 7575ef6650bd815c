/*
 * Drives a filter window that serves both the job profitability and the job cost variance report,
 * chosen by the flag given to the constructor. The window creates its own view model, binds it as
 * DataContext and subscribes to its events. Through these events the view model asks the window to
 * toggle selection in the serviceable item, customer and owner grids, to close, or to show a
 * report. Showing a report hides this window and hands the matching summary or detail report to a
 * report viewer that is created once and kept in a field for reuse. Closing detaches some of these
 * handlers before base closing runs.
 */
using Palladium.ViewModels;
using Palladium.ViewModels.Workshop;
using Palladium.ViewModels.ReportViewer;
using System.ComponentModel;

namespace Palladium.Views.Workshop
{
    public partial class JobProfitability : ViewBase
    {
        /// <summary>
        /// View model created by the constructor; it raises the events handled below and holds the
        /// report flags and report objects that the viewer handler reads.
        /// </summary>
        private JobProfitabilityViewModel _jobProfitabilityViewModel;
        /// <summary>
        /// Report viewer kept across report requests; null until the first request creates it,
        /// after which later requests reload this same instance instead of building a new one.
        /// </summary>
        private ReportViewer.ActiveReportViewer activeReportViewer = null;

        public JobProfitability(bool isProfitabilityReport)
        {
            InitializeComponent();
            // The flag goes to the view model; the viewer handler later reads
            // IsProfitabilityReport from the view model to pick the report family.
            _jobProfitabilityViewModel = new JobProfitabilityViewModel(isProfitabilityReport);
            DataContext = _jobProfitabilityViewModel;
            // Each subscription wraps a handler in the delegate type the view model declares; the
            // select-all handlers return a bool to the view model, the others return nothing.
            _jobProfitabilityViewModel.EventCloseForm += new JobProfitabilityViewModel.DlgtCloseForm(JobProfitabilityViewModel_EventCloseForm);
            _jobProfitabilityViewModel.EventOpenActiveReportViewer += new JobProfitabilityViewModel.DlgtOpenActiveReportViewer(JobProfitabilityViewModel_EventOpenActiveReportViewer);
            _jobProfitabilityViewModel.EventSelectAllServiceableItems += new JobProfitabilityViewModel.DlgtSelectAllServiceableItems(JobProfitabilityViewModel_EventSelectAllServiceableItems);
            _jobProfitabilityViewModel.EventUnSelectAllServiceableItems += new JobProfitabilityViewModel.DlgtUnSelectAllServiceableItems(JobProfitabilityViewModel_EventUnSelectAllServiceableItems);
            _jobProfitabilityViewModel.EventSelectAllCustomers += new JobProfitabilityViewModel.DlgtSelectAllCustomers(JobProfitabilityViewModel_EventSelectAllCustomers);
            _jobProfitabilityViewModel.EventUnSelectAllCustomers += new JobProfitabilityViewModel.DlgtUnSelectAllCustomers(JobProfitabilityViewModel_EventUnSelectAllCustomers);
            _jobProfitabilityViewModel.EventSelectAllOwners += new JobProfitabilityViewModel.DlgtSelectAllOwners(JobProfitabilityViewModel_EventSelectAllOwners);
            _jobProfitabilityViewModel.EventUnSelectAllOwners += new JobProfitabilityViewModel.DlgtUnSelectAllOwners(JobProfitabilityViewModel_EventUnSelectAllOwners);
        }

        /// <summary>
        /// Toggles select-all on the serviceable items grid. When the number of selected rows
        /// equals itemsCount, the grid is treated as fully selected, so it is cleared and false is
        /// returned; otherwise every row is selected and true is returned. For example, with
        /// itemsCount 5, five selected rows give an empty grid and false, while three selected rows
        /// give all rows selected and true. The int Count is widened to long for the comparison.
        /// </summary>
        private bool JobProfitabilityViewModel_EventSelectAllServiceableItems(long itemsCount)
        {
            if (ServiceableItemsGrid.SelectedItems != null && ServiceableItemsGrid.SelectedItems.Count == itemsCount)
            {
                ServiceableItemsGrid.UnselectAll();
                ServiceableItemsGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                // Clearing before SelectAll means the result does not depend on which rows were
                // selected beforehand.
                ServiceableItemsGrid.SelectedItems.Clear();
                ServiceableItemsGrid.UnselectAll();
                ServiceableItemsGrid.SelectAll();
                return true;
            }
        }

        /// <summary>
        /// Clears this grid's selection unconditionally, with no count check and no result for the
        /// view model.
        /// </summary>
        private void JobProfitabilityViewModel_EventUnSelectAllServiceableItems()
        {
            ServiceableItemsGrid.UnselectAll();
        }

        /// <summary>
        /// Same toggle as the serviceable items handler, applied to the customers grid: a selection
        /// count matching itemsCount is cleared and reported as false, anything else becomes a full
        /// selection reported as true.
        /// </summary>
        private bool JobProfitabilityViewModel_EventSelectAllCustomers(long itemsCount)
        {
            if (CustomersGrid.SelectedItems != null && CustomersGrid.SelectedItems.Count == itemsCount)
            {
                CustomersGrid.UnselectAll();
                CustomersGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                CustomersGrid.SelectedItems.Clear();
                CustomersGrid.UnselectAll();
                CustomersGrid.SelectAll();
                return true;
            }
        }

        private void JobProfitabilityViewModel_EventUnSelectAllCustomers()
        {
            CustomersGrid.UnselectAll();
        }

        /// <summary>
        /// Same toggle again, applied to the owners grid.
        /// </summary>
        private bool JobProfitabilityViewModel_EventSelectAllOwners(long itemsCount)
        {
            if (OwnersGrid.SelectedItems != null && OwnersGrid.SelectedItems.Count == itemsCount)
            {
                OwnersGrid.UnselectAll();
                OwnersGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                OwnersGrid.SelectedItems.Clear();
                OwnersGrid.UnselectAll();
                OwnersGrid.SelectAll();
                return true;
            }
        }

        private void JobProfitabilityViewModel_EventUnSelectAllOwners()
        {
            OwnersGrid.UnselectAll();
        }

        /// <summary>
        /// Closing goes through Close, so OnClosing below still runs and detaches its handlers.
        /// </summary>
        private void JobProfitabilityViewModel_EventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// Builds a fresh viewer view model on every request, then picks one of four reports from
        /// two flags: IsProfitabilityReport chooses profitability or cost variance, and
        /// IsCheckedSummary chooses summary or detail. For example, a variance request with summary
        /// unchecked gets the title "Job Variance Detail " and loads ARJobCostVarianceDetailReport.
        /// The chosen report object is loaded into GrapeCityReportViewer, and its Document goes to
        /// the ActiveReportViewer together with both view models.
        /// </summary>
        private void JobProfitabilityViewModel_EventOpenActiveReportViewer()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            if (_jobProfitabilityViewModel.IsProfitabilityReport)
            {
                // The ternary inserts spaces on both sides, so a summary title reads "Job
                // Profitability Summary " with a trailing blank.
                activeReportViewerViewModel.ActiveReportViewerTitle = "Job Profitability" + (_jobProfitabilityViewModel.IsCheckedSummary ? " Summary " : " Detail ");
                activeReportViewerViewModel.ReportFilterName = "JobProfitabilityReport";
                // A viewer exists from an earlier request: it is focused and reloaded through
                // LoadReport, this window is hidden, and the method returns without calling
                // ShowDialog again.
                if (activeReportViewer != null)
                {
                    activeReportViewer.Focus();
                    if (_jobProfitabilityViewModel.IsCheckedSummary)
                    {
                        activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_jobProfitabilityViewModel.ARJobProfitabilityReport);
                        activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                        activeReportViewer.LoadReport(_jobProfitabilityViewModel.ARJobProfitabilityReport.Document, false, activeReportViewerViewModel, _jobProfitabilityViewModel);
                    }
                    else
                    {
                        activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_jobProfitabilityViewModel.ARJobProfitabilityDetailReport);
                        activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                        activeReportViewer.LoadReport(_jobProfitabilityViewModel.ARJobProfitabilityDetailReport.Document, false, activeReportViewerViewModel, _jobProfitabilityViewModel);
                    }
                    // ObjParentForm is set to this window again on each reuse, then this window
                    // hides so only the viewer stays visible.
                    activeReportViewer.ObjParentForm = this;
                    this.Hide();
                    return;
                }
            }
            else
            {
                activeReportViewerViewModel.ActiveReportViewerTitle = "Job Variance" + (_jobProfitabilityViewModel.IsCheckedSummary ? " Summary " : " Detail ");
                activeReportViewerViewModel.ReportFilterName = "JobCostVarianceReport";
                if (activeReportViewer != null)
                {
                    activeReportViewer.Focus();
                    if (_jobProfitabilityViewModel.IsCheckedSummary)
                    {
                        activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_jobProfitabilityViewModel.ARJobCostVarianceReport);
                        activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                        activeReportViewer.LoadReport(_jobProfitabilityViewModel.ARJobCostVarianceReport.Document, false, activeReportViewerViewModel, _jobProfitabilityViewModel);
                    }
                    else
                    {
                        activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_jobProfitabilityViewModel.ARJobCostVarianceDetailReport);
                        activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                        activeReportViewer.LoadReport(_jobProfitabilityViewModel.ARJobCostVarianceDetailReport.Document, false, activeReportViewerViewModel, _jobProfitabilityViewModel);
                    }
                    activeReportViewer.ObjParentForm = this;
                    this.Hide();
                    return;
                }
            }

            // Reached only when no viewer exists yet; the same four-way choice is repeated, but
            // here the viewer is constructed around the report Document instead of reloaded.
            if (_jobProfitabilityViewModel.IsProfitabilityReport)
            {
                if (_jobProfitabilityViewModel.IsCheckedSummary)
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_jobProfitabilityViewModel.ARJobProfitabilityReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ReportViewer.ActiveReportViewer(_jobProfitabilityViewModel.ARJobProfitabilityReport.Document, false, activeReportViewerViewModel, _jobProfitabilityViewModel);
                }
                else
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_jobProfitabilityViewModel.ARJobProfitabilityDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ReportViewer.ActiveReportViewer(_jobProfitabilityViewModel.ARJobProfitabilityDetailReport.Document, false, activeReportViewerViewModel, _jobProfitabilityViewModel);
                }
            }
            else
            {
                if (_jobProfitabilityViewModel.IsCheckedSummary)
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_jobProfitabilityViewModel.ARJobCostVarianceReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ReportViewer.ActiveReportViewer(_jobProfitabilityViewModel.ARJobCostVarianceReport.Document, false, activeReportViewerViewModel, _jobProfitabilityViewModel);
                }
                else
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_jobProfitabilityViewModel.ARJobCostVarianceDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ReportViewer.ActiveReportViewer(_jobProfitabilityViewModel.ARJobCostVarianceDetailReport.Document, false, activeReportViewerViewModel, _jobProfitabilityViewModel);
                }
            }
            // The new viewer is now stored in the field, so later requests take the reuse path
            // above.
            activeReportViewer.ObjParentForm = this;
            this.Hide();
            // ShowDialog is the last step and runs only for a newly created viewer, after this
            // window has been hidden.
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// Detaches the close, serviceable item and customer handlers before the base closing logic
        /// runs. Removing with a newly constructed delegate works because delegate equality
        /// compares target and method, not the delegate instance.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _jobProfitabilityViewModel.EventCloseForm -= new JobProfitabilityViewModel.DlgtCloseForm(JobProfitabilityViewModel_EventCloseForm);
            _jobProfitabilityViewModel.EventSelectAllServiceableItems -= new JobProfitabilityViewModel.DlgtSelectAllServiceableItems(JobProfitabilityViewModel_EventSelectAllServiceableItems);
            _jobProfitabilityViewModel.EventUnSelectAllServiceableItems -= new JobProfitabilityViewModel.DlgtUnSelectAllServiceableItems(JobProfitabilityViewModel_EventUnSelectAllServiceableItems);
            _jobProfitabilityViewModel.EventSelectAllCustomers -= new JobProfitabilityViewModel.DlgtSelectAllCustomers(JobProfitabilityViewModel_EventSelectAllCustomers);
            _jobProfitabilityViewModel.EventUnSelectAllCustomers -= new JobProfitabilityViewModel.DlgtUnSelectAllCustomers(JobProfitabilityViewModel_EventUnSelectAllCustomers);
            base.OnClosing(e);
        }
    }
}
