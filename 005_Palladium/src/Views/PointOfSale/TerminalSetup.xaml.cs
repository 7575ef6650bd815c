/*
 * Main terminal-setup window that creates its own TerminalSetupViewModel and answers two requests
 * from it. An open-add-form request shows TerminalSetupAdd modally with the same view model and
 * the edit flag. An authorization request shows the Authorization dialog and reports whether it
 * ended with a true result. Closing detaches the add-form handler.
 */
using System.ComponentModel;
using System.Windows;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.PointOfSale;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    ///     Interaction logic for TerminalSetup.xaml
    /// </summary>
    public partial class TerminalSetup : ViewBase
    {
        TerminalSetupViewModel _terminalSetupViewModel;
        public TerminalSetup()
        {
            InitializeComponent();
            _terminalSetupViewModel = new TerminalSetupViewModel();
            DataContext = _terminalSetupViewModel;
            _terminalSetupViewModel.eventOpenAddForm += TerminalSetupViewModel_eventOpenAddForm;
            _terminalSetupViewModel.EventOpenAuthorization += _terminalSetupViewModel_EventOpenAuthorization;
        }

        private bool _terminalSetupViewModel_EventOpenAuthorization(ViewModels.AuthorizationViewModel authorizationViewModel)
        {
            // ShowDialog returns a nullable bool, so comparing it with true turns both false and
            // null (closed without a result) into false.
            return new Authorization(authorizationViewModel) { Owner = this }.ShowDialog() == true;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _terminalSetupViewModel.eventOpenAddForm -= TerminalSetupViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }
        private void TerminalSetupViewModel_eventOpenAddForm(bool isEditForm)
        {
            TerminalSetupAdd frm = new TerminalSetupAdd(_terminalSetupViewModel, isEditForm) {Owner = this};
            frm.ShowDialog();
        }

    }
}
