/*
 * Window for a Yodlee bank login that binds to the view model passed in and closes itself when
 * that view model raises its close event. The subscription is removed in OnClosing, so the view
 * model's close event no longer points at this window once closing starts.
 */
using Palladium.CustomControls;
using Palladium.ViewModels.Business;
using Palladium.ViewModels.Business.BankManager;
using System.Windows;

namespace Palladium.Views.Business
{
    /// <summary>
    /// Interaction logic for YodleeBankLogin.xaml
    /// </summary>
    public partial class YodleeBankLogin : ViewBase
    {
        YodleeBankLoginViewModel _yodleeBankLoginViewModel = new YodleeBankLoginViewModel();
        public YodleeBankLogin(YodleeBankLoginViewModel yodleeBankLoginViewModel)
        {
            InitializeComponent();
            _yodleeBankLoginViewModel = yodleeBankLoginViewModel;
            this.DataContext = _yodleeBankLoginViewModel;
            _yodleeBankLoginViewModel.eventCloseAddForm += new YodleeBankLoginViewModel.dlgtCloseAddForm(_yodleeBankLoginViewModel_eventCloseAddForm);
        }

        private void _yodleeBankLoginViewModel_eventCloseAddForm()
        {
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Removed before base.OnClosing, whatever the outcome of the close.
            _yodleeBankLoginViewModel.eventCloseAddForm -= new YodleeBankLoginViewModel.dlgtCloseAddForm(_yodleeBankLoginViewModel_eventCloseAddForm);
            base.OnClosing(e);
        }
    }
}
