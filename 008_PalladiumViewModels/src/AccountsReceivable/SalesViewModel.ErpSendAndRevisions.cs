/*
 * Sends the current sale to an Acumatica sales order screen through its SOAP web reference, shows
 * a report of a document's revision history, opens a chosen earlier revision in its own view, and
 * refreshes attachment counts. The ERP send reads integration settings from the POS options, logs
 * in, and submits one command array built from the header and the numbered sale lines. It logs out
 * in a finally block once login has succeeded. The revision report fills a typed dataset with
 * header and line rows, appends extra rows flagged as deleted for transaction fields picked out by
 * a line-number comparison across revisions, re-sorts the lines and hands the report to a viewer.
 * Windows are opened by raising events, and each raise is skipped when nothing has subscribed.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using System.ComponentModel;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository;
using GrapeCity.ActiveReports.Export.Pdf.Page.Annotation;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Tax;
using Palladium.ViewModels.AcumaticaWebReference;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel
    {
        #region ERP
        
        /// <summary>
        /// Function to send sales data to ERP
        /// </summary>
        private async Task<bool> ERPSendInvoiceData()
        {
            // Created before the try so the finally block can reach it for Logout; Login is only
            // attempted on the Acumatica path.
            Screen context = new Screen();
            // Set only after Login returns, so Logout in finally runs exactly when a session was
            // opened, even if a later step throws.
            bool success = false;
            try
            {
                // These defaults hold when the options query returns no rows: integration stays
                // off and the method returns true without sending anything.
                bool isActivateERPIntegration = false;
                bool erpar = false;
                string erpSystem = string.Empty;
                string erpUrl = string.Empty;
                string erpUser = string.Empty;
                string erpPassword = string.Empty;

                // Every options row is read and each one overwrites the same locals, so with
                // several rows the last one decides the settings.
                ObservableCollection<POSOptEntity> posOptEntities = new ObservableCollection<POSOptEntity>(await _salesDB.GetPOSOptEntity());
                if (posOptEntities != null)
                {
                    foreach (POSOptEntity posOptEntity in posOptEntities)
                    {
                        // The stored password is decrypted in place on the entity with the
                        // ownership key before it is copied to the local.
                        posOptEntity.ERPPassword = Common.Helpers.EncryptionHelper.DecryptString(posOptEntity.ERPPassword, SystemVariables.PL_EncryptKeyOwnership);
                        isActivateERPIntegration = Convert.ToBoolean(posOptEntity.ActivateERPIntegration);
                        erpar = Convert.ToBoolean(posOptEntity.ERPAR);
                        erpSystem = posOptEntity.ERPSystem;
                        erpUrl = posOptEntity.ERPURL;
                        erpUser = posOptEntity.ERPUser;
                        erpPassword = posOptEntity.ERPPassword;
                    }
                }
                else
                {
                    return false;
                }


                // Integration off counts as success so the caller carries on. Integration on with
                // AR sync off, or with a system other than Acumatica, returns false.
                if (isActivateERPIntegration)
                {
                    if (erpar)
                    {
                        if (erpSystem == "Acumatica")
                        {
                            context.CookieContainer = new System.Net.CookieContainer();
                            context.EnableDecompression = true;
                            // The timeout is in milliseconds, so each web call may take up to ten
                            // seconds.
                            context.Timeout = 10000;
                            context.Url = erpUrl.Trim();
                            try
                            {
                                // If Login throws, success stays false, so no Logout is attempted,
                                // and the catch below maps the error message.
                                context.Login(erpUser, erpPassword);
                                success = true;
                                // The schema supplies the field and action descriptors that
                                // CreateValue binds each value to.
                                SO301000Content schema = context.SO301000GetSchema();

                                // Create values for header fields, which are in the Summary section of the form.
                                Palladium.ViewModels.AcumaticaWebReference.Command orderType = CreateValue("IN", schema.OrderSummary.OrderType);
                                // The order number is sent as the literal <NEW>, and the number
                                // actually assigned is read back from the submit result further
                                // down.
                                Palladium.ViewModels.AcumaticaWebReference.Command orderNo = CreateValue("<NEW>", schema.OrderSummary.OrderNbr);
                                Palladium.ViewModels.AcumaticaWebReference.Command customer = CreateValue(CustName, schema.OrderSummary.Customer);
                                Palladium.ViewModels.AcumaticaWebReference.Command description = CreateValue(DocNumber, schema.OrderSummary.Description);
                                Palladium.ViewModels.AcumaticaWebReference.Command purchaseOrderNo = CreateValue("OPTIONAL", schema.OrderSummary.CustomerOrder);
                                // Month comes before day in the date string sent to the order.
                                Palladium.ViewModels.AcumaticaWebReference.Command orderDate = CreateValue(DocumentDate.ToString("MM/dd/yyyy"), schema.OrderSummary.Date);
                                // The array holds 7 header commands, 5 closing commands and 7 per
                                // line with an item number. For 3 such lines it holds 12 + 3*7 = 33.
                                Palladium.ViewModels.AcumaticaWebReference.Command[] commandList = new Palladium.ViewModels.AcumaticaWebReference.Command[12 + SalesEntities.Count(x => x.Number != null) * 7];
                                commandList[0] = orderType;
                                commandList[1] = orderNo;
                                commandList[2] = customer;
                                commandList[3] = description;
                                commandList[4] = purchaseOrderNo;
                                commandList[5] = orderDate;

                                // a new row in the Details grid.

                                commandList[6] = schema.DocumentDetails.ServiceCommands.NewRow;
                                // index is the next free slot; slots 0 to 6 already hold the six
                                // header values and the first NewRow.
                                int index = 7;
                                GetConnection();
                                // TaxCodes is rebuilt on a fresh connection for each send, and its
                                // TaxNotSetup flag chooses the tax category for every line.
                                TaxCodes = new clTaxCodes((modTxFunctions.PL_TaxType)1, ref connect);
                                // Create values for columns in the new row.
                                for (int i = 0; i < SalesEntities.Count; i++)
                                {
                                    // Lines with a null Number are skipped, which keeps the loop
                                    // in step with the array size, since that size counts only
                                    // numbered lines.
                                    if (SalesEntities.ElementAt(i).Number != null)
                                    {
                                        commandList[index] = CreateValue(SalesEntities.ElementAt(i).Number, schema.DocumentDetails.InventoryID);
                                        index++;
                                        commandList[index] = CreateValue((SalesEntities.ElementAt(i).Qty).ToString(), schema.DocumentDetails.Quantity);
                                        index++;
                                        commandList[index] = CreateValue(SalesEntities.ElementAt(i).Unit, schema.DocumentDetails.UOM);
                                        index++;
                                        commandList[index] = CreateValue((SalesEntities.ElementAt(i).Price).ToString(), schema.DocumentDetails.UnitPrice, true);
                                        index++;
                                        commandList[index] = CreateValue((SalesEntities.ElementAt(i).Discount).ToString(), schema.DocumentDetails.DiscountPercent, true);
                                        index++;

                                        // When tax is not set up, every line goes as TAXABLE;
                                        // otherwise the line's own tax code is sent as its tax
                                        // category.
                                        if (TaxCodes.TaxNotSetup)
                                        {
                                            commandList[index] = CreateValue("TAXABLE", schema.DocumentDetails.TaxCategory);
                                            index++;
                                        }
                                        else
                                        {
                                            commandList[index] = CreateValue(SalesEntities.ElementAt(i).TaxCode, schema.DocumentDetails.TaxCategory);
                                            index++;
                                        }

                                        // Inside the loop i is always below Count, so every
                                        // numbered line ends with a NewRow command, giving the
                                        // seven commands per line that the array size counts.
                                        if (i != SalesEntities.Count)
                                        {
                                            commandList[index] = schema.DocumentDetails.ServiceCommands.NewRow;

                                            index++;
                                        }
                                    }
                                }

                                // Save is followed by four summary field descriptors, and their
                                // saved values are what the message below reads from the result.
                                commandList[index] = schema.Actions.Save;
                                index++;
                                commandList[index] = schema.OrderSummary.OrderType;
                                index++;
                                commandList[index] = schema.OrderSummary.OrderNbr;
                                index++;
                                commandList[index] = schema.OrderSummary.OrderedQty;
                                index++;
                                commandList[index] = schema.OrderSummary.OrderTotal;
                                index++;

                                // Only the first content object returned by the submit is kept and
                                // read.
                                schema = context.SO301000Submit(commandList)[0];

                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.DataPassedMessage, schema.OrderSummary.OrderType.Value.ToString(), schema.OrderSummary.OrderNbr.Value.ToString(), schema.OrderSummary.OrderedQty.Value.ToString(), schema.OrderSummary.OrderTotal.Value.ToString()), "Palladium", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);

                                
                            }
                            catch (Exception ex)
                            {
                                // Known failure messages are matched by substring and rethrown as
                                // user-facing errors; anything else is rethrown as is. The outer
                                // catch shows either kind and returns false.
                                if (ex.Message.Contains(ExceptionMessage.RemoteNameNotResolved))
                                {
                                    throw new InvalidUserOperationException(ExceptionMessage.InvalidUrlMessage);
                                }
                                else if (ex.Message.Contains(ExceptionMessage.InvalidCredentials))
                                {
                                    throw new InvalidUserOperationException(ExceptionMessage.InvalidUsernamePassword);
                                }
                                else if (ex.Message.Contains(ExceptionMessage.CustomerNotFoundMessage))
                                {
                                    throw new InvalidUserOperationException(ExceptionMessage.AddCustomerMessage);
                                }
                                else if (ex.Message.Contains(ExceptionMessage.InventoryIDNotFoundMessage))
                                {
                                    throw new InvalidUserOperationException(ExceptionMessage.InventoryIDNotInAcumaticaMessage);
                                }
                                else if (ex.Message.Contains(ExceptionMessage.LoggedoutMessage))
                                {
                                    throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedMessage);
                                }
                                else
                                {
                                    throw ex;
                                }
                            }

                            //to get customer credit limit
                            GetCustomerCreditLimitFromAcumatica();

                            return true;
                        }
                        else
                        {
                            return false;
                        }
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    return true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
            finally
            {
                // Logout runs on every exit after a successful login, including the error returns.
                if (success)
                {
                    context.Logout();
                }
            }
        }

        #endregion


        /// <summary>
        /// Raises the map event only when a handler is attached; otherwise the call does nothing.
        /// </summary>
        private void OpenGoogleMap()
        {
            if (EventOpenGoogleMapForm != null)
            {
                EventOpenGoogleMapForm();
            }
        }

        /// <summary>
        /// Raises the forms setup event only when a handler is attached.
        /// </summary>
        private void OpenFormsSetup()
        {
            if (EventOpenFormsSetupForm != null)
            {
                EventOpenFormsSetupForm();
            }
        }

        /// <summary>
        /// Builds the original-document revision report for DocNumber and opens it through
        /// EventOpenActiveReportView. Because the method is async void, every failure is caught and
        /// shown here rather than passed to the caller.
        /// </summary>
        private async void RevisionNumberDetailsClick()
        {
            try
            {
                // Fixed lower bound for the comparison below: a transaction field whose highest
                // revision is 1 is never compared.
                Int32 revision = 1;
                int iteratingrevision = 1;
                // uids and Revid are parallel lists, and each uid is added at most once, together
                // with the revision of the row that added it.
                List<string> uids = new List<string>();
                List<int> Revid = new List<int>();

                // The module codes go to the query as a single comma-separated string.
                string module = "1, 2, 3, 7, 8, 10, 12,13";

                dsOrigInv dsOrigInv = new dsOrigInv();
                ObservableCollection<InvoiceDocREVEntity> revisionEntities = new ObservableCollection<InvoiceDocREVEntity>(await _salesDB.GetRevisionData(DocNumber, module, SystemVariables.IsBPToolsModes, CommonProperties.PL_oCurrentUser.UserName));

                // Empty header data raises NoDataFoundException, which the catch shows as an error
                // dialog.
                if (revisionEntities == null || revisionEntities.Count == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }

                foreach (var item in revisionEntities)
                {
                    DataRow dr = dsOrigInv.Tables[0].NewRow();
                    dr["lngEntID"] = item.EntID;
                    dr["Invoice"] = item.InvDocID;
                    // A null journal ID is stored as 0.
                    if (item.JourID != null)
                    {
                        dr["Journal"] = item.JourID;
                    }
                    else
                    {
                        dr["Journal"] = 0;
                    }
                    dr["ActualDate"] = item.SystemDate;
                    dr["EntryDate"] = item.JournalDate;
                    dr["User"] = item.UserName;
                    // The customer description is appended straight after the name with no
                    // separator.
                    dr["Customer"] = item.CustDesc != null ? item.CustName + item.CustDesc : item.CustName;
                    dr["Total"] = item.Total;
                    dr["CustDesc"] = item.CustDesc;
                    dr["RevisionNumber"] = item.RevisionNumber;
                    dr["intModule"] = item.Module;
                    dsOrigInv.Tables[0].Rows.Add(dr);
                }

                ObservableCollection<InvoiceDocREVDTEntity> revisionDTEntities = new ObservableCollection<InvoiceDocREVDTEntity>(await _salesDB.GetRevisionDTData(DocNumber, module, true));
                // Empty line data is treated like empty header data, so the report is never built
                // without lines.
                if (revisionDTEntities == null || revisionDTEntities.Count == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }
                // Dates are kept in query order, and the first and last become the report's start
                // and finish dates.
                List<DateTime> dates = new List<DateTime>();
                foreach (var items in revisionDTEntities)
                {
                    DataRow rowDT = dsOrigInv.Tables[1].NewRow();
                    rowDT["lngEntID"] = items.EntID;
                    rowDT["LineNo"] = items.LineNo;
                    rowDT["Part"] = items.PartNumber;
                    rowDT["Location"] = items.Location;
                    rowDT["Description"] = items.PartDesc;
                    rowDT["Qty"] = items.Qty;
                    rowDT["Unit"] = items.Unit;
                    // Amounts are rounded to two places here, whatever DecimalPlaces value the
                    // report is given later.
                    rowDT["Price"] = Math.Round(items.Price,2);
                    rowDT["DiscountAmount"] = Math.Round(items.Discount,2);
                    rowDT["TaxCode"] = items.TaxCode;
                    rowDT["TaxAmount"] = Math.Round(items.TaxAmount,2);
                    rowDT["LineTotal"] = Math.Round(items.LineTotInc,2);
                    rowDT["RevisionNumber"] = items.RevisionNumber;
                    dates.Add(items.RevisionDate);
                    rowDT["uidTransactionFieldID"] = items.TransactionFieldID;
                    // Rows from the query are marked not deleted; only the rows appended in the
                    // region below are marked deleted.
                    rowDT["IsbitDeleted"] = false;
                    rowDT["Invoice"] = items.InvDocID;
                    dsOrigInv.Tables[1].Rows.Add(rowDT);
                }
                dsOrigInv.Tables[1].NewRow();

                // Distinct transaction field IDs across all line rows, taken from the typed line
                // table just filled.
                List<string> UniqueIdList = (from dsOrigInv.tblInvDocDTRow tbl in dsOrigInv.tblInvDocDT.AsEnumerable()
                                             select tbl.uidTransactionFieldID).Distinct().ToList();

                foreach (string uids1 in UniqueIdList)
                {
                    // Reset for each transaction field so that its comparison always starts at
                    // revision 1.
                    iteratingrevision = 1;
                    int maxrev;
                    maxrev = Convert.ToInt32((from dsOrigInv.tblInvDocDTRow tbl in dsOrigInv.tblInvDocDT.AsEnumerable()
                                              where tbl.uidTransactionFieldID == uids1
                                              select tbl.RevisionNumber).Max());
                    // Walks revisions 1 to maxrev-1. For example, a field whose highest revision
                    // is 3 compares revisions 1 and 2, while one whose highest revision is 1
                    // compares none.
                    while (maxrev > revision && iteratingrevision < maxrev)
                    {
                        // nextrev takes every line at this revision whatever its field ID, while
                        // currentrev narrows to this field's own lines at the same revision.
                        var nextrev = (from dsOrigInv.tblInvDocDTRow tbl in dsOrigInv.tblInvDocDT.AsEnumerable() where tbl.RevisionNumber == iteratingrevision select tbl).ToList();
                        var currentrev = (from dsOrigInv.tblInvDocDTRow tbl in dsOrigInv.tblInvDocDT.AsEnumerable()
                                          where tbl.uidTransactionFieldID == uids1 && tbl.RevisionNumber == iteratingrevision
                                          select tbl).ToList();
                        foreach (var dr in nextrev)
                        {
                            // A line at this revision whose LineNo has no match among this field's
                            // lines adds its own field ID to uids.
                            if ((from dsOrigInv.tblInvDocDTRow tbl in currentrev
                                 where tbl.LineNo == dr.LineNo
                                 select tbl).ToList().Count == 0)
                            {
                                // Both branches add only IDs not yet listed; an empty list simply
                                // has nothing to match against.
                                if (uids.Count > 0)
                                {
                                    if (!uids.Exists(x => x == dr.uidTransactionFieldID))
                                    {
                                        uids.Add(dr.uidTransactionFieldID);
                                        Revid.Add(Convert.ToInt32(dr.RevisionNumber));
                                    }
                                }
                                else
                                {
                                    uids.Add(dr.uidTransactionFieldID);
                                    Revid.Add(Convert.ToInt32(dr.RevisionNumber));
                                }
                            }
                        }
                        iteratingrevision += 1;
                    }
                }

                #region For Deleted rows.

                // For each collected field ID, one extra row flagged as deleted is built from the
                // first of that field's rows in table order.
                for (int i = 0; i < uids.Count; i++)
                {
                    // CopyToDataTable gives a detached table whose first row supplies the copied
                    // values.
                    var dt = (from dsOrigInv.tblInvDocDTRow tbl in dsOrigInv.tblInvDocDT.AsEnumerable()
                              where tbl.uidTransactionFieldID == uids[i]
                              select tbl).CopyToDataTable();
                    // Stored as LineNo: the field's highest revision plus one. For example, a
                    // highest revision of 2 gives LineNo 3.
                    var count = Convert.ToInt32((from dsOrigInv.tblInvDocDTRow tbl in dsOrigInv.tblInvDocDT.AsEnumerable()
                                                 where tbl.uidTransactionFieldID == uids[i]
                                                 select tbl.RevisionNumber).Max()) + 1;
                    // The entity ID comes from the first row carrying this field ID.
                    var id = Convert.ToInt32((from dsOrigInv.tblInvDocDTRow dr in dsOrigInv.tblInvDocDT.AsEnumerable()
                                              where dr.uidTransactionFieldID == uids[i]
                                              select dr.lngEntID).FirstOrDefault().ToString());

                    DataRow rowDT = dsOrigInv.Tables[1].NewRow();
                    rowDT["lngEntID"] = id;
                    rowDT["LineNo"] = count;
                    rowDT["Part"] = dt.Rows[0]["Part"];
                    rowDT["Location"] = dt.Rows[0]["Location"];
                    rowDT["Description"] = dt.Rows[0]["Description"];
                    rowDT["Qty"] = dt.Rows[0]["Qty"];
                    rowDT["Unit"] = dt.Rows[0]["Unit"];
                    rowDT["Price"] = Math.Round(Convert.ToDecimal(dt.Rows[0]["Price"]),2);
                    rowDT["DiscountAmount"] = Math.Round(Convert.ToDecimal(dt.Rows[0]["DiscountAmount"]),2);
                    rowDT["TaxCode"] = dt.Rows[0]["TaxCode"];
                    rowDT["TaxAmount"] = Math.Round(Convert.ToDecimal(dt.Rows[0]["TaxAmount"]),2);
                    rowDT["LineTotal"] = Math.Round(Convert.ToDecimal(dt.Rows[0]["LineTotal"]),2);
                    // Revision is the first row's revision plus one, which differs from the
                    // max-based LineNo when the first row is not the highest. For example, rows at
                    // revisions 1 then 2 give RevisionNumber 2 but LineNo 3.
                    rowDT["RevisionNumber"] = Convert.ToInt32(dt.Rows[0]["RevisionNumber"]) + 1;
                    rowDT["uidTransactionFieldID"] = dt.Rows[0]["uidTransactionFieldID"];
                    rowDT["IsbitDeleted"] = true;
                    rowDT["Invoice"] = dt.Rows[0]["Invoice"];
                    dsOrigInv.Tables[1].Rows.Add(rowDT);
                }
                // Sorting the default view orders only the view. ToTable copies the rows in that
                // order, and the table is then cleared and refilled so its own row order follows
                // the sort for the report.
                dsOrigInv.Tables[1].DefaultView.Sort = "Invoice ASC, RevisionNumber ASC, lngEntID ASC, LineNo ASC";
                DataTable dsOrigInv2 = dsOrigInv.Tables[1].DefaultView.ToTable();
                dsOrigInv.Tables[1].Clear();
                foreach (DataRow dr1 in dsOrigInv2.Rows)
                {
                    dsOrigInv.tblInvDocDT.Rows.Add(dr1.ItemArray);
                }

                #endregion For Deleted rows.

                string heading = string.Empty;
                // The heading stays empty for transaction types other than lay-by and order.
                if (_transactionType == ARSalesType.LayBy)
                {
                    heading = "Lay-By";
                }
                else if (_transactionType == ARSalesType.Order)
                {
                    heading = "Order";
                }

                arOrigIn = new arOrigInv("frmSalesDocumentReport", heading, "Sales");
                // Merge copies the filled header and line tables into the report's own dataset.
                arOrigIn.DsOrigInv1.Merge(dsOrigInv);                
                arOrigIn.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                arOrigIn.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                // dates cannot be empty here, since empty line data threw earlier; first and last
                // follow query order, not the earliest and latest values.
                arOrigIn.StartDate.Value = dates[0].ToString("yyyy/MM/dd");
                arOrigIn.FinishDate.Value = dates[dates.Count-1].ToString("yyyy/MM/dd");
                arOrigIn.DocumentType.Value = "Sales";
                arOrigIn.DecimalPlaces.Value = SystemVariables.PL_CurrencyDecimal.ToString();
                ActiveReportViewerViewModel vm = new ActiveReportViewerViewModel();
                vm.IsRedoVisible = false;
                vm.GrapeCityReportViewer.LoadDocument(arOrigIn);
                vm.ActiveReportViewerTitle = "Original Sales Document";
                vm.IsGrapeCityReportViewerVisible = true;
                // Exported files are encrypted according to the customer attachment password
                // option.
                vm.IsEncryptExportFile = DefaultOptions.IsCustAttchEmailPassword;
                vm.AccountNumber = CustName;

                // The report is shown only if a listener is attached; otherwise the built report
                // is left unused.
                if (EventOpenActiveReportView != null)
                {
                    EventOpenActiveReportView(vm, true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void ExchangeRateClick()
        {
            LoadExchangeRate();
        }

        /// <summary>
        /// Handles a new revision selection by opening that revision in a separate sales view,
        /// unless the selection is the last entry in RevisionNumbers.
        /// </summary>
        private async void SelectedRevisionNumberChanged()
        {
            if (SelectedRevisionNumber != null)
            {
                List<string> revNumbers = new List<string>();
                bool isAvailable = false;

                // For example, with revisions 1, 2 and 3 listed, picking 1 or 2 opens a view,
                // while picking 3, the last entry, opens nothing.
                if ((RevisionNumbers.Count - 1) != RevisionNumbers.IndexOf(SelectedRevisionNumber))
                {
                    isAvailable = true;
                }


                // Transaction types outside this list keep the current Module and skip the
                // revision number query.
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.Order || _transactionType == ARSalesType.LayBy
                    || _transactionType == ARSalesType.Quotation || _transactionType == ARSalesType.CreditNote
                    || _transactionType == ARSalesType.RecurringInvoice)
                {
                    switch (_transactionType)
                    {
                        case ARSalesType.Invoice:
                            Module = 1; // Invoice
                            break;
                        case ARSalesType.CreditNote:
                            Module = 7; // Credit Notes
                            break;
                        case ARSalesType.Order:
                            Module = 2; // Orders
                            break;
                        case ARSalesType.LayBy:
                            Module = 13; // Layby
                            break;
                        case ARSalesType.Quotation:
                            Module = 3; // Quotations
                            break;
                        case ARSalesType.RecurringInvoice:
                            Module = 8; // Recurring invoices
                            break;
                    }

                    revNumbers = new List<string>(await _salesDB.GetInvoiceDocRevisionNumber(DocNumber, Module));
                }
                bool isForSalesInvoice;
                // isForSalesInvoice simply mirrors IsDeliverMethodEnabled and is passed on to the
                // new view model.
                if (IsDeliverMethodEnabled)
                {
                    isForSalesInvoice = true;
                }
                else
                {
                    isForSalesInvoice = false;
                }

                if (isAvailable)
                {
                    // SelectedRevisionNumber must hold a value Convert.ToInt32 can parse.
                    int revisionNumber = Convert.ToInt32(SelectedRevisionNumber);
                    if (EventOpenSalesViewForm != null)
                    {
                        // Each listed type maps to itself, and any other type falls back to
                        // Invoice.
                        ARSalesType arSalesType = ARSalesType.Invoice;
                        switch (_transactionType)
                        {
                            case ARSalesType.Invoice:
                                arSalesType = ARSalesType.Invoice;
                                break;
                            case ARSalesType.Order:
                                arSalesType = ARSalesType.Order;
                                break;
                            case ARSalesType.LayBy:
                                arSalesType = ARSalesType.LayBy;
                                break;
                            case ARSalesType.Quotation:
                                arSalesType = ARSalesType.Quotation;
                                break;
                            case ARSalesType.CreditNote:
                                arSalesType = ARSalesType.CreditNote;
                                break;
                            case ARSalesType.RecurringInvoice:
                                arSalesType = ARSalesType.RecurringInvoice;
                                break;
                        }

                        // The new view model gets the customer, the document number and the
                        // selected revision number for the view it opens.
                        SalesInvoiceViewViewModel salesInvoiceViewViewModel = new SalesInvoiceViewViewModel(arSalesType, false, false, false, CustName, DocNumber, revisionNumber, string.Empty, string.Empty, DefaultOptions.ARRequestVAT, isForSalesInvoice);
                        EventOpenSalesViewForm(salesInvoiceViewViewModel);
                    }
                }
            }
        }

        /// <summary>
        /// Function to set the files that are attached to the documents
        /// </summary>
        /// <param name="documentNumber">Specifies the document to which attached files are checked for</param>
        public async void SetAttachedFiles(string documentNumber)
        {
            // Failures are swallowed, so FileCount keeps its previous value. Being async void, the
            // method returns before the count arrives.
            try
            {
               FileCount = await _commonAccessDB.GetDocumentCount(documentNumber, string.Empty);
            }
            catch (Exception)
            {          
            }
        }

        /// <summary>
        /// Function to get count of POD attached files 
        /// </summary>
        /// <param name="documentNumber">Specifies the document to which attached files are checked for</param>
        public async void SetPODAttachedFiles(string documentNumber)
        {
            try
            {
               // Counts only the documents stored under the POD category; a failure leaves
               // PODFileCount unchanged.
               PODFileCount = await _commonAccessDB.GetDocumentCount(documentNumber, "POD");
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Delegates to ChangeCustomer without doing any checks of its own.
        /// </summary>
        public void ChangeCustomerClick()
        {
            ChangeCustomer();
        }
    }
}
