using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels
{
    // Members the other pieces of the quotation screen call that none of them declares; the sales
    // screen holds the same jobs for its documents.
    public partial class CreateQuotationViewModel
    {
        /// <summary>Opens the inventory picker for the row; the view fills the row through PopulateResultsToGrid.</summary>
        public void PickInventoryItem(int row, string fieldName, string searchText = "")
        {
            if (this.EventOpenInventoryPickerForm != null)
            {
                AutoSearch = searchText;
                this.EventOpenInventoryPickerForm(row, fieldName);
            }
        }

        /// <summary>Refreshes each loaded line's type, price-change and stock flags from its inventory item.</summary>
        private async void LoadHiddenColumns()
        {
            try
            {
                foreach (SalesEntity line in ProcessDocDTEntities.Where(s => !string.IsNullOrEmpty(s.Number)).ToList())
                {
                    InvEntity invEntity = await _commonAccessDB.GetHiddenColumns(line.Number);
                    if (invEntity == null)
                        throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, line.Number));

                    line.Type = invEntity.Type;
                    line.IsAllowChngPrice = invEntity.AllowPriceChg;
                    line.SellFromStock = invEntity.SellFromStock;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>Gives back to the bins the quantities the row issued at its previous location.</summary>
        private void AdjustPreviousLocationQty(int row)
        {
            try
            {
                string locationName = ProcessDocDTEntities.ElementAt(row).OldLocation;
                string partNumber = ProcessDocDTEntities.ElementAt(row).Number;
                foreach (var item in _listInvBinExtRowid.Where(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber)).ToList())
                {
                    int index = _listInvBinExt.FindIndex(x => x.LocName.Equals(item.LocName) && x.PartNumber.Equals(item.PartNumber) && x.BinCode.Equals(item.BinCode));
                    if (index > -1)
                        _listInvBinExt[index].Avail = _listInvBinExt[index].Avail + item.IssueQty;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>Gives back the bin quantities the selected row holds, then drops its bin assignments.</summary>
        private void AdjustQtyOnRowDelete()
        {
            try
            {
                foreach (var item in _listInvBinExtRowid.Where(x => x.RowId == SelectedProcessDocDTEntity.RowId).ToList())
                {
                    int index = _listInvBinExt.FindIndex(x => x.LocName.Equals(item.LocName) && x.PartNumber.Equals(item.PartNumber) && x.BinCode.Equals(item.BinCode));
                    if (index > -1)
                        _listInvBinExt[index].Avail = _listInvBinExt[index].Avail + item.IssueQty;
                }
                _listInvBinExtRowid.RemoveAll(x => x.RowId == SelectedProcessDocDTEntity.RowId);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>The item's stock location: the given one when isOverride, else the default location; empty on failure.</summary>
        private async Task<string> FetchInvLocation(string partNumber, bool isOverride = false, string locationName = "")
        {
            string invLocation = string.Empty;
            try
            {
                invLocation = await _salesDB.FetchInvLocation(partNumber, isOverride ? locationName : DefaultInvLocation);
            }
            catch (Exception)
            {
            }
            return Convert.ToString(invLocation);
        }

        /// <summary>
        /// Prints the document (NoOfSalesCopy copies) on the layout the preview uses for its
        /// transaction type and marks it printed; an unposted document is filed first.
        /// </summary>
        public async void PrintData()
        {
            if (!IsPosted)
            {
                if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                FileRecord();
                if (!IsPosted)
                    return;
            }
            try
            {
                FormsSets formsSets = new FormsSets(false, "");
                if (_transactionType == WSTransactionType.IJB)
                {
                    await formsSets.FetchWSReportsPath(_transTypeForReportPathIJB);
                    PrintGoto(!string.IsNullOrEmpty(formsSets.WSIJB) ? formsSets.WSIJB : formsSets.INDefaultWSIN, false);
                    await _salesDB.UpdateInvoicePrint(DocNumber);
                }
                else if (_transactionType == WSTransactionType.PJB || _transactionType == WSTransactionType.WSQ)
                {
                    string formLocation;
                    if (_transactionType == WSTransactionType.PJB)
                    {
                        await formsSets.FetchWSReportsPath(_transTypeForReportPathPJB);
                        formLocation = formsSets.WSPJB;
                    }
                    else
                    {
                        await formsSets.FetchWSReportsPath(_transTypeForReportPathQU);
                        formLocation = formsSets.WSQU;
                    }
                    PrintGoto(!string.IsNullOrEmpty(formLocation) ? formLocation : formsSets.INDefaultWSPJ, true);
                    await _createQuotationDB.ProcessJobUpdate(DocNumber);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>Fills the layout's parameters as the preview does and prints NoOfSalesCopy copies.</summary>
        private void PrintGoto(string formLocation, bool isProcessJob)
        {
            report = new PageDocument(new PageReport(new FileInfo(formLocation)));
            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
            CompanyEntity comp = _contractBillingDB.GetCompanyData().Result;
            if (comp == null)
                throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
            if (EventGetJobInstructionDataFromRichEditControl != null)
                EventGetJobInstructionDataFromRichEditControl(false);

            var values = new Dictionary<string, object>
            {
                { "CoName", comp.Name },
                { "DocNumber", DocNumber },
                { "ReportFooter", SystemVariables.PL_ReportFooter },
                { "logoPath", comp.Logo == null ? string.Empty : Convert.ToBase64String(comp.Logo) },
                { "CustomerName", _customerName },
                { "strNote", GetPlainTestFromReachEdit(Notes) },
                { "ReportName", DocNumber.StartsWith("CN") ? "Credit Note" : DocNumber.StartsWith("PJB") ? "PROCESS JOB" : DocNumber.StartsWith("WQ") ? "QUOTE" : "TAX INVOICE" },
                { "CustVAT", _custVATId }
            };
            if (isProcessJob)
                values.Add("TransactionType", Convert.ToString((int)_transactionType));
            foreach (var value in values)
            {
                if (report.Parameters.Contains(value.Key))
                    report.Parameters[value.Key].Values.Add(new ParameterValue { Value = value.Value });
            }

            for (int copy = 1; copy <= NoOfSalesCopy; copy++)
                GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);
            report = null;
        }
    }
}
