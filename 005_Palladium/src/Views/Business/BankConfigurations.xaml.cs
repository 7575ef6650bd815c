/*
 * Bank configuration list window that creates and owns the view model shared with every add and
 * edit window it opens. On its first load it shows the loading panel while a Yodlee session is
 * initialised, and hides it again whether or not that succeeds. Add and edit windows open either
 * modelessly, when the view model raises its open event, or modally through OpenBankConfigForm,
 * which preselects a bank and reports the view model's IsOk result. Closing cancels any active
 * link operation and drops the open-event subscription.
 */
namespace Palladium.Views.Business
{
    using DevExpress.Xpf.Bars;
    using Palladium.CustomControls;
    using Palladium.ViewModels.Business.BankManager;
    using System;
    using System.Linq;
    using System.Windows;

    /// <summary>
    /// Interaction logic for BankConfigurations.xaml
    /// </summary>
    public partial class BankConfigurations : ViewBase
    {
        public BankConfigurationsViewModel _bankConfigurationViewModel;

        public BankConfigurations()
        {
            this.InitializeComponent();
            _bankConfigurationViewModel = new BankConfigurationsViewModel();
            this.DataContext = _bankConfigurationViewModel;
            _bankConfigurationViewModel.eventOpenAddEditBankConfigurationForm += new BankConfigurationsViewModel.dlgtOpenAddEditAssetForm(_bankConfigurationViewModel_eventOpenAddEditBankConfigurationForm);
            Loaded += new RoutedEventHandler(BankConfigurations_Loaded);
        }

        /// <summary>
        /// Detaches itself first, so the Yodlee session is set up only once even if Loaded fires
        /// again.
        /// </summary>
        private async void BankConfigurations_Loaded(object sender, RoutedEventArgs e)
        {
            Loaded -= new RoutedEventHandler(BankConfigurations_Loaded);
            _bankConfigurationViewModel.ShowLoadingPanel = true;
            _bankConfigurationViewModel.LoadingPanelContent = "Connecting to Yodlee. Please wait...";
            try
            {
                var yodleeregVM = new Palladium.ViewModels.YodleeIntegrationViewModel();
                await yodleeregVM.InitializeYodleeSessionAsync();
            }
            finally
            {
                // Runs in finally, so the loading panel is cleared even when session
                // initialisation throws.
                _bankConfigurationViewModel.LoadingPanelContent = string.Empty;
                _bankConfigurationViewModel.ShowLoadingPanel = false;
            }
        }

        /// <summary>
        /// Modeless: the add and edit window shares this window's view model and Show returns at
        /// once, so no result is read here.
        /// </summary>
        public void _bankConfigurationViewModel_eventOpenAddEditBankConfigurationForm(Boolean isEdit)
        {
            try
            {
                BankConfigurationAdd frmAdd = new BankConfigurationAdd(_bankConfigurationViewModel, isEdit);
                frmAdd.Show();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public bool OpenBankConfigForm(bool isEdit, string bankID, bool isBankEditable = true)
        {
            try
            {
                // SelectedBank becomes null when no bank in BankList has the given ID, because
                // FirstOrDefault finds no match.
                this._bankConfigurationViewModel.SelectedBank = this._bankConfigurationViewModel.BankList.Where(x => x.BankId == bankID).FirstOrDefault();
                this._bankConfigurationViewModel.IsBankListEnabled = isBankEditable;

                BankConfigurationAdd frmAdd = new BankConfigurationAdd(_bankConfigurationViewModel, isEdit);
                // ShowDialog blocks until the add and edit window closes, so IsOk is read only
                // after that window is gone.
                frmAdd.ShowDialog();

                return this._bankConfigurationViewModel.IsOk;
            }
            catch (Exception ex)
            {
                // Any exception, whether from building the window or while the dialog runs, is
                // reported and treated as a non-OK result.
                ErrorDialog.ShowDialog(ex, false);
                return false; 
            }
            
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // The link operation is cancelled and the subscription removed before base.OnClosing
            // runs.
            _bankConfigurationViewModel.CancelActiveLinkOperation();
            _bankConfigurationViewModel.eventOpenAddEditBankConfigurationForm -= new BankConfigurationsViewModel.dlgtOpenAddEditAssetForm(_bankConfigurationViewModel_eventOpenAddEditBankConfigurationForm);
            base.OnClosing(e);
        }

        private void BarButtonItem_ItemClick(object sender, ItemClickEventArgs e)
        {
            Palladium.Common.Helpers.CommonFunctions.SetToHome(this);
        }
    }
}
