/*
 * Code-behind for a company options window. It binds a CompanyOptionsViewModel as DataContext and
 * answers that view model's events by opening pickers and dialogs, then writing what they return
 * back into the view model's entities. Grid, checkbox and key handlers enforce rules the bindings
 * do not: duplicate bin codes, unique description labels, a required display order, the lay-by and
 * receipt pairing, and the key-and-password requirement for user tracking. One event opens a
 * progress dialog and another updates or closes it, and the two share the _progressDialog field.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.Views.ControlPanel
{
    public partial class CompanyOptions : ViewBase
    {
        /// <summary>
        /// Holds the progress dialog between the open event and the update events. It stays null
        /// until the open event runs, so the update handler checks for null before using it.
        /// </summary>
        private ProgressDialog _progressDialog;
        /// <summary>
        /// Public field holding the view model. The constructor creates it, and every handler in
        /// this window reads or writes state through it.
        /// </summary>
        public CompanyOptionsViewModel companyOptionsViewModel = null;
        public CompanyOptions()
        {
           // Runs before InitializeComponent. Its counterpart SetVariablesValue is called from the
           // close handler, just before the window closes.
           SetCommonVariables.GetVariablesValue();//ABDHE-52
            InitializeComponent();
            
            //PAL-3710 :When the text is selected, right-clicking on the mouse displays a pop-up with spell check.
            CommonFunctions.SetupSpellChecker(this.txtAutoSI);
            CommonFunctions.SetupSpellChecker(this.txtAutoSO);
            CommonFunctions.SetupSpellChecker(this.txtAutoQuotes);
            CommonFunctions.SetupSpellChecker(this.txtAutoPI);
            CommonFunctions.SetupSpellChecker(this.txtAutoPO);
            CommonFunctions.SetupSpellChecker(this.txtAutoRQ);
            CommonFunctions.SetupSpellChecker(this.txtAutoSMSInv);
            CommonFunctions.SetupSpellChecker(this.txtAutoSMSQuote);
            CommonFunctions.SetupSpellChecker(this.txtAutoSMSSO);
            //PAL-3710
            companyOptionsViewModel = new CompanyOptionsViewModel();
            // DataContext is set after InitializeComponent, so the XAML bindings resolve against
            // this view model instance.
            this.DataContext = companyOptionsViewModel;
            // Each subscription lets the view model ask the window for UI work. For the handlers
            // that return bool, the view model gets the handler's answer back.
            companyOptionsViewModel.EventOpenCustomerPickerForm += CompanyOptionsViewModel_EventOpenCustomerPickerForm;
            companyOptionsViewModel.eventCloseCompanyOption += CompanyOptionsViewModel_eventCloseCompanyOption;
            companyOptionsViewModel.EventOpenInvLocationPickerForm += CompanyOptionsViewModelEventOpenInvLocationPickerForm;
            companyOptionsViewModel.EventOpenBinInvLocationPickerForm += CompanyOptionsViewModelEventOpenBinInvLocationPickerForm;
            companyOptionsViewModel.EventGridLastrowFocus += CompanyOptionsViewModel_EventGridLastrowFocus; ;
            companyOptionsViewModel.EventOpenNegStockItemsForm += CompanyOptionsViewModel_EventOpenNegStockItemsForm;
            companyOptionsViewModel.EventOpenItemDescriptionForm += CompanyOptionsViewModel_EventOpenItemDescriptionForm;
            companyOptionsViewModel.EventOpenESDRegisterSetupForm += CompanyOptionsViewModel_EventOpenESDRegisterSetupForm;
            companyOptionsViewModel.EventUpdateProgressStatus += CompanyOptionsViewModel_EventUpdateProgressStatus;
            // This pair is used in order: the open event creates the dialog, then update events
            // set its text and finally close it.
            companyOptionsViewModel.EvenOpentProgressStatus += CompanyOptionsViewModel_EvenOpentProgressStatus;

        }

        private void ChkActivateMobileAPI_Checked(object sender, RoutedEventArgs e)
        {
            // Convert.ToBoolean turns a null IsChecked into false, so an indeterminate box
            // disables all three mobile API controls.
            if (Convert.ToBoolean(chkActivateMobileAPI.IsChecked))
            {
                companyOptionsViewModel.IsMobileAPIActivateButtonEnabled = true;
                companyOptionsViewModel.IsMobileAPIDeactivateButtonEnabled = true;
                companyOptionsViewModel.IsMobileAPIKeyEnabled = true;
            }
            else
            {
                companyOptionsViewModel.IsMobileAPIActivateButtonEnabled = false;
                companyOptionsViewModel.IsMobileAPIDeactivateButtonEnabled = false;
                companyOptionsViewModel.IsMobileAPIKeyEnabled = false;
            }
        }

        /// <summary>
        /// Show is modeless, so the caller continues while the dialog is visible. Owner and Topmost
        /// keep the dialog above this window. Any exception is ignored and the window carries on
        /// without a dialog.
        /// </summary>
        private void CompanyOptionsViewModel_EvenOpentProgressStatus()
        {
            try
            {
                this._progressDialog = new ProgressDialog();
                this._progressDialog.Topmost = true;
                this._progressDialog.Owner = this;
                this._progressDialog.Show();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Non-empty text becomes the dialog's status. A null or empty string is the signal to
        /// close the dialog.
        /// </summary>
        private void CompanyOptionsViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            try
            {
                if (!string.IsNullOrEmpty(progressDialog))
                {


                    // DoEvents runs pending window messages before and after the status change, so
                    // the new text can be drawn while work continues on the UI thread.
                    System.Windows.Forms.Application.DoEvents();
                    if (this._progressDialog != null)
                    {
                        this._progressDialog.SetStaus(progressDialog);
                    }
                    System.Windows.Forms.Application.DoEvents();
                }
                else
                {
                    if (this._progressDialog != null)
                        this._progressDialog.Close();
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Open Item description builder form for edit description label
        /// </summary>
        private void CompanyOptionsViewModel_EventOpenItemDescriptionForm()
        {
            try
            {
                ItemDescriptionBuilderDescriptionsViewModel vm = new ItemDescriptionBuilderDescriptionsViewModel();
                vm.LabelName = companyOptionsViewModel.SelectedItemDescriptionEntity.Description;
                // The label name is kept before the dialog opens because the user can rename it
                // there. Rows under both the old and the new name are removed afterwards.
                string originalLabelName = vm.LabelName;
                vm.OldLabelName = companyOptionsViewModel.SelectedItemDescriptionEntity.DescriptionOLD;  // MIG-417
                // Builds a new collection holding only the dropdown rows for the selected label.
                // The list is new, but the entity objects are the same ones held by the view
                // model.
                vm.DescriptionsEntities = new ObservableCollection<Entities.InvItemDescriptionEntity>(companyOptionsViewModel.ItemDescriptionDropdownEntities.Where(x => x.LabelValue == companyOptionsViewModel.SelectedItemDescriptionEntity.Description).ToList());
                vm.BlankRowForFieldTypeDetails();
                var frm = new ItemDescriptionBuilderDescriptions(vm);
                frm.ShowDialog();
                if (vm.IsOk)
                {
                    // The loop runs backwards so that Remove does not shift rows not yet visited.
                    // Example: labels [A,B,A] with A selected: i=2 is removed, i=1 is kept, i=0 is
                    // removed.
                    for (int i = companyOptionsViewModel.ItemDescriptionDropdownEntities.Count - 1; 0 <= i; i--)
                    {
                        if (companyOptionsViewModel.ItemDescriptionDropdownEntities[i].LabelValue == vm.LabelName || companyOptionsViewModel.ItemDescriptionDropdownEntities[i].LabelValue == originalLabelName)
                        {
                            companyOptionsViewModel.ItemDescriptionDropdownEntities.Remove(companyOptionsViewModel.ItemDescriptionDropdownEntities[i]);
                        }
                    }
                    // Rows with a blank description are dropped. Every remaining row is stamped
                    // with the current label name and appended, which replaces the removed set.
                    List<Palladium.Entities.InvItemDescriptionEntity> temp = vm.DescriptionsEntities.Where(x => !string.IsNullOrWhiteSpace(x.Description)).ToList();
                    if (temp != null && temp.Count > 0)
                    {
                        foreach (var item in temp)
                        {
                            item.LabelValue = vm.LabelName;
                            companyOptionsViewModel.ItemDescriptionDropdownEntities.Add(item);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Returns true only when the picker closes with OK; only then is the chosen customer name
        /// copied into POSOptEntity. The view model reads this result.
        /// </summary>
        private bool CompanyOptionsViewModel_EventOpenCustomerPickerForm()
        {
            var _ViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);

            var openForm = new CustomerPicker(_ViewModel);
            if (openForm.ShowDialog() == true)
            {
                companyOptionsViewModel.POSOptEntity.CustName = _ViewModel.CustName;
                return true;
            }
            return false;
        }
        private void CompanyOptionsViewModel_eventCloseCompanyOption()
        {
            // The values are stored before Close, while the view model's state is still in place.
            SetCommonVariables.SetVariablesValue();//ABDHE-52
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaches the handlers attached in the constructor before the base close logic runs.
            companyOptionsViewModel.EventOpenCustomerPickerForm -= CompanyOptionsViewModel_EventOpenCustomerPickerForm;
            companyOptionsViewModel.eventCloseCompanyOption -= CompanyOptionsViewModel_eventCloseCompanyOption;
            companyOptionsViewModel.EventOpenInvLocationPickerForm -= CompanyOptionsViewModelEventOpenInvLocationPickerForm;
            companyOptionsViewModel.EventOpenBinInvLocationPickerForm -= CompanyOptionsViewModelEventOpenBinInvLocationPickerForm;
            companyOptionsViewModel.EventGridLastrowFocus -= CompanyOptionsViewModel_EventGridLastrowFocus;
            companyOptionsViewModel.EventOpenNegStockItemsForm -= CompanyOptionsViewModel_EventOpenNegStockItemsForm;
            companyOptionsViewModel.EventOpenItemDescriptionForm -= CompanyOptionsViewModel_EventOpenItemDescriptionForm;
            companyOptionsViewModel.EventOpenESDRegisterSetupForm -= CompanyOptionsViewModel_EventOpenESDRegisterSetupForm;
            base.OnClosing(e);
        }
        private void CompanyOptionsViewModelEventOpenBinInvLocationPickerForm()
        {
            try
            {
                // The type is resolved by name at run time. If it is not found, nothing happens.
                Type selectworker = CommonFunction.GetPalladiumWinForm("clWPFOptions");

                if (selectworker != null)
                {
                    object s = Activator.CreateInstance(selectworker);
                    MethodInfo method = selectworker.GetMethod("OpenBinPicker");
                    if (method != null)
                    {
                        // OpenBinPicker is called through reflection and receives the current
                        // location. A null or empty result leaves the bin location unchanged, and
                        // any failure is shown in the error dialog.
                        object result = method.Invoke(s, new object[] { companyOptionsViewModel.CoOptEntity.ManPromtekLoc });
                        if (result != null && result.ToString() != string.Empty)
                        {
                            companyOptionsViewModel.CoOptEntity.ManPromtekBinLoc = result.ToString();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void CompanyOptionsViewModelEventOpenInvLocationPickerForm()
        {
            // The constructor arguments are passed as given. The picker's selected location is
            // read only when the dialog returns true.
            var vm = new InvLocationPickerViewModel("", true, 4);
            var frm = new InvLocationPicker(vm);
            if (frm.ShowDialog() == true)
            {
                companyOptionsViewModel.CoOptEntity.ManPromtekLoc = vm.SelectedLocationEntity.Location;
                // The bin is cleared when the location changes, so a bin chosen for the previous
                // location is not kept.
                companyOptionsViewModel.CoOptEntity.ManPromtekBinLoc = string.Empty;
                companyOptionsViewModel.ManPromtekBinLocRead = true;
            }
        }
        private void TextEdit_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // Marking Space as handled stops the edit from ever receiving a typed space.
            if (e.Key == Key.Space)
            {
                e.Handled = true;
            }
        }
        private void TableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // Negative row handles, such as a new-item or group row in the DevExpress grid, are
            // skipped. Only real data rows are checked.
            if (BinBagData.FocusedRowHandle < 0) return;
            if (companyOptionsViewModel.CheckDuplicateCode(this.BinBagData.FocusedRowHandle))
            {
                // A new row is added only when CheckDuplicateCode returns true for the focused
                // row.
                companyOptionsViewModel.ValidateGridAddNewIfNeeded();
            }
        }

        private bool CompanyOptionsViewModel_EventGridLastrowFocus()
        {
            // Moves grid focus to the last row. The handler always returns true to the view model.
            BagGrid.View.MoveLastRow();
            return true;
        }

        private void CompanyOptionsViewModel_EventOpenNegStockItemsForm()
        {
            // Opens a modal dialog with a fresh view model. Nothing is read back from it
            // afterwards.
            NegativeStockItems ni = new NegativeStockItems(new Palladium.ViewModels.ControlPanel.NegativeStockItemsViewModel());

            ni.ShowDialog();
        }

        private void CheckEdit_Checked(object sender, RoutedEventArgs e)
        {
            //MIG-165

            if (companyOptionsViewModel.CoOptEntity.ARLaybySO==true)
            {
                System.Windows.MessageBox.Show("You cannot Deactivate this setting while Lay-By’s are Active", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                companyOptionsViewModel.CoOptEntity.IsAllowReceiptOnSalesOrder = true;
            }
        }

        private void CheckEdit_Checked_1(object sender, RoutedEventArgs e)
        {
            //MIG-165

            if (companyOptionsViewModel.CoOptEntity.IsAllowReceiptOnSalesOrder == false)
            {
                companyOptionsViewModel.CoOptEntity.IsAllowReceiptOnSalesOrder = true;
                System.Windows.MessageBox.Show("Activating Lay-By's will also Activate the Allow Receipt Processing to Sales Orders/Lay-By's/Credit Requests Setting", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
        }
       
        private void ItemDescTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            try
            {
                // The view model's row upkeep runs after every cell change in the description
                // grid.
                companyOptionsViewModel.BlankRowForFieldTypeDetails();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void GridColumn_Validate(object sender, GridCellValidationEventArgs e)
        {
            try
            {
                // Unchanged values return at once, so keeping a label's own name is not reported
                // as a duplicate of itself.
                if (Convert.ToString(e.Value) == Convert.ToString(e.CellValue))
                {
                    return;
                }
                // The comparison ignores case. Example: entering "colour" when a row already holds
                // "Colour" marks the cell invalid.
                if (companyOptionsViewModel.ItemDescriptionEntities.Where(x => x.Description.ToLower() == Convert.ToString(e.Value).ToLower()).Count() > 0)
                { e.IsValid = false; }

                if (!e.IsValid)
                {
                    e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical;
                    e.ErrorContent = "This Label is Already Exists.";
                }
                else
                {
                    Entities.InvItemDescriptionEntity InvDescEntity = e.Row as Entities.InvItemDescriptionEntity;
                    // When a blank row gets its first label, its order is reset to 0.
                    if (string.IsNullOrWhiteSpace(InvDescEntity.Description) && !string.IsNullOrWhiteSpace(Convert.ToString(e.Value)))
                        InvDescEntity.DescriptionOrder = 0;
                    string strOldValue = Convert.ToString(e.CellValue);
                    string strNewValue = Convert.ToString(e.Value);
                    // Renaming a label carries the new name to every dropdown entry under the old
                    // one. Example: renaming "Size" to "Dimension" relabels all entries marked
                    // "Size". ToList takes a snapshot before the loop changes LabelValue.
                    foreach (var item in companyOptionsViewModel.ItemDescriptionDropdownEntities.Where(x => x.LabelValue == strOldValue).ToList())
                    {
                        item.LabelValue = strNewValue;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void DisplayOrder_Validate(object sender, GridCellValidationEventArgs e)
        {
            try
            {
                Entities.InvItemDescriptionEntity InvDescEntity = e.Row as Entities.InvItemDescriptionEntity;
                // Rows without a description are not checked, so empty rows never demand an order.
                if (string.IsNullOrWhiteSpace(InvDescEntity.Description))
                {
                    return;
                }
                // A cleared order on a labelled row is rejected with a critical error.
                if (e.Value == null)
                {
                    e.IsValid = false;
                }
                if (!e.IsValid)
                {
                    e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical;
                    e.ErrorContent = "Please enter the order.";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Both this handler and the key change handler recompute whether activation can be
        /// validated.
        /// </summary>
        private void RbtnUserTrackingActivate_Checked(object sender, RoutedEventArgs e)
        {
            //PALL02-2185 - Adding middle validations for key and password.
            CanActiveValidate();
        }
        private void chkEmailOAuth_Checked(object sender, RoutedEventArgs e)
        {
            // While OAuth is checked, the SMTP server, SMTP authentication and port fields are
            // disabled. A null IsChecked enables them.
            if (chkEmailOAuth.IsChecked == true)
            {
                txtSMTP.IsEnabled = false;
                chkSMTPAuth.IsEnabled = false;
                txtPortNumber.IsEnabled = false;
            }
            else
            {
                txtSMTP.IsEnabled = true;
                chkSMTPAuth.IsEnabled = true;
                txtPortNumber.IsEnabled = true;
            }
        }
        private void TxtMobisalesKey_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            //PALL02-2185 - Adding middle validations for key and password.
            CanActiveValidate();
        }
        /// <summary>
        /// PALL02-2185 - Adding middle validations for key and password.
        /// </summary>
        private void CanActiveValidate()
        {
            // With Activate checked, the flag is true only when both the key and the password are
            // non-blank. Example: a key with an empty password gives false.
            if (rbtnUserTrackingActivate.IsChecked == true)
            {
                if (!string.IsNullOrWhiteSpace(companyOptionsViewModel.CoOptEntity.UserTrackingMobisalesKey)
                    && !string.IsNullOrWhiteSpace(companyOptionsViewModel.CoOptEntity.MobisalesActivationPassword))
                { companyOptionsViewModel.CoOptEntity.CanActiveValidate = true; }
                else
                { companyOptionsViewModel.CoOptEntity.CanActiveValidate = false; }
            }
            // Deactivate always clears the flag. If neither button is checked, the flag keeps its
            // previous value.
            if (rbtnUserTrackingDeactivate.IsChecked == true)
            {
                companyOptionsViewModel.CoOptEntity.CanActiveValidate = false;
            }
        }

        private void CompanyOptionsViewModel_EventOpenESDRegisterSetupForm()
        {
            // The selected country is compared with the enum member's name, because
            // Convert.ToString on an enum returns the name. Each match opens its own modal
            // configuration dialog, and any other country opens nothing.
            if (companyOptionsViewModel.SelectedESDCountry == Convert.ToString((CountryTeleCodesEnum)CountryTeleCodesEnum.Zambia))//// PAL-4065-main
            {
                var frm = new Palladium.ControlPanel.CompanySetup.ZambiaEFDRegisterConfig();
                frm.ShowDialog();
            }
            else if (companyOptionsViewModel.SelectedESDCountry == Convert.ToString((CountryTeleCodesEnum)CountryTeleCodesEnum.Kenya))//// PAL-4065-main
            {
                var frm = new Palladium.ControlPanel.CompanySetup.KenyaEFDRegisterConfig();
                frm.ShowDialog();
            }
            else if (companyOptionsViewModel.SelectedESDCountry == Convert.ToString((CountryTeleCodesEnum)CountryTeleCodesEnum.Uganda))//// PAL-4065-main-FB-ESD-Reg-UGANDA
            {
                var frm = new Palladium.ControlPanel.CompanySetup.UgandaEFRISRegisterConfig();
                frm.ShowDialog();
            }

        }
    }
}
