/*
 * Shows the interest billing detail for the InterestBillingViewModel handed over by
 * InterestBilling, and closes when the view model raises EventCloseIBView. Each time the grid's
 * ItemsSource changes, the window rebuilds the sum totals for the three interest amount columns.
 */
using DevExpress.XtraPrinting;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.AccountsReceivable
{
    public partial class InterestBillingView : ViewBase
    {
        private InterestBillingViewModel _interestBillingViewModel;
        public InterestBillingView(InterestBillingViewModel interestBillingViewModel)
        {
            InitializeComponent();
            _interestBillingViewModel = interestBillingViewModel;
            this.DataContext = _interestBillingViewModel;
            // Closing is driven by the view model, not by code in this window.
            _interestBillingViewModel.EventCloseIBView += _interestBillingViewModel_EventCloseIBView;
        }

        private void _interestBillingViewModel_EventCloseIBView()
        {
            this.Close();
        }

        private void GridControl_ItemsSourceChanged(object sender, DevExpress.Xpf.Grid.ItemsSourceChangedEventArgs e)
        {
            // Clearing first stops repeated ItemsSource changes from stacking duplicate summary
            // rows.
            this.grdTrackingDataDT.TotalSummary.Clear();
            // N2 shows two decimals with grouping, so a sum of 1234.5 displays as "1,234.50".
            this.grdTrackingDataDT.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem() { FieldName = "IntAmtExcl", SummaryType = DevExpress.Data.SummaryItemType.Sum, DisplayFormat = "{0:N2}" });
            this.grdTrackingDataDT.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem() { FieldName = "IntAmtTax", SummaryType = DevExpress.Data.SummaryItemType.Sum, DisplayFormat = "{0:N2}" });
            this.grdTrackingDataDT.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem() { FieldName = "IntAmtIncl", SummaryType = DevExpress.Data.SummaryItemType.Sum, DisplayFormat = "{0:N2}" });
        }
    }
}
