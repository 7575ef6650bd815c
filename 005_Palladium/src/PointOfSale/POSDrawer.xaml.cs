/*
 * Hosts the drawer edit screen for POSDrawerViewModel and acts as the view model's window-side
 * helper. The view model raises events to ask for a profit-center, customer or account picker, to
 * preselect tender types in the list, or to close. The handlers here open the pickers as modal
 * dialogs and copy their results back onto the view model. Data loading is deferred to
 * ContentRendered, and changes to the tender-type list selection are reported back through
 * TenderTypeSelectionChanged.
 */
namespace Palladium.PointOfSale
{
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.Windows;
    using DevExpress.Xpf.Editors;
    using Palladium.CustomControls.Keyboard;
    using Palladium.Entities;
    using Palladium.Entities.PointOfSale;
    using Palladium.ViewModels;
    using Palladium.ViewModels.ControlPanel;
    using Palladium.ViewModels.ViewModels.PointOfSale;
    using Palladium.Views;
    using Palladium.Views.ControlPanel;

    /// <summary>
    /// This class represents POSDrawer.
    /// </summary>
    public partial class POSDrawer : Palladium.Views.ViewBase
    {
        #region Fields

        /// <summary>
        /// Set once in the constructor. Every handler reads and writes this same instance, which is
        /// also the DataContext.
        /// </summary>
        private POSDrawerViewModel _posDrawerViewModel;

        #endregion Fields

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="POSDrawer"/> class.
        /// </summary>
        /// <param name="posDrawerViewModel"></param>
        public POSDrawer(POSDrawerViewModel posDrawerViewModel)
        {
            this.InitializeComponent();
            this._posDrawerViewModel = posDrawerViewModel;
            // These events let the view model ask the window to open pickers, preselect tender
            // types or close. All of them are removed again in OnClosing.
            this._posDrawerViewModel.EventOpenProfitCenterForm += new POSDrawerViewModel.DlgtOpenProfitCenterForm(this._posDrawerViewModel_EventOpenProfitCenterForm);
            this._posDrawerViewModel.EventOpenCustomerPickerForm += new POSDrawerViewModel.DlgtOpenCustomerPickerForm(this._posDrawerViewModel_EventOpenCustomerPickerForm);
            this._posDrawerViewModel.EventSelectTenderTypeItems += new POSDrawerViewModel.DlgtSelectTenderTypeItems(this._posDrawerViewModel_EventSelectTenderTypeItems);
            this._posDrawerViewModel.EventAccountPicker += new POSDrawerViewModel.DlgtOpenAccountPicker(this._posDrawerViewModel_EventAccountPicker);
            this._posDrawerViewModel.EventCloseForm += new POSDrawerViewModel.DlgtEventCloseForm(this._posDrawerViewModel_EventCloseForm);

            this.DataContext = this._posDrawerViewModel;

            // LoadEditData waits for ContentRendered so the window is already drawn when the view
            // model starts loading and may raise events such as EventSelectTenderTypeItems back
            // into it.
            this.ContentRendered += new System.EventHandler(this.POSDrawer_ContentRendered);
        }

        /// <summary>
        /// Open Account Picker screen
        /// </summary>
        /// <param name="accountPickerViewModel"></param>
        /// <returns></returns>
        private bool _posDrawerViewModel_EventAccountPicker(AccountPickerViewModel accountPickerViewModel)
        {
            // Setting Owner keeps the picker above this window while it is open.
            AccountPicker popupAccountPicker = new AccountPicker(accountPickerViewModel);
            popupAccountPicker.Owner = this;
            // ShowDialog returns a nullable bool, and only an explicit true counts as a pick, so
            // both false and null return false. What the picker chose stays in
            // accountPickerViewModel, which the view model itself passed in.
            if (popupAccountPicker.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }
        #endregion Constructor

        #region group

        /// <summary>
        /// POS Drawer ContentRendered event
        /// </summary>
        /// <param name="sender">Event sent object</param>
        /// <param name="e">Event parameters</param>
        private void POSDrawer_ContentRendered(object sender, System.EventArgs e)
        {
            this._posDrawerViewModel.LoadEditData();
        }

        private void _posDrawerViewModel_EventSelectTenderTypeItems(List<string> SelectTenderTypeItems)
        {
            this.SelectEditTenderType(SelectTenderTypeItems);
        }

        /// <summary>
        /// isOk is ignored; every close request simply closes the window, which in turn runs
        /// OnClosing.
        /// </summary>
        private void _posDrawerViewModel_EventCloseForm(bool isOk)
        {
            this.Close();
        }

        private bool _posDrawerViewModel_EventOpenCustomerPickerForm()
        {
            // Unlike the account picker, the customer picker's view model is built here, so the
            // chosen CustName must be copied back to the drawer view model before returning true.
            CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true, string.Empty, false, string.Empty, string.Empty, false, false, false, false);
            CustomerPicker popupCustomer = new CustomerPicker(customerPickViewModel);
            popupCustomer.Owner = this;
            if (popupCustomer.ShowDialog() == true)
            {
                this._posDrawerViewModel.CustName = customerPickViewModel.CustName;
                return true;
            }

            return false;
        }

        private void _posDrawerViewModel_EventOpenProfitCenterForm()
        {
            // The picker shares CenterPickerViewModelObj with the drawer view model, so the
            // selection is read from that object after the dialog closes. No Owner is set for this
            // picker.
            CenterPicker popupcenter = new CenterPicker(this._posDrawerViewModel.CenterPickerViewModelObj);

            if (popupcenter.ShowDialog() == true &&
                this._posDrawerViewModel.CenterPickerViewModelObj.SelectedCenterPickerTreeData != null)
            {
                // A node named "-None-" clears the profit center: ProfitCenters becomes empty and
                // CenterID null. Any other node copies the picker's CenterName and CenterID. A
                // cancelled dialog or no selected node leaves both unchanged.
                if (this._posDrawerViewModel.CenterPickerViewModelObj.SelectedCenterPickerTreeData.Node == "-None-")
                {
                    this._posDrawerViewModel.ProfitCenters = string.Empty;
                    this._posDrawerViewModel.CenterID = null;
                }
                else
                {
                    this._posDrawerViewModel.ProfitCenters = this._posDrawerViewModel.CenterPickerViewModelObj.CenterName;
                    this._posDrawerViewModel.CenterID = this._posDrawerViewModel.CenterPickerViewModelObj.CenterID;
                }
            }
        }

        #endregion group

        /// <summary>
		/// btnCancel_Click Event
		/// </summary>
		/// <param name="sender">Event sent object</param>
		/// <param name="e">Event Arguments</param>
		private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Method on selecting tender type items
        /// </summary>
        /// <param name="sender">Event sent object</param>
        /// <param name="e">Event Arguments</param>
        private void lst_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // Lets the view model recompute whatever depends on the chosen tender types each time
            // the list's selection changes.
            this._posDrawerViewModel.TenderTypeSelectionChanged();
        }

        /// <summary>
        /// Method to select edit tender type
        /// </summary>
        /// <param name="SelectedTenderType">Selected Tender Type list items</param>
        private void SelectEditTenderType(List<string> SelectedTenderType)
        {
            // Matches by the Item string: each entry of TenderTypesList whose Item appears in
            // SelectedTenderType is added to the list control's selection. For example, with items
            // "Cash", "Card" and "Cheque" and a selection of ["Card"], only the "Card" entry is
            // selected. Nothing is removed from an existing selection, and a null TenderTypesList
            // does nothing.
            ObservableCollection<Palladium.Entities.PointOfSale.ListItem> Items = this._posDrawerViewModel.TenderTypesList;

            if (Items != null)
            {
                foreach (Palladium.Entities.PointOfSale.ListItem item in Items)
                {
                    if (SelectedTenderType.Contains(item.Item))
                    {
                        (this.lst.SelectedItems).Add(item);
                    }
                }
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching here stops the view model from calling back into a closed window and keeps
            // the window from being held in memory.
            this._posDrawerViewModel.EventOpenProfitCenterForm -= new POSDrawerViewModel.DlgtOpenProfitCenterForm(this._posDrawerViewModel_EventOpenProfitCenterForm);
            this._posDrawerViewModel.EventOpenCustomerPickerForm -= new POSDrawerViewModel.DlgtOpenCustomerPickerForm(this._posDrawerViewModel_EventOpenCustomerPickerForm);
            this._posDrawerViewModel.EventSelectTenderTypeItems -= new POSDrawerViewModel.DlgtSelectTenderTypeItems(this._posDrawerViewModel_EventSelectTenderTypeItems);
            this._posDrawerViewModel.EventAccountPicker -= new POSDrawerViewModel.DlgtOpenAccountPicker(this._posDrawerViewModel_EventAccountPicker);
            this._posDrawerViewModel.EventCloseForm -= new POSDrawerViewModel.DlgtEventCloseForm(this._posDrawerViewModel_EventCloseForm);
            base.OnClosing(e);
        }
    }
}
