/*
 * Hosts the POD import form and, when its view model asks, hides itself and shows the view model's
 * report in an ActiveReportViewer. One viewer instance is kept and reloaded on later requests
 * instead of being created again. The view model can also close the form, and both subscriptions
 * are removed while the form closes.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.Views.ReportViewer;

namespace Palladium.Views.Reports
{
    /// <summary>
    /// Interaction logic for ImportPODReport.xaml
    /// </summary>
    public partial class ImportPODReport : ViewBase
    {
        ViewModels.ImportPODReportViewModel _importPODReportViewModel;
        /// <summary>
        /// Null until the first report request, and then reused for every later request from this
        /// form.
        /// </summary>
        ActiveReportViewer activeReportViewer;

        public ImportPODReport(ViewModels.ImportPODReportViewModel importPODReportViewModel)
        {
            _importPODReportViewModel = importPODReportViewModel;

            this.DataContext = _importPODReportViewModel;

            InitializeComponent();
            _importPODReportViewModel.EventClosePODReportForm += ImportPODReportViewModel_EventClosePODReportForm;
            _importPODReportViewModel.EventOpenActiveReportViewer += ImportPODReportViewModel_EventOpenActiveReportViewer;
        }
        
        public void ImportPODReportViewModel_EventClosePODReportForm()
        {
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching here stops the view model from holding this window's handlers once it
            // closes.
            _importPODReportViewModel.EventClosePODReportForm -= ImportPODReportViewModel_EventClosePODReportForm;
            _importPODReportViewModel.EventOpenActiveReportViewer -= ImportPODReportViewModel_EventOpenActiveReportViewer;
            base.OnClosing(e);
        }
        private void ImportPODReportViewModel_EventOpenActiveReportViewer()
        {
            ViewModels.ReportViewer.ActiveReportViewerViewModel _activeReportViewerViewModel = new ViewModels.ReportViewer.ActiveReportViewerViewModel();
            _activeReportViewerViewModel.ActiveReportViewerTitle = "POD Management";
            // When a viewer already exists it is refreshed through LoadReport with a fresh view
            // model and focused, but ShowDialog is not called again in this branch.
            if (activeReportViewer != null)
            {
                activeReportViewer.Focus();
                _activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_importPODReportViewModel.aReport);
                _activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                activeReportViewer.LoadReport(_importPODReportViewModel.aReport.Document, false, _activeReportViewerViewModel, _importPODReportViewModel);
                // Lets the viewer's Redo action show this hidden form again.
                activeReportViewer.ObjParentForm = this;
                this.Hide();
            }
            else
            {
                _activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_importPODReportViewModel.aReport);
                _activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                activeReportViewer = new ActiveReportViewer(_importPODReportViewModel.aReport.Document, false, _activeReportViewerViewModel, _importPODReportViewModel);
                activeReportViewer.ObjParentForm = this;
                // Hidden before ShowDialog so only the viewer is visible; ShowDialog blocks here
                // until the viewer closes.
                this.Hide();
                activeReportViewer.ShowDialog();
            }
        }
    }
}
