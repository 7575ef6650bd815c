/*
 * Discount entry dialog bound to a DiscountViewModel. The constructor seeds defaults (a 5 percent
 * value and a rounding option) before binding. After that the view model does the work: edits in
 * the two discount fields call DoIt with a flag saying which one changed, and its inventory-picker
 * event opens an InventoryPicker and copies the picked part back. OK closes with DialogResult
 * true, Cancel closes with no result, and the event handler is detached on closing.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Forms;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Button = System.Windows.Controls.Button;
using Keyboard = Palladium.CustomControls.Keyboard.Keyboard;

namespace Palladium.PointOfSale
{
    public partial class Discount
    {
        private DiscountViewModel _posDiscountViewModel;

        public Discount()
        {
            InitializeComponent();
        }

        public Discount(DiscountViewModel posDiscountViewModel)
        {
            InitializeComponent();
            _posDiscountViewModel = posDiscountViewModel;
            // The percentage is seeded before DataContext is set, so the bound field opens at 5.
            _posDiscountViewModel.NudPercent = 5;
            // With rounding discounts turned off the IsOptNone option is selected; otherwise
            // IsOptFiveCents is the default.
            if (!_posDiscountViewModel.IsRoundingDiscountEnabled)
            {
                posDiscountViewModel.IsOptNone = true;
            }
            else
            {
                _posDiscountViewModel.IsOptFiveCents = true;
            }

            this.DataContext = _posDiscountViewModel;

            //Subscribe to the event to open inventory picker
            _posDiscountViewModel.EventOpenInventoryPickerForm += _posDiscountViewModel_EventOpenInventoryPickerForm;
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            ReSizeDialog();
            WindowStartupLocation = WindowStartupLocation.CenterOwner;
            DiscountBy.Focus();//Focus on amount textbox
        }

        private bool _posDiscountViewModel_EventOpenInventoryPickerForm(Common.Enums.InventoryTypeFind invType)
        {
            // Each call builds a new picker with the same fixed arguments; only invType varies.
            var pickerViewModel = new InventoryPickerViewModel(invType,"","",false,"REGULAR","",false,false,"",true,false);
            var view = new Views.InventoryPicker(pickerViewModel);
            view.Owner = this;

            var result = view.ShowDialog();
            // ShowDialog returns bool?; a false or null result leaves PartNumber and
            // PartDescription unchanged and returns false.
            if (result == true)
            {
                _posDiscountViewModel.PartNumber = pickerViewModel.PickedPartNumber;
                _posDiscountViewModel.PartDescription = pickerViewModel.PickedPartDescription;
                return true;
            }
            else
                return false;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching stops the view model from opening a picker owned by this closed window.
            _posDiscountViewModel.EventOpenInventoryPickerForm -= _posDiscountViewModel_EventOpenInventoryPickerForm;
            base.OnClosing(e);
        }

        private void Button_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Closing without a DialogResult makes the caller's ShowDialog return false.
            Close();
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
            // Example: a 1366-pixel screen gives font size 12, 1920 gives 14 and 1024 gives 10.
            var screenWeidth = Screen.PrimaryScreen.Bounds.Width;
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

        private void DiscountAmount_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // DoIt(false) runs for the amount field and DoIt(true) for DiscountBy, so the flag
            // tells the view model which field changed.
            _posDiscountViewModel.DoIt(false);
        }

        private void DiscountBy_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            _posDiscountViewModel.DoIt(true);
        }
    }
}
