/*
 * Provides a dialog, bound to a GAAPImportViewModel, for choosing the GL account that a tender
 * type maps to. When the view model raises EventOpenAccountPicker, an account picker searching all
 * accounts opens, and a confirmed pick is written into the Number and Desc text boxes. The map
 * button returns true only once an account number is filled in. The picker handler is attached in
 * the constructor and removed in OnClosing.
 */
namespace Palladium.ControlPanel.CompanySetup
{
    using Palladium.Common.Enums;
    using Palladium.ViewModels;
    using Palladium.ViewModels.ControlPanel;
    using Palladium.ViewModels.ViewModels.GeneralLedger;
    using Palladium.Views.ControlPanel;
    using static NorreLio.Palladium.Common.Settings.mEnums;
    using System.ComponentModel;
    using System.Windows;

    /// <summary>
    /// Interaction logic for GAAPTenderTypeMap.xaml
    /// </summary>
    public partial class GAAPTenderTypeMap
    {
        #region fields

        private GAAPImportViewModel _gAAPImportViewModel;

        #endregion fields

        #region constructors
        public GAAPTenderTypeMap(GAAPImportViewModel gAAPImportViewModel) : base()
        {
            this.InitializeComponent();

            this._gAAPImportViewModel = gAAPImportViewModel;
            this.DataContext = this._gAAPImportViewModel;
            this._gAAPImportViewModel.EventOpenAccountPicker += new GAAPImportViewModel.dlgtOpenAccountPicker(this._gAAPImportViewModel_EventOpenAccountPicker);
        }
        #endregion constructors

        #region event handling
        /// <summary>
        /// Uses the AllAccts filter with the same fixed arguments as GAAPSetup. Number receives
        /// PickedAcctDeptString and Desc receives PickedAccountDesc, but only when the picker's
        /// DialogResult is true.
        /// </summary>
        private void _gAAPImportViewModel_EventOpenAccountPicker()
        {
            var accountPicker_ViewModel = new AccountPickerViewModel(AcctToFind.AllAccts, false, false, "All Currencies", "", PL_DepartmentReq.eAllowOnlyDept, null, false, "", null);
            var accountPicker = new AccountPicker(accountPicker_ViewModel);
            accountPicker.ShowDialog();
            if (accountPicker.DialogResult == true)
            {
                this.Number.Text = accountPicker_ViewModel.PickedAcctDeptString;
                this.Desc.Text = accountPicker_ViewModel.PickedAccountDesc;
            }
        }

        /// <summary>
        /// An empty account number leaves the dialog open instead of confirming the mapping.
        /// </summary>
        private void btnMAP_Click(object sender, RoutedEventArgs e)
        {
            if (string.IsNullOrEmpty(Number.Text))
            {
                return;
            }
            this.DialogResult = true;
            this.Close();
        }

        /// <summary>
        /// Closes without setting DialogResult.
        /// </summary>
        private void Button_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
        #endregion event handling
        /// <summary>
        /// Detaches the account picker handler added in the constructor.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            this._gAAPImportViewModel.EventOpenAccountPicker -= new GAAPImportViewModel.dlgtOpenAccountPicker(this._gAAPImportViewModel_EventOpenAccountPicker);
        }
    }
}
