/*
 * Exposes the bindable state of the point-of-sale dashboard: document dates, customer and
 * salesperson details, payment and discount values, the line being edited, and many enable and
 * visibility flags. Nearly every property stores its value in a private backing field and raises a
 * property-changed notification through a lambda. A few setters also trigger work: the
 * SO/quote-to-invoice flags call ChangeDocumnetType, EditPrice calls SetDiscountValues(true),
 * IsRecordEnable calls RecordEnabled, IsAdjustEnable sets RevAdjust, FileCount refreshes the
 * attachment label and glyph, and SelectedPayment updates the split flag and calls
 * GetPaymentMethodDetails. OrderTotal has no stored value and is recomputed from PaymentList on
 * each read.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Viewer.Win;
using Microsoft.Practices.ServiceLocation;
using Palladium.Common.Shared;
using Palladium.Entities;
using DevExpress.Mvvm;
using Microsoft.Win32;
using System.Windows.Controls.Primitives;
using System.Windows.Controls;
using DevExpress.Data.Filtering;
using Palladium.Entities.PointOfSale;
using DevExpress.Xpf.Spreadsheet;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {

        #region Prop

        /// <summary>
        /// Has no backing field and no setter, so it never raises a change notification of its own.
        /// A binding shows a new total only when OrderTotal is read again.
        /// </summary>
        public decimal OrderTotal
        {
            get
            {
                decimal result = 0;
                // GetTenderType runs before PaymentList is enumerated, on every read of the total.
                // Whatever it does to the tender data is in place before the amounts are summed,
                // and reading OrderTotal carries that side effect each time.
                GetTenderType();
                // Adds MethodAmount across every entry in PaymentList. For example, tenders of
                // 150.00 and 49.99 give 199.99. An empty list gives 0. A null PaymentList makes
                // the foreach throw a NullReferenceException.
                foreach (var item in PaymentList)
                {
                    result = result + item.MethodAmount;
                }
                return result;
            }
        }

        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                // Equality guard: assigning the date already held raises no notification. Most
                // other setters in this class notify on every assignment, even when the value is
                // unchanged.
                if (value == _documentDate)
                    return;
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }

        /// <summary>
        /// No equality check: assigning the same text still raises the notification.
        /// </summary>
        public string CreditInfoText
        {
            get { return _creditInfoText; }
            set
            {
                _creditInfoText = value;
                RaisePropertyChanged(() => CreditInfoText);
            }
        }

        /// <summary>
        /// Stored separately from SalesPerson and SalesPersons. Nothing in these setters keeps the
        /// index, the name and the list consistent.
        /// </summary>
        public int SalesPersonSelectedIndex
        {
            get { return _salesPersonSelectedIndex; }
            set
            {
                _salesPersonSelectedIndex = value;
                RaisePropertyChanged(() => SalesPersonSelectedIndex);
            }
        }

        /// <summary>
        /// Only reassigning the list raises a notification. A List&lt;string&gt; reports no adds or
        /// removes, so changing its contents in place leaves bindings showing the old items.
        /// </summary>
        public List<string> SalesPersons
        {
            get { return _salesPersons; }
            set
            {
                _salesPersons = value;
                RaisePropertyChanged(() => SalesPersons);
            }
        }

        /// <summary>
        /// Behaves like SalesPersons: only replacing the whole list notifies, and in-place edits
        /// stay invisible to bindings.
        /// </summary>
        public List<string> ListCNReason
        {
            get { return _listCNReason; }
            set
            {
                _listCNReason = value;
                RaisePropertyChanged(() => ListCNReason);
            }
        }

        public string SalesPerson
        {
            get { return _salesPerson; }
            set
            {
                _salesPerson = value;
                RaisePropertyChanged(() => SalesPerson);
            }
        }

        public string Customer
        {
            get { return _customer; }
            set
            {
                _customer = value;
                RaisePropertyChanged(() => Customer);
            }
        }

        public bool IsAutoSMSInv
        {
            get { return _isAutoSMSInv; }
            set
            {
                _isAutoSMSInv = value;
                RaisePropertyChanged(() => IsAutoSMSInv);
            }
        }

        /// <summary>
        /// This flag, and the enable flags after it, only store the value and notify. No setter
        /// here checks one flag against another.
        /// </summary>
        public bool IsDiscountEnabled
        {
            get { return _isDiscountEnabled; }
            set
            {
                _isDiscountEnabled = value;
                RaisePropertyChanged(() => IsDiscountEnabled);
            }
        }

        public bool IsRemoveItemEnabled
        {
            get { return _isRemoveItemEnabled; }
            set
            {
                _isRemoveItemEnabled = value;
                RaisePropertyChanged(() => IsRemoveItemEnabled);
            }
        }

        public bool IsReturnsEnabled
        {
            get { return _isReturnsEnabled; }
            set
            {
                _isReturnsEnabled = value;
                RaisePropertyChanged(() => IsReturnsEnabled);
            }
        }

        public bool IsVoidEnabled
        {
            get { return _isVoidEnabled; }
            set
            {
                _isVoidEnabled = value;
                RaisePropertyChanged(() => IsVoidEnabled);
            }
        }

        /// <summary>
        /// Each ObservableCollection in the array reports its own adds and removes. Replacing the
        /// whole array raises FieldDataList. Assigning one element of the array raises nothing.
        /// </summary>
        public ObservableCollection<string>[] FieldDataList
        {
            get { return _fieldDataList; }
            set
            {
                _fieldDataList = value;
                RaisePropertyChanged(() => FieldDataList);
            }
        }

        /// <summary>
        /// OrderTotal sums this collection, but replacing it raises only PaymentList and not
        /// OrderTotal. Bindings to the total refresh only when they read it again.
        /// </summary>
        public ObservableCollection<TenderTypesEntity> PaymentList
        {
            get { return _paymentList; }
            set
            {
                _paymentList = value;
                RaisePropertyChanged(() => PaymentList);
            }
        }

        public string ExistingSoNumber
        {
            get { return _existingSoNumber; }
            set
            {
                _existingSoNumber = value;
                RaisePropertyChanged(() => ExistingSoNumber);
            }
        }

        /// <summary>
        /// Setting either this flag or IsQuoteToInvoice runs ChangeDocumnetType, even when the
        /// value is unchanged.
        /// </summary>
        public bool IsSoToInvoice
        {
            get { return _isSoToInvoice; }
            set
            {
                _isSoToInvoice = value;
                RaisePropertyChanged(() => IsSoToInvoice);
                // Runs after the notification, so listeners have already seen the new flag by the
                // time the document type is changed.
                ChangeDocumnetType();
            }
        }

        public string ExistingQuoteNumber
        {
            get { return _existingQuoteNumber; }
            set
            {
                _existingQuoteNumber = value;
                RaisePropertyChanged(() => ExistingQuoteNumber);
            }
        }

        public bool IsQuoteToInvoice
        {
            get { return _isQuoteToInvoice; }
            set
            {
                _isQuoteToInvoice = value;
                RaisePropertyChanged(() => IsQuoteToInvoice);
                // Shares ChangeDocumnetType with IsSoToInvoice. Both setters run it in the same
                // order: store, notify, then change type.
                ChangeDocumnetType();
            }
        }

        public bool IsAdjusting
        {
            get { return _isAdjusting; }
            set
            {
                _isAdjusting = value;
                RaisePropertyChanged(() => IsAdjusting);
            }
        }

        /// <summary>
        /// Initialised to an empty string, so the getter returns "" and not null before any
        /// assignment.
        /// </summary>
        private string _autoSearch = "";
        public string AutoSearch
        {
            get { return _autoSearch; }
            set
            {
                _autoSearch = value;
                RaisePropertyChanged(() => AutoSearch);
            }
        }

        /// <summary>
        /// The setter raises no notification. A new list is not pushed to bindings.
        /// </summary>
        public List<int> OpenNewScreenList
        {
            get { return _openNewScreenList; }
            set { _openNewScreenList = value; }
        }

        /// <summary>
        /// Stored independently of DocumentDate and RequiredDate. No setter here relates these
        /// dates to one another.
        /// </summary>
        public DateTime RequestedDate
        {
            get { return _requestedDate; }
            set
            {
                _requestedDate = value;
                RaisePropertyChanged(() => RequestedDate);
            }
        }

        public string CustNumber
        {
            get { return _custNumber; }
            set
            {
                _custNumber = value;
                RaisePropertyChanged(() => CustNumber);
            }
        }

        public string CustInfo
        {
            get { return _custInfo; }
            set
            {
                _custInfo = value;
                RaisePropertyChanged(() => CustInfo);
            }
        }

        public string ShipDescription
        {
            get { return _shipDescription; }
            set
            {
                _shipDescription = value;
                RaisePropertyChanged(() => ShipDescription);
            }
        }

        /// <summary>
        /// VAT is stored as given. No setter in this class recomputes it from the discount or
        /// delivery values.
        /// </summary>
        public decimal VAT
        {
            get { return _vAT; }
            set
            {
                _vAT = value;
                RaisePropertyChanged(() => VAT);
            }
        }

        public string Notes
        {
            get { return _notes; }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        public string AdditionalInfo
        {
            get { return _additionalInfo; }
            set
            {
                _additionalInfo = value;
                RaisePropertyChanged(() => AdditionalInfo);
            }
        }

        /// <summary>
        /// DiscountPerc and Discount are separate fields. Setting one does not update the other
        /// here.
        /// </summary>
        public decimal DiscountPerc
        {
            get { return _discountPerc; }
            set
            {
                _discountPerc = value;
                RaisePropertyChanged(() => DiscountPerc);
            }
        }

        public decimal Discount
        {
            get { return _discount; }
            set
            {
                _discount = value;
                RaisePropertyChanged(() => Discount);
            }
        }

        /// <summary>
        /// Stored like Discount, with no derivation in the setter.
        /// </summary>
        public decimal DiscountVAT
        {
            get { return _discountVAT; }
            set
            {
                _discountVAT = value;
                RaisePropertyChanged(() => DiscountVAT);
            }
        }

        /// <summary>
        /// WeightCL and VolumetricCL are plain stored decimals. The setters apply no rounding or
        /// range check.
        /// </summary>
        public decimal WeightCL
        {
            get { return _weightCL; }
            set
            {
                _weightCL = value;
                RaisePropertyChanged(() => WeightCL);
            }
        }

        public decimal VolumetricCL
        {
            get { return _volumetricCL; }
            set
            {
                _volumetricCL = value;
                RaisePropertyChanged(() => VolumetricCL);
            }
        }

        /// <summary>
        /// Any decimal is accepted, zero and negative included. No validation is done here.
        /// </summary>
        public decimal DeliveryCost
        {
            get { return _deliveryCost; }
            set
            {
                _deliveryCost = value;
                RaisePropertyChanged(() => DeliveryCost);
            }
        }

        /// <summary>
        /// Each assignment also sets RevAdjust to true, whether the new value is true or false.
        /// </summary>
        public bool IsAdjustEnable
        {
            get { return _isAdjustEnable; }
            set
            {
                _isAdjustEnable = value;
                RaisePropertyChanged(() => IsAdjustEnable);
                // Runs after the IsAdjustEnable notification, so listeners see the flag change
                // before RevAdjust is set.
                RevAdjust = true;
            }
        }

        public bool IsFieldEnabled
        {
            get { return _isFieldEnabled; }
            set
            {
                _isFieldEnabled = value;
                RaisePropertyChanged(() => IsFieldEnabled);
            }
        }

        public bool IsFieldDateEnabled
        {
            get { return _isFieldDateEnabled; }
            set
            {
                _isFieldDateEnabled = value;
                RaisePropertyChanged(() => IsFieldDateEnabled);
            }
        }

        public bool IsDocDateEnable
        {
            get { return _isDocDateEnable; }
            set
            {
                _isDocDateEnable = value;
                RaisePropertyChanged(() => IsDocDateEnable);
            }
        }

        /// <summary>
        /// The setter raises no notification, so the value is read by code and not pushed to
        /// bindings.
        /// </summary>
        public string EditAction
        {
            get { return _editAction; }
            set { _editAction = value; }
        }

        /// <summary>
        /// EditQty and EditDiscount only store and notify. Unlike EditPrice, changing them does not
        /// call SetDiscountValues.
        /// </summary>
        public decimal EditQty
        {
            get { return _editQty; }
            set
            {
                _editQty = value;
                RaisePropertyChanged(() => EditQty);
            }
        }

        public decimal EditDiscount
        {
            get { return _editDiscount; }
            set
            {
                _editDiscount = value;
                RaisePropertyChanged(() => EditDiscount);
            }
        }

        /// <summary>
        /// Any price assignment, including the same value, triggers SetDiscountValues(true) after
        /// the notification.
        /// </summary>
        public decimal EditPrice
        {
            get { return _editPrice; }
            set
            {
                _editPrice = value;
                RaisePropertyChanged(() => EditPrice);
                // Runs after EditPrice is stored and notified, so it sees the new price.
                SetDiscountValues(true);
            }
        }

        public string EditExtendedDescription
        {
            get { return _editExtendedDescription; }
            set
            {
                _editExtendedDescription = value;
                RaisePropertyChanged(() => EditExtendedDescription);
            }
        }

        /// <summary>
        /// These editing permissions are separate booleans. Setting one leaves the others
        /// unchanged.
        /// </summary>
        public bool IsAllowEditingPartNumber
        {
            get { return _isAllowEditingPartNumber; }
            set
            {
                _isAllowEditingPartNumber = value;
                RaisePropertyChanged(() => IsAllowEditingPartNumber);
            }
        }

        public bool IsAllowEditingLocation
        {
            get { return _isAllowEditingLocation; }
            set
            {
                _isAllowEditingLocation = value;
                RaisePropertyChanged(() => IsAllowEditingLocation);
            }
        }

        public bool IsAllowEditingQty
        {
            get { return _isAllowEditingQty; }
            set
            {
                _isAllowEditingQty = value;
                RaisePropertyChanged(() => IsAllowEditingQty);
            }
        }

        public bool IsAllowEditingSerialOrLot
        {
            get { return _isAllowEditingSerialOrLot; }
            set
            {
                _isAllowEditingSerialOrLot = value;
                RaisePropertyChanged(() => IsAllowEditingSerialOrLot);
            }
        }

        public bool IsAllowEditingGridCol
        {
            get { return _isAllowEditingGridCol; }
            set
            {
                _isAllowEditingGridCol = value;
                RaisePropertyChanged(() => IsAllowEditingGridCol);
            }
        }

        public bool IsNotesReadOnly
        {
            get { return _isNotesReadOnly; }
            set
            {
                _isNotesReadOnly = value;
                RaisePropertyChanged(() => IsNotesReadOnly);
            }
        }

        /// <summary>
        /// Setting this flag always runs RecordEnabled after the notification, even if the value
        /// has not changed.
        /// </summary>
        public bool IsRecordEnable
        {
            get { return _isRecordEnable; }
            set
            {
                _isRecordEnable = value;
                RaisePropertyChanged(() => IsRecordEnable);
                // Runs after IsRecordEnable is stored, so RecordEnabled sees the new flag value.
                RecordEnabled();
            }
        }

        public bool IsMenuRecordEnabled
        {
            get { return _isMenuRecordEnabled; }
            set
            {
                _isMenuRecordEnabled = value;
                RaisePropertyChanged(() => IsMenuRecordEnabled);
            }
        }

        public bool IsProjectEnabled
        {
            get { return _isProjectEnabled; }
            set
            {
                _isProjectEnabled = value;
                RaisePropertyChanged(() => IsProjectEnabled);
            }
        }

        public bool IsReceivingProjectsEnabled
        {
            get { return _isReceivingProjectsEnabled; }
            set
            {
                _isReceivingProjectsEnabled = value;
                RaisePropertyChanged(() => IsReceivingProjectsEnabled);
            }
        }

        /// <summary>
        /// Gets or sets the attach file label.
        /// </summary>
        /// <value>
        /// The attach file label.
        /// </value>
        public string AttachFileLabel
        {
            get { return _attachFileLabel; }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        /// <summary>
        /// Gets or sets the attach file glyph.
        /// </summary>
        /// <value>
        /// The attach file glyph.
        /// </value>
        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        /// <summary>
        /// Gets or sets the file count.
        /// </summary>
        /// <value>
        /// The file count.
        /// </value>
        public int FileCount
        {
            // Each assignment raises three notifications in order: FileCount, then
            // AttachFileLabel, then AttachFileGlyph.
            get { return _fileCount; }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                // For a count above zero, string.Format puts the number into
                // SystemVariables.AttachFilesHot; for example, 3 is substituted into that format.
                // A count of 0 or below uses SystemVariables.AttachFiles unformatted.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                // Uses the same threshold as the label, so label and glyph switch together: any
                // count above zero gives GlyphPaperclipHot.
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        public bool IsReferenceReadOnly
        {
            get { return _isReferenceReadOnly; }
            set
            {
                _isReferenceReadOnly = value;
                RaisePropertyChanged(() => IsReferenceReadOnly);
            }
        }

        public bool IsReferenceVisible
        {
            get { return _isReferenceVisible; }
            set
            {
                _isReferenceVisible = value;
                RaisePropertyChanged(() => IsReferenceVisible);
            }
        }

        public bool IsAddInfoReadOnly
        {
            get { return _isAddInfoReadOnly; }
            set
            {
                _isAddInfoReadOnly = value;
                RaisePropertyChanged(() => IsAddInfoReadOnly);
            }
        }

        public bool IsChkPrintEnable
        {
            get { return _isChkPrintEnable; }
            set
            {
                _isChkPrintEnable = value;
                RaisePropertyChanged(() => IsChkPrintEnable);
            }
        }

        /// <summary>
        /// The previous and next customer flags are set independently. Both can be true, or both
        /// false, at once.
        /// </summary>
        public bool IsNavPreviousCustomerEnabled
        {
            get { return _isNavPreviousCustomerEnabled; }
            set
            {
                _isNavPreviousCustomerEnabled = value;
                RaisePropertyChanged(() => IsNavPreviousCustomerEnabled);
            }
        }

        public bool IsNavNextCustomerEnabled
        {
            get { return _isNavNextCustomerEnabled; }
            set
            {
                _isNavNextCustomerEnabled = value;
                RaisePropertyChanged(() => IsNavNextCustomerEnabled);
            }
        }

        public bool IsFileRemovedEnable
        {
            get { return _isFileRemovedEnable; }
            set
            {
                _isFileRemovedEnable = value;
                RaisePropertyChanged(() => IsFileRemovedEnable);
            }
        }

        public bool IsRemoveEnable
        {
            get { return _isRemoveEnable; }
            set
            {
                _isRemoveEnable = value;
                RaisePropertyChanged(() => IsRemoveEnable);
            }
        }

        /// <summary>
        /// Only the visibility is stored here. DeliveryMethodList and SelectedDeliveryMethod are
        /// not cleared when it turns false.
        /// </summary>
        public bool IsDeliveryMethodVisible
        {
            get { return _isDeliveryMethodVisible; }
            set
            {
                _isDeliveryMethodVisible = value;
                RaisePropertyChanged(() => IsDeliveryMethodVisible);
            }
        }

        /// <summary>
        /// Replacing the collection raises DeliveryMethodList. Adds and removes on the
        /// ObservableCollection raise its own collection notifications.
        /// </summary>
        public ObservableCollection<string> DeliveryMethodList
        {
            get { return _deliveryMethodList; }
            set
            {
                _deliveryMethodList = value;
                RaisePropertyChanged(() => DeliveryMethodList);
            }
        }

        /// <summary>
        /// Any string is accepted. Nothing here checks that it appears in DeliveryMethodList.
        /// </summary>
        public string SelectedDeliveryMethod
        {
            get { return _selectedDeliveryMethod; }
            set
            {
                _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);
            }
        }

        public bool IsChkPrintChecked
        {
            get { return _isChkPrintChecked; }
            set
            {
                _isChkPrintChecked = value;
                RaisePropertyChanged(() => IsChkPrintChecked);
            }
        }

        /// <summary>
        /// MinDocDate and MaxDocDate are stored as given. No setter here checks that DocumentDate
        /// or DocDate lies between them, or that the minimum is not after the maximum.
        /// </summary>
        public DateTime MinDocDate
        {
            get { return _minDocDate; }
            set
            {
                _minDocDate = value;
                RaisePropertyChanged(() => MinDocDate);
            }
        }

        public DateTime MaxDocDate
        {
            get { return _maxDocDate; }
            set
            {
                _maxDocDate = value;
                RaisePropertyChanged(() => MaxDocDate);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether [column price allow editing].
        /// </summary>
        /// <value>
        ///   <c>true</c> if [column price allow editing]; otherwise, <c>false</c>.
        /// </value>
        public bool ColumnPriceAllowEditing
        {
            get { return _columnPriceAllowEditing; }
            set
            {
                _columnPriceAllowEditing = value;
                RaisePropertyChanged(() => ColumnPriceAllowEditing);
            }
        }

        /// <summary>
        /// Gets or sets the doc date.
        /// </summary>
        /// <value>
        /// The doc date.
        /// </value>
        public DateTime DocDate
        {
            // A separate field from DocumentDate. Unlike that property, it has no equality guard,
            // so it notifies on every assignment.
            get { return _docDate; }
            set
            {
                _docDate = value;
                RaisePropertyChanged(() => DocDate);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is convert enable.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is convert enable; otherwise, <c>false</c>.
        /// </value>
        public bool IsConvertEnable
        {
            get { return _isConvertEnable; }
            set
            {
                _isConvertEnable = value;
                RaisePropertyChanged(() => IsConvertEnable);
            }
        }

        /// <summary>
        /// Gets or sets the selected terms.
        /// </summary>
        /// <value>
        /// The selected terms.
        /// </value>
        public string SelectedTerms
        {
            get { return _selectedTerms; }
            set
            {
                // String equality compares values, and null equals null. Reassigning the same
                // term, or null twice, raises no notification.
                if (_selectedTerms == value)
                {
                    return;
                }
                _selectedTerms = value;
                RaisePropertyChanged(() => SelectedTerms);
            }
        }

        public bool IsSplitPaymentEnabled
        {
            get { return _isSplitPaymentEnabled; }
            set
            {
                _isSplitPaymentEnabled = value;
                RaisePropertyChanged(() => IsSplitPaymentEnabled);
            }
        }

        /// <summary>
        /// The notification is raised before the null check. Clearing the selection still notifies,
        /// but leaves IsSplitPaymentEnabled and the payment details as they were.
        /// </summary>
        public string SelectedPayment
        {
            get { return _selectedPayment; }
            set
            {
                _selectedPayment = value;
                RaisePropertyChanged(() => SelectedPayment);
                // Reads back through the getter, which returns the value just stored.
                if (SelectedPayment == null)
                {
                    return;
                }
                // Compares the text with SystemVariables.SplitPayment. Choosing that value sets
                // the flag true, and choosing any other non-null value sets it false.
                IsSplitPaymentEnabled = SelectedPayment == SystemVariables.SplitPayment;
                // Runs after IsSplitPaymentEnabled is updated, so GetPaymentMethodDetails sees the
                // split flag for the new selection.
                GetPaymentMethodDetails();
            }
        }

        public string AccountNumber
        {
            get { return _accountNumber; }
            set
            {
                _accountNumber = value;
                RaisePropertyChanged(() => AccountNumber);
            }
        }

        /// <summary>
        /// This flag and the account visibility flags below only store and notify. They are not
        /// derived from SelectedPayment here.
        /// </summary>
        public bool IsPayWarningVisible
        {
            get { return _isPayWarningVisible; }
            set
            {
                _isPayWarningVisible = value;
                RaisePropertyChanged(() => IsPayWarningVisible);
            }
        }

        public string AccountDescription
        {
            get { return _accountDescription; }
            set
            {
                _accountDescription = value;
                RaisePropertyChanged(() => AccountDescription);
            }
        }

        public bool IsAccNumberVisible
        {
            get { return _isAccNumberVisible; }
            set
            {
                _isAccNumberVisible = value;
                RaisePropertyChanged(() => IsAccNumberVisible);
            }
        }

        public bool IsAccDescVisible
        {
            get { return _isAccDescVisible; }
            set
            {
                _isAccDescVisible = value;
                RaisePropertyChanged(() => IsAccDescVisible);
            }
        }

        /// <summary>
        /// Stored independently of SelectedTerms and TermsList. Nothing here keeps the entity and
        /// the selected term text in step.
        /// </summary>
        public TermEntity TermSingleEntity
        {
            get { return _termSingleEntity; }
            set
            {
                _termSingleEntity = value;
                RaisePropertyChanged(() => TermSingleEntity);
            }
        }

        /// <summary>
        /// RequiredDate is text and RequiredDatePicker is a DateTime. The setters do not convert or
        /// synchronise one into the other.
        /// </summary>
        public string RequiredDate
        {
            get { return _requiredDate; }
            set
            {
                _requiredDate = value;
                RaisePropertyChanged(() => RequiredDate);
            }
        }

        public DateTime RequiredDatePicker
        {
            get { return _requiredDatePicker; }
            set
            {
                _requiredDatePicker = value;
                RaisePropertyChanged(() => RequiredDatePicker);
            }
        }

        public string RequiredDateToolTip
        {
            get { return _requiredDateToolTip; }
            set
            {
                _requiredDateToolTip = value;
                RaisePropertyChanged(() => RequiredDateToolTip);
            }
        }

        /// <summary>
        /// Replacing the collection notifies. Nothing checks that SelectedTerms is one of its
        /// entries.
        /// </summary>
        public ObservableCollection<string> TermsList
        {
            get { return _termsList; }
            set
            {
                _termsList = value;
                RaisePropertyChanged(() => TermsList);
            }
        }

        /// <summary>
        /// AllItemCodeList and ItemCodeList are separate lists. Setting one does not filter or
        /// refresh the other, and changes to their contents do not notify.
        /// </summary>
        public List<string> AllItemCodeList
        {
            get { return _allItemCodeList; }
            set
            {
                _allItemCodeList = value;
                RaisePropertyChanged(() => AllItemCodeList);
            }
        }

        public List<string> ItemCodeList
        {
            get { return _itemCodeList; }
            set
            {
                _itemCodeList = value;
                RaisePropertyChanged(() => ItemCodeList);
            }
        }

        /// <summary>
        /// Stored without reference to OrderTotal or SelectedPayment. Enabling payment is up to
        /// whoever sets this flag.
        /// </summary>
        public bool IsPaymentEnabled
        {
            get { return _isPaymentEnabled; }
            set
            {
                _isPaymentEnabled = value;
                RaisePropertyChanged(() => IsPaymentEnabled);
            }
        }

        /// <summary>
        /// Kept separate from IsDiscountEnabled. Each discount flag must be set on its own.
        /// </summary>
        public bool IsDiscountPercEnabled
        {
            get { return _isDiscountPercEnabled; }
            set
            {
                _isDiscountPercEnabled = value;
                RaisePropertyChanged(() => IsDiscountPercEnabled);
            }
        }

        #endregion

    }

}
