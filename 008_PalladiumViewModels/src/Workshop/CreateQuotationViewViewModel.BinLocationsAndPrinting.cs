/*
 * Keeps two shared lists in step as workshop document rows get bin allocations: _listInvBinExt
 * holds available quantity per location, part and bin, and _listInvBinExtRowid holds what each
 * grid row has issued from which bin. The allocation paths (pick-ticket load, the bin picker and
 * requisition conversion) add entries to the per-row list and move Avail. The previous-location
 * and row-delete paths give issued quantity back to Avail. Row display fields BinCode, BinLocation
 * and BinId are rebuilt from the picked bins, showing "<Multiple>" when more than one bin is used,
 * while the printing half requires a posted record, picks the invoice or job form by transaction
 * type, fills report parameters, prints or previews, and then marks the document printed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using System.Windows.Forms;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using GrapeCity.ActiveReports.Document;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports;
using System.IO;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region ### Bin Location ###
        /// <summary>
        /// Loads the bins already recorded for a pick-ticket line and records them as allocations
        /// of the given grid row, doing nothing when bin tracking is off. Being async void, it
        /// can't be awaited by callers, and failures surface only through the error dialog.
        /// </summary>
        private async void PrepareBinForAdjustStockPick(string PkTkDocID, int lineNo, int row)
        {
            if (SystemVariables.PL_BinAllow)
            {
                try
                {
                    // The row's Location limits the fetch to that stock location, and the result
                    // is copied into a list before iterating.
                    var rt = await _salesDB.PrepareBinForAdjustStockPick(PkTkDocID, lineNo, ProcessDocDTEntities[row].Location);

                    List<SerialNumberEntity> serialNumberLists = new List<SerialNumberEntity>(rt);
                    List<InvDocDTBinEntity> dtBinEntities = new List<InvDocDTBinEntity>();
                    string binLocation = string.Empty;
                    string binIds = string.Empty;

                    foreach (SerialNumberEntity serialItem in serialNumberLists)
                    {
                        if (dtBinEntities != null)
                        {
                            InvExtBinEntity invExtBinEntity = new InvExtBinEntity();
                            invExtBinEntity.RowId = ProcessDocDTEntities.ElementAt(row).RowId;
                            invExtBinEntity.PartNumber = ProcessDocDTEntities.ElementAt(row).Number;
                            invExtBinEntity.LocName = ProcessDocDTEntities.ElementAt(row).Location;

                            invExtBinEntity.BinCode = serialItem.Bin;
                            invExtBinEntity.BinId = Convert.ToInt64(serialItem.BinId);
                            // Bin-picking entries take the row's whole UsedQty, while other
                            // entries take their own serial quantity; for example, a row using 5
                            // with a bin-picked entry issues 5 from that bin.
                            if (serialItem.IsBinPicking)
                                invExtBinEntity.IssueQty = ProcessDocDTEntities.ElementAt(row).UsedQty;
                            else
                                invExtBinEntity.IssueQty = serialItem.Quantity;
                            // Availability is matched by location, part and bin code only, so the
                            // first match is reduced whichever row owns it; when no entry matches,
                            // the new allocation keeps its default Avail.
                            int idx = _listInvBinExt.FindIndex(x => x.LocName == invExtBinEntity.LocName && x.PartNumber == invExtBinEntity.PartNumber && x.BinCode == invExtBinEntity.BinCode);
                            if (idx > -1)
                            {
                                // Issuing reduces what is left in the bin, e.g. Avail 10 minus
                                // IssueQty 3 leaves 7, and the allocation keeps a copy of that
                                // remaining figure.
                                _listInvBinExt.ElementAt(idx).Avail = _listInvBinExt.ElementAt(idx).Avail - invExtBinEntity.IssueQty;
                                invExtBinEntity.Avail = _listInvBinExt.ElementAt(idx).Avail;
                            }
                            _listInvBinExtRowid.Add(invExtBinEntity);

                            // Builds a comma list with a trailing comma, which is trimmed after
                            // the loop.
                            binLocation = binLocation + serialItem.Bin + ",";
                            binIds = binIds + serialItem.BinId + ",";
                        }
                    }

                    binLocation = binLocation.Trim(',');
                    binIds = binIds.Trim(',');
                    // Two or more bins still contain a comma after trimming, so "A1,B2" shows
                    // "<Multiple>"; a single "A1," trims to "A1", and no entries leave BinCode
                    // empty.
                    if (binLocation.Contains(','))
                        ProcessDocDTEntities.ElementAt(row).BinCode = "<Multiple>";
                    else
                        ProcessDocDTEntities.ElementAt(row).BinCode = binLocation.Trim(',');
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
        }
        /// <summary>
        /// Opens the bin picker for one row and, when the user confirms, rewrites that row's
        /// allocations and bin display fields; on cancel it restores the last confirmed quantity.
        /// </summary>
        private async void OpenInvLocationBinPicker(int row)
        {
            try
            {
                // Rows without a part number have nothing to pick from.
                if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(row).Number))
                    return;

                // Only rows of Type 1 use bins; rows of other types are left untouched.
                if (ProcessDocDTEntities.ElementAt(row).Type == 1)
                {
                    string locName = ProcessDocDTEntities.ElementAt(row).Location;
                    string partNumber = ProcessDocDTEntities.ElementAt(row).Number;
                    decimal usedQty = ProcessDocDTEntities.ElementAt(row).UsedQty;
                    string strBinLoc = ProcessDocDTEntities.ElementAt(row).BinLocation;
                    string strBinIDs = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId); ;

                    string strBinLocNew = string.Empty;
                    string strBinIDsNew = string.Empty;

                    InvLocBinPickerViewModel invLocPckVM = null;
                    // The picker is built only for tax invoices and is seeded with this row's
                    // current allocations and the availability entries filtered by the same RowId.
                    if (_transactionType == WSTransactionType.WorkShopTaxInvoice)
                        invLocPckVM = new InvLocBinPickerViewModel(InvLocationBinPickerModuleType.WorkshopJobClosing, partNumber, locName, usedQty, _listInvBinExtRowid.Where(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId).ToList(), _listInvBinExt.Where(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId).ToList(), false, "", "", false, false, false);

                    bool result = false;
                    // With no subscriber the result stays false, so the cancel branch runs and
                    // UsedQty reverts.
                    if (EventOpenInvLocBinPickForm != null)
                        result = EventOpenInvLocBinPickForm(invLocPckVM);

                    if (result)
                    {

                        // When the row's location differs from the last confirmed one, its old
                        // allocations are dropped before the new ones are assigned.
                        if (locName != ProcessDocDTEntities.ElementAt(row).OldLocation)
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId);

                        for (int i = 0; i < invLocPckVM.LocationBinEntities.Count; i++)
                        {
                            if (_transactionType == WSTransactionType.WorkShopTaxInvoice)
                            {
                                // Every picked bin goes through UpdateBinQtyAssignList, including
                                // bins left at zero quantity; only positive quantities reach the
                                // display strings below.
                                UpdateBinQtyAssignList(row, partNumber, invLocPckVM.LocationBinEntities.ElementAt(i).BinCode, invLocPckVM.LocationBinEntities.ElementAt(i).IssueQty, invLocPckVM.LocationBinEntities.ElementAt(i).BinId, false, false);

                                if (invLocPckVM.LocationBinEntities.ElementAt(i).IssueQty > 0)
                                {
                                    // Each bin is added with a leading comma that is trimmed
                                    // below, so picks A1=2, B2=0, C3=1 give "A1,C3" and BinCode
                                    // "<Multiple>".
                                    strBinLocNew = strBinLocNew + "," + invLocPckVM.LocationBinEntities.ElementAt(i).BinCode;
                                    strBinIDsNew = strBinIDsNew + "," + invLocPckVM.LocationBinEntities.ElementAt(i).BinId;
                                }
                            }
                        }

                        strBinLocNew = strBinLocNew.Trim(',');
                        strBinIDsNew = strBinIDsNew.Trim(',');

                        ProcessDocDTEntities.ElementAt(row).BinLocation = strBinLocNew;
                        ProcessDocDTEntities.ElementAt(row).BinCode = (strBinLocNew.Contains(',')) ? "<Multiple>" : strBinLocNew;
                        ProcessDocDTEntities.ElementAt(row).BinId = strBinIDsNew;

                        // OldQty and OldLocation become the baseline for the next cancel and the
                        // next location-change check.
                        ProcessDocDTEntities.ElementAt(row).OldQty = usedQty;
                        ProcessDocDTEntities.ElementAt(row).OldLocation = locName;

                        // A serial-tracked row whose serials aren't "Assigned" has its serial
                        // selection cleared and marked Unassigned, and the serial list for the row
                        // is then refreshed.
                        if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial && !ProcessDocDTEntities.ElementAt(row).SerialOrLot.Equals("Assigned"))
                        {
                            ProcessDocDTEntities.ElementAt(row).UserData = null;
                            ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
                            await RefreshSerialNumbers(row);
                        }
                    }
                    else
                    {
                        // Cancel rolls UsedQty back to the last confirmed OldQty and leaves the
                        // allocations as they were.
                        ProcessDocDTEntities.ElementAt(row).UsedQty = ProcessDocDTEntities.ElementAt(row).OldQty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Returns to bin availability everything allocated for this row's part at its OldLocation.
        /// Matching is by location and part across the whole allocation list, not by RowId, and the
        /// allocation entries themselves stay in the list.
        /// </summary>
        private void AdjustPreviousLocationQty(int row)
        {
            try
            {
                string locationName = ProcessDocDTEntities.ElementAt(row).OldLocation;
                string partNumber = ProcessDocDTEntities.ElementAt(row).Number;

                List<InvExtBinEntity> tempInvExtBinEntityList = _listInvBinExtRowid.Where(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber)).ToList();
                if (tempInvExtBinEntityList != null)
                {
                    foreach (var item in tempInvExtBinEntityList)
                    {
                        int idx = _listInvBinExt.FindIndex(x => x.LocName.Equals(item.LocName) && x.PartNumber.Equals(item.PartNumber) && x.BinCode.Equals(item.BinCode));
                        if (idx > -1)
                        {
                            // Example: Avail 4 with 3 issued from that bin becomes 7.
                            _listInvBinExt[idx].Avail = _listInvBinExt[idx].Avail + item.IssueQty;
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
        /// Works on SelectedProcessDocDTEntity rather than a row index, so it must run while the
        /// row being deleted is still the selected one.
        /// </summary>
        private void AdjustQtyOnRowDelete()
        {
            try
            {
                List<InvExtBinEntity> tempInvExtBinEntityList = _listInvBinExtRowid.Where(x => x.RowId == SelectedProcessDocDTEntity.RowId).ToList();
                if (tempInvExtBinEntityList != null)
                {
                    foreach (var item in tempInvExtBinEntityList)
                    {
                        int idx = _listInvBinExt.FindIndex(x => x.LocName.Equals(item.LocName) && x.PartNumber.Equals(item.PartNumber) && x.BinCode.Equals(item.BinCode));
                        if (idx > -1)
                            _listInvBinExt[idx].Avail = _listInvBinExt[idx].Avail + item.IssueQty;
                    }
                }

                // Removal comes after the loop because the entries' IssueQty is needed to restore
                // availability first.
                _listInvBinExtRowid.RemoveAll(x => x.RowId == SelectedProcessDocDTEntity.RowId);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Looks up a part's inventory location, using locationName when isOverride is true and
        /// DefaultInvLocation otherwise; any failure is swallowed and yields an empty string.
        /// </summary>
        private async Task<string> FetchInvLocation(string partNumber, bool isOverride = false, string locationName = "")
        {
            string invLocation = string.Empty;
            string findLocation = string.Empty;
            try
            {
                if (isOverride)
                    findLocation = locationName;
                else
                    findLocation = DefaultInvLocation;

                invLocation = await _salesDB.FetchInvLocation(partNumber, findLocation);
            }
            catch (Exception)
            {
            }
            return Convert.ToString(invLocation);
        }
        /// <summary>
        /// Rebuilds the per-row allocation list from the inventory requisition recorded against
        /// DocNumber, discarding any allocations held before.
        /// </summary>
        private async void PrepareBinForIRConversion()
        {
            try
            {
                _listInvBinExtRowid.Clear();
                List<InvDocDTBinEntity> binEntities = new List<InvDocDTBinEntity>(await _createQuotationDB.GetInventoryRequisionList(DocNumber));
                // For each grid row, every requisition bin whose JBDocID equals DocNumber is added
                // as an allocation of that row, with the bin's code, id and quantity.
                for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                {
                    if (binEntities != null && binEntities.Count > 0)
                    {
                        foreach (var dtEntity in binEntities)
                        {
                            if (dtEntity.JBDocID == DocNumber)
                            {
                                InvExtBinEntity invExtBinEntity = new InvExtBinEntity();
                                invExtBinEntity.RowId = ProcessDocDTEntities[i].RowId;
                                invExtBinEntity.PartNumber = ProcessDocDTEntities[i].Number;
                                invExtBinEntity.LocName = ProcessDocDTEntities[i].Location;

                                invExtBinEntity.BinCode = dtEntity.BinCode;
                                invExtBinEntity.BinId = dtEntity.BinId;
                                invExtBinEntity.IssueQty = dtEntity.Qty;

                                // Unlike the other lookups, this match also requires the same
                                // RowId, and a hit adds the quantity to Avail instead of
                                // subtracting it.
                                int idx = _listInvBinExt.FindIndex(x => x.LocName.Equals(invExtBinEntity.LocName) && x.PartNumber.Equals(invExtBinEntity.PartNumber) && x.BinCode.Equals(invExtBinEntity.BinCode) && x.RowId == invExtBinEntity.RowId);

                                if (idx > -1)
                                {
                                    _listInvBinExt[idx].Avail += invExtBinEntity.IssueQty;
                                    invExtBinEntity.Avail = _listInvBinExt[idx].Avail;
                                }
                                _listInvBinExtRowid.Add(invExtBinEntity);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region ########i New Print Preview ###

        /// <summary>
        /// Prints the current document, first offering to file it when it is unposted. Tax invoices
        /// use the invoice form, job closing or job save use the job form, and any other
        /// transaction type prints nothing.
        /// </summary>
        public async void PrintData()
        {
            if (!IsPosted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                else
                {
                    FileRecord();
                    // Filing may leave the record unposted, so the flag is checked again before
                    // printing.
                    if (!IsPosted)
                        return;
                }
            }

            if (_transactionType == WSTransactionType.WorkShopTaxInvoice)
            {
                try
                {
                    string printTo = string.Empty;
                    string copies = string.Empty;

                    FormsSets formSet = new FormsSets(false, "");
                    // The form path comes from the form set defaults; passing false keeps
                    // PrintGoto from adding the TransactionType parameter.
                    printTo = formSet.INDefaultWSIN;
                    // PrintGoto is async void, so control returns here at its first await that
                    // doesn't complete at once, and the steps below don't wait for printing to
                    // finish.
                    PrintGoto(printTo, false);

                    try
                    {
                        // Drops the field reference to the report and forces a collection; errors
                        // here are ignored.
                        if (report != null)
                            report = null;
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {
                    }

                    try
                    {
                        // Records that the invoice was printed; a failure here is ignored and
                        // never reaches the user.
                        await _salesDB.UpdateInvoicePrint(DocNumber);
                    }
                    catch (Exception)
                    {
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            else if (_transactionType == WSTransactionType.WorkShopJobClosing || _transactionType == WSTransactionType.WorkShopJobSave)
            {
                try
                {
                    string printTo = string.Empty;

                    FormsSets formSet = new FormsSets(false, "");
                    printTo = formSet.INDefaultWSPJ;
                    // The job form gets isProcessJob true so the report receives TransactionType.
                    PrintGoto(printTo, true);

                    try
                    {
                        if (report != null)
                            report = null;
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {
                    }

                    try
                    {
                        // Job forms record the print through ProcessJobUpdate instead, again
                        // ignoring failures.
                        await _createQuotationDB.ProcessJobUpdate(DocNumber);
                    }
                    catch (Exception)
                    {
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
        }

        /// <summary>
        /// Loads the report definition from formLocation, points its first data source at the
        /// current connection, fills its parameters from company data and this document, and sends
        /// it to the printer. Any failure, including missing company data, ends in the error
        /// dialog.
        /// </summary>
        public async void PrintGoto(string formLocation, bool isProcessJob)
        {
            try
            {
                string formPrinter = string.Empty;
                PageReport pgReport = new PageReport(new FileInfo(formLocation));
                var report = new PageDocument(pgReport);
                // Kept in the report field, which PrintData clears after this call returns.
                this.report = report;
                // Only DataSources[0] gets the connection string; a form with no data sources
                // makes this index throw, which lands in the catch below.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                CompanyEntity companyEntity = await _contractBillingDB.GetCompanyData();

                // Without company data printing stops with NoDataFoundException, which the catch
                // below shows.
                if (companyEntity == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);

                ParameterValue parameterValue = new ParameterValue();
                parameterValue.Value = companyEntity.Name;
                report.Parameters["CoName"].Values.Add(parameterValue);

                ParameterValue parameterValue1 = new ParameterValue();
                parameterValue1.Value = DocNumber;
                report.Parameters["DocNumber"].Values.Add(parameterValue1);

                ParameterValue parameterValue2 = new ParameterValue();
                parameterValue2.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(parameterValue2);

                ParameterValue parameterValue3 = new ParameterValue();
                // The logo travels as a Base64 string parameter, and a missing logo gives an empty
                // string.
                if (companyEntity.Logo == null)
                    parameterValue3.Value = string.Empty;
                else
                    parameterValue3.Value = Convert.ToBase64String(companyEntity.Logo);
                report.Parameters["logoPath"].Values.Add(parameterValue3);

                ParameterValue parameterValue4 = new ParameterValue();
                // The job-instruction event is raised before Notes is read, so a handler can bring
                // Notes up to date first.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                    EventGetJobInstructionDataFromRichEditControl(false);
                parameterValue4.Value = Notes;
                report.Parameters["strNote"].Values.Add(parameterValue4);

                ParameterValue parameterValue5 = new ParameterValue();
                // Document numbers starting with "CN" print as a credit note; every other number,
                // on job forms too, gets the tax invoice title.
                if (DocNumber.StartsWith("CN"))
                    parameterValue5.Value = "Credit Note";
                else
                    parameterValue5.Value = "WORKSHOP TAX INVOICE";
                report.Parameters["ReportName"].Values.Add(parameterValue5);

                ParameterValue parameterValue6 = new ParameterValue();
                parameterValue6.Value = CustomerName;
                report.Parameters["CustomerName"].Values.Add(parameterValue6);

                // Only the job form receives TransactionType.
                if (isProcessJob)
                {
                    ParameterValue parameterValue7 = new ParameterValue();
                    parameterValue7.Value = _transactionType;
                    report.Parameters["TransactionType"].Values.Add(parameterValue7);
                }

                // Passing the printer info
                if (formPrinter.Length > 0)
                {
                    try
                    {
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception ex)
                    {
                        throw new InvalidPrinterException(formPrinter);
                    }
                }
                PrintExtension.Print(report, false, false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Previews instead of printing, with the same posting gate and form choice as PrintData;
        /// the print flag is updated only when the viewer model reports IsPrinted.
        /// </summary>
        public async void PreviewData()
        {
            if (!IsPosted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                else
                {
                    FileRecord();
                    // Rechecked because filing may leave the record unposted.
                    if (!IsPosted)
                        return;
                }
            }

            if (_transactionType == WSTransactionType.WorkShopTaxInvoice)
            {
                try
                {
                    string formLocation = string.Empty; ;

                    FormsSets formSet = new FormsSets(false, "");
                    formLocation = formSet.INDefaultWSIN;

                    // The IsPrinted check reads the viewer model's state after PreviewCommonData
                    // returns, and a null viewer model skips the update.
                    PreviewCommonData(formLocation, false);
                    if (activeReportViewerViewModel != null && activeReportViewerViewModel.IsPrinted)
                    {
                        try
                        {
                            await _salesDB.UpdateInvoicePrint(DocNumber);
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            else if (_transactionType == WSTransactionType.WorkShopJobClosing || _transactionType == WSTransactionType.WorkShopJobSave)
            {
                try
                {
                    string formLocation = string.Empty; ;

                    FormsSets formSet = new FormsSets(false, "");
                    formLocation = formSet.INDefaultWSPJ;

                    // Same as the invoice branch, but with the job form, TransactionType passed
                    // and ProcessJobUpdate called once printed.
                    PreviewCommonData(formLocation, true);
                    if (activeReportViewerViewModel != null && activeReportViewerViewModel.IsPrinted)
                    {
                        try
                        {
                            await _createQuotationDB.ProcessJobUpdate(DocNumber);
                        }
                        catch (Exception)
                        {
                        }
                    }

                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
        }

        #endregion
    }
    
}
