namespace Palladium.PointOfSale
{
    using System.Windows;
    using Palladium.ViewModels.PointOfSale;

    /// <summary>
    /// The lines of the sale in progress with their prices, discounts and cash prices, opened
    /// from the POS screen's promotional items and invoice summary buttons.
    /// </summary>
    public partial class PromotionalItems : Palladium.Views.ViewBase
    {
        public PromotionalItems(POSDashboardViewModel posDashboardViewModel)
        {
            InitializeComponent();
            DataContext = posDashboardViewModel;
        }

        private void btnClose_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
    }
}
