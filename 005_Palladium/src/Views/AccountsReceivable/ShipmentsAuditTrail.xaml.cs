/*
 * Shipments audit trail screen that creates and binds its own ShipmentsAuditTrailViewModel.
 * Double-clicking a data cell in the grid runs the view model's sales invoice command. When the
 * view model raises EventOpenActiveReportView, the screen opens a modal ActiveReportViewer for the
 * view model's report and passes the viewer view model it supplied. The Home button returns
 * through CommonFunctions.SetToHome.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;
using System.Windows;
using System.Windows.Input;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for ShipmentsAuditTrail.xaml
    /// </summary>
    public partial class ShipmentsAuditTrail : ViewBase
    {
        private ShipmentsAuditTrailViewModel _shipmentAuditTrailViewModel;

        public ShipmentsAuditTrail()
        {
            InitializeComponent();
            _shipmentAuditTrailViewModel = new ShipmentsAuditTrailViewModel();
            DataContext = _shipmentAuditTrailViewModel;

            _shipmentAuditTrailViewModel.EventOpenActiveReportView += ShipmentAuditTrailViewModel_EventOpenActiveReportView;
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void ShipmentAuditTrailData_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            var hitInfo = ShipmentAuditTrailData.CalcHitInfo(e.OriginalSource as DependencyObject);

            // Clicks outside a data column, such as on a header or empty area, do nothing.
            if (hitInfo.Column == null || string.IsNullOrWhiteSpace(hitInfo.Column.FieldName)) { return; }
            if (_shipmentAuditTrailViewModel.SalesInvoiceGridRowDoubleClickCommand.CanExecute(null))
            {
                _shipmentAuditTrailViewModel.SalesInvoiceGridRowDoubleClickCommand.Execute(null);
            }
        }

        private void ShipmentAuditTrailViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            // The flag is set before the viewer is created, so it is already true when the viewer
            // gets this view model.
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

            // The report is read from the view model when the event fires. The view model must
            // assign report before raising the event, or the viewer gets the previous value.
            var objActiveReportViewer = new ActiveReportViewer(_shipmentAuditTrailViewModel.report, false, activeReportViewerViewModel, _shipmentAuditTrailViewModel);

            // ShowDialog blocks this handler until the viewer closes.
            objActiveReportViewer.ShowDialog();
        }
    }
}
