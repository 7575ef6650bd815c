/*
 * Code-behind for the ETIMS purchases summary report window. It creates its own view model and
 * turns that view model's events into view actions: toggling vendor grid selection, closing, and
 * showing the generated report in an ActiveReportViewer. The first time a report opens, a viewer
 * is created with this window as its parent and this window is hidden. From then on,
 * isOpenFromRedo makes close requests hide the window instead of closing it. Later reports are
 * loaded into the same viewer.
 */
using GrapeCity.ActiveReports;
using Palladium.ViewModels.AccountPayable.Reports;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;
using System;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.AccountsPayable.Reports
{
    /// <summary>
    /// Interaction logic for RptETIMSPurchasesSummary.xaml
    /// </summary>
    public partial class RptETIMSPurchasesSummary : ViewBase
    {
        #region Declaration
        RptETIMSPurchasesSummaryViewModel _rptETIMSPurchasesSummaryViewModel;
        /// <summary>
        /// This is created on the first report and reused afterwards, so this window owns at most
        /// one viewer.
        /// </summary>
        private ActiveReportViewer activeReportViewer;
        /// <summary>
        /// This is set once a viewer has been created and is never reset here. While it is true,
        /// closing only hides this window.
        /// </summary>
        private bool isOpenFromRedo;
        #endregion

        #region Constructor
        public RptETIMSPurchasesSummary()
        {
            // The view model is built before InitializeComponent so handlers fired while the XAML
            // loads already find it. The vendor select handlers are attached to events named for
            // sales orders.
            _rptETIMSPurchasesSummaryViewModel = new RptETIMSPurchasesSummaryViewModel();
            InitializeComponent();
            DataContext = _rptETIMSPurchasesSummaryViewModel;
            _rptETIMSPurchasesSummaryViewModel.EventSelectAllSalesOrders += RptETIMSPurchasesSummaryViewModel_EventSelectAllVendors;
            _rptETIMSPurchasesSummaryViewModel.EventUnSelectAllSalesOrders += RptETIMSPurchasesSummaryViewModel_EventUnSelectAllVendors;
            _rptETIMSPurchasesSummaryViewModel.EventCloseForm += RptETIMSPurchasesSummaryViewModel_EventCloseForm;
            _rptETIMSPurchasesSummaryViewModel.EventOpenActiveReportViewer += RptETIMSPurchasesSummaryViewModel_EventOpenActiveReportViewer;
        }
        #endregion

        #region Methods

        #region Search
        /// <summary>
        /// Any change of the Focusable value, in either direction, switches the view model to text
        /// search.
        /// </summary>
        private void Search_FocusableChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            _rptETIMSPurchasesSummaryViewModel.SearchVendorWithText = true;
        }
        private void SearchCheckChanged(object sender, RoutedEventArgs e)
        {
            _rptETIMSPurchasesSummaryViewModel.SearchVendorWithText = true;
            // Focus moves into the search box right after the search option is checked.
            SearchText.Focus();
        }
        #endregion

        #region Open Report
        private void RptETIMSPurchasesSummaryViewModel_EventOpenActiveReportViewer()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            {
                // These braces form a plain block, not an object initializer. The two properties
                // are set on the new view model before either branch uses it.
                activeReportViewerViewModel.ReportFilterName = "ETIMSPurchasesSummary";
                activeReportViewerViewModel.ActiveReportViewerTitle = "ETIMS Purchases Summary";
            };

            // When a viewer already exists, it is focused and receives the new report and a fresh
            // view model through LoadReport, but Show is not called again.
            if (activeReportViewer != null)
            {
                activeReportViewer.Focus();
                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_rptETIMSPurchasesSummaryViewModel.aReport);
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                activeReportViewer.LoadReport(_rptETIMSPurchasesSummaryViewModel.aReport, false, activeReportViewerViewModel, _rptETIMSPurchasesSummaryViewModel);
                activeReportViewer.ObjParentForm = this;
                Hide();
            }
            else
            {
                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_rptETIMSPurchasesSummaryViewModel.aReport);
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                activeReportViewer = new ActiveReportViewer(_rptETIMSPurchasesSummaryViewModel.aReport, false, activeReportViewerViewModel, _rptETIMSPurchasesSummaryViewModel);
                activeReportViewer.ObjParentForm = this;
                Hide();
                // From here on, close requests hide this window instead of closing it, which keeps
                // it alive as the viewer's ObjParentForm.
                isOpenFromRedo = true;
                activeReportViewer.Show();
            }
        }
        #endregion

        #region Select/Unselect Vendors
        /// <summary>
        /// This works as a toggle and returns the new state. With itemsCount 5, five selected rows
        /// are cleared and false is returned, while three selected rows lead to every row being
        /// selected and true being returned.
        /// </summary>
        private bool RptETIMSPurchasesSummaryViewModel_EventSelectAllVendors(Int64 itemsCount)
        {
            if (VendorsGrid.SelectedItems != null && VendorsGrid.SelectedItems.Count == itemsCount)
            {
                VendorsGrid.UnselectAll();
                VendorsGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                VendorsGrid.SelectedItems.Clear();
                VendorsGrid.UnselectAll();
                VendorsGrid.SelectAll();
                return true;
            }
        }

        private void RptETIMSPurchasesSummaryViewModel_EventUnSelectAllVendors()
        {
            VendorsGrid.UnselectAll();
        }
        #endregion

        #region Close Form
        private void RptETIMSPurchasesSummaryViewModel_EventCloseForm()
        {
            if (isOpenFromRedo)
            {
                Hide();
            }
            else
            { 
                Close(); 
            }
        }

        #region ON Closing
        protected override void OnClosing(CancelEventArgs e)
        {
            if (isOpenFromRedo)
            {
                // Cancelling keeps the window alive once a viewer exists, so the four handlers
                // stay attached. They are detached only on a real close before any report was
                // opened.
                e.Cancel = true;
                Hide();
            }
            else
            {
                _rptETIMSPurchasesSummaryViewModel.EventSelectAllSalesOrders -= RptETIMSPurchasesSummaryViewModel_EventSelectAllVendors;
                _rptETIMSPurchasesSummaryViewModel.EventUnSelectAllSalesOrders -= RptETIMSPurchasesSummaryViewModel_EventUnSelectAllVendors;
                _rptETIMSPurchasesSummaryViewModel.EventCloseForm -= RptETIMSPurchasesSummaryViewModel_EventCloseForm;
                _rptETIMSPurchasesSummaryViewModel.EventOpenActiveReportViewer -= RptETIMSPurchasesSummaryViewModel_EventOpenActiveReportViewer;
                base.OnClosing(e);
            }
        }
        #endregion
        #endregion
        #endregion
    }
}
