/*
 * Holds the state of the dialog that adds or edits one contract billing type: code, description,
 * inactive flag, repeat interval, charge day, immediate charging and an occurrence limit. The
 * setters chain into each other. Checking the interval option selects "Weekly", and the chosen
 * interval decides whether the charge-day controls show. Editing the code or description re-runs
 * the OK-button validation. The constructor fills the interval list before any interval setter
 * runs, because SelectedRepeatInterval reads that list by index. The dialog reports its outcome
 * only by raising EventContractBillType through ContractTypeCommand, and the owner then reads the
 * properties.
 */
using Newtonsoft.Json;
using Palladium.CustomControls;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using GalaSoft.MvvmLight.Command;

namespace Palladium.ViewModels.AccountsReceivable.Maintenance
{
    public class ContractBillTypeViewModel:BaseViewModel
    {
        #region members
        
        /// <summary>
        /// Signature of the close notification; isOk carries the flag passed to ContractType, which
        /// is false when ContractType is called with no argument.
        /// </summary>
        public delegate void DlgtContractBillType(bool isOk);               
        /// <summary>
        /// Raised only by ContractType; it is the one way this view model signals that the dialog
        /// was confirmed or dismissed.
        /// </summary>
        public event DlgtContractBillType EventContractBillType;

        private bool _isRepeatIntervalEnabled;
        private bool _isChargeIntervalChecked;
        private bool _isChargeDayChecked;
        private bool _isChargeImmediateChecked;
        private bool _isLimitOccurrenceChecked;
        private bool _isOccurrenceLimitEnabled;
        private bool _isChargesIntervalVisible;
        private bool _isTextEditTableOccurrence;
        /// <summary>
        /// Starts true; ContractBillingTypesViewModel sets it false for a new entry and true when
        /// editing.
        /// </summary>
        private bool _isContractMessageVisible = true;
        private string _selectedChargeDay;
        private string _contractBillingType;
        private string _description;
        /// <summary>
        /// Nullable and starts at false rather than null; the add path in
        /// ContractBillingTypesViewModel stores null as false.
        /// </summary>
        private bool? _isInactiveChecked = false;
        private bool _isContractBillingTypeEnabled = true;
        private string _selectedRepeatInterval;
        private List<string> _repeatIntervalList;
        private DateTime? _currentDate;
        private string _startDate;
        private ObservableCollection<string> _chargeDayList;
        private ObservableCollection<string> _chargeDayList1;
        /// <summary>
        /// Starts true, but the constructor's Validation call turns it false because code and
        /// description are still null at that point.
        /// </summary>
        bool _isOkEnabled = true;
        /// <summary>
        /// Starts at 1, the same count ContractBillingTypesViewModel stores when no limit is set.
        /// </summary>
        int _occurrenceLimit = 1;

        #endregion

        #region properties
        
        public bool IsContractMessageVisible
        {
            get { return _isContractMessageVisible; }
            set
            {
                _isContractMessageVisible = value;
                RaisePropertyChanged(() => IsContractMessageVisible);
            }
        }
        
        public bool IsRepeatIntervalEnabled
        {
            get { return _isRepeatIntervalEnabled; }
            set
            {
                _isRepeatIntervalEnabled = value;
                RaisePropertyChanged(() => IsRepeatIntervalEnabled);
            }
        }

        public bool? IsInactiveChecked
        {
            get { return _isInactiveChecked; }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged(() => IsInactiveChecked);
            }
        }

        public bool IsChargeIntervalChecked
        {
            get { return _isChargeIntervalChecked; }
            set
            {
                // The equality guard matters: the constructor already sets this to true, so
                // setting true again from the edit path does nothing and does not reset the
                // interval to Weekly.
                if (_isChargeIntervalChecked == value)
                    return;
                
                _isChargeIntervalChecked = value;
                RaisePropertyChanged(() => IsChargeIntervalChecked);
                // Any real change, including unchecking, enables the interval list and resets the
                // selection to "Weekly". Through SelectedRepeatInterval, that in turn unchecks and
                // hides the charge-day options.
                IsRepeatIntervalEnabled = true;
                SelectedRepeatInterval = "Weekly";
            }
        }

        public bool IsChargeDayChecked
        {
            get
            {
                return _isChargeDayChecked;
            }
            set
            {
                _isChargeDayChecked = value;
                RaisePropertyChanged(() => IsChargeDayChecked);
            }
        }
        public bool IsChargeImmediateChecked
        {
            get
            {
                return _isChargeImmediateChecked;
            }
            set
            {
                _isChargeImmediateChecked = value;
                RaisePropertyChanged(() => IsChargeImmediateChecked);
            }
        }
        public bool IsLimitOccurrenceChecked
        {
            get
            {
                return _isLimitOccurrenceChecked;
            }
            set
            {
                _isLimitOccurrenceChecked = value;
                // Checking enables the count box and unchecking disables it;
                // IsTextEditTableOccurrence is reset to false either way.
                IsOccurrenceLimitEnabled = _isLimitOccurrenceChecked ? true : false;
                IsTextEditTableOccurrence = false;

                RaisePropertyChanged(() => IsLimitOccurrenceChecked);
            }
        }
        public bool IsOccurrenceLimitEnabled
        {
            get
            {
                return _isOccurrenceLimitEnabled;
            }
            set
            {
                _isOccurrenceLimitEnabled = value;
                RaisePropertyChanged(() => IsOccurrenceLimitEnabled);
            }
        }

        public bool IsContractBillingTypeEnabled
        {
            get { return _isContractBillingTypeEnabled; }
            set
            {
                _isContractBillingTypeEnabled = value;
                RaisePropertyChanged(() => IsContractBillingTypeEnabled);
            }
        }

        public bool IsOkEnabled
        {
            get { return _isOkEnabled; }
            set
            {
                _isOkEnabled = value;
                RaisePropertyChanged(() => IsOkEnabled);
            }
        }

        public bool IsChargesIntervalVisible
        {
            get { return _isChargesIntervalVisible; }
            set
            {
                _isChargesIntervalVisible = value;
                RaisePropertyChanged(() => IsChargesIntervalVisible);
            }
        }

        public bool IsTextEditTableOccurrence
        {
            get { return _isTextEditTableOccurrence; }
            set
            {
                _isTextEditTableOccurrence = value;
                RaisePropertyChanged(() => IsTextEditTableOccurrence);
            }
        }

        public string SelectedChargeDay
        {
            get { return _selectedChargeDay; }
            set
            {
                _selectedChargeDay = value;
                RaisePropertyChanged(() => SelectedChargeDay);
            }
        }        

        public string ContractBillingType
        {
            get { return _contractBillingType; }
            set
            {
                _contractBillingType = value;
                RaisePropertyChanged(() => ContractBillingType);
                // Every change re-runs Validation, so the OK button follows whether both code and
                // description are filled.
                Validation();
            }
        }

        public string Description
        {
            get { return _description; }
            set
            {
                _description = value;
                RaisePropertyChanged(() => Description);
                Validation();
            }
        }

        public string SelectedRepeatInterval
        {
            get { return _selectedRepeatInterval; }
            set
            {
                _selectedRepeatInterval = value;
                RaisePropertyChanged(() => SelectedRepeatInterval);

                // With the constructor's list, index 1 is "Monthly", so only a monthly interval
                // checks and shows the charge-day controls; "Quarterly", for example, sets both
                // false. RepeatIntervalList must already be assigned or ElementAt throws.
                if (SelectedRepeatInterval == RepeatIntervalList.ElementAt(1))
                {
                    IsChargeDayChecked = true;
                    IsChargesIntervalVisible = true;
                }
                else
                {
                    IsChargeDayChecked = false;
                    IsChargesIntervalVisible = false;
                }                    
                
            }
        }

        public List<string> RepeatIntervalList
        {
            get { return _repeatIntervalList; }
            set
            {
                _repeatIntervalList = value;
                RaisePropertyChanged(() => RepeatIntervalList);
            }
        }

        public int OccurrenceLimit
        {
            get { return _occurrenceLimit; }
            set
            {
                _occurrenceLimit = value;
                RaisePropertyChanged(() => OccurrenceLimit);
            }
        }

        public ObservableCollection<string> ChargeDayList
        {
            get { return _chargeDayList; }
            set
            {
                _chargeDayList = value;
                RaisePropertyChanged(() => ChargeDayList);
            }
        }
        public ObservableCollection<string> ChargeDayList1
        {
            get { return _chargeDayList1; }
            set
            {
                _chargeDayList1 = value;
                RaisePropertyChanged(() => ChargeDayList1);
            }
        }

        public DateTime? CurrentDate
        {
            get { return _currentDate; }
            set
            {
                _currentDate = value;
                // Writes the text field directly, so only CurrentDate raises a notification. A
                // null date gives a single space; otherwise the text is the short-date pattern of
                // the current culture.
                _startDate = _currentDate == null ? " " : _currentDate.Value.ToString("d");
                RaisePropertyChanged(() => CurrentDate);
            }
        }

        public string StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public RelayCommand<bool> ContractTypeCommand { get; set; }

        #endregion

        #region constructors

        public ContractBillTypeViewModel()
        {
            // Routes the command's bool parameter to ContractType as the OK/cancel flag.
            ContractTypeCommand = new RelayCommand<bool>(ContractType);                        
            // Must come before IsChargeIntervalChecked is set below, because that setter selects
            // "Weekly" and SelectedRepeatInterval then indexes this list.
            RepeatIntervalList = new List<string>() { "Weekly","Monthly" ,"Quarterly","6 Monthly","Annually" };
            ChargeDayList1 = new ObservableCollection<string>();
            ChargeDays();
            // Moves the flag from false to true, so the interval list is enabled, "Weekly" is
            // selected and the charge-day controls stay hidden.
            IsChargeIntervalChecked = true;
            // Code and description are still null, so OK starts disabled.
            Validation();
        }

        #endregion

        #region methods

        private void Validation()
        {
            // OK is enabled only when both the code and the description are non-null and
            // non-empty; whitespace-only text counts as filled.
            IsOkEnabled = ( string.IsNullOrEmpty( ContractBillingType) ||
                string.IsNullOrEmpty(Description) ) ? false : true;
        }

        private void ChargeDays()
        {
            if (ChargeDayList != null)
            {
                ChargeDayList.Clear();
            }
            ChargeDayList = new ObservableCollection<string>();
            // Builds the 28 numeric days "1" to "28", then adds a 29th entry. The list view model
            // stores IndexOf + 1, so "1" maps to 1 and "Last Day of Month" to 29.
            for (int day = 1; day < 29; day++) 
            {
                ChargeDayList.Add(day.ToString());
            }

            ChargeDayList.Add("Last Day of Month");
            SelectedChargeDay = "1";            
            // ChargeDayList1 refers to the same collection, not a copy, so both bindings see the
            // same items.
            ChargeDayList1 = ChargeDayList;
        }


        public void ContractType(bool isOK = false)
        {
            // With no subscriber, calling this has no effect.
            if (EventContractBillType != null)
            {
                EventContractBillType(isOK);
            }
        }

        #endregion
    }
}
