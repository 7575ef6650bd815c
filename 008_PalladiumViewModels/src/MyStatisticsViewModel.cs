/*
 * Loads document counts for the session month, once for the current user and once for all users,
 * and turns each pair into a "label: nn.nn%" share string for the view. The constructor works out
 * the first and last day of the session date's month, stores the user name and chart title, then
 * starts GetStatisticsData without awaiting it. That method fills both collections and reads rows
 * 0 to 7 of each by position, pairing row i of the user data with row i of the all-user data. Each
 * setter raises a change notification, so bound controls update when the asynchronous load
 * finishes.
 */
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class MyStatisticsViewModel : BaseViewModel
    {
        /// <summary>
        /// Repository that serves both queries; created once in the constructor and reused by
        /// GetStatisticsData.
        /// </summary>
        private MyStatisticsDB _myStatisticsDB;

        public string MyStatisticsChartTitle
        {
            get { return _myStatisticsChartTitle; }
            set
            {
                _myStatisticsChartTitle = value;
                RaisePropertyChanged(() => MyStatisticsChartTitle);
            }
        }
        /// <summary>
        /// Rows for the signed-in user. Order matters: GetStatisticsData reads rows 0 to 7 as fixed
        /// document types, from Journal Entries at 0 to Payments at 7.
        /// </summary>
        public ObservableCollection<DisplayLostSalesDataEntity> DisplayCurrentUserData
        {
            get { return _displayCurrentUserData; }
            set
            {
                _displayCurrentUserData = value;
                RaisePropertyChanged(() => DisplayCurrentUserData);
            }
        }
        /// <summary>
        /// Rows for all users in the same order, so row i here is the denominator for row i of
        /// DisplayCurrentUserData.
        /// </summary>
        public ObservableCollection<DisplayLostSalesDataEntity> DisplayAllUserData
        {
            get { return _displayAllUserData; }
            set
            {
                _displayAllUserData = value;
                RaisePropertyChanged(() => DisplayAllUserData);
            }
        }
        /// <summary>
        /// Holds text such as "Journal Entries: 25.00%"; it stays null until GetStatisticsData
        /// reaches its line.
        /// </summary>
        public string JournalEntriesPercentage
        {
            get { return _journalEntriesPercentage; }
            set
            {
                _journalEntriesPercentage = value;
                RaisePropertyChanged(() => JournalEntriesPercentage);
            }
        }
        public string SalesQuotesPercentage
        {
            get { return _salesQuotesPercentage; }
            set
            {
                _salesQuotesPercentage = value;
                RaisePropertyChanged(() => SalesQuotesPercentage);
            }
        }
        public string SalesOrdersPercentage
        {
            get { return _salesOrdersPercentage; }
            set
            {
                _salesOrdersPercentage = value;
                RaisePropertyChanged(() => SalesOrdersPercentage);
            }
        }
        public string SalesInvoicesPercentage
        {
            get { return _salesInvoicesPercentage; }
            set
            {
                _salesInvoicesPercentage = value;
                RaisePropertyChanged(() => SalesInvoicesPercentage);
            }
        }
        public string ReceiptsPercentage
        {
            get { return _receiptsPercentage; }
            set
            {
                _receiptsPercentage = value;
                RaisePropertyChanged(() => ReceiptsPercentage);
            }
        }
        public string PurchaseOrdersPercentage
        {
            get { return _purchaseOrdersPercentage; }
            set
            {
                _purchaseOrdersPercentage = value;
                RaisePropertyChanged(() => PurchaseOrdersPercentage);
            }
        }
        public string PurchaseInvoicesPercentage
        {
            get { return _purchaseInvoicesPercentage; }
            set
            {
                _purchaseInvoicesPercentage = value;
                RaisePropertyChanged(() => PurchaseInvoicesPercentage);
            }
        }
        public string PaymentsPercentage
        {
            get { return _paymentsPercentage; }
            set
            {
                _paymentsPercentage = value;
                RaisePropertyChanged(() => PaymentsPercentage);
            }
        }

        private ObservableCollection<DisplayLostSalesDataEntity> _displayCurrentUserData;
        private ObservableCollection<DisplayLostSalesDataEntity> _displayAllUserData;
        private string _myStatisticsChartTitle;
        /// <summary>
        /// Inclusive month range built in the constructor and passed to both queries.
        /// </summary>
        private DateTime _startDate;
        private DateTime _finishDate;
        private string _currentUserName;

        private string _journalEntriesPercentage;
        private string _salesQuotesPercentage;
        private string _salesOrdersPercentage;
        private string _salesInvoicesPercentage;
        private string _receiptsPercentage;
        private string _purchaseOrdersPercentage;
        private string _purchaseInvoicesPercentage;
        private string _paymentsPercentage;

        /// <summary>
        /// Everything here is taken from the session date and current user at construction time;
        /// nothing recomputes the range later.
        /// </summary>
        public MyStatisticsViewModel()
        {
            _myStatisticsDB = new MyStatisticsDB();

            // Empty collections give bindings non-null values before the asynchronous load
            // replaces them.
            DisplayCurrentUserData = new ObservableCollection<DisplayLostSalesDataEntity>();
            DisplayAllUserData = new ObservableCollection<DisplayLostSalesDataEntity>();
            // The month is formatted as full month name plus four-digit year in the current
            // culture and wrapped in "My Statistics (...)".
            MyStatisticsChartTitle = "My Statistics (" + String.Format("{0:MMMM yyyy}", NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate) + ")";
            _currentUserName = CommonProperties.PL_oCurrentUser.UserName;
            // Day 1 of the session month.
            _startDate = new DateTime(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.Year, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.Month, 1);
            // DaysInMonth gives the last day, so February of a leap year ends on the 29th and
            // April ends on the 30th.
            _finishDate = new DateTime(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.Year, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.Month, DateTime.DaysInMonth(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.Year, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.Month));

            // Not awaited, so the constructor returns before the data arrives; the notifying
            // setters push the results to the view later.
            GetStatisticsData(_startDate, _finishDate, _currentUserName);
        }

        /// <summary>
        /// Runs the two queries one after the other, then builds the eight percentage strings; any
        /// exception along the way ends the method in the error dialog.
        /// </summary>
        private async void GetStatisticsData(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            try
            {
                IEnumerable<DisplayLostSalesDataEntity> dataForCurrentUser = await _myStatisticsDB.GetMyStatisticsDataForCurrentUser(startDate, finishDate, currentUserName);
                // The whole collection is replaced rather than filled, so the property setter
                // raises the change notification.
                DisplayCurrentUserData = new ObservableCollection<DisplayLostSalesDataEntity>(dataForCurrentUser);

                IEnumerable<DisplayLostSalesDataEntity> dataForAllUser = await _myStatisticsDB.GetMyStatisticsDataForAllUser(startDate, finishDate);
                DisplayAllUserData = new ObservableCollection<DisplayLostSalesDataEntity>(dataForAllUser);

                if (Convert.ToDouble(DisplayCurrentUserData[0].SalesDocCount) == 0) JournalEntriesPercentage = "Journal Entries: 0.00%";
                else JournalEntriesPercentage = "Journal Entries: " + (String.Format("{0:0.00}", (Convert.ToDouble(DisplayCurrentUserData[0].SalesDocCount) / Convert.ToDouble(DisplayAllUserData[0].SalesDocCount)) * 100)) + "%";

                // Row 1 is Sales Quotes; same zero short-cut and formula as row 0.
                if (Convert.ToDouble(DisplayCurrentUserData[1].SalesDocCount) == 0) SalesQuotesPercentage = "Sales Quotes: 0.00%";
                else SalesQuotesPercentage = "Sales Quotes: " + (String.Format("{0:0.00}", (Convert.ToDouble(DisplayCurrentUserData[1].SalesDocCount) / Convert.ToDouble(DisplayAllUserData[1].SalesDocCount)) * 100)) + "%";

                // Row 2 is Sales Orders.
                if (Convert.ToDouble(DisplayCurrentUserData[2].SalesDocCount) == 0) SalesOrdersPercentage = "Sales Orders: 0.00%";
                else SalesOrdersPercentage = "Sales Orders: " + (String.Format("{0:0.00}", (Convert.ToDouble(DisplayCurrentUserData[2].SalesDocCount) / Convert.ToDouble(DisplayAllUserData[2].SalesDocCount)) * 100)) + "%";

                // Row 3 is Sales Invoices.
                if (Convert.ToDouble(DisplayCurrentUserData[3].SalesDocCount) == 0) SalesInvoicesPercentage = "Sales Invoices: 0.00%";
                else SalesInvoicesPercentage = "Sales Invoices: " + (String.Format("{0:0.00}", (Convert.ToDouble(DisplayCurrentUserData[3].SalesDocCount) / Convert.ToDouble(DisplayAllUserData[3].SalesDocCount)) * 100)) + "%";

                // Row 4 is Receipts.
                if (Convert.ToDouble(DisplayCurrentUserData[4].SalesDocCount) == 0) ReceiptsPercentage = "Receipts: 0.00%";
                else ReceiptsPercentage = "Receipts: " + (String.Format("{0:0.00}", (Convert.ToDouble(DisplayCurrentUserData[4].SalesDocCount) / Convert.ToDouble(DisplayAllUserData[4].SalesDocCount)) * 100)) + "%";

                // Row 5 is Purchase Orders.
                if (Convert.ToDouble(DisplayCurrentUserData[5].SalesDocCount) == 0) PurchaseOrdersPercentage = "Purchase Orders: 0.00%";
                else PurchaseOrdersPercentage = "Purchase Orders: " + (String.Format("{0:0.00}", (Convert.ToDouble(DisplayCurrentUserData[5].SalesDocCount) / Convert.ToDouble(DisplayAllUserData[5].SalesDocCount)) * 100)) + "%";

                // Row 6 is Purchase Invoices.
                if (Convert.ToDouble(DisplayCurrentUserData[6].SalesDocCount) == 0) PurchaseInvoicesPercentage = "Purchase Invoices: 0.00%";
                else PurchaseInvoicesPercentage = "Purchase Invoices: " + (String.Format("{0:0.00}", (Convert.ToDouble(DisplayCurrentUserData[6].SalesDocCount) / Convert.ToDouble(DisplayAllUserData[6].SalesDocCount)) * 100)) + "%";

                // Row 7 is Payments.
                if (Convert.ToDouble(DisplayCurrentUserData[7].SalesDocCount) == 0) PaymentsPercentage = "Payments: 0.00%";
                else PaymentsPercentage = "Payments: " + (String.Format("{0:0.00}", (Convert.ToDouble(DisplayCurrentUserData[7].SalesDocCount) / Convert.ToDouble(DisplayAllUserData[7].SalesDocCount)) * 100)) + "%";
            }
            catch (Exception e)
            {
                // Exceptions from either query or from reading a row are shown in the error
                // dialog; strings already set before the failure keep their values.
                CustomControls.ErrorDialog.ShowDialog(e);
            }
        }
    }
}
