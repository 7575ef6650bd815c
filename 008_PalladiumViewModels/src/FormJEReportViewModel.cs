using GrapeCity.ActiveReports;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Report.CS.Datasets;
using Palladium.Report.CS.Reports;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using dssWorkshopJournalEntry = Palladium.Report.CS.Datasets.dsWorkshopJournalEntry;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Builds the journal entry report for one entry and, when asked, prints it at once; otherwise
    /// the view opens the viewer through OpenActiveReport.
    /// </summary>
    public class FormJEReportViewModel : BaseViewModel
    {
        #region Variables

        private CommonAccessDB _commonAccessDB;
        public Palladium.Report.CS.Reports.arJEReports ARJEReports;
        public ObservableCollection<JournalEntryReportEntity> _resultJournalEntryReport;

        #endregion

        #region Delegats

        public delegate void DlgtOpenActiveReportViewer();
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        #endregion

        #region Init

        /// <summary>
        /// Initilizes a new instances of the FormJEReportViewModel class
        /// </summary>
        public FormJEReportViewModel(long journalEntry,DateTime transactionDate, string docNumber, bool isLineCommentFlag = false, bool isForPrint = false)
        {
            // Outside the hybrid application these two fixed boundary dates replace the shared
            // system values, and every later period check uses them.
            if (!SystemVariables.IsHybridApplication)
            {
                // 'Set the variable control the previous year journal entries
                mSysVariables.dteLYStarted = new DateTime(2015, 03, 01);
                mSysVariables.dteCurrentYearBegan = new DateTime(2016, 03, 01);
            }

            _commonAccessDB = new CommonAccessDB();

            bool isCurrentYear = true;
            try
            {
                // 'Verify user permissions 
                if (!CommonProperties.PL_oCurrentUser.GLLRTranEntryType && !CommonProperties.PL_oCurrentUser.IsAdmin)
                {
                    // 'Display access denied error message
                    throw new NorreLio.Palladium.Common.Settings.UserPrivilegeException(ExceptionMessage.JournalEntryPermission);
                }

                // 'See if attempting to view journal entries that predate the historical period
                if (transactionDate < mSysVariables.dteLYStarted)
                {
                    throw new NorreLio.Palladium.Common.Settings.InvalidUserOperationException(ExceptionMessage.HistoricalPeriodException);
                }

                // 'Determine what year do we need to look in for the view
                if (transactionDate < mSysVariables.dteCurrentYearBegan)
                {
                    // Entries dated before the current year began are read from the last-year
                    // data, through the isCurrentYear flag passed to the query.
                    isCurrentYear = false;// 'Look in LY
                }
                else
                {
                    isCurrentYear = true;
                }

                // Checked only after the permission and date checks, so a zero entry number dated
                // before the historical period reports the period error rather than not found.
                if (journalEntry == 0)
                {
                    throw new NorreLio.Palladium.Common.Settings.InvalidUserOperationException(ExceptionMessage.JournalEntryNotFound);
                }

                // LoadData is async void and is not awaited, so the constructor returns before the
                // report exists, and errors in it are shown by LoadData itself.
                LoadData(isCurrentYear, journalEntry, docNumber, isLineCommentFlag, isForPrint);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Load the data JE report
        /// </summary>
        /// <param name="isCurrentYear">check the data is current year data or not</param>
        /// <param name="journalEntry">journal entry no</param>
        public async void LoadData(bool isCurrentYear, long journalEntry, string docNumber, bool isLineCommentFlag, bool isForPrint)
        {
            try
            {
                //Invoke a method to get the information for the report
                var data = await _commonAccessDB.GetJournalEntryReportData(isCurrentYear, journalEntry);
                _resultJournalEntryReport = new ObservableCollection<JournalEntryReportEntity>(data);

                // Create Dataset object
                dsWorkshopJournalEntry dssWorkshopJournalEntryObj = new dsWorkshopJournalEntry();

                // The collection was just built from the query result and cannot be null here; the
                // check that matters is the empty one, which stops the report from reading row 0
                // below.
                if (_resultJournalEntryReport == null || _resultJournalEntryReport.Count == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }

                decimal debitSum = 0, creditSum = 0;
                foreach (JournalEntryReportEntity repItem in _resultJournalEntryReport)
                {
                    // Take the values from the result set and load these into the datasets.
                    System.Data.DataRow drReport = dssWorkshopJournalEntryObj.Tables[0].Rows.Add();
                    drReport["AccountNumber"] = repItem.GLNumber;
                    drReport["AccountDescription"] = repItem.Description;
                    drReport["DebitAmount"] = repItem.Debits;
                    drReport["CreditAmount"] = repItem.Credits;
                    drReport["Comment"] = repItem.Comment;

                    debitSum = debitSum + repItem.Debits;
                    creditSum = creditSum + repItem.Credits;

                    // Every row stores the running totals up to and including itself, so the last
                    // row holds the full totals; for rows with debits 10 and 5, the totals read 10
                    // and then 15.
                    drReport["TotalDebitAmount"] = debitSum;
                    drReport["TotalCreditAmount"] = creditSum;

                }

                //prepare the report
                ARJEReports = new Palladium.Report.CS.Reports.arJEReports();

                ARJEReports.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;

                ARJEReports.Period.Value = "Journal Entries for Document:  " + docNumber;

                //'Add the selected job number to the report.
                ARJEReports.JobNumber.Value = docNumber;



                //'Add the source information to the report.
                ARJEReports.JobNumberList.Value = _resultJournalEntryReport[0].JournalDate.ToString("M/d/yyyy") + "   J" + journalEntry + "   " + _resultJournalEntryReport[0].Source + ", " + _resultJournalEntryReport[0].Comment;


                //'Merge the new rows into the JER report.
                ARJEReports.dsWorkshopJournalEntry2.Merge(dssWorkshopJournalEntryObj);

                ARJEReports.DisplayComment = isLineCommentFlag;

                ARJEReports.DecimalPlaces = SystemVariables.PL_CurrencyDecimal;

                ARJEReports.ReportFooter.Value = SystemVariables.PL_ReportFooter;


                if (isForPrint)
                {
                    // The report must run to produce its Document before that document can be
                    // printed.
                    ARJEReports.Run(false);
                    ARJEReports.Document.Print(false, false, false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void OpenActiveReport()
        {
            if (EventOpenActiveReportViewer != null)
            {
                EventOpenActiveReportViewer();
            }
        }
        #endregion

    }
}
