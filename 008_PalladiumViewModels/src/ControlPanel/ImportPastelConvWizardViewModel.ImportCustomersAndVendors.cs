/*
 * Copies customer and vendor master data into the database for a Pastel conversion wizard, and
 * prepares the vendor list for the user to check first. ImportCustomers and ImportVendors walk
 * in-memory collections one pass at a time: categories, then records, then customer locations for
 * customers. Each pass adjusts entities in place, inserts them through _importPastelConvWizarddb,
 * drives StatusBarValue, StatusBarMaximum and Status, and appends an imported-of-total line to
 * MsgImportMasterfiles. LoadWizardImportVendors fills the vendor collections from the first source
 * that has rows and maps Pastel codes to local ones. It then calls
 * CheckWizardImportVendorsCompleted, which gates the Next button. ImportVendors works on whatever
 * the loader left in those collections.
 */
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        /// <summary>
        /// Runs three independent passes over the category, customer and location collections. An
        /// error that escapes a pass skips all later passes.
        /// </summary>
        async Task ImportCustomers()
        {
            try
            {
                // An empty collection skips the pass entirely, so no summary line is written for
                // it.
                if (UtilityCustomerCatEntities.Count > 0)
                {
                    int Count = UtilityCustomerCatEntities.Count;
                    // The progress bar is reset for each pass and sized to that pass's item count.
                    StatusBarValue = 0;
                    StatusBarMaximum = Count;

                    int CountImported = 0;

                    foreach (UtilityCustomerCatEntity e in UtilityCustomerCatEntities)
                    {
                        StatusBarValue = StatusBarValue + 1;
                        Status =  $"Importing {SystemVariables.PL_NameCustomer} Category ({StatusBarValue}) of ({Count})";

                        try
                        {                            
                            await _importPastelConvWizarddb.ImportCustomersCat(e.CustCategory, e.Desc);
                            // Incremented only after the insert returns, so rows that were skipped
                            // do not count as imported.
                            CountImported = CountImported + 1;
                        }
                        catch (SqlException Ex)
                        {
                            // A SqlException with number 2627 is swallowed, so that row is skipped
                            // and the loop continues. Any other SQL error leaves the loop.
                            if (Ex.Number != 2627) { throw Ex; }
                        }
                        catch (Exception Ex1)
                        {
                            // Rethrown errors reach the outer catch, which shows a dialog and
                            // abandons the remaining passes.
                            throw Ex1;
                        }
                    }

                    // With 5 categories of which 2 were skipped, this appends "Imported (3) of (5)
                    // <customer name> Categories" plus a newline.
                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + (CountImported).ToString() + ") of (" + (Count).ToString() + ") " + SystemVariables.PL_NameCustomer + " Categories" + Environment.NewLine;
                }
              
                if (UtilityCustomerEntities.Count > 0)
                {
                    int CountPass = 0;

                    int Count = UtilityCustomerEntities.Count;
                    StatusBarValue = 0;
                    StatusBarMaximum = Count;
                    

                    foreach (UtilityCustomerEntity customer in UtilityCustomerEntities)
                    {
                        StatusBarValue = StatusBarValue + 1;
                        Status = $"Importing {SystemVariables.PL_NameCustomer} ({StatusBarValue}) of ({Count})";

                        try
                        {

                            // Credit rules: a limit of -1 becomes 10000 with credit control off; a
                            // limit of 0 stays 0 with control off; a limit of 2500 is kept with
                            // control on. Credit hold is cleared in every case.
                            if (customer.CreditLimit < 0)
                            {
                                customer.CreditCtrl = false;
                                customer.CreditLimit = 10000;
                                customer.CreditHold = false;
                            }
                            else if (customer.CreditLimit == 0)
                            {
                                customer.CreditCtrl = false;
                                customer.CreditLimit = 0;
                                customer.CreditHold = false;
                            }
                            else
                            {
                                customer.CreditCtrl = true;
                                customer.CreditHold = false;
                            }

                            customer.NAPrintMethod = 0;
                            // Terms that GetCODTerm reports as cash-on-delivery give tender type
                            // "Cash". Every other term gives "On Account".
                            if (await _importPastelConvWizarddb.GetCODTerm(customer.Term))
                            {
                                customer.TenderType = "Cash";
                            }
                            else
                            {
                                customer.TenderType = "On Account";
                            }

                            //need to cut off at tab
                            if (customer.TaxCode.Contains("\t")) { customer.TaxCode = customer.TaxCode.Substring(0, customer.TaxCode.IndexOf("\t")); }
                           
                            // By now TaxCode keeps only the text before the first tab, so
                            // "VAT\tStd" becomes "VAT". These changes are made to the entity in
                            // the collection itself.
                            await _importPastelConvWizarddb.ImportCustomers(customer);
                            
                            CountPass += 1;

                        }
                        catch (SqlException Ex)
                        {
                            if (Ex.Number != 2627) { throw Ex; }
                        }
                        catch (Exception Ex1)
                        {
                            throw Ex1;
                        }
                    }

                    // Same summary format as the category pass, but the customer name gets an "s"
                    // suffix.
                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + (CountPass).ToString() + ") of (" + (Count).ToString() + ") " + SystemVariables.PL_NameCustomer + "s" + Environment.NewLine;
                }


                if (UtilityCustomerLocEntities.Count > 0)
                {
                    int Count = UtilityCustomerLocEntities.Count;
                    int CountImported = 0;
                    StatusBarValue = 0;
                    StatusBarMaximum = Count;

                    foreach (UtilityCustomerLocEntity custLoc in UtilityCustomerLocEntities)
                    {
                        StatusBarValue = StatusBarValue + 1;
                        Status = $"Importing {SystemVariables.PL_NameCustomer} Location ({StatusBarValue}) of ({Count})";

                        try
                        {
                            //Insert CustLocations
                            await _importPastelConvWizarddb.ImportCustomersLocation(custLoc);

                            // Update sales Man u are looking up the main use main
                            if (custLoc.SalesmanCode.Length > 0 && custLoc.LocName == "MAIN")
                            {
                                // Matches on salesperson code and passes the salesperson's name,
                                // not the code. An unknown code leaves the customer unchanged.
                                UtilitySalesPersonEntity Sales = UtilitySalesPersonsEntities.Where(a => a.Code == custLoc.SalesmanCode).FirstOrDefault();
                                if (Sales != null)
                                {
                                    if (Sales.Code.Length > 0)
                                    {
                                        await _importPastelConvWizarddb.ImportCustomerSales(custLoc.CustName, Sales.SalesName);
                                    }
                                }
                            }

                            // Counts the location even when no salesman update happened.
                            CountImported = CountImported + 1;
                        }
                        catch (SqlException Ex)
                        {
                            if (Ex.Number != 2627) { throw Ex; }
                        }
                        catch (Exception Ex1)
                        {
                            throw Ex1;
                        }
                    }

                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + (CountImported).ToString() + ") of (" + (Count).ToString() + ") " + SystemVariables.PL_NameCustomer + " Locations" + Environment.NewLine;
                }

                // Reached only when no exception escaped any of the three passes.
                WizCurrencyCodesImported = true;

            }
            catch (Exception Ex2)
            {
                ErrorDialog.ShowDialog(Ex2);
            }
        }

        /// <summary>
        /// Enables Next unless WizImportVend is false and at least one vendor has an empty tax
        /// code, term, currency or category. The checks compare against "" only, so null fields are
        /// not counted.
        /// </summary>
        void CheckWizardImportVendorsCompleted()
        {
            try
            {
                if (WizImportVend == false)
                {
                    int anyTaxCodeIsEmpty = UtilityVendorEntities.Count(a => a.TaxCode == "" || a.Term == "" || a.Currency == "" || a.VendCategory == "");

                    if (anyTaxCodeIsEmpty > 0)
                    {
                        IsNextButtonEnabled = false;
                        return;
                    }
                }
                
                IsNextButtonEnabled = true;

            }
            catch (Exception Ex)
            {
                // Any failure during the check leaves Next disabled before the error is shown.
                IsNextButtonEnabled = false;
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// Because this is async void, callers cannot await it or catch its errors. Failures
        /// surface only through the dialog below.
        /// </summary>
        async void LoadWizardImportVendors()
        {
            try
            {
                // The vendor tax-code list drops entries whose Journals value is "Sales Journals".
                TaxCodesEntitiesVendor = new ObservableCollection<TaxCodesEntity>(TaxCodesEntities.Where(x => x.Journals != "Sales Journals"));
                CustomerTermsList = new ObservableCollection<UtilityTermsEntity>(UtilityTermsEntities);

                // Sources are tried in order: utility tables first, then existing vendors, then
                // Pastel Partner data. Only the Pastel branch remaps codes.
                if (await _importPastelConvWizarddb.GetUtilityVendorCount() > 0)
                {
                    WizImportVendDataContent = "Data Loaded From Utility Steps";

                    var utilVendorsCat = await _importPastelConvWizarddb.GetUtilityVendorsCatList();
                    UtilityVendorCatEntities = new ObservableCollection<UtilityVendorCatEntity>(utilVendorsCat);

                    var utlVendors = await _importPastelConvWizarddb.GetUtilityVendorsList();
                    UtilityVendorEntities = new ObservableCollection<UtilityVendorEntity>(utlVendors);

                    if (UtilityVendorEntities.Count > 0)
                    {
                        foreach (UtilityVendorEntity utiliVend in UtilityVendorEntities)
                        {
                            // Looks up each vendor's tax code in TaxCodesEntities and writes back
                            // the matched entry's code. Vendors with no match keep their value.
                            TaxCodesEntity taxCodeLoad = TaxCodesEntities.Where(a => a.TaxCode == utiliVend.TaxCode).FirstOrDefault();
                            if (taxCodeLoad != null)
                            {
                                utiliVend.TaxCode = taxCodeLoad.TaxCode;
                            }
                        }
                    }
                }
                else if (await _importPastelConvWizarddb.GetVendorsCount() > 0)
                {
                    WizImportVendDataContent = "Data Loaded From Palladium";

                    var utilVendorsCat = await _importPastelConvWizarddb.GetVendorsCatList();
                    UtilityVendorCatEntities = new ObservableCollection<UtilityVendorCatEntity>(utilVendorsCat);

                    var utlVendors = await _importPastelConvWizarddb.GetVendorsList();
                    UtilityVendorEntities = new ObservableCollection<UtilityVendorEntity>(utlVendors);

                    if (UtilityVendorEntities.Count > 0)
                    {
                        foreach (UtilityVendorEntity utiliVend in UtilityVendorEntities)
                        {
                            TaxCodesEntity taxCodeLoad = TaxCodesEntities.Where(a => a.TaxCode == utiliVend.TaxCode).FirstOrDefault();
                            if (taxCodeLoad != null)
                            {
                                utiliVend.TaxCode = taxCodeLoad.TaxCode;
                            }
                        }
                    }
                }
                else
                {
                    // Raw Pastel vendors need their tax codes, terms, currencies, categories,
                    // phones and dates translated before import.
                    WizImportVendDataContent = "Data Loaded From Pastel Partner";

                    var utilVendorsCat = await _importPastelConvWizarddb.GetPastelVendorsCatList();
                    UtilityVendorCatEntities = new ObservableCollection<UtilityVendorCatEntity>(utilVendorsCat);

                    var utlVendors = await _importPastelConvWizarddb.GetPastelVednorsList();
                    UtilityVendorEntities = new ObservableCollection<UtilityVendorEntity>(utlVendors);

                    foreach (UtilityVendorEntity vendor in UtilityVendorEntities)
                    {
                        string TaxCode = "";

                        // Finds the first mapping whose TaxCode equals the vendor's code. Without
                        // a match, TaxCode stays "" for the lookup below.
                        MapTaxCodeEntity mapTaxCode = MapTaxCodeEntities.Where(a => a.TaxCode == vendor.TaxCode).Count() > 0
                            ? MapTaxCodeEntities.Where(a => a.TaxCode == vendor.TaxCode).First()
                            : null;
                        if (mapTaxCode != null)
                        {
                            // Keeps only the text before a tab, so "S1\tStandard" yields "S1".
                            if (mapTaxCode.TaxCodeSales.Contains("\t"))
                            {
                                TaxCode = mapTaxCode.TaxCodeSales.Substring(0, mapTaxCode.TaxCodeSales.IndexOf("\t"));
                            }
                            else
                            {
                                TaxCode = mapTaxCode.TaxCodeSales;
                            }
                        }

                        // The vendor's tax code is replaced only when the mapped code exists
                        // locally; otherwise the Pastel code is left in place.
                        TaxCodesEntity taxCodeLoad = TaxCodesEntities.Where(a => a.TaxCode == TaxCode).Count() > 0
                            ? TaxCodesEntities.Where(a => a.TaxCode == TaxCode).First()
                            : null;
                        if (taxCodeLoad != null)
                        {
                            vendor.TaxCode = taxCodeLoad.TaxCode;
                        }

                        // Maps the Pastel term through PPTerm to the local Term. Unmatched terms
                        // are kept as they are.
                        UtilityTermsEntity terms = UtilityTermsEntities.Where(a => a.PPTerm == vendor.Term).Count() > 0
                            ? UtilityTermsEntities.Where(a => a.PPTerm == vendor.Term).First()
                            : null;
                        if (terms != null)
                        {
                            vendor.Term = terms.Term;
                        }
                        // A currency of "0" means the home currency. Other values are mapped
                        // through PPCurrency, and an unmatched value is kept.
                        if(vendor.Currency == "0")
                        {
                            vendor.Currency = SystemVariables.PL_HomeCurrencyCode;
                        }
                        else
                        {
                            UtilityCurrencyEntity currency = UtilityCurrencyEntities.Where(a => a.PPCurrency == vendor.Currency).Count() > 0
                                ? UtilityCurrencyEntities.Where(a => a.PPCurrency == vendor.Currency).First()
                                : null;
                            if (currency != null)
                            {
                                vendor.Currency = currency.Currency;
                            }

                        }
                        // A final fallback, so a vendor never leaves this loop with a null or
                        // empty currency.
                        if (vendor.Currency == null || vendor.Currency == "") { vendor.Currency = SystemVariables.PL_HomeCurrencyCode; }

                        // A category of "0" becomes "DEFAULT". Other category values are kept
                        // unchanged.
                        if(vendor.VendCategory == "0")
                        {
                            vendor.VendCategory = "DEFAULT";
                        }

                        // The stripped number is used only for validation. A number that passes
                        // keeps its original, unstripped text, and a number that fails is cleared.
                        string CellPhone = mSysFunctions.StripCharsFromNumber(vendor.CellPhone);
                        if (String.IsNullOrWhiteSpace(CellPhone))
                        {
                            vendor.CellPhone = "";
                        }
                        else if (!CommonFunctions.IsCellPhonePrefix(CellPhone))
                        {
                            vendor.CellPhone = "";
                        }

                        // The date is round-tripped through its text form. If that text does not
                        // parse, Since becomes today's date.
                        if (DateTime.TryParse(vendor.Since.ToString(), out DateTime Since))
                        {
                            vendor.Since = Since;
                        }
                        else
                        {
                            Since = DateTime.Now.Date;
                            vendor.Since = Since;
                        }
                        if (DateTime.TryParse(vendor.Updated.ToString(), out DateTime Updated))
                        {
                            // Updated is never left earlier than Since. An earlier or unparseable
                            // value is raised to Since.
                            vendor.Updated = Updated > Since ? Updated : Since;
                        }
                        else
                        {
                            vendor.Updated = Since;
                        }
                    }

                }

            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
            finally
            {
                // Runs even after an error, so the Next button always reflects the loaded data.
                CheckWizardImportVendorsCompleted();
            }

        }

        /// <summary>
        /// Mirrors ImportCustomers for vendor categories and then vendors, with the same progress,
        /// skip and error handling and no location pass.
        /// </summary>
        async Task ImportVendors()
        {
            try
            {
                if (UtilityVendorCatEntities.Count > 0)
                {
                    int Count = UtilityVendorCatEntities.Count;
                    int CountImported = 0;
                    StatusBarValue = 0;
                    StatusBarMaximum = Count;

                    foreach (UtilityVendorCatEntity e in UtilityVendorCatEntities)
                    {
                        StatusBarValue = StatusBarValue + 1;
                        Status = $"Importing {SystemVariables.PL_NameVendors} Category ({StatusBarValue}) of ({Count})";

                        try
                        {
                            // Increments the count only when the insert succeeds. An error number
                            // of 2627 skips the category, and any other error aborts the rest of
                            // the import.
                            await _importPastelConvWizarddb.ImportVendorsCategory(e.VendCategory, e.Desc);
                            CountImported = CountImported + 1;
                        }
                        catch (SqlException Ex)
                        {
                            if (Ex.Number != 2627) { throw Ex; }
                        }
                        catch (Exception Ex1)
                        {
                            throw Ex1;
                        }
                    }

                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + (CountImported).ToString() + ") of (" + (Count).ToString() + ") " + SystemVariables.PL_NameVendors + " Categories" + Environment.NewLine;
                }

                if (UtilityVendorEntities.Count > 0)
                {
                    int CountPass = 0;

                    int Count = UtilityVendorEntities.Count;
                    StatusBarValue = 0;
                    StatusBarMaximum = Count;

                    foreach (UtilityVendorEntity vendor in UtilityVendorEntities)
                    {
                        StatusBarValue = StatusBarValue + 1;
                        Status = $"Importing {SystemVariables.PL_NameVendors} ({StatusBarValue}) of ({Count})";

                        try
                        {
                            // Tender type follows the term, just as for customers:
                            // cash-on-delivery terms give "Cash" and all others give "On Account".
                            if (await _importPastelConvWizarddb.GetCODTerm(vendor.Term))
                            {
                                vendor.TenderType = "Cash";
                            }
                            else
                            {
                                vendor.TenderType = "On Account";
                            }

                            //need to cut off at tab
                            if (vendor.TaxCode.Contains("\t")) { vendor.TaxCode = vendor.TaxCode.Substring(0, vendor.TaxCode.IndexOf("\t")); }

                            // TaxCode has already been cut at its first tab before this insert.
                            await _importPastelConvWizarddb.ImportVendors(vendor);

                            CountPass += 1;

                        }
                        catch (SqlException Ex)
                        {
                            // Vendors rejected with number 2627 are left out of CountPass, so the
                            // summary shows fewer imported than the total.
                            if (Ex.Number != 2627) { throw Ex; }
                        }
                        catch (Exception Ex1)
                        {
                            throw Ex1;
                        }
                    }

                    // Unlike the customer summary, no "s" is appended to the vendor name here.
                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + (CountPass).ToString() + ") of (" + (Count).ToString() + ") " + SystemVariables.PL_NameVendors + Environment.NewLine;
                }

            }
            catch (Exception Ex2)
            {
                // Any error that escapes shows a dialog. Vendors inserted before the failure stay
                // in the database.
                ErrorDialog.ShowDialog(Ex2);
            }
        }

    }

}
