/*
 * Edits one sales line on the point-of-sale dashboard through a POSDashboardViewModel shared with
 * the caller. Save, Delete and Assign record the outcome in EditAction ("edit" or "delete") and
 * close with DialogResult true, while Cancel closes with no result. The rich-text extended
 * description is copied from the view model on open and written back only on the edit paths.
 * Changes in the discount fields call SetDiscountValues.
 */
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.RichEdit;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.PointOfSale;
using Application = System.Windows.Application;
using Button = System.Windows.Controls.Button;
using Keyboard = Palladium.CustomControls.Keyboard.Keyboard;

namespace Palladium.PointOfSale
{
    public partial class DashboardGridEdit
    {
        private POSDashboardViewModel _posDashboardViewModel;

        public DashboardGridEdit(POSDashboardViewModel posDashboardViewModel)
        {
            InitializeComponent();
            _posDashboardViewModel = posDashboardViewModel;
            this.DataContext = _posDashboardViewModel;
            FontSize = CommonFunction.SetWindowResolutionFontStyle();
            //Focus on qty field whenever user double clicks the item in the invoice
            QtySpin.Focus();
            if (_posDashboardViewModel.IsQuoteChecked || _posDashboardViewModel.IsOrderChecked)
            {
                // Quotes and orders allow a quantity of zero; in other modes the editor keeps its
                // existing minimum.
                QtySpin.MinValue = 0m;
            }
            richEditControl1.HtmlText = _posDashboardViewModel.EditExtendedDescription;
            ThemeManager.SetThemeName(richEditControl1, "Office2016White");
        }

        private void ButtonSave_Click(object sender, RoutedEventArgs e)
        {
            // The description is moved by hand in both directions, so Save copies the editor's
            // HTML back before closing.
            _posDashboardViewModel.EditExtendedDescription = richEditControl1.HtmlText;
            _posDashboardViewModel.EditAction = "edit";
            DialogResult = true;
        }

        private void ButtonCancel_Click(object sender, RoutedEventArgs e)
        {
            // Closing without setting DialogResult makes ShowDialog return false, and EditAction
            // and the description are left unchanged.
            Close();
        }

        private void btnDelete_Click(object sender, RoutedEventArgs e)
        {
            // Delete leaves EditExtendedDescription unchanged.
            _posDashboardViewModel.EditAction = "delete";
            DialogResult = true;
        }
        
        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Hidden;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        public void SetWindowStyle()
        {
            // Example: a width of 1366 gives font size 12, 1920 gives 14 and 1024 gives 10.
            var screenWeidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
            if (screenWeidth >= 1400)
            {
                this.FontSize = 14;
            }
            else if (screenWeidth < 1400 & screenWeidth >= 1280)
            {
                this.FontSize = 12;
            }
            else if (screenWeidth < 1280)
            {
                this.FontSize = 10;
            }
            else
            {
                this.FontSize = 14;
            }
        }

        private void btmAssign_click(object sender, RoutedEventArgs e)
        {
            //Check qty
            if (_posDashboardViewModel.EditQty != _posDashboardViewModel.SelectedSalesItem.Qty)
            {
                _posDashboardViewModel.EditExtendedDescription = richEditControl1.HtmlText;
                _posDashboardViewModel.EditAction = "edit";
                DialogResult = true;
                return;
            }

            // Runs before the description is copied and EditAction is set, so the dialog closes as
            // an edit once assignment returns.
            _posDashboardViewModel.AssignSerailLotNumbersClick();

            _posDashboardViewModel.EditExtendedDescription = richEditControl1.HtmlText;
            _posDashboardViewModel.EditAction = "edit";
            DialogResult = true;
        }

        private void DiscountPercentage_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // The flag is true from the percentage field and false from the amount field, so
            // SetDiscountValues can tell which one changed.
            _posDashboardViewModel.SetDiscountValues(true);
        }

        private void DiscountAmount_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            _posDashboardViewModel.SetDiscountValues(false);
        }
    }
}
