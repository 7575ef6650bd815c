/*
 * Screen for printing packing slips. It creates its view model and, when the view model asks,
 * opens a modal report viewer on the view model's report and its report viewer model. The handler
 * tells the view model through its return value whether the viewer could be shown.
 */
using System;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.Warehouse;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for PrintPackingSlips.xaml
    /// </summary>
    public partial class PrintPackingSlips : ViewBase
    {
        #region [ Private Data Members ]

        private PrintPackingSlipsViewModel printPackingSlipsViewModel;

        #endregion

        #region [ Constructor ]

        public PrintPackingSlips()
        {
            this.InitializeComponent();

            printPackingSlipsViewModel = new PrintPackingSlipsViewModel();
            DataContext = printPackingSlipsViewModel;

            printPackingSlipsViewModel.EventOpenActiveReportViewer += PrintPackingSlipsViewModel_EventOpenActiveReportViewer;
        }

        private bool PrintPackingSlipsViewModel_EventOpenActiveReportViewer()
        {
            try
            {
                // Any exception thrown while the viewer is built or shown is caught and turned
                // into false, so the view model learns of the failure only through the return
                // value.
                Palladium.Views.ReportViewer.ActiveReportViewer activeReportViewer = new Palladium.Views.ReportViewer.ActiveReportViewer(printPackingSlipsViewModel.report, false, printPackingSlipsViewModel.activeReportViewerViewModel, printPackingSlipsViewModel);
                activeReportViewer.ShowDialog();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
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
