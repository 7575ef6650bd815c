/*
 * Screen for printing a container manifest. It creates its own view model and answers two of its
 * requests: one to pick a delivery vehicle or driver, and one to show the finished report. A
 * confirmed pick is written to the view model's vehicle or driver property, depending on the
 * delivery type that was requested. The report viewer receives the view model's report object and
 * the view model itself. The home button passes this window to a shared helper that returns to the
 * home screen.
 */
using System.Windows;
using System.ComponentModel;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.Warehouse;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for PrintContainerManifest.xaml
    /// </summary>
    public partial class PrintContainerManifest : ViewBase
    {
        #region [ Private Data Members ]

        /// <summary>
        /// Created in the constructor and used as the DataContext, so bindings and the handlers
        /// below all share this one instance.
        /// </summary>
        private PrintContainerManifestViewModel _printContainerManifestViewModel;

        #endregion

        #region [ Constructor ]

        public PrintContainerManifest()
        {
            this.InitializeComponent();

            _printContainerManifestViewModel = new PrintContainerManifestViewModel();

            _printContainerManifestViewModel.EventOpenDeliveryPickerForm += PrintContainerManifestViewModel_EventOpenDeliveryPickerForm;
            _printContainerManifestViewModel.EventOpenActiveReportView += PrintContainerManifestViewModel_EventOpenActiveReportView;

            DataContext = _printContainerManifestViewModel;
        }

        private void PrintContainerManifestViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            // The viewer model is switched to show the GrapeCity viewer before the window is built
            // from it.
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

            // The view model's report is passed together with the view model, and ShowDialog
            // blocks until the viewer is closed.
            Palladium.Views.ReportViewer.ActiveReportViewer activeReportViewer = new Palladium.Views.ReportViewer.ActiveReportViewer(_printContainerManifestViewModel.report, false, activeReportViewerViewModel, _printContainerManifestViewModel);
            activeReportViewer.ShowDialog();
        }

        #endregion

        #region [ Picker Event Handlers ]

        // Open Delivery Picker
        private bool PrintContainerManifestViewModel_EventOpenDeliveryPickerForm(PL_DeliveryType deliveryType)
        {
            WHDeliveryPickerViewModel whDeliveryPickerViewModel = new WHDeliveryPickerViewModel();
            // The requested type decides both what the picker lists and which property receives
            // the picked code below.
            whDeliveryPickerViewModel.DeliveryType = deliveryType;

            WHDeliveryPicker deliveryPicker = new WHDeliveryPicker(whDeliveryPickerViewModel);
            bool? bPicked = deliveryPicker.ShowDialog();
            if (bPicked == true)
            {
                // For a type other than VEHICLE or DRIVER, a confirmed pick stores nothing but
                // still returns true.
                if (deliveryType == PL_DeliveryType.VEHICLE)
                {
                    _printContainerManifestViewModel.PickedDeliveryVehicle = whDeliveryPickerViewModel.DeliveryCodePicked;
                }
                else if (deliveryType == PL_DeliveryType.DRIVER)
                {
                    _printContainerManifestViewModel.PickedDeliveryDriver = whDeliveryPickerViewModel.DeliveryCodePicked;
                }
                // True tells the raising view model that the user confirmed a pick; false means
                // the picker was cancelled.
                return true;
            }
            return false;
        }

        #endregion

        #region [ Form Close Event ]

        protected override void OnClosing(CancelEventArgs e)
        {
            // Only the delivery picker handler is detached here; the report view handler stays
            // attached.
            _printContainerManifestViewModel.EventOpenDeliveryPickerForm -= PrintContainerManifestViewModel_EventOpenDeliveryPickerForm;
        }

        #endregion

        #region [ Control Events ]

        // Call Home Screen
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            // The shared helper receives this window to carry out the move to the home screen.
            CommonFunctions.SetToHome(this);
        }

        #endregion
    }
}
