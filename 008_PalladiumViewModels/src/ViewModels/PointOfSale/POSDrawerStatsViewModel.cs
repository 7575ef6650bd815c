/*
 * Loads a single drawer's current state and balances once, at construction, and exposes them as
 * display strings. The numeric status code is turned into a label, and the session date and each
 * balance are converted with default formatting.
 */
using GalaSoft.MvvmLight;
using Palladium.DataAccess.Repository.PointOfSale;
using System;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class POSDrawerStatsViewModel : BaseViewModel
    {
        #region Notify Properties

        private string _assignedUser;

        public string AssignedUser
        {
            get { return _assignedUser; }
            set { _assignedUser = value; RaisePropertyChanged(() => AssignedUser); }
        }

        private string _sessionDate;

        public string SessionDate
        {
            get { return _sessionDate; }
            set { _sessionDate = value; RaisePropertyChanged(() => SessionDate); }
        }

        private string _terminal;

        public string Terminal
        {
            get { return _terminal; }
            set { _terminal = value; RaisePropertyChanged(() => Terminal); }
        }

        private string _cash;

        public string Cash
        {
            get { return _cash; }
            set { _cash = value; RaisePropertyChanged(() => Cash); }
        }

        private string _cheques;

        public string Cheques
        {
            get { return _cheques; }
            set { _cheques = value; RaisePropertyChanged(() => Cheques); }
        }

        private string _creditCards;

        public string CreditCards
        {
            get { return _creditCards; }
            set { _creditCards = value; RaisePropertyChanged(() => CreditCards); }
        }

        private string _giftCoup;

        public string GiftCoup
        {
            get { return _giftCoup; }
            set { _giftCoup = value; RaisePropertyChanged(() => GiftCoup); }
        }

        private string _acctSales;

        public string AcctSales
        {
            get { return _acctSales; }
            set { _acctSales = value; RaisePropertyChanged(() => AcctSales); }
        }

        private string _totalSales;

        public string TotalSales
        {
            get { return _totalSales; }
            set { _totalSales = value; RaisePropertyChanged(() => TotalSales); }
        }

        private string _lessDrops;

        public string LessDrops
        {
            get { return _lessDrops; }
            set { _lessDrops = value; RaisePropertyChanged(() => LessDrops); }
        }

        private string _currentValue;

        public string CurrentValue
        {
            get { return _currentValue; }
            set { _currentValue = value; RaisePropertyChanged(() => CurrentValue); }
        }

        private string _drawerName;

        public string DrawerName
        {
            get { return _drawerName; }
            set { _drawerName = value; RaisePropertyChanged(() => DrawerName); }
        }

        private string _status;

        public string Status
        {
            get { return _status; }
            set { _status = value; RaisePropertyChanged(() => Status); }
        }

        #endregion Notify Properties

        #region Database

        private POSDrawersDB _posDrawersDB;

        #endregion Database

        /// <summary>
        /// An empty drawerName is passed to the repository unchanged. LoadData runs here, so any
        /// exception it throws aborts construction.
        /// </summary>
        public POSDrawerStatsViewModel(string drawerName = "")
        {
            DrawerName = drawerName;
            _posDrawersDB = new POSDrawersDB();
            LoadData();
        }

        private void LoadData()
        {
            // Blocks until the stats query completes. There is no try/catch in this class, so
            // repository failures reach the caller.
            var resultObj = _posDrawersDB.GetPOSDrawersForStats(DrawerName).Result;

            // Maps status codes to labels, for example 1 gives "In Use". A code of 3 throws. Any
            // code above 3 leaves Status as it was, which is null on a new instance.
            if (resultObj.Status == 0)
            {
                Status = "Assigned";
            }
            else if (resultObj.Status == 1)
            {
                Status = "In Use";
            }
            else if (resultObj.Status == 2)
            {
                Status = "Cashed Out";
            }
            else if (resultObj.Status == 3)
            {
                // Thrown after Status is left unset and before any balance is assigned, so nothing
                // below is filled in for this code.
                throw new ArgumentException("Invalid POS Drawer Status was passed");
            }

            AssignedUser = resultObj.AssignedUser;
            // ToShortDateString uses the current culture's short date pattern, so the displayed
            // text depends on the machine's regional settings.
            SessionDate = resultObj.SessionDate.ToShortDateString();
            Terminal = resultObj.Terminal;
            // The balances use plain ToString with no currency symbol or fixed decimal places. For
            // example, a balance of 12.5 is shown as "12.5" rather than a formatted amount.
            Cash = resultObj.CashBal.ToString();
            Cheques = resultObj.CkBal.ToString();
            CreditCards = resultObj.CCBal.ToString();
            GiftCoup = resultObj.GiftCouBal.ToString();
            TotalSales = resultObj.TotalSales.ToString();
            LessDrops = resultObj.TotalDrops.ToString();
            CurrentValue = resultObj.CurrentVal.ToString();
        }
    }
}
