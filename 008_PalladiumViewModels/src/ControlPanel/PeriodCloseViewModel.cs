/*
 * Works out the dates a user may close an accounting period to, using the first company record and
 * the shared current year end in mSysVariables. It then lets the chosen close date drive the
 * earliest transaction date and writes the close through the repository. The constructor takes the
 * SqlConnection for the repository and starts PageLoad as an unawaited async void, so bound dates
 * fill in after construction. After a successful close, the shared earliest, session and maximum
 * dates are moved forward, and the form asks its view to close.
 */
namespace Palladium.ViewModels.ControlPanel
{
    using System;
    using System.Collections.ObjectModel;
    using System.Data.SqlClient;
    using GalaSoft.MvvmLight.Command;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository.ControlPanel;
    using Palladium.Entities;
    using NorreLio.Palladium.Common.Settings;

    public class PeriodCloseViewModel : BaseViewModel
    {
        #region Properties
        /// <summary>
        /// Built on the connection given to the constructor; PageLoad reads through it and
        /// ClosePeriod writes through it.
        /// </summary>
        private PeriodCloseDB _periodClosedb;

        public RelayCommand NewCloseChangedCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }

        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;
        public RelayCommand ClosePeriodCommand { get; set; }


        private DateTime _closedTo { get; set; }
        /// <summary>
        /// Shown as the day before the stored PeriodClose, meaning the last day already closed.
        /// </summary>
        public DateTime ClosedTo
        {
            get
            {
                return _closedTo;
            }
            set
            {
                _closedTo = value;
                RaisePropertyChanged(() => ClosedTo);
            }
        }

        private DateTime _newClose { get; set; }
        public DateTime NewClose
        {
            get
            {
                return _newClose;
            }
            set
            {
                _newClose = value;
                RaisePropertyChanged(() => NewClose);
            }
        }

        private DateTime _currentEarlyTran { get; set; }
        public DateTime CurrentEarlyTran
        {
            get
            {
                return _currentEarlyTran;
            }
            set
            {
                _currentEarlyTran = value;
                RaisePropertyChanged(() => CurrentEarlyTran);
            }
        }

        private DateTime _newEarliestTrans { get; set; }
        public DateTime NewEarliestTrans
        {
            get
            {
                return _newEarliestTrans;
            }
            set
            {
                _newEarliestTrans = value;
                RaisePropertyChanged(() => NewEarliestTrans);
            }
        }

        private DateTime _newEarliestTransMax { get; set; }
        public DateTime NewEarliestTransMax
        {
            get
            {
                return _newEarliestTransMax;
            }
            set
            {
                _newEarliestTransMax = value;
                RaisePropertyChanged(() => NewEarliestTransMax);
            }
        }

        private DateTime _newEarliestTransMin { get; set; }
        /// <summary>
        /// Set only by NewCloseChanged, so it keeps its default value until the close date first
        /// changes.
        /// </summary>
        public DateTime NewEarliestTransMin
        {
            get
            {
                return _newEarliestTransMin;
            }
            set
            {
                _newEarliestTransMin = value;
                RaisePropertyChanged(() => NewEarliestTransMin);
            }
        }

        private DateTime _newCloseMax { get; set; }
        public DateTime NewCloseMax
        {
            get
            {
                return _newCloseMax;
            }
            set
            {
                _newCloseMax = value;
                RaisePropertyChanged(() => NewCloseMax);
            }
        }

        private DateTime _newCloseMin { get; set; }
        public DateTime NewCloseMin
        {
            get
            {
                return _newCloseMin;
            }
            set
            {
                _newCloseMin = value;
                RaisePropertyChanged(() => NewCloseMin);
            }
        }
        #endregion

        public PeriodCloseViewModel(SqlConnection conn)
        {
            _periodClosedb = new PeriodCloseDB(conn);
            NewCloseChangedCommand = new RelayCommand(NewCloseChanged);
            CloseFormCommand = new RelayCommand(CloseForm);
            ClosePeriodCommand = new RelayCommand(ClosePeriod);
            PageLoad();
        }

        /// <summary>
        /// Uses only the first company row. If PeriodClose falls on the first of a month, ClosedTo
        /// becomes the last day of the previous month, the close date proposed becomes the last day
        /// of that same month, and NewEarliestTrans becomes the day after that.
        /// </summary>
        public async void PageLoad()
        {
            try
            {
                ObservableCollection<CompanyEntity> _companyEntities = new ObservableCollection<CompanyEntity>(await _periodClosedb.GetCompanyList());
                if (_companyEntities.Count > 0)
                {
                    DateTime _newCloseDate;
                    DateTime _earliestTransDate = _companyEntities[0].EarliestTran;
                    _newCloseDate = _companyEntities[0].PeriodClose;
                    CurrentEarlyTran = _earliestTransDate;
                    /*FINANCIAL YEAR END*/
                    NewEarliestTransMax = mSysVariables.dteCurrentYearEnds;
                    ClosedTo = _newCloseDate.AddDays(-1);
                    DateTime nextMonth = _newCloseDate.AddMonths(1);
                    // If a month ahead reaches the year end, the date is capped at the day before
                    // it; the subtraction below then brings the proposed close to two days before
                    // dteCurrentYearEnds.
                    if (nextMonth >= mSysVariables.dteCurrentYearEnds)
                    {
                        nextMonth = mSysVariables.dteCurrentYearEnds.AddDays(-1);
                    }
                    nextMonth = nextMonth.AddDays(-1);
                    NewCloseMin = _newCloseDate;
                    // The latest selectable close is the day before dteCurrentYearEnds.
                    NewCloseMax = mSysVariables.dteCurrentYearEnds.AddDays(-1);
                    NewClose = nextMonth;
                    NewEarliestTrans = NewClose.AddDays(1);
                }
                else
                    throw new Common.Helpers.NoDataFoundException();
            }
            catch (ArgumentOutOfRangeException)
            {
                ErrorDialog.ShowDialog(new DateOutOfRangeException("All periods allowed to be closed have been closed.The last remaining day in the fiscal year cannot be closed until the new fiscal year has been created.To close the remaining day in the fiscal period, first create the new fiscal year by performing a yearend."));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Runs from NewCloseChangedCommand and moves both the minimum and the current earliest
        /// transaction date to the day after the chosen close; nothing changes when NewCloseMin's
        /// year is 1753.
        /// </summary>
        public void NewCloseChanged()
        {
            if (NewCloseMin.Year != 1753)
            {
                NewEarliestTransMin = NewClose.AddDays(1);
                NewEarliestTrans = NewClose.AddDays(1);
            }
        }

        public void CloseForm()
        {
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }

        /// <summary>
        /// Closes the period up to the selected date and moves the allowed entry dates forward.
        /// </summary>
        public async void ClosePeriod()
        {
            try
            {
                // Shared dates are touched only after this awaited write succeeds; the second
                // argument is the day after the chosen close.
                await _periodClosedb.UpdateCompanyOnClosePeriod(NewEarliestTrans, NewClose.AddDays(1));
                mSysVariables.dteEarliestAllowed = NewEarliestTrans;
                // Session and maximum dates are only raised up to NewEarliestTrans, never lowered,
                // so values already later stay unchanged.
                if (mSysVariables.dteSessionDate < NewEarliestTrans)
                {
                    mSysVariables.dteSessionDate = NewEarliestTrans;
                }
                if (mSysVariables.dteMaximumAllowed < NewEarliestTrans)
                {
                    mSysVariables.dteMaximumAllowed = NewEarliestTrans;
                }
                CloseForm();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }
    }
}
