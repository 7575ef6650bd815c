/*
 * Acts as the window side of a GAAPStoreSetupViewModel. The view model raises events, and this
 * window answers them by opening modal pickers, moving focus to a grid or closing itself. Picker
 * results are written back into the view model's selected department, tender type, customer or
 * supplier row, or into its own GL control account. The eight handlers attached in the constructor
 * are the same eight detached in OnClosing, so the view model stops referring to the window once
 * it closes. Edits in the four grids are passed to the view model's validators, and a failed check
 * blanks one field on the selected row. The three remap dialogs receive this same view model
 * instance, so changes made in them land in the data this window shows.
 */
namespace Palladium.ControlPanel.CompanySetup
{
    using DevExpress.Xpf.Grid;
    using Palladium.Common;
    using Palladium.Common.Enums;
    using Palladium.ViewModels;
    using Palladium.ViewModels.ControlPanel;
    using Palladium.ViewModels.HelperClasses;
    using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
    using Palladium.Views;
    using Palladium.Views.ControlPanel;
    using static NorreLio.Palladium.Common.Settings.mEnums;
    using System;
    using System.ComponentModel;
    using System.Windows;

    /// <summary>
    /// Interaction logic for GAAPSetup.xaml
    /// </summary>
    public partial class GAAPSetup : ViewBase
    {
        #region fields

        /// <summary>
        /// Set by the constructor and used as the DataContext. It raises every view model event
        /// handled here and receives every value copied back from a picker.
        /// </summary>
        GAAPStoreSetupViewModel _gAAPStoreSetupViewModel;

        #endregion

        #region constructors

        public GAAPSetup(GAAPStoreSetupViewModel gAAPStoreSetupViewModel) : base()
        {
            this.InitializeComponent();
            this._gAAPStoreSetupViewModel = gAAPStoreSetupViewModel;
            this.DataContext = this._gAAPStoreSetupViewModel;

            // Each event subscribed here needs a matching removal in OnClosing; otherwise the view
            // model's event keeps this window reachable after it has closed.
            this._gAAPStoreSetupViewModel.EventOpenAccountPicker += new GAAPStoreSetupViewModel.dlgtOpenAccountPicker
                (this._gAAPStoreSetupViewModel_EventOpenAccountPicker);

            this._gAAPStoreSetupViewModel.EventOpenCustomerPicker += new GAAPStoreSetupViewModel.dlgtOpenCustomerPicker
                (this._gAAPStoreSetupViewModel_EventOpenCustomerPicker);

            // The three remap events return bool, so the view model learns whether the dialog it
            // asked for ended with a true result.
            this._gAAPStoreSetupViewModel.EventOpenEDIDepartmentPicker += new GAAPStoreSetupViewModel.dlgtEventOpenEDIDepartmentPicker
                (this._gAAPStoreSetupViewModel_EventOpenEDIDepartmentPicker);
            this._gAAPStoreSetupViewModel.EventOpenEDITenderTypePicker += new GAAPStoreSetupViewModel.dlgtEventOpenEDITenderTypePicker
                (this._gAAPStoreSetupViewModel_EventOpenEDITenderTypePicker);
            this._gAAPStoreSetupViewModel.EventOpenEDICustomerPicker += new GAAPStoreSetupViewModel.dlgtEventOpenEDICustomerPicker
                (this._gAAPStoreSetupViewModel_EventOpenEDICustomerPicker);

            this._gAAPStoreSetupViewModel.EventOpenVendorPicker += new GAAPStoreSetupViewModel.dlgtOpenVendorPicker
                (this._gAAPStoreSetupViewModel_EventOpenVendorPicker);

            this._gAAPStoreSetupViewModel.EventCloseForm += new GAAPStoreSetupViewModel.DlgtCloseForm
                (this._gAAPStoreSetupViewModel_EventCloseForm);

            this._gAAPStoreSetupViewModel.EventGridFocus += new GAAPStoreSetupViewModel.dlgtEventGridFocus
                (this._gAAPStoreSetupViewModel_EventGridFocus);
        }
        #endregion

        #region event handler

        /// <summary>
        /// Moves keyboard focus to the grid the view model names; for example, "Supplier" focuses
        /// grdSupplier. A name outside the four cases does nothing.
        /// </summary>
        private void _gAAPStoreSetupViewModel_EventGridFocus(string gridName)
        {
            switch (gridName)
            {
                case "Department":
                    this.grdDepartment.Focus();
                    break;
                case "TenderType":
                    this.grdTenderType.Focus();
                    break;
                case "Customer":
                    this.grdCustomers.Focus();
                    break;
                case "Supplier":
                    this.grdSupplier.Focus();
                    break;
            }
        }
        /// <summary>
        /// Opens the vendor picker as a modal child of this window. Only a true result copies the
        /// picked number and name into SelectedGAAPSupplier, which must be set at that point. A
        /// cancelled pick leaves the row unchanged.
        /// </summary>
        private void _gAAPStoreSetupViewModel_EventOpenVendorPicker()
        {
            var vendorPickViewModel = new VendorPickViewModel(false);
            var vendorPicker = new VendorPicker(vendorPickViewModel)
            {
                Owner = this
            };
            // ShowDialog returns a nullable bool, so comparing with true treats false and null
            // alike.
            var ret = vendorPicker.ShowDialog();
            if (ret == true)
            {
                this._gAAPStoreSetupViewModel.SelectedGAAPSupplier.SupplierNumber = vendorPickViewModel.VendNumberPicked;
                this._gAAPStoreSetupViewModel.SelectedGAAPSupplier.SupplierName = vendorPickViewModel.VendNamePicked;
            }
        }
        /// <summary>
        /// Sets the result seen by whoever opened this window, then closes it; closing runs
        /// OnClosing, which detaches all handlers.
        /// </summary>
        private void _gAAPStoreSetupViewModel_EventCloseForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        /// <summary>
        /// Opens the customer remap dialog on this same view model and returns its result, with a
        /// null result counted as false.
        /// </summary>
        private bool _gAAPStoreSetupViewModel_EventOpenEDICustomerPicker()
        {
            var customerRemapPicker = new GAAPCustomerPicker(this._gAAPStoreSetupViewModel);
            var ret = customerRemapPicker.ShowDialog();
            if (ret == null)
            {
                return false;
            }
            else
            {
                return (bool)ret;
            }
        }
        /// <summary>
        /// Follows the same pattern as the customer remap: it shares the view model, and a null
        /// result becomes false.
        /// </summary>
        private bool _gAAPStoreSetupViewModel_EventOpenEDITenderTypePicker()
        {
            var tenderTypeRemapPicker = new GAAPTenderTypePicker(this._gAAPStoreSetupViewModel);
            var ret = tenderTypeRemapPicker.ShowDialog();
            if (ret == null)
            {
                return false;
            }
            else
            {
                return (bool)ret;
            }
        }
        /// <summary>
        /// Follows the same pattern for department remapping.
        /// </summary>
        private bool _gAAPStoreSetupViewModel_EventOpenEDIDepartmentPicker()
        {
            var departmentRemapPicker = new GAAPDepartmentPicker(this._gAAPStoreSetupViewModel);
            var ret = departmentRemapPicker.ShowDialog();
            if (ret == null)
            {
                return false;
            }
            else
            {
                return (bool)ret;
            }
        }
        /// <summary>
        /// Opens the customer picker with fixed options. On a true result, the picked CustName goes
        /// into CustomerNumber and CustDesc into CustomerName on the selected customer row.
        /// </summary>
        private void _gAAPStoreSetupViewModel_EventOpenCustomerPicker()
        {
            var viewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            var custsearch = new CustomerPicker(viewModel);
            var ret = custsearch.ShowDialog();

            if (ret == true)
            {
                this._gAAPStoreSetupViewModel.SelectedGAAPCustomer.CustomerNumber = viewModel.CustName;
                this._gAAPStoreSetupViewModel.SelectedGAAPCustomer.CustomerName = viewModel.CustDesc;
            }
        }
        /// <summary>
        /// Both the search filter and the field written afterwards depend on accountType.
        /// RevenueAccount searches with FindItemAcct and fills the selected department's revenue
        /// fields. PurchaseAccount uses FindSupAcct and fills its purchase fields.
        /// TenderTypeAccount and GLControlAccount keep AllAccts and fill the selected tender type
        /// or the view model's own GL control account.
        /// </summary>
        private void _gAAPStoreSetupViewModel_EventOpenAccountPicker(GAAPServiceHelper.EnumGAAPAccountType accountType)
        {
            AcctToFind to = AcctToFind.AllAccts;
            if (accountType == GAAPServiceHelper.EnumGAAPAccountType.RevenueAccount)
            {
                to = AcctToFind.FindItemAcct;
            }
            else if (accountType == GAAPServiceHelper.EnumGAAPAccountType.PurchaseAccount)
            {
                to = AcctToFind.FindSupAcct;
            }
            // Apart from the filter, the picker is built with the same fixed arguments as in
            // GAAPTenderTypeMap, including "All Currencies".
            var accountPicker_ViewModel = new AccountPickerViewModel(to, false, false, "All Currencies", "", PL_DepartmentReq.eAllowOnlyDept, null, false, "", null);
            var accountPicker = new AccountPicker(accountPicker_ViewModel) { Owner = this };
            accountPicker.ShowDialog();
            // The result is read from the picker's DialogResult after ShowDialog returns; anything
            // but true leaves every target unchanged.
            if (accountPicker.DialogResult == true)
            {
                if (accountType == GAAPServiceHelper.EnumGAAPAccountType.RevenueAccount)
                {
                    this._gAAPStoreSetupViewModel.SelectedGAAPDepartment.RevenueAccountNumber = accountPicker_ViewModel.PickedAcctDeptString;
                    this._gAAPStoreSetupViewModel.SelectedGAAPDepartment.RevenueAccountDesc = accountPicker_ViewModel.PickedAccountDesc;
                }
                else if (accountType == GAAPServiceHelper.EnumGAAPAccountType.PurchaseAccount)
                {
                    this._gAAPStoreSetupViewModel.SelectedGAAPDepartment.PurchasesAccountNumber = accountPicker_ViewModel.PickedAcctDeptString;
                    this._gAAPStoreSetupViewModel.SelectedGAAPDepartment.PurchaseAccountDesc = accountPicker_ViewModel.PickedAccountDesc;
                }
                else if (accountType == GAAPServiceHelper.EnumGAAPAccountType.TenderTypeAccount)
                {
                    this._gAAPStoreSetupViewModel.SelectedGAAPTenderType.GLAccountNumber = accountPicker_ViewModel.PickedAcctDeptString;
                    this._gAAPStoreSetupViewModel.SelectedGAAPTenderType.GLAccountDesc = accountPicker_ViewModel.PickedAccountDesc;
                }
                else if (accountType == GAAPServiceHelper.EnumGAAPAccountType.GLControlAccount)
                {
                    this._gAAPStoreSetupViewModel.GLControlAccount = accountPicker_ViewModel.PickedAcctDeptString;
                    this._gAAPStoreSetupViewModel.GLControlAccountDesc = accountPicker_ViewModel.PickedAccountDesc;
                }
            }
        }
        /// <summary>
        /// A changed department cell is passed to ValidateDepartment as a string, together with its
        /// row handle. On failure, the selected department's GAAPDepartment is blanked.
        /// Convert.ToString turns a null cell value into an empty string, so the validator never
        /// receives null.
        /// </summary>
        private void DepartmentTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // OldValue and Value are typed as object, so this is a reference comparison that skips
            // validation only when the cell still holds the same instance.
            if (e.OldValue == e.Value)
            {
                return;
            }

            if (this._gAAPStoreSetupViewModel.ValidateDepartment(Convert.ToString(e.Value), e.RowHandle) == false)
            {
                this._gAAPStoreSetupViewModel.SelectedGAAPDepartment.GAAPDepartment = "";
            }
        }
        /// <summary>
        /// Applies the same check to customer cells; a failed ValidateCustomer clears
        /// GAAPAccountName on the selected customer.
        /// </summary>
        private void CustomerTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.OldValue == e.Value)
            {
                return;
            }

            if (this._gAAPStoreSetupViewModel.ValidateCustomer(Convert.ToString(e.Value), e.RowHandle) == false)
            {
                this._gAAPStoreSetupViewModel.SelectedGAAPCustomer.GAAPAccountName = "";
            }
        }
        /// <summary>
        /// Applies the same check to tender type cells; a failed ValidateTenderType clears
        /// GAAPPayTypeDescription on the selected tender type.
        /// </summary>
        private void TenderTypeTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.OldValue == e.Value)
            {
                return;
            }

            if (this._gAAPStoreSetupViewModel.ValidateTenderType(Convert.ToString(e.Value), e.RowHandle) == false)
            {
                this._gAAPStoreSetupViewModel.SelectedGAAPTenderType.GAAPPayTypeDescription = "";
            }
        }
        /// <summary>
        /// Applies the same check to supplier cells; a failed ValidateSupplier clears SupplierName
        /// on the selected supplier.
        /// </summary>
        private void SupplierTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.OldValue == e.Value)
            {
                return;
            }

            if (this._gAAPStoreSetupViewModel.ValidateSupplier(Convert.ToString(e.Value), e.RowHandle) == false)
            {
                this._gAAPStoreSetupViewModel.SelectedGAAPSupplier.SupplierName = "";
            }
        }

        #endregion

        #region methods

        /// <summary>
        /// Removes the eight handlers added in the constructor. Removing with a new delegate works
        /// because delegates for the same method on the same target compare equal.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            this._gAAPStoreSetupViewModel.EventOpenAccountPicker -= new GAAPStoreSetupViewModel.dlgtOpenAccountPicker
                (this._gAAPStoreSetupViewModel_EventOpenAccountPicker);
            this._gAAPStoreSetupViewModel.EventOpenCustomerPicker -= new GAAPStoreSetupViewModel.dlgtOpenCustomerPicker
                (this._gAAPStoreSetupViewModel_EventOpenCustomerPicker);

            this._gAAPStoreSetupViewModel.EventOpenEDIDepartmentPicker -= new GAAPStoreSetupViewModel.dlgtEventOpenEDIDepartmentPicker
                (this._gAAPStoreSetupViewModel_EventOpenEDIDepartmentPicker);
            this._gAAPStoreSetupViewModel.EventOpenEDITenderTypePicker -= new GAAPStoreSetupViewModel.dlgtEventOpenEDITenderTypePicker
                (this._gAAPStoreSetupViewModel_EventOpenEDITenderTypePicker);
            this._gAAPStoreSetupViewModel.EventOpenEDICustomerPicker -= new GAAPStoreSetupViewModel.dlgtEventOpenEDICustomerPicker
                (this._gAAPStoreSetupViewModel_EventOpenEDICustomerPicker);

            this._gAAPStoreSetupViewModel.EventOpenVendorPicker -= new GAAPStoreSetupViewModel.dlgtOpenVendorPicker
                (this._gAAPStoreSetupViewModel_EventOpenVendorPicker);

            this._gAAPStoreSetupViewModel.EventCloseForm -= new GAAPStoreSetupViewModel.DlgtCloseForm
                (this._gAAPStoreSetupViewModel_EventCloseForm);

            this._gAAPStoreSetupViewModel.EventGridFocus -= new GAAPStoreSetupViewModel.dlgtEventGridFocus
                (this._gAAPStoreSetupViewModel_EventGridFocus);

            // Calling the base still raises the window's Closing event for any other listeners.
            base.OnClosing(e);
        }

        #endregion
    }
}
