/*
 * Builds a revision-history report for the current document. Revision header and line data for
 * DocNumber are fetched and copied into the typed dsOrigInv dataset. Synthetic rows are added for
 * lines that disappear between consecutive revisions. The detail table is then physically
 * re-sorted and merged into an arOrigInv report with company, footer, date-range and decimal
 * parameters. That report is loaded into a new report viewer view model, which is handed out
 * through EventOpenActiveReportView; the method uses _transactionType, DocNumber and
 * _createQuotationDB from the rest of the class.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using System;
using System.Linq;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Windows;
using PalReportViewerTask = Palladium.ViewModels.ReportViewer.ActiveReportViewerViewModel;
using Palladium.DataAccess.Repository.Workshop;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region [Methods]

        #region [Private Methods]

        /// <summary>
        /// Get the revision data
        /// </summary>
        private async void RevisionNumberClick()
        {
            // Because the method is async void, this try/catch is the only place its failures are
            // handled, since there is no caller awaiting a result.
            try
            {

                // Only INVOICE, ORDER and Quote are mapped, and because the checks test distinct
                // values at most one branch runs. Any other transaction type leaves transType
                // empty and both flags false, and those values are still passed to both queries.
                string transType = string.Empty;
                bool isOrder = false;
                bool isQuote = false;
                if (_transactionType == WSTransactionType.INVOICE)
                {
                    transType = "Invoice";
                } if (_transactionType == WSTransactionType.ORDER)
                {
                    transType = "Order";
                    isOrder = true;
                }
                if (_transactionType == WSTransactionType.Quote)
                {
                    transType = "Quote";
                    isQuote = true;
                }
                // This module list goes as one comma-separated string, unchanged, to both the
                // header and the detail query.
                string module = "1, 2, 3, 7, 8, 10, 12";
                dsOrigInv dsOrigInv = new dsOrigInv();
                ObservableCollection<ProcessDocREVEntity> ds = new ObservableCollection<ProcessDocREVEntity>
                   ((await _createQuotationDB.GetRevisionData(DocNumber, module,SystemVariables.IsBPToolsModes,
                                               CommonProperties.PL_oCurrentUser.UserName,isOrder,isQuote)));
                // An empty header result stops here, so the detail query is never made and no
                // report is built.
                if (ds == null || ds.Count == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }
                else
                {
                    foreach (var item in ds)
                    {
                        //From Data To Report Header
                        DataRow oDataRow = dsOrigInv.Tables[0].NewRow();
                        oDataRow["lngEntID"] = item.EntID;
                        oDataRow["Invoice"] = item.ProcessDocID;
                        oDataRow["Journal"] = 0;
                        oDataRow["ActualDate"] = item.SystemDate;
                        oDataRow["EntryDate"] = item.DocumentDate;
                        oDataRow["User"] = item.CreatedBy;
                        // CustomerDetails is appended directly to the code with no separator when
                        // present; otherwise Customer is the code alone.
                        oDataRow["Customer"] = item.CustomerDetails != null ?
                            item.CustomerCode + item.CustomerDetails : item.CustomerCode;
                        oDataRow["Total"] = item.Total;
                        oDataRow["CustDesc"] = item.CustomerDetails;
                        oDataRow["RevisionNumber"] = item.RevisionNumber;
                        oDataRow["intModule"] = item.Module;

                        dsOrigInv.Tables[0].Rows.Add(oDataRow);
                    }
                    ObservableCollection<ProcessDocDTEntity> dt = new ObservableCollection<ProcessDocDTEntity>(
                    await _createQuotationDB.GetRevisionDTData(DocNumber, module, transType, isOrder,isQuote));
                    if (dt == null || dt.Count == 0)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }
                    else
                    {
                        // DateList keeps each detail row's RevisionDate in the order the query
                        // returned them. Only its first and last entries are read later, and it
                        // cannot be empty there because an empty detail result throws first.
                        List<DateTime> DateList = new List<DateTime>();
                        foreach (var item in dt)
                        {
                            //From Data To Report Details
                            DataRow oDataR = dsOrigInv.Tables[1].NewRow();
                            oDataR["lngEntID"] = item.EntID;
                            oDataR["LineNo"] = item.LineNo;
                            oDataR["Part"] = item.PartNumber;
                            oDataR["Location"] = item.Location;
                            oDataR["Description"] = item.PartDesc;
                            oDataR["Qty"] = item.Qty;
                            oDataR["Unit"] = item.Unit;
                            // Price and DiscountAmount are rounded to 2 places here, while
                            // TaxAmount and LineTotal are stored as returned; the synthetic rows
                            // built below round all four.
                            oDataR["Price"] = Math.Round(item.PriceEaExc, 2);
                            oDataR["DiscountAmount"] = Math.Round(item.LineDiscPerc, 2);
                            oDataR["TaxCode"] = item.TaxCode;
                            oDataR["TaxAmount"] = item.LineTaxAmt;
                            oDataR["LineTotal"] = item.LineTotInc;
                            oDataR["RevisionNumber"] = item.RevisionNumber;
                            DateList.Add(item.RevisionDate);
                            oDataR["uidTransactionFieldID"] = item.TransactionFieldID;
                            // Every queried row is marked as not deleted; only the synthetic rows
                            // added below set IsbitDeleted to true.
                            oDataR["IsbitDeleted"] = false;
                            oDataR["Invoice"] = item.ProcessDocID;
                            dsOrigInv.Tables[1].Rows.Add(oDataR);
                        }
                        dsOrigInv.Tables[1].NewRow();
                        // Lines are tracked across revisions by this id, not by line number, so
                        // each distinct id is checked once.
                        var UniqueIDs = dsOrigInv.tblInvDocDT.AsEnumerable().Select(row => row.uidTransactionFieldID).Distinct().ToList();
                        // uids and Revid are parallel lists: index i holds a dropped line's id and
                        // the revision it was last seen in. Each uid is recorded at most once, at
                        // the first revision where it fails to match.
                        List<string> uids = new List<string>();
                        List<int> Revid = new List<int>();
                        int revoldid = 1, revmax = 1;
                        int iteratingrevision = 1;
                        foreach (var row in UniqueIDs)
                        {
                            iteratingrevision = 1;
                            // revmax is the highest revision among all detail rows, not just this
                            // uid's, so every uid is checked over the same range of revisions.
                            revmax = dsOrigInv.tblInvDocDT.AsEnumerable().Max(x => Convert.ToInt32(x.RevisionNumber));
                            // A uid is compared revision by revision only when the document's highest
                            // revision is above 1; each pass pairs revision n with revision n + 1,
                            // stopping before the highest.
                            while (revmax > revoldid && iteratingrevision < revmax)
                            {
                                // These lists hold this uid's rows at revision n and at n + 1. A
                                // row counts as dropped when no row in the later revision has its
                                // TaxCode, so a vanished line or a changed tax code is recorded.
                                // Example: revmax 3, uid U with code A at revisions 1 and 2 and
                                // absent from 3; n = 1 matches, n = 2 finds nothing, so U is
                                // recorded with revision 2.
                                var TableReportDatad = dsOrigInv.tblInvDocDT.AsEnumerable().Where(a => a.uidTransactionFieldID == row && a.RevisionNumber == iteratingrevision).ToList();
                                var TableReportDatac = dsOrigInv.tblInvDocDT.AsEnumerable().Where(a => a.uidTransactionFieldID == row && a.RevisionNumber == iteratingrevision + 1).ToList();
                                foreach (var drv1 in TableReportDatad)
                                {
                                    string row1 = drv1.TaxCode;
                                    bool result = (TableReportDatac.Where(x => x.TaxCode == row1).ToList().Count > 0);
                                    if (result == false)
                                    {
                                        // Both branches add the uid only when it is not yet
                                        // listed; the Count check merely skips the search on an
                                        // empty list.
                                        if (uids.Count > 0)
                                        {
                                            if (!uids.Exists(item => item == drv1.uidTransactionFieldID))
                                            {
                                                uids.Add(drv1.uidTransactionFieldID);
                                                Revid.Add(Convert.ToInt32(drv1.RevisionNumber));
                                            }
                                        }
                                        else
                                        {
                                            uids.Add(drv1.uidTransactionFieldID);
                                            Revid.Add(Convert.ToInt32(drv1.RevisionNumber));
                                        }
                                    }
                                }
                                iteratingrevision++;
                            }
                        }
                        // Each recorded uid gets exactly one extra detail row that stands for the
                        // line as deleted in the following revision.
                        for (int i = 0; i < uids.Count; i++)
                        {
                            // Row 0 of this copy is the uid's first row in the revision where it
                            // was dropped.
                            DataTable dt1 = dsOrigInv.tblInvDocDT.AsEnumerable().Where(a => a.uidTransactionFieldID == uids[i] && a.RevisionNumber == Revid[i]).CopyToDataTable();
                            // LineNo is one past the highest LineNo this uid has in any revision,
                            // and lngEntID comes from the uid's first row in table order. In the
                            // example, if U's rows used LineNo 4, the deleted row gets 5.
                            var lineno = dsOrigInv.tblInvDocDT.AsEnumerable().Where(a => a.uidTransactionFieldID == uids[i]).Max(a => a.LineNo).ToString();
                            int Linenox = Convert.ToInt32(lineno.ToString()) + 1;
                            var lngEntID = Convert.ToInt32(dsOrigInv.tblInvDocDT.AsEnumerable().Where(a => a.uidTransactionFieldID == uids[i]).Select(x => x.lngEntID).FirstOrDefault().ToString());
                            DataRow oDataR = dsOrigInv.Tables[1].NewRow();
                            oDataR["lngEntID"] = lngEntID;
                            oDataR["LineNo"] = Linenox;
                            // dt1 always has at least one row, since the uid was recorded from a
                            // row at exactly that revision.
                            oDataR["Part"] = dt1.Rows[0]["Part"];
                            oDataR["Location"] = dt1.Rows[0]["Location"];
                            oDataR["Description"] = dt1.Rows[0]["Description"];
                            oDataR["Qty"] = dt1.Rows[0]["Qty"];
                            oDataR["Unit"] = dt1.Rows[0]["Unit"];
                            oDataR["Price"] = Math.Round(Convert.ToDecimal(dt1.Rows[0]["Price"]), 2);
                            oDataR["DiscountAmount"] = Math.Round(Convert.ToDecimal(dt1.Rows[0]["DiscountAmount"]), 2);
                            oDataR["TaxCode"] = dt1.Rows[0]["TaxCode"];
                            oDataR["TaxAmount"] = Math.Round(Convert.ToDecimal(dt1.Rows[0]["TaxAmount"]), 2);
                            oDataR["LineTotal"] = Math.Round(Convert.ToDecimal(dt1.Rows[0]["LineTotal"]), 2);
                            // One above the revision the line was last seen in, so the deleted
                            // marker lands in the revision where the line is missing, revision 3
                            // in the example.
                            oDataR["RevisionNumber"] = Convert.ToInt32(dt1.Rows[0]["RevisionNumber"]) + 1;
                            oDataR["uidTransactionFieldID"] = dt1.Rows[0]["uidTransactionFieldID"];
                            oDataR["IsbitDeleted"] = true;
                            oDataR["Invoice"] = dt1.Rows[0]["Invoice"];
                            dsOrigInv.Tables[1].Rows.Add(oDataR);
                        }
                        // Sorting the DefaultView orders only the view. ToTable makes a sorted
                        // copy, the original rows are cleared while columns stay, and the values
                        // are re-added by ItemArray in the same column order. The table's own rows
                        // then follow this order, with each deleted marker placed among its
                        // revision's lines.
                        dsOrigInv.Tables[1].DefaultView.Sort = "Invoice ASC, RevisionNumber ASC, lngEntID ASC, LineNo ASC";
                        DataTable sortedDT = dsOrigInv.Tables[1].DefaultView.ToTable();
                        dsOrigInv.Tables[1].Clear();

                        foreach (DataRow datr1 in sortedDT.Rows)
                        {
                            // Add new record the DataTable from sortedDT.
                            dsOrigInv.tblInvDocDT.Rows.Add(datr1.ItemArray);
                        }
                        // The filled dataset, headers plus sorted details, is merged into the
                        // report's own dataset before the report parameters are set.
                        arOrigInv1 = new arOrigInv();
                        arOrigInv1.DsOrigInv1.Merge(dsOrigInv);
                        arOrigInv1.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;
                        arOrigInv1.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        // In a custom .NET format the slash is the date-separator placeholder, so
                        // the current culture's separator is printed. Start and finish are the
                        // first and last returned rows' dates, not a minimum or maximum.
                        arOrigInv1.StartDate.Value = DateList[0].ToString("yyyy/MM/dd");
                        arOrigInv1.FinishDate.Value = DateList[DateList.Count - 1].ToString("yyyy/MM/dd");
                        arOrigInv1.DocumentType.Value = "Sales";
                        arOrigInv1.DecimalPlaces.Value = SystemVariables.PL_CurrencyDecimal.ToString();
                        // A new viewer view model is created on every click. If nothing subscribes
                        // to EventOpenActiveReportView, the report is built but never displayed.
                        activeReportViewerViewModel = new PalReportViewerTask();
                        activeReportViewerViewModel.IsRedoVisible = false;
                        activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(arOrigInv1);
                        activeReportViewerViewModel.ActiveReportViewerTitle = "Original Sales Document";
                        activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                        if (EventOpenActiveReportView != null)
                            EventOpenActiveReportView(activeReportViewerViewModel);
                    }
                }



            }
            catch (Exception ex)
            {
                // Any exception, including NoDataFoundException from an empty query, is shown here
                // and ends the click without opening a viewer.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion [Private Methods]
        #endregion [Methods]
    }    
}
