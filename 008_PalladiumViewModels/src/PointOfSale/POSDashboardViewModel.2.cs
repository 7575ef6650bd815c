using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {

        #region Health Status

        private int _offlinePeriodHours;
        /// <summary>
        /// This is a plain value with no validation. Negative or zero hours are stored as given.
        /// </summary>
        public int OfflinePeriodHours
        {
            get { return _offlinePeriodHours; }
            set
            {
                _offlinePeriodHours = value;
                RaisePropertyChanged(() => OfflinePeriodHours);
            }
        }



        #endregion
        #region Drawer
        private string _drawerDateToday;

        /// <summary>
        /// This is held as text, not as a DateTime, so no parsing or formatting happens in the view
        /// model.
        /// </summary>
        public string DrawerDateToday
        {
            get { return _drawerDateToday; }
            set
            {
                _drawerDateToday = value;
                RaisePropertyChanged(() => DrawerDateToday);

            }
        }

        private string _drawerCash;

        /// <summary>
        /// The drawer cash amount is stored as a preformatted string, not as a decimal, so it is
        /// not used in any arithmetic here.
        /// </summary>
        public string DrawerCash
        {
            get { return _drawerCash; }
            set
            {
                _drawerCash = value;
                RaisePropertyChanged(() => DrawerCash);
            }
        }
        #endregion

        private string _title;
        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged(() => Title);
            }
        }

        private string _recordTitle;
        public string RecordTitle
        {
            get { return _recordTitle; }
            set
            {
                _recordTitle = value;
                RaisePropertyChanged(() => RecordTitle);
            }
        }

        private string _modeTitle;
        public string ModeTitle
        {
            get { return _modeTitle; }
            set
            {
                _modeTitle = value;
                RaisePropertyChanged(() => ModeTitle);
            }
        }



        private bool _isCNReasonVisible;
        public bool IsCNReasonVisible
        {
            get { return _isCNReasonVisible; }
            set
            {
                _isCNReasonVisible = value;
                RaisePropertyChanged(() => IsCNReasonVisible);
            }
        }

        /// <summary>
        /// This string property is separate from the IsCNReasonVisible flag. Writing one does not
        /// update the other.
        /// </summary>
        private string _cNReasonVisiblilty;
        public string CNReasonVisiblilty
        {
            get { return _cNReasonVisiblilty; }
            set
            {
                _cNReasonVisiblilty = value;
                RaisePropertyChanged(() => CNReasonVisiblilty);
            }
        }
        /// <summary>
        /// The credit-note reason text. It is kept whether or not either visibility property is
        /// set.
        /// </summary>
        private string _cNReason;
        public string CNReason
        {
            get { return _cNReason; }
            set
            {
                _cNReason = value;
                RaisePropertyChanged(() => CNReason);
            }
        }

        #region Invoice
        private bool _isInvoiceChecked;
        public bool IsInvoiceChecked
        {
            get { return _isInvoiceChecked; }
            set
            {
                _isInvoiceChecked = value;
                RaisePropertyChanged(() => IsInvoiceChecked);
                InvoiceChecked();
            }
        }

        /// <summary>
        /// Runs on every write to IsInvoiceChecked, including writes of false to a flag that was
        /// already false, because the setter never compares against the old value. Every path
        /// fetches a new document number and turns off convert.
        /// </summary>
        private void InvoiceChecked()
        {
            // This runs before the mode checks, so it runs even when the flag was just cleared.
            // Clearing the other three flags below calls each of their handlers, and each one
            // fetches a number again. The value left in DocNumber comes from the last handler that
            // ran.
            DocNumber = GetNextDocNumber(0);
            // The checked branch clears the other modes. Their handlers only clear flags inside
            // their own checked branch, so this cannot recurse without end.
            if (IsInvoiceChecked)
            {
                IsOrderChecked = false;
                IsLBChecked = false;
                IsQuoteChecked = false;
                // VAT number entry is only enabled while Invoice is the active mode. Any other
                // mode, when selected, clears IsInvoiceChecked, and that reaches the else branch.
                VATNoEnabled = true;
                RecordTitle = "Amount Tendered";
                ModeTitle = "Document Type (Invoice)";
                // GrandTotal can later replace this with "Return" when the total is negative. Its
                // setter only does that while Invoice is checked.
                TransactionName = "Invoice";
            }
            else
            {
                // This is also reached from another mode's handler when it clears Invoice.
                // Switching away from Invoice therefore always disables VATNo.
                VATNoEnabled = false;
            }
            // Selecting or clearing any mode disables conversion. Code that needs conversion
            // enabled must set IsConvertEnable after the mode changes.
            IsConvertEnable = false;
        }
        #endregion

        #region Order
        private bool _isOrderChecked;
        public bool IsOrderChecked
        {
            get { return _isOrderChecked; }
            set
            {
                _isOrderChecked = value;
                RaisePropertyChanged(() => IsOrderChecked);
                OrderChecked();
            }
        }

        /// <summary>
        /// This follows the same pattern as InvoiceChecked: it fetches a number every time, clears
        /// the other modes only when checked, and always disables convert.
        /// </summary>
        private void OrderChecked()
        {
            DocNumber = GetNextDocNumber(0);
            if (IsOrderChecked)
            {
                IsInvoiceChecked = false;
                IsQuoteChecked = false;
                IsLBChecked = false;
                RecordTitle = "Record";
                // IsAdjusting is read only at the moment of the switch. A later change to
                // IsAdjusting does not update these titles until a mode flag is written again.
                ModeTitle = IsAdjusting ? "Document Type (Adjust Order)" : "Document Type (Order)";
                TransactionName = this.IsAdjusting ? "Adjust Order" : "Order";
            }

            IsConvertEnable = false;
        }
        #endregion

        #region Lay By
        private bool _isLBChecked;
        public bool IsLBChecked
        {
            get { return _isLBChecked; }
            set
            {
                _isLBChecked = value;
                RaisePropertyChanged(() => IsLBChecked);
                LaybyChecked();
            }
        }

        /// <summary>
        /// This follows the same pattern as InvoiceChecked. The three cleared flags each run their
        /// own handler, and each fetches another document number.
        /// </summary>
        private void LaybyChecked()
        {
            DocNumber = GetNextDocNumber(0);
            if (IsLBChecked)
            {
                IsInvoiceChecked = false;
                IsQuoteChecked = false;
                IsOrderChecked = false;
                RecordTitle = "Record";
                ModeTitle = IsAdjusting ? "Document Type (Adjust Lay-By)" : "Document Type (Lay-By)";
                TransactionName = this.IsAdjusting ? "Adjust Lay-By" : "Lay-By";
            }
            IsConvertEnable = false;
        }
        #endregion

        #region Quote
        private bool _isQuoteChecked;
        public bool IsQuoteChecked
        {
            get { return _isQuoteChecked; }
            set
            {
                _isQuoteChecked = value;
                RaisePropertyChanged(() => IsQuoteChecked);
                QuoteChecked();
            }
        }


        /// <summary>
        /// This follows the same pattern as InvoiceChecked. Clearing IsInvoiceChecked here runs its
        /// else branch, which disables VATNo.
        /// </summary>
        private void QuoteChecked()
        {
            DocNumber = GetNextDocNumber(0);
            if (IsQuoteChecked)
            {

                IsOrderChecked = false;
                IsInvoiceChecked = false;
                IsLBChecked = false;
                RecordTitle = "Record";
                ModeTitle = this.IsAdjusting ? "Document Type (Adjust Quote)" : "Document Type (Quote)";
                TransactionName = this.IsAdjusting ? "Adjust Quote" : "Quote";
            }
            IsConvertEnable = false;
        }
        #endregion

        #region ConvertEnabledDisabled
        private bool _isOrderEnabled;
        public bool IsOrderEnabled
        {
            get { return _isOrderEnabled; }
            set
            {
                _isOrderEnabled = value;
                RaisePropertyChanged(() => IsOrderEnabled);
            }
        }

        private bool _isQuoteEnabled;
        public bool IsQuoteEnabled
        {
            get { return _isQuoteEnabled; }
            set
            {
                _isQuoteEnabled = value;
                RaisePropertyChanged(() => IsQuoteEnabled);
            }
        }

        private bool _isLaybyEnabled;
        public bool IsLaybyEnabled
        {
            get { return _isLaybyEnabled; }
            set
            {
                _isLaybyEnabled = value;
                RaisePropertyChanged(() => IsLaybyEnabled);
            }
        }

        /// <summary>
        /// This is a bool despite its name, so the view must convert it to a Visibility value.
        /// </summary>
        private bool _isLaybyVisibility;
        public bool IsLaybyVisibility
        {
            get { return _isLaybyVisibility; }
            set
            {
                _isLaybyVisibility = value;
                RaisePropertyChanged(() => IsLaybyVisibility);
            }
        }

        private bool _isConvertOrderEnabled;
        public bool IsConvertOrderEnabled
        {
            get { return _isConvertOrderEnabled; }
            set
            {
                _isConvertOrderEnabled = value;
                RaisePropertyChanged(() => IsConvertOrderEnabled);
            }
        }

        private bool _isConvertLaybyEnabled;
        public bool IsConvertLaybyEnabled
        {
            get { return _isConvertLaybyEnabled; }
            set
            {
                _isConvertLaybyEnabled = value;
                RaisePropertyChanged(() => IsConvertLaybyEnabled);
            }
        }

        private bool _isConvertQuoteEnabled;
        public bool IsConvertQuoteEnabled
        {
            get { return _isConvertQuoteEnabled; }
            set
            {
                _isConvertQuoteEnabled = value;
                RaisePropertyChanged(() => IsConvertQuoteEnabled);
            }
        }

        private bool _isPayoutsEnabled;
        public bool IsPayoutsEnabled
        {
            get { return _isPayoutsEnabled; }
            set
            {
                _isPayoutsEnabled = value;
                RaisePropertyChanged(() => IsPayoutsEnabled);
            }
        }

        private bool _isAccountPaymentEnabled;
        public bool IsAccountPaymentEnabled
        {
            get { return _isAccountPaymentEnabled; }
            set
            {
                _isAccountPaymentEnabled = value;
                RaisePropertyChanged(() => IsAccountPaymentEnabled);
            }
        }

        private bool _isBOMEnabled;
        public bool IsBOMEnabled
        {
            get { return _isBOMEnabled; }
            set
            {
                _isBOMEnabled = value;
                RaisePropertyChanged(() => IsBOMEnabled);
            }
        }
        #endregion

        #region SerialLotNo

        private bool _isSerialLotEnabled;
        public bool IsSerialLotEnabled
        {
            get { return _isSerialLotEnabled; }
            set
            {
                _isSerialLotEnabled = value;
                RaisePropertyChanged(() => IsSerialLotEnabled);
            }
        }

        /// <summary>
        /// Replacing the collection notifies bindings. Item changes are reported by the
        /// ObservableCollection itself.
        /// </summary>
        private ObservableCollection<SerialNumberEntity> _serialNumbersEntities;
        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
        {
            get { return this._serialNumbersEntities; }
            set
            {
                _serialNumbersEntities = value; RaisePropertyChanged(() => SerialNumbersEntities);
            }
        }
        private bool _isSerialOrLotVisible;
        public bool IsSerialOrLotVisible
        {
            get { return _isSerialOrLotVisible; }
            set
            {
                _isSerialOrLotVisible = value;
                RaisePropertyChanged(() => IsSerialOrLotVisible);
            }
        }
        #endregion

        #region change prices
        private bool _isCanChangePrice;
        public bool IsCanChangePrice
        {
            get { return _isCanChangePrice; }
            set
            {
                _isCanChangePrice = value;
                RaisePropertyChanged(() => IsCanChangePrice);
            }
        }

        private bool _isPOSEditDiscountEnabled;
        public bool IsPOSEditDiscountEnabled
        {
            get { return _isPOSEditDiscountEnabled; }
            set
            {
                _isPOSEditDiscountEnabled = value;
                RaisePropertyChanged(() => IsPOSEditDiscountEnabled);
            }
        }

        /// <summary>
        /// The field name casing differs from the other fields, but the property name is what
        /// bindings use.
        /// </summary>
        private bool _IsEditUpdateButtonEnabled;


        public bool IsEditUpdateButtonEnabled
        {
            get { return _IsEditUpdateButtonEnabled; }
            set { _IsEditUpdateButtonEnabled = value; RaisePropertyChanged(() => IsEditUpdateButtonEnabled); }
        }


        #endregion

        #region VATNo
        private bool _isMandatoryFields;

        /// <summary>
        /// Writing this property also rewrites DocumentOptionToolTip, so the tooltip always follows
        /// the last value written, even if that value is unchanged.
        /// </summary>
        public bool IsMandatoryFields
        {
            get { return _isMandatoryFields; }
            set
            {
                _isMandatoryFields = value;
                RaisePropertyChanged(() => IsMandatoryFields);
                if (_isMandatoryFields)
                {
                    DocumentOptionToolTip = "User-Defined Fields";
                }
                else
                {
                    DocumentOptionToolTip = "User-Defined Fields Disabled";
                }
            }
        }

        private string _drawer;
        public string Drawer
        {
            get { return _drawer; }
            set
            {
                _drawer = value;
                RaisePropertyChanged(() => Drawer);
            }
        }

        private string _date;

        public string Date
        {
            get { return _date; }
            set { _date = value; RaisePropertyChanged(() => Date); }
        }


        private string _vatNo;

        public string VATNo
        {
            get { return _vatNo; }
            set { _vatNo = value; RaisePropertyChanged(() => VATNo); }
        }

        private bool _vatNoEnabled;

        public bool VATNoEnabled
        {
            get { return _vatNoEnabled; }
            set { _vatNoEnabled = value; RaisePropertyChanged(() => VATNoEnabled); }
        }
        #endregion

        #region DocNumber
        private string _docNumber;

        public string DocNumber
        {
            get { return _docNumber; }
            set { _docNumber = value; RaisePropertyChanged(() => DocNumber); }
        }
        #endregion

        #region OptionalFields

        /// <summary>
        /// Replacing the list raises a notification. Adding to or removing from the existing list
        /// does not, because IList raises no change events.
        /// </summary>
        private IList<string> _selectedFieldDataList;

        public IList<string> SelectedFieldDataList
        {
            get { return this._selectedFieldDataList; }
            set { _selectedFieldDataList = value; RaisePropertyChanged(() => SelectedFieldDataList); }
        }
        #region OptionalFieldsVisibilities..

        private bool _optionalField0Visible;

        public bool OptionalField0Visible
        {
            get { return _optionalField0Visible; }
            set { _optionalField0Visible = value; RaisePropertyChanged(() => OptionalField0Visible); }
        }

        private bool _optionalField1Visible;

        public bool OptionalField1Visible
        {
            get { return _optionalField1Visible; }
            set { _optionalField1Visible = value; RaisePropertyChanged(() => OptionalField1Visible); }
        }

        private bool _optionalField2Visible;

        public bool OptionalField2Visible
        {
            get { return _optionalField2Visible; }
            set { _optionalField2Visible = value; RaisePropertyChanged(() => OptionalField2Visible); }
        }

        private bool _optionalField3Visible;

        public bool OptionalField3Visible
        {
            get { return _optionalField3Visible; }
            set { _optionalField3Visible = value; RaisePropertyChanged(() => OptionalField3Visible); }
        }

        private bool _optionalField4Visible;

        public bool OptionalField4Visible
        {
            get { return _optionalField4Visible; }
            set { _optionalField4Visible = value; RaisePropertyChanged(() => OptionalField4Visible); }
        }

        private bool _optionalField5Visible;

        public bool OptionalField5Visible
        {
            get { return _optionalField5Visible; }
            set { _optionalField5Visible = value; RaisePropertyChanged(() => OptionalField5Visible); }
        }

        private bool _optionalField6Visible;

        public bool OptionalField6Visible
        {
            get { return _optionalField6Visible; }
            set { _optionalField6Visible = value; RaisePropertyChanged(() => OptionalField6Visible); }
        }

        private bool _optionalField7Visible;

        public bool OptionalField7Visible
        {
            get { return _optionalField7Visible; }
            set { _optionalField7Visible = value; RaisePropertyChanged(() => OptionalField7Visible); }
        }

        private bool _optionalField8Visible;

        public bool OptionalField8Visible
        {
            get { return _optionalField8Visible; }
            set { _optionalField8Visible = value; RaisePropertyChanged(() => OptionalField8Visible); }
        }

        private bool _optionalField9Visible;

        public bool OptionalField9Visible
        {
            get { return _optionalField9Visible; }
            set { _optionalField9Visible = value; RaisePropertyChanged(() => OptionalField9Visible); }
        }

        private bool _optionalField10Visible;

        public bool OptionalField10Visible
        {
            get { return _optionalField10Visible; }
            set { _optionalField10Visible = value; RaisePropertyChanged(() => OptionalField10Visible); }
        }

        private bool _optionalField11Visible;

        public bool OptionalField11Visible
        {
            get { return _optionalField11Visible; }
            set { _optionalField11Visible = value; RaisePropertyChanged(() => OptionalField11Visible); }
        }

        private bool _optionalField12Visible;

        public bool OptionalField12Visible
        {
            get { return _optionalField12Visible; }
            set { _optionalField12Visible = value; RaisePropertyChanged(() => OptionalField12Visible); }
        }

        private bool _optionalField13Visible;

        public bool OptionalField13Visible
        {
            get { return _optionalField13Visible; }
            set { _optionalField13Visible = value; RaisePropertyChanged(() => OptionalField13Visible); }
        }


        #endregion OptionalFieldsVisibilities..

        #region OptionalFieldsTexts...

        /// <summary>
        /// This is the only label text among the optional fields. The other fields hold values
        /// only.
        /// </summary>
        private string _optionalField0Text;

        public string OptionalField0Text
        {
            get { return _optionalField0Text; }
            set { _optionalField0Text = value; RaisePropertyChanged(() => OptionalField0Text); }
        }

        private string _optionalField0;

        public string OptionalField0
        {
            get { return _optionalField0; }
            set { _optionalField0 = value; RaisePropertyChanged(() => OptionalField0); }
        }

        private string _optionalField1;

        public string OptionalField1
        {
            get { return _optionalField1; }
            set { _optionalField1 = value; RaisePropertyChanged(() => OptionalField1); }
        }

        private string _optionalField2;

        public string OptionalField2
        {
            get { return _optionalField2; }
            set { _optionalField2 = value; RaisePropertyChanged(() => OptionalField2); }
        }

        private string _optionalField3;

        public string OptionalField3
        {
            get { return _optionalField3; }
            set { _optionalField3 = value; RaisePropertyChanged(() => OptionalField3); }
        }


        private string _optionalField4;

        public string OptionalField4
        {
            get { return _optionalField4; }
            set { _optionalField4 = value; RaisePropertyChanged(() => OptionalField4); }
        }

        private string _optionalField5;

        public string OptionalField5
        {
            get { return _optionalField5; }
            set { _optionalField5 = value; RaisePropertyChanged(() => OptionalField5); }
        }

        private string _optionalField6;

        public string OptionalField6
        {
            get { return _optionalField6; }
            set { _optionalField6 = value; RaisePropertyChanged(() => OptionalField6); }
        }

        private string _optionalField7;

        public string OptionalField7
        {
            get { return _optionalField7; }
            set { _optionalField7 = value; RaisePropertyChanged(() => OptionalField7); }
        }

        private string _optionalField8;

        public string OptionalField8
        {
            get { return _optionalField8; }
            set { _optionalField8 = value; RaisePropertyChanged(() => OptionalField8); }
        }

        private string _optionalField9;

        public string OptionalField9
        {
            get { return _optionalField9; }
            set { _optionalField9 = value; RaisePropertyChanged(() => OptionalField9); }
        }

        private string _optionalField10;

        public string OptionalField10
        {
            get { return _optionalField10; }
            set { _optionalField10 = value; RaisePropertyChanged(() => OptionalField10); }
        }


        private string _optionalField11;

        public string OptionalField11
        {
            get { return _optionalField11; }
            set { _optionalField11 = value; RaisePropertyChanged(() => OptionalField11); }
        }

        /// <summary>
        /// Fields 12 and 13 are DateTime rather than string. They are value types, so an unset
        /// field holds DateTime.MinValue, not null.
        /// </summary>
        private DateTime _optionalField12;

        public DateTime OptionalField12
        {
            get { return _optionalField12; }
            set { _optionalField12 = value; RaisePropertyChanged(() => OptionalField12); }
        }

        /// <summary>
        /// A DateTime field like 12, so its default is DateTime.MinValue.
        /// </summary>
        private DateTime _optionalField13;

        public DateTime OptionalField13
        {
            get { return _optionalField13; }
            set { _optionalField13 = value; RaisePropertyChanged(() => OptionalField13); }
        }

        /// <summary>
        /// A text field numbered 14 exists, but the visibility flags shown stop at 13.
        /// </summary>
        private string _optionalField14;

        public string OptionalField14
        {
            get { return _optionalField14; }
            set { _optionalField14 = value; RaisePropertyChanged(() => OptionalField14); }
        }
        #endregion OptionalFieldsTexts...
        #endregion


        #region POSReference
        private string _posReference;

        public string POSReference
        {
            get { return this._posReference; }
            set { this._posReference = value; RaisePropertyChanged(() => POSReference); }
        }
        #endregion

        #region Return
        private bool _isReturnVisible;
        public bool IsReturnVisible
        {
            get { return this._isReturnVisible; }
            set
            {
                this._isReturnVisible = value;
                RaisePropertyChanged(() => IsReturnVisible);
            }
        }
        #endregion

        #region CashOnTender
        private bool _isCashOnTender;
        public bool IsCashOnTender
        {
            get { return this._isCashOnTender; }
            set
            {
                _isCashOnTender = value;
                RaisePropertyChanged(() => IsCashOnTender);
            }
        }
        #endregion
        #region CalculateBalance

        private decimal _subTotal;

        public decimal SubTotal
        {
            get { return this._subTotal; }
            set
            {
                _subTotal = value;
                RaisePropertyChanged(() => SubTotal);
            }
        }

        /// <summary>
        /// This cash-tender figure is separate from SubTotal. Nothing here keeps the two in step,
        /// so callers must set each one.
        /// </summary>
        private decimal _subTotalForCashOnTender;

        public decimal SubTotalForCashOnTender
        {
            get { return this._subTotalForCashOnTender; }
            set
            {
                _subTotalForCashOnTender = value;
                RaisePropertyChanged(() => SubTotalForCashOnTender);
            }
        }

        /// <summary>
        /// The numeric value and its Text counterpart are independent properties. Writing one does
        /// not format or update the other.
        /// </summary>
        private decimal _grandTotalForCashOnTender;

        public decimal GrandTotalForCashOnTender
        {
            get { return this._grandTotalForCashOnTender; }
            set
            {
                _grandTotalForCashOnTender = value;
                RaisePropertyChanged(() => GrandTotalForCashOnTender);
            }
        }

        private string _grandTotalForCashOnTenderText;

        public string GrandTotalForCashOnTenderText
        {
            get { return this._grandTotalForCashOnTenderText; }
            set
            {
                _grandTotalForCashOnTenderText = value;
                RaisePropertyChanged(() => GrandTotalForCashOnTenderText);
            }
        }

        private decimal _grandTotalDCForCashOnTender;

        public decimal GrandTotalDCForCashOnTender
        {
            get { return this._grandTotalDCForCashOnTender; }
            set
            {
                _grandTotalDCForCashOnTender = value;
                RaisePropertyChanged(() => GrandTotalDCForCashOnTender);
            }
        }

        /// <summary>
        /// Like the other cash-tender figures, the decimal and its Text form are set separately.
        /// </summary>
        private decimal _savingOnCashOnTender;

        public decimal SavingOnCashOnTender
        {
            get { return this._savingOnCashOnTender; }
            set
            {
                _savingOnCashOnTender = value;
                RaisePropertyChanged(() => SavingOnCashOnTender);
            }
        }

        private string _savingOnCashOnTenderText;

        public string SavingOnCashOnTenderText
        {
            get { return this._savingOnCashOnTenderText; }
            set
            {
                _savingOnCashOnTenderText = value;
                RaisePropertyChanged(() => SavingOnCashOnTenderText);
            }
        }

        /// <summary>
        /// The payable amount and PayableForCashOnTenderText are not linked here, so both must be
        /// written by the caller.
        /// </summary>
        private decimal _payableForCashOnTender;

        public decimal PayableForCashOnTender
        {
            get { return this._payableForCashOnTender; }
            set
            {
                _payableForCashOnTender = value;
                RaisePropertyChanged(() => PayableForCashOnTender);
            }
        }

        private string _payableForCashOnTenderText;

        public string PayableForCashOnTenderText
        {
            get { return this._payableForCashOnTenderText; }
            set
            {
                _payableForCashOnTenderText = value;
                RaisePropertyChanged(() => PayableForCashOnTenderText);
            }
        }




        /// <summary>
        /// The setter also drives TransactionName, so writing the total is not a plain field
        /// assignment.
        /// </summary>
        private decimal _grandTotal;

        public decimal GrandTotal
        {
            get { return _grandTotal; }
            set
            {
                this._grandTotal = value;
                RaisePropertyChanged(() => GrandTotal);

                // The total only switches between "Invoice" and "Return" while Invoice is checked.
                // In Order, Lay-By or Quote mode a negative total leaves the name set by that
                // mode's handler. For example, -25.00 in Invoice mode gives "Return", and 0 gives
                // "Invoice".
                if (IsInvoiceChecked)
                {
                    // Zero counts as a sale, not a return. Only strictly negative totals become
                    // "Return".
                    if (_grandTotal < 0)
                    {
                        TransactionName = "Return";
                    }
                    else
                    {
                        TransactionName = "Invoice";
                    }
                }
            }
        }

        private decimal _vatTotal;

        public decimal VATTotal
        {
            get { return _vatTotal; }
            set
            {
                this._vatTotal = value;
                RaisePropertyChanged(() => VATTotal);
            }
        }


        /// <summary>
        /// This is written independently of GrandTotal, and changing it does not affect
        /// TransactionName.
        /// </summary>
        private decimal _grandTotalDC;

        public decimal GrandTotalDC
        {
            get { return _grandTotalDC; }
            set
            {
                this._grandTotalDC = value;
                RaisePropertyChanged(() => GrandTotalDC);
            }
        }

        private string _totalHeaderText;

        public string TotalHeaderText
        {
            get { return _totalHeaderText; }
            set
            {
                this._totalHeaderText = value;
                RaisePropertyChanged(() => TotalHeaderText);
            }
        }

        private string _totalTextLabel;
        /// <summary>
        /// Writing either the label or the text recalculates through ChangeTotal. Setting both in
        /// sequence runs ChangeTotal twice, and the first run sees the other property's old value.
        /// </summary>
        public string TotalTextLabel
        {
            get { return _totalTextLabel; }
            set
            {
                this._totalTextLabel = value;
                RaisePropertyChanged(() => TotalTextLabel);
                ChangeTotal();
            }
        }

        private string _totalText;

        /// <summary>
        /// Writing this calls ChangeTotal after the change notification, so bound views refresh
        /// before the recalculation runs.
        /// </summary>
        public string TotalText
        {
            get { return _totalText; }
            set
            {
                this._totalText = value;
                RaisePropertyChanged(() => TotalText);
                ChangeTotal();
            }
        }

        /// <summary>
        /// The backing field name differs from the property. Bindings use SubTotalText.
        /// </summary>
        private string _subtotalTaxt;

        public string SubTotalText
        {
            get { return _subtotalTaxt; }
            set
            {
                this._subtotalTaxt = value;
                RaisePropertyChanged(() => SubTotalText);
            }
        }


        /// <summary>
        /// Change display properties are plain state. Nothing here computes them from the totals.
        /// </summary>
        private string _changeText;
        public string ChangeText
        {
            get { return _changeText; }
            set
            {
                _changeText = value;
                RaisePropertyChanged(() => ChangeText);
            }
        }

        private string _changeHeaderText;
        public string ChangeHeaderText
        {
            get { return _changeHeaderText; }
            set
            {
                _changeHeaderText = value;
                RaisePropertyChanged(() => ChangeHeaderText);
            }
        }

        private bool _isChangeVisible;
        public bool IsChangeVisible
        {
            get { return _isChangeVisible; }
            set
            {
                _isChangeVisible = value;
                RaisePropertyChanged(() => IsChangeVisible);
            }
        }
        #endregion
    }
}
