/*
 * This partial view model tracks which inventory bins supply each part line of a workshop
 * quotation, process job or invoice, and it prints the document. Two lists are shared between the
 * methods. _listInvBinExt holds the available quantity per location, part and bin, and
 * _listInvBinExtRowid holds the quantity each grid row takes from a bin. Assigning a bin to a row
 * lowers Avail in the first list, while a location change or a row delete adds it back. Printing
 * first files an unposted record, then picks a report path by transaction type, fills the report
 * parameters and prints the set number of copies.
 */
using DevExpress.Mvvm;
using DevExpress.Spreadsheet;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Messaging;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Expressions;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports.Export.Excel;
using GrapeCity.ActiveReports.Export.Excel.Section;
using GrapeCity.ActiveReports.Export.Pdf.Page;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Export.Word.Section;
using Newtonsoft.Json;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Forms;
namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Builds the bin assignments for one grid row from the records _salesDB returns for the
        /// pick ticket document and line in the row's location. It runs only when
        /// SystemVariables.PL_BinAllow is set. Because the method is async void, callers cannot
        /// await it, and any failure is shown in ErrorDialog rather than thrown.
        /// </summary>
        private async void PrepareBinForAdjustStockPick(string PkTkDocID, int lineNo, int row)
        {
            if (SystemVariables.PL_BinAllow)
            {
                try
                {
                    // The query is keyed by the row's current Location, so it must already be set
                    // on ProcessDocDTEntities[row].
                    List<SerialNumberEntity> _serialNumberEntity = new List<SerialNumberEntity>(await _salesDB.PrepareBinForAdjustStockPick(PkTkDocID, lineNo, ProcessDocDTEntities[row].Location));

                    List<InvDocDTBinEntity> _listInvDocDTBinEntity = new List<InvDocDTBinEntity>();

                    string allBINs = string.Empty;
                    string allBINsId = string.Empty;

                    foreach (var serial in _serialNumberEntity)
                    {
                        if (_listInvDocDTBinEntity != null)
                        {
                            // Each returned record becomes one entry for this row, keyed by the
                            // row's RowId, part number and location, and carrying that record's
                            // bin.
                            InvExtBinEntity _invExtBinEntity = new InvExtBinEntity();

                            _invExtBinEntity.RowId = ProcessDocDTEntities.ElementAt(row).RowId;
                            _invExtBinEntity.PartNumber = ProcessDocDTEntities.ElementAt(row).Number;
                            _invExtBinEntity.LocName = ProcessDocDTEntities.ElementAt(row).Location;
                            _invExtBinEntity.BinCode = serial.Bin;
                            _invExtBinEntity.BinId = Convert.ToInt64(serial.BinId);

                            // A bin-picking record issues the whole UsedQty of the row, while any
                            // other record issues only its own Quantity.
                            if (serial.IsBinPicking)
                            { _invExtBinEntity.IssueQty = ProcessDocDTEntities.ElementAt(row).UsedQty; }
                            else
                            { _invExtBinEntity.IssueQty = serial.Quantity; }

                            // The matching available-stock entry is found by location, part and
                            // bin only, not by RowId, so every row taking the same bin draws on
                            // one shared Avail figure.
                            int index = _listInvBinExt.FindIndex(x => (x.LocName == (_invExtBinEntity.LocName)) && (x.PartNumber == (_invExtBinEntity.PartNumber)) && (x.BinCode == _invExtBinEntity.BinCode));

                            if (index > -1)
                            {
                                // Lowers the bin's availability by this issue and copies the new
                                // figure onto the row's entry. For example, Avail 10 and IssueQty
                                // 3 leave 7 on both.
                                _listInvBinExt.ElementAt(index).Avail = _listInvBinExt.ElementAt(index).Avail - _invExtBinEntity.IssueQty;
                                _invExtBinEntity.Avail = _listInvBinExt.ElementAt(index).Avail;
                            }
                            // The entry is added even when no availability entry matched, and in
                            // that case its Avail is left unset.
                            _listInvBinExtRowid.Add(_invExtBinEntity);

                            // Codes are joined with a trailing comma, so bins A1 and B2 give
                            // "A1,B2," before trimming.
                            allBINs = allBINs + serial.Bin + ",";
                            allBINsId = allBINsId + serial.BinId + ",";
                        }
                    }
                    allBINs = allBINs.Trim(',');
                    allBINsId = allBINsId.Trim(',');
                    // After trimming, a comma means more than one bin, so "A1,B2" shows as
                    // "<Multiple>" while "A1" shows as itself. With no records the BinCode becomes
                    // empty.
                    if (allBINs.Contains(','))
                    {
                        ProcessDocDTEntities.ElementAt(row).BinCode = "<Multiple>";
                    }
                    else
                    {
                        ProcessDocDTEntities.ElementAt(row).BinCode = allBINs.Trim(',');
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }

        /// <summary>
        /// Opens the location and bin picker for a part line and writes the chosen bins back to the
        /// row. It restores the previous quantity if the picker is not confirmed. The picker view
        /// model is built only for invoices.
        /// </summary>
        private async void OpenInvLocationBinPicker(int row)
        {
            try
            {
                // Rows with no part number are ignored.
                if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(row).Number))
                {
                    return;
                }
                // Type 1 rows are parts, and only parts have bin stock.
                if (ProcessDocDTEntities.ElementAt(row).Type == 1)  //only for Part
                {
                    string invLocation = ProcessDocDTEntities.ElementAt(row).Location;
                    string partNumber = ProcessDocDTEntities.ElementAt(row).Number;
                    decimal issueQty = ProcessDocDTEntities.ElementAt(row).UsedQty;
                    string defBinCode = ProcessDocDTEntities.ElementAt(row).BinLocation;
                    string defBinID = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);

                    string allBINs = string.Empty;
                    string allBINsId = string.Empty;
                    InvLocBinPickerViewModel invLocationBinPickerModelVM = null;

                    // The picker receives this row's current bin assignments and its availability
                    // entries, both filtered by RowId, so it can show what the row already takes.
                    if (_transactionType == WSTransactionType.Invoice)
                    {
                        invLocationBinPickerModelVM = new InvLocBinPickerViewModel(InvLocationBinPickerModuleType.Job_Issue_IR, partNumber, invLocation, issueQty, _listInvBinExtRowid.Where(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId).ToList(), _listInvBinExt.Where(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId).ToList(), false, "", "", false, false, false);
                    }
                    // The view supplies EventOpenInvLocBinPickForm. With no subscriber,
                    // isOpenPopUp stays false and the row is treated as cancelled.
                    bool isOpenPopUp = false;
                    if (EventOpenInvLocBinPickForm != null)
                    {
                        isOpenPopUp = EventOpenInvLocBinPickForm(invLocationBinPickerModelVM);
                    }
                    if (isOpenPopUp == true)
                    {
                        // When the location differs from the one recorded at the last pick, the
                        // row's old bin assignments are dropped, because they belong to the
                        // previous location.
                        if (invLocation != ProcessDocDTEntities.ElementAt(row).OldLocation)
                        {
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId);
                        }

                        for (int iLoc = 0; iLoc < invLocationBinPickerModelVM.LocationBinEntities.Count; iLoc++)
                        {
                            if (_transactionType == WSTransactionType.Invoice)
                            {
                                // Each bin returned by the picker is passed to
                                // UpdateBinQtyAssignList with its issue quantity, including bins
                                // whose quantity is zero.
                                UpdateBinQtyAssignList(row, partNumber, invLocationBinPickerModelVM.LocationBinEntities.ElementAt(iLoc).BinCode, invLocationBinPickerModelVM.LocationBinEntities.ElementAt(iLoc).IssueQty, invLocationBinPickerModelVM.LocationBinEntities.ElementAt(iLoc).BinId, false, false);


                                // Only bins with a positive issue quantity are listed on the row.
                                // These strings start with a comma, for example ",A1,B2".
                                if (invLocationBinPickerModelVM.LocationBinEntities.ElementAt(iLoc).IssueQty > 0)
                                {
                                    allBINs = allBINs + "," + invLocationBinPickerModelVM.LocationBinEntities.ElementAt(iLoc).BinCode;
                                    allBINsId = allBINsId + "," + invLocationBinPickerModelVM.LocationBinEntities.ElementAt(iLoc).BinId;
                                }
                            }

                        }

                        // Trimming removes the leading comma, so ",A1,B2" becomes "A1,B2" and the
                        // ids follow the same pattern.
                        allBINs = allBINs.Trim(',');
                        allBINsId = allBINsId.Trim(',');
                        ProcessDocDTEntities.ElementAt(row).BinLocation = allBINs;
                        // BinLocation and BinId keep the full lists, while BinCode shows
                        // "<Multiple>" when more than one bin was chosen.
                        ProcessDocDTEntities.ElementAt(row).BinCode = allBINs.Contains(',') ? "<Multiple>" : allBINs;
                        ProcessDocDTEntities.ElementAt(row).BinId = allBINsId;

                        // OldQty and OldLocation record this confirmed pick. A later cancel
                        // restores UsedQty from OldQty, and a later pick compares against
                        // OldLocation.
                        ProcessDocDTEntities.ElementAt(row).OldQty = issueQty;
                        ProcessDocDTEntities.ElementAt(row).OldLocation = invLocation;

                        // Serialized parts that are not yet "Assigned" lose their serial data and
                        // go back to "Unassigned", so serials are reselected for the new bins.
                        if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial == true && !ProcessDocDTEntities.ElementAt(row).SerialOrLot.Equals("Assigned"))
                        {
                            ProcessDocDTEntities.ElementAt(row).UserData = null;
                            ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";

                            await RefreshSerialNumbers(row);
                        }
                    }
                    else
                    {
                        // On cancel the edited quantity is reverted to the last confirmed one.
                        ProcessDocDTEntities.ElementAt(row).UsedQty = ProcessDocDTEntities.ElementAt(row).OldQty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Gives back to availability the quantities recorded against the row's previous location
        /// and part, which undoes the reductions made when bins were assigned there.
        /// </summary>
        private void AdjustPreviousLocationQty(int row)
        {
            try
            {
                string locationName = ProcessDocDTEntities.ElementAt(row).OldLocation;
                string partNumber = ProcessDocDTEntities.ElementAt(row).Number;
                // The filter uses location and part only, not RowId, so assignments of other rows
                // for the same part in that location are returned too. Where never returns null,
                // so the null check always passes.
                var result = _listInvBinExtRowid.Where(x => (x.LocName.Equals(locationName)) && (x.PartNumber.Equals(partNumber))).ToList();
                if (result != null)
                {
                    foreach (var item in result)
                    {
                        int index = _listInvBinExt.FindIndex(x => (x.LocName.Equals(item.LocName)) && (x.PartNumber.Equals(item.PartNumber)) && (x.BinCode.Equals(item.BinCode)));
                        if (index > -1)
                        {
                            // Adds the issued quantity back, for example Avail 7 and IssueQty 3
                            // give 10. The assignments themselves stay in _listInvBinExtRowid.
                            _listInvBinExt[index].Avail = _listInvBinExt[index].Avail + item.IssueQty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Undoes the bin assignments of the selected row before it is deleted, then forgets them.
        /// </summary>
        private void AdjustQtyOnRowDelete()
        {
            try
            {
                // Works on SelectedProcessDocDTEntity, so the row to delete must still be selected
                // when this runs.
                var result = _listInvBinExtRowid.Where(x => (x.RowId == SelectedProcessDocDTEntity.RowId)).ToList();
                if (result != null)
                {
                    foreach (var item in result)
                    {
                        int index = _listInvBinExt.FindIndex(x => (x.LocName.Equals(item.LocName)) && (x.PartNumber.Equals(item.PartNumber)) && (x.BinCode.Equals(item.BinCode)));
                        if (index > -1)
                        {
                            _listInvBinExt[index].Avail = _listInvBinExt[index].Avail + item.IssueQty;
                        }
                    }
                }
                // Removal must come after the restore loop, because the loop reads IssueQty from
                // these same entries.
                _listInvBinExtRowid.RemoveAll(x => (x.RowId == SelectedProcessDocDTEntity.RowId));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Looks up the inventory location for a part, starting from either the given location
        /// (when isOverride is true) or DefaultInvLocation.
        /// </summary>
        private async Task<string> FetchInvLocation(string partNumber, bool isOverride = false, string locationName = "")
        {
            string InvLocation = string.Empty;
            string location = string.Empty;

            try
            {
                if (isOverride)
                {
                    location = locationName;
                }
                else
                {
                    location = DefaultInvLocation;
                }

                // Any failure of the lookup is swallowed, and the method then returns an empty
                // string.
                InvLocation = await _salesDB.FetchInvLocation(partNumber, location);
            }
            catch (Exception ex)
            {


            }

            return Convert.ToString(InvLocation);
        }

        /// <summary>
        /// Rebuilds the per-row bin assignments from the inventory requisition bin records stored
        /// for DocNumber, for use when converting to an invoice.
        /// </summary>
        private async void PrepareBinForIRConversion()
        {
            try
            {
                // Clearing first means only the requisition's bins remain assigned afterwards.
                _listInvBinExtRowid.Clear();

                List<InvDocDTBinEntity> listInvDocDTBinEntity = new List<InvDocDTBinEntity>(await _createQuotationDB.GetInventoryRequisionList(DocNumber));
                // Every record whose JBDocID equals DocNumber is attached to every grid row, so 2
                // rows and 3 records give 6 entries, each with that row's part and location.
                for (int row = 0; row < ProcessDocDTEntities.Count; row++)
                {
                    if (listInvDocDTBinEntity != null && listInvDocDTBinEntity.Count > 0)
                    {
                        foreach (var serial in listInvDocDTBinEntity)
                        {
                            if (serial.JBDocID == DocNumber)
                            {
                                InvExtBinEntity invExtBinEntity = new InvExtBinEntity();

                                invExtBinEntity.RowId = ProcessDocDTEntities[row].RowId;
                                invExtBinEntity.PartNumber = ProcessDocDTEntities[row].Number;
                                invExtBinEntity.LocName = ProcessDocDTEntities[row].Location;
                                invExtBinEntity.BinCode = serial.BinCode;
                                invExtBinEntity.BinId = serial.BinId;
                                invExtBinEntity.IssueQty = serial.Qty;

                                // Unlike the other lookups here, this one also requires the RowId
                                // to match, so only an availability entry tied to this row is
                                // changed.
                                int index = _listInvBinExt.FindIndex(x => (x.LocName.Equals(invExtBinEntity.LocName)) && (x.PartNumber.Equals(invExtBinEntity.PartNumber)) && (x.BinCode.Equals(invExtBinEntity.BinCode)) && (x.RowId == invExtBinEntity.RowId));

                                if (index > -1)
                                {
                                    // Here the issued quantity is added to Avail rather than
                                    // subtracted, for example 5 plus 2 gives 7, and the entry
                                    // copies the result.
                                    _listInvBinExt[index].Avail = _listInvBinExt[index].Avail + invExtBinEntity.IssueQty;
                                    invExtBinEntity.Avail = _listInvBinExt[index].Avail;
                                }
                                _listInvBinExtRowid.Add(invExtBinEntity);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Prints the current document and files it first if it is not yet posted. Invoices use the
        /// IJB report path, while process jobs and quotations use their own paths.
        /// </summary>
        public async void PrintData()
        {
            if (!IsPosted)
            {
                // The user may decline to file, and nothing is printed in that case.
                if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }
                // IsPosted is checked again after FileRecord, so printing stops if filing did not
                // post the record.
                this.FileRecord();
                if (!IsPosted)
                {
                    return;
                }
            }

            if (_transactionType == WSTransactionType.Invoice)
            {
                try
                {
                    string printerDefault = string.Empty;
                    string printerGoods = string.Empty;
                    HelperClasses.FormsSets formsSets = new HelperClasses.FormsSets();
                    // The form path configured for this transaction type wins, and the built-in
                    // default form is used only when that path is empty.
                    await formsSets.FetchWSReportsPath(_transTypeForReportPathIJB);
                    if (!string.IsNullOrEmpty(formsSets.WSIJB))
                    {
                        printerDefault = formsSets.WSIJB;
                    }
                    else
                    {
                        printerDefault = formsSets.INDefaultWSIN;
                    }

                    // PrintGoto is async void and is not awaited. Control returns here at its
                    // first await, so the cleanup and the print-flag update below can run before
                    // printing finishes.
                    PrintGoto(printerDefault, false);
                    try
                    {
                        //Free report resources
                        if (report != null)
                            report = null;
                        // Clears the stored report document and forces a collection. Errors here
                        // are ignored so they do not block the print update.
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception ex)
                    {

                    }

                    try
                    {
                        // Marks the invoice as printed in the database, and any failure is
                        // ignored.
                        await _salesDB.UpdateInvoicePrint(DocNumber);
                    }
                    catch (Exception ex)
                    {
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
            else if (_transactionType == WSTransactionType.ProcessJob || _transactionType == WSTransactionType.Quotation)
            {
                try
                {
                    string printerDefault = string.Empty;
                    HelperClasses.FormsSets formsSets = new HelperClasses.FormsSets();
                    // Process jobs and quotations fall back to the same INDefaultWSPJ form when
                    // their own path is empty.
                    if (_transactionType == WSTransactionType.ProcessJob)
                    {
                        await formsSets.FetchWSReportsPath(_transTypeForReportPathPJB);
                        if (!string.IsNullOrEmpty(formsSets.WSPJB))
                        {
                            printerDefault = formsSets.WSPJB;
                        }
                        else
                        {
                            printerDefault = formsSets.INDefaultWSPJ;
                        }
                    }
                    else
                    {
                        await formsSets.FetchWSReportsPath(_transTypeForReportPathQU);
                        if (!string.IsNullOrEmpty(formsSets.WSQU))
                        {
                            printerDefault = formsSets.WSQU;
                        }
                        else
                        {
                            printerDefault = formsSets.INDefaultWSPJ;
                        }
                    }

                    // Passes true so PrintGoto also supplies the TransactionType parameter.
                    PrintGoto(printerDefault, true);
                    try
                    {
                        //Free report resources
                        if (report != null)
                            report = null;
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception ex)
                    {

                    }

                    try
                    {
                        // Records the print for the process job or quotation, and any failure is
                        // ignored.
                        await _createQuotationDB.ProcessJobUpdate(DocNumber);
                    }
                    catch (Exception ex)
                    {
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }
        /// <summary>
        /// Loads the report layout at formLocation and points its first data source at the current
        /// connection. It fills the report parameters from company, document and customer data,
        /// then prints NoOfSalesCopy copies. Every failure, including missing company data, ends in
        /// ErrorDialog.
        /// </summary>
        public async void PrintGoto(string formLocation, bool isProcessJob)
        {
            try
            {
                string formPrinter = string.Empty;
                PageReport pageReport = new PageReport(new FileInfo(formLocation));

                //create a PageDocument based on your PageReport
                var report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);
                // The document is stored in the report field, which PrintData clears after the
                // call returns.
                this.report = report;

                //connection string

                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                // Company data is required for the name and logo, so a null result aborts printing
                // with NoDataFoundException.
                CompanyEntity _companyEntity = await _contractBillingDB.GetCompanyData();

                if (_companyEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                // The parameters up to CustomerName are added without checking that the layout
                // declares them. CustVAT, by contrast, is added only when the layout contains it.
                ParameterValue Param = new ParameterValue();
                Param.Value = _companyEntity.Name;
                if (!string.IsNullOrEmpty("CoName"))
                {
                    report.Parameters["CoName"].Values.Add(Param);
                }

                Param = new ParameterValue();
                Param.Value = (object)DocNumber;
                if (!string.IsNullOrEmpty("DocNumber"))
                {
                    report.Parameters["DocNumber"].Values.Add(Param);
                }

                Param = new ParameterValue();
                Param.Value = SystemVariables.PL_ReportFooter;
                if (!string.IsNullOrEmpty("ReportFooter"))
                {
                    report.Parameters["ReportFooter"].Values.Add(Param);
                }
                Param = new ParameterValue();
                // The logo is passed as a Base64 string, and an empty string when the company has
                // no logo.
                if (_companyEntity.Logo == null)
                    Param.Value = string.Empty;
                else
                    Param.Value = Convert.ToBase64String(_companyEntity.Logo);
                if (!string.IsNullOrEmpty("logoPath"))
                {
                    report.Parameters["logoPath"].Values.Add(Param);
                }

                Param = new ParameterValue();
                Param.Value = _custVATId;
                if (report.Parameters.Contains("CustVAT"))
                {
                    report.Parameters["CustVAT"].Values.Add(Param);
                }

                // The event is raised with false before Notes is read. GetPlainTestFromReachEdit
                // then turns Notes into the strNote text.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    EventGetJobInstructionDataFromRichEditControl(false);
                }
                Param = new ParameterValue();

                Param.Value = GetPlainTestFromReachEdit(Notes);
                if (!string.IsNullOrEmpty("strNote"))
                {
                    report.Parameters["strNote"].Values.Add(Param);
                }

                ParameterValue reportParam = new ParameterValue();

                // The title comes from the document number prefix: "CN…" gives Credit Note, "PJB…"
                // gives PROCESS JOB, "WQ…" gives QUOTE, and anything else gives TAX INVOICE.
                if (DocNumber.StartsWith("CN"))
                {
                    reportParam.Value = "Credit Note";
                }
                else if (DocNumber.StartsWith("PJB"))
                {
                    reportParam.Value = "PROCESS JOB";
                }
                else if (DocNumber.StartsWith("WQ"))
                {
                    reportParam.Value = "QUOTE";
                }
                else
                {
                    reportParam.Value = "TAX INVOICE";
                }

                if (!string.IsNullOrEmpty("ReportName"))
                {
                    report.Parameters["ReportName"].Values.Add(reportParam);
                }


                ParameterValue param =
                new ParameterValue();

                param.Value = CustomerName;
                if (!string.IsNullOrEmpty("CustomerName"))
                {
                    report.Parameters["CustomerName"].Values.Add(param);
                }

                // TransactionType is supplied only when the caller passes isProcessJob, which is
                // true for both process jobs and quotations.
                if (isProcessJob)
                {
                    ParameterValue param1 = new ParameterValue();

                    param1.Value = _transactionType;
                    if (!string.IsNullOrEmpty("TransactionType"))
                    {
                        report.Parameters["TransactionType"].Values.Add(param1);
                    }
                }

                Dictionary<string, string> origionalDocumentNumbers = new Dictionary<string, string>();
                // Fetches the stored tax-device numbers of the original document for DocNumber. A
                // missing key becomes an empty parameter value below.
                origionalDocumentNumbers = ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers("", DocNumber);

                // With a null dictionary, neither the original invoice fields nor OriginalLPO are
                // set, and IsOrderNumberRequired is not refreshed.
                if (origionalDocumentNumbers != null)
                {
                    // Only credit notes carry the original invoice code and number, and each is
                    // added only when the layout's parameter is non-null.
                    if (DocNumber.StartsWith("CN"))
                    {
                        ParameterValue param1 = new ParameterValue();
                        param1.Value = origionalDocumentNumbers.ContainsKey("OriginalInvoiceCode") ? origionalDocumentNumbers["OriginalInvoiceCode"] : string.Empty;
                        if (report.Parameters["OriginalInvoiceCode"] != null)
                            report.Parameters["OriginalInvoiceCode"].Values.Add(param1);

                        ParameterValue param2 = new ParameterValue();
                        param2.Value = origionalDocumentNumbers.ContainsKey("OriginalInvoiceNumber") ? origionalDocumentNumbers["OriginalInvoiceNumber"] : string.Empty;

                        if (report.Parameters["OriginalInvoiceNumber"] != null)
                            report.Parameters["OriginalInvoiceNumber"].Values.Add(param2);
                    }

                    // The purchase order number is printed only when the customer's tax code
                    // requires an order number.
                    IsOrderNumberRequired = await isOrederNumberRequired(_taxCode);
                    if (IsOrderNumberRequired)
                    {
                        ParameterValue param3 = new ParameterValue();
                        param3.Value = origionalDocumentNumbers.ContainsKey("OriginalLPO") ? origionalDocumentNumbers["OriginalLPO"] : string.Empty;
                        if (report.Parameters["OriginalLPO"] != null)
                            report.Parameters["OriginalLPO"].Values.Add(param3);
                    }
                }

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
                // A copy count of zero or less prints nothing, while 2 prints the same document
                // twice.
                int cCopyNumber = this.NoOfSalesCopy;
                for (int cCopy = 1; cCopy <= cCopyNumber; cCopy++)
                {
                    GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }

}
