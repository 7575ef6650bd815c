/*
 * Lists the contract billing types loaded from ContractBillingTypesDB and lets the user add, edit
 * or delete one. To add or edit, it builds a ContractBillTypeViewModel and passes it to the
 * handler of EventDlgtOpenContractBillTypeForm to show. If that handler returns true, the dialog's
 * values are copied onto an entity and saved through ContractBillingTypesDB. Repeat intervals are
 * stored as codes 1 to 5 and charge days as 1-based positions in the dialog's day list. That
 * translation is written out separately for loading and saving, so both places must change
 * together. A successful save, and any delete attempt that gets past the selection check, ends by
 * reloading the whole list through RefereshForm.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System.Windows.Forms;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using GalaSoft.MvvmLight.Command;

namespace Palladium.ViewModels.AccountsReceivable.Maintenance
{
    public class ContractBillingTypesViewModel : BaseViewModel
    {
        #region members       
        
        /// <summary>
        /// The row chosen in the list. The edit path writes the dialog's values onto this object
        /// itself before saving, and delete uses its ContBillType as the key.
        /// </summary>
        private ContractBillingTypesEntity _selectedContractBilling;
        private ContractBillingTypesDB _contractBillingTypesDB;
        private ObservableCollection<ContractBillingTypesEntity> _contractBillEntities;
        /// <summary>
        /// Used only by the add path, which replaces it with a new instance on every add.
        /// </summary>
        private ContractBillingTypesEntity _contractBillingTypesEntity;
        /// <summary>
        /// Used only to look up invoices that still carry a billing type before deleting it.
        /// </summary>
        private CommonAccessDB _commonAccessDB;

        /// <summary>
        /// The handler shows the dialog for the given view model and returns true to accept; false
        /// aborts without saving. With several subscribers, C# returns only the last handler's
        /// result.
        /// </summary>
        public delegate bool DlgtOpenForm(ContractBillTypeViewModel ContractBillTypeViewModel);                
        public event DlgtOpenForm EventDlgtOpenContractBillTypeForm;
        #endregion        

        #region properties

        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        public ObservableCollection<ContractBillingTypesEntity> ContractBillEntities
        {
            get { return _contractBillEntities; }
            set
            {
                _contractBillEntities = value;
                RaisePropertyChanged(() => ContractBillEntities);
            }
        }

        public ContractBillingTypesEntity SelectedContractBilling
        {
            get { return _selectedContractBilling; }
            set
            {
                _selectedContractBilling = value;
                RaisePropertyChanged(() => SelectedContractBilling);
            }
        }
        #endregion

        #region Construtors

        public ContractBillingTypesViewModel()
        {
            _contractBillingTypesDB = new ContractBillingTypesDB();
            _commonAccessDB = new CommonAccessDB();
            // A parameter of true opens an empty dialog to add a type; false opens the selected
            // row for editing.
            OpenAddFormCommand = new RelayCommand<bool>(NewForm);
            DeleteCommand = new RelayCommand(DeleteForm);

            // Not awaited, so ContractBillEntities may still be null when the constructor returns.
            RefereshForm();
        }

        #endregion

        #region methods

        /// <summary>
        /// This is async void, so callers cannot await it; failures inside the try blocks are shown
        /// through ErrorDialog instead of propagating.
        /// </summary>
        private async void NewForm(bool isNew)
        {
            if (isNew)
            {
                var contractBillTypeViewModel = new ContractBillTypeViewModel();                
                // Hides the contract message for a new entry; the edit path shows it.
                contractBillTypeViewModel.IsContractMessageVisible = false;
                
                try
                {
                    if (EventDlgtOpenContractBillTypeForm != null)
                    {
                        // With no subscriber, nothing is shown or saved. A false result leaves the
                        // dialog's values unused.
                        if (!EventDlgtOpenContractBillTypeForm(contractBillTypeViewModel))
                            return;

                        _contractBillingTypesEntity = new ContractBillingTypesEntity();

                        _contractBillingTypesEntity.ContBillType = contractBillTypeViewModel.ContractBillingType;
                        _contractBillingTypesEntity.ContBillTypeDesc = contractBillTypeViewModel.Description;
                        // Null and false both become false; only an explicit true is stored as
                        // true.
                        _contractBillingTypesEntity.IsInactive = contractBillTypeViewModel.IsInactiveChecked == true ? contractBillTypeViewModel.IsInactiveChecked : false;
                        _contractBillingTypesEntity.SystemDate = DateTime.Now;

                        // ChargeonFreq is fixed at 1, and the interval text becomes a code: Weekly
                        // 1, Monthly 2, Quarterly 3, 6 Monthly 4, Annually 5, anything else 0. The
                        // strings must match RepeatIntervalList exactly. When the option is
                        // unchecked, neither field is set here.
                        if (contractBillTypeViewModel.IsChargeIntervalChecked)
                        {
                            _contractBillingTypesEntity.ChargeonFreq = 1;
                            if (contractBillTypeViewModel.SelectedRepeatInterval == "Weekly")
                                _contractBillingTypesEntity.ChargeonFreqType = 1;
                            else if (contractBillTypeViewModel.SelectedRepeatInterval == "Monthly")
                                _contractBillingTypesEntity.ChargeonFreqType = 2;
                            else if (contractBillTypeViewModel.SelectedRepeatInterval == "Quarterly")
                                _contractBillingTypesEntity.ChargeonFreqType = 3;
                            else if (contractBillTypeViewModel.SelectedRepeatInterval == "6 Monthly")
                                _contractBillingTypesEntity.ChargeonFreqType = 4;
                            else if (contractBillTypeViewModel.SelectedRepeatInterval == "Annually")
                                _contractBillingTypesEntity.ChargeonFreqType = 5;
                            else
                                _contractBillingTypesEntity.ChargeonFreqType = 0;
                        }

                        _contractBillingTypesEntity.IsChargeImmediate = contractBillTypeViewModel.IsChargeImmediateChecked ? true : false;

                        // When no limit is chosen, the count is stored as 1 and the dialog's value
                        // is ignored.
                        if (contractBillTypeViewModel.IsLimitOccurrenceChecked)
                        {
                            _contractBillingTypesEntity.IsLimitOccurrence = true;
                            _contractBillingTypesEntity.LimitOccurrenceTimes = contractBillTypeViewModel.OccurrenceLimit;
                        }
                        else
                        {
                            _contractBillingTypesEntity.IsLimitOccurrence = false;
                            _contractBillingTypesEntity.LimitOccurrenceTimes = 1;
                        }

                        if (contractBillTypeViewModel.IsChargeDayChecked)
                        {
                            // The stored value is the position in the 29-entry day list plus one:
                            // "15" gives 15 and "Last Day of Month" gives 29. A value not in the
                            // list gives IndexOf -1, hence 0, which the edit path reads as no
                            // charge day.
                            _contractBillingTypesEntity.ChargeonDay = contractBillTypeViewModel.ChargeDayList.IndexOf(contractBillTypeViewModel.SelectedChargeDay) + 1;                            
                        }                        

                        // The list is reloaded only after the save completes; an exception skips
                        // the reload and is shown by ErrorDialog.
                        await _contractBillingTypesDB.SaveContractBill(_contractBillingTypesEntity);
                        
                        RefereshForm();
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            else
            {
                // Editing needs a selected row; without one, the call does nothing.
                if (SelectedContractBilling != null)
                {
                    var contractBillTypeViewModel = new ContractBillTypeViewModel();
                    contractBillTypeViewModel.IsContractMessageVisible = true;
                    // These start disabled; the steps below re-enable them when the stored row has
                    // an interval code or a limit.
                    contractBillTypeViewModel.IsRepeatIntervalEnabled = false;
                    contractBillTypeViewModel.IsOccurrenceLimitEnabled = false;
                    try
                    {
                        contractBillTypeViewModel.ContractBillingType = SelectedContractBilling.ContBillType;
                        contractBillTypeViewModel.Description = SelectedContractBilling.ContBillTypeDesc;
                        contractBillTypeViewModel.IsInactiveChecked = SelectedContractBilling.IsInactive;
                        // Setting CurrentDate also fills the StartDate text from the stored system
                        // date.
                        contractBillTypeViewModel.CurrentDate = SelectedContractBilling.SystemDate;


                        if (SelectedContractBilling.ChargeonDay != 0)
                        {
                            contractBillTypeViewModel.IsChargeDayChecked = true;
                            // Reverses the save mapping: a stored 29 selects element 28, "Last Day
                            // of Month". A value above 29 or below 1 makes ElementAt throw, and
                            // the catch shows the error.
                            contractBillTypeViewModel.SelectedChargeDay = contractBillTypeViewModel.ChargeDayList.ElementAt(SelectedContractBilling.ChargeonDay - 1);
                        }
                        else
                        {
                            contractBillTypeViewModel.IsChargeDayChecked = false;
                        }

                        // IsChargeIntervalChecked is already true from the dialog's constructor,
                        // so that assignment changes nothing. Setting SelectedRepeatInterval does
                        // matter: it runs after the charge-day step and resets IsChargeDayChecked
                        // to true only for Monthly. With code 0, "Weekly" stays selected but the
                        // interval list stays disabled.
                        if (SelectedContractBilling.ChargeonFreqType != 0)
                        {
                            contractBillTypeViewModel.IsChargeIntervalChecked = true;
                            contractBillTypeViewModel.IsRepeatIntervalEnabled = true;
                            if (SelectedContractBilling.ChargeonFreqType == 1)
                                contractBillTypeViewModel.SelectedRepeatInterval = "Weekly";
                            if (SelectedContractBilling.ChargeonFreqType == 2)
                                contractBillTypeViewModel.SelectedRepeatInterval = "Monthly";
                            if (SelectedContractBilling.ChargeonFreqType == 3)
                                contractBillTypeViewModel.SelectedRepeatInterval = "Quarterly";
                            if (SelectedContractBilling.ChargeonFreqType == 4)
                                contractBillTypeViewModel.SelectedRepeatInterval = "6 Monthly";
                            if (SelectedContractBilling.ChargeonFreqType == 5)
                                contractBillTypeViewModel.SelectedRepeatInterval = "Annually";
                            
                        }
                        
                        contractBillTypeViewModel.IsChargeImmediateChecked = SelectedContractBilling.IsChargeImmediate ? true : false;

                        // The IsLimitOccurrenceChecked setter already switches
                        // IsOccurrenceLimitEnabled on or off, overriding the disabled state set
                        // earlier.
                        if (SelectedContractBilling.IsLimitOccurrence)
                        {
                            contractBillTypeViewModel.IsLimitOccurrenceChecked = true;
                            contractBillTypeViewModel.IsOccurrenceLimitEnabled = true;
                            contractBillTypeViewModel.OccurrenceLimit = SelectedContractBilling.LimitOccurrenceTimes;
                        }
                        else
                        {
                            contractBillTypeViewModel.IsLimitOccurrenceChecked = false;
                            contractBillTypeViewModel.OccurrenceLimit = 1;
                        }

                        // Locks the code field while editing; delete looks rows up by this code.
                        contractBillTypeViewModel.IsContractBillingTypeEnabled = false;

                        if (EventDlgtOpenContractBillTypeForm != null)
                        {
                            // Values are copied back only after the handler returns true; on
                            // false, the selected entity is left untouched.
                            if (!EventDlgtOpenContractBillTypeForm(contractBillTypeViewModel))
                                return;
                            SelectedContractBilling.ContBillType = contractBillTypeViewModel.ContractBillingType;
                            SelectedContractBilling.ContBillTypeDesc = contractBillTypeViewModel.Description;
                            SelectedContractBilling.IsInactive = contractBillTypeViewModel.IsInactiveChecked;

                            // If the charge-day option ends up unchecked, the previously stored
                            // ChargeonDay is kept as is.
                            if (contractBillTypeViewModel.IsChargeDayChecked)
                            {
                                SelectedContractBilling.ChargeonDay = contractBillTypeViewModel.ChargeDayList.IndexOf(contractBillTypeViewModel.SelectedChargeDay) + 1;
                            }

                            // Same interval-to-code mapping as the add path; if the option is
                            // unchecked, the stored interval fields are kept.
                            if (contractBillTypeViewModel.IsChargeIntervalChecked)
                            {
                                SelectedContractBilling.ChargeonFreq = 1;
                                if (contractBillTypeViewModel.SelectedRepeatInterval == "Weekly")
                                    SelectedContractBilling.ChargeonFreqType = 1;
                                else if (contractBillTypeViewModel.SelectedRepeatInterval == "Monthly")
                                    SelectedContractBilling.ChargeonFreqType = 2;
                                else if (contractBillTypeViewModel.SelectedRepeatInterval == "Quarterly")
                                    SelectedContractBilling.ChargeonFreqType = 3;
                                else if (contractBillTypeViewModel.SelectedRepeatInterval == "6 Monthly")
                                    SelectedContractBilling.ChargeonFreqType = 4;
                                else if (contractBillTypeViewModel.SelectedRepeatInterval == "Annually")
                                    SelectedContractBilling.ChargeonFreqType = 5;
                                else
                                    SelectedContractBilling.ChargeonFreqType = 0;
                            }

                            SelectedContractBilling.IsChargeImmediate = contractBillTypeViewModel.IsChargeImmediateChecked ? true : false;

                            if (contractBillTypeViewModel.IsLimitOccurrenceChecked)
                            {
                                SelectedContractBilling.IsLimitOccurrence = true;
                                SelectedContractBilling.LimitOccurrenceTimes = contractBillTypeViewModel.OccurrenceLimit;
                            }
                            else
                            {
                                SelectedContractBilling.IsLimitOccurrence = false;
                                SelectedContractBilling.LimitOccurrenceTimes = 1;
                            }

                            // The entity in the list has already been changed at this point; if
                            // the save throws, those in-memory changes remain until the next
                            // reload.
                            await _contractBillingTypesDB.SaveContractBill(SelectedContractBilling);
                            RefereshForm();
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
        }

        private async void DeleteForm()
        {
            // With nothing selected, there is nothing to delete and no reload happens.
            if (SelectedContractBilling == null)
            {
                return;
            }

            try
            {
                // Answering No returns from inside the try, so the finally block still reloads the
                // list.
                if (MessageBox.Show(ExceptionMessage.DeleteDisposalReasonSingle,
                                        SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }

                var contractBillInvoiceEntity = new ContractBillInvoiceEntity();
                contractBillInvoiceEntity.ContBillType = SelectedContractBilling.ContBillType;
                
                // Finds invoices that carry this billing type. Copying into a List throws if the
                // search returns null, and that ends in the silent catch.
                var contractBillInvoiceEntityList = new List<ContractBillInvoiceEntity>(await _commonAccessDB.ContractBillInvoiceSearch(contractBillInvoiceEntity));
                // Any matching invoice blocks the delete and shows a message naming the type; the
                // list is still reloaded.
                if (contractBillInvoiceEntityList != null && contractBillInvoiceEntityList.Count > 0)
                {
                    MessageBox.Show(string.Format(SystemVariables.ContractBillingTypeNotRemoved, SelectedContractBilling.ContBillType));
                    return;
                }

                await _contractBillingTypesDB.ContractBillingDelete(SelectedContractBilling.ContBillType);
                
            }
            catch (Exception)
            {
                // Errors here are dropped without a message; the finally block still reloads.
                return;
            }
            finally
            {
                // Runs on every exit after the selection check: cancelled, blocked, deleted or
                // failed.
                RefereshForm();
            }
        }

        /// <summary>
        /// This is async void and none of its callers here can await it, so the reload finishes
        /// after the caller has moved on.
        /// </summary>
        private async void RefereshForm()
        {
            try
            {
                var contractBillingTypesEntityList = new List<ContractBillingTypesEntity>();
                var contractBillingTypes = await _contractBillingTypesDB.GetContractBillingType();
                // Replaces the collection rather than changing its items, so the
                // ContractBillEntities change notification fires and bindings pick up the new
                // list.
                ContractBillEntities = new ObservableCollection<ContractBillingTypesEntity>(contractBillingTypes);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
