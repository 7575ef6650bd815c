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
using Palladium.BusinessService.Company;
using Palladium.BusinessService.Lists;
using Palladium.BusinessService.PointOfSale;
using Palladium.Common.Shared;
using Palladium.Common.Shared.Enum;
using Palladium.Common.Util;
using Palladium.CustomControls.ReportViewer;
using Palladium.Entities;
using PallComLibSt;
using DevExpress.Mvvm;
using Palladium.BusinessService.FullService;
using Palladium.Entities.CRM;
using Microsoft.Win32;
using Palladium.View.Orders.ClassesForOrder;
using System.Windows.Controls.Primitives;
using System.Windows.Controls;
using Palladium.BusinessService.EmailMessaging;
using Palladium.ViewModels.PointOfSale.IPointOfSaleViewModel;
using DevExpress.Data.Filtering;
using Palladium.Entities.PointOfSale;
using DevExpress.Xpf.Spreadsheet;
using TerminalEntity = Palladium.Entities.TerminalEntity;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {

        #region Prop

        /// <summary>
        /// Sum of MethodAmount over every entry in PaymentList, computed fresh on each read and
        /// never cached. Nothing raises a change notice for OrderTotal, so a bound control
        /// refreshes only when something re-reads it.
        /// </summary>
        public decimal OrderTotal
        {
            get
            {
                decimal result = 0;
                // GetTenderType runs on every read, before the loop, so the sum is taken over
                // whatever PaymentList holds once that call returns. Reading OrderTotal therefore
                // has side effects, and a binding that reads it often repeats that work.
                GetTenderType();
                // A null PaymentList throws here. An empty list gives 0. For example, tenders of
                // 20.00 and 15.50 give 35.50.
                foreach (var item in PaymentList)
                {
                    result = result + item.MethodAmount;
                }
                return result;
            }
        }

        private DateTime _documentDate;
        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                // An unchanged date returns early, so no change notice is raised. Most other
                // setters in this class raise one even when the value is the same.
                if (value == _documentDate)
                    return;
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }

        /// <summary>
        /// Credit Info Text.
        /// </summary>
        private string _creditInfoText;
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
        /// selected index of SalesPerson.
        /// </summary>
        private int _salesPersonSelectedIndex;
        /// <summary>
        /// An index into the salesperson list. It is not checked against the bounds of
        /// SalesPersons.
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
        /// Plain List, so adding or removing names after assignment raises no notice. Only
        /// assigning a new list does.
        /// </summary>
        private List<string> _salesPersons;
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
        /// List of CN Reason.
        /// </summary>
        private List<string> _listCNReason;
        public List<string> ListCNReason
        {
            get { return _listCNReason; }
            set
            {
                _listCNReason = value;
                RaisePropertyChanged(() => ListCNReason);
            }
        }

        /// <summary>
        /// Store Sales Person ID.
        /// </summary>
        private string _salesPerson;
        public string SalesPerson
        {
            get { return _salesPerson; }
            set
            {
                _salesPerson = value;
                RaisePropertyChanged(() => SalesPerson);
            }
        }

        /// <summary>
        /// Store Customer Id.
        /// </summary>
        private string _customer;
        public string Customer
        {
            get { return _customer; }
            set
            {
                _customer = value;
                RaisePropertyChanged(() => Customer);
            }
        }

        /// <summary>
        /// Check if checkbox of AutoSMSInv is checked or not.
        /// </summary>
        private bool _isAutoSMSInv;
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
        /// To enable/disable Discount.
        /// </summary>
        private bool _isDiscountEnabled;
        public bool IsDiscountEnabled
        {
            get { return _isDiscountEnabled; }
            set
            {
                _isDiscountEnabled = value;
                RaisePropertyChanged(() => IsDiscountEnabled);
            }
        }

        /// <summary>
        /// Check remove item enable/disable.
        /// </summary>
        private bool _isRemoveItemEnabled;
        public bool IsRemoveItemEnabled
        {
            get { return _isRemoveItemEnabled; }
            set
            {
                _isRemoveItemEnabled = value;
                RaisePropertyChanged(() => IsRemoveItemEnabled);
            }
        }

        /// <summary>
        /// Check if retrurns is enabled or not.
        /// </summary>
        private bool _isReturnsEnabled;
        public bool IsReturnsEnabled
        {
            get { return _isReturnsEnabled; }
            set
            {
                _isReturnsEnabled = value;
                RaisePropertyChanged(() => IsReturnsEnabled);
            }
        }

        /// <summary>
        /// check if void is enabled or not.
        /// </summary>
        private bool _isVoidEnabled;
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
        /// An array of collections, one per custom field. Replacing an element of the array raises
        /// no notice, and only assigning a whole new array does.
        /// </summary>
        private ObservableCollection<string>[] _fieldDataList;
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
        /// Assigning a new collection raises a notice for PaymentList only, not for OrderTotal,
        /// which sums this collection.
        /// </summary>
        private ObservableCollection<TenderTypesEntity> _paymentList;
        public ObservableCollection<TenderTypesEntity> PaymentList
        {
            get { return _paymentList; }
            set
            {
                _paymentList = value;
                RaisePropertyChanged(() => PaymentList);
            }
        }

        /// <summary>
        /// Store Entered SO number. SO will convert to Invoice
        /// </summary>
        private string _existingSoNumber;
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
        /// Check if SO/Sales Order is converted to invoice or not.
        /// </summary>
        private bool _isSoToInvoice;
        public bool IsSoToInvoice
        {
            get { return _isSoToInvoice; }
            set
            {
                _isSoToInvoice = value;
                RaisePropertyChanged(() => IsSoToInvoice);
                // After the flag and its change notice, the document type is re-derived. Assigning
                // the same value still calls ChangeDocumnetType again.
                ChangeDocumnetType();
            }
        }

        /// <summary>
        /// Store Entered Quote number. Quote will convert to Invoice
        /// </summary>
        private string _existingQuoteNumber;
        public string ExistingQuoteNumber
        {
            get { return _existingQuoteNumber; }
            set
            {
                _existingQuoteNumber = value;
                RaisePropertyChanged(() => ExistingQuoteNumber);
            }
        }

        /// <summary>
        /// Check if Quote is converted to invoice or not.
        /// </summary>
        private bool _isQuoteToInvoice;
        public bool IsQuoteToInvoice
        {
            get { return _isQuoteToInvoice; }
            set
            {
                _isQuoteToInvoice = value;
                RaisePropertyChanged(() => IsQuoteToInvoice);
                // Mirrors IsSoToInvoice. Both setters re-derive the document type, so the result
                // can depend on which of the two flags was set last.
                ChangeDocumnetType();
            }
        }

        /// <summary>
        /// Check if converting from SO to Invoice or Editing Credit Note or Editing Pro Forma.
        /// </summary>
        private bool _isAdjusting;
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
        /// Starts as an empty string, not null.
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
        /// This List is to determine open forms.
        /// </summary>
        private List<int> _openNewScreenList;
        /// <summary>
        /// The setter raises no change notice, so replacing this list is not seen by bindings.
        /// </summary>
        public List<int> OpenNewScreenList
        {
            get { return _openNewScreenList; }
            set { _openNewScreenList = value; }
        }

        /// <summary>
        /// Choosen date of Requested Date.
        /// </summary>
        private DateTime _requestedDate;
        public DateTime RequestedDate
        {
            get { return _requestedDate; }
            set
            {
                _requestedDate = value;
                RaisePropertyChanged(() => RequestedDate);
            }
        }

        /// <summary>
        /// int Customer Number, Entered Customer Number.
        /// </summary>
        private string _custNumber;
        public string CustNumber
        {
            get { return _custNumber; }
            set
            {
                _custNumber = value;
                RaisePropertyChanged(() => CustNumber);
            }
        }

        /// <summary>
        /// Customer Information Name, Phone and Email Address.
        /// </summary>
        private string _custInfo;
        public string CustInfo
        {
            get { return _custInfo; }
            set
            {
                _custInfo = value;
                RaisePropertyChanged(() => CustInfo);
            }
        }

        /// <summary>
        /// Shipping Address Line 1, 2, 3, Town, County and Post Code.
        /// </summary>
        private string _shipDescription;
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
        /// VAT amount.
        /// </summary>
        private decimal _vAT;
        public decimal VAT
        {
            get { return _vAT; }
            set
            {
                _vAT = value;
                RaisePropertyChanged(() => VAT);
            }
        }

        /// <summary>
        /// Notes "Text"
        /// </summary>
        private string _notes;
        public string Notes
        {
            get { return _notes; }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        /// <summary>
        /// Additional Information
        /// </summary>
        private string _additionalInfo;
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
        /// Gets or sets the discount percentage.
        /// </summary>
        /// <value>
        /// The discount percentage.
        /// </value>
        private decimal _discountPerc;
        public decimal DiscountPerc
        {
            get { return _discountPerc; }
            set
            {
                _discountPerc = value;
                RaisePropertyChanged(() => DiscountPerc);
            }
        }

        /// <summary>
        /// Gets or sets the discount.
        /// </summary>
        /// <value>
        /// The discount.
        /// </value>
        private decimal _discount;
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
        /// Gets or sets the discount VAT.
        /// </summary>
        /// <value>
        /// The discount VAT.
        /// </value>
        private decimal _discountVAT;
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
        ///  Gets or sets the weight CL.
        /// </summary>
        /// <value>
        /// The weight CL.
        /// </value>
        private decimal _weightCL;
        public decimal WeightCL
        {
            get { return _weightCL; }
            set
            {
                _weightCL = value;
                RaisePropertyChanged(() => WeightCL);
            }
        }

        /// <summary>
        /// Gets or sets the volumetric CL.
        /// </summary>
        /// <value>
        /// The volumetric CL.
        /// </value>
        private decimal _volumetricCL;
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
        /// Gets or sets the delivery cost.
        /// </summary>
        /// <value>
        /// The delivery cost.
        /// </value>
        private decimal _deliveryCost;
        public decimal DeliveryCost
        {
            get { return _deliveryCost; }
            set
            {
                _deliveryCost = value;
                RaisePropertyChanged(() => DeliveryCost);
            }
        }

        private bool _isAdjustEnable;
        public bool IsAdjustEnable
        {
            get { return _isAdjustEnable; }
            set
            {
                _isAdjustEnable = value;
                RaisePropertyChanged(() => IsAdjustEnable);
                // Any assignment, true or false, also sets RevAdjust to true. That flag is never
                // reset here, so clearing IsAdjustEnable does not undo it.
                RevAdjust = true;
            }
        }

        /// <summary>
        /// Check If Custom Fields are Enabled,
        /// </summary>
        private bool _isFieldEnabled;
        public bool IsFieldEnabled
        {
            get { return _isFieldEnabled; }
            set
            {
                _isFieldEnabled = value;
                RaisePropertyChanged(() => IsFieldEnabled);
            }
        }

        /// <summary>
        /// Check If Custom Field Date are Enabled,
        /// </summary>
        private bool _isFieldDateEnabled;
        public bool IsFieldDateEnabled
        {
            get { return _isFieldDateEnabled; }
            set
            {
                _isFieldDateEnabled = value;
                RaisePropertyChanged(() => IsFieldDateEnabled);
            }
        }

        /// <summary>
        /// Check if Document Date is Enable
        /// </summary>
        private bool _isDocDateEnable;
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
        /// Gets or sets the edit action.
        /// </summary>
        /// <value>
        /// The edit action.
        /// </value>
        private string _editAction;
        public string EditAction
        {
            get { return _editAction; }
            // The setter raises no change notice, unlike most properties here.
            set { _editAction = value; }
        }

        /// <summary>
        /// Gets or sets the qty.
        /// </summary>
        /// <value>
        /// The qty.
        /// </value>
        private decimal _editQty;
        public decimal EditQty
        {
            get { return _editQty; }
            set
            {
                _editQty = value;
                RaisePropertyChanged(() => EditQty);
            }
        }

        /// <summary>
        /// Gets or sets the discount.
        /// </summary>
        /// <value>
        /// The discount.
        /// </value>
        private decimal _editDiscount;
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
        /// Gets or sets the price.
        /// </summary>
        /// <value>
        /// The price.
        /// </value>
        private decimal _editPrice;
        public decimal EditPrice
        {
            get { return _editPrice; }
            set
            {
                _editPrice = value;
                RaisePropertyChanged(() => EditPrice);
                // A price change recomputes the discount values straight after the change notice.
                // SetDiscountValues is passed true, and it runs even when the price did not
                // change.
                SetDiscountValues(true);
            }
        }

        /// <summary>
        /// Gets or sets the edit extended description.
        /// </summary>
        /// <value>
        /// The edit extended description.
        /// </value>
        private string _editExtendedDescription;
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
        /// Gets or sets the is allow edit part number gridcol.
        /// </summary>
        /// <value>
        /// The is allow edit part number gridcol.
        /// </value>
        private bool _isAllowEditingPartNumber;
        public bool IsAllowEditingPartNumber
        {
            get { return _isAllowEditingPartNumber; }
            set
            {
                _isAllowEditingPartNumber = value;
                RaisePropertyChanged(() => IsAllowEditingPartNumber);
            }
        }

        /// <summary>
        /// Gets or sets the is allow edit location gridcol.
        /// </summary>
        /// <value>
        /// The is allow edit location gridcol.
        /// </value>
        private bool _isAllowEditingLocation;
        public bool IsAllowEditingLocation
        {
            get { return _isAllowEditingLocation; }
            set
            {
                _isAllowEditingLocation = value;
                RaisePropertyChanged(() => IsAllowEditingLocation);
            }
        }

        /// <summary>
        /// Gets or sets the is allow edit qty gridcol.
        /// </summary>
        /// <value>
        /// The is allow edit qty gridcol.
        /// </value>
        private bool _isAllowEditingQty;
        public bool IsAllowEditingQty
        {
            get { return _isAllowEditingQty; }
            set
            {
                _isAllowEditingQty = value;
                RaisePropertyChanged(() => IsAllowEditingQty);
            }
        }

        /// <summary>
        /// Gets or sets the is allow edit Serial Or Lot gridcol.
        /// </summary>
        /// <value>
        /// The is allow edit Serial Or Lot gridcol.
        /// </value>
        private bool _isAllowEditingSerialOrLot;
        public bool IsAllowEditingSerialOrLot
        {
            get { return _isAllowEditingSerialOrLot; }
            set
            {
                _isAllowEditingSerialOrLot = value;
                RaisePropertyChanged(() => IsAllowEditingSerialOrLot);
            }
        }

        /// <summary>
        /// Gets or sets the is allow edit gridcol.
        /// </summary>
        /// <value>
        /// The is allow edit gridcol.
        /// </value>
        private bool _isAllowEditingGridCol;
        public bool IsAllowEditingGridCol
        {
            get { return _isAllowEditingGridCol; }
            set
            {
                _isAllowEditingGridCol = value;
                RaisePropertyChanged(() => IsAllowEditingGridCol);
            }
        }

        /// <summary>
        /// Gets or sets the is notes read only.
        /// </summary>
        /// <value>
        /// The is notes read only.
        /// </value>
        private bool _isNotesReadOnly;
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
        /// Gets or sets a value indicating whether this instance is record enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is record enabled; otherwise, <c>false</c>.
        /// </value>
        private bool _isRecordEnable;
        public bool IsRecordEnable
        {
            get { return _isRecordEnable; }
            set
            {
                _isRecordEnable = value;
                RaisePropertyChanged(() => IsRecordEnable);
                // Applies the record-enabled state through RecordEnabled after notifying, on every
                // assignment, whatever the value.
                RecordEnabled();
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is record menu enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is record menu enabled; otherwise, <c>false</c>.
        /// </value>
        private bool _isMenuRecordEnabled;
        public bool IsMenuRecordEnabled
        {
            get { return _isMenuRecordEnabled; }
            set
            {
                _isMenuRecordEnabled = value;
                RaisePropertyChanged(() => IsMenuRecordEnabled);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is project enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is project enabled; otherwise, <c>false</c>.
        /// </value>
        private bool _isProjectEnabled;
        public bool IsProjectEnabled
        {
            get { return _isProjectEnabled; }
            set
            {
                _isProjectEnabled = value;
                RaisePropertyChanged(() => IsProjectEnabled);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is receiving project is enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is receiving project is enabled.; otherwise, <c>false</c>.
        /// </value>
        private bool _isReceivingProjectsEnabled;
        public bool IsReceivingProjectsEnabled
        {
            get { return _isReceivingProjectsEnabled; }
            set
            {
                _isReceivingProjectsEnabled = value;
                RaisePropertyChanged(() => IsReceivingProjectsEnabled);
            }
        }

        private string _attachFileLabel;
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

        private string _attachFileGlyph;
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

        private int _fileCount;
        /// <summary>
        /// Gets or sets the file count.
        /// </summary>
        /// <value>
        /// The file count.
        /// </value>
        public int FileCount
        {
            get { return _fileCount; }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                // Setting FileCount also rewrites the attach label and glyph. A count above zero
                // uses the "hot" format with the count filled in, and zero or a negative count
                // falls back to the plain label and paperclip. For example, a count of 3 formats
                // AttachFilesHot with 3.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                // The glyph follows the same rule as the label, so the two always agree after
                // FileCount is set. Setting AttachFileLabel or AttachFileGlyph directly can make
                // them disagree with the count.
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        /// <summary>
        /// Gets or sets the is reference read only.
        /// </summary>
        /// <value>
        /// The is reference read only.
        /// </value>
        private bool _isReferenceReadOnly;
        public bool IsReferenceReadOnly
        {
            get { return _isReferenceReadOnly; }
            set
            {
                _isReferenceReadOnly = value;
                RaisePropertyChanged(() => IsReferenceReadOnly);
            }
        }

        /// <summary>
        /// Gets or sets the is reference visible.
        /// </summary>
        /// <value>
        /// The is reference visible.
        /// </value>
        private bool _isReferenceVisible;
        public bool IsReferenceVisible
        {
            get { return _isReferenceVisible; }
            set
            {
                _isReferenceVisible = value;
                RaisePropertyChanged(() => IsReferenceVisible);
            }
        }

        /// <summary>
        /// Gets or sets the is add info read only.
        /// </summary>
        /// <value>
        /// The is add info read only.
        /// </value>
        private bool _isAddInfoReadOnly;
        public bool IsAddInfoReadOnly
        {
            get { return _isAddInfoReadOnly; }
            set
            {
                _isAddInfoReadOnly = value;
                RaisePropertyChanged(() => IsAddInfoReadOnly);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is chk print enable.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is chk print enable; otherwise, <c>false</c>.
        /// </value>
        private bool _isChkPrintEnable;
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
        /// Gets or sets a value indicating whether this instance is nav previous customer enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is nav previous customer enabled; otherwise, <c>false</c>.
        /// </value>
        private bool _isNavPreviousCustomerEnabled;
        public bool IsNavPreviousCustomerEnabled
        {
            get { return _isNavPreviousCustomerEnabled; }
            set
            {
                _isNavPreviousCustomerEnabled = value;
                RaisePropertyChanged(() => IsNavPreviousCustomerEnabled);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is nav next customer enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is nav next customer enabled; otherwise, <c>false</c>.
        /// </value>
        private bool _isNavNextCustomerEnabled;
        public bool IsNavNextCustomerEnabled
        {
            get { return _isNavNextCustomerEnabled; }
            set
            {
                _isNavNextCustomerEnabled = value;
                RaisePropertyChanged(() => IsNavNextCustomerEnabled);
            }
        }


        /// <summary>
        /// Gets or sets a value indicating whether this instance is file removed enable.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is file removed enable; otherwise, <c>false</c>.
        /// </value>
        private bool _isFileRemovedEnable;
        public bool IsFileRemovedEnable
        {
            get { return _isFileRemovedEnable; }
            set
            {
                _isFileRemovedEnable = value;
                RaisePropertyChanged(() => IsFileRemovedEnable);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is remove enable.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is remove enable; otherwise, <c>false</c>.
        /// </value>
        private bool _isRemoveEnable;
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
        /// Gets or sets a value indicating whether this instance is delivery method visible.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is delivery method visible; otherwise, <c>false</c>.
        /// </value>
        private bool _isDeliveryMethodVisible;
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
        /// Gets or sets the delivery method list.
        /// </summary>
        /// <value>
        /// The delivery method list.
        /// </value>
        private ObservableCollection<string> _deliveryMethodList;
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
        /// Gets or sets the selected delivery method.
        /// </summary>
        /// <value>
        /// The selected delivery method.
        /// </value>
        private string _selectedDeliveryMethod;
        public string SelectedDeliveryMethod
        {
            get { return _selectedDeliveryMethod; }
            set
            {
                _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is CHK print checked.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is CHK print checked; otherwise, <c>false</c>.
        /// </value>
        private bool _isChkPrintChecked;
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
        /// Gets or sets the minimum doc date.
        /// </summary>
        /// <value>
        /// The minimum doc date.
        /// </value>
        private DateTime _minDocDate;
        /// <summary>
        /// Lower bound for the document date. Like MaxDocDate, it defaults to DateTime.MinValue
        /// until set, and this class does not check that it stays at or below MaxDocDate.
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

        /// <summary>
        /// Gets or sets the maximum doc date.
        /// </summary>
        /// <value>
        /// The maximum doc date.
        /// </value>
        private DateTime _maxDocDate;
        public DateTime MaxDocDate
        {
            get { return _maxDocDate; }
            set
            {
                _maxDocDate = value;
                RaisePropertyChanged(() => MaxDocDate);
            }
        }

        private bool _columnPriceAllowEditing;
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
        /// Separate from DocumentDate. This setter always notifies, while DocumentDate skips
        /// unchanged values.
        /// </summary>
        private DateTime _docDate;
        /// <summary>
        /// Gets or sets the doc date.
        /// </summary>
        /// <value>
        /// The doc date.
        /// </value>
        public DateTime DocDate
        {
            get { return _docDate; }
            set
            {
                _docDate = value;
                RaisePropertyChanged(() => DocDate);
            }
        }

        private bool _isConvertEnable;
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

        private string _selectedTerms;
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
                // Returns early on an equal string, so rebinding the same terms raises no notice.
                // Comparison is ordinal and case-sensitive.
                if (_selectedTerms == value)
                {
                    return;
                }
                _selectedTerms = value;
                RaisePropertyChanged(() => SelectedTerms);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is split payment enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is split payment enabled; otherwise, <c>false</c>.
        /// </value>
        private bool _isSplitPaymentEnabled;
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
        /// Gets or sets the selected payment.
        /// </summary>
        /// <value>
        /// The selected payment.
        /// </value>
        private string _selectedPayment;
        public string SelectedPayment
        {
            get { return _selectedPayment; }
            set
            {
                _selectedPayment = value;
                RaisePropertyChanged(() => SelectedPayment);
                // The change notice goes out before the null check, so clearing the selection
                // still notifies. A null value leaves IsSplitPaymentEnabled and the payment
                // details as they were.
                if (SelectedPayment == null)
                {
                    return;
                }
                // Split payment is enabled only when the choice equals
                // SystemVariables.SplitPayment exactly. Any other value disables it.
                IsSplitPaymentEnabled = SelectedPayment == SystemVariables.SplitPayment;
                // Reloads the details for the chosen method on every non-null assignment,
                // including when the same value is set again.
                GetPaymentMethodDetails();
            }
        }

        /// <summary>
        /// Gets or sets the account number for credit payment method.
        /// </summary>
        /// <value>
        /// The account number for credit payment method.
        /// </value>
        private string _accountNumber;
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
        /// Get whether credit payment method pay will warning
        /// </summary>
        private bool _isPayWarningVisible;
        public bool IsPayWarningVisible
        {
            get { return _isPayWarningVisible; }
            set
            {
                _isPayWarningVisible = value;
                RaisePropertyChanged(() => IsPayWarningVisible);
            }
        }

        /// <summary>
        /// Gets or sets the account description for credit payment method.
        /// </summary>
        /// <value>
        /// The account description for credit payment method.
        /// </value>
        private string _accountDescription;
        public string AccountDescription
        {
            get { return _accountDescription; }
            set
            {
                _accountDescription = value;
                RaisePropertyChanged(() => AccountDescription);
            }
        }

        /// <summary>
        /// Gets or sets the account number visible.
        /// </summary>
        /// <value>
        /// The account number visible.
        /// </value>
        private bool _isAccNumberVisible;
        public bool IsAccNumberVisible
        {
            get { return _isAccNumberVisible; }
            set
            {
                _isAccNumberVisible = value;
                RaisePropertyChanged(() => IsAccNumberVisible);
            }
        }

        /// <summary>
        /// Gets or sets the account description visible.
        /// </summary>
        /// <value>
        /// The account description visible.
        /// </value>
        private bool _isAccDescVisible;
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
        /// Gets or sets the term single.
        /// </summary>
        /// <value>
        /// The term single.
        /// </value>
        private TermEntity _termSingleEntity;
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
        /// The required date.
        /// </summary>
        private string _requiredDate;
        /// <summary>
        /// The required date is kept as a string here, alongside the DateTime in
        /// RequiredDatePicker. Nothing in this class keeps the two in step.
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

        /// <summary>
        /// The required date.
        /// </summary>
        private DateTime _requiredDatePicker;
        /// <summary>
        /// DateTime value for the date picker. It defaults to DateTime.MinValue until it is
        /// assigned.
        /// </summary>
        public DateTime RequiredDatePicker
        {
            get { return _requiredDatePicker; }
            set
            {
                _requiredDatePicker = value;
                RaisePropertyChanged(() => RequiredDatePicker);
            }
        }

        /// <summary>
        /// The required date tool tip.
        /// </summary>
        private string _requiredDateToolTip;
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
        /// The terms list.
        /// </summary>
        private ObservableCollection<string> _termsList;
        /// <summary>
        /// Replacing the collection notifies, and changes inside it are reported by the
        /// ObservableCollection itself.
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
        /// The all item code list.
        /// </summary>
        private List<string> _allItemCodeList;
        public List<string> AllItemCodeList
        {
            get { return _allItemCodeList; }
            set
            {
                _allItemCodeList = value;
                RaisePropertyChanged(() => AllItemCodeList);
            }
        }

        /// <summary>
        /// The item code list.
        /// </summary>
        private List<string> _itemCodeList;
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
        /// Gets or sets a value indicating whether this instance is payment enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is payment enabled; otherwise, <c>false</c>.
        /// </value>
        private bool _isPaymentEnabled;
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
        /// Gets or sets a value indicating whether this instance is discount perc enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is discount perc enabled; otherwise, <c>false</c>.
        /// </value>
        private bool _isDiscountPercEnabled;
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
