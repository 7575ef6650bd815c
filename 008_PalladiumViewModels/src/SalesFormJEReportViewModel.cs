/*
 * Builds a journal entry report for one document and, when asked, prints it straight away. The
 * constructor first checks that the user may view journal entries, that the transaction date is
 * not before last year's start, and that a journal entry id was given. From the date it also picks
 * last year or the current year. LoadData then fetches the entries for that year, copies them into
 * the report's dataset, sets header and footer fields, and prints if isForPrint is set. The report
 * object is kept in arJEReports.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using GrapeCity.ActiveReports;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Model;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.Reports;
using Palladium.CustomControls;


namespace Palladium.ViewModels
{
    /// <summary>
    /// Journal Entry Report View Form for Sales Form
    /// </summary>
    public class SalesFormJEReportViewModel : BaseViewModel
    {
        #region Properties
        private CommonAccessDB _commonAccessDB;
        public ObservableCollection<JournalEntryReportEntity> _resultJournalEntryReport;
        public arJournalEnt arJEReports;

        #endregion Properties

        #region Delegates

        public delegate void DlgtOpenActiveReportViewer();

        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        #endregion

        #region COnstructors
        /// <summary>
        /// Constructor for Journal Entry Report View Form for Sales Form
        /// </summary>
        public SalesFormJEReportViewModel(long journalEntry, DateTime transactionDate, string docNumber, bool isLineCommentFlag = false, bool isForPrint = false)
        {
            // When this is not a hybrid application, the last-year and current-year start dates
            // are assigned here, because the date checks below compare against them.
            if (!SystemVariables.IsHybridApplication)
            {
                //set dates from data, rest will work on its own
                mSysVariables.dteLYStarted = new DateTime(2015, 03, 01);
                mSysVariables.dteCurrentYearBegan = new DateTime(2016, 03, 01);
            }

            _commonAccessDB = new CommonAccessDB();
            bool isCurrentYear = true; //get LY or CY

            try
            {
                //start - validation
                if (!HelperClasses.CommonProperties.PL_oCurrentUser.GLLRTranEntryType && !HelperClasses.CommonProperties.PL_oCurrentUser.IsAdmin)
                {
                    throw new UserPrivilegeException(ExceptionMessage.JournalEntryPermission);
                }

                //throw exception if date is less than last year's start date
                if (transactionDate < mSysVariables.dteLYStarted)
                {
                    throw new NorreLio.Palladium.Common.Settings.InvalidUserOperationException(ExceptionMessage.HistoricalPeriodException);
                }

                //if transaction date is less than current year then use the last year
                if (transactionDate < mSysVariables.dteCurrentYearBegan)
                {
                    isCurrentYear = false;
                }
                else
                {
                    isCurrentYear = true;
                }

                //throw exception if journal entry not found
                if (journalEntry == 0)
                {
                    throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.JournalEntryNotFound);
                }
                //end - validation
            }
            catch (Exception)
            {
                throw;
            }

            try
            {
                // LoadData is async void, so the constructor returns before the report is built.
                // Data and report errors are shown in a dialog and are not thrown from here.
                LoadData(isCurrentYear, journalEntry,docNumber, isLineCommentFlag, isForPrint);
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Get Journal Entry Report Data
        /// </summary>
        public async void LoadData(bool isCurrentYear, long journalEntry,string docNumber, bool isLineCommentFlag, bool isForPrint)
        {
            try
            {
                var resultData = await _commonAccessDB.GetJournalEntryReportData(isCurrentYear, journalEntry);
                _resultJournalEntryReport = new ObservableCollection<JournalEntryReportEntity>(resultData);
                dsJournalEnt dsJournalEnt = new dsJournalEnt();
                if (_resultJournalEntryReport == null || _resultJournalEntryReport.Count == 0)
                {
                    // An empty result raises NoDataFoundException, which the catch below shows in
                    // a dialog, so nothing is built or printed.
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }
                foreach (var item in _resultJournalEntryReport)
                {
                    // Each entity becomes one row of the dataset's first table, with its columns
                    // filled by name.
                    var reportRow = dsJournalEnt.Tables[0].Rows.Add();
                    reportRow["Date"] = item.JournalDate;
                    reportRow["Journal"] = item.JourID;
                    reportRow["Source"] = item.Source;
                    reportRow["Comment"] = item.Comment;
                    reportRow["Account"] = item.GLNumber;
                    reportRow["Description"] = item.Description;
                    reportRow["Debits"] = item.Debits;
                    reportRow["Credits"] = item.Credits;
                }
                arJEReports = new arJournalEnt();
                arJEReports.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                arJEReports.Period.Value = "Journal Entries for Document:  " + docNumber;
                arJEReports.DsJournalEnt1.Merge(dsJournalEnt);
                // The report receives the comment flag and the currency decimal count as strings.
                arJEReports.DisplayComment.Value = Convert.ToString(isLineCommentFlag);
                arJEReports.DecimalPlaces.Value = Convert.ToString(SystemVariables.PL_CurrencyDecimal);
                arJEReports.Footer.Value = SystemVariables.PL_ReportFooter;

                if (isForPrint)
                {
                    // Run generates the pages before Print uses arJEReports.Document. Without
                    // isForPrint, the report is only built and held in arJEReports.
                    arJEReports.Run(false);
                    PrintExtension.Print(arJEReports.Document, false, false, false);
                }                
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

    }
}
