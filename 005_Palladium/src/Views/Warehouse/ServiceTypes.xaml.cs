/*
 * Shows the service-type list. When its view model raises the open-add-form event, it opens a
 * ServiceType dialog for adding or editing. It passes its own view model, so the dialog works on
 * the data this list is bound to.
 */
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for ServiceTypes.xaml
    /// </summary>
    public partial class ServiceTypes : ViewBase
    {
        ServiceTypeViewModel _serviceTypeViewModel;

        public ServiceTypes()
        {
            InitializeComponent();
            _serviceTypeViewModel = new ServiceTypeViewModel();
            this.DataContext = _serviceTypeViewModel;
            _serviceTypeViewModel.eventOpenAddForm += new ServiceTypeViewModel.dlgtOpenAddForm(ServiceTypeViewModel_eventOpenAddForm);
        }

        private void ServiceTypeViewModel_eventOpenAddForm(bool isEdit)
        {
            ServiceType serviceType = new ServiceType(_serviceTypeViewModel, isEdit);
            serviceType.Owner = this;
            // Blocks until the dialog closes; DeliveryVehicle also opens this list modally and
            // flags service types as changed once it closes.
            serviceType.ShowDialog();
        }
    }
}
