/*
 * Handles the general-ledger transaction-history step of the import wizard.
 * LoadWizardGLControlAccounts creates a fresh PastelConvGLTransactionsEntity and picks default AR
 * and AP control accounts from the first ledger-parameter row. GLTransHistSelectionChanged reads
 * that same row again to set the date labels, the date bounds and the entity's dates for the
 * "Current" or "History" choice. CheckWizardImportGLHistCompleted runs after each of these and
 * after date edits, and it controls whether the import button is enabled. ImportGLHistory turns
 * the choice into a GL type, runs preparation calls, sends one request to the repository and moves
 * the wizard buttons to a finished state.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using System.Linq;
using System.Collections.ObjectModel;
using Palladium.Common.Helpers;
using System.Threading.Tasks;
using Palladium.CustomControls;
using System.Windows;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {

        #region Methods

        /// <summary>
        /// The result is true only when every enabled step's count check passes; the first failing
        /// step returns false. With no step enabled it is false. A null count compares as not greater than
        /// zero, so it gives false.
        /// </summary>
        private async Task<bool> CheckMasterfilesImported()
        {
            bool result = false;

            // The flags are checked in a fixed order: GL accounts, customers, vendors, inventory.
            // Each repository count is awaited only if its flag is set, so the first failure skips
            // every later query.
            if (PastelConvStepsEntity.GLAccounts)
            {
                int? accountsCount = await _importPastelConvWizarddb.GetAccountsCount();

                if (accountsCount > 0)
                {
                    result = true;
                }
                else
                {
                    return false;
                }
            }

            if (PastelConvStepsEntity.Customers)
            {
                int? customerCount = await _importPastelConvWizarddb.GetCustomerCount();

                if (customerCount > 0)
                {
                    result = true;
                }
                else
                {
                    return false;
                }
            }

            if (PastelConvStepsEntity.Vendors)
            {
                int? vendorCount = await _importPastelConvWizarddb.GetVendorsCount();

                if (vendorCount > 0)
                {
                    result = true;
                }
                else
                {
                    return false;
                }
            }

            if (PastelConvStepsEntity.Inventory)
            {
                int? inventoryCount = await _importPastelConvWizarddb.GetInventoryCountByType();

                if (inventoryCount > 0)
                {
                    result = true;
                }
                else
                {
                    return false;
                }
            }

            return result;
        }

        private async void GLTransHistSelectionChanged()
        {
            try
            {
                // Clears any message from an earlier import so it is not shown for the new choice.
                MsgImportGLTranHist = "";

                ObservableCollection<UtilityPervLedgerParameterEntity> UtilityPervLedgerParameterList = new ObservableCollection<UtilityPervLedgerParameterEntity>(await _importPastelConvWizarddb.GetUtilityPervLedgerParameterList());

                // These four start as non-null default(DateTime) values, not null. When the
                // parameter list is empty they keep that value, and it flows into the bounds and
                // the entity dates below.
                Nullable<DateTime> lYearBegan = new Nullable<DateTime>(default(DateTime));
                Nullable<DateTime> lYearEnds = new Nullable<DateTime>(default(DateTime));
                Nullable<DateTime> llYearBegan = new Nullable<DateTime>(default(DateTime));
                Nullable<DateTime> llYearEnds = new Nullable<DateTime>(default(DateTime));

                // Only the first parameter row is read; any further rows are ignored.
                if (UtilityPervLedgerParameterList.Count > 0)
                {
                    lYearBegan = UtilityPervLedgerParameterList[0].PerStartThis01;
                    lYearEnds = UtilityPervLedgerParameterList[0].PerEndThis12;
                    llYearBegan = UtilityPervLedgerParameterList[0].PerStartLast01;
                    llYearEnds = UtilityPervLedgerParameterList[0].PerEndLast12;
                }

                // These are the starting bounds: minimum PL_MinDate and maximum the end of this
                // year. They stay in force for any selection other than the two strings below.
                // "Current" raises only the minimums, while "History" replaces all four bounds.
                YearBeganMinValue = new Nullable<DateTime>(SystemVariables.PL_MinDate);
                YearEndsMinValue = new Nullable<DateTime>(SystemVariables.PL_MinDate);
                YearBeganMaxValue = lYearEnds;
                YearEndsMaxValue = lYearEnds;

                // The comparison is an exact string match. Any other value, including an empty
                // one, leaves the labels and the entity dates as they were.
                if (PastelConvGLTransactionsEntity.Selection == "Current")
                {
                    YearBeganContent = "Current Year Began:";
                    YearEndsContent = "Current Year Ends:";
                    YearBeganMinValue = lYearBegan;
                    YearEndsMinValue = lYearBegan;
                    // The current-year dates are stored in the fields named LastYear.
                    // ImportGLHistory sends these fields as StartDate and LastDate whichever
                    // choice is made.
                    PastelConvGLTransactionsEntity.LastYearBegan = lYearBegan;
                    PastelConvGLTransactionsEntity.LastYearEnd = lYearEnds;
                }
                else if (PastelConvGLTransactionsEntity.Selection == "History")
                {
                    YearBeganContent = "Last Year Began:";
                    YearEndsContent = "Last Year Ends:";
                    YearBeganMinValue = llYearBegan;
                    YearEndsMinValue = llYearBegan;
                    YearBeganMaxValue = llYearEnds;
                    YearEndsMaxValue = llYearEnds;
                    PastelConvGLTransactionsEntity.LastYearBegan = llYearBegan;
                    PastelConvGLTransactionsEntity.LastYearEnd = llYearEnds;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Placed in finally so the import button state is recomputed even after an error.
                CheckWizardImportGLHistCompleted();
            }
        }

        private void YearDateValueChanged()
        {
            // A date edit clears the previous result message and re-runs the enable check.
            MsgImportGLTranHist = "";

            CheckWizardImportGLHistCompleted();
        }

        public async void ImportGLHistory()
        {
            // Maps the choice to a type: "Current" gives 0 and "History" gives 1. Only 0 takes the
            // Current preparation branch below; every other value takes the else branch.
            int lGLType = -1;

            if (PastelConvGLTransactionsEntity.Selection == "Current")
            {
                lGLType = 0;
            }
            else if (PastelConvGLTransactionsEntity.Selection == "History")
            {
                lGLType = 1;
            }

            // Cancel stays disabled while the import runs. Every catch and the final finally turn
            // it back on.
            IsCancelButtonEnabled = false;

            MsgImportGLTranHist = "";

            // Visibility is set through a string property, so the value must be a valid Visibility
            // name.
            SkipButtonVisibility = "Hidden";

            if (lGLType == 0)
            {
                // Current

                try
                {
                    await _importPastelConvWizarddb.SaveAccountLY();

                    int? LinkedAccLYCount = await _importPastelConvWizarddb.GetLinkedAccountsCount();

                    // The count is a nullable int, and null != 0 is true. So a null count also
                    // runs UpdateTenderTypesPastel, and only an exact zero skips it.
                    if (LinkedAccLYCount != 0)
                    {
                        await _importPastelConvWizarddb.UpdateTenderTypesPastel();
                    }
                }
                catch (Exception ex)
                {
                    IsCancelButtonEnabled = true;
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
            }
            else
            { // History
                try
                {
                    await _importPastelConvWizarddb.SaveAccountLY();

                    // The returned count is not used here. Only the call itself and any exception
                    // it throws affect the flow.
                    await _importPastelConvWizarddb.GetLinkedAccountsLYCount();
                }
                catch (Exception ex)
                {
                    IsCancelButtonEnabled = true;
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
            }

            // The import does not run after a failure in the preparation step above, because that
            // catch returns.
            try
            {

                // Built from state set by earlier methods. The dates come from
                // GLTransHistSelectionChanged, or from the load defaults if the choice was never
                // changed. The control accounts are the GL numbers stored in the dropdown items.
                ImportGLTransHistoryEntity importGLTransHistory = new ImportGLTransHistoryEntity()
                {
                    GLType = lGLType,
                    StartDate = PastelConvGLTransactionsEntity.LastYearBegan,
                    LastDate = PastelConvGLTransactionsEntity.LastYearEnd,
                    APControlAcc = PastelConvGLTransactionsEntity.APDropDownItem,
                    ARControlAcc = PastelConvGLTransactionsEntity.ARDropDownItem,
                    UserName = CommonProperties.PL_oCurrentUser.UserName,
                    UtilityAccountEntitiesParam = this.UtilityAccountEntities,
                    PLHomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode
                };

                string strReturn = await _importPastelConvWizarddb.ImportGLTransHistory(importGLTransHistory);

                // A non-empty return string is shown to the user. The wizard still moves to its
                // finished state afterwards.
                if (!String.IsNullOrEmpty(strReturn))
                {
                    MessageBox.Show(strReturn);
                }

                // Import and Previous are turned off so the step cannot be run twice. Next is
                // enabled only when the customer-invoices step was selected.
                IsImportGLTranHistEnabled = false;
                IsPreviousButtonEnabled = false;
                IsNextButtonEnabled = PastelConvStepsEntity.CustomerInvoices ? true : false;

                // Marks this step as done and turns Cancel into the wizard's Finish button.
                WizGLTranHist = true;
                CancelButtonContent = "Finish";
                Status = string.Empty;
            }
            catch (Exception ex)
            {
                IsCancelButtonEnabled = true;
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs on success too, so Cancel ends up enabled on every path out of the try.
                IsCancelButtonEnabled = true;
            }
        }

        private async void LoadWizardGLControlAccounts()
        {
            try
            {
                // Fills the selection options before the entity that holds the chosen value is
                // replaced below.
                GetGLSelectionList();

                // Creates two separate collections from the same source, so each dropdown has its
                // own list. Both lists still share the same account objects.
                UtilityAccountEntitiesAccountsPayable = new ObservableCollection<UtilityAccountEntity>(this.UtilityAccountEntities);
                UtilityAccountEntitiesAccountsReceivable = new ObservableCollection<UtilityAccountEntity>(this.UtilityAccountEntities);

                IEnumerable<UtilityPervLedgerParameterEntity> listUtilityPervLedgerParameterList = await _importPastelConvWizarddb.GetUtilityPervLedgerParameterList();

                ObservableCollection<UtilityPervLedgerParameterEntity> UtilityPervLedgerParameterList = new ObservableCollection<UtilityPervLedgerParameterEntity>(listUtilityPervLedgerParameterList);

                // Replacing the entity throws away any earlier selection, control accounts and
                // dates.
                PastelConvGLTransactionsEntity = new PastelConvGLTransactionsEntity();

                if (UtilityPervLedgerParameterList.Count > 0)
                {
                    // Both sides go through Convert.ToInt32, so the GL numbers are compared as
                    // integers. A value that cannot be converted throws and lands in the catch
                    // below. FirstOrDefault takes the first match, or null, in which case the AR
                    // defaults stay unset.
                    UtilityAccountEntity lPPGLAccountAR = this.UtilityAccountEntities.Where(a => Convert.ToInt32(a.PPGLNumber) == Convert.ToInt32(UtilityPervLedgerParameterList[0].SalesAcc)).FirstOrDefault();

                    if (lPPGLAccountAR != null)
                    {
                        this.SelectedUtilityAccountEntityAccountsReceivable = lPPGLAccountAR;
                        // The item keeps the GL number that is sent to the import. The text keeps
                        // the description that CheckWizardImportGLHistCompleted tests for
                        // emptiness.
                        PastelConvGLTransactionsEntity.ARDropDownItem = lPPGLAccountAR.GLNumber;
                        PastelConvGLTransactionsEntity.ARDropDownText = lPPGLAccountAR.PPDesc;
                    }

                    // Works the same way as the AR lookup, but matches the PurchAcc field of the
                    // same row.
                    UtilityAccountEntity lPPGLAccountAP = this.UtilityAccountEntities.Where(a => Convert.ToInt32(a.PPGLNumber) == Convert.ToInt32(UtilityPervLedgerParameterList[0].PurchAcc)).FirstOrDefault();

                    if (lPPGLAccountAP != null)
                    {
                        this.SelectedUtilityAccountEntityAccountsPayable = lPPGLAccountAP;
                        PastelConvGLTransactionsEntity.APDropDownItem = lPPGLAccountAP.GLNumber;
                        PastelConvGLTransactionsEntity.APDropDownText = lPPGLAccountAP.PPDesc;
                    }
                }

                // Both dates are set to the same fixed day. GLTransHistSelectionChanged replaces
                // them with the ledger-parameter dates once a choice is made.
                PastelConvGLTransactionsEntity.LastYearBegan = new DateTime(2007, 6, 11);
                PastelConvGLTransactionsEntity.LastYearEnd = new DateTime(2007, 6, 11);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs in finally so the import button reflects the new entity even if loading
                // failed partway.
                CheckWizardImportGLHistCompleted();
            }
        }

        private void CheckWizardImportGLHistCompleted()
        {
            try
            {
                // Each guard disables the import and returns early. The order is selection, then
                // AP text, then AR text. The button is enabled only when none of the three is an
                // empty string.
                if (PastelConvGLTransactionsEntity.Selection == "")
                {
                    IsImportGLTranHistEnabled = false;

                    return;
                }

                if (PastelConvGLTransactionsEntity.APDropDownText == "")
                {
                    IsImportGLTranHistEnabled = false;

                    return;
                }

                if (PastelConvGLTransactionsEntity.ARDropDownText == "")
                {
                    IsImportGLTranHistEnabled = false;

                    return;
                }

                IsImportGLTranHistEnabled = true;

            }
            catch (Exception ex)
            {
                // Any error while checking leaves the import disabled.
                IsImportGLTranHistEnabled = false;
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void GetGLSelectionList()
        {
            // Rebuilds the option list from the descriptions that
            // CommonFunctions.GetListOfDescription returns for the GLSelectionList type. The
            // "Current" and "History" tests above compare against those strings.
            GLSelectionList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<GLSelectionList>());
        }

        #endregion
    }
}
