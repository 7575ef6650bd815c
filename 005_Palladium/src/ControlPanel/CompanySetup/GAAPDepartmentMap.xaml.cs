/*
 * Dialog that maps a GAAP import department to general ledger accounts, bound to a
 * GAAPImportViewModel. Two buttons each open an AccountPicker, one filtered with AcctToFind.PURCH
 * for purchases and one with AcctToFind.SALES for revenue. Each copies the picked account string
 * and description into the matching boxes. The map button accepts once at least one account is
 * filled.
 */
#region

using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Editors;
using static NorreLio.Palladium.Common.Settings.mEnums;
using Palladium.Common.Enums;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ViewModels.GeneralLedger;
using Palladium.Views;
using Palladium.Views.ControlPanel;

#endregion

namespace Palladium.ControlPanel.CompanySetup
{
    public partial class GAAPDepartmentMap : Views.ViewBase
    {
        private readonly GAAPImportViewModel _gAAPImportViewModel;

        public GAAPDepartmentMap(GAAPImportViewModel gAAPImportViewModel)
        {
            InitializeComponent();
            _gAAPImportViewModel = gAAPImportViewModel;
            DataContext = _gAAPImportViewModel;
            
        }

        private void btnPurchasesAccount_Click(object sender, RoutedEventArgs e)
        {
            var vm = new AccountPickerViewModel(AcctToFind.PURCH, false, false,
                "All Currencies", "", PL_DepartmentReq.Hide);
            var AccountPicker = new AccountPicker(vm);
            AccountPicker.ShowDialog();
            // Only an explicit true result updates the boxes; a cancelled or unset result leaves
            // the earlier choice in place.
            if (AccountPicker.DialogResult == true)
            {
                PurchasesNumber.Text = vm.PickedAcctDeptString;
                PurchasesAccDesc.Text = vm.PickedAccountDesc;
            }
        }

        private void btnRevenueAccount_Click(object sender, RoutedEventArgs e)
        {
            var vm = new AccountPickerViewModel(AcctToFind.SALES, false, false,
                "All Currencies", "", PL_DepartmentReq.Hide);
            var AccountPicker = new AccountPicker(vm);
            AccountPicker.ShowDialog();
            if (AccountPicker.DialogResult == true)
            {
                RevenueNumber.Text = vm.PickedAcctDeptString;
                RevenueAccDesc.Text = vm.PickedAccountDesc;
            }
        }


        private void btnMAP_Click(object sender, RoutedEventArgs e)
        {
            // The dialog is blocked only when both boxes are empty; for example a revenue account
            // with no purchases account still closes with DialogResult true.
            if (string.IsNullOrEmpty(RevenueNumber.Text) && string.IsNullOrEmpty(PurchasesNumber.Text))
                return;
            DialogResult = true;
            Close();
        }

        /// <summary>
        /// Closes without setting DialogResult, unlike the map button.
        /// </summary>
        private void Button_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
    }
}
