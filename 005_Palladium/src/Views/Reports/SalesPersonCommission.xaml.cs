/*
 * Shows the sales person commission form and, when its view model asks, opens a report viewer
 * loaded with either the summary or the detail commission document. A new viewer window is built
 * for each request and shown modally. The view model can also close the form, and every grid
 * selection change runs the view model's validation.
 */
using DevExpress.Mvvm.POCO;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using Palladium.Views.ReportViewer;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Reports
{
    /// <summary>
    /// Interaction logic for SalesPersonCommission.xaml
    /// </summary>
    public partial class SalesPersonCommission : ViewBase
    {
        ViewModels.AccountsReceivable.SalesPersonsViewModel _salesPersonsViewModel;
        /// <summary>
        /// Built from an empty PageReport in the constructor and passed as the Report to each
        /// viewer; the visible content comes from the commission document loaded into the GrapeCity
        /// viewer.
        /// </summary>
        public PageDocument aReport;
        PageReport pageReport;
        public SalesPersonCommission(ViewModels.AccountsReceivable.SalesPersonsViewModel salesPersonsViewModel)
        {
            _salesPersonsViewModel = salesPersonsViewModel;

            this.DataContext = _salesPersonsViewModel;
            pageReport = new PageReport();
            aReport = new PageDocument(pageReport);
            InitializeComponent();
            _salesPersonsViewModel.EventCloseSalesPersonRepCommission += _salesPersonsViewModel_EventCloseSalesPersonRepCommission;
            _salesPersonsViewModel.EventOpenActiveReportViewer += _salesPersonsViewModel_EventOpenActiveReportViewer;

        }

        private void _salesPersonsViewModel_EventOpenActiveReportViewer()
        {
            ViewModels.ReportViewer.ActiveReportViewerViewModel _activeReportViewerViewModel = new ViewModels.ReportViewer.ActiveReportViewerViewModel();
            // IsSummary picks both the filter name and the document, for example false gives
            // "Detail" with _arSalesPerRepCommission.
            if (_salesPersonsViewModel.IsSummary)
            {
                _activeReportViewerViewModel.ReportFilterName = "Summary";
                _activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_salesPersonsViewModel._arSalesPerRepCommissionSummary);
            }
            else
            {
                _activeReportViewerViewModel.ReportFilterName = "Detail";
                _activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_salesPersonsViewModel._arSalesPerRepCommission);
            }
            _activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            
            // A new viewer is created on every request, and it receives this form's view model so
            // that Redo can set IsFromRedo on it.
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(aReport, false, _activeReportViewerViewModel, _salesPersonsViewModel);
            activeReportViewer.ShowDialog();
        }

        private void _salesPersonsViewModel_EventCloseSalesPersonRepCommission()
        {
            Close();
        }

        private void GridControl_SelectionChanged(object sender, DevExpress.Xpf.Grid.GridSelectionChangedEventArgs e)
        {
            // Runs on every selection change, so validation reflects the rows selected at that
            // moment.
            _salesPersonsViewModel.ValidationCheck();
        }
    }
}
