/*
 * Proposes the next fiscal year as the year after the shared current year end. The user chooses
 * whether entries may start at that new year or at the current year. Running the year end can
 * update last year's account history, then calls the repository year-end step and rolls the shared
 * dates in mSysVariables forward. It then sets the maximum allowed date from the company options,
 * pushes the new session date to an open landing page window and closes.
 */
namespace Palladium.ViewModels.ControlPanel
{
    using System;
    using System.Collections.ObjectModel;
    using System.Linq;
    using GalaSoft.MvvmLight.Command;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.DataAccess.Repository.ControlPanel;
    using Palladium.Entities;
    using NorreLio.Palladium.Common.Settings;
    using System.Windows;

    public class YearEndViewModel : BaseViewModel
    {
        #region Properties
        private DateTime _currentYearBegan;
        private DateTime _currentYearEnd;
        private DateTime _earliestDate;

        YearEndDB _yearEnddb;
        CompanyOptionsDB _companyOptionsdb;
        CommonAccessDB _commonAccessDB;

        /// <summary>
        /// Its setter recomputes EarliestDate on every assignment, so the checkbox and the date
        /// stay in step.
        /// </summary>
        private bool _earlyTrans { get; set; }
        public bool EarlyTrans
        {
            get
            {
                return _earlyTrans;
            }
            set
            {
                _earlyTrans = value;
                RaisePropertyChanged(() => EarlyTrans);
                SetEarliestTransactionDate();
            }
        }

        public DateTime CurrentYearBegan
        {
            get
            {
                return _currentYearBegan;
            }
            set
            {
                _currentYearBegan = value;
                RaisePropertyChanged(() => CurrentYearBegan);
            }
        }

        public DateTime CurrentYearEnd
        {
            get
            {
                return _currentYearEnd;
            }
            set
            {
                _currentYearEnd = value;
                RaisePropertyChanged(() => CurrentYearEnd);
            }
        }

        public DateTime EarliestDate
        {
            get
            {
                return _earliestDate;
            }
            set
            {
                _earliestDate = value;
                RaisePropertyChanged(() => EarliestDate);
            }
        }

        public RelayCommand CloseFormCommand { get; set; }

        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;
        public RelayCommand PerformYearEndCommand { get; set; }

        #endregion

        /// <summary>
        /// Set the initial values
        /// </summary>
        public YearEndViewModel()
        {
            _yearEnddb = new YearEndDB();
            _companyOptionsdb = new CompanyOptionsDB();
            _commonAccessDB = new CommonAccessDB();
            // Set before SetYearDates, so this first recompute works from an unset
            // CurrentYearBegan; SetYearDates then overwrites EarliestDate with the same start date
            // the true case would give.
            EarlyTrans = true;
            CloseFormCommand = new RelayCommand(CloseForm);
            PerformYearEndCommand = new RelayCommand(PerformYearEnd);

            SetYearDates();
        }


        /// <summary>
        /// When the current year ends on the last day of a calendar year, the next year begins on
        /// the following first day and ends a year later less one day, on the last day of that
        /// year.
        /// </summary>
        private void SetYearDates()
        {
            var nextYearBegins = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds.AddDays(1);
            var nextYearEnds = nextYearBegins.AddYears(1);
            nextYearEnds = nextYearEnds.AddDays(-1);

            CurrentYearBegan = nextYearBegins;
            CurrentYearEnd = nextYearEnds;
            EarliestDate = nextYearBegins;
        }

        private void SetEarliestTransactionDate()
        {
            // True gives the new year's start; false keeps entries open from the current year's
            // start held in mSysVariables.
            if (EarlyTrans)
            {
                //Earliest date allowed for entry is start year
                EarliestDate = CurrentYearBegan;
            }
            else
            {
                //Earliest date allowed for entry is start of current year
                EarliestDate = mSysVariables.dteCurrentYearBegan;
            }
        }

        public async void PerformYearEnd()
        {
            try
            {
                var year = await _commonAccessDB.GetAccountsLYCount();
                // The last-year history update runs only when the count is positive, using last
                // year's year number followed by "%" together with the last-year start and end
                // dates.
                if (year > 0)
                {
                    await _yearEnddb.YearEndAcctHistUpdate(mSysVariables.dteLYEnded.Year + "%", mSysVariables.dteLYStarted, mSysVariables.dteLYEnded);
                }
                var test = new ObservableCollection<YearEndReturnDataEntity>(await _yearEnddb.PerformYearEnd(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds, mSysVariables.dteCurrentYearBegan, EarlyTrans, mSysVariables.dteEarliestAllowed));
                // Last-year dates must take the current-year values before those are replaced
                // below, or they would receive the new year's dates.
                mSysVariables.dteLYStarted = mSysVariables.dteCurrentYearBegan;
                mSysVariables.dteLYEnded = mSysVariables.dteCurrentYearEnds;
                // With no row returned, the current-year dates stay as they were, even though the
                // last-year dates have already moved.
                if (test.Count > 0)
                {
                    YearEndReturnDataEntity yerde = test.FirstOrDefault();
                    mSysVariables.dteCurrentYearBegan = (DateTime)yerde.ProposedYearStart;
                    mSysVariables.dteCurrentYearEnds = (DateTime)yerde.ProposedYearEnd;
                    mSysVariables.dteEarliestAllowed = (DateTime)yerde.Earliest;
                }
                // The session date moves to the start of the year now current.
                mSysVariables.dteSessionDate = mSysVariables.dteCurrentYearBegan;
                var companyOptions = new ObservableCollection<CoOptEntity>(await _companyOptionsdb.GetCompanyOptions());
                // If TransFuture is false, the maximum allowed date becomes the session date; if
                // true, it becomes the year end; with no options row it is left as it was.
                if (companyOptions.Count > 0)
                {
                    if (companyOptions[0].TransFuture == false)
                    {
                        mSysVariables.dteMaximumAllowed = mSysVariables.dteSessionDate;
                    }
                    else
                    {
                        mSysVariables.dteMaximumAllowed = mSysVariables.dteCurrentYearEnds;
                    }
                }
                MessageBox.Show("Year End completed.", Palladium.Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                // Only the first open window whose DataContext text contains "LandingPage" is
                // updated, then the loop stops.
                foreach (Window item in Application.Current.Windows)
                {
                    if (item != null && item.DataContext != null)
                    {
                        if (item.DataContext.ToString().Contains("LandingPage"))
                        {
                            Palladium.ViewModels.ViewModels.Home.LandingPageViewModel landVM = item.DataContext as Palladium.ViewModels.ViewModels.Home.LandingPageViewModel;
                            landVM.SessionDate = mSysVariables.dteSessionDate;
                            break;
                        }
                    }
                }
                // Closing happens only after every step succeeds; any exception leaves the form
                // open with the error shown.
                CloseForm();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        public void CloseForm()
        {
            // Null check is needed because the event has no handlers until a view subscribes.
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }
    }
}
