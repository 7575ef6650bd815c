/*
 * Backs a WPF screen that lists stored exchange rates for one chosen currency, edits single rates
 * in a dialog, and fetches today's rate from a remote service on demand or from a retry timer. The
 * constructor starts two independent async loads, the currency list and all stored rates. The
 * Currency setter re-filters the stored rates whenever it is assigned, so the grid ends up
 * matching the selected currency whichever load finishes first. Currency, ExchangeDate, Rate,
 * MinRate and MaxRate all write through to the one CurrencyExchangeEntity that add, edit and
 * auto-update persist. Dialogs open and close through events the view subscribes to. The
 * auto-update settings are edited directly on the chosen CurrencyEntity until
 * SaveAutoUpdateCurrencyRate stores them.
 */
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.PalladiumCurrencyExchangeService;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Threading;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;

namespace Palladium.ViewModels.ControlPanel
{
    public class ExchangeRatesViewModel : BaseViewModel
    {
        #region Variables

        /// <summary>
        /// The single working record behind the add/edit dialog and auto-update; the Currency,
        /// ExchangeDate, Rate, MinRate and MaxRate wrappers read and write this object, and it is
        /// passed as-is to the add and edit calls.
        /// </summary>
        private CurrencyExcEntity _currencyExcEntity;
        public CurrencyExcEntity CurrencyExchangeEntity
        {
            get { return _currencyExcEntity; }
            set
            {
                _currencyExcEntity = value;
                RaisePropertyChanged(() => CurrencyExchangeEntity);
            }
        }

        /// <summary>
        /// Every stored rate for all currencies, replaced wholesale by GetAllCurrencyExchangeRate;
        /// the grid shows the filtered copy below.
        /// </summary>
        private ObservableCollection<CurrencyExcEntity> _currencyExxRatesEntities;
        public ObservableCollection<CurrencyExcEntity> CurrencyExchageEntities
        {
            get { return _currencyExxRatesEntities; }
            set
            {
                _currencyExxRatesEntities = value;
                RaisePropertyChanged(() => CurrencyExchageEntities);
            }
        }

        /// <summary>
        /// The grid row picked by the user; OpenAddForm copies from it in edit mode and
        /// DeleteExchangeRate removes the row by its currency and date.
        /// </summary>
        private CurrencyExcEntity _selectedCurrencyExcEntity;
        public CurrencyExcEntity SelectedCurrencyExchangeEntity
        {
            get { return _selectedCurrencyExcEntity; }
            set
            {
                _selectedCurrencyExcEntity = value;
                RaisePropertyChanged(() => SelectedCurrencyExchangeEntity);
            }
        }

        /// <summary>
        /// The rows of the full list whose Currency equals the selected Currency, rebuilt as a new
        /// collection each time the selection or the full list changes.
        /// </summary>
        private ObservableCollection<CurrencyExcEntity> _selectedCurrencyExxRatesEntities;
        public ObservableCollection<CurrencyExcEntity> SelectedCurrencyExchageEntities
        {
            get { return _selectedCurrencyExxRatesEntities; }
            set
            {
                _selectedCurrencyExxRatesEntities = value;
                RaisePropertyChanged(() => SelectedCurrencyExchageEntities);
            }
        }

        /// <summary>
        /// Holds non-home currencies only, as filtered in GetCurrencies; OpenAutoUpdateForm looks
        /// up SelectedCurrency here by code.
        /// </summary>
        private ObservableCollection<CurrencyEntity> _currencyEntities;
        public ObservableCollection<CurrencyEntity> CurrencyEntities
        {
            get { return _currencyEntities; }
            set
            {
                _currencyEntities = value;
                RaisePropertyChanged(() => CurrencyEntities);
            }
        }

        /// <summary>
        /// Chooses edit over add in SaveCurrencyExchangeRate; it is a separate variable from
        /// OpenAddForm's parameter of the same name.
        /// </summary>
        public bool isEditMode;

        /// <summary>
        /// The currency whose auto-update schedule the dialog edits; the day, time, retry and
        /// interval wrappers below read and write it directly, so it must be set before they are
        /// bound (OpenAutoUpdateForm does so), and changes stay in memory until
        /// SaveAutoUpdateCurrencyRate.
        /// </summary>
        private CurrencyEntity _selectedCurrency;
        public CurrencyEntity SelectedCurrency
        {
            get { return _selectedCurrency; }
            set
            {
                _selectedCurrency = value;
                RaisePropertyChanged(() => SelectedCurrency);
            }
        }

        /// <summary>
        /// Each day-of-week flag changes the entity first, then notifies under its own name.
        /// </summary>
        public bool IsUpdateMon
        {
            get { return SelectedCurrency.IsUpdateMon; }
            set
            {
                SelectedCurrency.IsUpdateMon = value;
                RaisePropertyChanged(() => IsUpdateMon);
            }
        }

        public bool IsUpdateTue
        {
            get { return SelectedCurrency.IsUpdateTue; }
            set
            {
                SelectedCurrency.IsUpdateTue = value;
                RaisePropertyChanged(() => IsUpdateTue);
            }
        }

        public bool IsUpdateWed
        {
            get { return SelectedCurrency.IsUpdateWed; }
            set
            {
                SelectedCurrency.IsUpdateWed = value;
                RaisePropertyChanged(() => IsUpdateWed);
            }
        }

        public bool IsUpdateThu
        {
            get { return SelectedCurrency.IsUpdateThu; }
            set
            {
                SelectedCurrency.IsUpdateThu = value;
                RaisePropertyChanged(() => IsUpdateThu);
            }
        }

        public bool IsUpdateFri
        {
            get { return SelectedCurrency.IsUpdateFri; }
            set
            {
                SelectedCurrency.IsUpdateFri = value;
                RaisePropertyChanged(() => IsUpdateFri);
            }
        }

        public bool IsUpdateSat
        {
            get { return SelectedCurrency.IsUpdateSat; }
            set
            {
                SelectedCurrency.IsUpdateSat = value;
                RaisePropertyChanged(() => IsUpdateSat);
            }
        }

        public bool IsUpdateSun
        {
            get { return SelectedCurrency.IsUpdateSun; }
            set
            {
                SelectedCurrency.IsUpdateSun = value;
                RaisePropertyChanged(() => IsUpdateSun);
            }
        }

        /// <summary>
        /// Shown as TimeSpan text and parsed with TimeSpan.Parse, so "06:30" becomes 6 h 30 min and
        /// "1.02:00:00" one day two hours; a bad string leaves the stored time unchanged and parks
        /// the exception in _exConvertToTimespan instead of throwing from the binding.
        /// </summary>
        public string UpdateTime
        {
            get { return SelectedCurrency.UpdateTime.ToString(); }
            set
            {
                try
                {
                    // Clearing first lets a valid entry drop an error left by an earlier bad one;
                    // UpdateTime and Interval share this field, so the last of the two setters to
                    // run decides whether an error is pending.
                    _exConvertToTimespan = null;
                    SelectedCurrency.UpdateTime = TimeSpan.Parse(value);
                    RaisePropertyChanged(() => UpdateTime);
                }
                catch (Exception ex)
                {
                    _exConvertToTimespan = ex;
                }
            }
        }

        public bool IsErrorRetry
        {
            get { return SelectedCurrency.IsErrorRetry; }
            set
            {
                SelectedCurrency.IsErrorRetry = value;
                RaisePropertyChanged(() => IsErrorRetry);
            }
        }

        /// <summary>
        /// Upper bound on timer-driven retries, compared with attemptCounter in setupTimer's tick
        /// handler.
        /// </summary>
        public int Attempts
        {
            get { return SelectedCurrency.Attempts; }
            set
            {
                SelectedCurrency.Attempts = value;
                RaisePropertyChanged(() => Attempts);
            }
        }

        /// <summary>
        /// Retry spacing, parsed the same way as UpdateTime; setupTimer copies it into the timer
        /// only when the dialog opens, so later edits take effect after the dialog is reopened.
        /// </summary>
        public string Interval
        {
            get { return SelectedCurrency.Interval.ToString(); }
            set
            {
                try
                {
                    _exConvertToTimespan = null;
                    SelectedCurrency.Interval = TimeSpan.Parse(value);
                    RaisePropertyChanged(() => Interval);
                }
                catch (Exception ex)
                {
                    _exConvertToTimespan = ex;
                }
            }
        }

        /// <summary>
        /// Set from the server-running flag in RefreshAutoUpdate.
        /// </summary>
        private bool _enableAutoUpdate;
        public bool EnableAutoUpdate
        {
            get { return _enableAutoUpdate; }
            set
            {
                _enableAutoUpdate = value;
                RaisePropertyChanged(() => EnableAutoUpdate);
            }
        }

        /// <summary>
        /// Date of the row as it was when the edit dialog opened, passed with the edited entity to
        /// EditCurrencyExchange so the call receives the pre-edit date even if the user changed
        /// ExchangeDate.
        /// </summary>
        private DateTime oldExchangeDate;

        /// <summary>
        /// Writes through to the working entity and re-filters the grid; the notification name
        /// comes from the expression's member, "Currency", which matches this property.
        /// </summary>
        public String Currency
        {
            get { return CurrencyExchangeEntity.Currency; }
            set
            {
                CurrencyExchangeEntity.Currency = value;
                RaisePropertyChanged(() => CurrencyExchangeEntity.Currency);
                CurrencyChanged();
            }
        }

        public DateTime ExchangeDate
        {
            get { return CurrencyExchangeEntity.ExchangeDate; }
            set
            {
                CurrencyExchangeEntity.ExchangeDate = value;
                RaisePropertyChanged(() => CurrencyExchangeEntity.ExchangeDate);
            }
        }

        /// <summary>
        /// Every assignment, including those in OpenAddForm and AutoUpdateExchangeRateNow, runs
        /// RateChange and resets MinRate and MaxRate to a band around the new rate, so callers that
        /// want stored limits must assign them after Rate.
        /// </summary>
        public decimal Rate
        {
            get { return CurrencyExchangeEntity.Rate; }
            set
            {
                CurrencyExchangeEntity.Rate = value;
                RaisePropertyChanged(() => CurrencyExchangeEntity.Rate);
                RateChange();
            }
        }

        public decimal MinRate
        {
            get { return CurrencyExchangeEntity.MinRate; }
            set
            {
                CurrencyExchangeEntity.MinRate = value;
                RaisePropertyChanged(() => CurrencyExchangeEntity.MinRate);
            }
        }

        public decimal MaxRate
        {
            get { return CurrencyExchangeEntity.MaxRate; }
            set
            {
                CurrencyExchangeEntity.MaxRate = value;
                RaisePropertyChanged(() => CurrencyExchangeEntity.MaxRate);
            }
        }


        /// <summary>
        /// _currencyExcdb serves currencies and rates; _commonAccessDB is read only for the
        /// server-running flag.
        /// </summary>
        private CurrencyDB _currencyExcdb;
        private CommonAccessDB _commonAccessDB;

        #endregion

        #region Datagrid Event

        #region Add Form dialog box
        // Event to open Add Form
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

        // Event to close Add Form
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;


        // Event to open Auto Update Form
        public delegate void dlgtOpenAutoUpdateForm();
        public event dlgtOpenAutoUpdateForm eventOpenAutoUpdateForm;

        // Event to close Auto Update Form
        public delegate void dlgtCloseAutoUpdateForm();
        public event dlgtCloseAutoUpdateForm eventCloseAutoUpdateForm;
        #endregion



        #endregion

        #region Commands
        // Commands for open form
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }

        public RelayCommand OpenAutoUpdateFormCommand { get; set; }
        public RelayCommand CloseAutoUpdateFormCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }

        /// <summary>
        /// The bool says whether to ask the user for confirmation before deleting.
        /// </summary>
        public RelayCommand<bool> DeleteCommand { get; set; }
        public RelayCommand AutoUpdateNowCommand { get; set; }
        public RelayCommand RateChangeCommand { get; set; }
        public RelayCommand SaveAutoUpdateCurrencyRateCommand { get; set; }

        #endregion

        #region Constructure
        public ExchangeRatesViewModel()
        {
            _currencyExcdb = new CurrencyDB();
            _commonAccessDB = new CommonAccessDB();
            CurrencyExchangeEntity = new CurrencyExcEntity();

            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);

            OpenAutoUpdateFormCommand = new RelayCommand(OpenAutoUpdateForm);
            CloseAutoUpdateFormCommand = new RelayCommand(CloseAutoUpdateForm);
            SaveCommand = new RelayCommand(SaveCurrencyExchangeRate);
            DeleteCommand = new RelayCommand<bool>(DeleteExchangeRate);

            AutoUpdateNowCommand = new RelayCommand(AutoUpdateExchangeRateNow);
            SaveAutoUpdateCurrencyRateCommand = new RelayCommand(SaveAutoUpdateCurrencyRate);


            // Applies TLS 1.2 to the whole process, not only to this view model, before any
            // service call is made.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
            // Both loads are async void and are not awaited, so they can finish in either order:
            // if currencies land first, the later rate load filters by that code; if rates land
            // first, the currency load then overwrites Currency and re-filters.
            GetCurrencies();
            GetAllCurrencyExchangeRate();
        }

        #endregion


        public void OpenAddForm(bool isEditMode)
        {
            // Nothing can be added or edited until a currency is selected.
            if (String.IsNullOrEmpty(Currency))
                return;

            if (isEditMode)
            {
                if (SelectedCurrencyExchangeEntity == null)
                {
                    return;
                }
                // The chained assignment also records the original date in oldExchangeDate for the
                // later edit call.
                ExchangeDate = oldExchangeDate = SelectedCurrencyExchangeEntity.ExchangeDate;
                // Rate goes before MinRate and MaxRate because its setter derives both; the stored
                // limits then overwrite the derived band.
                Rate = SelectedCurrencyExchangeEntity.Rate;
                MinRate = SelectedCurrencyExchangeEntity.MinRate;
                MaxRate = SelectedCurrencyExchangeEntity.MaxRate;
            }
            else
            {
                ExchangeDate= mSysVariables.dteSessionDate;
                // Rate = 1 first yields a band of 0.95 to 1.05 through RateChange; the next two
                // lines then narrow it to exactly 1.
                Rate = 1;
                MaxRate = 1;
                MinRate = 1;
            }
            if (eventOpenAddForm != null)
            {
                eventOpenAddForm(isEditMode);
            }
        }

        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        /// <summary>
        /// Looks up the CurrencyEntity for the current code (null if none matches), clears any
        /// parse error left from last time, and builds a fresh, stopped retry timer from that
        /// currency's Interval before the view opens the dialog.
        /// </summary>
        public void OpenAutoUpdateForm()
        {
            SelectedCurrency = CurrencyEntities.Where(c => c.CurrencyCode == Currency).FirstOrDefault();
            _exConvertToTimespan = null;
            setupTimer();
            if (eventOpenAutoUpdateForm != null)
            {
                eventOpenAutoUpdateForm();
            }
        }

        public void CloseAutoUpdateForm()
        {
            if (eventCloseAutoUpdateForm != null)
            {
                eventCloseAutoUpdateForm();
            }
        }

        /// <summary>
        /// Reloads every stored rate and rebuilds the filtered list. While Currency is still null,
        /// the first loaded row's currency is adopted, which also fires CurrencyChanged. An empty
        /// store gives an empty filtered list, not null. Callers after save, delete and auto-update
        /// do not wait for it to finish.
        /// </summary>
        public async void GetAllCurrencyExchangeRate()
        {
            try
            {
                IEnumerable<CurrencyExcEntity> lstCurxRates = await _currencyExcdb.GetCurrencyExchangeList();
                CurrencyExchageEntities = new ObservableCollection<CurrencyExcEntity>(lstCurxRates);


                if (CurrencyExchageEntities.Any())
                {
                    if (Currency == null)
                    {
                        Currency = CurrencyExchageEntities.FirstOrDefault().Currency;
                    }
                    SelectedCurrencyExchageEntities = new ObservableCollection<CurrencyExcEntity>(CurrencyExchageEntities.Where(e => e.Currency == Currency));
                }
                else
                {
                    SelectedCurrencyExchageEntities = new ObservableCollection<CurrencyExcEntity>();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Persists the working entity, then closes the dialog and reloads; an exception skips
        /// both, so the dialog stays open with its values.
        /// </summary>
        private async void SaveCurrencyExchangeRate()
        {
            try
            {
                if (isEditMode)
                {
                    await _currencyExcdb.EditCurrencyExchange(CurrencyExchangeEntity, oldExchangeDate);
                }
                else
                {
                    await _currencyExcdb.AddCurrencyExchange(CurrencyExchangeEntity);
                }
                CloseAddForm();
                GetAllCurrencyExchangeRate();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the selected row by its currency and exchange date. With isKeyPressed true the
        /// user is asked first and only a No answer stops the delete; with false the delete runs
        /// straight away.
        /// </summary>
        private async void DeleteExchangeRate(bool isKeyPressed = false)
        {
            try
            {
                if (String.IsNullOrEmpty(Currency) || SelectedCurrencyExchangeEntity == null)
                {
                    return;
                }

                if (isKeyPressed)
                {
                    MessageBoxResult result = MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (result == MessageBoxResult.No)
                    {
                        return;
                    }
                }
                if (SelectedCurrencyExchangeEntity != null)
                {
                    await _currencyExcdb.DeleteCurrencyExchange(SelectedCurrencyExchangeEntity.Currency, SelectedCurrencyExchangeEntity.ExchangeDate);
                    GetAllCurrencyExchangeRate();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fetches today's rate for the selected currency against the home currency and saves it,
        /// adding a row or editing the one already stored for today. A service failure is shown and
        /// flagged rather than thrown, so the flow still decides on a retry and reloads.
        /// </summary>
        public async void AutoUpdateExchangeRateNow()
        {
            try
            {
                bool hasError = false;
                // Today's date with no time part is the date checked and saved below.
                ExchangeDate = DateTime.Today;

                try
                {
                    ProcessingClient cxrClient = new ProcessingClient();
                    // Assigning Rate runs RateChange: a returned 0 or negative value becomes
                    // 0.000001, which fails the > 0.000001 test below and routes to the retry
                    // branch, while a value of 1.2 gives limits 1.14 and 1.26.
                    Rate = Convert.ToDecimal(cxrClient.GetExchangeRateByDate(Currency, SystemVariables.PL_HomeCurrencyCode, DateTime.Now));
                    cxrClient.Close();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                    hasError = true;
                }
                if (CurrencyExchangeEntity.Rate > 0.000001m && !hasError)
                {
                    // Whether a row exists for this currency and today is checked against the last
                    // loaded list, which decides between edit and add.
                    if (CurrencyExchageEntities.Any(c => c.Currency == Currency && c.ExchangeDate == ExchangeDate))
                    {
                        await _currencyExcdb.EditCurrencyExchange(CurrencyExchangeEntity, ExchangeDate);
                    }
                    else
                    {
                        await _currencyExcdb.AddCurrencyExchange(CurrencyExchangeEntity);
                    }
                    // A successful fetch stops any pending retries.
                    if (_exchangeRateTimer != null)
                    {
                        _exchangeRateTimer.IsEnabled = false;
                        _exchangeRateTimer.Stop();
                    }
                }
                else if (CurrencyExchangeEntity.Rate <= 0.000001m || hasError)
                {
                    // Retries are scheduled only when the currency allows them and the dialog has
                    // built a timer; the tick handler in setupTimer limits how many run.
                    if (SelectedCurrency.IsErrorRetry && _exchangeRateTimer != null)
                    {
                        _exchangeRateTimer.Start();
                    }
                }

                GetAllCurrencyExchangeRate();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// A pending parse error from UpdateTime or Interval is rethrown so the dialog reports it
        /// and nothing is saved; otherwise the edited SelectedCurrency is stored and the dialog
        /// closed.
        /// </summary>
        public async void SaveAutoUpdateCurrencyRate()
        {
            try
            {
                if (_exConvertToTimespan != null)
                {
                    throw _exConvertToTimespan;
                }

                await _currencyExcdb.EditCurrencyAutoUpdate(SelectedCurrency);
                CloseAutoUpdateForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads currencies, keeps only non-home ones and selects the first, which re-filters the
        /// grid through the Currency setter, then refreshes the auto-update flag. With no non-home
        /// currency, Currency keeps its value and RefreshAutoUpdate is not called.
        /// </summary>
        public async void GetCurrencies()
        {
            try
            {
                IEnumerable<CurrencyEntity> lstCurx = await _currencyExcdb.GetCurrencyList();
                CurrencyEntities = new ObservableCollection<CurrencyEntity>(lstCurx);
                CurrencyEntities = new ObservableCollection<CurrencyEntity>(CurrencyEntities.Where(x => !x.IsHomeCurrency));

                if (CurrencyEntities.Count > 0)
                {
                    Currency = CurrencyEntities.FirstOrDefault().CurrencyCode;
                    RefreshAutoUpdate();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }


        }

        /// <summary>
        /// Copies the first version row's IsServerRunning into EnableAutoUpdate, but only while a
        /// currency is selected; an empty version result makes FirstOrDefault return null, and the
        /// resulting exception goes to ErrorDialog.
        /// </summary>
        public async void RefreshAutoUpdate()
        {
            try
            {
                var versionEntity = await _commonAccessDB.GetVersionData();
                bool value = versionEntity.FirstOrDefault().IsServerRunning;
                if (!string.IsNullOrEmpty(Currency))
                {
                    EnableAutoUpdate = value;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Holds the last failed TimeSpan parse, if any, until SaveAutoUpdateCurrencyRate reports
        /// it.
        /// </summary>
        Exception _exConvertToTimespan;
        /// <summary>
        /// Drives retries of AutoUpdateExchangeRateNow; replaced in setupTimer and set to null when
        /// its attempts run out.
        /// </summary>
        DispatcherTimer _exchangeRateTimer;
        /// <summary>
        /// setupTimer does not reset it, so the count spans every timer this view model creates.
        /// </summary>
        int attemptCounter;
        #region Manual Update
        /// <summary>
        /// Derives a ±5% band rounded to six decimals, e.g. Rate 2.5 gives 2.375 and 2.625. A zero
        /// or negative rate is replaced by 0.000001; that assignment re-enters this method and
        /// computes a band, which the next two lines then override with 0.000001 and 0.5.
        /// </summary>
        public void RateChange()
        {
            if (Rate <= 0)
            {
                Rate = 0.000001m;
                MinRate = 0.000001m;
                MaxRate = 0.5m;
            }
            else
            {
                MinRate = Math.Round((Rate * 0.95m), 6);
                MaxRate = Math.Round((Rate * 1.05m), 6);
            }

        }
        #endregion

        /// <summary>
        /// Rebuilds the filtered list from the full list; before the first rate load the full list
        /// is null and nothing happens.
        /// </summary>
        public void CurrencyChanged()
        {
            if (CurrencyExchageEntities != null)
            {
                SelectedCurrencyExchageEntities = new ObservableCollection<CurrencyExcEntity>(
                    CurrencyExchageEntities.Where(e => e.Currency == Currency));
            }
        }

        /// <summary>
        /// True when MinRate &lt;= Rate &lt;= MaxRate: limits 0.95 and 1.05 pass a Rate of 1.00 but
        /// fail a Rate of 1.10.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                if (MinRate > Rate || Rate > MaxRate)
                    return false;
                else
                    return true;
            }
        }

        /// <summary>
        /// Each lookup by column name raises a change for IsValidSave and returns no error text, so
        /// every validation pass also refreshes whatever binds to IsValidSave.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged(() => IsValidSave);
                return string.Empty;
            }
        }

        /// <summary>
        /// Replaces any earlier timer with a new, stopped one at SelectedCurrency.Interval;
        /// AutoUpdateExchangeRateNow starts it after a failed fetch.
        /// </summary>
        private void setupTimer()
        {

            if (_exchangeRateTimer != null)
            {
                _exchangeRateTimer.Stop();
                _exchangeRateTimer.IsEnabled = false;
                _exchangeRateTimer = null;
            }
            _exchangeRateTimer = new DispatcherTimer();
            _exchangeRateTimer.Interval = SelectedCurrency.Interval;
            _exchangeRateTimer.Tick += new EventHandler((s, e) =>
            {
                // With Attempts 3 and the counter at 0, ticks one to three each run an update and
                // count up; the fourth tick stops the timer and drops it, so later failures cannot
                // restart it until setupTimer runs again.
                if (attemptCounter < SelectedCurrency.Attempts)
                {
                    AutoUpdateExchangeRateNow();
                    attemptCounter++;
                }
                else
                {
                    _exchangeRateTimer.Stop();
                    _exchangeRateTimer.IsEnabled = false;
                    _exchangeRateTimer = null;
                }
            });
        }

    }
}
