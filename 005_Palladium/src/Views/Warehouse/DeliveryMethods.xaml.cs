/*
 * List window for delivery methods: it creates the view model and opens the add or edit dialog
 * whenever that view model raises its open event. The dialog gets this same view model instance,
 * so its changes reach the list directly.
 */
#region

using System.Windows;

#endregion

namespace Palladium.Views.Warehouse
{
    public partial class DeliveryMethods
    {
        private ViewModels.DeliveryMethodsViewModel _deliveryMethodsViewModel;

        public DeliveryMethods()
        {
            InitializeComponent();
            _deliveryMethodsViewModel = new ViewModels.DeliveryMethodsViewModel();
            DataContext = _deliveryMethodsViewModel;
            _deliveryMethodsViewModel.eventOpenAddForm += new ViewModels.DeliveryMethodsViewModel.dlgtOpenAddForm(DeliveryMethodsViewModel_eventOpenAddForm);
        }
        /// <summary>
        /// ShowDialog blocks until the dialog closes, and the owner keeps the dialog above this
        /// window.
        /// </summary>
        void DeliveryMethodsViewModel_eventOpenAddForm(bool isEdit)
        {
            DeliveryMethod deliveryMethod = new DeliveryMethod(_deliveryMethodsViewModel, isEdit);
            deliveryMethod.Owner = this;
            deliveryMethod.ShowDialog();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Removes the one subscription made in the constructor, so the view model no longer
            // holds a reference to this window.
            _deliveryMethodsViewModel.eventOpenAddForm -= new ViewModels.DeliveryMethodsViewModel.dlgtOpenAddForm(DeliveryMethodsViewModel_eventOpenAddForm);
            base.OnClosing(e);
        }
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Common.Helpers.CommonFunctions.SetToHome(this);
        }
    }
}
