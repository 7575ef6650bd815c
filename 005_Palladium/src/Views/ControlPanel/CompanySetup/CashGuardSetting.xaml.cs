/*
 * Dialog window for adding or editing one cash guard setting. It uses the list window's view model
 * as its data context. The edit flag picks which view-model command the OK button runs. The window
 * closes itself when the view model raises its close event.
 */
using System.Windows;
using Palladium.ViewModels.ControlPanel;


namespace Palladium.Views.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for CashGuardSetting.xaml
    /// </summary>
    public partial class CashGuardSetting : ViewBase
    {
        CashGuardSettingViewModel _cashGuardSettingViewModel;

        public CashGuardSetting(CashGuardSettingViewModel cashGuardSettingViewModel, bool isEdit)
        {

            InitializeComponent();
            _cashGuardSettingViewModel = cashGuardSettingViewModel;
            this.DataContext = _cashGuardSettingViewModel;
            // The same view model serves both add and edit mode, so the bound command is the only
            // thing that differs.
            if(isEdit)
            {
                 btnOk.Command = _cashGuardSettingViewModel.EditAddFormCommand;
            }
            else
            {
                  btnOk.Command = _cashGuardSettingViewModel.SaveAddFormCommand;
            }

            _cashGuardSettingViewModel.EventCloseForm += _cashGuardSettingViewModel_EventCloseForm;
            Loaded += WindowLoaded;
        }

        private void _cashGuardSettingViewModel_EventCloseForm()
        {
            // The view model outlives this dialog, so the handler is detached before closing to
            // stop later close events reaching this window.
            _cashGuardSettingViewModel.EventCloseForm -= _cashGuardSettingViewModel_EventCloseForm;
            this.Close();
        }
    }
}
