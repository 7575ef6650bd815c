/*
 * Lets the user pick historical data to purge: account-history years checked in a list, plus
 * boolean category flags on ClearDataDisplayEntity that mostly apply to records on or before a
 * cutoff date. The constructor builds the repository from the given connection, wires the commands
 * and calls PageLoad. PageLoad sets the default and maximum cutoff and may start loading the
 * history list in the background. CheckAll and SetOKButtonEnable use reflection over the entity's
 * bool properties to decide whether OK is enabled. ClearData raises the progress events, runs each
 * selected deletion in a fixed order on a worker thread, and then raises eventCloseAddForm.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public class ClearDataViewModel : BaseViewModel
    {
        /// <summary>
        /// Raised by CloseAddForm after a successful ClearData or from CloseAddFormCommand; with no
        /// subscriber, closing does nothing.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;
        public ClearDataUserDB ClearDataUserdb;

        public RelayCommand CheckAllCommand { get; set; }
        public RelayCommand ClearDataCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand SetOKButtonEnableCommand { get; set; }


        private ObservableCollection<AcctHistEntity> _acctHistEntities { get; set; }
        public ObservableCollection<AcctHistEntity> AcctHistEntities
        {
            get { return _acctHistEntities; }
            set { _acctHistEntities = value; RaisePropertyChanged(() => AcctHistEntities); }
        }

        private ClearDataDisplayEntity _clearDataDisplayEntity { get; set; }
        public ClearDataDisplayEntity ClearDataDisplayEntity
        {
            get { return _clearDataDisplayEntity; }
            set { _clearDataDisplayEntity = value; RaisePropertyChanged(() => ClearDataDisplayEntity); }
        }

        /// <summary>
        /// Upper bound offered for the cutoff date. It is set once in PageLoad, and nothing in this
        /// class checks ClearOnBefore against it.
        /// </summary>
        private DateTime _clearOnBeforeMaximum { get; set; }
        public DateTime ClearOnBeforeMaximum
        {
            get { return _clearOnBeforeMaximum; }
            set { _clearOnBeforeMaximum = value; RaisePropertyChanged(() => ClearOnBeforeMaximum); }
        }

        private bool _isOKButtonEnabled { get; set; }
        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set { _isOKButtonEnabled = value; RaisePropertyChanged(() => IsOKButtonEnabled); }
        }

        /// <summary>
        /// Label built from the customer naming setting. For example, a setting of "Client" yields
        /// " Clients Without Sales (No Date Required)". No date is needed because ClearData's
        /// CustWithoutSales step calls DeleteCustWithoutSales without ClearOnBefore.
        /// </summary>
        public string CustomerWithoutSalesContet
        {
            get
            {
                return " " + SystemVariables.PL_NameCustomer + "s Without Sales (No Date Required)";
            }
        }


        /// <summary>
        /// ClearData invokes this event without a null check. It must have a subscriber before OK
        /// is used, or the call throws and the catch in ClearData shows the error instead of
        /// clearing.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Receives status text during ClearData. An empty string is sent when the work ends or
        /// fails, so handlers can treat "" as the signal to hide progress.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// The order matters here. ClearDataDisplayEntity must exist before PageLoad writes
        /// ClearOnBefore. AcctHistEntities starts empty so that SetOKButtonEnable can count rows
        /// before the asynchronous load replaces it.
        /// </summary>
        public ClearDataViewModel(SqlConnection conn)
        {
            ClearDataUserdb = new ClearDataUserDB(conn);
            ClearDataDisplayEntity = new ClearDataDisplayEntity();

            CheckAllCommand = new RelayCommand(CheckAll);
            ClearDataCommand = new RelayCommand(ClearData);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            SetOKButtonEnableCommand = new RelayCommand(SetOKButtonEnable);

            AcctHistEntities = new ObservableCollection<AcctHistEntity>();
            PageLoad();
        }

        public void PageLoad()
        {
            try
            {
                // Both the default cutoff and its maximum are one day before
                // mSysVariables.dteLYStarted, so the initial choice is the latest date allowed.
                ClearDataDisplayEntity.ClearOnBefore = mSysVariables.dteLYStarted.AddDays(-1);
                ClearOnBeforeMaximum = mSysVariables.dteLYStarted.AddDays(-1);
                
                // The history list is loaded only when PL_InstallKey is non-empty. Otherwise it
                // stays empty, and only the category flags can enable OK.
                if (mSysVariables.PL_InstallKey.Length > 0)
                {
                    GetAllAccountHistory();
                }
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This is async void, so PageLoad and the constructor return before the list is filled,
        /// and failures are reported only through the catch here. Assigning a new collection raises
        /// the property change, so bindings switch to the loaded rows.
        /// </summary>
        public async void GetAllAccountHistory()
        {
            try
            {
                IEnumerable<AcctHistEntity> acctHistEntities = await ClearDataUserdb.GetAllAccountHistory();
                this.AcctHistEntities = new ObservableCollection<AcctHistEntity>(acctHistEntities);
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sets every public bool property of the display entity to true, including one named
        /// ExchangeRate if it exists. History rows are left unchecked, and OK is then recomputed.
        /// </summary>
        public void CheckAll()
        {
            foreach (PropertyInfo PI in ClearDataDisplayEntity.GetType().GetProperties())
            {
                if (PI.PropertyType == typeof(Boolean))
                {
                    ClearDataDisplayEntity.GetType().GetProperty(PI.Name).SetValue(ClearDataDisplayEntity, true);
                }
            }

            SetOKButtonEnable();
        }

        /// <summary>
        /// OK is enabled when at least one bool property of the display entity is true or at least
        /// one history row is checked. A true ExchangeRate counts only when PL_MulticurrencyEnabled
        /// is set. For example, with only ExchangeRate true, multicurrency off and no rows checked,
        /// OK is disabled.
        /// </summary>
        public void SetOKButtonEnable()
        {
            Boolean IsBooleanPropertyChecked = false;

            foreach (PropertyInfo PI in ClearDataDisplayEntity.GetType().GetProperties())
            {
                // Properties are matched by type at run time, so a new bool added to
                // ClearDataDisplayEntity automatically counts toward enabling OK.
                if ((PI.PropertyType == typeof(Boolean)) && (Convert.ToBoolean(ClearDataDisplayEntity.GetType().GetProperty(PI.Name).GetValue(ClearDataDisplayEntity, null))))
                {
                    if (PI.Name == "ExchangeRate")
                    {
                        if(SystemVariables.PL_MulticurrencyEnabled)
                        { 
                            IsBooleanPropertyChecked = true;
                        }
                    }
                    else
                    {
                        IsBooleanPropertyChecked = true;
                    }
                }
            }

            int chkValue = AcctHistEntities.Count(a => a.IsChecked == true);
            // Here when any check box is check then we have to enabled OK button
            if (IsBooleanPropertyChecked == true || chkValue > 0)
            {
                IsOKButtonEnabled = true;
                return;
            }
            // Here when no single check box is checked then we have to disable OK button. 
            IsOKButtonEnabled = false;
            return;
        }

        /// <summary>
        /// Deletions run one at a time, each awaited before the next. History years come first,
        /// then the categories in the order written. Most steps pass ClearOnBefore; the
        /// customers-without-sales and items-without-sales steps take no date, and ExchangeRate
        /// triggers no step. If any step throws, the later steps are skipped, the form stays open
        /// and the error is shown.
        /// </summary>
        public async void ClearData()
        {
            try
            {
                EvenOpenProgressStatus();
                // Work runs on a thread-pool thread, so the progress handlers are invoked from
                // that thread rather than the UI thread.
                await Task.Run(async () =>
                {
                    // Takes a list of the checked rows before the loop, so the awaited deletes
                    // iterate over a fixed set instead of the bound collection.
                    List<AcctHistEntity> acctHistEntities = AcctHistEntities.Where(a => a.IsChecked == true).ToList();
                    foreach (AcctHistEntity acctHistEntity in acctHistEntities)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            // SystemVariables.HistoricalData is used as a format string, with the
                            // row's ToString as its only argument.
                            EventUpdateProgressStatus(string.Format(SystemVariables.HistoricalData, acctHistEntity.ToString()));
                        }
                        // Each checked history row is deleted by its YearID, with no date filter.
                        await ClearDataUserdb.DeleteAcccountHistory(acctHistEntity.YearID);
                    }

                    if (ClearDataDisplayEntity.BankRecon)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.BankRecon);
                        }
                        await ClearDataUserdb.DeleteBankReconData(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.InventoryTracking)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.InventoryTracking);
                        }
                        await ClearDataUserdb.DeleteInventoryTrackingData(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.VATDetail)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.VATDetail);
                        }
                        await ClearDataUserdb.DeleteTaxSummaryData(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.PaidInvandReceipts)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.PaidInvAndReceipts);
                        }
                        await ClearDataUserdb.DeleteSalesInvoiceAndReceipts(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.ClearedQUSORO)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.ClearedQUSORO);
                        }
                        await ClearDataUserdb.DeleteDocumentSalesModule(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.PaidInvandPayments)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.PaidInvAndPayments);
                        }
                        await ClearDataUserdb.DeletePurchaseAndPayment(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.ClearedPO)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.ClearedPO);
                        }
                        await ClearDataUserdb.DeletePurchaseModuleDocument(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.CustWithoutSales)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.CustWithoutSales);
                        }
                        // This step takes no cutoff, matching the "No Date Required" label.
                        await ClearDataUserdb.DeleteCustWithoutSales();
                    }

                    if (ClearDataDisplayEntity.InvAdj)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.InvAdjDoc);
                        }
                        await ClearDataUserdb.DeleteInvModuleDoc(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.InvAsm)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.InvAsmDoc);
                        }
                        await ClearDataUserdb.DeleteInvAssemblyDocument(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.InvTrf)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.InvTrfDoc);
                        }
                        await ClearDataUserdb.DeleteInvTrafDocument(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.ItemsWithoutSales)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.ItemsWithoutSales);
                        }
                        // Like the customer step, this one ignores the cutoff date.
                        await ClearDataUserdb.DeleteInvItemsWithoutSales();
                    }

                    if (ClearDataDisplayEntity.DepositSlips)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.DeptSlips);
                        }
                        await ClearDataUserdb.DeleteDepositSlips(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (ClearDataDisplayEntity.JEDocuments)
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(SystemVariables.JournalEntDoc);
                        }
                        await ClearDataUserdb.DeleteJournalEntryDoc(ClearDataDisplayEntity.ClearOnBefore);
                    }

                    if (EventUpdateProgressStatus != null)
                    {
                        // An empty status marks the end of the work.
                        EventUpdateProgressStatus("");
                    }
                });

                // Reached only when every step succeeded; the form closes after the awaited worker
                // task completes.
                this.CloseAddForm();
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Also clears the status after a failure. On success, handlers therefore receive
                // "" twice.
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
            }
        }

        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }
    }
}
