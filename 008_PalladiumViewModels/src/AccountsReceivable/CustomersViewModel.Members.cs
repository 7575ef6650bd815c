using System;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// The names the terms, currency and tender type handlers read and set: the selections of the
    /// combos by their text, and what the handlers work out from the chosen term and currency.
    /// </summary>
    public partial class CustomersViewModel
    {
        /// <summary>The selected currency's code; setting it selects that currency without running the change handler again.</summary>
        private string SelectedCurrencyText
        {
            get { return SelectedCurrencyCombo != null ? SelectedCurrencyCombo.CurrencyCode : string.Empty; }
            set { _selectedCurrencyCombo = AllCurrency != null ? AllCurrency.FirstOrDefault(x => x.CurrencyCode == value) : null; RaisePropertyChanged(() => SelectedCurrencyCombo); }
        }

        /// <summary>The selected payment term's name.</summary>
        private string SelectedPaymentTermsText
        {
            get { return SelectedTermsCombo != null ? SelectedTermsCombo.Term : string.Empty; }
        }

        /// <summary>The selected term's name; setting it selects that term without running the change handler again.</summary>
        private string SelectedTermsText
        {
            get { return SelectedPaymentTermsText; }
            set { _selectedTermsCombo = AllTerms != null ? AllTerms.FirstOrDefault(x => x.Term == value) : null; RaisePropertyChanged(() => SelectedTermsCombo); }
        }

        /// <summary>The selected tender type's name.</summary>
        private string SelectedTenderTypes
        {
            get { return SelectedTenderTypesCombo != null ? SelectedTenderTypesCombo.Name : null; }
        }

        /// <summary>The central (national account) customer of the customer loaded on the form, empty if none.</summary>
        private string Parent;

        /// <summary>A customer linked in to a central customer takes its currencies from it.</summary>
        private bool IsLinked
        {
            get { return !string.IsNullOrEmpty(Parent); }
        }

        private ObservableCollection<CustomersTEntity> _custTargetsEntities;
        /// <summary>The selected customer's sales target rows, read into the twelve period budgets.</summary>
        public ObservableCollection<CustomersTEntity> CustTargetsEntities
        {
            get { return _custTargetsEntities; }
            set { _custTargetsEntities = value; RaisePropertyChanged(() => CustTargetsEntities); }
        }

        private bool _isPayMonthly;
        public bool IsPayMonthly
        {
            get { return _isPayMonthly; }
            set { _isPayMonthly = value; RaisePropertyChanged(() => IsPayMonthly); }
        }

        private bool _isDayOfMonth;
        public bool IsDayOfMonth
        {
            get { return _isDayOfMonth; }
            set { _isDayOfMonth = value; RaisePropertyChanged(() => IsDayOfMonth); }
        }

        private string _payTermDescMonths;
        public string PayTermDescMonths
        {
            get { return _payTermDescMonths; }
            set { _payTermDescMonths = value; RaisePropertyChanged(() => PayTermDescMonths); }
        }

        private int _daysOfMonth;
        public int DaysOfMonth
        {
            get { return _daysOfMonth; }
            set { _daysOfMonth = value; RaisePropertyChanged(() => DaysOfMonth); }
        }

        private bool _isCustomerCOD;
        public bool IsCustomerCOD
        {
            get { return _isCustomerCOD; }
            set { _isCustomerCOD = value; RaisePropertyChanged(() => IsCustomerCOD); }
        }

        private decimal _currencyExRate;
        public decimal CurrencyExRate
        {
            get { return _currencyExRate; }
            set { _currencyExRate = value; RaisePropertyChanged(() => CurrencyExRate); }
        }

        private DateTime _currencyExTime;
        public DateTime CurrencyExTime
        {
            get { return _currencyExTime; }
            set { _currencyExTime = value; RaisePropertyChanged(() => CurrencyExTime); }
        }

        /// <summary>Set while the phone (fax) lost-focus handler writes its own formatted text back.</summary>
        private bool LossForcusPhone, LossForcusFax;

        /// <summary>
        /// The phone or fax number as the customer form formats it on leaving the box: ten digits
        /// become "(416) 555-1234", other lengths stay as typed; "Error" for text without a digit.
        /// </summary>
        private string PhoneNumberFormatting(string number)
        {
            string digits = NorreLio.Palladium.Common.Settings.mSysFunctions.StripCharsFromNumber(number);
            if (digits.Length == 10)
                return "(" + digits.Substring(0, 3) + ") " + digits.Substring(3, 3) + "-" + digits.Substring(6, 4);
            return digits.Length == 0 && !string.IsNullOrEmpty(number) ? "Error" : number;
        }
    }
}
