/*
 * Builds the data behind a summary screen of financial charts: a pie chart comparing two totals
 * with a ratio or margin caption, or a bar chart of monthly figures, each for the current or the
 * previous year. A list selection runs ListView_SelectionChanged, which awaits
 * SetChartLabelsAndValues to query SummaryDB for both years at once and keeps the result in the
 * shared chartPoints field. ChartPointsBinding then copies the chosen year's part into new
 * PointsCollection or PointsCollectionBarChart instances. A year tab change only flips
 * _isCurrentYearSelected and rebinds from chartPoints without querying again. A version counter
 * drops the results of loads overtaken by a later selection.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Summary;
using Palladium.Entities;
using Palladium.Entities.PartialEntities;
using Palladium.ViewModels.Summary;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.Summary
{
    /// <summary>
    /// View model whose bindable properties all raise change notifications through BaseViewModel,
    /// so the chart view refreshes whenever a collection instance or caption is replaced.
    /// </summary>
    public class SummaryViewModel : BaseViewModel
    {
        /// <summary>
        /// Data source for account balances, invoices and per-month summary rows; created once in
        /// the constructor and reused by every load.
        /// </summary>
        private SummaryDB _summarydb;
        private ObservableCollection<AccountEntity> _accountEntities { get; set; }
        /// <summary>
        /// Bar chart points for the selected year; replaced by a new instance on every rebind
        /// rather than cleared.
        /// </summary>
        private PointsCollectionBarChart _pointsCollectionBarChart;
        /// <summary>
        /// Pie chart points for the selected year; also replaced, not cleared, on every rebind.
        /// </summary>
        private PointsCollection _pointsCollection;
        /// <summary>
        /// Caption text for the current-year figures, filled from RatioCY in pie mode and set to
        /// empty in bar mode.
        /// </summary>
        private string _currentRatioCurrentYear;
        /// <summary>
        /// Caption text for the previous-year figures, filled from RatioPY in pie mode and set to
        /// empty in bar mode.
        /// </summary>
        private string _currentRatioPresentYear;
        /// <summary>
        /// True when the selected item is shown as a pie chart; the switch in
        /// SetChartLabelsAndValues sets it per case.
        /// </summary>
        private bool _isPiChart;
        /// <summary>
        /// Index of the chosen list item; starts at 0, so the constructor's first load shows case
        /// 0.
        /// </summary>
        private int _selectedListitemIndex;
        /// <summary>
        /// Counter bumped on each selection; a load compares its own number with this value after
        /// awaiting to learn whether a newer selection has started since.
        /// </summary>
        private int _loadVersion;


        /// <summary>
        /// Bound to the list of summary items; the int parameter is the selected index and picks a
        /// case in SetChartLabelsAndValues.
        /// </summary>
        public RelayCommand<int> ListViewSelectionChanged { get; set; }
        /// <summary>
        /// Bound to the year tabs; index 0 means current year and any other index means previous
        /// year.
        /// </summary>
        public RelayCommand<int> YearSelectionChanged { get; set; }
        public ObservableCollection<AccountEntity> AccountEntities
        {
            get { return _accountEntities; }
            set
            {
                _accountEntities = value;
                RaisePropertyChanged(() => AccountEntities);
            }
        }
        public PointsCollection PointsCollection
        {
            get { return _pointsCollection; }
            set
            {
                _pointsCollection = value;
                RaisePropertyChanged(() => PointsCollection);
            }
        }
        public PointsCollectionBarChart PointsCollectionBarChart
        {
            get { return _pointsCollectionBarChart; }
            set
            {
                _pointsCollectionBarChart = value;
                RaisePropertyChanged(() => PointsCollectionBarChart);
            }
        }

        /// <summary>
        /// Current-year caption bound by the view, for example "Current Ratio : 1.5".
        /// </summary>
        public string CurrentRatioCY
        {
            get { return _currentRatioCurrentYear; }
            set
            {
                _currentRatioCurrentYear = value;
                RaisePropertyChanged(() => CurrentRatioCY);
            }
        }

        /// <summary>
        /// Previous-year caption bound by the view; only the previous-year branch of
        /// ChartPointsBinding writes it.
        /// </summary>
        public string CurrentRatioPY
        {
            get { return _currentRatioPresentYear; }
            set
            {
                _currentRatioPresentYear = value;
                RaisePropertyChanged(() => CurrentRatioPY);
            }
        }

        /// <summary>
        /// Chooses which chart the view shows; ChartPointsBinding also reads it to decide which
        /// collection to fill.
        /// </summary>
        public bool IsPiChart
        {
            get { return _isPiChart; }
            set
            {
                _isPiChart = value;
                RaisePropertyChanged(() => IsPiChart);
            }
        }
        /// <summary>
        /// Year tab state; defaults to the current year and changes only in Year_SelectionChanged.
        /// </summary>
        private bool _isCurrentYearSelected = true;
         /// <summary>
         /// Last accepted load result, shared by ListView_SelectionChanged (writer) and
         /// ChartPointsBinding (reader). It starts as an empty instance so that a year switch
         /// before the first load finishes still has an object to read.
         /// </summary>
         ChartLabelsAndValue chartPoints = new ChartLabelsAndValue();
        public SummaryViewModel()
        {
            // Starts in pie mode because case 0, the first item loaded, is a pie chart.
            IsPiChart = true;
            this.PointsCollection = new PointsCollection();
            this.PointsCollectionBarChart = new PointsCollectionBarChart();
            _summarydb = new SummaryDB();
            // Both commands must exist before the initial load below, because the view may bind to
            // them as soon as construction ends.
            ListViewSelectionChanged = new RelayCommand<int>(ListView_SelectionChanged);
            YearSelectionChanged = new RelayCommand<int>(Year_SelectionChanged);

            // Starts the first load for index 0. The method is async void, so the constructor
            // returns before the data arrives and the charts fill in later.
            ListView_SelectionChanged(_selectedListitemIndex);
        }

        /// <summary>
        /// Runs on each list selection: records the index, loads both years' figures, and binds
        /// them unless a newer selection has begun meanwhile. Being async void, any failure is
        /// caught here and shown in a dialog, not passed to the caller.
        /// </summary>
        private async void ListView_SelectionChanged(int selectedIndex)
        {
            // Stored before loading because SetChartLabelsAndValues reads the field, not the
            // parameter.
            _selectedListitemIndex = selectedIndex;
            // Takes a ticket for this load. If the user selects item 2 and then item 5 before item
            // 2 finishes, the item 2 load holds 1 while the field reaches 2, so its result is
            // discarded below.
            int loadVersion = ++_loadVersion;
            try
            {
                // SetChartLabelsAndValues catches its own exceptions and still returns its partly
                // filled object, so a failed query can yield partial figures here.
                var loadedPoints = await SetChartLabelsAndValues();
                // Overtaken loads stop here, leaving chartPoints and the charts as the newer load
                // sets them.
                if (loadVersion != _loadVersion)
                    return;
                // Saved in the field so that a later year switch can rebind without querying
                // again.
                chartPoints = loadedPoints;
                if (chartPoints != null)
                {
                    ChartPointsBinding();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Fills the view's collections from chartPoints for the chart type in IsPiChart and the
        /// year in _isCurrentYearSelected. Only the chosen year is bound, while both years' data
        /// stay in chartPoints.
        /// </summary>
        private void ChartPointsBinding()
        {
            // New instances, not Clear(), so the property setters raise change notifications and
            // the view rebinds; both are reset so the unused chart is left empty.
            PointsCollection = new PointsCollection();
            PointsCollectionBarChart = new PointsCollectionBarChart();
            try
            {
                // Pie mode always binds exactly two slices, label 1 and label 2, from the figures
                // of the chosen year.
                if (IsPiChart)
                {
                    if (_isCurrentYearSelected)
                    {
                        PointsCollection.Add(new ChartPoint(chartPoints.ChartLabel1, chartPoints.ChartValue1CY));
                        PointsCollection.Add(new ChartPoint(chartPoints.ChartLabel2, chartPoints.ChartValue2CY));
                        // Only the caption for the chosen year is updated; the other year's
                        // caption keeps its last value.
                        CurrentRatioCY = chartPoints.RatioCY;
                    }
                    else
                    {
                        PointsCollection.Add(new ChartPoint(chartPoints.ChartLabel1, chartPoints.ChartValue1PY));
                        PointsCollection.Add(new ChartPoint(chartPoints.ChartLabel2, chartPoints.ChartValue2PY));
                        CurrentRatioPY = chartPoints.RatioPY;
                    }
                }
                else
                {
                    // Bar mode reads only chartPoints.barChartPoints, where each entry carries one
                    // month label and one value, so the labels set on chartPoints itself are not
                    // shown.
                    if (_isCurrentYearSelected)
                    {
                        // Current-year entries leave ChartValue1PY at 0 and previous-year entries
                        // leave ChartValue1CY at 0, so only the chosen year's entries are bound.
                        foreach (var point in chartPoints.barChartPoints.Where(p => p.ChartValue1PY == 0))
                        {
                            // Each bar is labelled with the month number as text, for example "3"
                            // for March.
                            PointsCollectionBarChart.Add(new ChartPoint(point.ChartLabel1, point.ChartValue1CY));
                        }
                        // Bar charts have no ratio, so the caption for the chosen year is cleared.
                        CurrentRatioCY = string.Empty;
                    }
                    else
                    {
                        // Mirror of the current-year filter: previous-year entries were created
                        // with only ChartValue1PY set.
                        foreach (var point in chartPoints.barChartPoints.Where(p => p.ChartValue1CY == 0))
                        {
                            PointsCollectionBarChart.Add(new ChartPoint(point.ChartLabel1, point.ChartValue1PY));
                        }
                        CurrentRatioPY = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Handles the year tabs by changing only the year flag and rebinding the cached
        /// chartPoints; no new query is made, so switching years is immediate.
        /// </summary>
        private void Year_SelectionChanged(int tabSelectedIndex)
        {
            if (tabSelectedIndex == 0)
            {
                // Current Year Recordds
                _isCurrentYearSelected = true;
            }
            else
            {
                // Previous Year Records
                _isCurrentYearSelected = false;
            }
            // Rebinds with whatever chartPoints holds at this moment, which may still be the empty
            // initial instance if the first load is still running.
            ChartPointsBinding();
        }
        /// <summary>
        /// Computes the figures for the selected item for both years in one pass and returns them
        /// in a new ChartLabelsAndValue. Pie cases fill two labels, four values and two caption
        /// strings; bar cases fill barChartPoints with one entry per month per year. An index with
        /// no case returns the object with its defaults. Exceptions are shown in a dialog and the
        /// partly filled object is still returned.
        /// </summary>
        private async Task<ChartLabelsAndValue> SetChartLabelsAndValues()
        {
            // Replaces the pie collection at the start of each load; ChartPointsBinding replaces
            // it again once the result is accepted.
            PointsCollection = new PointsCollection();
            ChartLabelsAndValue labelValue = new ChartLabelsAndValue();
            // Snapshot of the index at entry; the field can change while this method awaits if
            // another item is picked, though such a load is then discarded by the version check.
            int selectedIndex = _selectedListitemIndex;
            // d holds the current-year ratio and e the previous-year ratio; both are formatted
            // into the caption strings.
            decimal d=0;
            decimal e=0;
            try
            {
                // Each case pulls account balances through GetAccountDetailsList for the current
                // year and GetAccountDetailsListPY for the previous year, filtered by AccType and
                // sometimes AccClass, and sums Balance. An empty filter sums to 0.
                switch (_selectedListitemIndex)
                {
                    // Total assets against total liabilities for both years.
                    case 0:
                        labelValue.ChartLabel1 = "Assets";
                        labelValue.ChartLabel2 = "Liabilities";
                        IsPiChart = true;
                        // Each await issues a separate call to the data source, so the two sums of
                        // a pair come from two fetches.
                        labelValue.ChartValue1CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Assets).Sum(y => y.Balance);
                        labelValue.ChartValue2CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities).Sum(y => y.Balance);

                        // A zero denominator gives a fixed ratio of 1 instead of dividing by zero.
                        // Otherwise assets 150 and liabilities 100 give 1.5; Math.Round on
                        // decimals rounds half to even, so 1.005 becomes 1.00.
                        if (labelValue.ChartValue2CY == 0)
                            d = 1;
                        else
                            d = Math.Round(labelValue.ChartValue1CY / labelValue.ChartValue2CY ,2);

                        labelValue.RatioCY = $"Current Ratio : {d}";

                        // Same ratio for the previous year, from the PY balances.
                        labelValue.ChartValue1PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Assets).Sum(y => y.Balance);
                        labelValue.ChartValue2PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities).Sum(y => y.Balance);

                        if (labelValue.ChartValue2PY == 0)
                            e = 1;
                        else
                            e = Math.Round(labelValue.ChartValue1PY / labelValue.ChartValue2PY, 2);

                        labelValue.RatioPY = $"Current Ratio : {e}";
                        break;

                    // Like case 0, but assets are limited to classes numbered up to Receivable and
                    // liabilities exclude the OthreLiabilities class; this depends on the numeric
                    // order of the AccountsClass values.
                    case 1:
                        labelValue.ChartLabel1 = "Assets";
                        labelValue.ChartLabel2 = "Liabilities";
                        IsPiChart = true;
                        labelValue.ChartValue1CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Assets && a.AccClass <= (int)AccountsClass.Receivable).Sum(y => y.Balance);
                        labelValue.ChartValue2CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities && a.AccClass != (int)AccountsClass.OthreLiabilities).Sum(y => y.Balance);

                        if (labelValue.ChartValue2CY == 0)
                            d = 1;
                        else
                            d = Math.Round(labelValue.ChartValue1CY / labelValue.ChartValue2CY, 2);

                        labelValue.RatioCY = $"Current Ratio : {d}";

                        labelValue.ChartValue1PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Assets && a.AccClass <= (int)AccountsClass.Receivable).Sum(y => y.Balance);
                        labelValue.ChartValue2PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities && a.AccClass != (int)AccountsClass.OthreLiabilities).Sum(y => y.Balance);

                        if (labelValue.ChartValue2PY == 0)
                            e = 1;
                        else
                            e = Math.Round(labelValue.ChartValue1PY / labelValue.ChartValue2PY, 2);

                        labelValue.RatioPY = $"Current Ratio : {e}";
                        break;

                    // Receivable assets against Payable liabilities, with the same
                    // zero-denominator fallback of 1.
                    case 2:
                        labelValue.ChartLabel1 = "Receivable";
                        labelValue.ChartLabel2 = "Payable";
                        IsPiChart = true;
                        labelValue.ChartValue1CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Assets && a.AccClass == (int)AccountsClass.Receivable).Sum(y => y.Balance);
                        labelValue.ChartValue2CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities && a.AccClass == (int)AccountsClass.Payable).Sum(y => y.Balance);

                        if (labelValue.ChartValue2CY == 0)
                            d = 1;
                        else
                            d = Math.Round(labelValue.ChartValue1CY / labelValue.ChartValue2CY, 2);

                        labelValue.RatioCY = $"Current Ratio : {d}";

                        labelValue.ChartValue1PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Assets && a.AccClass == (int)AccountsClass.Receivable).Sum(y => y.Balance);
                        labelValue.ChartValue2PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities && a.AccClass == (int)AccountsClass.Payable).Sum(y => y.Balance);

                        if (labelValue.ChartValue2PY == 0)
                            e = 1;
                        else
                            e = Math.Round(labelValue.ChartValue1PY / labelValue.ChartValue2PY, 2);

                        labelValue.RatioPY = $"Current Ratio : {e}";
                        break;

                    // Income against expense shown as a margin percentage rather than a ratio.
                    case 3:
                        labelValue.ChartLabel1 = "Revenue";
                        labelValue.ChartLabel2 = "Expense";
                        IsPiChart = true;

                        labelValue.ChartValue1CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Income).Sum(y => y.Balance);
                        labelValue.ChartValue2CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Expense).Sum(y => y.Balance);

                        // Margin is (1 - expense / revenue) * 100, so revenue 200 and expense 150
                        // give 25 and the caption "Current Margin : 25 %". Zero revenue gives a
                        // fixed 100.
                        if (labelValue.ChartValue1CY == 0)
                            d = 100;
                        else
                            d = Math.Round(((1 - (labelValue.ChartValue2CY / labelValue.ChartValue1CY)) * 100), 2);

                        labelValue.RatioCY = $"Current Margin : {d} %";

                        labelValue.ChartValue1PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Income).Sum(y => y.Balance);
                        labelValue.ChartValue2PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Expense).Sum(y => y.Balance);

                        if (labelValue.ChartValue1PY == 0)
                            e = 100;
                        else
                            e = Math.Round(((1 - (labelValue.ChartValue2PY / labelValue.ChartValue1PY)) * 100), 2);

                        labelValue.RatioPY = $"Current Margin : {e} %";
                        break;

                    // Same margin as case 3, but revenue covers only the GrossSales and
                    // GrossPurchase classes and expense only SalesAdminExpenses and
                    // OtherAllowances.
                    case 4:
                        labelValue.ChartLabel1 = "Revenue";
                        labelValue.ChartLabel2 = "Expense";
                        IsPiChart = true;

                        labelValue.ChartValue1CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Income && (a.AccClass == (int)AccountsClass.GrossSales || a.AccClass == (int)AccountsClass.GrossPurchase)).Sum(y => y.Balance);
                        labelValue.ChartValue2CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Expense && (a.AccClass == (int)AccountsClass.SalesAdminExpenses || a.AccClass == (int)AccountsClass.OtherAllowances)).Sum(y => y.Balance);
                        if (labelValue.ChartValue1CY == 0)
                            d = 100;
                        else
                            d = Math.Round(((1 - (labelValue.ChartValue2CY / labelValue.ChartValue1CY)) * 100), 2);

                        labelValue.RatioCY = $"Current Margin : {d} %";

                        labelValue.ChartValue1PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Income && (a.AccClass == (int)AccountsClass.GrossSales || a.AccClass == (int)AccountsClass.GrossPurchase)).Sum(y => y.Balance);
                        labelValue.ChartValue2PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Expense && (a.AccClass == (int)AccountsClass.SalesAdminExpenses || a.AccClass == (int)AccountsClass.OtherAllowances)).Sum(y => y.Balance);
                        if (labelValue.ChartValue1PY == 0)
                            e = 100;
                        else
                            e = Math.Round(((1 - (labelValue.ChartValue2PY / labelValue.ChartValue1PY)) * 100), 2);

                        labelValue.RatioPY = $"Current Margin : {e} %";
                        break;

                    // Gross profit is operating revenue minus operating expense (the class subsets
                    // of case 4); net profit is all income minus all expense. Both are computed
                    // for each year.
                    case 5:
                        labelValue.ChartLabel1 = "Gross Profit";
                        labelValue.ChartLabel2 = "Nett Profit";
                        IsPiChart = true;

                        decimal decOpRev = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Income && (a.AccClass == (int)AccountsClass.GrossSales || a.AccClass == (int)AccountsClass.GrossPurchase)).Sum(y => y.Balance);
                        decimal decOpExp = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Expense && (a.AccClass == (int)AccountsClass.SalesAdminExpenses || a.AccClass == (int)AccountsClass.OtherAllowances)).Sum(y => y.Balance);
                        decimal decTotRev = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Income).Sum(y => y.Balance);
                        decimal decTotal = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Expense).Sum(y => y.Balance);
                        // For example operating revenue 100 and operating expense 20 give gross
                        // 80; total income 150 and total expense 110 give net 40.
                        decimal decGrossP = decOpRev - decOpExp;
                        decimal decNettP = decTotRev - decTotal;
                        labelValue.ChartValue1CY = decGrossP;
                        labelValue.ChartValue2CY = decNettP;

                        // The ratio is net over gross times 100; zero gross profit gives a fixed
                        // 1.
                        if (labelValue.ChartValue1CY == 0)
                            d = 1;
                        else
                        {
                            // With gross 80 and net 40 this yields 50, rounded to two places
                            // below.
                            d = labelValue.ChartValue2CY / labelValue.ChartValue1CY * 100;
                            d = Math.Round(d, 2);
                        }

                        labelValue.RatioCY = $"Current Ratio : {d}";


                        // The same gross and net calculation for the previous year, from the PY
                        // balances.
                        decimal decOpRevPV = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Income && (a.AccClass == (int)AccountsClass.GrossSales || a.AccClass == (int)AccountsClass.GrossPurchase)).Sum(y => y.Balance);
                        decimal decOpExpPV = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Expense && (a.AccClass == (int)AccountsClass.SalesAdminExpenses || a.AccClass == (int)AccountsClass.OtherAllowances)).Sum(y => y.Balance);
                        decimal decTotRevPV = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Income).Sum(y => y.Balance);
                        decimal decTotalPV = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Expense).Sum(y => y.Balance);
                        decimal decGrossPPV = decOpRevPV - decOpExpPV;
                        decimal decNettPPV = decTotRevPV - decTotalPV;
                        labelValue.ChartValue1PY = decGrossPPV;
                        labelValue.ChartValue2PY = decNettPPV;

                        if (labelValue.ChartValue1PY == 0)
                            e = 1;
                        else
                        {
                            e = labelValue.ChartValue2PY / labelValue.ChartValue1PY * 100;
                            e = Math.Round(e, 2);
                        }

                        labelValue.RatioPY = $"Current Ratio : {e}";
                        break;

                    // Payable balances against credit purchase invoices. The invoice side is
                    // summed from GetInvoiceDocP for documents with PaidBy equal to 0 whose
                    // JournalDate lies in the year window.
                    case 6:
                        labelValue.ChartLabel1 = "Payables";
                        labelValue.ChartLabel2 = "Credit Purchases";
                        IsPiChart = true;
                        labelValue.ChartValue1CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities && a.AccClass == (int)AccountsClass.Payable).Sum(y => y.Balance);
                        // The window bounds from mSysVariables are inclusive on both ends, and
                        // Total is summed rather than SubTotal.
                        labelValue.ChartValue2CY = (await _summarydb.GetInvoiceDocP()).ToList().Where(a => a.JournalDate >= mSysVariables.dteCurrentYearBegan && a.JournalDate <= mSysVariables.dteCurrentYearEnds && a.PaidBy == 0).Sum(y => y.Total);

                        if (labelValue.ChartValue2CY == 0)
                            d = 1;
                        else
                            d = Math.Round(labelValue.ChartValue1CY / labelValue.ChartValue2CY, 2);

                        labelValue.RatioCY = $"Current Ratio : {d}";

                        labelValue.ChartValue1PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities && a.AccClass == (int)AccountsClass.Payable).Sum(y => y.Balance);
                        // The previous-year window uses the dteLYStarted and dteLYEnded bounds
                        // while the balance side uses the PY account list.
                        labelValue.ChartValue2PY = (await _summarydb.GetInvoiceDocP()).ToList().Where(a => a.JournalDate >= mSysVariables.dteLYStarted && a.JournalDate <= mSysVariables.dteLYEnded && a.PaidBy == 0).Sum(y => y.Total);

                        if (labelValue.ChartValue2PY == 0)
                            e = 1;
                        else
                            e = Math.Round(labelValue.ChartValue1PY / labelValue.ChartValue2PY, 2);

                        labelValue.RatioPY = $"Current Ratio : {e}";
                        break;

                    // Mirror of case 6 for sales: Receivable balances against credit sales
                    // invoices from GetInvoiceDoc with PaidBy equal to 0.
                    case 7:
                        labelValue.ChartLabel1 = "Receivables";
                        labelValue.ChartLabel2 = "Credit Sales";
                        IsPiChart = true;
                        labelValue.ChartValue1CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Assets && a.AccClass == (int)AccountsClass.Receivable).Sum(y => y.Balance);
                        // Zero credit sales in the window leads to the fixed ratio of 1 just
                        // below.
                        labelValue.ChartValue2CY = (await _summarydb.GetInvoiceDoc()).ToList().Where(a => a.JournalDate >= mSysVariables.dteCurrentYearBegan && a.JournalDate <= mSysVariables.dteCurrentYearEnds && a.PaidBy == 0).Sum(y => y.Total);

                        if (labelValue.ChartValue2CY == 0)
                            d = 1;
                        else
                            d = Math.Round(labelValue.ChartValue1CY / labelValue.ChartValue2CY, 2);

                        labelValue.RatioCY = $"Current Ratio : {d}";

                        labelValue.ChartValue1PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Assets && a.AccClass == (int)AccountsClass.Receivable).Sum(y => y.Balance);
                        labelValue.ChartValue2PY = (await _summarydb.GetInvoiceDoc()).ToList().Where(a => a.JournalDate >= mSysVariables.dteLYStarted && a.JournalDate <= mSysVariables.dteLYEnded && a.PaidBy == 0).Sum(y => y.Total);

                        if (labelValue.ChartValue2PY == 0)
                            e = 1;
                        else
                            e = Math.Round(labelValue.ChartValue1PY / labelValue.ChartValue2PY, 2);

                        labelValue.RatioPY = $"Current Ratio : {e}";
                        break;

                    // Equity against liabilities, expressed as 1 minus liabilities over equity.
                    case 8:
                        labelValue.ChartLabel1 = "Equity";
                        labelValue.ChartLabel2 = "Liabilities";
                        IsPiChart = true;
                        labelValue.ChartValue1CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Equity).Sum(y => y.Balance);
                        labelValue.ChartValue2CY = (await _summarydb.GetAccountDetailsList()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities).Sum(y => y.Balance);

                        if (labelValue.ChartValue1CY == 0)
                            d = 1;
                        else
                        {
                            // Equity 200 and liabilities 50 give 1 - 0.25 = 0.75. Zero equity
                            // gives a fixed 1.
                            d = 1 - labelValue.ChartValue2CY / labelValue.ChartValue1CY;
                            d = Math.Round(d, 2);
                        }

                        labelValue.RatioCY = $"Current Ratio : {d}";

                        labelValue.ChartValue1PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Equity).Sum(y => y.Balance);
                        labelValue.ChartValue2PY = (await _summarydb.GetAccountDetailsListPY()).ToList().Where(a => a.AccType == (int)AccountType.Liabilities).Sum(y => y.Balance);

                        if (labelValue.ChartValue1PY == 0)
                            e = 1;
                        else
                        {
                            e = 1 - labelValue.ChartValue2PY / labelValue.ChartValue1PY;
                            e = Math.Round(e, 2);
                        }

                        labelValue.RatioPY = $"Current Ratio : {e}";
                        break;

                    // Monthly bar chart of invoice SubTotal sums per month for each year, leaving
                    // out entries flagged HistoryTrans. The labels set here do not reach the bar
                    // chart.
                    case 9:
                        labelValue.ChartLabel1 = "Equity";
                        labelValue.ChartLabel2 = "Liabilities";
                        IsPiChart = false;

                        // Groups by year and month. LINQ OrderBy is a stable sort, so sorting by
                        // Month and then again by Year yields year-major, month-minor order; for
                        // example 2-1, 1-2 and 1-1 end up as 1-1, 1-2, 2-1.
                        foreach (var item in (await _summarydb.GetInvoiceDoc()).ToList()
                            .Where(a => a.JournalDate >= mSysVariables.dteCurrentYearBegan && a.JournalDate <= mSysVariables.dteCurrentYearEnds && !a.HistoryTrans)
                            .GroupBy(x => new { Year = x.JournalDate.Year, Month = x.JournalDate.Month })
                            .Select(b => new
                            {
                                Month = b.Key.Month
                                ,
                                Year = b.Key.Year
                                ,
                                Total = b.Sum(p => p.SubTotal)
                            }).OrderBy(x => x.Month).OrderBy(x => x.Year))
                        {
                            
                            
                            // Current-year entries set only ChartValue1CY and leave ChartValue1PY
                            // at 0, which is what the filter in ChartPointsBinding relies on.
                            labelValue.barChartPoints.Add(new ChartLabelsAndValue
                            {
                                ChartLabel1 = item.Month.ToString(),
                                ChartValue1CY = Convert.ToDecimal(item.Total)
                            });
                            
                        }

                        // Same grouping for the previous year's window; these entries are added to
                        // the same barChartPoints list after the current-year ones.
                        foreach (var item in (await _summarydb.GetInvoiceDoc()).ToList()
                            .Where(a => a.JournalDate >= mSysVariables.dteLYStarted && a.JournalDate <= mSysVariables.dteLYEnded && !a.HistoryTrans)
                            .GroupBy(x => new { Year = x.JournalDate.Year, Month = x.JournalDate.Month })
                            .Select(b => new
                            {
                                Month = b.Key.Month
                                ,
                                Year = b.Key.Year
                                ,
                                Total = b.Sum(p => p.SubTotal)
                            }).OrderBy(x => x.Month).OrderBy(x => x.Year))
                        {


                            // Previous-year entries set only ChartValue1PY, so the current-year
                            // filter skips them.
                            labelValue.barChartPoints.Add(new ChartLabelsAndValue
                            {
                                ChartLabel1 = item.Month.ToString(),
                                ChartValue1PY = Convert.ToDecimal(item.Total)
                            });
                            
                        }
                        break;

                    // Items 10 and 11 chart the Profit column of the per-month summary rows, which
                    // the data source returns for the given index.
                    case 10:
                    case 11:
                        IsPiChart = false;
                        // The current-year query passes the field and the previous-year query
                        // passes the snapshot; they differ only if the selection changed during
                        // the first await.
                        foreach (var item in (await _summarydb.GetSummaryDetailDataCY(_selectedListitemIndex)).ToList())
                        {
                            labelValue.barChartPoints.Add(new ChartLabelsAndValue
                            {
                                ChartLabel1 = item.Month.ToString(),
                                ChartValue1CY = Convert.ToDecimal(item.Profit)
                            });
                        }

                        // Appended after the current-year months and told apart only by which
                        // value field is set.
                        foreach (var item in (await _summarydb.GetSummaryDetailDataPY(selectedIndex)).ToList())
                        {
                            labelValue.barChartPoints.Add(new ChartLabelsAndValue
                            {
                                ChartLabel1 = item.Month.ToString(),
                                ChartValue1PY = Convert.ToDecimal(item.Profit)
                            });
                        }
                        break;

                    // Items 12 to 14 chart the Expense column of the same per-month summary rows,
                    // with the index passed on so the data source can choose the rows.
                    case 12:
                    case 13:
                    case 14:
                        IsPiChart = false;
                        // The month is stored as its number in text form, the same label format as
                        // case 9.
                        foreach (var item in (await _summarydb.GetSummaryDetailDataCY(_selectedListitemIndex)).ToList())
                        {
                            labelValue.barChartPoints.Add(new ChartLabelsAndValue
                            {
                                ChartLabel1 = item.Month.ToString(),
                                ChartValue1CY = Convert.ToDecimal(item.Expense)
                            });
                        }

                        // Previous-year expense rows, stored in ChartValue1PY so the year filter
                        // in ChartPointsBinding can separate them.
                        foreach (var item in (await _summarydb.GetSummaryDetailDataPY(selectedIndex)).ToList())
                        {
                            labelValue.barChartPoints.Add(new ChartLabelsAndValue
                            {
                                ChartLabel1 = item.Month.ToString(),
                                ChartValue1PY = Convert.ToDecimal(item.Expense)
                            });
                        }
                        break;
                }
                
                
            }
            catch (Exception ex)
            {
                // Shows the error but does not rethrow, so the caller still receives the partly
                // filled result.
                ErrorDialog.ShowDialog(ex);
            }
            // Never null on any path shown here; for an index with no matching case it carries
            // only the defaults of a new ChartLabelsAndValue.
            return labelValue;
        }
    }
}
