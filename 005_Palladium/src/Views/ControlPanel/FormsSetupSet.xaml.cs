/*
 * Modal dialog around a view model that the opener creates and keeps reading after the dialog
 * closes. The view model ends the dialog through eventCloseWindow, and the result it passes
 * becomes ShowDialog's return value. OnClosing detaches the handler, so the longer-lived view
 * model holds no reference to this window.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    public partial class FormsSetupSet
    {
        private FormSetupSetViewModel formSetupSetViewModel;

        public FormsSetupSet(FormSetupSetViewModel pViewModel)
        {
            InitializeComponent();
           
            // Caps the window height to the primary screen's maximized height, so it cannot grow
            // taller than the screen.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            formSetupSetViewModel = pViewModel;
            formSetupSetViewModel.eventCloseWindow += new FormSetupSetViewModel.dlgtCloseWindow(CloseWindow);
            this.DataContext = formSetupSetViewModel;
        }

        private void CloseWindow(bool pDialogResult)
        {
            this.DialogResult = pDialogResult;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            formSetupSetViewModel.eventCloseWindow -= new FormSetupSetViewModel.dlgtCloseWindow(CloseWindow);
            base.OnClosing(e);
        }
    }
}
