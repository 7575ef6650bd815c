/*
 * Checks the integration settings on CoOptEntity before they are saved, and handles the smaller
 * control-panel actions for company options. Each validator checks fields in a fixed order and
 * stops at the first empty one: it selects the tab that holds that field, then throws
 * InvalidUserOperationException with the matching message. Picker and setup forms are opened by
 * raising events that the view handles. The bag-size grid in BinBagEntities is rebuilt after
 * loads, deletes and duplicate checks so that it ends with exactly one blank row. EasyRoster
 * settings drive whether the test-connection button is enabled and whether a successful test is on
 * record.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        /// <summary>
        /// Callback signatures the view model uses to ask the view to act, such as opening forms,
        /// focusing a grid row or reporting progress. The view model only raises them; the UI work
        /// happens in the handlers.
        /// </summary>
        public delegate bool DlgtGridLastRowFocus();

        public delegate void DlgtEventOpenESDRegisterSetupForm();

        public delegate void dlgtCompanyOption();

        public delegate void DlgtOpenProgressStatus();

        public delegate void DlgtOpenProgressStatusUpdate(string i);

        public delegate bool DlgtOpenCustomerPickerForm();

        public delegate void DlgtOpenItemDescriptionForm();

        public delegate void DlgtOpenInvLocationPickerForm();

        public delegate void DlgtOpenBinInvLocationPickerForm();

        public delegate void DlgtOpenNegStockItemsForm();

        /// <summary>
        ///     PROMTEK VALIDATION
        /// </summary>
        private void ValidationforPromptek()
        {
            // Promtek fields are only required when reading is switched on. The first empty field
            // found wins, so only one message is raised per save attempt. For example, with both
            // ManPromtekLoc and CompCode empty, only the location message is shown.
            if (CoOptEntity.IsManPromtekRead)
            {
                if (string.IsNullOrEmpty(CoOptEntity.ManPromtekLoc))
                {
                    // The tab flag is set before the throw, so the view has switched to the
                    // Manufacturing tab by the time the message appears.
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COPromtekLocEnter);
                }
                if (string.IsNullOrEmpty(CoOptEntity.ManPromtekBinLoc))
                {
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COPromtekBinLocEnter);
                }
                if (string.IsNullOrEmpty(CoOptEntity.CompCode))
                {
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COComCodeEnter);
                }
                if (string.IsNullOrEmpty(CoOptEntity.PalladiumFTPPath))
                {
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COPalladiumFTPPathEnter);
                }
                if (string.IsNullOrEmpty(CoOptEntity.PalladiumFTPUserID))
                {
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COPalladiumFTPUserIdEnter);
                }
                if (string.IsNullOrEmpty(CoOptEntity.PalladiumFTPPassword))
                {
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COPalladiumFTPPasswordEnter);
                }
                if (string.IsNullOrEmpty(CoOptEntity.PromtekFTPPath))
                {
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COPromtekFTPPathEnter);
                }
                if (string.IsNullOrEmpty(CoOptEntity.PromtekFTPUserID))
                {
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COPromtekFTPUserIdEnter);
                }
                if (string.IsNullOrEmpty(CoOptEntity.PromtekFTPPassword))
                {
                    IsManufacturingTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COPromtekFTPPasswordEnter);
                }
            }
        }

        /// <summary>
        ///     VECTHA INTEGRATION VALIDATION
        /// </summary>
        private void ValidateVectaIntegration()
        {
            // Same first-empty-wins pattern for the Vecta FTP settings, pointing the user at the
            // receivables tab.
            if (CoOptEntity.IsVectaRead)
            {
                if (string.IsNullOrEmpty(CoOptEntity.VectaFTPPath))
                {
                    IsReceivableAndWSTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COVectaFTPPath);
                }
                if (string.IsNullOrEmpty(CoOptEntity.VectaFTPUserID))
                {
                    IsReceivableAndWSTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COVectaFTPUserID);
                }
                if (string.IsNullOrEmpty(CoOptEntity.VectaFTPPassword))
                {
                    IsReceivableAndWSTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.COVectaFTPPassword);
                }
            }
        }

        /// <summary>
        ///     OAUTH VALIDATION
        /// </summary>
        private void ValidateOAuth()
        {
            if (CoOptEntity.IsOAuthEnable)
            {
                // IntAppPassword selects which credentials are required. With 0, an app password
                // is required; with 1, a client ID and secret are required. Any other value passes
                // unchecked. For example, IntAppPassword = 1 with an empty OAuthAppPassword passes
                // as long as the client ID and secret are filled in.
                if (CoOptEntity.IntAppPassword == 0 &&
                    string.IsNullOrEmpty(CoOptEntity.OAuthAppPassword))
                {
                    IsEmailTabSelected = true;
                    throw new InvalidUserOperationException(
                        SystemVariables.OAuthAppPassword);
                }
                if (CoOptEntity.IntAppPassword == 1)
                {
                    if (string.IsNullOrEmpty(CoOptEntity.OAuthClientID))
                    {
                        IsEmailTabSelected = true;
                        throw new InvalidUserOperationException(
                            SystemVariables.OAuthClientID);
                    }
                    if (string.IsNullOrEmpty(CoOptEntity.OAuthClientSecret))
                    {
                        IsEmailTabSelected = true;
                        throw new InvalidUserOperationException(
                            SystemVariables.OAuthClientSecret);
                    }
                }
            }
        }

        /// <summary>
        ///     Handling the Promtek LocationClick
        /// </summary>
        private void PromtekLocationClick()
        {
            // With no subscriber the click does nothing, so the view must attach its handler
            // before these clicks can open a picker.
            if (EventOpenInvLocationPickerForm != null)
            {
                EventOpenInvLocationPickerForm();
            }
        }

        /// <summary>
        ///     Handling the Promtek BinLocationClick
        /// </summary>
        private void PromtekBinLocationClick()
        {
            if (EventOpenBinInvLocationPickerForm != null)
            {
                EventOpenBinInvLocationPickerForm();
            }
        }

        public void NegStockItemClick()
        {
            if (EventOpenNegStockItemsForm != null)
            {
                EventOpenNegStockItemsForm();
            }
        }

        public async void AccountClassNamingConvenion()
        {
            try
            {
                // The loaded data replaces the whole collection, so bindings see a single property
                // change rather than one change per item.
                var ac = await _companyOptionsdb.GetAccountNamingConvensionData();
                AccountNamingConvensionData = new ObservableCollection<AccountNamingConCustomEntity>(ac);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void DeleteRowToolStripMenuItemClick()
        {
            if (BinBagEntities.Count < 0)
            {
                return;
            }
            // The message offers only an OK button, so the deletion below runs once it is
            // dismissed.
            MessageBox.Show(SystemVariables.DeleteSelectedBag, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Hand);
            // The database row is deleted only when a row is selected. The in-memory Remove still
            // runs with a null selection, and that Remove finds nothing unless a null item is
            // present.
            if (SelectedBinBagItem != null)
            {
                await _companyOptionsdb.DeleteBinBag((int)SelectedBinBagItem.ID);
            }
            BinBagEntities.Remove(SelectedBinBagItem);
            // Rebuilding restores the single trailing blank row and asks the view to focus it.
            ValidateGridAddNewIfNeeded();
        }

        /// <summary>
        /// As with the other loaders, a failure here is caught and shown in the error dialog
        /// instead of escaping the async void method.
        /// </summary>
        public async void GetBinBagData()
        {
            try
            {
                var ac = await _companyOptionsdb.GetBagSize();
                BinBagEntities = new ObservableCollection<OptBagSizeEntity>(ac);
                // The rebuild runs after every load so that a fresh grid also ends with a blank
                // entry row.
                ValidateGridAddNewIfNeeded();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Drops every row whose BagSize is null or empty, including the previous blank
        /// placeholder, then appends one new blank row. For example, rows "S", "", "M" become "S",
        /// "M", blank.
        /// </summary>
        public void ValidateGridAddNewIfNeeded()
        {
            if (BinBagEntities.Count != 0)
            {
                // Removals go to a copy because changing BinBagEntities while the foreach
                // enumerates it would throw InvalidOperationException.
                var updatedCollection = new ObservableCollection<OptBagSizeEntity>(BinBagEntities);
                foreach (var items in BinBagEntities)
                {
                    if (string.IsNullOrEmpty(items.BagSize))
                    {
                        updatedCollection.Remove(items);
                    }
                }
                BinBagEntities = new ObservableCollection<OptBagSizeEntity>(updatedCollection);
            }

            // The blank row is added even when the collection started empty, so an empty table
            // still offers one row for entry.
            BinBagEntities.Add(new OptBagSizeEntity());
            if (EventGridLastrowFocus != null)
            {
                EventGridLastrowFocus();
            }
        }

        /// <summary>
        /// Compares the edited row's BagSize with every other row using an ordinal, case-sensitive
        /// string.Equals. Returns false and clears the edited value on a match, or when an error is
        /// shown. For example, with rows "S", "M", "S" and row = 2, index 0 matches, so row 2 is
        /// cleared. The rebuild then removes row 2, because its BagSize is now empty.
        /// </summary>
        public bool CheckDuplicateCode(int row)
        {
            try
            {
                var count = 0;
                for (var index = 0; index < BinBagEntities.Count; index++)
                {
                    
                    // A null BagSize in the edited row never counts as a duplicate. The loop
                    // breaks at the first match, so count is only ever 0 or 1.
                    if (index != row && BinBagEntities[row].BagSize != null && string.Equals(BinBagEntities[index].BagSize,BinBagEntities[row].BagSize))
                    {
                        count++;
                        break;
                    }

                }
                if (count > 0)
                {
                    MessageBox.Show(SystemVariables.UniqueBagSize, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Hand);
                    // Clearing before the rebuild makes ValidateGridAddNewIfNeeded drop this row
                    // entirely instead of leaving the duplicate in place.
                    BinBagEntities[row].BagSize = string.Empty;
                    ValidateGridAddNewIfNeeded();
                    return false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
            return true;
        }

        private void EnabledEasyRosterTestConnectionButton()
        {
            // The button is enabled only when all four EasyRoster connection fields are non-empty;
            // any one missing disables it.
            if (!string.IsNullOrEmpty(CoOptEntity.ERDatabase) && !string.IsNullOrEmpty(CoOptEntity.ERServerName) &&
                !string.IsNullOrEmpty(CoOptEntity.ERUsername) && !string.IsNullOrEmpty(CoOptEntity.ERPassword))
            {
                IsTestConnectionButtonEnabled = true;
            }
            else
            {
                IsTestConnectionButtonEnabled = false;
            }
        }

        private void ERDatabaseUpdatecheckedChangeClick()
        {
            // With database update switched off, the button stays disabled whatever the fields
            // contain.
            if (CoOptEntity.ERDatabaseUpdate)
            {
                EnabledEasyRosterTestConnectionButton();
            }
            else
            {
                IsTestConnectionButtonEnabled = false;
            }
        }

        private void EasyRosterChangedClick()
        {
            // Any change to the connection settings clears the earlier successful test, so only a
            // new successful test sets the flag again.
            _isEasyRosterDBAuthenticate = false;
            EnabledEasyRosterTestConnectionButton();
        }

        private async void TestSettingsButtonClick()
        {
            try
            {
                // The flag becomes true only on a successful result. A failed test or any
                // exception leaves it false.
                if (await _companyOptionsdb.ERTestConnection(CoOptEntity.ERServerName, CoOptEntity.ERDatabase, CoOptEntity.ERUsername, CoOptEntity.ERPassword))
                {
                    MessageBox.Show("EasyRoster database connection authenticated successfully.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                    _isEasyRosterDBAuthenticate = true;
                }
                else
                {
                    MessageBox.Show("EasyRoster database connection is not authenticated.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                    _isEasyRosterDBAuthenticate = false;
                }
            }
            catch (Exception ex)
            {
                _isEasyRosterDBAuthenticate = false;
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OnRequisitionApprovalsCheckClick()
        {
            // Both limit flags always follow the main approvals flag, switching on and off
            // together with it.
            if (CoOptEntity.IRApprovalsEnable)
            {
                CoOptEntity.IRApprovalsDocLimitEnable = true;
                CoOptEntity.IRApprovalsEmpLimitEnable = true;
            }
            else
            {
                CoOptEntity.IRApprovalsDocLimitEnable = false;
                CoOptEntity.IRApprovalsEmpLimitEnable = false;
            }
        }

        private async void ESDRegisterSetupClick()
        {
            if (IsESDEnabled)
            {
                // Only Zambia, Kenya and Uganda lead to the setup form. Any other country, or ESD
                // being disabled, makes the click do nothing.
                if (SelectedESDCountry == CountryTeleCodesEnum.Zambia.ToString() || SelectedESDCountry == CountryTeleCodesEnum.Kenya.ToString() || SelectedESDCountry == CountryTeleCodesEnum.Uganda.ToString())
                {
                    if (SelectedESDCountry == CountryTeleCodesEnum.Kenya.ToString())
                    {
                        ObservableCollection<TaxCodeEntity> iscontainEFDList;
                        try
                        {
                            // Kenya tax codes are read through ZambiaEFDRegisterConfigDB. If
                            // loading fails, the error is shown and the form is not opened.
                            iscontainEFDList = new ObservableCollection<TaxCodeEntity>(await new ZambiaEFDRegisterConfigDB().GetAllTaxCodes());
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                            return;
                        }

                        // isDataExist is set whenever a required code is missing, and
                        // missingTaxCodes collects each missing code followed by ", ".
                        var isDataExist = false;
                        var missingTaxCodes = string.Empty;
                        // Codes A to E are checked one by one. For example, with B and D missing
                        // the text becomes "B, D, ", and the Substring below trims the last two
                        // characters to give "B, D".
                        if (iscontainEFDList.Any(x => x.TaxCode == "A") == false)
                        {
                            isDataExist = true;
                            missingTaxCodes = missingTaxCodes + "A" + ", ";
                        }
                        if (iscontainEFDList.Any(x => x.TaxCode == "B") == false)
                        {
                            isDataExist = true;
                            missingTaxCodes = missingTaxCodes + "B" + ", ";
                        }
                        if (iscontainEFDList.Any(x => x.TaxCode == "C") == false)
                        {
                            isDataExist = true;
                            missingTaxCodes = missingTaxCodes + "C" + ", ";
                        }

                        if (iscontainEFDList.Any(x => x.TaxCode == "D") == false)
                        {
                            isDataExist = true;
                            missingTaxCodes = missingTaxCodes + "D" + ", ";
                        }
                        if (iscontainEFDList.Any(x => x.TaxCode == "E") == false)
                        {
                            isDataExist = true;
                            missingTaxCodes = missingTaxCodes + "E" + ", ";
                        }

                        if (isDataExist)
                        {
                            MessageBox.Show("Please setup the Kenya Missing Tax Codes (" + missingTaxCodes.Substring(0, missingTaxCodes.Length - 2) + ") before you can Proceed.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                            // Clearing the country and disabling ESD forces the user to select and
                            // enable it again after the tax codes have been set up.
                            SelectedESDCountry = null;
                            IsESDEnabled = false;
                            return;
                        }
                    }
                    // For Zambia and Uganda, and for Kenya once all five codes exist, the view is
                    // asked to open the register setup form.
                    if (EventOpenESDRegisterSetupForm != null)
                    {
                        EventOpenESDRegisterSetupForm();
                    }
                }
            }
        }

    }
}
