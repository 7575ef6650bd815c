/*
 * Password prompt window that binds to its own view model and closes when that view model raises
 * its close event. The handler is attached in the constructor and removed in OnClosing, so each
 * window subscribes once and detaches as it closes.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for ServerPassword.xaml
    /// </summary>
    public partial class ServerPassword : ViewBase
    {
        /// <summary>
        /// serverPasswordViewModel
        /// </summary>
        public ServerPasswordViewModel serverPasswordViewModel;

        /// <summary>
        /// ServerPassword
        /// </summary>
        public ServerPassword()
        {
            InitializeComponent();
            serverPasswordViewModel = new ServerPasswordViewModel();
            this.DataContext = serverPasswordViewModel;
            serverPasswordViewModel.eventCloseForm += new ServerPasswordViewModel.dlgtCloseForm(ServerPasswordViewModel_eventCloseForm);
            // Focus goes to the password box so the user can start typing at once.
            txtPassword.Focus();
        }

        private void ServerPasswordViewModel_eventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // A new delegate for the same target and method still removes the earlier
            // subscription, because delegate removal matches on target and method.
            serverPasswordViewModel.eventCloseForm -= new ServerPasswordViewModel.dlgtCloseForm(ServerPasswordViewModel_eventCloseForm);
            base.OnClosing(e);
        }
    }
}
