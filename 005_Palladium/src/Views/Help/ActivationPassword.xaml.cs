/*
 * Window for changing the activation password, bound to its own view model. The view model asks
 * the window to close through an event, and the window detaches that handler while closing.
 */
using System.Windows;
using System.ComponentModel;
using System.Windows.Controls;
using Palladium.ViewModels.Help;

namespace Palladium.Views.Help
{
    /// <summary>
    /// Interaction logic for ActivationPassword.xaml
    /// </summary>
    public partial class ActivationPassword : ViewBase
    {
        ActivationPasswordViewModel _activationPasswordViewModelViewModel;

        public ActivationPassword()
        {
            InitializeComponent();
            _activationPasswordViewModelViewModel = new ActivationPasswordViewModel();
            _activationPasswordViewModelViewModel.eventCloseForm += new ActivationPasswordViewModel.dlgtCloseForm(ActivationPasswordViewModelViewModel_eventCloseForm);
            this.DataContext = _activationPasswordViewModelViewModel;
            // Keyboard focus starts in the old-password field.
            txtOldPassword.Focus();
        }

        void ActivationPasswordViewModelViewModel_eventCloseForm()
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Removing a new delegate built from the same method and target unhooks the one added
            // in the constructor, because delegates with equal target and method compare equal.
            _activationPasswordViewModelViewModel.eventCloseForm -= new ActivationPasswordViewModel.dlgtCloseForm(ActivationPasswordViewModelViewModel_eventCloseForm);
            base.OnClosing(e);
        }
    }
}
