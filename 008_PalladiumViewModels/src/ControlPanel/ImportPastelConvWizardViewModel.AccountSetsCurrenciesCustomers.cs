/*
 * Runs the account-set, currency and customer steps of the conversion wizard on this partial view
 * model. Each step loads rows into observable collections for the user to edit, then re-validates
 * them to switch IsNextButtonEnabled, and an import method later writes them through
 * _importPastelConvWizarddb. The import methods share StatusBarValue, StatusBarMaximum and Status
 * for progress, and each appends its summary line to MsgImportMasterfiles. The customer load reads
 * TaxCodesEntities, MapTaxCodeEntities, UtilityTermsEntities and UtilityCurrencyEntities, so those
 * collections must be filled before it runs. When a step's Wiz... flag is true, its check method
 * skips validation and enables Next.
 */
using System.Collections.ObjectModel;
using System;
using System.Linq;
using System.Threading.Tasks;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using System.Windows;
using Palladium.Common.Enums;
using System.Collections.Generic;
using NorreLio.Palladium.Common.Settings;
using System.Data.SqlClient;
using Palladium.Model;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Microsoft.Win32;
using Palladium.Common;
using Palladium.CustomControls;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        #region Account Sets

        /// <summary>
        /// Sets IsNextButtonEnabled for the account-set step. Next stays disabled while any
        /// inventory or service set lacks a required field, or while any source set is still
        /// unassigned. AssignAS calls this after every assignment.
        /// </summary>
        private void CheckWizardAccountSetsCompleted()
        {
            try
            {
                // A true WizAccountSets skips every rule below and falls through to enabling Next.
                if (WizAccountSets)
                {
                }
                else
                {
                    if (UtilityAccountSetInvEntites.Count > 0)
                    {
                        // Inventory sets need all six values, including asset and variance GL
                        // accounts. A single blank or whitespace value in any row is enough to
                        // block the step.
                        if (UtilityAccountSetInvEntites.Where(x => string.IsNullOrWhiteSpace(x.AcctSet) ||
                            string.IsNullOrWhiteSpace(x.Desc) ||
                            string.IsNullOrWhiteSpace(x.GLAsset) ||
                            string.IsNullOrWhiteSpace(x.GLRevenue) ||
                            string.IsNullOrWhiteSpace(x.GLExpCOGS) ||
                            string.IsNullOrWhiteSpace(x.GLVariance)).Count() > 0)
                        {
                            IsNextButtonEnabled = false;
                            return;
                        }
                    }

                    if (UtilityAccountSetServiceEntites.Count > 0)
                    {
                        // Service sets are checked only for code, description, revenue and
                        // cost-of-sales accounts, because ImportAccountSets fills their asset and
                        // variance with "0".
                        if (UtilityAccountSetServiceEntites.Where(x => string.IsNullOrWhiteSpace(x.AcctSet) ||
                            string.IsNullOrWhiteSpace(x.Desc) ||
                            string.IsNullOrWhiteSpace(x.GLRevenue) ||
                            string.IsNullOrWhiteSpace(x.GLExpCOGS)).Count() > 0)
                        {
                            IsNextButtonEnabled = false;
                            return;
                        }
                    }

                    // Source sets that are still waiting in the unassigned list block Next until
                    // AssignAS moves them out.
                    if (UtilityAccountSetsUnassignedEntites.Count > 0)
                    {
                        IsNextButtonEnabled = false;
                        return;
                    }
                }

                // Reached when validation was skipped or every rule passed. An empty inventory
                // list and an empty service list also pass.
                IsNextButtonEnabled = true;
            }
            catch (Exception ex)
            {
                // Any exception while checking leaves the step blocked and shows the error instead
                // of throwing.
                IsNextButtonEnabled = false;
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        /// <summary>
        /// Writes every inventory set, then every service set, one row per call. A duplicate-key
        /// row is skipped without counting, and any other failure stops the whole import. The GL
        /// fields of the collection items are overwritten in place with the converted account
        /// numbers, so the same objects end up holding the converted values.
        /// </summary>
        private async Task ImportAccountSets()
        {
            try
            {
                if (UtilityAccountSetServiceEntites.Count > 0 || UtilityAccountSetInvEntites.Count > 0)
                {
                    // The total covers both lists so that one progress bar spans both loops. For
                    // example, 3 inventory and 2 service sets give a maximum of 5.
                    var accountSetCount = UtilityAccountSetServiceEntites.Count + UtilityAccountSetInvEntites.Count;
                    var accountSetImportedCount = 0;

                    // StatusBarValue is not reset between the two loops. With 3 inventory sets,
                    // the first service set reports "(4) of (5)".
                    StatusBarValue = 0;
                    StatusBarMaximum = accountSetCount;

                    // Inventory sets are written first, with Service set to false.
                    foreach (var acct in UtilityAccountSetInvEntites)
                    {
                        StatusBarValue++;
                        Status = "Importing Account Set (" + StatusBarValue + ") of (" + accountSetCount + ")";

                        try
                        {
                            // A combobox value can carry a tab followed by more text. Only the
                            // part before the first tab is passed to
                            // mSysFunctions.GetAccountNumber, whose result replaces the field. For
                            // "A\tB", only "A" is looked up.
                            if (acct.GLAsset.Contains("\t"))
                            {
                                acct.GLAsset = mSysFunctions.GetAccountNumber(acct.GLAsset.Substring(0, acct.GLAsset.IndexOf("\t")));
                            }
                            else
                            {
                                acct.GLAsset = mSysFunctions.GetAccountNumber(acct.GLAsset);
                            }

                            if (acct.GLRevenue.Contains("\t"))
                            {
                                acct.GLRevenue = mSysFunctions.GetAccountNumber(acct.GLRevenue.Substring(0, acct.GLRevenue.IndexOf("\t")));
                            }
                            else
                            {
                                acct.GLRevenue = mSysFunctions.GetAccountNumber(acct.GLRevenue);
                            }

                            if (acct.GLExpCOGS.Contains("\t"))
                            {
                                acct.GLExpCOGS = mSysFunctions.GetAccountNumber(acct.GLExpCOGS.Substring(0, acct.GLExpCOGS.IndexOf("\t")));
                            }
                            else
                            {
                                acct.GLExpCOGS = mSysFunctions.GetAccountNumber(acct.GLExpCOGS);
                            }

                            if (acct.GLVariance.Contains("\t"))
                            {
                                acct.GLVariance = mSysFunctions.GetAccountNumber(acct.GLVariance.Substring(0, acct.GLVariance.IndexOf("\t")));
                            }
                            else
                            {
                                acct.GLVariance = mSysFunctions.GetAccountNumber(acct.GLVariance);
                            }

                            // The Service flag is what separates the two kinds of row for the
                            // database call. Both loops use the same ImportAccountSets method.
                            acct.Service = false;
                            await _importPastelConvWizarddb.ImportAccountSets(acct);

                            accountSetImportedCount = accountSetImportedCount + 1;
                        }
                        catch (SqlException e)
                        {
                            // SQL Server error 2627 is a primary key or unique constraint
                            // violation, so a set that already exists is left as it is and not
                            // counted. Any other SQL error propagates to the outer catch and ends
                            // the import.
                            if (e.Number == 2627)
                            {
                            }
                            else
                            {
                                throw e;
                            }
                        }
                        catch (Exception e)
                        {
                            throw e;
                        }
                    }

                    // The service loop converts only revenue and cost-of-sales accounts.
                    foreach (var acct in UtilityAccountSetServiceEntites)
                    {
                        StatusBarValue++;
                        Status = "Importing Account Set (" + StatusBarValue + ") of (" + accountSetCount + ")";

                        try
                        {
                            if (acct.GLRevenue.Contains("\t"))
                            {
                                acct.GLRevenue = mSysFunctions.GetAccountNumber(acct.GLRevenue.Substring(0, acct.GLRevenue.IndexOf("\t")));
                            }
                            else
                            {
                                acct.GLRevenue = mSysFunctions.GetAccountNumber(acct.GLRevenue);
                            }

                            if (acct.GLExpCOGS.Contains("\t"))
                            {
                                acct.GLExpCOGS = mSysFunctions.GetAccountNumber(acct.GLExpCOGS.Substring(0, acct.GLExpCOGS.IndexOf("\t")));
                            }
                            else
                            {
                                acct.GLExpCOGS = mSysFunctions.GetAccountNumber(acct.GLExpCOGS);
                            }

                            // Service sets carry no asset or variance account, so "0" is written
                            // in their place.
                            acct.GLAsset = "0";
                            acct.GLVariance = "0";
                            acct.Service = true;
                            await _importPastelConvWizarddb.ImportAccountSets(acct);

                            accountSetImportedCount = accountSetImportedCount + 1;
                        }
                        catch (SqlException e)
                        {
                            if (e.Number == 2627)
                            {
                            }
                            else
                            {
                                throw e;
                            }
                        }
                        catch (Exception e)
                        {
                            throw e;
                        }
                    }

                    // The summary is added only if both loops finished. For example, 5 sets with
                    // one duplicate give "Imported (4) of (5) Account Sets".
                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + accountSetImportedCount + ") of (" + accountSetCount + ") Account Sets" + Environment.NewLine;
                }
            }
            catch (Exception ex)
            {
                // A failure shows the error and returns without adding a summary line. Rows
                // written before the failure remain written.
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        /// <summary>
        /// Moves each unassigned source set into the inventory list, the service list or both,
        /// following its Assign value. It then empties the unassigned list and adds a default set
        /// to any list that is still empty.
        /// </summary>
        private void AssignAS()
        {
            try
            {
                foreach (UtilityAccountSetsUnassignedEntity unAssignAcct in UtilityAccountSetsUnassignedEntites)
                {
                    var assign = unAssignAcct.Assign;
                    switch (assign)
                    {
                        // An empty Assign is treated like "Both". Any value that matches no case
                        // creates nothing, but that row is still removed below.
                        case "":
                        case "Both":
                            {
                                UtilityAccountSetEntity inv = new UtilityAccountSetEntity();
                                // The "IV_" and "SV_" prefixes keep the two sets made from one
                                // source code distinct. For example, source "GEN" becomes "IV_GEN"
                                // and "SV_GEN".
                                inv.AcctSet = "IV_" + unAssignAcct.AcctSet;
                                inv.Desc = unAssignAcct.Desc;
                                // The asset account starts empty, so the inventory rule in
                                // CheckWizardAccountSetsCompleted blocks Next until the user picks
                                // one.
                                inv.GLAsset = "";
                                inv.GLRevenue = unAssignAcct.GLRevenue;
                                inv.GLExpCOGS = unAssignAcct.GLExpCOGS;
                                inv.GLVariance = unAssignAcct.GLVariance;
                                // AcctSetNew keeps the unprefixed source code beside the prefixed
                                // AcctSet.
                                inv.AcctSetNew = unAssignAcct.AcctSet;
                                UtilityAccountSetInvEntites.Add(inv);

                                UtilityAccountSetEntity serv = new UtilityAccountSetEntity();
                                serv.AcctSet = "SV_" + unAssignAcct.AcctSet;
                                serv.Desc = unAssignAcct.Desc;
                                serv.GLRevenue = unAssignAcct.GLRevenue;
                                serv.GLExpCOGS = unAssignAcct.GLExpCOGS;
                                // The service copy takes no asset or variance account, matching
                                // what the service validation and import expect.
                                serv.AcctSetNew = unAssignAcct.AcctSet;
                                UtilityAccountSetServiceEntites.Add(serv);
                            }
                            break;
                        case "Inventory":
                            {
                                UtilityAccountSetEntity inv = new UtilityAccountSetEntity();
                                inv.AcctSet = "IV_" + unAssignAcct.AcctSet;
                                inv.Desc = unAssignAcct.Desc;
                                inv.GLAsset = "";
                                inv.GLRevenue = unAssignAcct.GLRevenue;
                                inv.GLExpCOGS = unAssignAcct.GLExpCOGS;
                                inv.GLVariance = unAssignAcct.GLVariance;
                                inv.AcctSetNew = unAssignAcct.AcctSet;
                                UtilityAccountSetInvEntites.Add(inv);
                                break;
                            }
                        case "Service":
                            {
                                UtilityAccountSetEntity serv = new UtilityAccountSetEntity();
                                serv.AcctSet = "SV_" + unAssignAcct.AcctSet;
                                serv.Desc = unAssignAcct.Desc;
                                serv.GLRevenue = unAssignAcct.GLRevenue;
                                serv.GLExpCOGS = unAssignAcct.GLExpCOGS;
                                serv.AcctSetNew = unAssignAcct.AcctSet;
                                UtilityAccountSetServiceEntites.Add(serv);
                                break;
                            }
                    }
                }

                // ToList takes a snapshot so that items can be removed from the bound collection
                // without changing the sequence being iterated.
                foreach (UtilityAccountSetsUnassignedEntity assignAcct in UtilityAccountSetsUnassignedEntites.ToList())
                {
                    UtilityAccountSetsUnassignedEntites.Remove(assignAcct);
                }


                // handle inventory
                if (UtilityAccountSetInvEntites.Count == 0)
                {
                    // The default set gets only a code and description. Its GL accounts are unset,
                    // so Next stays blocked until the user fills them.
                    UtilityAccountSetEntity inv = new UtilityAccountSetEntity();
                    inv.AcctSet = "INVENTORY";
                    inv.Desc = "Inventory Account Set";
                    inv.AcctSetNew = "INVENTORY";
                    UtilityAccountSetInvEntites.Add(inv);
                }

                if (UtilityAccountSetServiceEntites.Count == 0)
                {
                    UtilityAccountSetEntity serv = new UtilityAccountSetEntity();
                    serv.AcctSet = "SERVICE";
                    serv.Desc = "Service Account Set";
                    serv.AcctSetNew = "SERVICE";
                    UtilityAccountSetServiceEntites.Add(serv);
                }

                // The assign button is turned off once the unassigned list has been emptied.
                IsAssignButtonEnabled = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
            finally
            {
                // Validation runs even after an error, so the Next button always matches the
                // current lists.
                CheckWizardAccountSetsCompleted();
            }
        }

        /// <summary>
        /// Builds the combobox sources for the GL columns of the account-set grids from
        /// UtilityAccountEntities. Any exception is rethrown to the caller.
        /// </summary>
        private void BindComboboxDataAccountSet()
        {
            try
            {
                // Account Set Inv 
                AssetUtilityAccountSetInvList = new ObservableCollection<UtilityAccountEntity>((UtilityAccountEntities.Where(x => x.AccType == (int)Constants.AccountType.Financial & x.AccClass == (int)Constants.AccountClass.INV)).ToArray());
                // The inventory asset choices are restricted to financial accounts of the INV
                // class. Revenue choices are limited to revenue-type accounts.
                RevenueUtilityAccountSetInvList = new ObservableCollection<UtilityAccountEntity>((UtilityAccountEntities.Where(x => x.AccType == (int)Constants.AccountType.Revenue)).ToArray());
                ExpenseUtilityAccountSetInvList = new ObservableCollection<UtilityAccountEntity>((UtilityAccountEntities.Where(x => x.AccType == (int)Constants.AccountType.Expense)).ToArray());
                // Variance choices use the same expense-type filter as cost of sales.
                VarianceUtilityAccountSetInvList = new ObservableCollection<UtilityAccountEntity>((UtilityAccountEntities.Where(x => x.AccType == (int)Constants.AccountType.Expense)).ToArray());

                //Account Set Serv
                RevenueUtilityAccountSetServiceList = UtilityAccountEntities;
                // The service columns are given the full, unfiltered account collection rather
                // than filtered copies.
                ExpenseUtilityAccountSetServiceList = UtilityAccountEntities;
                VarianceUtilityAccountSetServiceList = UtilityAccountEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Loads the currency rows, preferring data saved by earlier utility steps and otherwise
        /// reading the source system's currency list. Being async void, it cannot be awaited by
        /// callers. Its finally block runs the currency validation only after the awaited loads
        /// have finished.
        /// </summary>
        private async void LoadWizardMapCurrencyCodes()
        {
            try
            {
                IEnumerable<UtilityCurrencyEntity> utilityCurrencies;

                // Any saved utility currency row means the saved list replaces a fresh read from
                // the source system.
                if (await _importPastelConvWizarddb.GetCurrencyCount() > 0)
                {
                    WizAccountSetsDataContent = "Data Loaded From Utility Steps";
                    utilityCurrencies = await _importPastelConvWizarddb.GetUtilityCurrencyList();
                    UtilityCurrencyEntities = new ObservableCollection<UtilityCurrencyEntity>(utilityCurrencies);

                }
                else
                {
                    WizAccountSetsDataContent = "Data Loaded From Pastel Partner";
                    utilityCurrencies = await _importPastelConvWizarddb.GetCurrencyList();
                    UtilityCurrencyEntities = new ObservableCollection<UtilityCurrencyEntity>(utilityCurrencies);
                }

                // With no currencies at all, there is nothing to map, so the step can proceed.
                if (UtilityCurrencyEntities.Count  == 0)
                {
                    IsNextButtonEnabled = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }

            finally
            {
                // Validation runs even after a load error. If the load failed before the
                // collection was assigned, the check sees whatever UtilityCurrencyEntities held
                // before.
                CheckWizardMapCurrencyCodeCompleted();
            }
        }

        /// <summary>
        /// Sets IsNextButtonEnabled for the currency step. Next is blocked while any row's target
        /// Currency is the empty string.
        /// </summary>
        private void CheckWizardMapCurrencyCodeCompleted()
        {
            try
            {
                // A true WizCurrencyCodes skips the linking check and enables Next.
                if (WizCurrencyCodes)
                {

                }
                else
                {
                    if (UtilityCurrencyEntities.Count > 0)
                    {
                        // Check if all currencies is linked
                        foreach (UtilityCurrencyEntity currency in UtilityCurrencyEntities)
                        {
                            // Only an exact empty string counts as unlinked. A null Currency is
                            // not equal to "" and passes.
                            if (currency.Currency == "")
                            {
                                IsNextButtonEnabled = false;
                                return;
                            }
                        }
                    }
                }

                IsNextButtonEnabled = true;
            }
            catch (Exception ex)
            {
                IsNextButtonEnabled = false;
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        /// <summary>
        /// Inserts each mapped currency code that the target database lacks, then sets
        /// WizCurrencyCodesImported. Progress and the summary use the same shared status fields as
        /// the account-set import.
        /// </summary>
        private async Task ImportCurrencyCodes()
        {
            try
            {
                if (UtilityCurrencyEntities.Count > 0)
                {
                    var currencyCount = UtilityCurrencyEntities.Count;
                    var currencyImportedCount = 0;

                    StatusBarValue = 0;
                    StatusBarMaximum = currencyCount;

                    // Only Add a currency if it does not already exists in palladium database
                    foreach (UtilityCurrencyEntity utiliCurr in UtilityCurrencyEntities)
                    {
                        StatusBarValue++;
                        Status = "Importing Currency Code (" + StatusBarValue + ") of (" + currencyCount + ")";

                        try
                        {
                            // The existence check means the count includes only new codes. With 4
                            // rows of which 1 already exists, the summary reads "Imported (3) of
                            // (4) Currency Codes".
                            if (await _importPastelConvWizarddb.GetCurrencyCountByCurrencyCode(utiliCurr.Currency) == 0)
                            {
                                await _importPastelConvWizarddb.ImportCurrencyCode(utiliCurr.Currency);
                                currencyImportedCount = currencyImportedCount + 1;
                            }
                        }
                        catch (SqlException e)
                        {
                            // A duplicate-key error, which can occur when two rows map to the same
                            // code, is skipped the same way as in the account-set import.
                            if (e.Number == 2627)
                            {
                            }
                            else
                            {
                                throw e;
                            }
                        }
                        catch (Exception e)
                        {
                            throw e;
                        }
                    }

                    // The summary counts only newly inserted codes against every row in the list.
                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + currencyImportedCount + ") of (" + currencyCount + ") Currency Codes" + Environment.NewLine;
                }

                // The flag is also set when the list is empty. It is not set when an error sends
                // control to the catch block.
                WizCurrencyCodesImported = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        #endregion

        #region Customers

        /// <summary>
        /// Loads customer categories, locations and customers from the first source that has data:
        /// saved utility steps, then customers already in the target database, then the source
        /// system. Only rows from the source system go through the full per-customer mapping below.
        /// The other two branches only reconcile tax codes.
        /// </summary>
        private async void LoadWizardImportCustomers()
        {
            try
            {
                IEnumerable<UtilityCustomerCatEntity> utilityCustomerCategories;
                IEnumerable<UtilityCustomerLocEntity> utilityCustomerLocations;
                IEnumerable<UtilityCustomerEntity> utilityCustomers;

                // Customer tax codes exclude the entries whose Journals value is "Purchase
                // Journals". This filtered list is the fallback source for blank tax codes.
                TaxCodesEntitiesCustomer = new ObservableCollection<TaxCodesEntity>(TaxCodesEntities.Where(x => x.Journals != "Purchase Journals"));
                CustomerTermsList = new ObservableCollection<UtilityTermsEntity>(UtilityTermsEntities);

                // The three branches are tried in order. For example, if the utility table has no
                // customers but the target database has some, the second branch runs.
                if (await _importPastelConvWizarddb.GetUtilityCustomerCount() > 0)
                {
                    //Used Utility Steps as its data source

                    WizImportCustDataContent = "Data Loaded From Utility Steps";
                    utilityCustomerCategories = await _importPastelConvWizarddb.GetUtilityCustomersCatList();
                    UtilityCustomerCatEntities = new ObservableCollection<UtilityCustomerCatEntity>(utilityCustomerCategories);

                    utilityCustomerLocations = await _importPastelConvWizarddb.GetUtilityCustomerLoc();
                    UtilityCustomerLocEntities = new ObservableCollection<UtilityCustomerLocEntity>(utilityCustomerLocations);

                    utilityCustomers = await _importPastelConvWizarddb.GetUtilityCustomersList();
                    UtilityCustomerEntities = new ObservableCollection<UtilityCustomerEntity>(utilityCustomers);

                    if (UtilityCustomerEntities.Count > 0)
                    {
                        foreach (UtilityCustomerEntity utiliCus in UtilityCustomerEntities)
                        {
                            // Saved utility tax codes can hold "code\tdescription", so only the
                            // text before the first tab is matched. If nothing matches, the
                            // original value, tab included, is left unchanged.
                            TaxCodesEntity taxcode = TaxCodesEntities.Where(a => a.TaxCode == utiliCus.TaxCode.Split('\t')[0]).FirstOrDefault();
                            if (taxcode != null)
                            {
                                utiliCus.TaxCode = taxcode.TaxCode;
                            }
                        }
                    }

                }
                else if (await _importPastelConvWizarddb.GetCustomerCount() > 0)
                {
                    // Customers already in the target database are matched on the exact tax code,
                    // with no tab split.
                    WizImportCustDataContent = "Data Loaded From Palladium";
                    utilityCustomerCategories = await _importPastelConvWizarddb.GetCustomersCatList();
                    UtilityCustomerCatEntities = new ObservableCollection<UtilityCustomerCatEntity>(utilityCustomerCategories);

                    utilityCustomerLocations = await _importPastelConvWizarddb.GetCustomerLoc();
                    UtilityCustomerLocEntities = new ObservableCollection<UtilityCustomerLocEntity>(utilityCustomerLocations);

                    utilityCustomers = await _importPastelConvWizarddb.GetCustomersList();
                    UtilityCustomerEntities = new ObservableCollection<UtilityCustomerEntity>(utilityCustomers);

                    if (UtilityCustomerEntities.Count > 0)
                    {
                        foreach (UtilityCustomerEntity utiliCus in UtilityCustomerEntities)
                        {
                            TaxCodesEntity taxcode = TaxCodesEntities.Where(a => a.TaxCode == utiliCus.TaxCode).FirstOrDefault();
                            if (taxcode != null)
                            {
                                utiliCus.TaxCode = taxcode.TaxCode;
                            }
                        }
                    }

                }
                else
                {
                    // Rows from the source system are normalised one by one. A failure on one
                    // customer is reported and the loop moves on to the next.
                    WizImportCustDataContent = "Data Loaded From Pastel Partner";

                    utilityCustomerCategories = await _importPastelConvWizarddb.GetPastelCustomersCatList();
                    UtilityCustomerCatEntities = new ObservableCollection<UtilityCustomerCatEntity>(utilityCustomerCategories);

                    utilityCustomerLocations = await _importPastelConvWizarddb.GetPastelCustomerLocation();
                    UtilityCustomerLocEntities = new ObservableCollection<UtilityCustomerLocEntity>(utilityCustomerLocations);

                    utilityCustomers = await _importPastelConvWizarddb.GetPastelCustomersList();
                    UtilityCustomerEntities = new ObservableCollection<UtilityCustomerEntity>(utilityCustomers);

                    // i is the 1-based position of the customer being processed. It is appended to
                    // the error text so a failing row can be found.
                    int i = 0;
                    foreach (UtilityCustomerEntity customer in UtilityCustomerEntities)
                    {
                        i++;
                        try
                        {
                            string TaxCode = "";
                            // The customer's source tax code is looked up in MapTaxCodeEntities to
                            // find the sales tax code chosen for it. The text before any tab is
                            // used.
                            MapTaxCodeEntity maptaxcode = MapTaxCodeEntities.Where(a => a.TaxCode == customer.TaxCode).Count() > 0 ? MapTaxCodeEntities.Where(a => a.TaxCode == customer.TaxCode).First() : null;
                            if (maptaxcode != null)
                            {
                                if (maptaxcode.TaxCodeSales.Contains("\t"))
                                {
                                    TaxCode = maptaxcode.TaxCodeSales.Substring(0, maptaxcode.TaxCodeSales.IndexOf("\t"));
                                }
                                else
                                {
                                    TaxCode = maptaxcode.TaxCodeSales;
                                }
                            }

                            TaxCodesEntity utiliTax = TaxCodesEntities.Where(a => a.TaxCode == TaxCode).Count() > 0 ? TaxCodesEntities.Where(a => a.TaxCode == TaxCode).First() : null;
                            if (utiliTax != null)
                            {
                                customer.TaxCode = utiliTax.TaxCode;
                            }
                            else
                            {
                                // When no mapped code exists in TaxCodesEntities, the first
                                // customer tax code is used. If that list is empty, this throws
                                // and the row is reported by the inner catch.
                                customer.TaxCode = TaxCodesEntitiesCustomer.FirstOrDefault().TaxCode;
                            }

                            // Source terms are matched on PPTerm and replaced by the mapped Term.
                            // Unmatched terms are kept as they are and defaulted further down only
                            // when blank.
                            UtilityTermsEntity utiliTerms = UtilityTermsEntities.Where(a => a.PPTerm == customer.Term).Count() > 0 ? UtilityTermsEntities.Where(a => a.PPTerm == customer.Term).First() : null;
                            if (utiliTerms != null)
                            {
                                customer.Term = utiliTerms.Term;
                            }

                            string cellphone;
                            DateTime since;
                            DateTime updated;

                            // A source currency of "0" means the home currency. Any other value is
                            // mapped through PPCurrency from the currency step, so
                            // LoadWizardMapCurrencyCodes must have filled that collection first.
                            if (customer.Currency == "0")
                            {
                                customer.Currency = SystemVariables.PL_HomeCurrencyCode;
                            }
                            else
                            {
                                UtilityCurrencyEntity utiliCurr = UtilityCurrencyEntities.Where(a => a.PPCurrency == customer.Currency).Count() > 0 ? UtilityCurrencyEntities.Where(a => a.PPCurrency == customer.Currency).First() : null;
                                if (utiliCurr != null)
                                {
                                    customer.Currency = utiliCurr.Currency;
                                }
                            }

                            // An unmatched source currency keeps its original value. A null or
                            // empty value, including a mapping to an empty target, falls back to
                            // the home currency.
                            if (customer.Currency == null || customer.Currency == "")
                            {
                                customer.Currency = SystemVariables.PL_HomeCurrencyCode;
                            }

                            // Category "0" is replaced by the "DEFAULT" category name.
                            if (customer.CustCategory == "0")
                            {
                                customer.CustCategory = "DEFAULT";
                            }

                            // The cell number is checked in its stripped form, but only clearing
                            // is applied. A number that passes keeps its original formatting.
                            cellphone = mSysFunctions.StripCharsFromNumber(customer.CellPhone);
                            if (string.IsNullOrWhiteSpace(cellphone) || !CommonFunctions.IsCellPhonePrefix(cellphone))
                            {
                                customer.CellPhone = "";
                            }

                            // Since is round-tripped through its string form. An unparsable value
                            // becomes today's date, and that value is also used as the floor for
                            // Updated below.
                            if (DateTime.TryParse(customer.Since.ToString(), out since))
                            {
                                customer.Since = since;
                            }
                            else
                            {
                                since = DateTime.Now.Date;
                                customer.Since = since;
                            }

                            // Updated is never allowed to be earlier than Since. An earlier
                            // Updated is raised to Since, and an unparsable one is set to Since.
                            if (DateTime.TryParse(customer.Updated.ToString(), out updated))
                            {
                                if (updated < since)
                                    updated = since;

                                customer.Updated = updated;
                            }
                            else
                            {
                                customer.Updated = since;
                            }

                            // A blank term takes the first entry of CustomerTermsList. If that
                            // list is empty, this throws and the row is reported below.
                            customer.Term = string.IsNullOrWhiteSpace(customer.Term) ? CustomerTermsList.FirstOrDefault().Term : customer.Term;
                            // An empty tax code takes the first customer tax code; a mapped value
                            // from above is kept.
                            customer.TaxCode = string.IsNullOrWhiteSpace(customer.TaxCode) ? TaxCodesEntitiesCustomer.FirstOrDefault().TaxCode : customer.TaxCode;

                        }
                        catch (Exception ex)
                        {
                            // The row's position is appended directly after the exception text in
                            // the message box.
                            MessageBox.Show(ex.ToString() + i);
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }

            finally
            {
                // Validation runs after all three branches, and also after a load error.
                CheckWizardImportCustomersCompleted();
            }
        }

        /// <summary>
        /// Sets IsNextButtonEnabled for the customer step. Next is blocked while any customer has
        /// an empty tax code, term, currency or category.
        /// </summary>
        private void CheckWizardImportCustomersCompleted()
        {
            try
            {
                if (WizImportCust)
                {
                }
                else
                {
                    // Only exact empty strings block Next here. A null field is not equal to ""
                    // and passes this check.
                    if (UtilityCustomerEntities.Count(a => a.TaxCode == "" || a.Term == "" || a.Currency == "" || a.CustCategory == "") > 0)
                    {
                        IsNextButtonEnabled = false;
                        return;
                    }
                }

                IsNextButtonEnabled = true;
            }
            catch (Exception ex)
            {
                IsNextButtonEnabled = false;
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        #endregion
    }
}
