/*
 * Holds the bindable state of the POS sale screen: drawer and health values, the four document
 * modes, enable flags, VAT and document number, optional fields and the running totals. Each
 * setter stores its value and raises RaisePropertyChanged without comparing it to the old value,
 * so every write notifies the view. The Invoice, Order, Lay-By and Quote flags act as a radio
 * group. Setting one true clears the other three through their own setters. Every handler fetches
 * a document number and disables conversion, and the checked one also sets the titles and
 * TransactionName. GrandTotal feeds back into TransactionName while Invoice is checked, and
 * TotalText and TotalTextLabel run ChangeTotal on each write, so any code that enables conversion
 * or writes DocNumber by hand must run after the mode change.
 */
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {

        #region Health Status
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
        /// <summary>
        /// Title is plain screen text; unlike RecordTitle and ModeTitle, none of the mode handlers
        /// in this file writes it.
        /// </summary>
        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged(() => Title);
            }
        }

        /// <summary>
        /// Written by the checked branch of each mode handler: "Amount Tendered" for Invoice,
        /// "Record" for Order, Lay-By and Quote. Clearing a mode leaves whatever the last selected
        /// mode wrote.
        /// </summary>
        public string RecordTitle
        {
            get { return _recordTitle; }
            set
            {
                _recordTitle = value;
                RaisePropertyChanged(() => RecordTitle);
            }
        }

        /// <summary>
        /// Set only when a mode is selected. Order, Lay-By and Quote have an "Adjust" form chosen
        /// by IsAdjusting, while Invoice always gives "Document Type (Invoice)".
        /// </summary>
        public string ModeTitle
        {
            get { return _modeTitle; }
            set
            {
                _modeTitle = value;
                RaisePropertyChanged(() => ModeTitle);
            }
        }

        /// <summary>
        /// A bool and a string (CNReasonVisiblilty) both describe the reason field's visibility.
        /// Neither setter writes the other, so code that uses both must set both.
        /// </summary>
        public bool IsCNReasonVisible
        {
            get { return _isCNReasonVisible; }
            set
            {
                _isCNReasonVisible = value;
                RaisePropertyChanged(() => IsCNReasonVisible);
            }
        }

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
        /// Holds the reason text itself; no mode change in this file clears or rewrites it.
        /// </summary>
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
        public bool IsInvoiceChecked
        {
            get { return _isInvoiceChecked; }
            set
            {
                _isInvoiceChecked = value;
                RaisePropertyChanged(() => IsInvoiceChecked);
                // The handler runs after the notification, so a PropertyChanged subscriber for
                // IsInvoiceChecked sees the new flag while DocNumber, the titles and the other
                // mode flags still hold their previous values.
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
                // Trace of selecting Invoice while Order was checked: InvoiceChecked fetches a
                // number, then these three writes run OrderChecked, LaybyChecked and QuoteChecked,
                // each fetching again. GetNextDocNumber(0) is called four times, and DocNumber
                // ends with QuoteChecked's value, not with the fetch at the top of InvoiceChecked.
                IsOrderChecked = false;
                IsLBChecked = false;
                IsQuoteChecked = false;
                // VAT number entry is only enabled while Invoice is the active mode. Any other
                // mode, when selected, clears IsInvoiceChecked, and that reaches the else branch.
                VATNoEnabled = true;
                // Invoice is the only mode that labels the record field for the tendered amount;
                // the other three modes write "Record".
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
        /// <summary>
        /// Any write, true or false, calls OrderChecked, which is how the other handlers' clears
        /// reach this one and trigger its extra number fetch.
        /// </summary>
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
            // This runs on the unchecked path too, so when another mode clears Order this is one
            // of that selection's four fetches.
            DocNumber = GetNextDocNumber(0);
            if (IsOrderChecked)
            {
                // Clearing Invoice here runs InvoiceChecked's else branch, which disables VATNo.
                // OrderChecked never sets VATNoEnabled itself, so this write is what turns it off
                // when switching from Invoice to Order.
                IsInvoiceChecked = false;
                IsQuoteChecked = false;
                IsLBChecked = false;
                RecordTitle = "Record";
                // IsAdjusting is read only at the moment of the switch. A later change to
                // IsAdjusting does not update these titles until a mode flag is written again.
                ModeTitle = IsAdjusting ? "Document Type (Adjust Order)" : "Document Type (Order)";
                // Example: with IsAdjusting true, selecting Order gives ModeTitle "Document Type
                // (Adjust Order)" and TransactionName "Adjust Order"; with it false, "Document
                // Type (Order)" and "Order".
                TransactionName = this.IsAdjusting ? "Adjust Order" : "Order";
            }

            // The unchecked path skips the block above but still reaches this write, so each
            // sibling cleared during a selection also forces IsConvertEnable to false.
            IsConvertEnable = false;
        }

        #endregion
        #region Lay By
        /// <summary>
        /// Writing this does not consult IsLaybyEnabled or IsLaybyVisibility; those availability
        /// flags are separate and only stored.
        /// </summary>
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
                // The clears run in a different order from InvoiceChecked: Invoice first, so VATNo
                // is already disabled before the Quote and Order handlers run their own fetches.
                IsInvoiceChecked = false;
                IsQuoteChecked = false;
                IsOrderChecked = false;
                RecordTitle = "Record";
                // With IsAdjusting false this gives "Document Type (Lay-By)" and TransactionName
                // "Lay-By"; the hyphenated spelling is what the view shows.
                ModeTitle = IsAdjusting ? "Document Type (Adjust Lay-By)" : "Document Type (Lay-By)";
                TransactionName = this.IsAdjusting ? "Adjust Lay-By" : "Lay-By";
            }
            IsConvertEnable = false;
        }

        #endregion
        #region Quote
        /// <summary>
        /// Writing this does not consult IsQuoteEnabled; selecting Quote in code works even while
        /// that flag is false.
        /// </summary>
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
            // Trace of selecting Quote from Invoice: this fetch, then the Order, Invoice and
            // Lay-By handlers each fetch once, four calls in all. The Invoice handler's else
            // branch disables VATNo along the way.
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
        /// <summary>
        /// The availability flags in this region are plain stored values. No mode handler in this
        /// file reads or writes them, so enabling or disabling a mode option rests with the code
        /// that sets them.
        /// </summary>
        public bool IsOrderEnabled
        {
            get { return _isOrderEnabled; }
            set
            {
                _isOrderEnabled = value;
                RaisePropertyChanged(() => IsOrderEnabled);
            }
        }

        public bool IsQuoteEnabled
        {
            get { return _isQuoteEnabled; }
            set
            {
                _isQuoteEnabled = value;
                RaisePropertyChanged(() => IsQuoteEnabled);
            }
        }

        public bool IsLaybyEnabled
        {
            get { return _isLaybyEnabled; }
            set
            {
                _isLaybyEnabled = value;
                RaisePropertyChanged(() => IsLaybyEnabled);
            }
        }

        public bool IsLaybyVisibility
        {
            get { return _isLaybyVisibility; }
            set
            {
                _isLaybyVisibility = value;
                RaisePropertyChanged(() => IsLaybyVisibility);
            }
        }

        /// <summary>
        /// The per-mode convert flags are separate from IsConvertEnable, which every mode handler
        /// forces to false. These three keep whatever was last written, across mode changes.
        /// </summary>
        public bool IsConvertOrderEnabled
        {
            get { return _isConvertOrderEnabled; }
            set
            {
                _isConvertOrderEnabled = value;
                RaisePropertyChanged(() => IsConvertOrderEnabled);
            }
        }

        public bool IsConvertLaybyEnabled
        {
            get { return _isConvertLaybyEnabled; }
            set
            {
                _isConvertLaybyEnabled = value;
                RaisePropertyChanged(() => IsConvertLaybyEnabled);
            }
        }

        public bool IsConvertQuoteEnabled
        {
            get { return _isConvertQuoteEnabled; }
            set
            {
                _isConvertQuoteEnabled = value;
                RaisePropertyChanged(() => IsConvertQuoteEnabled);
            }
        }

        /// <summary>
        /// IsPayoutsEnabled, IsAccountPaymentEnabled and IsBOMEnabled are stored as written;
        /// nothing in this file derives them from the current mode.
        /// </summary>
        public bool IsPayoutsEnabled
        {
            get { return _isPayoutsEnabled; }
            set
            {
                _isPayoutsEnabled = value;
                RaisePropertyChanged(() => IsPayoutsEnabled);
            }
        }

        public bool IsAccountPaymentEnabled
        {
            get { return _isAccountPaymentEnabled; }
            set
            {
                _isAccountPaymentEnabled = value;
                RaisePropertyChanged(() => IsAccountPaymentEnabled);
            }
        }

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
        /// <summary>
        /// Enabling serial or lot entry is independent of IsSerialOrLotVisible, so a control bound
        /// to both can be visible yet disabled, or enabled yet hidden.
        /// </summary>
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
        /// Replacing the collection raises PropertyChanged so bindings move to the new instance.
        /// Adding or removing entries goes through the ObservableCollection's own notifications
        /// instead.
        /// </summary>
        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
        {
            get { return this._serialNumbersEntities; }
            set
            {
                _serialNumbersEntities = value; RaisePropertyChanged(() => SerialNumbersEntities);
            }
        }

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
        /// <summary>
        /// Price and discount edit permissions are stored as given, with no link between them in
        /// these setters.
        /// </summary>
        public bool IsCanChangePrice
        {
            get { return _isCanChangePrice; }
            set
            {
                _isCanChangePrice = value;
                RaisePropertyChanged(() => IsCanChangePrice);
            }
        }

        public bool IsPOSEditDiscountEnabled
        {
            get { return _isPOSEditDiscountEnabled; }
            set
            {
                _isPOSEditDiscountEnabled = value;
                RaisePropertyChanged(() => IsPOSEditDiscountEnabled);
            }
        }



        public bool IsEditUpdateButtonEnabled
        {
            get { return _IsEditUpdateButtonEnabled; }
            set { _IsEditUpdateButtonEnabled = value; RaisePropertyChanged(() => IsEditUpdateButtonEnabled); }
        }

        #endregion
        #region VATNo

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
                // The test reads the field just stored, so writing true gives "User-Defined
                // Fields" and writing false gives "User-Defined Fields Disabled".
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

        /// <summary>
        /// Drawer and Date are held as text with no parsing, like DrawerDateToday and DrawerCash.
        /// </summary>
        public string Drawer
        {
            get { return _drawer; }
            set
            {
                _drawer = value;
                RaisePropertyChanged(() => Drawer);
            }
        }


        public string Date
        {
            get { return _date; }
            set { _date = value; RaisePropertyChanged(() => Date); }
        }


        /// <summary>
        /// The VAT number text is not cleared when VATNoEnabled turns off on a mode switch, so a
        /// value typed in Invoice mode stays in VATNo after switching to Order.
        /// </summary>
        public string VATNo
        {
            get { return _vatNo; }
            set { _vatNo = value; RaisePropertyChanged(() => VATNo); }
        }


        /// <summary>
        /// A direct write here lasts only until the next mode selection, because every selection
        /// writes IsInvoiceChecked and InvoiceChecked sets this to true or false on every call.
        /// </summary>
        public bool VATNoEnabled
        {
            get { return _vatNoEnabled; }
            set { _vatNoEnabled = value; RaisePropertyChanged(() => VATNoEnabled); }
        }

        #endregion
        #region DocNumber

        /// <summary>
        /// Every write to any of the four mode flags replaces this with the result of
        /// GetNextDocNumber(0), so a number set directly survives only until the next mode change.
        /// </summary>
        public string DocNumber
        {
            get { return _docNumber; }
            set { _docNumber = value; RaisePropertyChanged(() => DocNumber); }
        }

        #endregion
        #region OptionalFields

        /// <summary>
        /// Replacing the list notifies through this setter; changing its contents in place bypasses
        /// the setter and raises no PropertyChanged for this property.
        /// </summary>
        public IList<string> SelectedFieldDataList
        {
            get { return this._selectedFieldDataList; }
            set { _selectedFieldDataList = value; RaisePropertyChanged(() => SelectedFieldDataList); }
        }

        #region OptionalFieldsVisibilities..

        /// <summary>
        /// Fourteen visibility flags, 0 through 13, each stored independently; none is derived here
        /// from SelectedFieldDataList or IsMandatoryFields.
        /// </summary>
        public bool OptionalField0Visible
        {
            get { return _optionalField0Visible; }
            set { _optionalField0Visible = value; RaisePropertyChanged(() => OptionalField0Visible); }
        }


        public bool OptionalField1Visible
        {
            get { return _optionalField1Visible; }
            set { _optionalField1Visible = value; RaisePropertyChanged(() => OptionalField1Visible); }
        }


        public bool OptionalField2Visible
        {
            get { return _optionalField2Visible; }
            set { _optionalField2Visible = value; RaisePropertyChanged(() => OptionalField2Visible); }
        }


        public bool OptionalField3Visible
        {
            get { return _optionalField3Visible; }
            set { _optionalField3Visible = value; RaisePropertyChanged(() => OptionalField3Visible); }
        }


        public bool OptionalField4Visible
        {
            get { return _optionalField4Visible; }
            set { _optionalField4Visible = value; RaisePropertyChanged(() => OptionalField4Visible); }
        }


        public bool OptionalField5Visible
        {
            get { return _optionalField5Visible; }
            set { _optionalField5Visible = value; RaisePropertyChanged(() => OptionalField5Visible); }
        }


        public bool OptionalField6Visible
        {
            get { return _optionalField6Visible; }
            set { _optionalField6Visible = value; RaisePropertyChanged(() => OptionalField6Visible); }
        }


        public bool OptionalField7Visible
        {
            get { return _optionalField7Visible; }
            set { _optionalField7Visible = value; RaisePropertyChanged(() => OptionalField7Visible); }
        }


        public bool OptionalField8Visible
        {
            get { return _optionalField8Visible; }
            set { _optionalField8Visible = value; RaisePropertyChanged(() => OptionalField8Visible); }
        }


        public bool OptionalField9Visible
        {
            get { return _optionalField9Visible; }
            set { _optionalField9Visible = value; RaisePropertyChanged(() => OptionalField9Visible); }
        }


        public bool OptionalField10Visible
        {
            get { return _optionalField10Visible; }
            set { _optionalField10Visible = value; RaisePropertyChanged(() => OptionalField10Visible); }
        }


        public bool OptionalField11Visible
        {
            get { return _optionalField11Visible; }
            set { _optionalField11Visible = value; RaisePropertyChanged(() => OptionalField11Visible); }
        }


        public bool OptionalField12Visible
        {
            get { return _optionalField12Visible; }
            set { _optionalField12Visible = value; RaisePropertyChanged(() => OptionalField12Visible); }
        }


        public bool OptionalField13Visible
        {
            get { return _optionalField13Visible; }
            set { _optionalField13Visible = value; RaisePropertyChanged(() => OptionalField13Visible); }
        }

        #endregion OptionalFieldsVisibilities..
        #region OptionalFieldsTexts...

        /// <summary>
        /// Only field 0 has a separate Text property beside its value; the other optional fields
        /// expose just their value.
        /// </summary>
        public string OptionalField0Text
        {
            get { return _optionalField0Text; }
            set { _optionalField0Text = value; RaisePropertyChanged(() => OptionalField0Text); }
        }


        /// <summary>
        /// The value properties run from 0 to 14 and are all strings except 12 and 13.
        /// </summary>
        public string OptionalField0
        {
            get { return _optionalField0; }
            set { _optionalField0 = value; RaisePropertyChanged(() => OptionalField0); }
        }


        public string OptionalField1
        {
            get { return _optionalField1; }
            set { _optionalField1 = value; RaisePropertyChanged(() => OptionalField1); }
        }


        public string OptionalField2
        {
            get { return _optionalField2; }
            set { _optionalField2 = value; RaisePropertyChanged(() => OptionalField2); }
        }


        public string OptionalField3
        {
            get { return _optionalField3; }
            set { _optionalField3 = value; RaisePropertyChanged(() => OptionalField3); }
        }


        public string OptionalField4
        {
            get { return _optionalField4; }
            set { _optionalField4 = value; RaisePropertyChanged(() => OptionalField4); }
        }


        public string OptionalField5
        {
            get { return _optionalField5; }
            set { _optionalField5 = value; RaisePropertyChanged(() => OptionalField5); }
        }


        public string OptionalField6
        {
            get { return _optionalField6; }
            set { _optionalField6 = value; RaisePropertyChanged(() => OptionalField6); }
        }


        public string OptionalField7
        {
            get { return _optionalField7; }
            set { _optionalField7 = value; RaisePropertyChanged(() => OptionalField7); }
        }


        public string OptionalField8
        {
            get { return _optionalField8; }
            set { _optionalField8 = value; RaisePropertyChanged(() => OptionalField8); }
        }


        public string OptionalField9
        {
            get { return _optionalField9; }
            set { _optionalField9 = value; RaisePropertyChanged(() => OptionalField9); }
        }


        public string OptionalField10
        {
            get { return _optionalField10; }
            set { _optionalField10 = value; RaisePropertyChanged(() => OptionalField10); }
        }


        public string OptionalField11
        {
            get { return _optionalField11; }
            set { _optionalField11 = value; RaisePropertyChanged(() => OptionalField11); }
        }


        /// <summary>
        /// As a DateTime value type this can never be null, so an unset date cannot be told apart
        /// from a stored one by a null check.
        /// </summary>
        public DateTime OptionalField12
        {
            get { return _optionalField12; }
            set { _optionalField12 = value; RaisePropertyChanged(() => OptionalField12); }
        }


        public DateTime OptionalField13
        {
            get { return _optionalField13; }
            set { _optionalField13 = value; RaisePropertyChanged(() => OptionalField13); }
        }


        public string OptionalField14
        {
            get { return _optionalField14; }
            set { _optionalField14 = value; RaisePropertyChanged(() => OptionalField14); }
        }

        #endregion OptionalFieldsTexts...
        #endregion
        #region POSReference

        /// <summary>
        /// A free-text reference stored as written, with no link to DocNumber or to the mode
        /// handlers.
        /// </summary>
        public string POSReference
        {
            get { return this._posReference; }
            set { this._posReference = value; RaisePropertyChanged(() => POSReference); }
        }

        #endregion
        #region Return
        /// <summary>
        /// The GrandTotal setter switches TransactionName to "Return" for a negative total but
        /// never touches this flag, so return visibility must be set separately.
        /// </summary>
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
        /// <summary>
        /// Changing this flag recomputes none of the cash-on-tender totals below; callers must
        /// refresh those themselves.
        /// </summary>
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

        /// <summary>
        /// SubTotal and the cash-on-tender totals are decimals stored without rounding or sign
        /// checks; writing them only raises the notification.
        /// </summary>
        public decimal SubTotal
        {
            get { return this._subTotal; }
            set
            {
                _subTotal = value;
                RaisePropertyChanged(() => SubTotal);
            }
        }


        public decimal SubTotalForCashOnTender
        {
            get { return this._subTotalForCashOnTender; }
            set
            {
                _subTotalForCashOnTender = value;
                RaisePropertyChanged(() => SubTotalForCashOnTender);
            }
        }


        public decimal GrandTotalForCashOnTender
        {
            get { return this._grandTotalForCashOnTender; }
            set
            {
                _grandTotalForCashOnTender = value;
                RaisePropertyChanged(() => GrandTotalForCashOnTender);
            }
        }


        /// <summary>
        /// Each cash-on-tender text form is separate from its decimal value. No setter here formats
        /// one from the other, so both must be written to stay in agreement.
        /// </summary>
        public string GrandTotalForCashOnTenderText
        {
            get { return this._grandTotalForCashOnTenderText; }
            set
            {
                _grandTotalForCashOnTenderText = value;
                RaisePropertyChanged(() => GrandTotalForCashOnTenderText);
            }
        }


        public decimal GrandTotalDCForCashOnTender
        {
            get { return this._grandTotalDCForCashOnTender; }
            set
            {
                _grandTotalDCForCashOnTender = value;
                RaisePropertyChanged(() => GrandTotalDCForCashOnTender);
            }
        }


        public decimal SavingOnCashOnTender
        {
            get { return this._savingOnCashOnTender; }
            set
            {
                _savingOnCashOnTender = value;
                RaisePropertyChanged(() => SavingOnCashOnTender);
            }
        }


        public string SavingOnCashOnTenderText
        {
            get { return this._savingOnCashOnTenderText; }
            set
            {
                _savingOnCashOnTenderText = value;
                RaisePropertyChanged(() => SavingOnCashOnTenderText);
            }
        }


        public decimal PayableForCashOnTender
        {
            get { return this._payableForCashOnTender; }
            set
            {
                _payableForCashOnTender = value;
                RaisePropertyChanged(() => PayableForCashOnTender);
            }
        }


        public string PayableForCashOnTenderText
        {
            get { return this._payableForCashOnTenderText; }
            set
            {
                _payableForCashOnTenderText = value;
                RaisePropertyChanged(() => PayableForCashOnTenderText);
            }
        }


        public decimal GrandTotal
        {
            get { return _grandTotal; }
            set
            {
                // The field is stored before the notification and the Invoice test, so the
                // comparison below reads the new total.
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


        /// <summary>
        /// VATTotal and GrandTotalDC are stored as given and do not affect TransactionName; only
        /// GrandTotal does.
        /// </summary>
        public decimal VATTotal
        {
            get { return _vatTotal; }
            set
            {
                this._vatTotal = value;
                RaisePropertyChanged(() => VATTotal);
            }
        }


        public decimal GrandTotalDC
        {
            get { return _grandTotalDC; }
            set
            {
                this._grandTotalDC = value;
                RaisePropertyChanged(() => GrandTotalDC);
            }
        }


        /// <summary>
        /// Writing the header text does not call ChangeTotal, unlike TotalTextLabel and TotalText.
        /// </summary>
        public string TotalHeaderText
        {
            get { return _totalHeaderText; }
            set
            {
                this._totalHeaderText = value;
                RaisePropertyChanged(() => TotalHeaderText);
            }
        }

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
        /// Stored through the field _subtotalTaxt; unlike TotalText, writing it does not call
        /// ChangeTotal.
        /// </summary>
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
        /// No setter in this file writes ChangeText, ChangeHeaderText or IsChangeVisible, so each
        /// holds whatever its caller last assigned.
        /// </summary>
        public string ChangeText
        {
            get { return _changeText; }
            set
            {
                _changeText = value;
                RaisePropertyChanged(() => ChangeText);
            }
        }

        public string ChangeHeaderText
        {
            get { return _changeHeaderText; }
            set
            {
                _changeHeaderText = value;
                RaisePropertyChanged(() => ChangeHeaderText);
            }
        }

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
