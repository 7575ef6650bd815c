/*
 * List window for cash guard settings that builds its view model only once its content has
 * rendered. It then opens the add or edit dialog whenever the view model asks for it. The dialog
 * gets this same view model, and the list is reloaded after the dialog closes.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.Views.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for CashGuardSettings.xaml
    /// </summary>
    public partial class CashGuardSettings : ViewBase
    {
        CashGuardSettingViewModel cashGuardSettingViewModel;

        public CashGuardSettings()
        {
            InitializeComponent();
        }

        private void ViewBase_ContentRendered(object sender, System.EventArgs e)
        {
           cashGuardSettingViewModel = new CashGuardSettingViewModel();
            this.DataContext = cashGuardSettingViewModel;
            cashGuardSettingViewModel.EventOpenAddEditForm += cashGuardSettingViewModel_EventOpenAddEditForm;
        }


        private void cashGuardSettingViewModel_EventOpenAddEditForm(bool isEdit)
        {
            CashGuardSetting cashGuardSetting = new CashGuardSetting(cashGuardSettingViewModel, isEdit);
            // ShowDialog blocks until the dialog closes, so the reload on the next line sees
            // whatever the dialog saved.
            cashGuardSetting.ShowDialog();
            cashGuardSettingViewModel.GetCashGuardSettings();
        }
    }
}
