/*
 * Dialog for picking a delivery, driven by a view model supplied by the caller. The view model's
 * pick event sets the dialog result to true and closes; its close event only closes. Both
 * subscriptions are removed when the window closes.
 */
using System.Windows;
using Palladium.ViewModels;


namespace Palladium.Views
{
    public partial class WHDeliveryPicker : ViewBase
	{
        private WHDeliveryPickerViewModel _WHDeliveryPickerViewModel;
        public WHDeliveryPicker( WHDeliveryPickerViewModel WHDeliveryPickerViewModel)
        {
            this.InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            _WHDeliveryPickerViewModel = WHDeliveryPickerViewModel;
            _WHDeliveryPickerViewModel.eventPickDelivery += this.WHDeliveryPickerViewModel_eventPickDelivery;
            _WHDeliveryPickerViewModel.eventClosePickerForm += this.WHDeliveryPickerViewModel_eventClosePickerForm;
            this.DataContext = _WHDeliveryPickerViewModel;
        }

        private void WHDeliveryPickerViewModel_eventClosePickerForm()
        {
            // DialogResult stays unset, so the caller's ShowDialog returns false and callers such
            // as the sales document picker leave their values unchanged.
            this.Close();
        }

        private void WHDeliveryPickerViewModel_eventPickDelivery()
        {
            // A true result tells the caller that the view model now holds a picked delivery.
            this.DialogResult = true;
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _WHDeliveryPickerViewModel.eventPickDelivery -= this.WHDeliveryPickerViewModel_eventPickDelivery;
            _WHDeliveryPickerViewModel.eventClosePickerForm -= this.WHDeliveryPickerViewModel_eventClosePickerForm;

            base.OnClosing(e);
        }
    }
}
