/*
 * Shows the delivery-vehicle list and creates the view model that both this window and the
 * add/edit form use. When the view model asks to open the form, a DeliveryVehicle is shown modally
 * over this window, with the edit flag passed through. Changes made in the form therefore land in
 * the view model this list is bound to.
 */
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for DeliveryVehicles.xaml
    /// </summary>
    public partial class DeliveryVehicles : ViewBase
    {
        DeliveryVehiclesViewModel _deliveryVehiclesViewModel;

        public DeliveryVehicles()
        {
            InitializeComponent();
            _deliveryVehiclesViewModel = new DeliveryVehiclesViewModel();
            this.DataContext = _deliveryVehiclesViewModel;
            _deliveryVehiclesViewModel.eventOpenAddForm += new DeliveryVehiclesViewModel.dlgtOpenAddForm(DeliveryVehiclesViewModel_eventOpenAddForm);
        }

        private void DeliveryVehiclesViewModel_eventOpenAddForm(bool isEdit)
        {
            DeliveryVehicle vehicle = new DeliveryVehicle(_deliveryVehiclesViewModel, isEdit);
            vehicle.Owner = this;
            // Blocks this list until the form closes.
            vehicle.ShowDialog();
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
