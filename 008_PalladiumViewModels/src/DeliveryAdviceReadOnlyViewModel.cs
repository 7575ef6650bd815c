/*
 * Loads one revision of a delivery advice document and exposes it read-only for binding. The
 * constructor copies the document number, revision, transaction type and customer, sets the labels
 * and starts LoadPageData. LoadPageData queries the header rows and copies the first row's values
 * into mostly formatted string properties. It then queries the detail lines, rounds each quantity
 * to its part's decimal places and sums them into TotalQty. When the header marks the document as
 * foreign, amounts come from the foreign-currency columns. The two commands only raise events for
 * the hosting form: one closes it, and the other fires after user-entered revision rows have been
 * fetched into AllInvRevDataUserEnter.
 */
namespace Palladium.ViewModels
{
    using System;
    using System.Collections.ObjectModel;
    using System.Globalization;
    using System.Runtime.Serialization;
    using System.Threading.Tasks;
    using Palladium.Common.Helpers;
    using Palladium.Common.Shared;
    using NorreLio.Palladium.Common.Tax;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.Entities;

    using GalaSoft.MvvmLight.Command;

    /// <summary>
    /// DeliveryAdviceReadOnlyViewModel
    /// </summary>
    public class DeliveryAdviceReadOnlyViewModel : BaseViewModel
    {
        #region Private Members

        /// <summary>
        /// SubTotal
        /// </summary>
        private string _subTotal = "0.00";

        /// <summary>
        /// VAT
        /// </summary>
        private string _vAT = "0.00";

        /// <summary>
        /// Total
        /// </summary>
        private string _total = "0.00";

        /// <summary>
        /// _customerLabel
        /// </summary>
        private string _custLabel;

        /// <summary>
        /// DocTypeLabel
        /// </summary>
        private string _docTypeLabel;

        /// <summary>
        /// _title
        /// </summary>
        private string _title;

        /// <summary>
        /// DocNumber
        /// </summary>
        private string _docNumber;

        /// <summary>
        /// RevisionNumber
        /// </summary>
        private string _revisionNumber;

        /// <summary>
        /// _allInvRevData
        /// </summary>
        private ObservableCollection<OrderDocDAEntity> _allInvRevData;

        /// <summary>
        /// _allInvRevDataUserEnter
        /// </summary>
        private ObservableCollection<OrderDocDAEntity> _allInvRevDataUserEnter;

        /// <summary>
        /// _allInvRevDTData
        /// </summary>
        private ObservableCollection<InvoiceDocREVDTEntity> _allInvRevDTData;

        /// <summary>
        /// _selectedInvRevDTData
        /// </summary>
        private InvoiceDocREVDTEntity _selectedInvRevDTData;

        /// <summary>
        /// common access
        /// </summary>
        private CommonAccessDB _commonAccessDB;

        /// <summary>
        /// _sONumber
        /// </summary>
        private string _sONumber;

        /// <summary>
        /// _docDate
        /// </summary>
        private DateTime _docDate;

        /// <summary>
        /// _requestedDate
        /// </summary>
        private DateTime _requestedDate;

        /// <summary>
        /// _custNumber
        /// </summary>
        private string _custNumber;

        /// <summary>
        /// _custInfo
        /// </summary>
        private string _custInfo;

        /// <summary>
        /// _shipDescription
        /// </summary>
        private string _shipDescription;

        /// <summary>
        /// _reference
        /// </summary>
        private string _reference;

        /// <summary>
        /// _discountPerc
        /// </summary>
        private string _discountPerc = "0.00";

        /// <summary>
        /// _discount
        /// </summary>
        private string _discount = "0.00";

        /// <summary>
        /// _notes
        /// </summary>
        private string _notes;

        /// <summary>
        /// _additionalInfo
        /// </summary>
        private string _additionalInfo;

        /// <summary>
        /// OptionalField1
        /// </summary>
        private string _optionalField1;

        /// <summary>
        /// OptionalField2
        /// </summary>
        private string _optionalField2;

        /// <summary>
        /// OptionalField3
        /// </summary>
        private string _optionalField3;

        /// <summary>
        /// OptionalField4
        /// </summary>
        private string _optionalField4;

        /// <summary>
        /// OptionalField5
        /// </summary>
        private string _optionalField5;

        /// <summary>
        /// OptionalField6
        /// </summary>
        private string _optionalField6;

        /// <summary>
        /// OptionalField7
        /// </summary>
        private string _optionalField7;

        /// <summary>
        /// OptionalField8
        /// </summary>
        private string _optionalField8;

        /// <summary>
        /// OptionalField9
        /// </summary>
        private string _optionalField9;

        /// <summary>
        /// OptionalField10
        /// </summary>
        private string _optionalField10;

        /// <summary>
        /// OptionalField11
        /// </summary>
        private string _optionalField11;

        /// <summary>
        /// OptionalField12
        /// </summary>
        private string _optionalField12;

        /// <summary>
        /// OptionalField13
        /// </summary>
        private string _optionalField13;

        /// <summary>
        /// OptionalField14
        /// </summary>
        private string _optionalField14;

        /// <summary>
        /// _delMethod
        /// </summary>
        public string _delMethod;

        /// <summary>
        /// _weightCL
        /// </summary>
        private string _weightCL = "0.000";

        /// <summary>
        /// _volumetricCL
        /// </summary>
        private string _volumetricCL = "0.000";

        /// <summary>
        /// _deliveryCost
        /// </summary>
        private string _deliveryCost = "0.00";

        /// <summary>
        /// _totalQty
        /// </summary>
        private string _totalQty = "0.000";

        /// <summary>
        /// _isChkPrintChecked
        /// </summary>
        private bool _isChkPrintChecked;
        #endregion

        /// <summary>
        /// delegate of close form event
        /// </summary>
        public delegate void DlgtCloseDAReadOnlyForm();

        /// <summary>
        /// delegate of open Edit Form
        /// </summary>
        public delegate void DlgtOpenUserEnteredForm();

        #region Public Properties

        /// <summary>
        /// CustLabel which shows "Customer"
        /// </summary>
        public string CustLabel
        {
            // The constructor sets this to "Customer" only when it goes on to load a document.
            get
            {
                return this._custLabel;
            }

            // Like every setter in this class, this stores the value and raises PropertyChanged
            // even when the new value equals the old one, so bound controls refresh on each
            // assignment.
            set
            {
                this._custLabel = value;
                this.RaisePropertyChanged(() => this.CustLabel);
            }
        }

        /// <summary>
        /// DocTypeLabel which shows "Revision <rev num> Delivery Advice"
        /// </summary>
        public string DocTypeLabel
        {
            // Built in the constructor from the revision number, e.g. revision 3 gives "Revision 3
            // Delivery Advice"; it is written to the field there, so no change notification is
            // raised for it.
            get
            {
                return this._docTypeLabel;
            }

            set
            {
                this._docTypeLabel = value;
                this.RaisePropertyChanged(() => this.DocTypeLabel);
            }
        }

        /// <summary>
        /// Title of pages
        /// </summary>
        public string Title
        {
            // Set to "Delivery Advice Revision" by the constructor, and only when a document is
            // loaded.
            get
            {
                return this._title;
            }

            set
            {
                this._title = value;
                this.RaisePropertyChanged(() => this.Title);
            }
        }

        /// <summary>
        /// DocNumber
        /// </summary>
        public string DocNumber
        {
            // Copied from DocNum in the constructor; the queries use DocNum and the Module
            // argument, not this property.
            get
            {
                return this._docNumber;
            }

            set
            {
                this._docNumber = value;
                this.RaisePropertyChanged(() => this.DocNumber);
            }
        }

        /// <summary>
        /// RevisionNumber
        /// </summary>
        public string RevisionNumber
        {
            // Text form of RevNumber set by the constructor; the queries read the integer
            // RevNumber field, not this string.
            get
            {
                return this._revisionNumber;
            }

            set
            {
                this._revisionNumber = value;
                this.RaisePropertyChanged(() => this.RevisionNumber);
            }
        }

        /// <summary>
        /// AllInvoiceDocData
        /// </summary>
        public ObservableCollection<OrderDocDAEntity> AllInvRevData
        {
            // Header rows from GetInvoiceDocREV; LoadPageData reads only the element at index 0,
            // so any further rows do not affect the header fields.
            get
            {
                return this._allInvRevData;
            }

            set
            {
                this._allInvRevData = value;
                this.RaisePropertyChanged(() => this.AllInvRevData);
            }
        }

        /// <summary>
        /// AllInvoiceDocData
        /// </summary>
        public ObservableCollection<OrderDocDAEntity> AllInvRevDataUserEnter
        {
            // Filled by OpenUserFormClick before EventOpenUserEnteredForm is raised, so a handler
            // of that event can read the fetched rows here.
            get
            {
                return this._allInvRevDataUserEnter;
            }

            set
            {
                this._allInvRevDataUserEnter = value;
                this.RaisePropertyChanged(() => this.AllInvRevDataUserEnter);
            }
        }

        /// <summary>
        /// Gets or sets the property _allInvRevDTData.
        /// </summary>
        public ObservableCollection<InvoiceDocREVDTEntity> AllInvRevDTData
        {
            // Detail lines from GetInvoiceDocREVDT; LoadPageData rounds each Qty and sets each
            // TaxObject on the row objects after the collection has been assigned and its change
            // raised.
            get
            {
                return this._allInvRevDTData;
            }

            set
            {
                this._allInvRevDTData = value;
                this.RaisePropertyChanged(() => this.AllInvRevDTData);
            }
        }

        /// <summary>
        /// _selectedInvRevDTData
        /// </summary>
        public InvoiceDocREVDTEntity SelectedInvRevDTData
        {
            get
            {
                return this._selectedInvRevDTData;
            }

            set
            {
                this._selectedInvRevDTData = value;
                this.RaisePropertyChanged(() => this.SelectedInvRevDTData);
            }
        }

        /// <summary>
        /// Gets or sets the property _sONumber.
        /// </summary>
        public string SONumber
        {
            // Gets the header's OrdDocID, or an empty string when that column is null.
            get
            {
                return this._sONumber;
            }

            set
            {
                this._sONumber = value;
                this.RaisePropertyChanged(() => this.SONumber);
            }
        }

        /// <summary>
        /// Gets or sets the property _docDate.
        /// </summary>
        public DateTime DocDate
        {
            // Taken from the header's JournalDate.
            get
            {
                return this._docDate;
            }

            set
            {
                this._docDate = value;
                this.RaisePropertyChanged(() => this.DocDate);
            }
        }

        /// <summary>
        /// Gets or sets the property _requestedDate.
        /// </summary>
        public DateTime RequestedDate
        {
            // Taken from the header's Required value.
            get
            {
                return this._requestedDate;
            }

            set
            {
                this._requestedDate = value;
                this.RaisePropertyChanged(() => this.RequestedDate);
            }
        }

        /// <summary>
        /// Gets or sets the property _custNumber.
        /// </summary>
        public string CustNumber
        {
            // Filled from the header's CustName, not from the customer number passed to the
            // constructor, which is kept in CustNo.
            get
            {
                return this._custNumber;
            }

            set
            {
                this._custNumber = value;
                this.RaisePropertyChanged(() => this.CustNumber);
            }
        }

        /// <summary>
        /// Gets or sets the property _custInfo.
        /// </summary>
        public string CustInfo
        {
            // Filled from the header's SoldTo text.
            get
            {
                return this._custInfo;
            }

            set
            {
                this._custInfo = value;
                this.RaisePropertyChanged(() => this.CustInfo);
            }
        }

        /// <summary>
        /// Gets or sets the property _shipDescription.
        /// </summary>
        public string ShipDescription
        {
            // Filled from the header's ShipTo text.
            get
            {
                return this._shipDescription;
            }

            set
            {
                this._shipDescription = value;
                this.RaisePropertyChanged(() => this.ShipDescription);
            }
        }

        /// <summary>
        /// Gets or sets the property _reference.
        /// </summary>
        public string Reference
        {
            // Copied from the header as it is, null included.
            get
            {
                return this._reference;
            }

            set
            {
                this._reference = value;
                this.RaisePropertyChanged(() => this.Reference);
            }
        }

        /// <summary>
        /// Gets or sets the property _subTotal.
        /// </summary>
        public string SubTotal
        {
            // Holds formatted text rather than a number: it starts as "0.00", and LoadPageData
            // replaces it with the local or foreign subtotal rounded to two places and formatted
            // with "N" in the current culture.
            get
            {
                return this._subTotal;
            }

            set
            {
                this._subTotal = value;
                this.RaisePropertyChanged(() => this.SubTotal);
            }
        }

        /// <summary>
        /// Gets or sets the property _vAT.
        /// </summary>
        public string VAT
        {
            // Chosen and formatted like SubTotal, from VAT or VATF.
            get
            {
                return this._vAT;
            }

            set
            {
                this._vAT = value;
                this.RaisePropertyChanged(() => this.VAT);
            }
        }

        /// <summary>
        /// Gets or sets the property _total.
        /// </summary>
        public string Total
        {
            // Chosen and formatted like SubTotal, from Total or TotalF.
            get
            {
                return this._total;
            }

            set
            {
                this._total = value;
                this.RaisePropertyChanged(() => this.Total);
            }
        }

        /// <summary>
        /// Gets or sets the property _notes.
        /// </summary>
        public string Notes
        {
            get
            {
                return this._notes;
            }

            set
            {
                this._notes = value;
                this.RaisePropertyChanged(() => this.Notes);
            }
        }

        /// <summary>
        /// Gets or sets the property _additionalInfo.
        /// </summary>
        public string AdditionalInfo
        {
            get
            {
                return this._additionalInfo;
            }

            set
            {
                this._additionalInfo = value;
                this.RaisePropertyChanged(() => this.AdditionalInfo);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField1.
        /// </summary>
        public string OptionalField1
        {
            // Fields 1 to 12 receive the header's Field1 to Field12 values unchanged, null
            // included.
            get
            {
                return this._optionalField1;
            }

            set
            {
                this._optionalField1 = value;
                this.RaisePropertyChanged(() => this.OptionalField1);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField2.
        /// </summary>
        public string OptionalField2
        {
            get
            {
                return this._optionalField2;
            }

            set
            {
                this._optionalField2 = value;
                this.RaisePropertyChanged(() => this.OptionalField2);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField3.
        /// </summary>
        public string OptionalField3
        {
            get
            {
                return this._optionalField3;
            }

            set
            {
                this._optionalField3 = value;
                this.RaisePropertyChanged(() => this.OptionalField3);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField4.
        /// </summary>
        public string OptionalField4
        {
            get
            {
                return this._optionalField4;
            }

            set
            {
                this._optionalField4 = value;
                this.RaisePropertyChanged(() => this.OptionalField4);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField5.
        /// </summary>
        public string OptionalField5
        {
            get
            {
                return this._optionalField5;
            }

            set
            {
                this._optionalField5 = value;
                this.RaisePropertyChanged(() => this.OptionalField5);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField6.
        /// </summary>
        public string OptionalField6
        {
            get
            {
                return this._optionalField6;
            }

            set
            {
                this._optionalField6 = value;
                this.RaisePropertyChanged(() => this.OptionalField6);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField7.
        /// </summary>
        public string OptionalField7
        {
            get
            {
                return this._optionalField7;
            }

            set
            {
                this._optionalField7 = value;
                this.RaisePropertyChanged(() => this.OptionalField7);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField8.
        /// </summary>
        public string OptionalField8
        {
            get
            {
                return this._optionalField8;
            }

            set
            {
                this._optionalField8 = value;
                this.RaisePropertyChanged(() => this.OptionalField8);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField9.
        /// </summary>
        public string OptionalField9
        {
            get
            {
                return this._optionalField9;
            }

            set
            {
                this._optionalField9 = value;
                this.RaisePropertyChanged(() => this.OptionalField9);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField10.
        /// </summary>
        public string OptionalField10
        {
            get
            {
                return this._optionalField10;
            }

            set
            {
                this._optionalField10 = value;
                this.RaisePropertyChanged(() => this.OptionalField10);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField11.
        /// </summary>
        public string OptionalField11
        {
            get
            {
                return this._optionalField11;
            }

            set
            {
                this._optionalField11 = value;
                this.RaisePropertyChanged(() => this.OptionalField11);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField12.
        /// </summary>
        public string OptionalField12
        {
            get
            {
                return this._optionalField12;
            }

            set
            {
                this._optionalField12 = value;
                this.RaisePropertyChanged(() => this.OptionalField12);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField13.
        /// </summary>
        public string OptionalField13
        {
            // Unlike fields 1 to 12, this receives a date from the header converted with
            // ToShortDateString, so its text follows the current culture's short date pattern;
            // OptionalField14 works the same way.
            get
            {
                return this._optionalField13;
            }

            set
            {
                this._optionalField13 = value;
                this.RaisePropertyChanged(() => this.OptionalField13);
            }
        }

        /// <summary>
        /// Gets or sets the property OptionalField14.
        /// </summary>
        public string OptionalField14
        {
            get
            {
                return this._optionalField14;
            }

            set
            {
                this._optionalField14 = value;
                this.RaisePropertyChanged(() => this.OptionalField14);
            }
        }

        /// <summary>
        /// Gets or sets the property DiscountPerc.
        /// </summary>
        public string DiscountPerc
        {
            // Rounded to two places but converted with plain ToString, so unlike the amounts it
            // gets no grouping separators and no forced count of decimals.
            get
            {
                return this._discountPerc;
            }

            set
            {
                this._discountPerc = value;
                this.RaisePropertyChanged(() => this.DiscountPerc);
            }
        }

        /// <summary>
        /// Gets or sets the property Discount.
        /// </summary>
        public string Discount
        {
            // The only amount formatted with InvariantCulture, so it always uses a comma for
            // grouping and a period for decimals, e.g. 1234.5 becomes "1,234.50" whatever the
            // user's culture.
            get
            {
                return this._discount;
            }

            set
            {
                this._discount = value;
                this.RaisePropertyChanged(() => this.Discount);
            }
        }

        /// <summary>
        /// Gets or sets the property DelMethod.
        /// </summary>
        public string DelMethod
        {
            // Gets the header's delivery method code, or an empty string when that code is null.
            get
            {
                return this._delMethod;
            }

            set
            {
                this._delMethod = value;
                this.RaisePropertyChanged(() => this.DelMethod);
            }
        }

        /// <summary>
        /// Gets or sets the property WeightCL.
        /// </summary>
        public string WeightCL
        {
            // Stays "0.000" unless ActivateProcessingDoc is true when LoadPageData reaches the
            // header; then it holds the plain ToString text of TotalWeight.
            get
            {
                return this._weightCL;
            }

            set
            {
                this._weightCL = value;
                this.RaisePropertyChanged(() => this.WeightCL);
            }
        }

        /// <summary>
        /// Gets or sets the property VolumetricCL.
        /// </summary>
        public string VolumetricCL
        {
            // Follows the same rule as WeightCL, using TotalVolWeight.
            get
            {
                return this._volumetricCL;
            }

            set
            {
                this._volumetricCL = value;
                this.RaisePropertyChanged(() => this.VolumetricCL);
            }
        }

        /// <summary>
        /// Gets or sets the property DeliveryCost.
        /// </summary>
        public string DeliveryCost
        {
            // Chosen like the totals: DeliveryCost or DeliveryCostF according to IsForeign,
            // rounded to two places and formatted with "N".
            get
            {
                return this._deliveryCost;
            }

            set
            {
                this._deliveryCost = value;
                this.RaisePropertyChanged(() => this.DeliveryCost);
            }
        }

        /// <summary>
        /// Gets or sets the property TotalQty.
        /// </summary>
        public string TotalQty
        {
            // Sum of the detail quantities after each is rounded to its part's decimal places. It
            // keeps its previous value, initially "0.000", when there are no detail lines.
            get
            {
                return this._totalQty;
            }

            set
            {
                this._totalQty = value;
                this.RaisePropertyChanged(() => this.TotalQty);
            }
        }

        /// <summary>
        /// Gets or sets the property _isChkPrintChecked.
        /// </summary>
        public bool IsChkPrintChecked
        {
            // LoadPageData sets this to true before its queries run, so it is true whatever the
            // queries return.
            get
            {
                return this._isChkPrintChecked;
            }

            set
            {
                this._isChkPrintChecked = value;
                this.RaisePropertyChanged(() => this.IsChkPrintChecked);
            }
        }

        #endregion

        #region Command Declarations

        /// <summary>
        /// CloseFormCommand
        /// </summary>
        public RelayCommand CloseFormCommand { get; set; }

        /// <summary>
        /// OpenUserFormCommand
        /// </summary>
        public RelayCommand OpenUserFormCommand { get; set; }

        #endregion

        #region Events

        /// <summary>
        /// EventCloseDAReadOnlyForm
        /// </summary>
        public event DlgtCloseDAReadOnlyForm EventCloseDAReadOnlyForm;

        /// <summary>
        /// open user enter form
        /// </summary>
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;

        #endregion

        /// <summary>
        /// DocNum
        /// </summary>
        public string DocNum = string.Empty;

        /// <summary>
        /// TransType
        /// </summary>
        public string TransType = string.Empty;

        /// <summary>
        /// CustNo
        /// </summary>
        public string CustNo = string.Empty;

        /// <summary>
        /// RevNumber
        /// </summary>
        public int RevNumber;

        /// <summary>
        /// salesName
        /// </summary>
        public string salesName = string.Empty;

        /// <summary>
        /// IsForeign
        /// </summary>
        public bool IsForeign;

        #region Exchange Variables

        /// <summary>
        /// ExchangeRate
        /// </summary>
        public decimal ExchangeRate = decimal.One;
        #endregion


        /// <summary>
        /// DocumentTerms
        /// </summary>
        public string DocumentTerms = string.Empty;

        /// <summary>
        /// DocumentDepartment
        /// </summary>
        public int DocumentDepartment;

        /// <summary>
        /// IsBookmark
        /// </summary>
        public bool IsBookmark = false;

        /// <summary>
        /// OrdFQDocID
        /// </summary>
        public string OrdFQDocID = string.Empty;

        /// <summary>
        /// StatusTypeCode
        /// </summary>
        public string StatusTypeCode = string.Empty;

        /// <summary>
        /// activate processing doc
        /// </summary>
        public bool ActivateProcessingDoc = false;

        #region Constructor

        /// <summary>
        ///  Initializes a new instance of DeliveryAdviceReadOnlyViewModel
        /// </summary>
        /// <param name="docNumber">docNumber</param>
        /// <param name="revisionNumber">revisionNumber</param>
        /// <param name="transactionType">transactionType</param>
        /// <param name="customerNumber">customerNumber</param>
        /// <param name="isDelMethodEnable">isDelMethodEnable</param>
        public DeliveryAdviceReadOnlyViewModel(string docNumber, int revisionNumber, string transactionType, string customerNumber, bool isDelMethodEnable)
        {
            // The arguments are copied only when this condition holds. Otherwise DocNum, TransType
            // and CustNo keep their empty-string defaults and RevNumber stays 0, so no load
            // happens below.
            if (docNumber != null || revisionNumber <= 0)
            {
                this.DocNum = docNumber;
                this.RevNumber = revisionNumber;
                this.TransType = transactionType;
                this.CustNo = customerNumber;
            }

            // The commands are created whether or not a document is loaded, so the close command
            // works on an empty form.
            this.CloseFormCommand = new RelayCommand(this.CloseFormClick);
            this.OpenUserFormCommand = new RelayCommand(this.OpenUserFormClick);
            // This must exist before LoadPageData runs below, because every query in the load goes
            // through it.
            _commonAccessDB = new CommonAccessDB();

            // Loading starts only for a non-empty document number and a revision above zero;
            // otherwise the labels, title and collections stay unset.
            if (!string.IsNullOrEmpty(this.DocNum) && this.RevNumber > 0)
            {
                this._docTypeLabel = "Revision " + this.RevNumber + " Delivery Advice";
                this.CustLabel = "Customer";
                // The module value passed to the queries is always the sales-invoice module type,
                // cast to int.
                int module = (int)Palladium.Common.Enums.AssetEnums.ModuleType.SalesInvoice;
                this.Title = "Delivery Advice Revision";
                this.DocNumber = this.DocNum;
                this.RevisionNumber = this.RevNumber.ToString();

                // LoadPageData is async void, so the constructor returns as soon as the first
                // query is awaited, and the properties fill in later as the queries complete.
                this.LoadPageData(this.DocNum, module);
            }
        }
        #endregion

        #region Events

        /// <summary>
        /// this method will execute when user click on the user entered.
        /// </summary>
        private async void OpenUserFormClick()
        {
            // The event is raised only when at least one row came back. The no-data exception
            // thrown below lands in the same catch as any query failure, so the user sees it in
            // the same ErrorDialog.
            try
            {
                // Queries by the stored DocNum and RevNumber, so it relies on the constructor
                // having copied them.
                var data = await _commonAccessDB.GetInvoiceDocREVForUserEnter(this.DocNum, this.RevNumber);
                AllInvRevDataUserEnter = new ObservableCollection<OrderDocDAEntity>(data);

                if (AllInvRevDataUserEnter != null && AllInvRevDataUserEnter.Count > 0)
                {
                    if (this.EventOpenUserEnteredForm != null)
                    {
                        // With no handler attached, the fetched rows are stored but nothing opens.
                        this.EventOpenUserEnteredForm();
                    }
                }
                else
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// this method will close the form
        /// </summary>
        private void CloseFormClick()
        {
            if (this.EventCloseDAReadOnlyForm != null)
            {
                // With no handler attached, the command does nothing.
                this.EventCloseDAReadOnlyForm();
            }
        }

        /// <summary>
        /// To Get Invoice Document Details
        /// </summary>
        /// <param name="DocNumber">DocNumber</param>
        /// <param name="Module">Module</param>
        public async void LoadPageData(string DocNumber, int Module)
        {
            IsChkPrintChecked = true;
            try
            {
                // The header query takes the Module argument but the RevNumber field, so RevNumber
                // must be set before this method is called.
                var data = await _commonAccessDB.GetInvoiceDocREV(DocNumber, Module, RevNumber);
                AllInvRevData = new ObservableCollection<OrderDocDAEntity>(data);

                // All header values below come from the first row. When the query returns no rows,
                // these properties keep their previous values and only the detail lines load.
                if (AllInvRevData != null && AllInvRevData.Count > 0)
                {
                    // Null text columns used as keys or codes, such as this sales order id, become
                    // empty strings, while Notes, AdditionalInfo and the optional fields are
                    // copied as they are.
                    this.SONumber = AllInvRevData[0].OrdDocID != null ? AllInvRevData[0].OrdDocID : string.Empty;
                    this.IsForeign = AllInvRevData[0].IsForeign;
                    this.DocDate = AllInvRevData[0].JournalDate;
                    this.RequestedDate = AllInvRevData[0].Required;
                    this.CustNumber = AllInvRevData[0].CustName;
                    this.CustInfo = AllInvRevData[0].SoldTo;
                    this.ShipDescription = AllInvRevData[0].ShipTo;
                    this.Reference = AllInvRevData[0].Reference;

                    // IsForeign, set just above from the header, picks between local and
                    // foreign-currency columns; e.g. a local subtotal of 1234.567 is rounded to
                    // 1234.57 and shown as "1,234.57" where the current culture groups with
                    // commas.
                    if (!this.IsForeign)
                    {
                        this.SubTotal = Math.Round(AllInvRevData[0].SubTotal, 2).ToString("N");
                        this.VAT = Math.Round(AllInvRevData[0].VAT, 2).ToString("N");
                        this.Total = Math.Round(AllInvRevData[0].Total, 2).ToString("N");
                    }
                    else
                    {
                        this.SubTotal = Math.Round(AllInvRevData[0].SubTotalF, 2).ToString("N");
                        this.VAT = Math.Round(AllInvRevData[0].VATF, 2).ToString("N");
                        this.Total = Math.Round(AllInvRevData[0].TotalF, 2).ToString("N");
                    }

                    this.Notes = AllInvRevData[0].Notes;
                    // The sales name, order-form id and status code are kept in public fields
                    // rather than notifying properties, so changing them does not update a bound
                    // view.
                    salesName = AllInvRevData[0].SalesName != null ? AllInvRevData[0].SalesName : string.Empty;
                    this.AdditionalInfo = AllInvRevData[0].AddInfo;
                    // The rate replaces its default of one, but no amount in this method is
                    // converted with it; the foreign amounts are read directly from the F columns.
                    this.ExchangeRate = AllInvRevData[0].Exchange;
                    this.DocumentTerms = AllInvRevData[0].Term;
                    // A null department becomes 0.
                    this.DocumentDepartment = AllInvRevData[0].Dept.HasValue ? AllInvRevData[0].Dept.Value : 0;
                    this.OptionalField1 = AllInvRevData[0].Field1;
                    this.OptionalField2 = AllInvRevData[0].Field2;
                    this.OptionalField3 = AllInvRevData[0].Field3;
                    this.OptionalField4 = AllInvRevData[0].Field4;
                    this.OptionalField5 = AllInvRevData[0].Field5;
                    this.OptionalField6 = AllInvRevData[0].Field6;
                    this.OptionalField7 = AllInvRevData[0].Field7;
                    this.OptionalField8 = AllInvRevData[0].Field8;
                    this.OptionalField9 = AllInvRevData[0].Field9;
                    this.OptionalField10 = AllInvRevData[0].Field10;
                    this.OptionalField11 = AllInvRevData[0].Field11;
                    this.OptionalField12 = AllInvRevData[0].Field12;
                    this.OptionalField13 = AllInvRevData[0].Field13.ToShortDateString();
                    this.OptionalField14 = AllInvRevData[0].Field14.ToShortDateString();
                    this.DiscountPerc = Math.Round(AllInvRevData[0].DiscPerc, 2).ToString();

                    if (!this.IsForeign)
                    {
                        this.Discount = Math.Round(AllInvRevData[0].DiscAmt, 2).ToString("N", CultureInfo.InvariantCulture);
                    }
                    else
                    {
                        this.Discount = Math.Round(AllInvRevData[0].DiscAmtF, 2).ToString("N", CultureInfo.InvariantCulture);
                    }

                    this.OrdFQDocID = AllInvRevData[0].OrdFQDocID != null ? AllInvRevData[0].OrdFQDocID : string.Empty;
                    this.StatusTypeCode = AllInvRevData[0].StatusTypeCode != null ? AllInvRevData[0].StatusTypeCode : string.Empty;
                    this.IsBookmark = AllInvRevData[0].IsBookmark;
                    this.DelMethod = AllInvRevData[0].DelMethodCode != null ? AllInvRevData[0].DelMethodCode : string.Empty;
                    // ActivateProcessingDoc is read only here, after the first query has finished,
                    // so a value the caller sets right after construction may still apply to that
                    // load.
                    if (ActivateProcessingDoc)
                    {
                        this.WeightCL = AllInvRevData[0].TotalWeight.ToString();
                        this.VolumetricCL = AllInvRevData[0].TotalVolWeight.ToString();
                    }
                    if (!IsForeign)
                    {
                        this.DeliveryCost = Math.Round(AllInvRevData[0].DeliveryCost, 2).ToString("N");
                    }
                    else
                    {
                        this.DeliveryCost = Math.Round(AllInvRevData[0].DeliveryCostF, 2).ToString("N");
                    }
                }

                // TotQty starts at zero and is published to TotalQty only when detail rows exist.
                decimal TotQty = 0;
                // The detail query runs even when the header query returned no rows.
                var data1 = await _commonAccessDB.GetInvoiceDocREVDT(DocNumber, Module, this.RevNumber);
                AllInvRevDTData = new ObservableCollection<InvoiceDocREVDTEntity>(data1);

                if (AllInvRevDTData != null && AllInvRevDTData.Count > 0)
                {
                    // Each row awaits its own decimal-places lookup before moving on, so the
                    // lookups run one after another. For example, quantities 2.3456 with 2 places
                    // and 1.5 with 0 places round to 2.35 and 2 (decimal rounding goes to the even
                    // neighbour at a midpoint), giving a TotalQty of "4.35".
                    for (int Row = 0; Row < AllInvRevDTData.Count; Row++)
                    {
                        int Decimal = await this.SetDecimal(AllInvRevDTData[Row].PartNumber);
                        // The rounded quantity is written back onto the row object, so the
                        // displayed line and the total both use it.
                        AllInvRevDTData[Row].Qty = Math.Round(AllInvRevDTData[Row].Qty, Decimal);

                        // ImageTaxObj holds the serialized tax data. A failure while deserializing
                        // one row is caught, so the loop still adds that row's quantity and goes
                        // on to the remaining rows.
                        try
                        {
                            AllInvRevDTData[Row].TaxObject = modTxFunctions.TaxObjectDeserialize(AllInvRevDTData[Row].ImageTaxObj);
                        }
                        catch (SerializationException)
                        {
                        }
                        catch (Exception)
                        {
                        }

                        TotQty = TotQty + AllInvRevDTData[Row].Qty;
                    }

                    TotalQty = TotQty.ToString();
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// SetDecimal method is used to set the decimal places
        /// </summary>
        /// <param name="partNumber">partNumber</param>
        /// <returns>returns decimal</returns>
        public async Task<int> SetDecimal(string partNumber)
        {
            // Passes the part number to GetDecimalQuantity. LoadPageData uses the result as the
            // digits argument of Math.Round, which accepts only 0 to 28 for decimal values.
            return await _commonAccessDB.GetDecimalQuantity(partNumber);
        }
        #endregion
    }
}
