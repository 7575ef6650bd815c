/*
 * Lists sales invoices, sales orders and their return documents for a date range and delivery
 * method, works out for each listed row which waybill fields are still empty, and sends selected
 * rows whose Status is Complete to a courier waybill web service. The constructor fills the
 * lookups and selections while _isLoad is true, so the property setters only notify, and then
 * calls RefreshForm once. After that, changing the document, delivery method, dates or display-all
 * flag reloads the grid through RefreshForm. RefreshForm writes a Status text on the rows it
 * checks, and IssueButtonClick later reads that text to decide what to send and which document IDs
 * to record. PrintClick and PreviewClick both await CommonPrintPreview first, which builds the
 * ActiveReports page document into the shared report field that they then print or hand to a
 * viewer.
 */
#region References

using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.PageReportModel;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Grid rows, lookups and report data come through ShipmentAuditTrailDB and CommonAccessDB. The
    /// live or non-live waybill service is chosen per row from that row's delivery method.
    /// </summary>
    public class ShipmentsAuditTrailViewModel : BaseViewModel
    {
        #region Events

        /// <summary>
        /// Handler signature for a viewer model that already has the report document loaded.
        /// </summary>
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);

        /// <summary>
        /// Raised only by PreviewClick. If nothing subscribes, the preview document is built and
        /// then dropped without being shown.
        /// </summary>
        public event DlgtOpenActiveReportView EventOpenActiveReportView;

        #endregion

        #region Properties, Indexers

        private ObservableCollection<string> _documentList;

        /// <summary>
        /// Filled once in the constructor with the description texts of four
        /// DocumentTypeAuditTrailEnum values. RefreshForm, SelectedDocumentChanged,
        /// IssueButtonClick and CommonPrintPreview all compare SelectedDocument against these
        /// texts, so the strings act as the document type key throughout the class.
        /// </summary>
        public ObservableCollection<string> DocumentList
        {
            get { return _documentList; }
            set
            {
                _documentList = value;
                RaisePropertyChanged(() => DocumentList);
            }
        }

        private string _selectedDocument;

        /// <summary>
        /// The equality guard stops a rebind of the same value from reloading the grid. During load
        /// a change only notifies. After load it goes through SelectedDocumentChanged, which
        /// updates the button visibility before refreshing.
        /// </summary>
        public string SelectedDocument
        {
            get
            {
                return _selectedDocument;
            }
            set
            {
                if (_selectedDocument == value)
                {
                    return;
                }

                _selectedDocument = value;
                RaisePropertyChanged(() => SelectedDocument);

                if (!_isLoad)
                {
                    SelectedDocumentChanged();
                }
            }
        }

        private ObservableCollection<string> _deliveryMethodsList;

        /// <summary>
        /// Holds the all-methods sentinel at index 0, followed by the codes from
        /// GetDeliveryMethodsCodeList. The codes arrive after an await, so the list can still grow
        /// after the constructor has returned.
        /// </summary>
        public ObservableCollection<string> DeliveryMethodsList
        {
            get { return _deliveryMethodsList; }
            set
            {
                _deliveryMethodsList = value;
                RaisePropertyChanged(() => DeliveryMethodsList);
            }
        }

        private string _selectedDeliveryMethod;

        /// <summary>
        /// RefreshForm compares this value with the sentinel. The sentinel turns delivery filtering
        /// off, and any other value is sent as the filter code.
        /// </summary>
        public string SelectedDeliveryMethod
        {
            get
            {
                return _selectedDeliveryMethod;
            }
            set
            {
                if (_selectedDeliveryMethod == value)
                {
                    return;
                }

                _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);

                if (!_isLoad)
                {
                    RefreshForm();
                }
            }
        }

        private DateTime _fromDate;

        /// <summary>
        /// A real change after load reloads the grid, and ToDate behaves the same way. Moving both
        /// ends of the range therefore starts two separate reloads. The pair also goes to the
        /// report as short date strings.
        /// </summary>
        public DateTime FromDate
        {
            get
            {
                return _fromDate;
            }
            set
            {
                if (_fromDate == value)
                {
                    return;
                }

                _fromDate = value;
                RaisePropertyChanged(() => FromDate);

                if (!_isLoad)
                {
                    RefreshForm();
                }
            }
        }

        private DateTime _toDate;

        public DateTime ToDate
        {
            get
            {
                return _toDate;
            }
            set
            {
                if (_toDate == value)
                {
                    return;
                }

                _toDate = value;
                RaisePropertyChanged(() => ToDate);

                if (!_isLoad)
                {
                    RefreshForm();
                }
            }
        }

        /// <summary>
        /// Sentinel placed first in DeliveryMethodsList and compared by value in RefreshForm. A
        /// real delivery method code with the same text would also switch filtering off.
        /// </summary>
        private static string _allDeliveryMethods = "<<All Delivery Methods>>";
        
        /// <summary>
        /// Source of the grid rows, the delivery method and customer lookups, the report data, and
        /// the update that records issued documents.
        /// </summary>
        private ShipmentAuditTrailDB _shipmentAuditTrailDB;

        private ObservableCollection<InvoiceOrderDetailsEntity> _salesInvoiceEntities;
        /// <summary>
        /// RefreshForm replaces this collection with a new instance on each reload instead of
        /// filling the old one. The setter's change notification is what rebinds the grid, and
        /// anything still holding the previous instance keeps the old rows.
        /// </summary>
        public ObservableCollection<InvoiceOrderDetailsEntity> SalesInvoiceEntities
        {
            get { return _salesInvoiceEntities; }
            set 
            { 
                _salesInvoiceEntities = value;
                RaisePropertyChanged(() => SalesInvoiceEntities);
            }
        }

        private InvoiceOrderDetailsEntity _selectedSalesInvoice;
        /// <summary>
        /// The grid's current row. Only the double-click toggle uses it.
        /// </summary>
        public InvoiceOrderDetailsEntity SelectedSalesInvoice
        {
            get { return _selectedSalesInvoice; }
            set 
            { 
                _selectedSalesInvoice = value;
                RaisePropertyChanged(() => SelectedSalesInvoice);
            }
        }
        
        private bool _isSelectAll;
        /// <summary>
        /// There is no equality guard, so every set rewrites IsRowSelected on each row of the
        /// collection current at that moment. Rows that a later RefreshForm loads are new objects
        /// and keep their own selection value.
        /// </summary>
        public bool IsSelectAll
        {
            get { return _isSelectAll; }
            set 
            { 
                _isSelectAll = value;
                RaisePropertyChanged(() => IsSelectAll);
                foreach (var item in SalesInvoiceEntities)
                {
                    item.IsRowSelected = value;
                }
            }
        }

        private bool _isCheckedDisplayAll;
        /// <summary>
        /// Unlike the other filters, this setter refreshes without checking _isLoad. When checked,
        /// the date panel is disabled. The flag is passed to the grid query and to the report's
        /// IsDisplayChecked parameter.
        /// </summary>
        public bool IsCheckedDisplayAll
        {
            get { return _isCheckedDisplayAll; }
            set 
            {
                if(_isCheckedDisplayAll == value)
                {
                    return;
                }

                _isCheckedDisplayAll = value;
                RaisePropertyChanged(() => IsCheckedDisplayAll);
                IsEnabledDatePanel = value ? false : true; 
                RefreshForm();
            }
        }

        private bool _isEnabledDatePanel;
        public bool IsEnabledDatePanel
        {
            get { return _isEnabledDatePanel; }
            set 
            { 
                _isEnabledDatePanel = value;
                RaisePropertyChanged(() => IsEnabledDatePanel);
            }
        }

        private bool _isVisibleIssueButton;
        /// <summary>
        /// Set by SelectedDocumentChanged: false for the two return document types and true for the
        /// other two. The constructor starts it as true.
        /// </summary>
        public bool IsVisibleIssueButton
        {
            get { return _isVisibleIssueButton; }
            set 
            {
                _isVisibleIssueButton = value;
                RaisePropertyChanged(() => IsVisibleIssueButton);
            }
        }

        private bool _isVisibleSelectAllChk;
        /// <summary>
        /// Follows the same rule as IsVisibleIssueButton, so select-all is offered exactly when
        /// sending is.
        /// </summary>
        public bool IsVisibleSelectAllChk
        {
            get { return _isVisibleSelectAllChk; }
            set 
            { 
                _isVisibleSelectAllChk = value;
                RaisePropertyChanged(() => IsVisibleSelectAllChk);
            }
        }

        /// <summary>
        /// Each command is created in the constructor and wraps one of the private handlers below.
        /// The view binds to these properties.
        /// </summary>
        public RelayCommand PrintCommand
        {
            get;
            set;
        }

        public RelayCommand PreviewCommand
        {
            get;
            set;
        }

        public RelayCommand IssueButtonClickCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Bound to a grid row double-click. It toggles the current row's selection for sending.
        /// </summary>
        public RelayCommand SalesInvoiceGridRowDoubleClickCommand { get; set; }

        /// <summary>
        /// Supplies the invoice and order parcel rows. These give the receiver addresses, the
        /// parcel counts for the Status text and the parcel details sent with each waybill.
        /// </summary>
        private CommonAccessDB _commonAccessDB;

        public ContractBillingDB _contractBillingDB;

        /// <summary>
        /// True from construction until WHPickTicketsLoad has made its selections. While true, the
        /// document, delivery method and date setters only notify and do not reload, so loading
        /// ends with a single RefreshForm.
        /// </summary>
        private bool _isLoad = true;

        /// <summary>
        /// Written by CommonPrintPreview and read by PrintClick and PreviewClick, which set it back
        /// to null after use. Any code reading it must run after CommonPrintPreview has completed.
        /// </summary>
        public PageDocument report;

        #endregion

        #region Constructor

        /// <summary>
        /// Order matters here: the collections, database objects and DocumentList must exist before
        /// WHPickTicketsLoad selects the first document and delivery method and runs the first
        /// RefreshForm.
        /// </summary>
        public ShipmentsAuditTrailViewModel()
        {
            this.IsVisibleIssueButton = true;
            this.IsVisibleSelectAllChk = true;
            this.IsEnabledDatePanel = true;

            this.DeliveryMethodsList = new ObservableCollection<string>();
            this._salesInvoiceEntities = new ObservableCollection<InvoiceOrderDetailsEntity>();
            _shipmentAuditTrailDB = new ShipmentAuditTrailDB();
            _commonAccessDB = new CommonAccessDB();
            _contractBillingDB = new ContractBillingDB();

            PrintCommand = new RelayCommand(PrintClick);

            PreviewCommand = new RelayCommand(PreviewClick);

            IssueButtonClickCommand = new RelayCommand(IssueButtonClick);

            SalesInvoiceGridRowDoubleClickCommand = new RelayCommand(SalesInvoiceGridRowDoubleClick);

            // Index 0 is the sales invoice entry, which WHPickTicketsLoad selects by default.
            this.DocumentList = new ObservableCollection<string>
            {
                 Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(DocumentTypeAuditTrailEnum.SalesInvoice, true),
                 Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(DocumentTypeAuditTrailEnum.SalesReturnInvoice, true),
                 Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(DocumentTypeAuditTrailEnum.SalesOrder, true),
                 Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(DocumentTypeAuditTrailEnum.SalesReturnOrder, true)
            };

            WHPickTicketsLoad();
        }

        #endregion

        #region Methods

        /// <summary>
        /// WHPickTicketsLoad
        /// </summary>
        private void WHPickTicketsLoad()
        {
            try
            {
                // Outside the hybrid application the session variables are set here and the date
                // range is not assigned, so FromDate and ToDate keep their default values.
                if (!SystemVariables.IsHybridApplication)
                {
                    mSysVariables.dteSessionDate = new DateTime(2017, 02, 28);
                    mSysVariables.PL_VPNModeOn = true;
                }
                else
                {
                    this.ToDate = mSysVariables.dteSessionDate;
                    // The default range starts one calendar month before the session date.
                    // AddMonths moves the day back to the last valid day of the earlier month when
                    // needed.
                    this.FromDate = mSysVariables.dteSessionDate.AddMonths(-1);
                }

                // This async void call runs synchronously up to its first await. By then it has
                // cleared the list and added the sentinel, so reading index 0 below works even
                // though the real codes are added later.
                RetrieveDeliveryMethods();
                
                // Set while _isLoad is still true, so neither the visibility update nor a refresh
                // runs. The buttons keep the visible state from the constructor, which matches
                // this sales invoice entry.
                this.SelectedDocument = this.DocumentList[0];
                // Nothing sets the delivery method before this point, so this branch always runs
                // at load. It selects the sentinel, which means no delivery filter.
                if (this.SelectedDeliveryMethod == null || this.SelectedDeliveryMethod == "")
                {
                    this.SelectedDeliveryMethod = this.DeliveryMethodsList[0];
                }

                // Reached only if the selections above succeed. From here on, changes to the
                // selections reload the grid.
                _isLoad = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            

            // Runs even after a caught load error, using whatever selections were made by then.
            this.RefreshForm();
        }

        /// <summary>
        /// RetrieveDeliveryMethods
        /// </summary>
        private async void RetrieveDeliveryMethods()
        {
            try
            {
                if (this.DeliveryMethodsList != null)
                {
                    // Clearing before adding keeps a repeated call from duplicating entries, and
                    // the sentinel always ends up first.
                    DeliveryMethodsList.Clear();
                }
                DeliveryMethodsList.Add(_allDeliveryMethods);
                // The repository result is copied and then appended one item at a time to the
                // bound list, so the view sees each addition.
                ObservableCollection<string>  data = new ObservableCollection<string>(await _shipmentAuditTrailDB.GetDeliveryMethodsCodeList());
                if (data != null && data.Count > 0)
                {
                    foreach (string item in data)
                    {
                        DeliveryMethodsList.Add(item);
                    }
                }
            }
            catch (Exception ex)
            {
                if (DeliveryMethodsList != null)
                {
                    // On failure the list is emptied, including the sentinel.
                    DeliveryMethodsList.Clear();
                }
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// RefreshForm
        /// </summary>
        private async void RefreshForm()
        {
            try
            {
                // Declared outside the row loop and reused across rows. Each row whose delivery
                // method is found gets a fresh WBHInfo of the live or non-live service type.
                object wbhObject = new object();
                
                if (this.SalesInvoiceEntities != null)
                {
                    // Empties the visible grid while the awaits below run. The collection is then
                    // replaced by a new one.
                    this.SalesInvoiceEntities.Clear();
                }

                bool isInvoice = false;
                // True when the selected description contains "invoice" in any letter case. It
                // decides between invoice and order data here and in the parcel lookups below.
                isInvoice = SelectedDocument.ToLower().Contains("invoice") ? true : false;

                // False when the selection is the SalesInvoice entry in the invoice branch or the
                // SalesOrder entry in the order branch, and true otherwise. This makes the return
                // entries ask for return documents.
                bool isFilterReturn = isInvoice ? SelectedDocument == DocumentTypeAuditTrailEnum.SalesInvoice.GetDescriptionAttribute(true) ? false : true 
                    : SelectedDocument == DocumentTypeAuditTrailEnum.SalesOrder.GetDescriptionAttribute(true) ? false : true ; 

                // The delivery filter flag is true for any selection other than the sentinel. The
                // selected text is passed either way.
                IEnumerable<InvoiceOrderDetailsEntity> items = await _shipmentAuditTrailDB.GetShipmentsAuditTrailData(isInvoice, IsCheckedDisplayAll, FromDate, ToDate, isFilterReturn, SelectedDeliveryMethod != _allDeliveryMethods ? true : false, SelectedDeliveryMethod);
                SalesInvoiceEntities = new ObservableCollection<InvoiceOrderDetailsEntity>(items);

                // The four lookups are fetched only when rows came back. Each is loaded in full
                // and matched in memory per row.
                if (SalesInvoiceEntities != null && SalesInvoiceEntities.Count > 0)
                {
                    IEnumerable<DeliveryMethodsEntity> deliveryMethod = await _shipmentAuditTrailDB.GetAllDeliveryMethods();
                    ObservableCollection<DeliveryMethodsEntity> deliveryMethodsList = new ObservableCollection<DeliveryMethodsEntity>(deliveryMethod);

                    IEnumerable<CustomerEntity> customer = await _shipmentAuditTrailDB.GetAllCustomerInfo();
                    ObservableCollection<CustomerEntity> customersList = new ObservableCollection<CustomerEntity>(customer);

                    IEnumerable<InvoiceDocParcelsEntity> Info = await _commonAccessDB.GetAllInvoiceDocParcelsID();
                    ObservableCollection<InvoiceDocParcelsEntity> inoiceDocParcelsIDList = new ObservableCollection<InvoiceDocParcelsEntity>(Info);

                    IEnumerable<InvoiceDocParcelsEntity> OrdInvoice = await _commonAccessDB.GetAllOrderDocParcelsID();
                    ObservableCollection<InvoiceDocParcelsEntity> OrderDocParcelsIDList = new ObservableCollection<InvoiceDocParcelsEntity>(OrdInvoice);

                    // If there are no delivery methods at all, no row is checked and each keeps
                    // the Status the query returned.
                    if (deliveryMethodsList != null && deliveryMethodsList.Count > 0)
                    {
                        foreach (InvoiceOrderDetailsEntity salesItem in SalesInvoiceEntities)
                        {
                            bool isLive = false;

                            try
                            {

                                // The row's delivery method code selects the courier sender
                                // details. IsMethod picks the live service, and a method whose
                                // IsEnableEnvironment is not true skips the row, leaving its
                                // Status as loaded.
                                var deliveryObj = deliveryMethodsList.Where(x => x.DelMethodCode == salesItem.DeliveryMethod).FirstOrDefault();

                                if (deliveryObj != null)
                                {
                                    if (deliveryObj.IsMethod == true)
                                    {
                                        isLive = true;
                                    }
                                    if (deliveryObj.IsEnableEnvironment != true)
                                    {
                                        continue;
                                    }

                                    string tempWayBillNo = String.Empty;

                                    // Example: an InvDocID of IN-1001 becomes IN 1001. Nothing is
                                    // sent from here; the object is filled only to compute the
                                    // Status text.
                                    tempWayBillNo = salesItem.InvDocID.Replace('-', ' ');

                                    if (isLive)
                                    {
                                        // Both WBHInfo classes expose the same property names, so
                                        // the object is kept as object and filled by name through
                                        // reflection. A name missing from the type makes
                                        // GetProperty return null, and the SetValue call then
                                        // throws.
                                        wbhObject = new WBHServiceLive.WBHInfo();
                                    }
                                    else
                                    {
                                        wbhObject = new WBHService.WBHInfo();
                                    }

                                    #region m1 - Set WayBill information from WareHouse database
                                    wbhObject.GetType().GetProperty("WaybillNo").SetValue(wbhObject, tempWayBillNo);
                                    // SenderAdd2, SenderAdd3, SenderHomeTel and SenderCell are
                                    // always sent empty. The checks below treat SenderAdd1,
                                    // SenderAdd4 and SenderAdd5 as street, city and post code.
                                    wbhObject.GetType().GetProperty("SenderAdd1").SetValue(wbhObject, deliveryObj.CourierSenderAdd1);
                                    wbhObject.GetType().GetProperty("SenderAdd2").SetValue(wbhObject, string.Empty);
                                    wbhObject.GetType().GetProperty("SenderAdd3").SetValue(wbhObject, string.Empty);
                                    wbhObject.GetType().GetProperty("SenderAdd4").SetValue(wbhObject, deliveryObj.CourierSenderAdd4);
                                    wbhObject.GetType().GetProperty("SenderAdd5").SetValue(wbhObject, deliveryObj.CourierSenderAdd5);
                                    wbhObject.GetType().GetProperty("SenderAccNo").SetValue(wbhObject, deliveryObj.CourierSenderAccNo);
                                    wbhObject.GetType().GetProperty("SenderSite").SetValue(wbhObject, deliveryObj.CourierSenderWebsite);
                                    wbhObject.GetType().GetProperty("SenderCompany").SetValue(wbhObject, deliveryObj.CourierSenderCompany);
                                    wbhObject.GetType().GetProperty("SenderWorkTel").SetValue(wbhObject, deliveryObj.CourierSenderWorkTel);
                                    wbhObject.GetType().GetProperty("SenderHomeTel").SetValue(wbhObject, string.Empty);
                                    wbhObject.GetType().GetProperty("SenderCell").SetValue(wbhObject, string.Empty);
                                    wbhObject.GetType().GetProperty("ServiceType").SetValue(wbhObject, deliveryObj.CourierServiceType);
                                    wbhObject.GetType().GetProperty("StoreCode").SetValue(wbhObject, deliveryObj.CourierStoreCode);
                                    wbhObject.GetType().GetProperty("CustomerRef").SetValue(wbhObject, salesItem.Reference);
                                    #endregion
                                }

                                #region m2 - Reciever Information
                                if (customersList != null && customersList.Count > 0)
                                {
                                    // Customers are matched by CustomerName against the row's
                                    // CustNumber. CustomerDesc becomes the receiver company, and
                                    // CustomerName is also carried in Misc.
                                    var customerObj = customersList.Where(x => x.CustomerName == salesItem.CustNumber).FirstOrDefault();
                                    if (customerObj != null)
                                    {
                                        wbhObject.GetType().GetProperty("ReceiverCompany").SetValue(wbhObject, customerObj.CustomerDesc);
                                        wbhObject.GetType().GetProperty("ReceiverContactPerson").SetValue(wbhObject, customerObj.Contact);
                                        wbhObject.GetType().GetProperty("ReceiverCell").SetValue(wbhObject, customerObj.Phone);
                                        wbhObject.GetType().GetProperty("Misc").SetValue(wbhObject, customerObj.CustomerName);
                                    }
                                }
                                #endregion

                                #region Reciever Address
                                InvoiceDocParcelsEntity entity = new InvoiceDocParcelsEntity();

                                // Invoice selections match parcel rows on InvDocID and order
                                // selections on OrdDocID, both against the row's InvDocID. The
                                // first matching parcel row supplies the address.
                                if (SelectedDocument.ToLower().Contains("invoice"))
                                {
                                    entity = inoiceDocParcelsIDList.Where(x => x.InvDocID == salesItem.InvDocID).FirstOrDefault();
                                }
                                else
                                {
                                    entity = OrderDocParcelsIDList.Where(x => x.OrdDocID == salesItem.InvDocID).FirstOrDefault();
                                }

                                if (entity != null)
                                {
                                    // ReceiverAddr3 goes into ReceiverAdd4, which the checks below
                                    // report as the customer's city, and ReceiverAddr4 goes into
                                    // ReceiverAdd3.
                                    wbhObject.GetType().GetProperty("ReceiverAdd1").SetValue(wbhObject, entity.ReceiverAddr1);
                                    wbhObject.GetType().GetProperty("ReceiverAdd2").SetValue(wbhObject, entity.ReceiverAddr2);
                                    wbhObject.GetType().GetProperty("ReceiverAdd4").SetValue(wbhObject, entity.ReceiverAddr3);
                                    wbhObject.GetType().GetProperty("ReceiverAdd3").SetValue(wbhObject, entity.ReceiverAddr4);
                                    wbhObject.GetType().GetProperty("ReceiverAdd5").SetValue(wbhObject, entity.ReceiverAddr5);
                                }
                                #endregion

                                #region message creation by checking Not found Data here
                                // Each required field that is null or empty appends its label
                                // here. The collected labels become the Status text shown in the
                                // grid.
                                string returnMsg = string.Empty;
                                if (wbhObject != null)
                                {
                                    if (wbhObject.GetType().GetProperty("SenderAdd1").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("SenderAdd1").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Sender Street,";
                                    }
                                    if (wbhObject.GetType().GetProperty("SenderAdd4").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("SenderAdd4").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " City,";
                                    }
                                    if (wbhObject.GetType().GetProperty("SenderAdd5").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("SenderAdd5").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Post Code,";
                                    }
                                    if (wbhObject.GetType().GetProperty("SenderAccNo").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("SenderAccNo").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Sender Acc No";
                                    }
                                    if (wbhObject.GetType().GetProperty("SenderSite").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("SenderSite").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Sender Website,";
                                    }
                                    if (wbhObject.GetType().GetProperty("SenderCompany").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("SenderCompany").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Sender Company,";
                                    }
                                    if (wbhObject.GetType().GetProperty("SenderWorkTel").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("SenderWorkTel").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Sender Work Tel.,";
                                    }
                                    if (wbhObject.GetType().GetProperty("ServiceType").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("ServiceType").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Service Type,";
                                    }
                                    if (wbhObject.GetType().GetProperty("StoreCode").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("StoreCode").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Store Code,";
                                    }
                                    if (wbhObject.GetType().GetProperty("ReceiverCompany").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("ReceiverCompany").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Customer's Name,";
                                    }
                                    if (wbhObject.GetType().GetProperty("ReceiverCell").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("ReceiverCell").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Customer's Phone No,";
                                    }
                                    if (wbhObject.GetType().GetProperty("ReceiverAdd1").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("ReceiverAdd1").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Customer's Street1,";
                                    }
                                    if (wbhObject.GetType().GetProperty("ReceiverAdd4").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("ReceiverAdd4").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Customer's City,";
                                    }
                                    if (wbhObject.GetType().GetProperty("ReceiverAdd5").GetValue(wbhObject) == null || wbhObject.GetType().GetProperty("ReceiverAdd5").GetValue(wbhObject).ToString().Length == 0)
                                    {
                                        returnMsg += " Customer's Post Code,";
                                    }
                                }

                                int parcelCount = 0;
                                // Counts every parcel row for the document. A document with no
                                // parcel rows has no dimensions to send, so the four dimension
                                // names are reported together.
                                if (SelectedDocument.ToLower().Contains("invoice"))
                                {
                                    parcelCount = inoiceDocParcelsIDList.Where(x => x.InvDocID == salesItem.InvDocID).Count();
                                }
                                else
                                {
                                    parcelCount = OrderDocParcelsIDList.Where(x => x.OrdDocID == salesItem.InvDocID).Count();
                                }

                                if (parcelCount == 0)
                                {
                                    returnMsg += " Mass, Length, Height, Width";
                                }
                                // Example: with only the sender post code empty and at least one
                                // parcel row, the text is " Post Code, are missing". With nothing
                                // missing it is exactly " are missing" and becomes Complete, the
                                // value IssueButtonClick looks for.
                                returnMsg += " are missing";
                                if (returnMsg == " are missing")
                                {
                                    returnMsg = "Complete";
                                }
                                #endregion

                                salesItem.Status = returnMsg;
                            }
                            catch (Exception ex)
                            {
                                // A failure on one row shows a dialog and the loop carries on with
                                // the next row, so one refresh can show several dialogs. The
                                // failed row does not get a new Status.
                                ErrorDialog.ShowDialog(ex);
                            }
                        }
                    }
                }
            }
                catch (Exception ex)
            {
                // An error outside the row loop, for example in one of the queries, leaves the
                // grid empty.
                if (SalesInvoiceEntities != null)
                {
                    SalesInvoiceEntities.Clear();
                }
                ErrorDialog.ShowDialog(ex);
            }
            
        }

        /// <summary>
        /// AssignInfoWHInfoService
        /// </summary>
        private void AssignInfoWHInfoService()
        {
        }

        /// <summary>
        /// SelectedDocumentChanged
        /// </summary>
        private void SelectedDocumentChanged()
        {
            try
            {
                // The two return document types hide the issue button and the select-all box, and
                // the other two show them. Visibility is set before the reload starts.
                if (SelectedDocument == DocumentTypeAuditTrailEnum.SalesReturnInvoice.GetDescriptionAttribute(true) || SelectedDocument == DocumentTypeAuditTrailEnum.SalesReturnOrder.GetDescriptionAttribute(true))
                {
                    this.IsVisibleIssueButton = false;
                    this.IsVisibleSelectAllChk = false;
                }
                else
                {
                    this.IsVisibleIssueButton = true;
                    this.IsVisibleSelectAllChk = true;
                }

                // RefreshForm is async void, so this returns before the reload finishes. Errors
                // after RefreshForm's first await are shown inside RefreshForm, not by the catch
                // here.
                this.RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// IssueButtonClick
        /// </summary>
        private async void IssueButtonClick()
        {
            try
            {
                if (SalesInvoiceEntities != null)
                {
                    // With no row selected, nothing is fetched or sent.
                    if (SalesInvoiceEntities.Where(x => x.IsRowSelected == true).Count() == 0)
                    {
                        return;
                    }
                }

                // The lookups are fetched again here rather than reused from RefreshForm, so the
                // waybill is built from the data as it stands when the button is pressed.
                IEnumerable<DeliveryMethodsEntity > deliverylist = await _shipmentAuditTrailDB.GetAllDeliveryMethods();
                ObservableCollection<DeliveryMethodsEntity> deliveryMethodsList = new ObservableCollection<DeliveryMethodsEntity>(deliverylist);

                IEnumerable<CustomerEntity> customers = await _shipmentAuditTrailDB.GetAllCustomerInfo();
                ObservableCollection<CustomerEntity> customersList = new ObservableCollection<CustomerEntity>(customers);

                IEnumerable<InvoiceDocParcelsEntity > docIDInfo = await _commonAccessDB.GetAllInvoiceDocParcelsID();
                ObservableCollection<InvoiceDocParcelsEntity> inoiceDocParcelsIDList = new ObservableCollection<InvoiceDocParcelsEntity>(docIDInfo);

                IEnumerable<InvoiceDocParcelsEntity> ordDocIDInfo = await _commonAccessDB.GetAllOrderDocParcelsID();
                ObservableCollection<InvoiceDocParcelsEntity> orderDocParcelsIDList = new ObservableCollection<InvoiceDocParcelsEntity>(ordDocIDInfo);

                // Document IDs the service accepted, split into order and invoice lists for the
                // database update in the finally block.
                List<string> wayBillSOIDList = new List<string>();

                List<string> wayBillINIDList = new List<string>();

                try
                {
                foreach (InvoiceOrderDetailsEntity salesItem in SalesInvoiceEntities.Where(x => x.IsRowSelected == true))
                {
                    // Only rows whose Status from the last refresh reads Complete, ignoring case
                    // and surrounding spaces, are sent. Other selected rows are skipped without a
                    // message.
                    if (salesItem.Status.ToLower().Trim() == "complete")
                    {
                        bool isLive = false;

                        string wayBillNo = string.Empty;

                        object wbhObject = new object();

                        var deliveryObj = deliveryMethodsList.Where(x => x.DelMethodCode == salesItem.DeliveryMethod).FirstOrDefault();

                        if (deliveryObj != null)
                        {
                            if (deliveryObj.IsMethod == true)
                            {
                                isLive = true;
                            }
                            if (deliveryObj.IsEnableEnvironment != true)
                            {
                                // A selected row with a disabled delivery method ends the whole
                                // method, not just this row. The finally block still records the
                                // documents accepted before it.
                                return;
                            }

                            if (isLive)
                            {
                                wbhObject = new WBHServiceLive.WBHInfo();
                            }
                            else
                            {
                                wbhObject = new WBHService.WBHInfo();
                            }

                            // The waybill number is the second dash-separated part of the ID, so
                            // IN-1001 gives 1001. This differs from the spaced form used for the
                            // Status check. An ID without a dash throws here, which stops the
                            // loop.
                            string[] docIDParts = salesItem.InvDocID.Split('-');
                            wayBillNo += docIDParts[1];

                            #region m1 - Set WayBill information from WareHouse database
                            wbhObject.GetType().GetProperty("WaybillNo").SetValue(wbhObject, wayBillNo);
                            wbhObject.GetType().GetProperty("SenderAdd1").SetValue(wbhObject, deliveryObj.CourierSenderAdd1);
                            wbhObject.GetType().GetProperty("SenderAdd2").SetValue(wbhObject, string.Empty);
                            wbhObject.GetType().GetProperty("SenderAdd3").SetValue(wbhObject, string.Empty);
                            wbhObject.GetType().GetProperty("SenderAdd4").SetValue(wbhObject, deliveryObj.CourierSenderAdd4);
                            wbhObject.GetType().GetProperty("SenderAdd5").SetValue(wbhObject, deliveryObj.CourierSenderAdd5);
                            wbhObject.GetType().GetProperty("SenderAccNo").SetValue(wbhObject, deliveryObj.CourierSenderAccNo);
                            wbhObject.GetType().GetProperty("SenderSite").SetValue(wbhObject, deliveryObj.CourierSenderWebsite);
                            wbhObject.GetType().GetProperty("SenderCompany").SetValue(wbhObject, deliveryObj.CourierSenderCompany);
                            wbhObject.GetType().GetProperty("SenderWorkTel").SetValue(wbhObject, deliveryObj.CourierSenderWorkTel);
                            wbhObject.GetType().GetProperty("SenderHomeTel").SetValue(wbhObject, string.Empty);
                            wbhObject.GetType().GetProperty("SenderCell").SetValue(wbhObject, string.Empty);
                            wbhObject.GetType().GetProperty("ServiceType").SetValue(wbhObject, deliveryObj.CourierServiceType);
                            wbhObject.GetType().GetProperty("StoreCode").SetValue(wbhObject, deliveryObj.CourierStoreCode);
                            wbhObject.GetType().GetProperty("CustomerRef").SetValue(wbhObject, salesItem.Reference);
                            #endregion
                        }

                        #region m2 - Reciever Information
                        if (customersList != null && customersList.Count > 0)
                        {
                            var customerObj = customersList.Where(x => x.CustomerName == salesItem.CustNumber).FirstOrDefault();
                            if (customerObj != null)
                            {
                                wbhObject.GetType().GetProperty("ReceiverCompany").SetValue(wbhObject, customerObj.CustomerDesc);
                                wbhObject.GetType().GetProperty("ReceiverContactPerson").SetValue(wbhObject, customerObj.Contact);
                                wbhObject.GetType().GetProperty("ReceiverCell").SetValue(wbhObject, customerObj.Phone);
                                wbhObject.GetType().GetProperty("Misc").SetValue(wbhObject, customerObj.CustomerName);
                            }
                        }
                        #endregion

                        #region Reciever Address
                        // Invoices take the receiver address from their parcel rows by InvDocID
                        // and orders by OrdDocID.
                        InvoiceDocParcelsEntity entityParcel = SelectedDocument.ToLower().Contains("invoice") ? inoiceDocParcelsIDList.Where(x => x.InvDocID == salesItem.InvDocID).FirstOrDefault() : orderDocParcelsIDList.Where(x => x.OrdDocID == salesItem.InvDocID).FirstOrDefault();
                        if (entityParcel != null)
                        {
                            wbhObject.GetType().GetProperty("ReceiverAdd1").SetValue(wbhObject, entityParcel.ReceiverAddr1);
                            wbhObject.GetType().GetProperty("ReceiverAdd2").SetValue(wbhObject, entityParcel.ReceiverAddr2);
                            wbhObject.GetType().GetProperty("ReceiverAdd4").SetValue(wbhObject, entityParcel.ReceiverAddr3);
                            wbhObject.GetType().GetProperty("ReceiverAdd3").SetValue(wbhObject, entityParcel.ReceiverAddr4);
                            wbhObject.GetType().GetProperty("ReceiverAdd5").SetValue(wbhObject, entityParcel.ReceiverAddr5);
                        }
                        #endregion

                        #region Sending waybill header to the service
                        string wbhResultCode = string.Empty;
                        string wbhResultMessage = string.Empty;

                        try
                        {
                            if (isLive)
                            {
                                WBHServiceLive.SetWBH setWBHLive = new WBHServiceLive.SetWBH();
                                // The service reports its result through the two ref strings
                                // rather than through a return value.
                                setWBHLive.submitWBH((WBHServiceLive.WBHInfo)wbhObject, ref wbhResultCode, ref wbhResultMessage);
                            }
                            else
                            {
                                WBHService.SetWBH setWBH = new WBHService.SetWBH();
                                setWBH.submitWBH((WBHService.WBHInfo)wbhObject, ref wbhResultCode, ref wbhResultMessage);
                            }
                        }
                        catch (Exception ex)
                        {
                            // Connection failures are turned into user messages by matching text
                            // in the exception message, and anything else is rethrown. In every
                            // case the loop stops, the finally block runs, and the outer catch
                            // shows the error.
                            if (ex.Message.Contains(ExceptionMessage.UnableToConnectRemoteServer))
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.CheckInternetConnection);
                            }
                            if (ex.Message.Contains(ExceptionMessage.HTTPstatusNotFoundMessage)
                                || ex.Message.Contains(ExceptionMessage.HTTPHeaderNotRecognized)
                                || ex.Message.Contains(ExceptionMessage.URIFormatNotDetermined)
                                || ex.Message.Contains(ExceptionMessage.AuthorityNotParsed))
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBHURI);
                            }
                            throw ex;
                        }
                        #endregion

                        // The parcel details are sent only after the header call returns one of
                        // these two codes. Any other code throws and stops the loop, and later
                        // selected rows are not sent.
                        if (wbhResultCode == "0000" || wbhResultCode == "0001")
                        {
                            #region Sending parcels to the service
                            int parcelCount = 0;
                            ObservableCollection<InvoiceDocParcelsEntity> parcelsList;

                            if (SelectedDocument.ToLower().Contains("invoice"))
                            {
                                parcelCount = inoiceDocParcelsIDList.Where(x => x.InvDocID == salesItem.InvDocID).Count();
                                parcelsList = new ObservableCollection<InvoiceDocParcelsEntity>(inoiceDocParcelsIDList.Where(x => x.InvDocID == salesItem.InvDocID).ToList());
                            }
                            else
                            {
                                parcelCount = orderDocParcelsIDList.Where(x => x.OrdDocID == salesItem.InvDocID).Count();
                                parcelsList = new ObservableCollection<InvoiceDocParcelsEntity>(orderDocParcelsIDList.Where(x => x.OrdDocID == salesItem.InvDocID).ToList());
                            }

                            // Both arrays are sized to the parcel count, but only the one for the
                            // chosen service is filled and sent. Parcels are numbered from 1 in
                            // list order, so three parcel rows give Parcel 1, 2 and 3, all
                            // carrying the same waybill number.
                            WBDServiceLive.WBDInfo[] wbdInfoLiveArray = new WBDServiceLive.WBDInfo[parcelCount];
                            WBDService.WBDInfo[] wbdInfoArray = new WBDService.WBDInfo[parcelCount];
                            int parcelIndex = 0;

                            if (parcelsList != null && parcelsList.Count > 0)
                            {
                                foreach (InvoiceDocParcelsEntity parcel in parcelsList)
                                {
                                    if (isLive)
                                    {
                                        wbdInfoLiveArray[parcelIndex] = new WBDServiceLive.WBDInfo();
                                        wbdInfoLiveArray[parcelIndex].Height = parcel.Height;
                                        wbdInfoLiveArray[parcelIndex].Width = parcel.Width;
                                        wbdInfoLiveArray[parcelIndex].WaybillNo = wayBillNo;
                                        wbdInfoLiveArray[parcelIndex].Length = parcel.Length;
                                        wbdInfoLiveArray[parcelIndex].Mass = parcel.Mass;
                                        wbdInfoLiveArray[parcelIndex].Parcel = parcelIndex + 1;
                                    }
                                    else
                                    {
                                        wbdInfoArray[parcelIndex] = new WBDService.WBDInfo();
                                        wbdInfoArray[parcelIndex].Height = parcel.Height;
                                        wbdInfoArray[parcelIndex].Width = parcel.Width;
                                        wbdInfoArray[parcelIndex].WaybillNo = wayBillNo;
                                        wbdInfoArray[parcelIndex].Length = parcel.Length;
                                        wbdInfoArray[parcelIndex].Mass = parcel.Mass;
                                        wbdInfoArray[parcelIndex].Parcel = parcelIndex + 1;
                                    }
                                    parcelIndex++;
                                }
                            }

                            string wbdResultCode = string.Empty;
                            string wbdResultMessage = string.Empty;

                            try
                            {
                                if (isLive)
                                {
                                    WBDServiceLive.SetWBD setWBDLive = new WBDServiceLive.SetWBD();
                                    setWBDLive.submitWBD(wbdInfoLiveArray, ref wbdResultCode, ref wbdResultMessage);
                                }
                                else
                                {
                                    WBDService.SetWBD setWBD = new WBDService.SetWBD();
                                    setWBD.submitWBD(wbdInfoArray, ref wbdResultCode, ref wbdResultMessage);
                                }
                            }
                            catch (Exception ex)
                            {
                                // Uses the same text matching as for the header, but with the
                                // parcel-detail message when the address cannot be used.
                                if (ex.Message.Contains(ExceptionMessage.UnableToConnectRemoteServer))
                                {
                                    throw new InvalidUserOperationException(ExceptionMessage.CheckInternetConnection);
                                }
                                if (ex.Message.Contains(ExceptionMessage.HTTPstatusNotFoundMessage)
                                    || ex.Message.Contains(ExceptionMessage.HTTPHeaderNotRecognized)
                                    || ex.Message.Contains(ExceptionMessage.URIFormatNotDetermined)
                                    || ex.Message.Contains(ExceptionMessage.AuthorityNotParsed))
                                {
                                    throw new InvalidUserOperationException(ExceptionMessage.InvalidSetWBDURI);
                                }
                                throw ex;
                            }
                            #endregion

                            // Only a header result of "0000" marks the document as issued. A
                            // "0001" header whose parcels were sent still throws here, so later
                            // selected rows are not sent.
                            if (wbhResultCode == "0000")
                            {
                                if (isLive)
                                {
                                    // The confirmation message is shown only for the live service
                                    // and includes the waybill number read back from the header
                                    // object.
                                    MessageBox.Show(string.Format(SystemVariables.InformationPassedSuccessfully, wbhObject.GetType().GetProperty("WaybillNo").GetValue(wbhObject), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information));
                                }

                                // Order IDs are checked first, so an ID containing both SO and IN
                                // is recorded as an order. An ID containing neither is sent but
                                // not recorded.
                                if (salesItem.InvDocID.Contains("SO"))
                                {
                                    wayBillSOIDList.Add(salesItem.InvDocID);
                                }
                                else if (salesItem.InvDocID.Contains("IN"))
                                {
                                    wayBillINIDList.Add(salesItem.InvDocID);
                                }
                            }
                            else
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedToDawnWing);
                            }
                        }
                        else
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedToDawnWing);
                        }
                    }
                }
                }
                finally
                {
                    // Runs after the selected rows have been handled, also when one of them
                    // throws, so rows whose waybills the service already accepted are marked.
                    await _shipmentAuditTrailDB.UpdateShipmentAuditTrailData(wayBillINIDList, wayBillSOIDList);
                }

                // Only notifies listeners of SelectedDocument. The setter does not run, so
                // RefreshForm is not called from here and the grid keeps its current Status texts.
                this.RaisePropertyChanged(() => SelectedDocument);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// PrintClick
        /// </summary>
        private async void PrintClick()
        {
            try
            {
                // Fills the report field, which the print call below then uses.
                await CommonPrintPreview();

                GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);

                try
                {
                    // After printing, the field is dropped and a garbage collection is forced. Any
                    // failure in this cleanup is ignored.
                    if (report != null)
                    {
                        report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception)
                {
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// PreviewClick
        /// </summary>
        private async void PreviewClick()
        {
            // Builds the report into the field before the viewer model is created.
            await this.CommonPrintPreview();

            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();

            // The document is loaded into the viewer before the event is raised, so a subscriber
            // receives a viewer that is ready to show.
            activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
            activeReportViewerViewModel.ActiveReportViewerTitle = "ShipmentsAuditTrail";
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

            if (this.EventOpenActiveReportView != null)
            {
                this.EventOpenActiveReportView(activeReportViewerViewModel);
            }

            try
            {
                // Clearing the field only drops this class's own reference. The viewer was given
                // the document above.
                if (report != null)
                {
                    report = null;
                }
                GC.WaitForPendingFinalizers();
                GC.Collect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// SalesInvoiceGridRowDoubleClick
        /// </summary>
        private void SalesInvoiceGridRowDoubleClick()
        {
            try
            {
                // Toggles the current row's selection for sending. When there is no current row,
                // nothing happens.
                if (this.SelectedSalesInvoice != null)
                {
                    this.SelectedSalesInvoice.IsRowSelected = !this.SelectedSalesInvoice.IsRowSelected;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// CommonPrintPreview
        /// </summary>
        public async Task CommonPrintPreview()
        {
            // The query uses the same document, display-all flag and date range as the grid. The
            // page report itself reads its data through its own data source, whose connection
            // string is set below.
            List<InvoiceDocParcelsEntity> reportList = new List<InvoiceDocParcelsEntity>(await _shipmentAuditTrailDB.GetShipmentAuditTrailReportData(SelectedDocument, IsCheckedDisplayAll, FromDate, ToDate));

            if (reportList == null && reportList.Count < 0)
            {
                MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            else
            {
                // The layout file path comes from FormsSets.ShipmentDefault. PageReport loads the
                // definition from that file, and PageDocument wraps it for printing and viewing.
                FormsSets sets = new FormsSets(false, "");


                PageReport rep;
                rep = new PageReport(new FileInfo(sets.ShipmentDefault));

                report = new PageDocument(rep);

                #region Configure datasource connnection string
                // Only the first data source gets the current connection string, so the connection
                // stored in the layout file is replaced at run time.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                #endregion Configure datasource connnection string

                #region Parameters

                // The report parameters carry the grid's filters: the selected document
                // description, the display-all flag, and the configured footer text.
                report.Parameters["DocType"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = this.SelectedDocument });
                report.Parameters["IsDisplayChecked"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = this.IsCheckedDisplayAll });
                report.Parameters["ReportFooter"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = (SystemVariables.PL_ReportFooter) });

                // Dates are sent as short date strings, so their format follows the current
                // culture settings.
                report.Parameters["StartDate"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = FromDate.ToShortDateString() });
                report.Parameters["EndDate"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = ToDate.ToShortDateString() });
                #endregion
            }
        }

        #endregion
    }
}
