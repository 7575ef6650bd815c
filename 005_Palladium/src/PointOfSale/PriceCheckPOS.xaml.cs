/*
 * Runs a price-check window that filters item codes as the user types into an auto-search box and
 * opens modal pickers on request from a shared PriceCheckViewModel. The constructor subscribes
 * handlers to the view model's picker events, and the view model raises them to get a customer, a
 * part, a barcode or an images dialog. Each key in the search box restarts a DispatcherTimer, and
 * the filtered list is built on the timer's second tick after the last key. The subscribed
 * handlers are removed again in OnClosing, so the view model does not keep calling into a closed
 * window.
 */
using Palladium.CustomControls.Keyboard;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using DevExpress.Xpf.Core.ConditionalFormatting;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Palladium.Entities;
using System.Threading.Tasks;
using System.Windows.Threading;
using System.ComponentModel;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for PriceCheckPOS.xaml
    /// </summary>
    public partial class PriceCheckPOS : Views.ViewBase
    {
        /// <summary>
        /// Shared with the bindings through DataContext, and the target of every picker result this
        /// window writes back.
        /// </summary>
        private PriceCheckViewModel _priceCheckViewModel;
        /// <summary>
        /// Debounce timer for the search box: each non-navigation key restarts it, and its tick
        /// rebuilds ItemCodeList.
        /// </summary>
        private DispatcherTimer dispatcherTimer;
        /// <summary>
        /// Makes the timer skip one tick, so filtering starts about two intervals after the last
        /// key, not one.
        /// </summary>
        bool isFirstRun = true;
        public PriceCheckPOS(PriceCheckViewModel priceCheckViewModel)
        {
            InitializeComponent();

            _priceCheckViewModel = priceCheckViewModel;

            // Subscribed before DataContext is set, so the view model can raise these events as
            // soon as bindings start using it.
            _priceCheckViewModel.EventOpenCustomerPickerForm += PriceCheckViewModel_EventOpenCustomerPickerForm;
            _priceCheckViewModel.EventOpenInventoryPickerForm += PriceCheckViewModel_EventOpenInventoryPickerForm;
            _priceCheckViewModel.EventOpenInventoryPickerFormFromSearchTextBox += PriceCheckViewModel_EventOpenInventoryPickerFormFromSearchTextBox;
            _priceCheckViewModel.EventOpenBarcodePickerForm += PriceCheckViewModel_EventOpenBarcodePickerForm;
            _priceCheckViewModel.EventOpenImagesForm += _priceCheckViewModel_EventOpenImagesForm;

            DataContext = _priceCheckViewModel;

            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();

            SetWindowStyle();

            ReSizeDialog();
            WindowStartupLocation = WindowStartupLocation.CenterOwner;
            txtAutoSearch.Focus();
            dispatcherTimer = new DispatcherTimer();
            // A 250 ms interval; together with isFirstRun, the filter runs about 500 ms after the
            // last key.
            dispatcherTimer.Interval = new TimeSpan(0, 0, 0, 0, 250);
            dispatcherTimer.Tick += dispatcherTimer_Tick;


        }
        /// <summary>
        /// Loads the images for the given part into a new view model and shows them in a modal
        /// window; no owner is set on that window.
        /// </summary>
        private void _priceCheckViewModel_EventOpenImagesForm(string partNumber)
        {
            var inventoryImagesViewModel = new InventoryImagesViewModel();
            inventoryImagesViewModel.InventoryImagesLoad(partNumber);
            Palladium.PointOfSale.InventoryImagesPOS inventoryImages = new InventoryImagesPOS(inventoryImagesViewModel);
            inventoryImages.ShowDialog();
        }

        /// <summary>
        /// The first tick after a restart only clears isFirstRun, and the next tick filters and
        /// stops the timer. Filtering is a case-insensitive substring match capped at 20 codes. For
        /// example, typing "ab" keeps at most the first 20 codes of AllItemCodeList that contain
        /// "ab", "AB" or "Ab".
        /// </summary>
        private void dispatcherTimer_Tick(object sender, EventArgs e)
        {
            if (!isFirstRun)
            {
                _priceCheckViewModel.ItemCodeList = _priceCheckViewModel.AllItemCodeList.Where(s => s.ToLower().Contains(txtAutoSearch.DisplayText.ToLower())).Take(20).ToList();

                dispatcherTimer.Stop();
            }
            else
            {
                isFirstRun = false;
            }
        }

        /// <summary>
        /// Stop, then Start, resets the interval, so each keystroke pushes the filter back by a
        /// full 500 ms.
        /// </summary>
        private void Searchtextchanged()
        {
            dispatcherTimer.Stop();
            isFirstRun = true;
            dispatcherTimer.Start();
        }

        /// <summary>
        /// Returns the text entered in the input box, or null when the box is cancelled or closed,
        /// so the view model can tell "no barcode" apart from an empty entry.
        /// </summary>
        private string PriceCheckViewModel_EventOpenBarcodePickerForm(string prompt, string title)
        {
            var customInputBoxPOS = new CustomInputBoxPOS(prompt, title);
            customInputBoxPOS.Owner = this;

            if (customInputBoxPOS.ShowDialog() == true)
            {
                return customInputBoxPOS.ReturnValue;
            }
            return null;
        }
        /// <summary>
        /// Called without await, so the picker dialog opens at once. The continuation resumes on
        /// the UI thread about 500 ms later and loads the picker data while the dialog's modal loop
        /// is running.
        /// </summary>
        private async Task<bool> OpenPicker(InventoryPickerViewModel inventoryPickerViewmodel)
        {
            await Task.Delay(500);
            inventoryPickerViewmodel.InitializeData(true);
            return true;
        }
        /// <summary>
        /// Opens a part picker limited to the view model's location name. On OK it copies the
        /// picked part number and description into the view model and returns true; on cancel it
        /// changes nothing and returns false.
        /// </summary>
        private bool PriceCheckViewModel_EventOpenInventoryPickerForm()
        {
           var inventoryPickerViewmodel = new InventoryPickerViewModel(Common.Enums.InventoryTypeFind.Part, "", "", false, "REGULAR", "", false, false, _priceCheckViewModel.InvLocName, true, false); 

            OpenPicker(inventoryPickerViewmodel);
            InventoryPickerPOS InvPickerform = new InventoryPickerPOS(inventoryPickerViewmodel);
            InvPickerform.Owner = this;
            if (InvPickerform.ShowDialog() == true)
            {
                _priceCheckViewModel.InvNumber = inventoryPickerViewmodel.PickedPartNumber;
                _priceCheckViewModel.InvDescription = inventoryPickerViewmodel.PickedPartDescription;

                return true;
            }

            return false;
        }

        private bool PriceCheckViewModel_EventOpenInventoryPickerFormFromSearchTextBox(string searchtext)
        {
            // Same as the plain part picker, except the typed search text is passed to seed the
            // picker.
            var inventoryPickerViewmodel = new InventoryPickerViewModel(Common.Enums.InventoryTypeFind.Part, "", searchtext, false, "REGULAR", "", false, false, _priceCheckViewModel.InvLocName, true, false);

            OpenPicker(inventoryPickerViewmodel);
            InventoryPickerPOS InvPickerform = new InventoryPickerPOS(inventoryPickerViewmodel);
            InvPickerform.Owner = this;
            if (InvPickerform.ShowDialog() == true)
            {
                _priceCheckViewModel.InvNumber = inventoryPickerViewmodel.PickedPartNumber;
                _priceCheckViewModel.InvDescription = inventoryPickerViewmodel.PickedPartDescription;

                return true;
            }

            return false;
        }

        /// <summary>
        /// On OK, copies the picked customer's CustName and CustDesc into the view model's customer
        /// fields and returns true; on cancel it returns false.
        /// </summary>
        private bool PriceCheckViewModel_EventOpenCustomerPickerForm()
        {
            var customerPickViewModel = new CustomerPickViewModel(true);
            CustomerPickerPOS CustPickerform = new CustomerPickerPOS(customerPickViewModel);
            CustPickerform.Owner = this;
            if (CustPickerform.ShowDialog() == true)
            {
                _priceCheckViewModel.CustomerNumber = customerPickViewModel.CustName;
                _priceCheckViewModel.CustomerDescrption = customerPickViewModel.CustDesc;
                return true;
            }

            return false;
        }

        /// <summary>
        /// Unsubscribes the four picker handlers before the base closing logic runs.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _priceCheckViewModel.EventOpenCustomerPickerForm -= PriceCheckViewModel_EventOpenCustomerPickerForm;
            _priceCheckViewModel.EventOpenInventoryPickerForm -= PriceCheckViewModel_EventOpenInventoryPickerForm;
            _priceCheckViewModel.EventOpenInventoryPickerFormFromSearchTextBox -= PriceCheckViewModel_EventOpenInventoryPickerFormFromSearchTextBox;
            _priceCheckViewModel.EventOpenBarcodePickerForm -= PriceCheckViewModel_EventOpenBarcodePickerForm;

            base.OnClosing(e);
        }


        /// <summary>
        /// For selected rows, uses the conditional-formatting value as the result, so a highlighted
        /// row still shows its formatted appearance instead of the plain selection style.
        /// </summary>
        private void TableView_CustomCellAppearance(object sender, CustomCellAppearanceEventArgs e)
        {
            if (e.RowSelectionState != SelectionState.None)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }


        /// <summary>
        /// Picks a width and height from the primary screen's pixel size, then centres the window
        /// on that screen. For a 1366x768 screen, width is 700 and height is 650, so Top =
        /// (768-650)/2 = 59 and Left = (1366-700)/2 = 333.
        /// </summary>
        public void SetWindowStyle()
        {
            int iScreenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
            int iScreenHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height;

            if (iScreenWidth >= 1400)
            {
                this.Width = 800;
            }
            else if (iScreenWidth < 1400 && iScreenWidth >= 1280)
            {
                this.Width = 700;
            }
            else if (iScreenWidth < 1280 && iScreenWidth > 800)
            {
                this.Width = 600;
            }
            else if (iScreenWidth <= 800)
            {
                this.Width = 500;
            }

            if (iScreenHeight >= 1024)
            {
                this.Height = 750;
            }
            else if (iScreenHeight < 1024 && iScreenHeight > 800)
            {
                this.Height = 700;
            }
            else if (iScreenHeight <= 800 && iScreenHeight > 600)
            {
                this.Height = 650;
            }
            else if (iScreenHeight <= 600)
            {
                this.Height = 550;
            }
            this.Top = (iScreenHeight - this.Height) / 2d;
            this.Left = (iScreenWidth - this.Width) / 2d;
        }

        private void txtAutoSearch_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // Convert.ToString turns a null edit value into an empty string, so AutoSearch is
            // never null from this path.
            _priceCheckViewModel.AutoSearch = Convert.ToString(e.NewValue);
        }

        private void txtAutoSearch_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            // A code picked from the drop-down is entered at once, and the box is then cleared for
            // the next scan or entry.
            _priceCheckViewModel.EnterAutoSearchCode();
            txtAutoSearch.Text = string.Empty;
        }

        private void txtAutoSearch_KeyDown(object sender, KeyEventArgs e)
        {
            // Return, Up and Down are left out so that moving through the drop-down or confirming
            // does not restart the filter.
            if (e.Key != Key.Return && e.Key != Key.Down && e.Key != Key.Up)
                Searchtextchanged();

            if (e.Key == Key.Return)
            {
                txtAutoSearch.Focus();

                // Reads AutoSearchText, the text typed so far, rather than the edit value, so
                // Return enters what was typed even when no list item is selected.
                _priceCheckViewModel.AutoSearch = txtAutoSearch.AutoSearchText;
                _priceCheckViewModel.EnterAutoSearchCode();

                txtAutoSearch.Text = string.Empty;
                txtAutoSearch.Clear();
                // Marks the key handled so the editor does not also process Return after the box
                // has been cleared.
                e.Handled = true;
            }
        }

        private void ComboBoxEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            // The on-screen keyboard is shown only when the point-of-sale touchscreen setting is
            // on, and it is given the height for the shown state.
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        private void ComboBoxEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Collapsed;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }
    }
}
