/*
 * Imports tax codes from the loaded tax code entities into the database through the wizard
 * repository, showing progress in the status bar and adding a summary line to the masterfile
 * import message. Before each insert, the text status and journal description are turned into
 * integer codes. Payment terms are loaded either from terms already saved in the utility steps or
 * from the source company data. The terms check then enables Next only when no term is blank or
 * WizTerms is set, and it runs after every load attempt, including failed ones.
 */
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;

using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository.ControlPanel;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        private async Task ImportTaxCodes()
        {
            try
            {
                // With no tax codes there is no summary line, but WizTaxCodeImported is still set
                // to true further down.
                if (TaxCodesEntities.Count > 0)
                {
                    int TaxCodeCount = TaxCodesEntities.Count;
                    int TaxCodeImportedCount = 0;
                    StatusBarValue = 0;
                    // Progress counts every entity, skipped duplicates included, so StatusBarValue
                    // reaches the maximum even when TaxCodeImportedCount ends up lower.
                    StatusBarMaximum = TaxCodeCount;

                    foreach (TaxCodesEntity data in TaxCodesEntities)
                    {
                        StatusBarValue += 1;
                        Status = "Importing Tax Code (" + StatusBarValue + ") of (" + TaxCodeCount + ")";

                        try
                        {
                            // Any status other than the three listed stays 0, the same as Taxable.
                            int AllowCashbook = 0;
                            switch (data.Status)
                            {
                                case "Taxable":  AllowCashbook = 0; break;
                                case "Exempt": AllowCashbook = 2; break;
                                case "Non-Taxable": AllowCashbook = 1; break;
                            }

                            // The tax name and the AP and AR accounts come from the one mapping
                            // entity and are shared by every code; only the per-code fields change
                            // between calls.
                            await _importPastelConvWizarddb.ImportTaxCodes(
                                    PastelConvMapTaxCodeEntity.TaxName,
                                    mSysFunctions.GetAccountNumber(PastelConvMapTaxCodeEntity.AccountAP),
                                    mSysFunctions.GetAccountNumber(PastelConvMapTaxCodeEntity.AccountAR),
                                    data.TaxCode,
                                    data.TaxName,
                                    FetchAllowedJournal(data.Journals),
                                    AllowCashbook,
                                    data.Rate,
                                    data.Included,
                                    data.Refundable);

                            TaxCodeImportedCount += 1;
                        }
                        catch (SqlException ex)
                        {
                            // A duplicate-key error is ignored and not counted, so a rerun skips
                            // codes that already exist. Any other error goes to the outer catch,
                            // which ends the loop and leaves WizTaxCodeImported unset.
                            if (ex.Number != 2627) // 2627 - Unique Constraint Error
                                throw ex;
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }

                    MsgImportMasterfiles = MsgImportMasterfiles +
                        "Imported (" + TaxCodeImportedCount + ") of (" + TaxCodeCount + ") Tax Codes" + Environment.NewLine;
                }

                // This is reached only if no exception escaped the loop.
                WizTaxCodeImported = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Any description not listed, null included, maps to -1.
        /// </summary>
        private int FetchAllowedJournal(string desc)
        {
            switch (desc)
            {
                case "All Journals": return 0;
                case "Sales Journals": return 1;
                case "Purchase Journals": return 2;
                default: return -1;
            }
        }

        /// <summary>
        /// Because this is async void, callers cannot await it or see its errors, so failures are
        /// shown here.
        /// </summary>
        private async void LoadWizardMapTerms()
        {
            try
            {
                IEnumerable<UtilityTermsEntity> utilityTerms;

                int UtilityTermsCount = await _importPastelConvWizarddb.GetUtilityTermsCount();

                // Terms saved in the utility steps take precedence over the source data.
                if(UtilityTermsCount > 0)
                {
                    WizTermsDataContent = "Data Loaded From Utility Steps";
                    utilityTerms = await _importPastelConvWizarddb.GetUtilityTermsList();
                                        
                    UtilityTermsEntities = new ObservableCollection<UtilityTermsEntity>(utilityTerms);
                }
                else
                {
                    WizTermsDataContent = "Data Loaded From Pastel Partner";
                    utilityTerms = await _importPastelConvWizarddb.GetUtilityTerms();
                                                           
                    UtilityTermsEntities = new ObservableCollection<UtilityTermsEntity>(utilityTerms);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                CheckWizardMapTermsCompleted();
            }
        }

        private void CheckWizardMapTermsCompleted()
        {
            try
            {
                // When WizTerms is true, blank terms are not checked at all.
                if (!WizTerms)
                {
                    // For example, three terms with one blank Term give a count of 1, so Next is
                    // disabled.
                    int terms =
                    (
                        from entity in UtilityTermsEntities
                        where String.IsNullOrWhiteSpace(entity.Term)
                        select entity
                    ).Count();

                    if (terms > 0)
                        IsNextButtonEnabled = false;
                    else
                        IsNextButtonEnabled = true;
                }
                else
                    IsNextButtonEnabled = true;
            }
            catch (Exception ex)
            {
                // If the check itself throws, Next stays disabled so the wizard cannot move on.
                IsNextButtonEnabled = false;
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
