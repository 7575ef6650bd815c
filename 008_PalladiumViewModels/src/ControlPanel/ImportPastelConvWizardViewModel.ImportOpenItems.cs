/*
 * Copies legacy open balances and open orders into the application's own tables, as one step of
 * the conversion wizard, through the single method ImportOpenItems. Flags on
 * PastelConvOpenItemsEntity choose which of five sections run: customer open items and balances,
 * vendor open items and balances, inventory values, open sales orders, and open purchase orders.
 * Each section reads its whole source list from _importPastelConvWizarddb and walks it while
 * driving Status, StatusBarValue and StatusBarMaximum. It writes rows back through the same object
 * and appends summary text to MsgImportOpenItems. The order sections read lookup collections held
 * on the view model (UtilitySalesPersonsEntities, UtilityCurrencyEntities, UtilityTermsEntities,
 * MapTaxCodeEntities), and the purchase section also reads company rows through _companySetupdb.
 */
using System;
using System.Linq;
using System.Collections.ObjectModel;
using System.Data.SqlClient;

using NorreLio.Palladium.Common.Settings;

using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

using Palladium.CustomControls;
using Palladium.Common.Shared;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        /// <summary>
        /// Runs every enabled section in a fixed order: customer open items and balances, vendor
        /// open items and balances, inventory values, open sales orders, then open purchase orders.
        /// Each section commits row by row, so a failure part way through leaves everything already
        /// written in place. The exception then ends the whole run and reaches the error dialog
        /// below. The method is async void, so callers cannot await it, and every error has to be
        /// handled inside it.
        /// </summary>
        private async void ImportOpenItems()
        {
            // The import and cancel buttons are turned off while the awaits are pending, so the
            // user cannot start a second overlapping run or leave mid-import. The finally block
            // always turns them back on.
            IsImportOpenItemsEnabled = false;
            IsCancelButtonEnabled = false;
            // Everything from the lookup loading to the final Finish state sits inside this one
            // try. An error that escapes any section therefore skips every later section, and
            // skips the Finish step too.
            try
            {
                // The customer and vendor lookup lists are loaded only when the section needs them
                // and they are still empty. A rerun reuses what was loaded the first time.
                if (PastelConvOpenItemsEntity.OpenItemCust && UtilityCustomerEntities.Count == 0)
                {
                    LoadWizardImportCustomers();
                }
                if (PastelConvOpenItemsEntity.OpenItemVend && UtilityVendorEntities.Count == 0)
                {
                    LoadWizardImportVendors();
                }
                // The summary text is cleared on each run before any section starts, so afterwards
                // it lists only this run's sections. The customer and vendor sections each append
                // two lines, one for items and one for balances. The inventory, sales order and
                // purchase order sections append one line each.
                MsgImportOpenItems = "";

                #region "Import Customers Open Items/Bal Forward"

                // The customer section makes two passes in sequence under this one flag. The first
                // pass turns open items into documents with transactions. The second pass rewrites
                // the balance fields of every customer master row.
                if (PastelConvOpenItemsEntity.OpenItemCust)
                {
                    #region "Import Customers Open Items"

                    // custOpenItemCount is the number of items read and is fixed before the loop
                    // starts. custOpenItemImportedCount starts at zero and rises only for items
                    // whose three inserts all succeed.
                    int custOpenItemCount = 0;
                    int custOpenItemImportedCount = 0;

                    // The whole list is fetched before the loop starts, so the progress maximum is
                    // known in advance. The collection is used here only for its Count and for
                    // iteration.
                    ObservableCollection<OpenItemEntity> custOpenItemList = new ObservableCollection<OpenItemEntity>(await _importPastelConvWizarddb.GetOpenItems());
                    custOpenItemCount = custOpenItemList.Count;
                    // The progress bar is reset to 0 and sized to this section's list, so each
                    // section shows its own run from 0 to N. An empty list leaves the maximum at
                    // 0, the loop body never runs, and the summary line reports (0) of (0).
                    StatusBarValue = 0;
                    StatusBarMaximum = custOpenItemCount;

                    foreach (var openItem in custOpenItemList)
                    {
                        // Progress is raised before the item is processed, so the status text
                        // numbers items from 1. A list of three items shows (1) of (3), (2) of
                        // (3), then (3) of (3), whether or not each item ends up being imported.
                        StatusBarValue += 1;
                        Status = "Importing " + SystemVariables.PL_NameCustomer + " Open Items / Balance Forward (" + StatusBarValue + ") of (" + custOpenItemCount + ")";

                        // Each item has its own try, so a duplicate key on one item does not stop
                        // the loop. Any other error is rethrown, leaves the loop, and ends the
                        // whole run in the outer handler.
                        try
                        {
                            // The legacy account code is used unchanged as the customer name on
                            // both the document and the transaction. In both places it is cut to
                            // its first 50 characters when it is longer.
                            string custCode = openItem.CSCode;
                            // The document number is built from the customer code and match
                            // reference and cut to 50 characters. For example, "OPEN ITEM (C001 -
                            // INV123)" is kept whole. Two items whose built numbers share the same
                            // first 50 characters get the same number. The existence check below
                            // then treats the second one as already imported.
                            string documentNumber = ("OPEN ITEM (" + custCode + " - " + openItem.MatchRef + ")").Length > 50 ? ("OPEN ITEM (" + custCode + " - " + openItem.MatchRef + ")").Substring(0, 50) : "OPEN ITEM (" + custCode + " - " + openItem.MatchRef + ")";
                            // This existence check makes a rerun skip items that were imported
                            // before. Without it, a second run would add duplicate documents and
                            // transactions.
                            if (await _importPastelConvWizarddb.GetInvoiceDocOICount(custCode, documentNumber) == 0)
                            {
                                string custCurrencyCode = "";
                                string term = "";
                                bool termCOD = false;

                                // When no customer data row is found, currency and term stay empty
                                // and termCOD stays false. The document is then marked "On
                                // Account".
                                ObservableCollection<CustomerOIEntity> getCustDataOIList = new ObservableCollection<CustomerOIEntity>(await _importPastelConvWizarddb.GetCustomersDataOI(custCode));
                                // Only the first row returned by the customer lookup is used, even
                                // when the lookup returns several.
                                if (getCustDataOIList.Count > 0)
                                {
                                    custCurrencyCode = getCustDataOIList[0].Currency;
                                    term = getCustDataOIList[0].Term;
                                    termCOD = getCustDataOIList[0].COD;
                                }

                                // OIBalance is taken as the home-currency amount and OICurrBalance
                                // as the amount in the customer's currency. The rate below divides
                                // the first by the second, which gives local units per foreign
                                // unit.
                                decimal total = openItem.OIBalance;
                                decimal totalF = openItem.OICurrBalance;
                                // These defaults, a rate of 1 and home currency, stay in force
                                // unless the checks below change them.
                                decimal exchangeRate = 1;
                                bool isForeign = false;

                                // An item counts as foreign only when the local and currency
                                // balances differ and the item is not flagged to use local
                                // currency. When both balances are equal the item is always
                                // treated as home currency, whatever the flag says.
                                if (total != totalF)
                                {
                                    // An item flagged to use local currency keeps a rate of 1 and
                                    // is written in home currency even when its two balances
                                    // differ. Its currency balance is then not stored anywhere,
                                    // because the home branches below write zero to every foreign
                                    // amount.
                                    if (!openItem.UseLocalCurrency)
                                    {
                                        isForeign = true;
                                        // A zero on either side would make the division
                                        // meaningless or throw DivideByZeroException, so the rate
                                        // falls back to 1 and the item stays foreign.
                                        if (total == 0 || totalF == 0)
                                        {
                                            exchangeRate = 1;
                                        }
                                        else
                                        {
                                            // The rate is local per foreign unit, rounded to four
                                            // places. For example, total 1500.00 and totalF 100.00
                                            // give 15.0000, and 1000.00 over 3.00 gives 333.3333.
                                            exchangeRate = Math.Round(total / totalF, 4);
                                        }
                                    }
                                }
                                #region "Import Invoice Doc"

                                // One invoice document is built per open item. Its InvDocID is the
                                // same document number the existence check used, so this is the
                                // row a rerun's check is meant to find.
                                InvoiceDocEntity invEntity = new InvoiceDocEntity();
                                invEntity.InvDocID = documentNumber;
                                // The system date is the day of the import, while the journal,
                                // required and due dates all come from the legacy item date.
                                invEntity.SystemDate = DateTime.Now.Date;
                                invEntity.JournalDate = openItem.dDate;
                                invEntity.Required = openItem.dDate;
                                // Field13 and Field14 also take the item date. Fields one to
                                // twelve further down are all written as empty strings.
                                invEntity.Field13 = openItem.dDate;
                                invEntity.Field14 = openItem.dDate;
                                invEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                invEntity.CustName = custCode.Length > 50 ? custCode.Substring(0, 50) : custCode;
                                // No sold-to, ship-to or reference text is carried over for open
                                // items. These three fields are written empty.
                                invEntity.SoldTo = "";
                                invEntity.ShipTo = "";
                                invEntity.Reference = "";
                                invEntity.SubTotal = total;
                                invEntity.VAT = 0;
                                invEntity.Total = total;
                                invEntity.FromSO = false;
                                // Imported documents are flagged as history, printed and emailed,
                                // and tax is written as zero. The full open balance goes into both
                                // SubTotal and Total.
                                invEntity.HistoryTrans = true;
                                invEntity.Notes = "Conversion Transaction";
                                invEntity.Printed = true;
                                invEntity.Emailed = true;
                                // PaidBy is written as 0 for every item. Only PaidByText below
                                // changes with the customer's COD setting.
                                invEntity.PaidBy = 0;
                                invEntity.AddInfo = "";
                                // A home-currency item has every foreign amount at 0 and a rate of
                                // 1. A foreign item puts the currency balance in SubTotalF and
                                // TotalF and takes the customer's currency code. That code is
                                // empty when no customer data row was found.
                                if (isForeign == false)
                                {
                                    invEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                                    invEntity.IsForeign = false;
                                    invEntity.SubTotalF = 0;
                                    invEntity.VATF = 0;
                                    invEntity.TotalF = 0;
                                    invEntity.Exchange = 1;
                                }
                                else
                                {
                                    invEntity.Currency = custCurrencyCode;
                                    invEntity.IsForeign = true;
                                    invEntity.SubTotalF = totalF;
                                    invEntity.VATF = 0;
                                    invEntity.TotalF = totalF;
                                    invEntity.Exchange = exchangeRate;
                                }
                                // The term comes from the first customer data row and stays empty
                                // when there is none.
                                invEntity.Term = term;
                                invEntity.Field1 = "";
                                invEntity.Field2 = "";
                                invEntity.Field3 = "";
                                invEntity.Field4 = "";
                                invEntity.Field5 = "";
                                invEntity.Field6 = "";
                                invEntity.Field7 = "";
                                invEntity.Field8 = "";
                                invEntity.Field9 = "";
                                invEntity.Field10 = "";
                                invEntity.Field11 = "";
                                invEntity.Field12 = "";
                                if (isForeign == false)
                                {
                                    // The formatted strings show the amount in the document's own
                                    // currency: the home total for home items and the currency
                                    // total for foreign items. String.Format uses the current
                                    // culture, so under an English (United States) culture 12345.6
                                    // becomes "12,345.60" and 0 becomes "0.00".
                                    invEntity.SubFormated = String.Format("{0:#,##0.00}", total);
                                    invEntity.VATFormatted = String.Format("{0:#,##0.00}", 0);
                                    invEntity.TotFormatted = String.Format("{0:#,##0.00}", total);
                                    invEntity.DiscFormatted = String.Format("{0:#,##0.00}", 0);
                                }
                                else
                                {
                                    invEntity.SubFormated = String.Format("{0:#,##0.00}", totalF);
                                    invEntity.VATFormatted = String.Format("{0:#,##0.00}", 0);
                                    invEntity.TotFormatted = String.Format("{0:#,##0.00}", totalF);
                                    invEntity.DiscFormatted = String.Format("{0:#,##0.00}", 0);
                                }
                                invEntity.DeliveryCostFormatted = String.Format("{0:#,##0.00}", 0);
                                // A customer whose data row is marked COD gets "Cash" as the
                                // payment text. Every other customer gets "On Account".
                                if (termCOD)
                                {
                                    invEntity.PaidByText = "Cash";
                                }
                                else
                                {
                                    invEntity.PaidByText = "On Account";
                                }
                                invEntity.ShipmentsAuditTrail = false;

                                // The document is written first, and the transaction and its
                                // detail row follow. Each of the three inserts is a separate
                                // awaited call, so a failure on a later one leaves this document
                                // in place.
                                await _importPastelConvWizarddb.ImportInvoiceDoc(invEntity);

                                #endregion "Import Invoice Doc"

                                #region "Import Customers Transaction"
                                // The transaction ID is fetched before the insert, and the same
                                // value links the detail row below to this transaction. Both
                                // inserts must use this one ID. Fetching a new ID for the detail
                                // row would leave it pointing at nothing.
                                int custTr = await _importPastelConvWizarddb.GetCustTrans();
                                // The fetched ID is widened to long to fit CustTrID, and the
                                // detail row below uses this same variable.
                                long custTrans = custTr;

                                CustTransEntity custTrEntity = new CustTransEntity();
                                custTrEntity.CustTrID = custTrans;
                                custTrEntity.CustName = custCode.Length > 50 ? custCode.Substring(0, 50) : custCode;
                                custTrEntity.SystemDate = DateTime.Now.Date;
                                custTrEntity.JournalDate = openItem.dDate;
                                custTrEntity.DiscExpires = openItem.dDate;
                                custTrEntity.DueDate = openItem.dDate;
                                custTrEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                custTrEntity.InvDocID = documentNumber;
                                // InvDepNumber is fixed to "Conversion" and SoNumber is empty.
                                // InvDocID ties the transaction back to the document written above
                                // through the shared document number.
                                custTrEntity.InvDepNumber = "Conversion";
                                custTrEntity.SoNumber = "";
                                // Transaction type 1 is used for the header and the detail row
                                // alike. The two must stay in step with each other.
                                custTrEntity.TransType = 1;
                                if (isForeign == false)
                                {
                                    custTrEntity.InvAmount = total;
                                    custTrEntity.InvAmountF = 0;
                                    custTrEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                                    custTrEntity.IsForeign = false;
                                    custTrEntity.Exchange = 1;
                                }
                                else
                                {
                                    // InvAmount holds the home amount in both branches. Only
                                    // InvAmountF, the currency, the foreign flag and the rate
                                    // differ between them.
                                    custTrEntity.InvAmount = total;
                                    custTrEntity.InvAmountF = totalF;
                                    custTrEntity.Currency = custCurrencyCode;
                                    custTrEntity.IsForeign = true;
                                    custTrEntity.Exchange = exchangeRate;
                                }
                                // A new open item starts unsettled, with no discount available and
                                // no re-rate history.
                                custTrEntity.DocReRated = false;
                                custTrEntity.ReRateCumltveValue = 0;
                                custTrEntity.Settled = false;
                                custTrEntity.DiscAvail = 0;
                                custTrEntity.DiscAvailF = 0;

                                await _importPastelConvWizarddb.ImportCustTransaction(custTrEntity);

                                #endregion "Import Customers Transaction"

                                #region "Import Customers Transaction DT"

                                CustTransDTEntity custTrDTEntity = new CustTransDTEntity();
                                // The detail row takes the item date, the transaction ID fetched
                                // above and the home total. For a foreign item it also repeats the
                                // currency total in AmountF and AmtOwingAtTimeF.
                                custTrDTEntity.JournalDate = openItem.dDate;
                                custTrDTEntity.CustTrID = custTrans;
                                custTrDTEntity.Amount = total;
                                // AmtOwingAtTime equals Amount because the whole balance is still
                                // outstanding at conversion.
                                custTrDTEntity.AmtOwingAtTime = total;
                                if (isForeign == false)
                                {
                                    custTrDTEntity.AmountF = 0;
                                    custTrDTEntity.AmtOwingAtTimeF = 0;
                                    custTrDTEntity.IsForeign = false;
                                }
                                else
                                {
                                    custTrDTEntity.AmountF = totalF;
                                    custTrDTEntity.AmtOwingAtTimeF = totalF;
                                    custTrDTEntity.IsForeign = true;
                                }
                                custTrDTEntity.TransType = 1;
                                // Detail rows are written as not reversed.
                                custTrDTEntity.Reversed = false;

                                await _importPastelConvWizarddb.ImportCustTransactionDT(custTrDTEntity);

                                #endregion "Import Customers Transaction DT"

                                custOpenItemImportedCount += 1;
                            }
                        }
                        catch (SqlException ex)
                        {
                            // SQL Server error 2627 is a unique key violation. A duplicate on one
                            // open item skips only that item and the loop goes on. The imported
                            // counter is raised only after all three inserts succeed, so a skipped
                            // item is not counted. Rows inserted before the failing one stay in
                            // place.
                            if (ex.Number != 2627)
                            {
                                // Any SQL error other than a duplicate key leaves the item loop
                                // here and reaches the outer handler, which ends the run.
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            // Errors that are not SQL errors take the same path to the outer
                            // handler.
                            throw ex;
                        }
                    }
                    // The summary line reports how many items were new against how many were read.
                    // Items that already existed or hit a duplicate key make the first number
                    // smaller.
                    MsgImportOpenItems += "Imported (" + custOpenItemImportedCount + ") of (" + custOpenItemCount + ") " + SystemVariables.PL_NameCustomer + " Open Items / Balance Forward" + System.Environment.NewLine;

                    #endregion "Import Customers Open Items"

                    #region "Update Customers Balance"

                    // custOpenBalCount holds the number of customer master rows read.
                    // custOpenBalImportedCount holds the number of rows whose balance update
                    // returned without error.
                    int custOpenBalCount = 0;
                    int custOpenBalImportedCount = 0;

                    // Every customer master row is updated, not just those that received open
                    // items in the loop above.
                    ObservableCollection<CustomerMasterEntity> customerMasterList = new ObservableCollection<CustomerMasterEntity>(await _importPastelConvWizarddb.GetUtilityCustomerMasterList());
                    custOpenBalCount = customerMasterList.Count;
                    StatusBarValue = 0;
                    StatusBarMaximum = custOpenBalCount;
                    foreach (var customerMaster in customerMasterList)
                    {
                        StatusBarValue += 1;
                        Status = "Updating " + SystemVariables.PL_NameCustomer + " Balances (" + StatusBarValue + ") of (" + custOpenBalCount + ")";

                        try
                        {
                            // Both balances are read from the master row as the data layer
                            // returned them and written back through UpdateCustomerBalance. No
                            // open item amounts are added up in this pass.
                            decimal balance = customerMaster.Balance;
                            decimal cbalance = customerMaster.CBalance;

                            // When the two balances are equal, CBalance is stored as 0. For
                            // example, Balance 500 and CBalance 500 are written as 500 and 0,
                            // while 500 and 120 are written unchanged.
                            if (balance == cbalance)
                            {
                                cbalance = 0;
                            }

                            // The update is keyed by CustomerCode. The counter below rises only
                            // when the call returns without throwing.
                            await _importPastelConvWizarddb.UpdateCustomerBalance(balance, cbalance, customerMaster.CustomerCode);
                            custOpenBalImportedCount += 1;
                        }
                        catch (SqlException ex)
                        {
                            // A duplicate key error (2627) is tolerated here, as in the open item
                            // loop, and only leaves this row out of the updated count. Any other
                            // SQL error ends the run.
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
                    // The second customer summary line compares the number of rows updated with
                    // the number of master rows read.
                    MsgImportOpenItems += "Updated (" + custOpenBalImportedCount + ") of (" + custOpenBalCount + ") " + SystemVariables.PL_NameCustomer + " Balances" + System.Environment.NewLine;

                    #endregion "Update Customers Balance"
                }

                #endregion "Import Customers Open Items/Bal Forward"

                #region "Import Vendors Open Items/Bal Forward"

                // The vendor section follows the customer one step for step. It reads vendor open
                // items, writes purchase invoice documents and vendor transactions, flips the sign
                // of both balances, and then rewrites every vendor master balance.
                if (PastelConvOpenItemsEntity.OpenItemVend)
                {
                    // In this section the counter names are reused for other roles.
                    // custOpenBalImportedCount holds the total read, and custOpenBalCount counts
                    // the documents actually imported.
                    int custOpenBalCount = 0;
                    int custOpenBalImportedCount = 0;

                    // The full vendor list is loaded before the loop, so its count can size the
                    // progress bar and the summary line.
                    ObservableCollection<OpenItemEntity> vendOpenItemList = new ObservableCollection<OpenItemEntity>(await _importPastelConvWizarddb.GetOpenItemsVendors());
                    custOpenBalImportedCount = vendOpenItemList.Count;
                    StatusBarValue = 0;
                    StatusBarMaximum = custOpenBalImportedCount;
                    // This counter starts at 0 for the vendor section and is raised at the top of
                    // each pass, so the first item sees 1, the second sees 2, and so on.
                    int custOpenItemImportedCount = 0;

                    foreach (var openItem in vendOpenItemList)
                    {
                        // This counter rises for every item read, including items skipped as
                        // already present. The vendor invoice number below depends on it.
                        custOpenItemImportedCount += 1;
                        StatusBarValue += 1;
                        Status = "Importing " + SystemVariables.PL_NameVendors + " Open Items / Balance Forward (" + StatusBarValue + ") of (" + custOpenBalImportedCount + ")";

                        try
                        {
                            string vendCode = openItem.CSCode;
                            // Vendor document numbers follow the same 50-character rule as
                            // customer ones, so the same code and match reference give the same
                            // text. This section checks for existing rows with
                            // GetInvoiceDocPOICount instead of the customer count.
                            string documentNumber = ("OPEN ITEM (" + vendCode + " - " + openItem.MatchRef + ")").Length > 50 ? ("OPEN ITEM (" + vendCode + " - " + openItem.MatchRef + ")").Substring(0, 50) : "OPEN ITEM (" + vendCode + " - " + openItem.MatchRef + ")";
                            if (await _importPastelConvWizarddb.GetInvoiceDocPOICount(vendCode, documentNumber) == 0)
                            {
                                string term = "";
                                string custCurrencyCode = "";
                                bool termCOD = false;

                                // Only the first vendor data row is used. When none is found, the
                                // currency, term and COD values keep their empty or false
                                // defaults.
                                ObservableCollection<CustomerOIEntity> getCustDataOIList = new ObservableCollection<CustomerOIEntity>(await _importPastelConvWizarddb.GetVendorsDataOI(vendCode));
                                if (getCustDataOIList.Count > 0)
                                {
                                    term = getCustDataOIList[0].Currency;
                                    custCurrencyCode = getCustDataOIList[0].Term;
                                    termCOD = getCustDataOIList[0].COD;
                                }

                                // The sign of both vendor balances is flipped before use. For
                                // example, a stored -250.00 becomes 250.00 on the purchase invoice
                                // and transaction.
                                decimal totalF = openItem.OIBalance * -1;
                                decimal total = openItem.OICurrBalance * -1;
                                decimal exchangeRate = 1;
                                bool isForeign = false;

                                // In this section totalF holds the flipped home balance and total
                                // holds the flipped currency balance, the reverse of the customer
                                // names. The tests for a foreign item and for a zero side work the
                                // same way as for customers.
                                if (totalF != total)
                                {
                                    if (!openItem.UseLocalCurrency)
                                    {
                                        isForeign = true;
                                        if (totalF == 0 || total == 0)
                                        {
                                            exchangeRate = 1;
                                        }
                                        else
                                        {
                                            // The rate is worked out the same way as for
                                            // customers, from the sign-flipped values. For
                                            // example, 1500.00 over 100.00 gives 15.0000. A zero
                                            // on either side gives 1.
                                            exchangeRate = Math.Round(totalF / total, 4);
                                        }
                                    }
                                }
                                #region "Import Purchase Invoice Doc"

                                // A purchase invoice document is built for each new vendor open
                                // item. InvPDocID is the document number used by the existence
                                // check.
                                InvoiceDocPEntity invEntity = new InvoiceDocPEntity();
                                invEntity.InvPDocID = documentNumber;
                                invEntity.SystemDate = DateTime.Now.Date;
                                invEntity.JournalDate = openItem.dDate;
                                invEntity.Required = openItem.dDate;
                                invEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                invEntity.VendName = vendCode.Length > 50 ? vendCode.Substring(0, 50) : vendCode;
                                invEntity.ShipTo = "";
                                // The vendor invoice number drops as many trailing characters as
                                // "_" plus the running counter takes up, then appends "_". With
                                // counter 7, "_7" is 2 long, so the last 2 characters are replaced
                                // by one "_". The document number must be at least that long, or
                                // Substring throws.
                                invEntity.VendInvNo = documentNumber.Substring(0, documentNumber.Length - ("_" + custOpenItemImportedCount).Length) + "_";
                                // SubTotal and Total take the flipped home balance, and VAT is 0.
                                // For example, a stored -250.00 gives 250.00 for both.
                                invEntity.SubTotal = totalF;
                                invEntity.VAT = 0;
                                invEntity.Total = totalF;
                                // Imported purchase documents are not linked to a purchase order
                                // and have an empty SourceMOP.
                                invEntity.FromPO = false;
                                invEntity.SourceMOP = "";
                                invEntity.HistoryTrans = true;
                                invEntity.Notes = "Conversion Transaction";
                                invEntity.Printed = true;
                                invEntity.Emailed = true;
                                invEntity.PaidBy = 0;
                                invEntity.AddInfo = "";
                                // A home-currency vendor item has zero foreign amounts and a rate
                                // of 1. A foreign one puts the flipped currency balance in
                                // SubTotalF and TotalF and uses the rate worked out above.
                                if (isForeign == false)
                                {
                                    invEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                                    invEntity.IsForeign = false;
                                    invEntity.SubTotalF = 0;
                                    invEntity.VATF = 0;
                                    invEntity.TotalF = 0;
                                    invEntity.Exchange = 1;
                                }
                                else
                                {
                                    invEntity.Currency = term;
                                    invEntity.IsForeign = true;
                                    invEntity.SubTotalF = total;
                                    invEntity.VATF = 0;
                                    invEntity.TotalF = total;
                                    invEntity.Exchange = exchangeRate;
                                }
                                invEntity.Term = custCurrencyCode;
                                invEntity.Field1 = "";
                                invEntity.Field2 = "";
                                invEntity.Field3 = "";
                                invEntity.Field4 = "";
                                invEntity.Field5 = "";
                                invEntity.Field6 = "";
                                invEntity.Field7 = "";
                                invEntity.Field8 = "";
                                invEntity.Field9 = "";
                                invEntity.Field10 = "";
                                invEntity.Field11 = "";
                                invEntity.Field12 = "";
                                // Purchase documents set only the subtotal, VAT and total display
                                // strings. Unlike customer documents, no discount or delivery
                                // strings are written.
                                if (isForeign == false)
                                {
                                    invEntity.SubFormated = String.Format("{0:#,##0.00}", totalF);
                                    invEntity.VATFormatted = String.Format("{0:#,##0.00}", 0);
                                    invEntity.TotFormatted = String.Format("{0:#,##0.00}", totalF);
                                }
                                else
                                {
                                    invEntity.SubFormated = String.Format("{0:#,##0.00}", total);
                                    invEntity.VATFormatted = String.Format("{0:#,##0.00}", 0);
                                    invEntity.TotFormatted = String.Format("{0:#,##0.00}", total);
                                }
                                // As for customers, a COD flag on the vendor data row gives
                                // "Cash". Otherwise, including when no row was found, the text is
                                // "On Account".
                                if (termCOD)
                                {
                                    invEntity.PaidByText = "Cash";
                                }
                                else
                                {
                                    invEntity.PaidByText = "On Account";
                                }
                                // Every imported purchase document starts with RevisionNumber 1
                                // and AccrualProcess 1.
                                invEntity.RevisionNumber = 1;
                                invEntity.AccrualProcess = 1;

                                // The purchase document is inserted before the vendor transaction
                                // and its detail row. A failure on either later insert leaves the
                                // document behind.
                                await _importPastelConvWizarddb.ImportInvoiceDocP(invEntity);

                                #endregion "Import Purchase Invoice Doc"

                                #region "Import Vendors Transaction"

                                // As with customers, one transaction ID is shared by the vendor
                                // transaction and its detail row.
                                int v = await _importPastelConvWizarddb.GetVendTrans();
                                // The vendor transaction ID stays an int and is used for both
                                // VendTrID fields below.
                                int vendTrans = v;

                                VendTransEntity vendTrEntity = new VendTransEntity();
                                vendTrEntity.VendTrID = vendTrans;
                                vendTrEntity.VendName = vendCode.Length > 50 ? vendCode.Substring(0, 50) : vendCode;
                                vendTrEntity.SystemDate = DateTime.Now.Date;
                                vendTrEntity.JournalDate = openItem.dDate;
                                vendTrEntity.DiscExpires = openItem.dDate;
                                vendTrEntity.DueDate = openItem.dDate;
                                vendTrEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                vendTrEntity.InvPDocID = documentNumber;
                                // InvDepNumber is "Conversion" and PoNumber is empty, matching the
                                // customer transaction apart from the order field name.
                                vendTrEntity.InvDepNumber = "Conversion";
                                vendTrEntity.PoNumber = "";
                                vendTrEntity.TransType = 1;
                                if (isForeign == false)
                                {
                                    // InvAmount carries the flipped home balance in both branches.
                                    // The branches differ only in InvAmountF, currency, foreign
                                    // flag and rate.
                                    vendTrEntity.InvAmount = totalF;
                                    vendTrEntity.InvAmountF = 0;
                                    vendTrEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                                    vendTrEntity.IsForeign = false;
                                    vendTrEntity.Exchange = 1;
                                }
                                else
                                {
                                    vendTrEntity.InvAmount = totalF;
                                    vendTrEntity.InvAmountF = total;
                                    vendTrEntity.Currency = term;
                                    vendTrEntity.IsForeign = true;
                                    vendTrEntity.Exchange = exchangeRate;
                                }
                                // A vendor transaction starts in the same state as a customer one:
                                // unsettled, not re-rated, and with no discount available.
                                vendTrEntity.DocReRated = false;
                                vendTrEntity.ReRateCumltveValue = 0;
                                vendTrEntity.Settled = false;
                                vendTrEntity.DiscAvail = 0;
                                vendTrEntity.DiscAvailF = 0;

                                await _importPastelConvWizarddb.ImportVendTransaction(vendTrEntity);

                                #endregion "Import Vendors Transaction"

                                #region "Import Vendors Transaction DT"

                                // The detail row uses the same transaction ID, the item date and
                                // the flipped home balance, with the currency balance added only
                                // for foreign items.
                                VendTransDTEntity vendTrDTEntity = new VendTransDTEntity();
                                vendTrDTEntity.JournalDate = openItem.dDate;
                                vendTrDTEntity.VendTrID = vendTrans;
                                vendTrDTEntity.Amount = totalF;
                                vendTrDTEntity.AmtOwingAtTime = totalF;
                                if (isForeign == false)
                                {
                                    vendTrDTEntity.AmountF = 0;
                                    vendTrDTEntity.AmtOwingAtTimeF = 0;
                                    vendTrDTEntity.IsForeign = false;
                                }
                                else
                                {
                                    vendTrDTEntity.AmountF = total;
                                    vendTrDTEntity.AmtOwingAtTimeF = total;
                                    vendTrDTEntity.IsForeign = true;
                                }
                                vendTrDTEntity.TransType = 1;
                                vendTrDTEntity.Reversed = false;

                                await _importPastelConvWizarddb.ImportVendTransactionDT(vendTrDTEntity);

                                #endregion "Import Vendors Transaction DT"

                                // This count rises only after all three vendor inserts succeed.
                                // Duplicates and items already present are left out of it.
                                custOpenBalCount += 1;
                            }
                        }
                        catch (SqlException ex)
                        {
                            // Only duplicate key errors are tolerated for a vendor item. Any other
                            // SQL error ends the run.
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
                    MsgImportOpenItems += "Imported (" + custOpenBalCount + ") of (" + custOpenBalImportedCount + ") " + SystemVariables.PL_NameVendors + " Open Items / Balance Forward" + System.Environment.NewLine;

                    #region "Update Vendors Balance"
                    // In the balance pass, custOpenItemCount is the number of vendor master rows
                    // read and vendOpenBalImportedCount is the number updated.
                    int custOpenItemCount = 0;
                    int vendOpenBalImportedCount = 0;

                    // All vendor master rows are updated, whether or not they received open items
                    // above.
                    ObservableCollection<VendorMasterEntity> vendorMasterList = new ObservableCollection<VendorMasterEntity>(await _importPastelConvWizarddb.GetUtilityVendorMasterList());
                    custOpenItemCount = vendorMasterList.Count;
                    StatusBarValue = 0;
                    StatusBarMaximum = custOpenItemCount;
                    foreach (var vendorMaster in vendorMasterList)
                    {
                        StatusBarValue += 1;
                        Status = "Updating " + SystemVariables.PL_NameVendors + " Balances (" + StatusBarValue + ") of (" + custOpenItemCount + ")";

                        try
                        {
                            // As for customers, equal balances store CBalance as 0. For example,
                            // 800 and 800 are written as 800 and 0, while 800 and 90 stay as they
                            // are. The update is keyed by SupplCode.
                            decimal balance = vendorMaster.Balance;
                            decimal cbalance = vendorMaster.CBalance;

                            if (balance == cbalance)
                            {
                                cbalance = 0;
                            }
                            // Every SqlException in the vendor balance update is ignored, not just
                            // duplicate key errors. A failed row is simply left out of the updated
                            // count.
                            await _importPastelConvWizarddb.UpdateVendorBalance(balance, cbalance, vendorMaster.SupplCode);
                            vendOpenBalImportedCount += 1;
                        }
                        catch (SqlException)
                        {
                            //Do Nothing
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }
                    // The vendor balance summary compares rows updated with rows read. Rows whose
                    // update raised any SqlException count as read but not updated.
                    MsgImportOpenItems += "Updated (" + vendOpenBalImportedCount + ") of (" + custOpenItemCount + ") " + SystemVariables.PL_NameVendors + " Balances" + System.Environment.NewLine;

                    #endregion "Update Vendors Balance"
                }

                #endregion "Import Vendors Open Items/Bal Forward"

                #region "Import Open Item Values"

                // The inventory section does not depend on the customer or vendor flags and reads
                // its own list of item and store rows.
                if (PastelConvOpenItemsEntity.InvValues)
                {
                        // Here vendOpenBalImportedCount is the number of inventory rows read and
                        // custOpenItemCount is the number updated without a SQL error.
                        int vendOpenBalImportedCount = 0;
                        int custOpenItemCount = 0;

                        ObservableCollection<OpenItemInvEntity> invItemList = new ObservableCollection<OpenItemInvEntity>(await _importPastelConvWizarddb.GetOpenItemInvList());
                        vendOpenBalImportedCount = invItemList.Count;
                        StatusBarValue = 0;
                        StatusBarMaximum = vendOpenBalImportedCount;

                        foreach (var openItemInv in invItemList)
                        {
                            StatusBarValue += 1;
                            Status = "Importing Inventory Values (" + StatusBarValue + ") of (" + vendOpenBalImportedCount + ")";

                            try
                            {
                                string code = openItemInv.ItemCode;
                                string storeCode = openItemInv.StoreCode;
                                decimal qty = openItemInv.Qty;
                                // CostThis12 supplies the cost written below. The last purchase
                                // and last invoice dates are passed on as read.
                                decimal cost = openItemInv.CostThis12;
                                DateTime purchDate = openItemInv.LastPurchDate;
                                DateTime sellDate = openItemInv.LastInvDate;

                                // The amount is cost times quantity, rounded to two places. For
                                // example, 12.345 × 3 = 37.035, which rounds to 37.04 under the
                                // default banker's rounding to even.
                                decimal amount = Math.Round(cost * qty, 2);

                                if (storeCode == "")
                                {
                                    storeCode = "DEFAULT";
                                }

                                // Only the cost and the last purchase and sale dates are written,
                                // keyed by item code alone. The store code and quantity do not
                                // take part in the update.
                                await _importPastelConvWizarddb.UpdateInvOpenItem(cost, purchDate, sellDate, code);
                                // Any SqlException from the update is swallowed, whatever its
                                // number. A failing item is then simply missing from the count,
                                // and the loop carries on with the next row.
                                custOpenItemCount += 1;
                            }
                            catch (SqlException)
                            {
                                //Do Nothing
                            }
                            catch (Exception ex)
                            {
                                throw ex;
                            }
                        }
                    // The inventory summary line reports updated rows against rows read.
                    MsgImportOpenItems += "Imported (" + custOpenItemCount + ") of (" + vendOpenBalImportedCount + ") Inventory Values" + System.Environment.NewLine;
                }

                #endregion "Import Open Item Values"

                #region "Import Open Sales Orders"

                // Open sales order headers are read for the current year range held in
                // mSysVariables. Each new header becomes an order document with its lines and
                // revision rows, and the customer update follows every header.
                if (PastelConvOpenItemsEntity.OpenSO)
                {
                    // custOpenItemCount is the number of headers read. custOpenItemImportedCount
                    // is reused as the running line number inside each order.
                    // vendOpenBalImportedCount counts the orders created.
                    int custOpenItemCount = 0;
                    int custOpenItemImportedCount = 0;
                    int vendOpenBalImportedCount = 0;

                    ObservableCollection<UtilityPervHistoryHeaderEntity> soOpenItemList = new ObservableCollection<UtilityPervHistoryHeaderEntity>(await _importPastelConvWizarddb.GetOpenSOHeaderList(mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds));
                    custOpenItemCount = soOpenItemList.Count;
                    StatusBarValue = 0;
                    StatusBarMaximum = custOpenItemCount;

                    foreach (UtilityPervHistoryHeaderEntity openSOInvHist in soOpenItemList)
                    {
                        StatusBarValue += 1;
                        Status = "Importing Open Sales Orders (" + StatusBarValue + ") of (" + custOpenItemCount + ")";

                        try
                        {
                            // These values are declared inside the loop, so one order's address,
                            // notes and foreign flag never carry into the next order.
                            string soldTopWCustName = "";
                            string notes = "";
                            string documentNumber = "";
                            string currencyCode = "";
                            bool termCOD = false;

                            // Sales orders are keyed by the legacy document number with an "SO-"
                            // prefix. The existence check below uses this same key, which makes
                            // reruns skip orders already present.
                            documentNumber = "SO-" + openSOInvHist.DocumentNumber;

                            if (await _importPastelConvWizarddb.GetOrderDocCount(documentNumber) == 0)
                            {
                                #region "Get OrderDoc values"

                                // All customers returned for the code are folded into one address
                                // block. Lines are separated by newlines, and city, province and
                                // postal code share one line.
                                ObservableCollection<CustomerEntity> customerList = new ObservableCollection<CustomerEntity>(await _importPastelConvWizarddb.GetCustomersListByCustName(openSOInvHist.CustomerCode));

                                // For one customer with description "Shop A", street "1 Main Rd",
                                // city "Springfield", postal code "1234" and no province or
                                // country, the block is "Shop A", a newline, "1 Main Rd", a
                                // newline, then "Springfield 1234 " with its trailing space. When
                                // several customers are returned, each block starts right after
                                // the previous one's last text.
                                foreach (CustomerEntity customer in customerList)
                                {
                                    if (customer.Description.Length > 0)
                                    {
                                        soldTopWCustName += customer.Description + System.Environment.NewLine;
                                    }
                                    if (customer.Street1.Length > 0)
                                    {
                                        soldTopWCustName += customer.Street1 + System.Environment.NewLine;
                                    }
                                    if (customer.Street2.Length > 0)
                                    {
                                        soldTopWCustName += customer.Street2 + System.Environment.NewLine;
                                    }
                                    if (customer.City.Length > 0)
                                    {
                                        soldTopWCustName += customer.City + " ";
                                    }
                                    if (customer.Province.Length > 0)
                                    {
                                        soldTopWCustName += customer.Province + " ";
                                    }
                                    if (customer.Postal.Length > 0)
                                    {
                                        soldTopWCustName += customer.Postal + " ";
                                    }
                                    if (customer.Country.Length > 0)
                                    {
                                        soldTopWCustName += System.Environment.NewLine + customer.Country;
                                    }

                                    // Any matched customer with Home false sets termCOD. In this
                                    // section termCOD chooses the foreign currency path for the
                                    // order and every one of its lines.
                                    if (customer.Home == false)
                                    {
                                        termCOD = true;
                                    }
                                }

                                // currencyCode is set to the home currency only when multicurrency
                                // is off. Otherwise it stays empty. Foreign lines below store the
                                // header currency.
                                if (SystemVariables.PL_MulticurrencyEnabled == false)
                                {
                                    currencyCode = SystemVariables.PL_HomeCurrencyCode;
                                }
                                #endregion "Get OrderDoc values"

                                #region "Import OrderDoc"

                                OrderDocEntity orderDocEntity = new OrderDocEntity();
                                orderDocEntity.DocumentNumber = documentNumber;
                                orderDocEntity.DocType = 1;
                                // Unlike open item documents, the order's system, journal and
                                // required dates all take the legacy document date instead of the
                                // import day.
                                orderDocEntity.SystemDate = openSOInvHist.DocumentDate;
                                orderDocEntity.JournalDate = openSOInvHist.DocumentDate;
                                orderDocEntity.Required = openSOInvHist.DocumentDate;
                                orderDocEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                // The legacy customer code is stored as the order's customer
                                // number, and the order number, cut to 50 characters, becomes its
                                // reference.
                                orderDocEntity.CustomerNumber = openSOInvHist.CustomerCode;
                                // Both sold-to and ship-to get the same address block, cut to 500
                                // characters.
                                orderDocEntity.SoldTo = soldTopWCustName.Length > 500 ? soldTopWCustName.Substring(0, 500) : soldTopWCustName;
                                orderDocEntity.ShipTo = soldTopWCustName.Length > 500 ? soldTopWCustName.Substring(0, 500) : soldTopWCustName;
                                orderDocEntity.Reference = openSOInvHist.OrderNumber.Length > 50 ? openSOInvHist.OrderNumber.Substring(0, 50) : openSOInvHist.OrderNumber;
                                // The header discount percentage is copied as it stands, while the
                                // discount amount fields are written as zero.
                                orderDocEntity.DiscountPercentage = openSOInvHist.DiscountPercent;
                                decimal subTotal = openSOInvHist.Total;
                                decimal tax = openSOInvHist.TotalTax;
                                // The total is subtotal plus tax. For example, 1000.00 + 150.00 =
                                // 1150.00. The discount amount is stored as zero, and only the
                                // header percentage is carried over.
                                decimal total = subTotal + tax;
                                orderDocEntity.SubTotal = subTotal;
                                orderDocEntity.DiscountAmount = 0;
                                orderDocEntity.VAT = tax;
                                orderDocEntity.Total = total;
                                // The three legacy message fields are trimmed and joined with no
                                // separator, then cut to 500 characters.
                                notes = openSOInvHist.Message01.Trim() + openSOInvHist.Message02.Trim() + openSOInvHist.Message03.Trim();
                                // Both branches give the same joined text, and only the cut to 500
                                // characters differs. For example, "Deliver AM", "", and "Call
                                // first" join to "Deliver AMCall first".
                                orderDocEntity.Notes = notes.Length > 500 ? notes.Substring(0, 500) : openSOInvHist.Message01.Trim() + openSOInvHist.Message02.Trim() + openSOInvHist.Message03.Trim();
                                orderDocEntity.Printed = true;
                                orderDocEntity.Emailed = true;
                                orderDocEntity.IsCleared = false;
                                // The salesperson name starts empty and is then set from the
                                // lookup below, so an empty name in the lookup table stays empty
                                // on the header.
                                string salespwson = "";
                                // An unknown salesman code leaves SalesName null, not empty.
                                UtilitySalesPersonEntity utilSPEntity = UtilitySalesPersonsEntities.Where(a => a.Code == openSOInvHist.SalesmanCode).FirstOrDefault();
                                if (utilSPEntity != null)
                                {
                                    salespwson = utilSPEntity.SalesName;
                                }
                                else
                                {
                                    salespwson = null;
                                }
                                orderDocEntity.SalesName = salespwson;
                                orderDocEntity.AdditionalInfo = "";
                                // A home-currency order has zero foreign amounts, a rate of 1, and
                                // display strings built from the home subtotal, tax and total.
                                if (termCOD == false)
                                {
                                    orderDocEntity.CurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                                    orderDocEntity.IsForeign = false;
                                    orderDocEntity.SubTotalForeign = 0;
                                    orderDocEntity.DiscountAmountForeign = 0;
                                    orderDocEntity.VATForeign = 0;
                                    orderDocEntity.TotalForeign = 0;
                                    orderDocEntity.ExchangeRate = 1;
                                    orderDocEntity.SubFormatted = String.Format("{0:#,##0.00}", subTotal);
                                    orderDocEntity.DiscountFormatted = String.Format("{0:#,##0.00}", 0);
                                    orderDocEntity.VATFormatted = String.Format("{0:#,##0.00}", tax);
                                    orderDocEntity.TotalFormatted = String.Format("{0:#,##0.00}", total);
                                }
                                else
                                {
                                    // Foreign totals come from the legacy foreign fields and are
                                    // added the same way. For example, 80.00 + 12.00 = 92.00.
                                    decimal subTotF = openSOInvHist.FCurrTotal;
                                    decimal taxF = openSOInvHist.FCurrTotalTax;
                                    decimal totalF = subTotF + taxF;
                                    // When the legacy currency code has no mapping, CurrencyCode
                                    // is left at whatever the new entity starts with.
                                    UtilityCurrencyEntity utilCEntity = UtilityCurrencyEntities.Where(a => a.PPCurrency == openSOInvHist.CurrencyCode.ToString()).FirstOrDefault();
                                    if (utilCEntity != null)
                                    {
                                        orderDocEntity.CurrencyCode = utilCEntity.Currency;
                                    }
                                    orderDocEntity.IsForeign = true;
                                    orderDocEntity.SubTotalForeign = subTotF;
                                    orderDocEntity.DiscountAmountForeign = 0;
                                    orderDocEntity.VATForeign = taxF;
                                    orderDocEntity.TotalForeign = totalF;
                                    // The exchange rate is taken from the legacy header as it
                                    // stands and is not recomputed from the totals.
                                    orderDocEntity.ExchangeRate = openSOInvHist.ExchangeRate;
                                    orderDocEntity.SubFormatted = String.Format("{0:#,##0.00}", subTotF);
                                    orderDocEntity.DiscountFormatted = String.Format("{0:#,##0.00}", 0);
                                    orderDocEntity.VATFormatted = String.Format("{0:#,##0.00}", taxF);
                                    orderDocEntity.TotalFormatted = String.Format("{0:#,##0.00}", totalF);
                                }
                                // The delivery cost string is always "0.00" in formats where zero
                                // shows that way, because no delivery cost is carried over.
                                orderDocEntity.DeliveryCostFormatted = String.Format("{0:#,##0.00}", 0);
                                // An unmapped legacy term falls back to "30 Days From Invoice".
                                UtilityTermsEntity utilTermEntity = UtilityTermsEntities.Where(a => a.PPTerm == openSOInvHist.Terms.ToString()).Count() > 0 ? UtilityTermsEntities.Where(a => a.PPTerm == openSOInvHist.Terms.ToString()).First() : null;
                                if (utilTermEntity != null)
                                {
                                    orderDocEntity.Term = utilTermEntity.Term;
                                }
                                else
                                {
                                    orderDocEntity.Term = "30 Days From Invoice";
                                }
                                orderDocEntity.Field1 = "";
                                orderDocEntity.Field2 = "";
                                orderDocEntity.Field3 = "";
                                orderDocEntity.Field4 = "";
                                orderDocEntity.Field5 = "";
                                orderDocEntity.Field6 = "";
                                orderDocEntity.Field7 = "";
                                orderDocEntity.Field8 = "";
                                orderDocEntity.Field9 = "";
                                orderDocEntity.Field10 = "";
                                orderDocEntity.Field11 = "";
                                orderDocEntity.Field12 = "";
                                // Field13 and Field14 take the document date, while fields one to
                                // twelve are empty. The order is written without a bookmark,
                                // repair flag or shipments audit trail.
                                orderDocEntity.Field13 = openSOInvHist.DocumentDate;
                                orderDocEntity.Field14 = openSOInvHist.DocumentDate;
                                orderDocEntity.Bookmark = false;
                                orderDocEntity.IsRepair = false;
                                orderDocEntity.ShipmentsAuditTrail = false;

                                // The header is inserted before any line, so the line inserts and
                                // the comment-line updates below can refer to this document
                                // number.
                                await _importPastelConvWizarddb.ImportOrderDoc(orderDocEntity);

                                #endregion "Import OrderDoc"

                                #region "Import OrderDocDT"

                                string desc = "";
                                // Line numbers restart at 0 for each order, and the first real
                                // line becomes 1.
                                custOpenItemImportedCount = 0;

                                // Lines are fetched with the legacy number, without the "SO-"
                                // prefix, together with the header's document type.
                                ObservableCollection<UtilityPervHistoryLinesEntity> histList = new ObservableCollection<UtilityPervHistoryLinesEntity>(await _importPastelConvWizarddb.GetUtilityPervHistoryLinesSOList(openSOInvHist.DocumentNumber, openSOInvHist.DocumentType));
                                foreach (var historyline in histList)
                                {
                                    // A line whose item code is a single apostrophe is a comment
                                    // line. Its text is added to the description of the last real
                                    // line, which is rewritten at the current line number. If a
                                    // comment line comes before any real line, the update targets
                                    // line 0.
                                    if (historyline.ItemCode == "'")
                                    {
                                        desc += " - " + historyline.Description;

                                        await _importPastelConvWizarddb.UpdateOrderDocDT(documentNumber, custOpenItemImportedCount, desc);
                                    }
                                    else
                                    {
                                        // A real line resets the running description, so later
                                        // comment lines add only to this line.
                                        desc = historyline.Description.Trim();

                                        // Only real lines advance the line number, so comment
                                        // lines never take a number of their own.
                                        custOpenItemImportedCount += 1;

                                        OrderDocDTEntity lineEntity = new OrderDocDTEntity();
                                        lineEntity.OrdDocID = documentNumber;
                                        lineEntity.LineNo = custOpenItemImportedCount;
                                        lineEntity.PartNumber = historyline.ItemCode;
                                        // Lines with no store take the current user's default
                                        // inventory location.
                                        if (historyline.MultiStore.Trim() == "")
                                        {
                                            lineEntity.Location = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                                        }
                                        else
                                        {
                                            lineEntity.Location = historyline.MultiStore;
                                        }
                                        lineEntity.PartDesc = desc;

                                        decimal qty = historyline.Qty;
                                        // The unit is cut to its first 15 characters before the
                                        // empty check below turns "" into "EA".
                                        string unit = historyline.UnitUsed.Length > 15 ? historyline.UnitUsed.Substring(0, 15) : historyline.UnitUsed;
                                        decimal unitPrice = historyline.UnitPrice;
                                        decimal inclUnitPrice = historyline.InclusivePrice;
                                        decimal taxAmt = historyline.TaxAmt;
                                        decimal discountAmt = historyline.DiscountAmount;

                                        // Prices and the line amount are first made positive. The
                                        // sign is then put back from the legacy quantity and price
                                        // so that the line total carries the direction.
                                        if (unitPrice < 0)
                                        {
                                            unitPrice *= -1;
                                        }
                                        if (inclUnitPrice < 0)
                                        {
                                            inclUnitPrice *= -1;
                                        }
                                        if (discountAmt < 0)
                                        {
                                            discountAmt *= -1;
                                        }
                                        // The unit prices are stored as positive values whatever
                                        // sign they had in the legacy line.
                                        lineEntity.PriceEaExc = unitPrice;
                                        lineEntity.PriceEaInc = inclUnitPrice;
                                        // A negative price with a positive quantity becomes a
                                        // negative quantity and a negative line amount. For
                                        // example, price -10 and quantity 2 give quantity -2 and
                                        // an amount of -20 when the discount amount is 20. A
                                        // negative quantity keeps its sign and makes the amount
                                        // negative. All other lines stay positive.
                                        if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                        {
                                            discountAmt *= -1;
                                            lineEntity.Qty = qty * -1;
                                            lineEntity.QtyRemaining = qty * -1;
                                            lineEntity.StockQty = qty * -1;
                                            lineEntity.StockQtyRemain = qty * -1;
                                        }
                                        else if (historyline.Qty < 0)
                                        {
                                            discountAmt *= -1;
                                            lineEntity.Qty = qty;
                                            lineEntity.QtyRemaining = qty;
                                            lineEntity.StockQty = qty;
                                            lineEntity.StockQtyRemain = qty;
                                        }
                                        else
                                        {
                                            // A line with quantity 0 and a negative price also
                                            // lands here, because the first test needs a positive
                                            // quantity. Its amount then stays positive.
                                            lineEntity.Qty = qty;
                                            lineEntity.QtyRemaining = qty;
                                            lineEntity.StockQty = qty;
                                            lineEntity.StockQtyRemain = qty;
                                        }
                                        // The legacy DiscountAmount field becomes the exclusive
                                        // line total. No unit price times quantity is worked out
                                        // here.
                                        lineEntity.LineTotExc = discountAmt;
                                        lineEntity.LineTaxAmt = taxAmt;
                                        // The inclusive line total is the signed exclusive amount
                                        // plus the legacy tax as it stands. For example, 100.00 +
                                        // 15.00 = 115.00.
                                        lineEntity.LineTotInc = discountAmt + taxAmt;
                                        // The order's foreign flag, not anything on the line
                                        // itself, decides whether a line gets foreign amounts.
                                        // Home lines have every foreign field set to 0.
                                        if (termCOD == false)
                                        {
                                            lineEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                                            lineEntity.IsForeign = false;
                                            lineEntity.PriceEaExcF = 0;
                                            lineEntity.LineTotExcF = 0;
                                            lineEntity.LineTaxAmtF = 0;
                                            lineEntity.EaIncTaxF = 0;
                                            lineEntity.TotIncTaxF = 0;
                                        }
                                        else
                                        {
                                            decimal unitPriceF = historyline.FCurrUnitPrice;
                                            decimal inclUnitPriceF = historyline.FCurrInclPrice;
                                            decimal discountAmtF = historyline.FCDiscountAmount;

                                            // Foreign values follow the same sign rules as home
                                            // values on this line.
                                            if (unitPriceF < 0)
                                            {
                                                unitPriceF *= -1;
                                            }
                                            if (inclUnitPriceF < 0)
                                            {
                                                inclUnitPriceF *= -1;
                                            }
                                            if (discountAmtF < 0)
                                            {
                                                discountAmtF *= -1;
                                            }
                                            lineEntity.PriceEaExcF = unitPriceF;
                                            lineEntity.EaIncTaxF = inclUnitPriceF;
                                            decimal taxAmtF = historyline.FCurrTaxAmount;

                                            // The sign of the foreign amount is chosen from the
                                            // home price and quantity, not from the foreign price.
                                            // For example, a home price of -5 with quantity 3
                                            // makes the foreign amount negative.
                                            if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                            {
                                                discountAmtF *= -1;
                                            }
                                            else if (historyline.Qty < 0)
                                            {
                                                discountAmtF *= -1;
                                            }
                                            // Foreign lines copy the header's currency code, so
                                            // they carry whatever the currency lookup left on the
                                            // header.
                                            lineEntity.Currency = orderDocEntity.CurrencyCode;
                                            lineEntity.IsForeign = true;
                                            lineEntity.LineTotExcF = discountAmtF;
                                            lineEntity.LineTaxAmtF = taxAmtF;
                                            lineEntity.TotIncTaxF = discountAmtF + taxAmtF;
                                        }
                                        // An empty legacy unit becomes "EA", and the result is
                                        // used for both the unit and the stock unit. The unit is
                                        // first cut to 15 characters.
                                        if (unit.Length == 0)
                                        {
                                            unit = "EA";
                                        }
                                        // The same unit, after the cut and the "EA" default, is
                                        // written as both Unit and StockUnit.
                                        lineEntity.Unit = unit;
                                        // A legacy Physical value of 0 maps to line type 4, and
                                        // any other value maps to type 1.
                                        if (historyline.Physical == 0)
                                        {
                                            lineEntity.Type = 4;
                                        }
                                        else
                                        {
                                            lineEntity.Type = 1;
                                        }
                                        string taxCode = "";
                                        // The tax code comes from the mapping table. When there is
                                        // no mapping, the tax code is empty.
                                        MapTaxCodeEntity mapTaxCodeEntity = MapTaxCodeEntities.Where(a => a.TaxCode == historyline.TaxType.ToString()).FirstOrDefault();
                                        if (mapTaxCodeEntity != null)
                                        {
                                            // When the mapped sales tax code contains a tab, only
                                            // the text before the tab is used.
                                            if (mapTaxCodeEntity.TaxCodeSales.Contains("\t"))
                                            {
                                                // For a mapped sales code "VAT15", a tab, then
                                                // "Standard", the stored code is "VAT15".
                                                taxCode = mapTaxCodeEntity.TaxCodeSales.Substring(0, mapTaxCodeEntity.TaxCodeSales.IndexOf("\t"));
                                            }
                                            else
                                            {
                                                taxCode = mapTaxCodeEntity.TaxCodeSales;
                                            }
                                        }
                                        lineEntity.TaxCode = taxCode;
                                        // The legacy percentage is stored as a fraction. For
                                        // example, 15 becomes 0.15.
                                        lineEntity.LineDiscPerc = (decimal)(historyline.DiscountPercentage / 100);
                                        // Line discount amounts are written as zero, and only the
                                        // percentage is carried over.
                                        lineEntity.LineDiscAmt = 0;
                                        lineEntity.LineDiscAmtF = 0;
                                        lineEntity.InvField1 = "";
                                        lineEntity.InvField2 = "";
                                        lineEntity.InvField3 = "";
                                        lineEntity.InvField4 = "";
                                        lineEntity.InvField5 = "";
                                        lineEntity.InvField6 = "";
                                        lineEntity.LineField1 = "";
                                        lineEntity.LineField2 = "";
                                        lineEntity.LineField3 = "";
                                        lineEntity.LineField4 = "";
                                        lineEntity.LineField5 = "";
                                        lineEntity.LineField6 = "";
                                        lineEntity.LineField7 = "";
                                        lineEntity.LineField8 = "";
                                        lineEntity.LineField9 = "";
                                        lineEntity.LineField10 = "";
                                        lineEntity.LineField11 = "";
                                        lineEntity.LineField12 = "";
                                        lineEntity.DiscountTax = false;
                                        lineEntity.StockUnit = unit;
                                        // An empty name from the salesperson table is stored as
                                        // null on the line, the same as an unknown salesman.
                                        if (salespwson == "")
                                        {
                                            lineEntity.SalesName = null;
                                        }
                                        else
                                        {
                                            lineEntity.SalesName = salespwson;
                                        }
                                        lineEntity.BuyoutCost = 0;
                                        lineEntity.PartExtendedDesc = "";

                                        // Each real line is inserted as it is met. An apostrophe
                                        // line that follows it can then update this row through
                                        // its document number and line number.
                                        await _importPastelConvWizarddb.ImportOrderDocDT(lineEntity);
                                    }
                                }

                                #endregion "Import OrderDocDT"

                                #region "Import INV Rev \ INV Rev DT "

                                // The revision rows are created only after the header and all
                                // lines are written, so that they see the finished order.
                                await _importPastelConvWizarddb.InsertInvoiceREVAndREVDTForOpenItems(documentNumber.Length > 50 ? documentNumber.Substring(0, 50) : documentNumber);

                                #endregion "Import INV Rev \ INV Rev DT "

                                // Only orders created in this run are counted. Orders that already
                                // exist skip the block above.
                                vendOpenBalImportedCount += 1;
                            }
                            // The customer update runs for every order header read, including
                            // orders that already existed.
                            await _importPastelConvWizarddb.UpdateCustomersOnOpenSO(openSOInvHist.CustomerCode, openSOInvHist.CustomerCode);
                        }
                        catch (SqlException ex)
                        {
                            // A duplicate key on any insert for this order abandons the rest of
                            // the order and moves on to the next header. The header and any lines
                            // already inserted stay in place.
                            if (ex.Number != 2627)
                            {
                                // Any other SQL error in an order ends the whole run, and earlier
                                // orders stay written.
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            // Errors that are not SQL errors also end the run through the outer
                            // handler.
                            throw ex;
                        }
                    }

                    // The summary reports new orders against the number of headers read for the
                    // current year range.
                    MsgImportOpenItems += "Imported (" + vendOpenBalImportedCount + ") of (" + custOpenItemCount + ") Open Sales Orders" + System.Environment.NewLine;
                }

                #endregion "Import Open Sales Orders"

                #region "Import Open Purchase Orders"

                // Open purchase orders go through the same steps as sales orders. The differences
                // are vendor and company address blocks, purchase entities, and no revision rows.
                if (PastelConvOpenItemsEntity.OpenPO)
                {
                    // Here custOpenItemCount counts the purchase orders created, and
                    // vendOpenBalImportedCount holds the number of headers read.
                    int custOpenItemCount = 0;
                    int vendOpenBalImportedCount = 0;

                    // Purchase orders are read for the same current-year date range as sales
                    // orders.
                    ObservableCollection<UtilityPervHistoryHeaderEntity> soOpenItemList = new ObservableCollection<UtilityPervHistoryHeaderEntity>(await _importPastelConvWizarddb.GetOpenPOHeaderList(mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds));
                    vendOpenBalImportedCount = soOpenItemList.Count;
                    StatusBarValue = 0;
                    StatusBarMaximum = vendOpenBalImportedCount;

                    foreach (UtilityPervHistoryHeaderEntity openPOInvHist in soOpenItemList)
                    {
                        StatusBarValue += 1;
                        Status = "Importing Open Purchase Orders (" + StatusBarValue + ") of (" + vendOpenBalImportedCount + ")";

                        try
                        {
                            // vendNumber holds the company address block that becomes the ship-to
                            // text, and soldTopWVendName holds the vendor's address.
                            string soldTopWVendName = "";
                            string notes = "";
                            string currencyCode = "";
                            string documentNumber = "";
                            string vendNumber = "";
                            bool termCOD = false;

                            // Purchase orders are keyed with the same "SO-" prefix and checked
                            // with the same order count lookup as sales orders.
                            documentNumber = "SO-" + openPOInvHist.DocumentNumber;

                            if (await _importPastelConvWizarddb.GetOrderDocCount(documentNumber) == 0)
                            {
                                #region "Get OrderDoc values"

                                // All vendors returned for the code are folded into one address
                                // block. Home false on any of them sets termCOD, which chooses the
                                // foreign path.
                                ObservableCollection<VendorEntity> vendorList = new ObservableCollection<VendorEntity>(await _importPastelConvWizarddb.GetVendorsListByVendName(openPOInvHist.CustomerCode));

                                // The vendor block is built line by line like the customer block
                                // for sales orders, with city, province and postal code on one
                                // line.
                                foreach (VendorEntity vendor in vendorList)
                                {
                                    if (vendor.Description.Length > 0)
                                    {
                                        soldTopWVendName += vendor.Description + System.Environment.NewLine;
                                    }
                                    if (vendor.Street1.Length > 0)
                                    {
                                        soldTopWVendName += vendor.Street1 + System.Environment.NewLine;
                                    }
                                    if (vendor.Street2.Length > 0)
                                    {
                                        soldTopWVendName += vendor.Street2 + System.Environment.NewLine;
                                    }
                                    if (vendor.City.Length > 0)
                                    {
                                        soldTopWVendName += vendor.City + " ";
                                    }
                                    if (vendor.Province.Length > 0)
                                    {
                                        soldTopWVendName += vendor.Province + " ";
                                    }
                                    if (vendor.Postal.Length > 0)
                                    {
                                        soldTopWVendName += vendor.Postal + " ";
                                    }
                                    if (vendor.Country.Length > 0)
                                    {
                                        soldTopWVendName += System.Environment.NewLine + vendor.Country;
                                    }

                                    if (vendor.Home == false)
                                    {
                                        termCOD = true;
                                    }
                                }

                                // The company address is built from every company row, in the same
                                // layout as the vendor block.
                                ObservableCollection<CompanyEntity> companyList = new ObservableCollection<CompanyEntity>(await _companySetupdb.GetCompanyList());

                                // When several company rows are returned, each block starts right
                                // after the previous one's last text, the same as with vendors.
                                foreach (var company in companyList)
                                {
                                    if (company.Name.Length > 0)
                                    {
                                        vendNumber += company.Name + System.Environment.NewLine;
                                    }
                                    if (company.Street1.Length > 0)
                                    {
                                        vendNumber += company.Street1 + System.Environment.NewLine;
                                    }
                                    if (company.Street2.Length > 0)
                                    {
                                        vendNumber += company.Street2 + System.Environment.NewLine;
                                    }
                                    if (company.City.Length > 0)
                                    {
                                        vendNumber += company.City + " ";
                                    }
                                    if (company.Province.Length > 0)
                                    {
                                        vendNumber += company.Province + " ";
                                    }
                                    if (company.Postal.Length > 0)
                                    {
                                        vendNumber += company.Postal + " ";
                                    }
                                    if (company.Country.Length > 0)
                                    {
                                        vendNumber += System.Environment.NewLine + company.Country;
                                    }
                                }

                                if (SystemVariables.PL_MulticurrencyEnabled == false)
                                {
                                    currencyCode = SystemVariables.PL_HomeCurrencyCode;
                                }
                                #endregion "Get OrderDoc values"

                                #region "Import OrderDocP"

                                OrderDocPEntity orderPEntity = new OrderDocPEntity();
                                orderPEntity.OrdPDocID = documentNumber;
                                // As with sales orders, the system, journal and required dates
                                // take the legacy document date.
                                orderPEntity.SystemDate = openPOInvHist.DocumentDate;
                                orderPEntity.JournalDate = openPOInvHist.DocumentDate;
                                orderPEntity.Required = openPOInvHist.DocumentDate;
                                orderPEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                // The header's CustomerCode field supplies the vendor name for
                                // purchase orders. It is also the code used to fetch the vendor
                                // address and to run the vendor update after the order.
                                orderPEntity.VendName = openPOInvHist.CustomerCode;
                                // The company address is used as ship-to and the vendor address as
                                // bought-from, each cut to 500 characters.
                                orderPEntity.ShipTo = vendNumber.Length > 500 ? vendNumber.Substring(0, 500) : vendNumber;
                                orderPEntity.DiscPerc = openPOInvHist.DiscountPercent;
                                decimal subTotal = openPOInvHist.Total;
                                decimal tax = openPOInvHist.TotalTax;
                                // The total is subtotal plus tax. For example, 400.00 + 60.00 =
                                // 460.00, and the discount amount is stored as zero.
                                decimal total = subTotal + tax;
                                orderPEntity.SubTotal = subTotal;
                                orderPEntity.DiscAmt = 0;
                                orderPEntity.VAT = tax;
                                orderPEntity.Total = total;
                                notes = openPOInvHist.Message01.Trim() + openPOInvHist.Message02.Trim() + openPOInvHist.Message03.Trim();
                                // Notes follow the sales order rule: the trimmed messages are
                                // joined with no separator and cut to 500 characters.
                                orderPEntity.Notes = notes.Length > 500 ? notes.Substring(0, 500) : openPOInvHist.Message01.Trim() + openPOInvHist.Message02.Trim() + openPOInvHist.Message03.Trim();
                                orderPEntity.Printed = true;
                                orderPEntity.Emailed = true;
                                orderPEntity.Cleared = false;
                                orderPEntity.DocType = 1;
                                // The vendor address block, cut to 500 characters, is stored as
                                // the bought-from text.
                                orderPEntity.BoughtFrom = soldTopWVendName.Length > 500 ? soldTopWVendName.Substring(0, 500) : soldTopWVendName;
                                // A home-currency purchase order has zero foreign amounts and a
                                // rate of 1. Its display strings are built from the home values.
                                if (termCOD == false)
                                {
                                    orderPEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                                    orderPEntity.IsForeign = false;
                                    orderPEntity.SubTotalF = 0;
                                    orderPEntity.DiscAmtF = 0;
                                    orderPEntity.VATF = 0;
                                    orderPEntity.TotalF = 0;
                                    orderPEntity.Exchange = 1;
                                    orderPEntity.SubFormated = String.Format("{0:#,##0.00}", subTotal);
                                    orderPEntity.DiscFormatted = String.Format("{0:#,##0.00}", 0);
                                    orderPEntity.VATFormatted = String.Format("{0:#,##0.00}", tax);
                                    orderPEntity.TotFormatted = String.Format("{0:#,##0.00}", total);
                                }
                                else
                                {
                                    decimal subTotF = openPOInvHist.FCurrTotal;
                                    decimal taxF = openPOInvHist.FCurrTotalTax;
                                    decimal totalF = subTotF + taxF;
                                    // When the legacy currency code has no mapping, the header
                                    // currency is left at whatever the new entity starts with.
                                    UtilityCurrencyEntity utilCEntity = UtilityCurrencyEntities.Where(a => a.PPCurrency == openPOInvHist.CurrencyCode.ToString()).FirstOrDefault();
                                    if (utilCEntity != null)
                                    {
                                        orderPEntity.Currency = utilCEntity.Currency;
                                    }
                                    orderPEntity.IsForeign = true;
                                    orderPEntity.SubTotalF = subTotF;
                                    orderPEntity.DiscAmtF = 0;
                                    orderPEntity.VATF = taxF;
                                    orderPEntity.TotalF = totalF;
                                    // The exchange rate comes from the legacy header and is not
                                    // recomputed.
                                    orderPEntity.Exchange = openPOInvHist.ExchangeRate;
                                    orderPEntity.SubFormated = String.Format("{0:#,##0.00}", subTotF);
                                    orderPEntity.DiscFormatted = String.Format("{0:#,##0.00}", 0);
                                    orderPEntity.VATFormatted = String.Format("{0:#,##0.00}", taxF);
                                    orderPEntity.TotFormatted = String.Format("{0:#,##0.00}", totalF);
                                }
                                // An unmapped legacy term falls back to "30 Days From Invoice",
                                // the same as for sales orders.
                                UtilityTermsEntity utilTermEntity = UtilityTermsEntities.Where(a => a.PPTerm == openPOInvHist.Terms.ToString()).FirstOrDefault();
                                if (utilTermEntity != null)
                                {
                                    orderPEntity.Term = utilTermEntity.Term;
                                }
                                else
                                {
                                    orderPEntity.Term = "30 Days From Invoice";
                                }
                                orderPEntity.Field1 = "";
                                orderPEntity.Field2 = "";
                                orderPEntity.Field3 = "";
                                orderPEntity.Field4 = "";
                                orderPEntity.Field5 = "";
                                orderPEntity.Field6 = "";
                                orderPEntity.Field7 = "";
                                orderPEntity.Field8 = "";
                                orderPEntity.Field9 = "";
                                orderPEntity.Field10 = "";
                                orderPEntity.Field11 = "";
                                orderPEntity.Field12 = "";
                                orderPEntity.Bookmark = false;
                                orderPEntity.AddInfo = "";
                                orderPEntity.Reference = openPOInvHist.OrderNumber.Length > 50 ? openPOInvHist.OrderNumber.Substring(0, 50) : openPOInvHist.OrderNumber;
                                // Imported purchase orders are marked as not converted from a
                                // request for quote, and carry the order number as their
                                // reference.
                                orderPEntity.RFQConvert = false;

                                // The purchase order header is inserted before its lines, so that
                                // the line inserts and comment updates can use its document
                                // number.
                                await _importPastelConvWizarddb.ImportOrderDocP(orderPEntity);

                                #endregion "Import OrderDocP"

                                #region "Import OrderDocPDT"

                                string desc = "";
                                // Line numbers restart for each purchase order. Apostrophe lines
                                // add to the description of the last real line, as with sales
                                // orders.
                                int custOpenItemImportedCount = 0;

                                // Purchase order lines are fetched with the same lines query as
                                // sales orders, using this header's document number and type.
                                ObservableCollection<UtilityPervHistoryLinesEntity> histList = new ObservableCollection<UtilityPervHistoryLinesEntity>(await _importPastelConvWizarddb.GetUtilityPervHistoryLinesSOList(openPOInvHist.DocumentNumber, openPOInvHist.DocumentType));
                                foreach (var historyline in histList)
                                {
                                    if (historyline.ItemCode == "'")
                                    {
                                        desc += " - " + historyline.Description;

                                        await _importPastelConvWizarddb.UpdateOrderDocPDT(documentNumber, custOpenItemImportedCount, desc);
                                    }
                                    else
                                    {
                                        desc = historyline.Description.Trim();

                                        custOpenItemImportedCount += 1;

                                        OrderDocPDTEntity lineEntity = new OrderDocPDTEntity();
                                        lineEntity.OrdPDocID = documentNumber;
                                        lineEntity.LineNo = custOpenItemImportedCount;
                                        lineEntity.PartNumber = historyline.ItemCode;
                                        if (historyline.MultiStore.Trim() == "")
                                        {
                                            lineEntity.Location = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                                        }
                                        else
                                        {
                                            lineEntity.Location = historyline.MultiStore;
                                        }
                                        lineEntity.PartDesc = desc;

                                        decimal qty = historyline.Qty;
                                        // The purchase unit is cut to 15 characters and later
                                        // defaults to "EA" when empty, the same as on sales lines.
                                        string unit = historyline.UnitUsed.Length > 15 ? historyline.UnitUsed.Substring(0, 15) : historyline.UnitUsed;
                                        decimal unitPrice = historyline.UnitPrice;
                                        decimal inclUnitPrice = historyline.InclusivePrice;
                                        decimal taxAmt = historyline.TaxAmt;
                                        decimal discountAmt = historyline.DiscountAmount;

                                        if (unitPrice < 0)
                                        {
                                            unitPrice *= -1;
                                        }
                                        if (inclUnitPrice < 0)
                                        {
                                            inclUnitPrice *= -1;
                                        }
                                        if (discountAmt < 0)
                                        {
                                            discountAmt *= -1;
                                        }
                                        lineEntity.PriceEaExc = unitPrice;
                                        // Purchase lines store the inclusive price in EaIncTax,
                                        // where sales lines use PriceEaInc. Both are made positive
                                        // first.
                                        lineEntity.EaIncTax = inclUnitPrice;
                                        // The sign rules match sales order lines: the quantity or
                                        // line amount carries the direction, and prices stay
                                        // positive.
                                        if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                        {
                                            discountAmt *= -1;
                                            lineEntity.BuyQty = qty * -1;
                                            lineEntity.BuyQtyRemain = qty * -1;
                                            lineEntity.StockQty = qty * -1;
                                            lineEntity.StockQtyRemain = qty * -1;
                                        }
                                        else if (historyline.Qty < 0)
                                        {
                                            discountAmt *= -1;
                                            lineEntity.BuyQty = qty;
                                            lineEntity.BuyQtyRemain = qty;
                                            lineEntity.StockQty = qty;
                                            lineEntity.StockQtyRemain = qty;
                                        }
                                        else
                                        {
                                            lineEntity.BuyQty = qty;
                                            lineEntity.BuyQtyRemain = qty;
                                            lineEntity.StockQty = qty;
                                            lineEntity.StockQtyRemain = qty;
                                        }
                                        lineEntity.LineTotExc = discountAmt;
                                        lineEntity.LineTaxAmt = taxAmt;
                                        // The inclusive line total is the signed exclusive amount
                                        // plus the legacy tax. For example, -20.00 + -3.00 =
                                        // -23.00.
                                        lineEntity.TotIncTax = discountAmt + taxAmt;
                                        if (termCOD == false)
                                        {
                                            lineEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                                            lineEntity.IsForeign = false;
                                            lineEntity.PriceEaExcF = 0;
                                            lineEntity.LineTotExcF = 0;
                                            lineEntity.LineTaxAmtF = 0;
                                            lineEntity.EaIncTaxF = 0;
                                            lineEntity.TotIncTaxF = 0;
                                        }
                                        else
                                        {
                                            decimal unitPriceF = historyline.FCurrUnitPrice;
                                            decimal inclUnitPriceF = historyline.FCurrInclPrice;
                                            decimal discountAmtF = historyline.FCDiscountAmount;

                                            if (unitPriceF < 0)
                                            {
                                                unitPriceF *= -1;
                                            }
                                            if (inclUnitPriceF < 0)
                                            {
                                                inclUnitPriceF *= -1;
                                            }
                                            if (discountAmtF < 0)
                                            {
                                                discountAmtF *= -1;
                                            }
                                            lineEntity.PriceEaExcF = unitPriceF;
                                            lineEntity.EaIncTaxF = inclUnitPriceF;
                                            decimal taxAmtF = historyline.FCurrTaxAmount;

                                            if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                            {
                                                discountAmtF *= -1;
                                            }
                                            else if (historyline.Qty < 0)
                                            {
                                                discountAmtF *= -1;
                                            }
                                            // Foreign purchase lines copy the header currency, so
                                            // an unmapped currency leaves them with the same value
                                            // as the header.
                                            lineEntity.Currency = orderPEntity.Currency;
                                            lineEntity.IsForeign = true;
                                            lineEntity.LineTotExcF = discountAmtF;
                                            lineEntity.LineTaxAmtF = taxAmtF;
                                            lineEntity.TotIncTaxF = discountAmtF + taxAmtF;
                                        }
                                        if (unit.Length == 0)
                                        {
                                            unit = "EA";
                                        }
                                        // The unit is used for both the buying unit and the stock
                                        // unit, so no unit conversion is recorded.
                                        lineEntity.BuyUnit = unit;
                                        lineEntity.StockUnit = unit;
                                        if (historyline.Physical == 0)
                                        {
                                            lineEntity.Type = 4;
                                        }
                                        else
                                        {
                                            lineEntity.Type = 1;
                                        }
                                        string taxCode = "";
                                        MapTaxCodeEntity mapTaxCodeEntity = MapTaxCodeEntities.Where(a => a.TaxCode == historyline.TaxType.ToString()).FirstOrDefault();
                                        if (mapTaxCodeEntity != null)
                                        {
                                            // Purchase lines take their tax code from TaxCodeSales
                                            // in the same mapping table, cut at the first tab as
                                            // on sales lines.
                                            if (mapTaxCodeEntity.TaxCodeSales.Contains("\t"))
                                            {
                                                taxCode = mapTaxCodeEntity.TaxCodeSales.Substring(0, mapTaxCodeEntity.TaxCodeSales.IndexOf("\t"));
                                            }
                                            else
                                            {
                                                taxCode = mapTaxCodeEntity.TaxCodeSales;
                                            }
                                        }
                                        lineEntity.TaxCode = taxCode;
                                        // The legacy line discount percentage is divided by 100
                                        // before it is stored, and the line discount amounts are
                                        // written as zero.
                                        lineEntity.LineDiscPerc = (decimal)(historyline.DiscountPercentage / 100);
                                        lineEntity.LineDiscAmt = 0;
                                        lineEntity.LineDiscAmtF = 0;
                                        lineEntity.InvField1 = "";
                                        lineEntity.InvField2 = "";
                                        lineEntity.InvField3 = "";
                                        lineEntity.InvField4 = "";
                                        lineEntity.InvField5 = "";
                                        lineEntity.InvField6 = "";
                                        lineEntity.LineField1 = "";
                                        lineEntity.LineField2 = "";
                                        lineEntity.LineField3 = "";
                                        lineEntity.LineField4 = "";
                                        lineEntity.LineField5 = "";
                                        lineEntity.LineField6 = "";
                                        lineEntity.LineField7 = "";
                                        lineEntity.LineField8 = "";
                                        lineEntity.LineField9 = "";
                                        lineEntity.LineField10 = "";
                                        lineEntity.LineField11 = "";
                                        lineEntity.LineField12 = "";
                                        lineEntity.DiscountTax = false;
                                        lineEntity.PartExtendedDesc = "";

                                        // Each real purchase line is inserted as soon as it is
                                        // read, in the order the lines are returned.
                                        await _importPastelConvWizarddb.ImportOrderDocPDT(lineEntity);
                                    }
                                }

                                #endregion "Import OrderDocPDT"

                                // Only purchase orders created in this run are counted.
                                custOpenItemCount += 1;
                            }
                            // The vendor update runs for every header read, including orders that
                            // already existed.
                            await _importPastelConvWizarddb.UpdateVendorsOnOpenPO(openPOInvHist.CustomerCode, openPOInvHist.CustomerCode);
                        }
                        catch (SqlException ex)
                        {
                            // A duplicate key abandons the rest of this purchase order, including
                            // the vendor update, and moves on to the next header.
                            if (ex.Number != 2627)
                            {
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            // Errors that are not SQL errors end the run through the outer
                            // handler.
                            throw ex;
                        }
                    }

                    // The purchase order summary compares orders created in this run with the
                    // headers read for the year range.
                    MsgImportOpenItems += "Imported (" + custOpenItemCount + ") of (" + vendOpenBalImportedCount + ") Open Purchase Orders" + System.Environment.NewLine;
                }

                #endregion "Import Open Purchase Orders"

                // Once every section has finished, the wizard is locked on this step, and Cancel
                // becomes Finish so the user can only close. This point is not reached when an
                // exception escapes.
                IsPreviousButtonEnabled = false;
                // Previous and Next are both disabled and WizOpenItem is set only after all
                // enabled sections have finished. The status text and progress bar are then
                // cleared.
                IsNextButtonEnabled = false;
                WizOpenItem = true;
                CancelButtonContent = "Finish";
                Status = "";
                StatusBarValue = 0;
            }
            catch (Exception ex)
            {
                // Any error that escapes stops the remaining sections. Work already written stays,
                // and the user gets the error dialog without the Finish state.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // The buttons are turned back on whether the run succeeded or failed, so the user
                // can retry. Items already imported are then skipped by the existence checks.
                IsImportOpenItemsEnabled = true;
                // Cancel is enabled again here even after success, so the user can press it, now
                // labelled Finish, to close the wizard.
                IsCancelButtonEnabled = true;
            }
        }
    }
}
