/*
 * Add/edit dialog for a service type. It is bound to the view model of the ServiceTypes list, so
 * an edit acts on that list's selected entity. The constructor picks the button's command from the
 * edit flag. The view model closes the dialog by raising its close event, and the handler is
 * removed in OnClosing. A Space key in the text input is refused with a beep.
 */
using Palladium.ViewModels;
using System.ComponentModel;
using System.Media;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for ServiceType.xaml
    /// </summary>
    public partial class ServiceType : ViewBase
    {
        ServiceTypeViewModel _serviceTypeViewModel;

        public ServiceType()
        {
            InitializeComponent();
        }

        public ServiceType(ServiceTypeViewModel serviceTypeViewModel, bool isEdit)
        {
            InitializeComponent();
            _serviceTypeViewModel = new ServiceTypeViewModel();
            _serviceTypeViewModel = serviceTypeViewModel;
            this.DataContext = _serviceTypeViewModel;
            _serviceTypeViewModel.eventCloseAddForm += new ServiceTypeViewModel.dlgtCloseAddForm(ServiceTypeViewModel_eventCloseAddForm);


            if (isEdit)
            {
                // In edit mode, the Edit command is set only when a service type is selected and
                // has a code; otherwise btnOperation's Command is left unchanged.
                if (_serviceTypeViewModel.SelectedServiceTypeEntity != null && _serviceTypeViewModel.SelectedServiceTypeEntity.ServiceTypeCode != null)
                {
                    btnOperation.Command = _serviceTypeViewModel.EditCommand;
                }
            }
            else
            {
                btnOperation.Command = _serviceTypeViewModel.SaveCommand;
            }
        }

        private void ServiceTypeViewModel_eventCloseAddForm()
        {
            this.Close();
        }

        private void TextEdit_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // Marking the key handled in the tunneling preview phase stops it before the editor's
            // own key handling; the beep tells the user the key was refused.
            if (e.Key == Key.Space)
            {
                e.Handled = true;
                SystemSounds.Beep.Play();
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching here stops the shared view model, which outlives this dialog, from calling
            // Close on a closed window.
            _serviceTypeViewModel.eventCloseAddForm -= new ServiceTypeViewModel.dlgtCloseAddForm(ServiceTypeViewModel_eventCloseAddForm);
            base.OnClosing(e);
        }
    }
}
