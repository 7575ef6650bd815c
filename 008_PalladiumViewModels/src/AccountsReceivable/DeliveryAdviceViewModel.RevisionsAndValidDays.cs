/*
 * Builds the revision history report for the current sales document and works out which days of a
 * month fall on allowed delivery weekdays. The revision handler loads header and line data for
 * DocNumber into the two tables of a dsOrigInv dataset. For each line whose total changed between
 * consecutive revisions, it adds an extra row flagged IsbitDeleted. It then re-sorts the line
 * table, merges the dataset into an arOrigInv report and passes a viewer to whoever subscribes to
 * EventOpenActiveReportView. HighLightDays only does work in delivery-advice mode and reads the
 * shared _lstAllowDeliveryDays list.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;
using Palladium.Common.Shared;
using Palladium.Common;

using Palladium.Reports;

using Palladium.DataAccess.Repository.AccountsReceivable;


using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;


using Microsoft.Practices.ServiceLocation;
using GalaSoft.MvvmLight.Ioc;

using Palladium.ViewModels.ReportViewer;

using Palladium.ViewModels.HelperClasses;
using Microsoft.Win32;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        #region Methods

        /// <summary>
        /// Runs two awaited repository calls and then fills, post-processes and displays the
        /// report. The header fetch goes first because its warning does not stop the method, while
        /// an empty line fetch does.
        /// </summary>
        async private void RevisionNumberDetailsClick()
        {


            // The same module list goes to both repository calls, so headers and lines cover the
            // same set of modules.
            string module = "1, 2, 3, 7, 8, 10, 12";

            var objsales = new dsOrigInv();
            var objEntity = new ObservableCollection<InvoiceDocREVEntity>(await _salesDB.GetRevisionData(DocNumber, module, SystemVariables.IsBPToolsModes, CommonProperties.PL_oCurrentUser.UserName)
                );

            // An empty header result only warns. The method still goes on to fetch lines, and the
            // report can open with no header rows.
            if (objEntity == null || objEntity.Count == 0)
            {
                MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }

            foreach (InvoiceDocREVEntity itemEntity in objEntity)
            {
                DataRow dr = objsales.Tables[0].NewRow();
                dr["lngEntID"] = itemEntity.EntID;
                dr["Invoice"] = itemEntity.InvDocID;

                // A revision with no journal gets 0 in the Journal column instead of a null.
                if (itemEntity.JourID != null)
                {
                    dr["Journal"] = itemEntity.JourID;

                }
                else
                {
                    dr["Journal"] = 0;
                }
                dr["ActualDate"] = itemEntity.SystemDate;
                dr["EntryDate"] = itemEntity.JournalDate;
                dr["User"] = itemEntity.UserName;
                // When a description exists it is appended straight after the name, with no
                // separator between them.
                dr["Customer"] = itemEntity.CustDesc != null ? itemEntity.CustName + itemEntity.CustDesc : itemEntity.CustName;
                dr["Total"] = itemEntity.Total;
                dr["CustDesc"] = itemEntity.CustDesc;
                dr["RevisionNumber"] = itemEntity.RevisionNumber;
                dr["intModule"] = itemEntity.Module;
                objsales.Tables[0].Rows.Add(dr);

            }

            ObservableCollection<InvoiceDocREVDTEntity> objEntityDT = new ObservableCollection<InvoiceDocREVDTEntity>(await _salesDB.GetRevisionDTData(DocNumber, module, true));

            if (objEntityDT == null || objEntityDT.Count == 0)
            {
                MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                // This return also guarantees that RevisionDate is non-empty, which the StartDate
                // and FinishDate indexing further down relies on.
                return;
            }

            // One date per line row, in the order the repository returned them. It is not sorted.
            var RevisionDate = new List<DateTime>();

            foreach (InvoiceDocREVDTEntity itemEntity in objEntityDT)
            {
                DataRow drrow = objsales.Tables[1].NewRow();
                drrow["lngEntID"] = itemEntity.EntID;
                drrow["LineNo"] = itemEntity.LineNo;
                drrow["Part"] = itemEntity.PartNumber;
                drrow["Location"] = itemEntity.Location;
                drrow["Description"] = itemEntity.PartDesc;
                drrow["Qty"] = itemEntity.Qty;
                drrow["Unit"] = itemEntity.Unit;
                drrow["Price"] = Math.Round(itemEntity.Price, 2);
                drrow["DiscountAmount"] = Math.Round(itemEntity.Discount, 2);
                drrow["TaxCode"] = itemEntity.TaxCode;
                drrow["TaxAmount"] = Math.Round(itemEntity.TaxAmount, 2);
                drrow["LineTotal"] = Math.Round(itemEntity.LineTotInc, 2);
                drrow["RevisionNumber"] = itemEntity.RevisionNumber;
                RevisionDate.Add(itemEntity.RevisionDate);
                drrow["uidTransactionFieldID"] = itemEntity.TransactionFieldID;
                drrow["IsbitDeleted"] = false;
                drrow["Invoice"] = itemEntity.InvDocID;
                objsales.Tables[1].Rows.Add(drrow);
            }


            objsales.Tables[1].NewRow();
            // In a particular revision changes made and that changes are same in linetotal column in the previous revision
            List<string> result = (from s in objsales.tblInvDocDT.AsEnumerable() select s.Invoice).Distinct().ToList();

            List<string> uids = new List<string>();
            List<int> Revid = new List<int>();
            // preRevision never changes, so the while condition only lets through invoices whose
            // highest revision is above 1.
            int preRevision = 1;
            int currRevision = 1;
            int iteratingrevision = 1;
            foreach (var row in result)

            {
                iteratingrevision = 1;
                currRevision = 1;
                currRevision = Convert.ToInt32(
                     (from s in objsales.tblInvDocDT.AsEnumerable()
                      where s.Invoice == row
                      select s.RevisionNumber).Max());
                // Compares each revision k+1 with revision k, for k from 1 to max-1. For example,
                // a highest revision of 3 checks 2 against 1 and then 3 against 2.
                while (currRevision > preRevision && iteratingrevision < currRevision)
                {
                    var result1 = (from s in objsales.tblInvDocDT.AsEnumerable()
                                   where s.Invoice == row && Convert.ToInt32(s.RevisionNumber) == iteratingrevision + 1
                                   select s).ToList();

                    var result2 = (from s in objsales.tblInvDocDT.AsEnumerable()
                                   where s.Invoice == row && Convert.ToInt32(s.RevisionNumber) == iteratingrevision
                                   select s).ToList();

                    // A line counts as changed when no line in the earlier revision of the same
                    // invoice has an equal LineTotal. Matching is on the amount alone, not on the
                    // line identity.
                    foreach (var drv1 in result1)
                    {
                        //if no result found that means changes
                        if ((from drv2 in result2
                             where drv1.LineTotal == drv2.LineTotal
                             select drv2).ToList().Count == 0)
                        {
                            //Condition for avoiding linedelete revision
                            if (uids.Count > 0)
                            {
                                if (!uids.Exists(x => x == drv1.uidTransactionFieldID))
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

            for (int i = 0; i < uids.Count; i++)
            {

                // The ordering key puts rows older than the change revision first, newest of them
                // first, and then the later rows. For example, with Revid 3 and rows at revisions
                // 1, 2, 3 and 4, the keys are -1, -2, 3, 4, which gives the order 2, 1, 3, 4. Row
                // 0 is therefore revision 2. If no older row exists, row 0 is the change revision
                // itself.
                DataTable dt = (from s in objsales.tblInvDocDT.AsEnumerable()
                                where s.uidTransactionFieldID == uids[i]
                                let rev = Convert.ToInt32(s.RevisionNumber)
                                orderby rev < Revid[i] ? -rev : rev
                                select s).CopyToDataTable();


                var intMax = (from s in objsales.tblInvDocDT.AsEnumerable()
                              where s.uidTransactionFieldID == uids[i]
                              select s.LineNo).Max();

                // The new line number is one more than the highest LineNo that uid has in any
                // revision. For example, a maximum of 4 gives 5.
                int LineNo = Convert.ToInt32(intMax.ToString()) + 1;




                // The entry id is taken from whichever row of that uid is enumerated first.
                long lngEntID = Convert.ToInt32((from s in objsales.tblInvDocDT.AsEnumerable()
                                                 where s.uidTransactionFieldID == uids[i]
                                                 select s.lngEntID).FirstOrDefault().ToString());

                DataRow dr = objsales.Tables[1].NewRow();
                dr["lngEntID"] = lngEntID;
                dr["LineNo"] = LineNo;
                dr["Part"] = dt.Rows[0]["Part"];
                dr["Location"] = dt.Rows[0]["Location"];
                dr["Description"] = dt.Rows[0]["Description"];
                dr["Qty"] = dt.Rows[0]["Qty"];
                dr["Unit"] = dt.Rows[0]["Unit"];
                dr["Price"] = Math.Round(Convert.ToDecimal(dt.Rows[0]["Price"]), 2);
                dr["DiscountAmount"] = Math.Round(Convert.ToDecimal(dt.Rows[0]["DiscountAmount"]), 2);
                dr["TaxCode"] = dt.Rows[0]["TaxCode"];
                dr["TaxAmount"] = Math.Round(Convert.ToDecimal(dt.Rows[0]["TaxAmount"]), 2);
                dr["LineTotal"] = Math.Round(Convert.ToDecimal(dt.Rows[0]["LineTotal"]), 2);
                // The copy takes its values and revision number from the latest row before the
                // revision where the change was found. For example, if that row has revision 2, the
                // copy gets revision 3.
                dr["RevisionNumber"] = Convert.ToInt32(dt.Rows[0]["RevisionNumber"]) + 1;
                dr["uidTransactionFieldID"] = dt.Rows[0]["uidTransactionFieldID"];
                // Rows loaded from the repository carry false, so this flag is what tells the
                // added rows apart from the real ones.
                dr["IsbitDeleted"] = true;
                dr["Invoice"] = dt.Rows[0]["Invoice"];

                objsales.Tables[1].Rows.Add(dr);

            }

            // Sorting the data table based on Invoice and lngEntID

            objsales.Tables[1].DefaultView.Sort = "Invoice ASC, RevisionNumber ASC, lngEntID ASC, LineNo ASC";


            // ToTable materialises the sorted view. The source is then cleared, and each row is
            // re-added as a value array into tblInvDocDT, so the stored row order follows the
            // sort.
            DataTable table = objsales.Tables[1].DefaultView.ToTable();
            objsales.Tables[1].Clear();
            foreach (DataRow row in table.Rows)

            {

                objsales.tblInvDocDT.Rows.Add(row.ItemArray);


            }

            arOrigIn = new arOrigInv();

            // The filled dataset is merged into the report's own dataset rather than assigned to
            // it.
            arOrigIn.DsOrigInv1.Merge(objsales);

            arOrigIn.CoName.Value = mSysVariables.PL_CurrentCompanyName;
            arOrigIn.ReportFooter.Value = SystemVariables.PL_ReportFooter;
            // The first and last dates are taken by position in fetch order, so they are not
            // guaranteed to be the earliest and latest dates.
            arOrigIn.StartDate.Value = RevisionDate[0].ToString("yyyy/MM/dd");
            arOrigIn.FinishDate.Value = RevisionDate[RevisionDate.Count - 1].ToString("yyyy/MM/dd");
            arOrigIn.DocumentType.Value = "Sales";
            arOrigIn.DecimalPlaces.Value = SystemVariables.PL_CurrencyDecimal.ToString();





            ActiveReportViewerViewModel report = new ActiveReportViewerViewModel();



            report.GrapeCityReportViewer.LoadDocument(arOrigIn);
            report.ActiveReportViewerTitle = "Original Sales Document";
            report.IsGrapeCityReportViewerVisible = true;

            // The viewer is only opened if something is subscribed to the event.
            if (EventOpenActiveReportView != null)
            {
                EventOpenActiveReportView(report, true);
            }
        }



        #endregion
        #region HighlightValidDays
        /// <summary>
        /// Only acts in delivery-advice mode. For every day of currentDate's month, it keeps the
        /// day when its weekday name, as the enum name in lower case such as "monday", is present
        /// in _lstAllowDeliveryDays.
        /// </summary>
        public async void HighLightDays(DateTime currentDate)
        {
            if (IsDeliveryAdvice)
            {
                DateTime beginningOfMonth = new DateTime(currentDate.Year, currentDate.Month, 1);

                // DaysInMonth handles month length and leap years, so a February in a leap year
                // runs the loop 29 times.
                int daysInMonth = DateTime.DaysInMonth(currentDate.Year, currentDate.Month);
                List<DateTime> lds = new List<DateTime>();
                for (int i = 1; i <= daysInMonth; i++)
                {
                    DateTime day = new DateTime(currentDate.Year, currentDate.Month, i);
                    if (_lstAllowDeliveryDays.Contains(day.DayOfWeek.ToString().ToLower()))
                    {
                        lds.Add(day);
                    }

                }
            }

        }
        #endregion
    }
}
