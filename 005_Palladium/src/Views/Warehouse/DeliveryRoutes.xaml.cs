/*
 * List window for delivery routes: it creates the view model, binds it, and opens the add or edit
 * route dialog when the view model raises its open event. It passes along the isEdit flag and the
 * same view model instance.
 */
#region

using System.Windows;
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;

#endregion

namespace Palladium.Views.Warehouse
{
    public partial class DeliveryRoutes
    {
        private DeliveryRoutesViewModel _deliveryRoutesViewModel;

        public DeliveryRoutes()
        {
            InitializeComponent();
            _deliveryRoutesViewModel = new DeliveryRoutesViewModel();
            DataContext = _deliveryRoutesViewModel;
            _deliveryRoutesViewModel.eventOpenAddForm += new DeliveryRoutesViewModel.dlgtOpenAddForm(DeliveryRoutesViewModel_eventOpenAddForm);
        }
        void DeliveryRoutesViewModel_eventOpenAddForm(bool isEdit)
        {
            DeliveryRoute deliveryRoute = new DeliveryRoute(_deliveryRoutesViewModel, isEdit);
            deliveryRoute.Owner = this;
            // Blocks until the dialog closes, and the dialog stays owned by this window.
            deliveryRoute.ShowDialog();
        }
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Common.Helpers.CommonFunctions.SetToHome(this);
        }
    }
}
