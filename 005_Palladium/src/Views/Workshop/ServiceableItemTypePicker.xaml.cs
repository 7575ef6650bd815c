/*
 * A modal picker for serviceable item types, bound to a ServiceableItemTypePickerViewModel that
 * drives it through two events. One event closes the picker with a result. The other opens a
 * nested add form for a new type and then reloads the picker's list. The constructor subscribes
 * both handlers and OnClosing removes them, so the view model keeps no reference to the closed
 * window.
 */
namespace Palladium.Views.Workshop
{
    using Common.Helpers;
    using Palladium.ViewModels;
    using Palladium.ViewModels.Workshop;
    using System.ComponentModel;
    using System.Windows;
    using System.Windows.Controls;

    /// <summary>
    /// Interaction logic for ServiceableItemTypePicker.xaml
    /// </summary>
    public partial class ServiceableItemTypePicker : Palladium.Views.ViewBase
    {
        /// <summary>
        /// Serves as both the DataContext and the event source, and is kept so the handlers can be
        /// detached on closing.
        /// </summary>
        ServiceableItemTypePickerViewModel _serviceableItemTypePickerViewModel;

        public ServiceableItemTypePicker(ServiceableItemTypePickerViewModel serviceableItemTypePickerViewModel)
        {
            InitializeComponent();
            _serviceableItemTypePickerViewModel = serviceableItemTypePickerViewModel;
            this.DataContext = _serviceableItemTypePickerViewModel;
            _serviceableItemTypePickerViewModel.EventPickServiceableItemType += ServiceableItemTypePickViewModel_EventServiceableItemType;
            _serviceableItemTypePickerViewModel.EventNewServiceableItemType += NewServiceableItemTypeViewModel_EventNewServiceableItemType;
        }

        /// <summary>
        /// Setting DialogResult first means the caller's ShowDialog returns isOk.
        /// </summary>
        public void ServiceableItemTypePickViewModel_EventServiceableItemType(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        public void NewServiceableItemTypeViewModel_EventNewServiceableItemType()
        {
            try
            {
                // The add form gets its own fresh view model, separate from the picker's.
                ServiceableItemsTypesViewModel serviceableItemsTypesViewModel = new ServiceableItemsTypesViewModel();
                ServiceableItemType serviceableItemType = new ServiceableItemType(serviceableItemsTypesViewModel, false);
                // With this window as Owner, the add form stays above the picker.
                serviceableItemType.Owner = this;
                // OpenAddForm(false) runs before the modal show, because ShowDialog blocks until
                // the add form closes.
                serviceableItemsTypesViewModel.OpenAddForm(false);
                serviceableItemType.ShowDialog();

                // Runs after the add form closes however it closed, so a newly saved type appears
                // in the picker's list.
                _serviceableItemTypePickerViewModel.GetServiceableItemTypeList();
                  
            }
            catch (System.Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Both view model handlers are removed before the base closing logic runs.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _serviceableItemTypePickerViewModel.EventPickServiceableItemType -= ServiceableItemTypePickViewModel_EventServiceableItemType;
            _serviceableItemTypePickerViewModel.EventNewServiceableItemType -= NewServiceableItemTypeViewModel_EventNewServiceableItemType;
            base.OnClosing(e);
        }
    }

}
