/*
 * Hosts the workshop service history window and carries out the requests its view model raises as
 * events. The constructor creates the view model, binds it as DataContext and subscribes handlers.
 * Those handlers toggle selection on the serviceable item, customer and owner grids, close the
 * window, or show a summary or detail report in a report viewer window. The viewer window is kept
 * in a field, so only the first report request creates and shows it as a dialog. Later requests
 * load the new report into that same instance.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for WSJobHistory.xaml
    /// </summary>
    public partial class WSJobHistory
    {
        /// <summary>
        /// Created in the constructor and never replaced. It is both the binding source and the
        /// source of every event this window reacts to.
        /// </summary>
        private readonly WSJobHistoryViewModel _wsJobHistoryViewModel;
        /// <summary>
        /// Stays null until the first report request. It is assigned only in the creation branch of
        /// the report handler and never cleared here, so every later request takes the reuse
        /// branch.
        /// </summary>
        private ActiveReportViewer activeReportViewer = null;

        public WSJobHistory()
        {
            // Builds the XAML-defined controls, including the grids that the handlers below use,
            // before any event can reach them.
            InitializeComponent();

            _wsJobHistoryViewModel = new WSJobHistoryViewModel();
            // Set before the subscriptions so that bindings resolve against the same instance that
            // raises the events.
            DataContext = _wsJobHistoryViewModel;

            // Each subscription lets the view model ask this window to act on its named grids or
            // on itself.
            _wsJobHistoryViewModel.EventCloseForm += WSJobHistoryViewModel_EventCloseForm;
            _wsJobHistoryViewModel.EventOpenActiveReportViewer += WSJobHistoryViewModel_EventOpenActiveReportViewer;
            _wsJobHistoryViewModel.EventSelectAllServiceableItems += WSJobHistoryViewModel_EventSelectAllServiceableItems;
            _wsJobHistoryViewModel.EventUnSelectAllServiceableItems += WSJobHistoryViewModel_EventUnSelectAllServiceableItems;
            _wsJobHistoryViewModel.EventSelectAllCustomers += WSJobHistoryViewModel_EventSelectAllCustomers;
            _wsJobHistoryViewModel.EventUnSelectAllCustomers += WSJobHistoryViewModel_EventUnSelectAllCustomers;
            _wsJobHistoryViewModel.EventSelectAllOwners += WSJobHistoryViewModel_EventSelectAllOwners;
            _wsJobHistoryViewModel.EventUnSelectAllOwners += WSJobHistoryViewModel_EventUnSelectAllOwners;
        }

        /// <summary>
        /// Toggles selection on the serviceable items grid and returns the new state to the view
        /// model that raised the event. When the selected count equals itemsCount, everything is
        /// unselected and false is returned. Otherwise all rows are selected and true is returned.
        /// Example: with itemsCount 5, five selected rows become none (false), while two selected
        /// rows become all five (true).
        /// </summary>
        private bool WSJobHistoryViewModel_EventSelectAllServiceableItems(long itemsCount)
        {
            // The null check guards only the count comparison. A null collection falls through to
            // the select-all branch.
            if (ServiceableItemsGrid.SelectedItems != null && (ServiceableItemsGrid.SelectedItems.Count == itemsCount))
            {
                ServiceableItemsGrid.UnselectAll();
                ServiceableItemsGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                // Starting from an empty selection means SelectAll yields exactly all rows,
                // whatever was partly selected before.
                ServiceableItemsGrid.SelectedItems.Clear();
                ServiceableItemsGrid.UnselectAll();
                ServiceableItemsGrid.SelectAll();
                return true;
            }
        }

        /// <summary>
        /// Clears the selection without returning a state, unlike the toggle above.
        /// </summary>
        private void WSJobHistoryViewModel_EventUnSelectAllServiceableItems()
        {
            ServiceableItemsGrid.UnselectAll();
        }

        /// <summary>
        /// Same toggle as for serviceable items, applied to the customers grid and compared against
        /// the caller's itemsCount.
        /// </summary>
        private bool WSJobHistoryViewModel_EventSelectAllCustomers(long itemsCount)
        {
            if (CustomersGrid.SelectedItems != null && (CustomersGrid.SelectedItems.Count == itemsCount))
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

        /// <summary>
        /// Unconditionally clears the customers grid selection.
        /// </summary>
        private void WSJobHistoryViewModel_EventUnSelectAllCustomers()
        {
            CustomersGrid.UnselectAll();
        }

        /// <summary>
        /// Same toggle again, for the owners grid. It returns true when all rows end up selected
        /// and false when all were cleared.
        /// </summary>
        private bool WSJobHistoryViewModel_EventSelectAllOwners(long itemsCount)
        {
            if (OwnersGrid.SelectedItems != null && (OwnersGrid.SelectedItems.Count == itemsCount))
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

        /// <summary>
        /// Unconditionally clears the owners grid selection.
        /// </summary>
        private void WSJobHistoryViewModel_EventUnSelectAllOwners()
        {
            OwnersGrid.UnselectAll();
        }

        /// <summary>
        /// Closing the window runs the OnClosing override below, which detaches the view model
        /// handlers.
        /// </summary>
        private void WSJobHistoryViewModel_EventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// Builds a fresh viewer view model on every call, then picks the summary or detail report
        /// from IsCheckedSummary. Both branches load the chosen report into the embedded viewer and
        /// pass its Document to the viewer window.
        /// </summary>
        private void WSJobHistoryViewModel_EventOpenActiveReportViewer()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            // Example: with IsCheckedSummary true the title becomes "Service History Summary ",
            // with a trailing space, because both suffixes carry one.
            activeReportViewerViewModel.ActiveReportViewerTitle = "Service History"+ (_wsJobHistoryViewModel.IsCheckedSummary ? " Summary " : " Detail ");
            activeReportViewerViewModel.ReportFilterName = "WSJobHistoryReport";

            // Reuse branch: the cached viewer receives the new report via LoadReport and this
            // window is hidden, but no new dialog is opened.
            if (activeReportViewer != null)
            {
                activeReportViewer.Focus();

                if (_wsJobHistoryViewModel.IsCheckedSummary)
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsJobHistoryViewModel.ARJobHistoryReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer.LoadReport(_wsJobHistoryViewModel.ARJobHistoryReport.Document, false, activeReportViewerViewModel, _wsJobHistoryViewModel);
                }
                else
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsJobHistoryViewModel.ARJobHistoryDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer.LoadReport(_wsJobHistoryViewModel.ARJobHistoryDetailReport.Document, false, activeReportViewerViewModel, _wsJobHistoryViewModel);
                }

                // Gives the viewer window a reference to this window on each request.
                activeReportViewer.ObjParentForm = this;

                this.Hide();
            }
            else
            {
                // First request: the viewer window is created with the chosen report and cached in
                // the field.
                if (_wsJobHistoryViewModel.IsCheckedSummary)
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsJobHistoryViewModel.ARJobHistoryReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ActiveReportViewer(_wsJobHistoryViewModel.ARJobHistoryReport.Document, false, activeReportViewerViewModel, _wsJobHistoryViewModel);
                }
                else
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_wsJobHistoryViewModel.ARJobHistoryDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ActiveReportViewer(_wsJobHistoryViewModel.ARJobHistoryDetailReport.Document, false, activeReportViewerViewModel, _wsJobHistoryViewModel);
                }
                activeReportViewer.ObjParentForm = this;

                this.Hide();
                // ShowDialog blocks here until the viewer closes, and this window stays hidden
                // meanwhile.
                activeReportViewer.ShowDialog();
            }
        }

        /// <summary>
        /// Detaches the listed view model handlers before the base close logic runs, so those
        /// events no longer call into this window.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _wsJobHistoryViewModel.EventCloseForm -= WSJobHistoryViewModel_EventCloseForm;
            _wsJobHistoryViewModel.EventSelectAllServiceableItems -= WSJobHistoryViewModel_EventSelectAllServiceableItems;
            _wsJobHistoryViewModel.EventUnSelectAllServiceableItems -= WSJobHistoryViewModel_EventUnSelectAllServiceableItems;
            _wsJobHistoryViewModel.EventSelectAllCustomers -= WSJobHistoryViewModel_EventSelectAllCustomers;
            _wsJobHistoryViewModel.EventUnSelectAllCustomers -= WSJobHistoryViewModel_EventUnSelectAllCustomers;
            base.OnClosing(e);
        }
    }
}
