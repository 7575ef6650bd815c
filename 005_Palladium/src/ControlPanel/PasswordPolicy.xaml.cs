/*
 * Password policy screen that builds its own PasswordPolicyViewModel and uses it as the data
 * context. When the view model raises EventOpenNewPasswordPolicy with a prepared
 * NewPasswordPolicyViewModel, the screen shows a NewPasswordPolicy dialog over it. The home item
 * hands this window to CommonFunctions.SetToHome.
 */
#region

using System.Windows;
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using Palladium.Views;

#endregion

namespace Palladium.ControlPanel
{
    /// <summary>
    ///     Interaction logic for PasswordPolicy.xaml
    /// </summary>
    public partial class PasswordPolicy : ViewBase
    {
        private readonly PasswordPolicyViewModel _passwordPolicyViewModel;

        public PasswordPolicy()
        {
            InitializeComponent();
            _passwordPolicyViewModel = new PasswordPolicyViewModel();
            DataContext = _passwordPolicyViewModel;
            _passwordPolicyViewModel.EventOpenNewPasswordPolicy += _passwordPolicyViewModel_EventOpenNewPasswordPolicy;
        }

        private void _passwordPolicyViewModel_EventOpenNewPasswordPolicy(NewPasswordPolicyViewModel newPasswordPolicyViewModel)
        {
            var newPasswordPolicy = new NewPasswordPolicy(newPasswordPolicyViewModel);
            // ShowDialog blocks this handler until the new policy window closes, and its result is
            // not read.
            newPasswordPolicy.ShowDialog();
        }

        private void BringHome_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
