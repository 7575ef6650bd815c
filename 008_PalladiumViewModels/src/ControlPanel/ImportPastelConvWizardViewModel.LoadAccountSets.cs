/*
 * Fills the account-set step from the first of three sources that holds data: sets saved by
 * earlier utility steps, account sets already stored in the application, or inventory groups and
 * inventory records read through the same repository. Each source ends up in the shared service,
 * inventory and unassigned collections, with general-ledger codes checked against
 * UtilityAccountEntities, which must be loaded before this runs. A status text records which
 * source was used, and the assign button is switched only on the third path. Whatever path is
 * taken, including an error shown in a dialog, CheckWizardAccountSetsCompleted runs last.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.Model;
using DevExpress.Mvvm;
using System.Windows.Controls;
using Palladium.DataAccess.Repository.ControlPanel;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        #region Private Method
        /// <summary>
        /// Because this is async void, callers cannot await it or observe its exceptions; they see
        /// its effect only through the properties it sets and the closing call in finally.
        /// </summary>
        private async void LoadWizardAccountSets()
        {
            try
            {
                // A non-zero value in either count selects the utility-step path. If only the
                // unassigned count is non-zero, the set list below comes back empty and nothing is
                // loaded, not even the unassigned entries.
                var AccountSetCnt = await _importPastelConvWizarddb.GetUtilityAccountSetsCount();
                var AccountSetUnassignedCnt = await _importPastelConvWizarddb.GetUtilityAccountSetsUnassignedCount();
                if (AccountSetCnt>0 || AccountSetUnassignedCnt > 0)
                {
                    // The status text names the source used; each of the three paths writes its
                    // own value.
                    WizAccountSetsDataContent = "Data Loaded From Utility Steps";
                    var UtilityAccountSet = new ObservableCollection<UtilityAccountSetEntity>(await _importPastelConvWizarddb.GetUtilityAccountSetList());
                    // With an empty list, the service, inventory and unassigned collections keep
                    // whatever they held before; none is reset on this path.
                    if (UtilityAccountSet.Count > 0)
                    {
                        // Sets are split by their Service flag, and each collection is replaced by
                        // a new instance rather than cleared and refilled.
                        UtilityAccountSetServiceEntites = new ObservableCollection<UtilityAccountSetEntity>(UtilityAccountSet.Where(a => a.Service == true).ToList());
                        UtilityAccountSetInvEntites = new ObservableCollection<UtilityAccountSetEntity>(UtilityAccountSet.Where(a => a.Service == false).ToList());
                        foreach (var invEntity in UtilityAccountSetInvEntites)
                        {
                            // A stored "0" means no account and is shown as blank. Any other code
                            // is looked up in UtilityAccountEntities; a match writes back the same
                            // GLNumber text and a code with no match is left as it was, so
                            // non-zero codes keep their value.
                            if (invEntity.GLAsset == "0")
                            { invEntity.GLAsset = ""; }
                            else
                            {
                                // Finds the first account with this GLNumber, or null; this Where,
                                // Count and First pattern gives the same result as FirstOrDefault
                                // but may scan the list twice.
                                var UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == invEntity.GLAsset).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == invEntity.GLAsset).First() : null;
                                if (UtilityAccount != null)
                                { invEntity.GLAsset = UtilityAccount.GLNumber; }
                            }
                            if (invEntity.GLRevenue == "0")
                            { invEntity.GLRevenue = ""; }
                            else
                            {
                                var UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == invEntity.GLRevenue).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == invEntity.GLRevenue).First() : null;
                                if (UtilityAccount != null)
                                { invEntity.GLRevenue = UtilityAccount.GLNumber; }
                            }
                            if (invEntity.GLExpCOGS == "0")
                            { invEntity.GLExpCOGS = ""; }
                            else
                            {
                                var UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == invEntity.GLExpCOGS).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == invEntity.GLExpCOGS).First() : null;
                                if (UtilityAccount != null)
                                { invEntity.GLExpCOGS = UtilityAccount.GLNumber; }
                            }
                            if (invEntity.GLVariance == "0")
                            { invEntity.GLVariance = ""; }
                            else
                            {
                                var UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == invEntity.GLVariance).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == invEntity.GLVariance).First() : null;
                                if (UtilityAccount != null)
                                { invEntity.GLVariance = UtilityAccount.GLNumber; }
                            }
                        }
                        // Service sets carry only revenue and COGS accounts, so their asset and
                        // variance fields are not touched here.
                        foreach (var serEntity in UtilityAccountSetServiceEntites)
                        {
                            if (serEntity.GLRevenue == "0")
                            { serEntity.GLRevenue = ""; }
                            else
                            {
                                var UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == serEntity.GLRevenue).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == serEntity.GLRevenue).First() : null;
                                if (UtilityAccount != null)
                                { serEntity.GLRevenue = UtilityAccount.GLNumber; }
                            }
                            if (serEntity.GLExpCOGS == "0")
                            { serEntity.GLExpCOGS = ""; }
                            else
                            {
                                var UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == serEntity.GLExpCOGS).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == serEntity.GLExpCOGS).First() : null;
                                if (UtilityAccount != null)
                                { serEntity.GLExpCOGS = UtilityAccount.GLNumber; }
                            }
                        }
                        // Unassigned entries are loaded only when the utility set list was
                        // non-empty.
                        IEnumerable<UtilityAccountSetsUnassignedEntity> _utilityAccountSetsUnassigned = await _importPastelConvWizarddb.GetUtilityAccountSetUnassignedList();
                        UtilityAccountSetsUnassignedEntites = new ObservableCollection<UtilityAccountSetsUnassignedEntity>(_utilityAccountSetsUnassigned);
                        if (UtilityAccountSetsUnassignedEntites.Count > 0)
                        {
                            foreach (var _IteminUAS in UtilityAccountSetsUnassignedEntites)
                            {
                                // Each unassigned entry gets Assign set to "Both" on every load,
                                // overwriting whatever value was read, and its "0" codes are
                                // blanked the same way as above.
                                _IteminUAS.Assign = "Both";
                                if (_IteminUAS.GLRevenue == "0")
                                { _IteminUAS.GLRevenue = ""; }
                                if (_IteminUAS.GLExpCOGS == "0")
                                { _IteminUAS.GLExpCOGS = ""; }
                                if (_IteminUAS.GLVariance == "0")
                                { _IteminUAS.GLVariance = ""; }
                            }
                            // The return still passes through finally, so the completion check
                            // runs; with no unassigned entries control reaches the same point by
                            // falling through.
                            return;
                        }
                    }
                }
                else
                {
                    // Nothing came from the utility steps, so both set collections start empty
                    // here before either fallback fills them. The unassigned collection is not
                    // recreated, and the third path appends to it as it stands.
                    var AccountSetCntFromPalladium = await _importPastelConvWizarddb.GetAccountSetCount();
                    UtilityAccountSetServiceEntites = new ObservableCollection<UtilityAccountSetEntity>();
                    UtilityAccountSetInvEntites = new ObservableCollection<UtilityAccountSetEntity>();
                    if (AccountSetCntFromPalladium > 0)
                    {
                        WizAccountSetsDataContent = "Data Loaded From Palladium";
                        // Each stored account set becomes a new UtilityAccountSetEntity in the
                        // collection that matches its Service flag.
                        var AccessSets = new ObservableCollection<AccountSetsEntity>(await _importPastelConvWizarddb.GetAccountSetsList());
                        if (AccessSets.Count > 0)
                        {
                            foreach (var acctSet in AccessSets)
                            {
                                if (acctSet.Service == false)
                                {
                                    var localAccessSet = new UtilityAccountSetEntity();
                                    localAccessSet.AcctSet = acctSet.AcctSet;
                                    localAccessSet.Desc = acctSet.Desc;
                                    // A GL field is copied only when UtilityAccountEntities has an
                                    // account with exactly that GLNumber; otherwise the new entity
                                    // keeps its default value for that field.
                                    var UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLAsset).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLAsset).First() : null;
                                    if (UtilityAccount != null)
                                    { localAccessSet.GLAsset = UtilityAccount.GLNumber; }
                                    UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLRevenue).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLRevenue).First() : null;
                                    if (UtilityAccount != null)
                                    { localAccessSet.GLRevenue = UtilityAccount.GLNumber; }
                                    UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLExpCOGS).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLExpCOGS).First() : null;
                                    if (UtilityAccount != null)
                                    { localAccessSet.GLExpCOGS = UtilityAccount.GLNumber; }
                                    UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLVariance).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLVariance).First() : null;
                                    if (UtilityAccount != null)
                                    { localAccessSet.GLVariance = UtilityAccount.GLNumber; }
                                    // Replace removes every "IV_" in the name, not just a leading
                                    // one: "IV_STOCK" gives "STOCK", and "IV_A_IV_B" gives "A_B".
                                    localAccessSet.AcctSetNew = acctSet.AcctSet.Replace("IV_", "");
                                    UtilityAccountSetInvEntites.Add(localAccessSet);
                                }
                                else
                                {
                                    var localAccessSet = new UtilityAccountSetEntity();
                                    localAccessSet.AcctSet = acctSet.AcctSet;
                                    localAccessSet.Desc = acctSet.Desc;
                                    // Service sets get only revenue and COGS accounts, under the
                                    // same exact-GLNumber rule.
                                    var UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLRevenue).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLRevenue).First() : null;
                                    if (UtilityAccount != null)
                                    { localAccessSet.GLRevenue = UtilityAccount.GLNumber; }
                                    UtilityAccount = UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLExpCOGS).Count() > 0 ? UtilityAccountEntities.Where(a => a.GLNumber == acctSet.GLExpCOGS).First() : null;
                                    if (UtilityAccount != null)
                                    { localAccessSet.GLExpCOGS = UtilityAccount.GLNumber; }
                                    // Strips "SV_" the same way, so "SV_LABOUR" becomes "LABOUR".
                                    localAccessSet.AcctSetNew = acctSet.AcctSet.Replace("SV_", "");
                                    UtilityAccountSetServiceEntites.Add(localAccessSet);
                                }
                            }
                        }
                    }
                    else
                    {
                        WizAccountSetsDataContent = "Data Loaded From Pastel Partner";
                        // Each inventory group becomes an unassigned entry offered for both set
                        // types. Its sales, purchase and variance accounts are matched on
                        // PPGLNumber, and the matching account's GLNumber is stored, so a group
                        // whose SalesAcc equals an account's PPGLNumber "1000" gets that account's
                        // GLNumber as GLRevenue.
                        var UtilityInvGroup = new ObservableCollection<UtilityPervInventoryGroupEntity>(await _importPastelConvWizarddb.GetUtilityPervInvList());
                        if (UtilityInvGroup.Count > 0)
                        {
                            foreach (var utilityInvGroup in UtilityInvGroup)
                            {
                                var localAccessSet = new UtilityAccountSetsUnassignedEntity();
                                localAccessSet.Assign = "Both";
                                localAccessSet.AcctSet = utilityInvGroup.InvGroup;
                                localAccessSet.Desc = utilityInvGroup.Description;
                                var ServerPervAccount = UtilityAccountEntities.Where(a => a.PPGLNumber == utilityInvGroup.SalesAcc).Count() > 0 ? UtilityAccountEntities.Where(a => a.PPGLNumber == utilityInvGroup.SalesAcc).First() : null;
                                if (ServerPervAccount != null)
                                {
                                    localAccessSet.GLRevenue = ServerPervAccount.GLNumber;
                                }
                                ServerPervAccount = UtilityAccountEntities.Where(a => a.PPGLNumber == utilityInvGroup.PurchAcc).Count() > 0 ? UtilityAccountEntities.Where(a => a.PPGLNumber == utilityInvGroup.PurchAcc).First() : null;
                                if (ServerPervAccount != null)
                                {
                                    localAccessSet.GLExpCOGS = ServerPervAccount.GLNumber;
                                }
                                ServerPervAccount = UtilityAccountEntities.Where(a => a.PPGLNumber == utilityInvGroup.Variance).Count() > 0 ? UtilityAccountEntities.Where(a => a.PPGLNumber == utilityInvGroup.Variance).First() : null;
                                if (ServerPervAccount != null)
                                {
                                    localAccessSet.GLVariance = ServerPervAccount.GLNumber;
                                }
                                // Entries are appended to the existing unassigned collection,
                                // which must already be non-null; a null collection throws and
                                // ends in the error dialog.
                                UtilityAccountSetsUnassignedEntites.Add(localAccessSet);
                            }
                        }
                        // categoryOld holds the previous record's category so that a change of
                        // category can be detected; recCnt stops the first record from triggering
                        // a removal.
                        String categoryOld = "";
                        var _utilityPervInventoryEntities = new ObservableCollection<UtilityPervInventoryEntity>(await _importPastelConvWizarddb.GetUtilityPervInventoryData());
                        if (_utilityPervInventoryEntities.Count >0)
                        {
                            var recCnt = 0;
                            foreach (var utilityPervInv in _utilityPervInventoryEntities)
                            {
                                var category = utilityPervInv.Category;
                                // string.Compare returning 1 means category sorts after
                                // categoryOld, so records are expected in ascending category
                                // order. At each such step the previous category counts as handled
                                // and its unassigned entry is removed. Example: for records A, A,
                                // B, entry A is removed when the first B arrives.
                                if (string.Compare(category, categoryOld) == 1 && recCnt > 0) //Remove Category
                                {
                                    foreach (var itemUAS in UtilityAccountSetsUnassignedEntites)
                                    {
                                        if (string.Compare(categoryOld, itemUAS.AcctSet) == 0)
                                        {
                                            // Removing from the collection being enumerated would
                                            // make the next iteration throw, so the loop breaks
                                            // right after the first removal and only one entry per
                                            // category is dropped.
                                            UtilityAccountSetsUnassignedEntites.Remove(itemUAS);
                                            break;
                                        }
                                    }
                                }
                                // These flags let the account search below stop once every wanted
                                // field is found; they are reset per inventory record, not per
                                // matching entry.
                                var setRevenue = false;
                                var setCOGS = false;
                                var setVariance = false;
                                foreach (var usn in UtilityAccountSetsUnassignedEntites)
                                {
                                    // While a category's entry is still unassigned, every record
                                    // in that category adds one set, so three records of category
                                    // A yield three sets for A.
                                    if (string.Compare(category, usn.AcctSet) == 0)
                                    {
                                        // Records with Physical equal to 0 become service sets
                                        // named "SV_" plus the group, and any other value gives an
                                        // inventory set named "IV_" plus the group; AcctSetNew
                                        // keeps the unprefixed group name.
                                        if (utilityPervInv.Physical == 0)
                                        {
                                            var localAccessSet = new UtilityAccountSetEntity();
                                            localAccessSet.AcctSet = "SV_" + usn.AcctSet;
                                            localAccessSet.Desc = usn.Desc;
                                            // Revenue and COGS are copied only when the code
                                            // equals some account's GLNumber exactly, and the
                                            // search exits early once both are found.
                                            foreach (var UtilityAccount in UtilityAccountEntities)
                                            {
                                                if (string.Compare(usn.GLRevenue, UtilityAccount.GLNumber) == 0)
                                                {
                                                    localAccessSet.GLRevenue = UtilityAccount.GLNumber;
                                                    setRevenue = true;
                                                }
                                                if (string.Compare(usn.GLExpCOGS, UtilityAccount.GLNumber) == 0)
                                                {
                                                    localAccessSet.GLExpCOGS = UtilityAccount.GLNumber;
                                                    setCOGS = true;
                                                }
                                                if (setRevenue && setCOGS)
                                                    break;
                                            }
                                            localAccessSet.AcctSetNew = usn.AcctSet;
                                            UtilityAccountSetServiceEntites.Add(localAccessSet);
                                        }
                                        else
                                        {
                                            var localAccessSet = new UtilityAccountSetEntity();
                                            localAccessSet.AcctSet = "IV_" + usn.AcctSet;
                                            localAccessSet.Desc = usn.Desc;
                                            // The asset account starts blank; only revenue, COGS
                                            // and variance are matched against the account list.
                                            localAccessSet.GLAsset = "";
                                            foreach (var UtilityAccount in UtilityAccountEntities)
                                            {
                                                if (string.Compare(usn.GLRevenue, UtilityAccount.GLNumber) == 0)
                                                {
                                                    localAccessSet.GLRevenue = UtilityAccount.GLNumber;
                                                    setRevenue = true;
                                                }
                                                if (string.Compare(usn.GLExpCOGS, UtilityAccount.GLNumber) == 0)
                                                {
                                                    localAccessSet.GLExpCOGS = UtilityAccount.GLNumber;
                                                    setCOGS = true;
                                                }
                                                if (string.Compare(usn.GLVariance, UtilityAccount.GLNumber) == 0)
                                                {
                                                    localAccessSet.GLVariance = UtilityAccount.GLNumber;
                                                    setVariance = true;
                                                }
                                                if (setRevenue && setCOGS && setVariance)
                                                    break;
                                            }
                                            localAccessSet.AcctSetNew = usn.AcctSet;
                                            UtilityAccountSetInvEntites.Add(localAccessSet);
                                        }

                                    }
                                }
                                // After the loop, categoryOld holds the last record's category.
                                categoryOld = category;
                                recCnt++;
                            }
                        }
                        // The final category is never followed by a later one, so its entry is
                        // removed here, again stopping at the first match to keep the enumeration
                        // valid.
                        foreach (var itemUAS in UtilityAccountSetsUnassignedEntites)
                        {
                            if (string.Compare(categoryOld, itemUAS.AcctSet) == 0)
                            {
                                UtilityAccountSetsUnassignedEntites.Remove(itemUAS);
                                break;
                            }
                        }
                        // When no entries remain to assign and the records produced no inventory
                        // set, a default INVENTORY set is added so the inventory list is not left
                        // empty; the SERVICE default below follows the same rule.
                        if (UtilityAccountSetsUnassignedEntites.Count == 0 && UtilityAccountSetInvEntites.Count == 0)
                        {
                            var localAccessSet = new UtilityAccountSetEntity();
                            localAccessSet.AcctSet = "INVENTORY";
                            localAccessSet.Desc = "Inventory Account Set";
                            localAccessSet.AcctSetNew = "INVENTORY";
                            UtilityAccountSetInvEntites.Add(localAccessSet);
                        }
                        if (UtilityAccountSetsUnassignedEntites.Count == 0 && UtilityAccountSetServiceEntites.Count == 0)
                        {
                            var localAccessSet = new UtilityAccountSetEntity();
                            localAccessSet.AcctSet = "SERVICE";
                            localAccessSet.Desc = "Service Account Set";
                            localAccessSet.AcctSetNew = "SERVICE";
                            UtilityAccountSetServiceEntites.Add(localAccessSet);
                        }
                        // The assign button is enabled only while unassigned entries remain, and
                        // this path is the only one that sets it.
                        if (UtilityAccountSetsUnassignedEntites.Count == 0)
                        {
                            IsAssignButtonEnabled = false;
                            return;
                        }
                        IsAssignButtonEnabled = true;
                    }
                }
             }
            catch (Exception ex)
            {
                // Any exception from the loads above is shown in a dialog here instead of escaping
                // the async void method, where the caller could not catch it.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs on every exit: after either return, after the error dialog, and at normal
                // completion, so the step's completion state is rechecked from whatever was
                // loaded.
                CheckWizardAccountSetsCompleted();
            }
        }
        #endregion
    }
}
