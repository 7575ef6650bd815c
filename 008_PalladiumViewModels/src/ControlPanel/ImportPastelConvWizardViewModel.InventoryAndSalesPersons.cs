/*
 * Loads the inventory and sales-person data that the conversion wizard will import, then writes it
 * into Palladium during the master-file step. The load methods read from the first source that has
 * rows: the staged utility tables, then Palladium's own records, then Pastel Partner. The
 * inventory load also fixes account sets, units, categories and barcodes in the shared category,
 * location, item and service collections, and CheckWizardImportInventoryCompleted uses those
 * collections to decide whether Next is enabled. ImportMasterFile runs the selected imports in a
 * fixed order, and ImportInventory and ImportSalesPersons read the collections that the load steps
 * filled, report progress through Status and the status bar, and add a summary line to
 * MsgImportMasterfiles.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess;
using Palladium.Entities;
using Palladium.CustomControls;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        #region "WIZARD STEP #3 - IMPORT INVENTORY"
        /// <summary>
        /// The staged utility count is checked first and then Palladium's own inventory count, so
        /// Pastel is read only when both are zero. The method is async void, so callers cannot
        /// await it. That is why the finally block, not the caller, updates the Next button once
        /// loading ends, whether it succeeded or failed.
        /// </summary>
        private async void LoadWizardImportInventory()
        {
            try
            {
                // This count alone picks the branch: any staged row means every category, location
                // and item comes from the staged tables, even if Palladium or Pastel also hold
                // data.
                var UploadCount = await _importPastelConvWizarddb.GetUtilityInventoryCount();
                // The two account-set lists are copied before any branch runs. The lines that
                // force a default later take First() of these copies, so the copies must exist in
                // every path that reaches those lines.
                ItemAccountSetInvEntityList = new ObservableCollection<UtilityAccountSetEntity> ( UtilityAccountSetInvEntites);
                ServiceAccountSetServiceEntityList = new ObservableCollection<UtilityAccountSetEntity>(UtilityAccountSetServiceEntites);
                //CHECK IF DATA FROM UTILITY STEPS EXIST
                if (UploadCount > 0)
                {
                    // This text tells the user which source the rows on this step came from.
                    WizImportInvDataContent = "Data Loaded From Utility Steps";
                    //LOAD CATEGORY, LOCATION AND INVENTORY ITEMS
                    IEnumerable<UtilityInvCatEntity> UtilityInvCatEntityList = await _importPastelConvWizarddb.GetUtilityInvCatList();
                    UtilityInvCatEntities = new ObservableCollection<UtilityInvCatEntity>(UtilityInvCatEntityList);
                    IEnumerable<UtilityInvLocEntity> UtilityInvLocEntityList = await _importPastelConvWizarddb.GetUtilityInvLocList();
                    UtilityInvLocEntities = new ObservableCollection<UtilityInvLocEntity>(UtilityInvLocEntityList);
                    // The list is loaded once into a collection so that it can be split twice
                    // below without a second database call.
                    var InvList = new ObservableCollection<UtilityInvEntity>(await _importPastelConvWizarddb.GetUtilityInventoryList());
                    if (InvList.Count >0)
                    {
                        // Staged rows use Type 1 for stock items, and every other Type value goes
                        // to the services list. The Pastel branch further down splits on Type 0
                        // instead.
                        UtilityInvItemsEntities = new ObservableCollection<UtilityInvEntity>(InvList.Where(a => a.Type == 1));
                        UtilityInvServicesEntities = new ObservableCollection<UtilityInvEntity>(InvList.Where(a => a.Type != 1));
                        //SET ACCOUNT ID IF IT EXISTS IN THE COLLECTION
                        if (UtilityInvItemsEntities.Count > 0)
                        {
                            foreach (UtilityInvEntity UtilityInv in UtilityInvItemsEntities)
                            {
                                // A staged account set can hold a code and a description joined by
                                // a tab. For example, "A1\tStock" splits into "A1" and "Stock" and
                                // is matched on both fields. A value with no tab, or with more
                                // than one tab, does not give exactly two parts and falls to the
                                // match on the code only.
                                string[] Values = UtilityInv.AcctSet.Split('\t');
                                //Find the first instance where this product is mentioned within only UtilityAccountSetInvEntites to behave as default
                                UtilityAccountSetEntity AcctSetMatch;
                                if (Values != null && Values.Length == 2)
                                {
                                    // Count() followed by First() gives the first entry whose code
                                    // and description both match, or null. For example,
                                    // "A1\tStock" matching the entry A1/Stock becomes the bare
                                    // code "A1".
                                    AcctSetMatch = UtilityAccountSetInvEntites
                                        .Where(a => a.AcctSet == Values[0] && a.Desc == Values[1]).Count() > 0
                                        ? UtilityAccountSetInvEntites
                                            .Where(a => a.AcctSet == Values[0] && a.Desc == Values[1]).First()
                                        : null;
                                }
                                else
                                {
                                    // The whole stored value is compared against the codes, so
                                    // "A1" matches an entry with code "A1", but a value with two
                                    // tabs cannot match any code.
                                    AcctSetMatch = UtilityAccountSetInvEntites
                                        .Where(a => a.AcctSet == UtilityInv.AcctSet).Count() > 0
                                        ? UtilityAccountSetInvEntites
                                            .Where(a => a.AcctSet == UtilityInv.AcctSet).First()
                                        : null;
                                }

                                // When nothing matches, the staged value is left as it is at this
                                // point.
                                if (AcctSetMatch != null)
                                {
                                    UtilityInv.AcctSet = AcctSetMatch.AcctSet;
                                }
                                //Fix Offset Error as the "Item Account Set" can't be assigned with UI combobox selection
                                UtilityInv.AcctSet = ItemAccountSetInvEntityList.First().AcctSet;

                                //Fix BuyUnit and StockUnit if empty for both Inventory Items Only
                                if (UtilityInv.BuyUnit.Length == 0)
                                {
                                    // An empty unit gets the literal "EA". Here each unit is
                                    // checked on its own, unlike the Pastel branch, where an empty
                                    // BuyUnit resets both units.
                                    UtilityInv.BuyUnit = "EA";
                                }
                                if (UtilityInv.StockUnit.Length == 0)
                                {
                                    UtilityInv.StockUnit = "EA";
                                }
                            }
                        }

                        //SET ACCOUNT ID IF IT EXISTS IN THE COLLECTION
                        if (UtilityInvServicesEntities.Count > 0)
                        {
                            // Services are matched only on the raw value against the service
                            // account sets. There is no tab split and no forced first entry here,
                            // so a staged service keeps its own value when no entry matches.
                            foreach (UtilityInvEntity UtilitySer in UtilityInvServicesEntities)
                            {
                                //Find the first instance where this product is mentioned within only UtilityAccountSetServiceEntites to behave as default
                                var AcctSetMatch =
                                    UtilityAccountSetServiceEntites.Where(a => a.AcctSet == UtilitySer.AcctSet)
                                        .Count() > 0
                                        ? UtilityAccountSetServiceEntites
                                            .Where(a => a.AcctSet == UtilitySer.AcctSet).First()
                                        : null;
                                // A match assigns the same code it was found by, so the value does
                                // not change.
                                if (AcctSetMatch != null)
                                {
                                    UtilitySer.AcctSet = AcctSetMatch.AcctSet;
                                }

                                //Fix BuyUnit and StockUnit if empty for both Services Only
                                if (UtilitySer.BuyUnit.Length == 0)
                                {
                                    UtilitySer.BuyUnit = "EA";
                                }
                                if (UtilitySer.StockUnit.Length == 0)
                                {
                                    UtilitySer.StockUnit = "EA";
                                }
                            }
                        }
                    }

                }
                else
                {
                    // This runs only when no staged rows exist. Palladium's existing rows are
                    // loaded as they are, without the account-set, unit, category or barcode fixes
                    // that the other two branches apply.
                    if (await _importPastelConvWizarddb.GetInventoryCount() > 0)
                    {
                        WizImportInvDataContent = "Data Loaded From Palladium";

                        //LOAD CATEGORY, LOCATION AND INVENTORY ITEMS
                        IEnumerable<UtilityInvCatEntity> InvCatEntityList = await _importPastelConvWizarddb.GetInvCatList();
                        UtilityInvCatEntities = new ObservableCollection<UtilityInvCatEntity>(InvCatEntityList);
                        IEnumerable<UtilityInvLocEntity> InvLocEntityList = await _importPastelConvWizarddb.GetInvLocList();
                        UtilityInvLocEntities = new ObservableCollection<UtilityInvLocEntity>(InvLocEntityList);
                        // Both lists stay unassigned when Palladium returns no rows, so they keep
                        // whatever they held before this load ran.
                        var UpdateInvList = new ObservableCollection<UtilityInvEntity>(await _importPastelConvWizarddb.GetInventoryList());
                        if (UpdateInvList.Count > 0)
                        {
                            // As with the staged rows, Type 1 marks stock items and every other
                            // value marks services.
                            UtilityInvItemsEntities = new ObservableCollection<UtilityInvEntity>(UpdateInvList.Where(a => a.Type == 1));
                            UtilityInvServicesEntities = new ObservableCollection<UtilityInvEntity>(UpdateInvList.Where(a => a.Type != 1));
                        }
                    }
                    else
                    {
                        // Pastel Partner is used only when neither staged rows nor Palladium
                        // inventory exist.
                        WizImportInvDataContent = "Data Loaded From Pastel Partner";

                        //LOAD CATEGORY, LOCATION AND INVENTORY ITEMS
                        IEnumerable<UtilityInvCatEntity> InvCatEntityList = await _importPastelConvWizarddb.GetPastelInvCatList();
                        UtilityInvCatEntities = new ObservableCollection<UtilityInvCatEntity>(InvCatEntityList);
                        IEnumerable<UtilityInvLocEntity> InvLocEntityList = await _importPastelConvWizarddb.GetPastelInvLocList();
                        UtilityInvLocEntities = new ObservableCollection<UtilityInvLocEntity>(InvLocEntityList);
                        var UpdateInvList = new ObservableCollection<UtilityInvEntity>(await _importPastelConvWizarddb.GetPastelInventoryList());
                        if (UpdateInvList.Count > 0)
                        {
                            // Pastel rows are split on Type 0: zero goes to services and any other
                            // value goes to items. This is the reverse test of the other two
                            // branches.
                            UtilityInvItemsEntities = new ObservableCollection<UtilityInvEntity>(UpdateInvList.Where(a => a.Type != 0));
                            UtilityInvServicesEntities = new ObservableCollection<UtilityInvEntity>(UpdateInvList.Where(a => a.Type == 0));

                            //SET ACCOUNT ID IF IT EXISTS IN THE COLLECTION
                            if (UtilityInvServicesEntities.Count > 0)
                            {
                                // Each Pastel service is changed in place to fit the Palladium
                                // column sizes and account sets before it is shown or imported.
                                foreach (UtilityInvEntity UtilitySer in UtilityInvServicesEntities)
                                {
                                    //IF NO INVENTORY CATEGORIES ARE FOUND SET ACCOUNT SET TO BLANK, CATEGORY = DEFAULT
                                    if (UtilityInvCatEntities.Count == 0 || UtilitySer.Category == "0")
                                    {
                                        // A blank account set keeps Next disabled until the user
                                        // picks one, because CheckWizardImportInventoryCompleted
                                        // counts empty AcctSet values. For example, a service with
                                        // Category "0" ends with AcctSet "" and Category
                                        // "DEFAULT".
                                        UtilitySer.AcctSet = "";
                                        UtilitySer.Category = "DEFAULT";
                                    }
                                    else
                                    {
                                       
                                        //IF ONLY 1 ACCOUNT SET IS FOUND FORCE ITEMS TO THIS DEFAULT VALUE
                                        if (UtilityAccountSetServiceEntites.Count == 1)
                                        {
                                            // When exactly one service account set exists, every
                                            // service takes it. For example, a single entry "S1"
                                            // gives all services the AcctSet "S1", whatever Pastel
                                            // supplied.
                                            UtilitySer.AcctSet = UtilityAccountSetServiceEntites[0].AcctSet;
                                        }
                                        else
                                        {
                                            //Find the first instance where this product is mentioned within only UtilityAccountSetServiceEntites to behave as default
                                            var AcctSetMatch = 
                                                UtilityAccountSetServiceEntites.Where(a => a.AcctSet == UtilitySer.AcctSet)
                                                    .Count() > 0
                                                    ? UtilityAccountSetServiceEntites
                                                        .Where(a => a.AcctSet == UtilitySer.AcctSet).First()
                                                    : null;
                                            // This match only copies back an equal code, and the
                                            // value is then replaced on the next line.
                                            if (AcctSetMatch != null)
                                            {
                                                UtilitySer.AcctSet = AcctSetMatch.AcctSet;
                                            }
                                           
                                            //Fix Offset Error as the "Item Account Set" can't be assigned with UI combobox selection
                                            UtilitySer.AcctSet = ServiceAccountSetServiceEntityList.First().AcctSet;
                                        }

                                        //LIMIT THE INVENTORY CATEGORY TO 20 CHARACTERS MAX
                                        UtilitySer.Category = UtilitySer.Category.Length > 20
                                            ? UtilitySer.Category.Substring(0, 20)
                                            : UtilitySer.Category;
                                    }

                                    //FIX BARCODE TO 300 CHARACTERS MAX
                                    UtilitySer.BarCode = UtilitySer.BarCode.Length > 300
                                           ? UtilitySer.BarCode.Substring(0, 300)
                                           : UtilitySer.BarCode;

                                    //FIX BUYUNIT AND STOCKUNIT IF EMPTY
                                    if (UtilitySer.BuyUnit.Length == 0)
                                    {
                                        // An empty BuyUnit sets both units to "EA", even when
                                        // StockUnit already held a value.
                                        UtilitySer.BuyUnit = "EA";
                                        UtilitySer.StockUnit = "EA";
                                    }
                                    else
                                    {
                                        //FIX UNIT NAME TO 15 CHARACTERS MAX
                                        UtilitySer.BuyUnit = UtilitySer.BuyUnit.Length > 15
                                            ? UtilitySer.BuyUnit.Substring(0, 15)
                                            : UtilitySer.BuyUnit;
                                        UtilitySer.StockUnit = UtilitySer.BuyUnit.Length > 15
                                            ? UtilitySer.BuyUnit.Substring(0, 15)
                                            : UtilitySer.BuyUnit;
                                    }
                                }
                            }

                            //SET ACCOUNT SET AND INVENTORY CATEGORY NAME IF IT EXISTS IN THE COLLECTION
                            if (UtilityInvItemsEntities.Count > 0)
                            {
                                // Items go through the same steps as services, but against the
                                // inventory account sets and ItemAccountSetInvEntityList.
                                foreach (UtilityInvEntity UtilityInv in UtilityInvItemsEntities)
                                {
                                    //IF NO INVENTORY CATEGORIES ARE FOUND SET ACCOUNT SET TO BLANK, CATEGORY = DEFAULT
                                    if (UtilityInvCatEntities.Count == 0 || UtilityInv.Category == "0")
                                    {
                                        // As with services, a blank AcctSet here blocks Next until
                                        // the user assigns one.
                                        UtilityInv.AcctSet = "";
                                        UtilityInv.Category = "DEFAULT";
                                    }
                                    else
                                    {
                                        //IF ONLY 1 ACCOUNT SET IS FOUND FORCE ITEMS TO THIS DEFAULT VALUE
                                        if (UtilityAccountSetInvEntites.Count == 1)
                                        {
                                            // When exactly one inventory account set exists, it is
                                            // given to every item with a category.
                                            UtilityInv.AcctSet = UtilityAccountSetInvEntites[0].AcctSet;
                                        }
                                        else
                                        {
                                            //Find the first instance where this product is mentioned within only UtilityAccountSetInvEntites to behave as default
                                            var AcctSetMatch =
                                                UtilityAccountSetInvEntites.Where(a => a.AcctSet == UtilityInv.AcctSet)
                                                    .Count() > 0
                                                    ? UtilityAccountSetInvEntites
                                                        .Where(a => a.AcctSet == UtilityInv.AcctSet).First()
                                                    : null;
                                            // When several account sets exist, this match is
                                            // followed at once by the forced first entry, so every
                                            // item ends with the same code.
                                            if (AcctSetMatch != null)
                                            {
                                                UtilityInv.AcctSet = AcctSetMatch.AcctSet;
                                            }

                                            //Fix Offset Error as the "Item Account Set" can't be assigned with UI combobox selection
                                            UtilityInv.AcctSet = ItemAccountSetInvEntityList.First().AcctSet;
                                        }

                                        //LIMIT THE INVENTORY CATEGORY TO 20 CHARACTERS MAX
                                        UtilityInv.Category = UtilityInv.Category.Length > 20
                                            ? UtilityInv.Category.Substring(0, 20)
                                            : UtilityInv.Category;
                                    }

                                    //FIX BARCODE TO 300 CHARACTERS MAX
                                    UtilityInv.BarCode = UtilityInv.BarCode.Length > 300
                                            ? UtilityInv.BarCode.Substring(0, 300)
                                            : UtilityInv.BarCode;

                                    //FIX BUYUNIT AND STOCKUNIT IF EMPTY
                                    if (UtilityInv.BuyUnit.Length == 0)
                                    {
                                        // Both units become "EA" only when BuyUnit is empty. A
                                        // filled BuyUnit is kept, cut to 15 characters.
                                        UtilityInv.BuyUnit = "EA";
                                        UtilityInv.StockUnit = "EA";
                                    }
                                    else
                                    {
                                        //FIX UNIT NAME TO 15 CHARACTERS MAX
                                        UtilityInv.BuyUnit = UtilityInv.BuyUnit.Length > 15
                                            ? UtilityInv.BuyUnit.Substring(0, 15)
                                            : UtilityInv.BuyUnit;
                                        UtilityInv.StockUnit = UtilityInv.BuyUnit.Length > 15
                                            ? UtilityInv.BuyUnit.Substring(0, 15)
                                            : UtilityInv.BuyUnit;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The error is shown, not rethrown, and collections assigned before the failure
                // keep their new contents.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // This runs after every outcome, so the Next button reflects whatever the
                // collections now hold. If the check itself throws, for example on a null
                // collection, its own catch disables Next.
                CheckWizardImportInventoryCompleted();
            }
        }

        /// <summary>
        /// Next is blocked only while WizImportInv is false and some item or service has an empty
        /// AcctSet or Category. For example, one Pastel service blanked to "" disables Next, while
        /// WizImportInv being true enables Next regardless.
        /// </summary>
        private void CheckWizardImportInventoryCompleted()
        {
            try
            {
                if (WizImportInv == false)
                {
                    // Only the empty string counts here. A null AcctSet or Category compares
                    // unequal to "" and does not block Next.
                    var RetValInv = UtilityInvItemsEntities.Count(a => a.AcctSet == "" || a.Category == "");
                    var RetValSer = UtilityInvServicesEntities.Count(a => a.AcctSet == "" || a.Category == "");
                    if (RetValInv > 0 || RetValSer > 0)
                    {
                        IsNextButtonEnabled = false;
                        return;
                    }
                }

                IsNextButtonEnabled = true;
            }
            catch (Exception ex)
            {
                // Any failure leaves Next disabled, so the user cannot move on from a step whose
                // state could not be checked.
                IsNextButtonEnabled = false;
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region "IMPORT MASTER FILE"
        /// <summary>
        /// Categories are written first, then locations, then items and services. Locations come
        /// before items so that the location list read back below includes the ones just added. An
        /// error that reaches the outer catch is shown and stops the remaining phases of this
        /// method, but it is not rethrown, so ImportMasterFile carries on.
        /// </summary>
        private async Task ImportInventory()
        {
            try
            {
                if (UtilityInvCatEntities.Count > 0)
                {
                    var invCatCount = UtilityInvCatEntities.Count;
                    var invCatImportedCount = 0;
                    // Each phase resets the status bar and sets its own maximum, so the bar
                    // restarts for categories, locations and items.
                    StatusBarValue = 0;
                    StatusBarMaximum = invCatCount;

                    foreach (var invCat in UtilityInvCatEntities)
                    {
                        StatusBarValue += 1;
                        Status = $"Importing Inventory Category ({StatusBarValue}) of ({invCatCount})";
                        try
                        {
                            // A category that is already present raises a duplicate-key error,
                            // which is skipped without being counted. For example, 5 categories
                            // with 2 already present report "Imported (3) of (5)".
                            await _importPastelConvWizarddb.ImportInventoryCategory(invCat.Category, invCat.Desc);
                            invCatImportedCount += 1;
                        }
                        catch (SqlException ex)
                        {
                            //IGNORE DUPLICATE PRIMARY KEY ERROR
                            if (ex.Number != 2627)
                            {
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }
                    // The summary is added to the text left by earlier import steps, so
                    // MsgImportMasterfiles builds up one line per phase.
                    MsgImportMasterfiles = MsgImportMasterfiles + $"Imported ({invCatImportedCount}) of ({invCatCount}) Inventory Categories" + Environment.NewLine;
                }

                if (UtilityInvLocEntities.Count > 0)
                {
                    var invCatImportedCount = UtilityInvLocEntities.Count;
                    var invCatCount = 0;
                    StatusBarValue = 0;
                    StatusBarMaximum = invCatImportedCount;

                    foreach (var invLoc in UtilityInvLocEntities)
                    {
                        StatusBarValue += 1;
                        Status = $"Importing Inventory Location ({StatusBarValue}) of ({invCatImportedCount})";
                        try
                        {
                            // Locations are checked by name before the insert, so an existing
                            // location is skipped without raising a SQL error and is not counted.
                            if (await _importPastelConvWizarddb.GetInventoryLocCountByLocName(invLoc.LocName) == 0)
                            {
                                await _importPastelConvWizarddb.ImportInventoryLocation(invLoc.LocName, invLoc.Desc);
                                invCatCount += 1;
                            }
                        }
                        catch (SqlException ex)
                        {
                            //IGNORE DUPLICATE PRIMARY KEY ERROR
                            if (ex.Number != 2627)
                            {
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }
                    MsgImportMasterfiles = MsgImportMasterfiles + $"Imported ({invCatCount}) of ({invCatImportedCount}) Inventory Locations" + Environment.NewLine;
                }

                // Price lists and the full Palladium location list are read once, after categories
                // and locations are written, and reused for every item and service.
                IEnumerable<PriceListEntity> PriceLists = await _importPastelConvWizarddb.GetPriceListsList();
                ObservableCollection<PriceListEntity> PriceListList = new ObservableCollection<PriceListEntity>(PriceLists);
                var InvLocEntityList = await _importPastelConvWizarddb.GetInvLocList();
                ObservableCollection<UtilityInvLocEntity> InvLocEntities = new ObservableCollection<UtilityInvLocEntity>(InvLocEntityList);
                // Only the location names are kept. Each imported part gets one extension row per
                // name.
                ObservableCollection<string> LocationList = new ObservableCollection<string>(InvLocEntities.Select(a => a.LocName));

                if (UtilityInvItemsEntities.Count > 0 || UtilityInvServicesEntities.Count > 0)
                {
                    // Items and services share one count and one progress bar. For example, 10
                    // items and 4 services give a maximum of 14, and the service progress
                    // continues from 11.
                    var invItemCount = UtilityInvItemsEntities.Count + UtilityInvServicesEntities.Count;
                    var invItemImportedCount = 0;
                    StatusBarValue = 0;
                    StatusBarMaximum = invItemCount;

                    foreach (UtilityInvEntity utilityInv in UtilityInvItemsEntities)
                    {
                        StatusBarValue += 1;
                        Status = $"Importing Inventory Item ({StatusBarValue}) of ({invItemCount})";
                        try
                        {
                            // A part number that already exists is skipped completely: no insert,
                            // no price-list, location or discount rows, and no count.
                            if (await _importPastelConvWizarddb.GetInventoryCountByPartNumber(utilityInv.PartNumber) == 0)
                            {
                                // Only the code before the first tab is stored. For example,
                                // "A1\tStock" becomes "A1". The cut happens before the insert, so
                                // the item row and its location rows carry the same code.
                                if (utilityInv.AcctSet.Contains("\t"))
                                {
                                    utilityInv.AcctSet = utilityInv.AcctSet.Substring(0, utilityInv.AcctSet.IndexOf("\t"));
                                }
                                // Type is set to 1 for every item, whatever value the source row
                                // carried. Services below are given 4.
                                utilityInv.Type = 1;
                                try
                                {
                                    // A failed item insert is shown but not rethrown. Its price
                                    // list, location and discount rows are skipped, and it is not
                                    // counted as imported.
                                    await _importPastelConvWizarddb.ImportInventory(utilityInv);
                                }
                                catch (Exception importEx)
                                {
                                    ErrorDialog.ShowDialog(importEx, false);
                                    continue;
                                }
                                // One price-list row is written for each price list, keyed by the
                                // trimmed part number and list name, with that list's
                                // PriceBasedID.
                                foreach (PriceListEntity plEntity in PriceListList)
                                {
                                    await _importPastelConvWizarddb.ImportInventoryPriceList(utilityInv.PartNumber.Trim(), plEntity.PriceList.Trim(), plEntity.PriceBasedID);
                                }
                                // One extension row is written for each Palladium location, and
                                // each carries the item's account set. With no locations, no
                                // extension rows are written.
                                foreach (string Loc in LocationList)
                                {
                                    await _importPastelConvWizarddb.ImportInventoryExt(utilityInv.PartNumber.Trim(), Loc.Trim(), utilityInv.AcctSet.Trim());
                                }
                                // A trade-discount matrix row follows. Only after this call does
                                // the item count as imported.
                                await _importPastelConvWizarddb.ImportTradeDiscMatrix(utilityInv.PartNumber.Trim(), 2);
                                invItemImportedCount += 1;
                            }
                        }
                        catch (SqlException ex)
                        {
                            //IGNORE DUPLICATE PRIMARY KEY ERROR
                            if (ex.Number != 2627)
                            {
                                // Any SQL error other than a duplicate key ends both the item and
                                // service loops and skips the summary line.
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }

                    // Unlike the item loop, a failed service insert is not handled on its own. A
                    // duplicate-key error skips just that service, and any other error stops every
                    // remaining service.
                    foreach (UtilityInvEntity utilityInv in UtilityInvServicesEntities)
                    {
                        StatusBarValue += 1;
                        Status = $"Importing Inventory Item ({StatusBarValue}) of ({invItemCount})";
                        try
                        {
                            if (await _importPastelConvWizarddb.GetInventoryCountByPartNumber(utilityInv.PartNumber.Trim()) == 0)
                            {
                                // Type is set to 4 for every service before the insert, whatever
                                // value the source row carried.
                                utilityInv.Type = 4;
                                // Only the code before the tab is kept, for both the inserted row
                                // and the location rows.
                                if (utilityInv.AcctSet.Contains("\t"))
                                {
                                    utilityInv.AcctSet = utilityInv.AcctSet.Substring(0, utilityInv.AcctSet.IndexOf("\t"));
                                }
                                await _importPastelConvWizarddb.ImportInventory(utilityInv);
                                foreach (PriceListEntity plEntity in PriceListList)
                                {
                                    await _importPastelConvWizarddb.ImportInventoryPriceList(utilityInv.PartNumber.Trim(), plEntity.PriceList.Trim(), plEntity.PriceBasedID);
                                }
                                foreach (string Loc in LocationList)
                                {
                                    await _importPastelConvWizarddb.ImportInventoryExt(utilityInv.PartNumber.Trim(), Loc.Trim(), utilityInv.AcctSet.Trim());
                                }
                                // As with items, a service is counted only after its insert,
                                // price-list, location and discount rows are all written.
                                await _importPastelConvWizarddb.ImportTradeDiscMatrix(utilityInv.PartNumber.Trim(), 2);
                                invItemImportedCount += 1;
                            }
                        }
                        catch (SqlException ex)
                        {
                            //IGNORE DUPLICATE PRIMARY KEY ERROR
                            if (ex.Number != 2627)
                            {
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }

                    // The count covers items and services together, so the line reports a single
                    // "Inventory Items" total.
                    MsgImportMasterfiles = MsgImportMasterfiles + $"Imported ({invItemImportedCount}) of ({invItemCount}) Inventory Items" + Environment.NewLine;
                }
            }
            catch (Exception ex)
            {
                // The error is shown but not rethrown, so the steps that ImportMasterFile runs
                // after inventory still run.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region "WIZARD STEP #5 - IMPORT SALES PERSONS"
        /// <summary>
        /// Sales persons come from the same three sources in the same order as inventory: staged
        /// rows, then Palladium, then Pastel. The list is loaded without any changes to its rows.
        /// Being async void, the method reports its own errors.
        /// </summary>
        private async void LoadWizardImportSalesPersons()
        {
            try
            {
                IEnumerable<UtilitySalesPersonEntity> utilitySalesPersonEntityList;
                // Any staged sales person means only staged rows are loaded, and Palladium and
                // Pastel are not read.
                if (await _importPastelConvWizarddb.GetUtilitySalesPersonsCount() > 0)
                {
                    WizImportSalesPersonDataContent = "Data Loaded From Utility Steps";
                    utilitySalesPersonEntityList = await _importPastelConvWizarddb.GetUtilitySalesPersonsList();
                    UtilitySalesPersonsEntities = new ObservableCollection<UtilitySalesPersonEntity>(utilitySalesPersonEntityList);
                }
                else
                {
                    // Pastel is read only when Palladium also has no sales persons.
                    if (await _importPastelConvWizarddb.GetSalesPersonsCount() > 0)
                    {
                        WizImportSalesPersonDataContent = "Data Loaded From Palladium";
                        utilitySalesPersonEntityList = await _importPastelConvWizarddb.GetSalesPersonsList();
                        UtilitySalesPersonsEntities = new ObservableCollection<UtilitySalesPersonEntity>(utilitySalesPersonEntityList);
                    }
                    else
                    {
                        WizImportSalesPersonDataContent = "Data Loaded From Pastel Partner";
                        utilitySalesPersonEntityList = await _importPastelConvWizarddb.GetPastelSalesPersonsList();
                        UtilitySalesPersonsEntities = new ObservableCollection<UtilitySalesPersonEntity>(utilitySalesPersonEntityList);
                    }
                }
            }
            catch (Exception ex)
            {
                // When a load fails, UtilitySalesPersonsEntities keeps whatever it held before
                // this call.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region "IMPORT MASTER FILE"
        /// <summary>
        /// Each sales person is inserted with its name and inactive flag. Names already present
        /// raise a duplicate-key error, which is skipped without being counted. Any other error
        /// stops the loop and is shown here, not rethrown.
        /// </summary>
        private async Task ImportSalesPersons()
        {
            try
            {
                if (UtilitySalesPersonsEntities.Count > 0)
                {
                    var SalesPersonCount = UtilitySalesPersonsEntities.Count;
                    var SalesPersonImportedCount = 0;
                    StatusBarValue = 0;
                    StatusBarMaximum = SalesPersonCount;

                    foreach (UtilitySalesPersonEntity SalesPerson in UtilitySalesPersonsEntities)
                    {
                        StatusBarValue += 1;
                        Status = $"Importing Sales Person ({StatusBarValue}) of ({SalesPersonCount})";
                        try
                        {
                            // For example, 4 sales persons with 1 already in Palladium report
                            // "Imported (3) of (4)".
                            await _importPastelConvWizarddb.ImportSalesPersons(SalesPerson.SalesName, SalesPerson.Inactive);
                            SalesPersonImportedCount += 1;
                        }
                        catch (SqlException ex)
                        {
                            //IGNORE DUPLICATE PRIMARY KEY ERROR
                            if (ex.Number != 2627)
                            {
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }
                    // The summary line is added only when there was at least one sales person to
                    // import.
                    MsgImportMasterfiles = MsgImportMasterfiles + $"Imported ({SalesPersonImportedCount}) of ({SalesPersonCount}) Sales Persons" + Environment.NewLine;
                }
            }
            catch (Exception ex)
            {
                // Showing the error here, rather than rethrowing it, lets ImportMasterFile
                // continue with customers, vendors and inventory.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
        /// <summary>
        /// Cancel, Previous and the master-file button are disabled for the run, and the skip
        /// button is hidden. The finally block turns Cancel back on in every case, while the
        /// master-file button comes back only when an exception reaches this method's catch.
        /// ImportInventory and ImportSalesPersons catch their own errors, so a failure in either
        /// still lets the run finish and set WizMasterfiles.
        /// </summary>
        private async void ImportMasterFile()
        {
            try
            {
                IsCancelButtonEnabled = false;
                IsPreviousButtonEnabled = false;
                IsMasterFileButtonEnabled = false;
                SkipButtonVisibility = "Hidden";

                // Currency codes are imported ahead of GL accounts unless WizCurrencyCodesImported
                // is already true. The same test guards customers and vendors below.
                if (PastelConvStepsEntity.GLAccounts)
                {
                    if (!WizCurrencyCodesImported)
                    {
                        await ImportCurrencyCodes();
                    }

                    await ImportGLAccounts();
                }

                // Sales persons are imported ahead of customers and vendors.
                if (PastelConvStepsEntity.SalesPersons)
                {
                    await ImportSalesPersons();
                }

                // Customers depend on currency codes and tax codes, so each is imported first
                // unless its flag is already set.
                if (PastelConvStepsEntity.Customers)
                {
                    if (!WizCurrencyCodesImported)
                    {
                        await ImportCurrencyCodes();
                    }

                    if (!WizTaxCodeImported)
                    {
                        await ImportTaxCodes();
                    }

                    await ImportCustomers();
                }

                // Vendors use the same currency and tax guards as customers.
                if (PastelConvStepsEntity.Vendors)
                {
                    if (!WizCurrencyCodesImported)
                    {
                        await ImportCurrencyCodes();
                    }

                    if (!WizTaxCodeImported)
                    {
                        await ImportTaxCodes();
                    }

                    await ImportVendors();
                }

                // Account sets are written before the inventory, whose rows and location rows
                // carry account-set codes.
                if (PastelConvStepsEntity.Inventory)
                {
                    await ImportAccountSets();
                    await ImportInventory();
                }

                // Next is offered only when at least one transaction step is selected. Otherwise
                // the wizard stops here, and Cancel is relabelled "Finish" below.
                if (PastelConvStepsEntity.CustomerInvoices ||
                    PastelConvStepsEntity.VendorInvoices ||
                    PastelConvStepsEntity.GLTransactions ||
                    PastelConvStepsEntity.OpenItems)
                {
                    IsNextButtonEnabled = true;
                }
                else
                {
                    IsNextButtonEnabled = false;
                }

                // This marks the master-file step as done, even if an import step above reported
                // an error.
                WizMasterfiles = true;
                Status = "";
                StatusBarValue = 0;
                CancelButtonContent = "Finish";
            }
            catch (Exception ex)
            {
                // The master-file button is enabled again only for an error that reaches this
                // catch, so the user can retry the run.
                IsMasterFileButtonEnabled = true;
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Cancel is always turned back on, whether the run finished or failed.
                IsCancelButtonEnabled = true;
            }
        }
    }
}
