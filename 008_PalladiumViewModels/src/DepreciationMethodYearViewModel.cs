/*
 * Edits the per-year percentage split of a depreciation method identified by Code. GetYearData
 * loads the stored rows for that code or, when there are none, builds an even split over Year
 * rows. MakeOkButtonEnableDisable enables OK only while the percentages total exactly 100, and
 * cell edits reach the same check through PercentageCellValueChangeCommand. The OK command hands
 * its flag to whoever subscribes to EventPickDepreciationMethodYearForm. The constructor sets Code
 * and Year, and GetYearData reads them, so they must be set before it runs.
 */
using GalaSoft.MvvmLight;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities.CommonEntity;
using System;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class DepreciationMethodYearViewModel : BaseViewModel
    {
        #region Properties

        private ObservableCollection<DepreciationMethodYearEntity> _depreciationMethodYearData;
        public ObservableCollection<DepreciationMethodYearEntity> DepreciationMethodYearData
        {
            get { return _depreciationMethodYearData; }
            set
            {
                _depreciationMethodYearData = value;
                this.RaisePropertyChanged(() => this.DepreciationMethodYearData);
            }
        }

        private DepreciationMethodYearEntity _selectedDepreciationMethodYearData;
        public DepreciationMethodYearEntity SelectedDepreciationMethodYearData
        {
            get { return _selectedDepreciationMethodYearData; }
            set
            {
                _selectedDepreciationMethodYearData = value;
                this.RaisePropertyChanged(() => this.SelectedDepreciationMethodYearData);
            }
        }

        /// <summary>
        /// Bound as the OK button's enabled state; only MakeOkButtonEnableDisable writes it, so it
        /// stays false until that method runs.
        /// </summary>
        private bool _isOkEnable;
        public bool IsOkEnable
        {
            get { return _isOkEnable; }
            set
            {
                _isOkEnable = value;
                this.RaisePropertyChanged(() => this.IsOkEnable);
            }
        }

        #endregion
        #region Delegates

        public delegate void DlgtPickDepreciationMethodYearForm(bool isOk);
        /// <summary>
        /// Raised by DepreciationMethodYearOKClick with the command's argument; IsOkEnable is not
        /// checked there, so the flag is passed on as is.
        /// </summary>
        public event DlgtPickDepreciationMethodYearForm EventPickDepreciationMethodYearForm;

        #endregion
        #region Commands

        // Ok button click command
        public GalaSoft.MvvmLight.Command.RelayCommand<bool> DepreciationMethodYearOKClickCommand { get; set; }
        public GalaSoft.MvvmLight.Command.RelayCommand PercentageCellValueChangeCommand { get; set; }

        #endregion

        #region Veriables

        public CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Public fields set by the constructor: Code filters the database query, and Year is the
        /// number of rows in a generated split.
        /// </summary>
        public string Code = string.Empty;
        public decimal Year = 1;

        #endregion
        #region Init

        public DepreciationMethodYearViewModel(string Code = "", decimal Year = 1)
        {
            _commonAccessDB = new CommonAccessDB();

            // Initilized collections
            DepreciationMethodYearData = new ObservableCollection<DepreciationMethodYearEntity>();
            // Starts as an empty entity rather than null, so bindings to the selection have an
            // object before any row is chosen.
            SelectedDepreciationMethodYearData = new DepreciationMethodYearEntity();

            // Initilized commands
            DepreciationMethodYearOKClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand<bool>(DepreciationMethodYearOKClick);
            PercentageCellValueChangeCommand = new GalaSoft.MvvmLight.Command.RelayCommand(PercentageCellValueChange);

            this.Code = Code;
            this.Year = Year;
        }

        #region Data Retrive & Process

        /// <summary>
        /// Select depreciation method year data from database
        /// </summary>
        public async void GetYearData()
        {
            try
            {
                DepreciationMethodYearEntity filter = new DepreciationMethodYearEntity();
                filter.Code = Code;

                // This is awaited inside an async void method, so callers of GetYearData cannot
                // wait for it; the collection is then replaced as a whole, raising PropertyChanged
                // for the list.
                var data = await _commonAccessDB.GetDepreciationMethodYearData(filter);

                DepreciationMethodYearData = new ObservableCollection<DepreciationMethodYearEntity>(data);

                // The Year != 0 test keeps 100 / Year from dividing a decimal by zero; with a
                // negative Year the loop below adds no rows.
                if (DepreciationMethodYearData.Count == 0 && Year != 0)
                {
                    // Shares are rounded to the 4 decimals the rows are stored with, and the last
                    // row takes the remainder, so 3 years gives 33.3333, 33.3333 and 33.3334,
                    // which add up to exactly 100.
                    decimal percentage = Math.Round(100 / Year, 4);
                    for (int i = 1; i <= Year; i++)
                    {
                        DepreciationMethodYearEntity detailObj = new DepreciationMethodYearEntity();
                        detailObj.Code = Code;
                        detailObj.YearNumber = i;
                        detailObj.Percentage = (i == Year) ? 100 - percentage * (Year - 1) : percentage;

                        DepreciationMethodYearData.Add(detailObj);
                    }
                }

                // Runs after both the loaded path and the generated path, so the OK state matches
                // the rows just shown.
                MakeOkButtonEnableDisable();
            }
            catch (Exception ex)
            {
                // Failures from the query or from building the rows are shown in a dialog and not
                // rethrown.
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Depreciation methode year data ok button click method
        /// </summary>
        /// <param name="isOk">return flag</param>
        private void DepreciationMethodYearOKClick(bool isOk)
        {
            if (EventPickDepreciationMethodYearForm != null)
            {
                EventPickDepreciationMethodYearForm(isOk);
            }
        }

        /// <summary>
        /// Depreciation methode cell value chanege event
        /// </summary>
        private void PercentageCellValueChange()
        {
            // Called after a percentage cell changes, so the OK state follows the user's edits.
            MakeOkButtonEnableDisable();
        }
        /// <summary>
        /// Ok button enable disable method
        /// </summary>
        public void MakeOkButtonEnableDisable()
        {
            decimal Percentage;
            Percentage = 0;
            for (int index = 0; index < DepreciationMethodYearData.Count; ++index)
            {
                Percentage += DepreciationMethodYearData[index].Percentage;
            }

            // The test is exact decimal equality: 33.3333 + 33.3333 + 33.3334 sums to 100 and
            // enables OK, while changing one share to 33.3332 gives 99.9999 and disables it; an
            // empty collection sums to 0 and also disables it.
            IsOkEnable = (Percentage == 100);
        }
        #endregion
        #endregion
    }
}
