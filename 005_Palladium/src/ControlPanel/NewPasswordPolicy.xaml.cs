/*
 * Modal window for creating a password policy, bound to a NewPasswordPolicyViewModel supplied by
 * its opener. It closes when the view model raises EventCloseForm and sets no DialogResult, so any
 * outcome stays in the view model.
 */
#region

using System.Windows;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using Palladium.Views;

#endregion

namespace Palladium.ControlPanel
{
    /// <summary>
    ///     Interaction logic for NewPasswordPolicy.xaml
    /// </summary>
    public partial class NewPasswordPolicy : ViewBase
    {
        private readonly NewPasswordPolicyViewModel _newPasswordPolicyViewModel;

        public NewPasswordPolicy(NewPasswordPolicyViewModel newPasswordPolicyViewModel)
        {
            InitializeComponent();
            _newPasswordPolicyViewModel = newPasswordPolicyViewModel;
            _newPasswordPolicyViewModel.EventCloseForm += _newPasswordPolicyViewModel_EventCloseForm;
            DataContext = _newPasswordPolicyViewModel;
        }

        private void _newPasswordPolicyViewModel_EventCloseForm()
        {
            Close();
        }
    }
}
