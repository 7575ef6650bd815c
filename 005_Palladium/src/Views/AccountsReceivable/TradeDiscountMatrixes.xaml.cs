/*
 * Maintains trade discount matrixes. The window creates and binds its own view model and exposes
 * it through a public field. It opens a modal TradeDiscountMatrixesAdd whenever the view model
 * raises its add-form event. The add form is given that same instance, so its edits are visible
 * here without copying.
 */
using Palladium.Common.Helpers;
using Palladium.ViewModels.AccountsReceivable.Maintenance;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for TradeDiscountMatrixes.xaml
    /// </summary>
    public partial class TradeDiscountMatrixes : ViewBase
    {
        public TradeDiscountMatrixesViewModel tradeDiscountMatrixesViewModel;
        public TradeDiscountMatrixes()
        {
            InitializeComponent();
            tradeDiscountMatrixesViewModel = new TradeDiscountMatrixesViewModel();
            DataContext = tradeDiscountMatrixesViewModel;
            tradeDiscountMatrixesViewModel.eventOpenAddForm += TradeDiscountMatrixesViewModel_eventOpenAddForm;
        }

        private void TradeDiscountMatrixesViewModel_eventOpenAddForm(bool isEdit)
        {
            TradeDiscountMatrixesAdd tradeDiscountMatrixesAdd = new TradeDiscountMatrixesAdd(tradeDiscountMatrixesViewModel);
            tradeDiscountMatrixesAdd.ShowDialog();
        }
       
        /// <summary>
        /// The ribbon's home button passes this window to CommonFunctions.SetToHome.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
