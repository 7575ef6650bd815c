namespace Palladium.PointOfSale
{
    using System.Windows;
    using Palladium.ViewModels.PointOfSale;

    /// <summary>
    /// Offered at tender when lines of the sale have a cash price: shows those lines, the cash
    /// total, the saving and the amount payable in cash. Yes (DialogResult true) makes the view
    /// model apply the cash prices; No keeps the normal prices.
    /// </summary>
    public partial class CashPriceSpecialsPOS : Palladium.Views.ViewBase
    {
        public CashPriceSpecialsPOS(POSDashboardViewModel posDashboardViewModel)
        {
            InitializeComponent();
            DataContext = posDashboardViewModel;
        }

        private void btnYes_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
        }

        private void btnNo_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
        }
    }
}
