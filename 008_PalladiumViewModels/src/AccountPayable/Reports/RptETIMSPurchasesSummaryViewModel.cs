/*
 * Loads one date's purchase records through KenyaTaxHelper, lists their suppliers and invoices in
 * two searchable grids, and turns the chosen suppliers' purchase lines into an ActiveReports
 * section report. Setting StartDate fetches the data and fills the unfiltered lists
 * VendorEntitiesAll and AllVendorInvoiceDetailsEntities. The search properties rebuild the bound
 * VendorEntities and VendorInvoiceDetailsEntities from those lists. AllVendors and
 * SelectedVendorEntity decide, through GoodToGo, whether OK is enabled, and in OKClick they decide
 * which supplier TPINs reach the report. OKClick fetches again, fills a DataSet, builds a viewer
 * report and a no-wrap export copy, then raises EventOpenActiveReportViewer so the view can show
 * the result.
 */
#region Namespace
using System;
using System.Data;
using System.Windows;
using System.Collections.ObjectModel;
using System.Linq;
using Newtonsoft.Json.Linq; 

using NorreLio.Palladium.Common.Settings;

using GalaSoft.MvvmLight.Command;

using Palladium.BusinessService.HelperService;
using Palladium.CustomControls;
using Palladium.Entities.AccountsPayable;
using Palladium.Entities;
using Palladium.Common.Shared; 
using Palladium.Reports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
using System.Collections.Generic;



#endregion Namespace

namespace Palladium.ViewModels.AccountPayable.Reports
{


    public class RptETIMSPurchasesSummaryViewModel : BaseViewModel
    {
        #region Properties


        private DateTime _startDate;
        /// <summary>
        /// Every assignment, even of an unchanged value, starts a full fetch through
        /// LoadIntizialGridData, so kenyaTaxHelper must exist before the first set.
        /// </summary>
        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
                LoadIntizialGridData();
            }
        }

        private string _searchVendInvTextItem = string.Empty;
        /// <summary>
        /// Each change rebuilds VendorInvoiceDetailsEntities from AllVendorInvoiceDetailsEntities,
        /// so the invoice grid follows the text as it is typed.
        /// </summary>
        public string SearchVendInvTextItem
        {
            get { return _searchVendInvTextItem; }
            set
            {
                _searchVendInvTextItem = value;
                RaisePropertyChanged(() => SearchVendInvTextItem);
                RefreshVendorInvoiceGrid();
            }
        }

        private bool _allVendors;
        /// <summary>
        /// When true, OKClick reports on every vendor in VendorEntities instead of the selection,
        /// and the grid and select-all button are disabled.
        /// </summary>
        public bool AllVendors
        {
            get { return _allVendors; }
            set
            {
                _allVendors = value;
                RaisePropertyChanged(() => AllVendors);
                // IsGridEnabled is computed from AllVendors and has no setter, so its change must
                // be raised here for bindings to refresh.
                RaisePropertyChanged(() => IsGridEnabled);
                SelectEnable();
            }
        }

        private bool _selectedVendor;
        public bool SelectedVendor
        {
            get { return _selectedVendor; }
            set
            {
                _selectedVendor = value;
                RaisePropertyChanged(() => SelectedVendor);
            }
        }

        public bool IsGridEnabled
        {
            get { return !AllVendors; }
        }

        private string _searchTextItem = string.Empty;
        /// <summary>
        /// Each change re-filters the vendor grid from VendorEntitiesAll.
        /// </summary>
        public string SearchTextItem
        {
            get { return _searchTextItem; }
            set
            {
                _searchTextItem = value;
                RaisePropertyChanged(() => SearchTextItem);
                RefreshFilterData();
            }
        }

        private bool _searchVendorWithText;
        public bool SearchVendorWithText
        {
            get { return _searchVendorWithText; }
            set
            {
                // Clearing the text before the flag is stored runs RefreshFilterData with empty
                // text, so switching the search off restores the full vendor list.
                if (!value)
                {
                    SearchTextItem = string.Empty;
                }

                _searchVendorWithText = value;
                RaisePropertyChanged(() => SearchVendorWithText);

            }
        }

        private bool _isEnabledSelectAllBtnVendor = true;

        /// <summary>
        /// SelectEnable keeps this as the inverse of AllVendors, and it starts enabled to match
        /// AllVendors starting false.
        /// </summary>
        public bool IsEnabledSelectAllBtnVendor
        {
            get { return _isEnabledSelectAllBtnVendor; }
            set
            {
                _isEnabledSelectAllBtnVendor = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnVendor);
            }
        }

        private bool _isReportOKButtonEnable;
        /// <summary>
        /// Set only by GoodToGo: it is false while no vendor is selected and AllVendors is off.
        /// </summary>
        public bool IsReportOKButtonEnable
        {
            get { return _isReportOKButtonEnable; }
            set
            {
                _isReportOKButtonEnable = value;
                RaisePropertyChanged(() => IsReportOKButtonEnable);
            }
        }

        private ObservableCollection<RptETIMSPurchasesSummaryEntity> _vendorEntities;

        /// <summary>
        /// Vendor grid source: one row per distinct TPIN, narrowed by SearchTextItem when a search
        /// is active.
        /// </summary>
        public ObservableCollection<RptETIMSPurchasesSummaryEntity> VendorEntities
        {
            get { return _vendorEntities; }
            set
            {
                _vendorEntities = value;
                RaisePropertyChanged(() => VendorEntities);
            }
        }

        private ObservableCollection<RptETIMSPurchasesSummaryEntity> _vendorInvoiceDetailsEntities;

        /// <summary>
        /// Invoice grid source: one row per sale record, narrowed by SearchVendInvTextItem when a
        /// search is active.
        /// </summary>
        public ObservableCollection<RptETIMSPurchasesSummaryEntity> VendorInvoiceDetailsEntities
        {
            get { return _vendorInvoiceDetailsEntities; }
            set
            {
                _vendorInvoiceDetailsEntities = value;
                RaisePropertyChanged(() => VendorInvoiceDetailsEntities);
            }
        }

        private ObservableCollection<RptETIMSPurchasesSummaryEntity> _allVendorInvoiceDetailsEntities;

        /// <summary>
        /// Unfiltered invoice list that RefreshVendorInvoiceGrid filters from; replacing it changes
        /// what every later invoice search can find.
        /// </summary>
        public ObservableCollection<RptETIMSPurchasesSummaryEntity> AllVendorInvoiceDetailsEntities
        {
            get { return _allVendorInvoiceDetailsEntities; }
            set
            {
                _allVendorInvoiceDetailsEntities = value;
                RaisePropertyChanged(() => AllVendorInvoiceDetailsEntities);
            }
        }

        private ObservableCollection<RptETIMSPurchasesSummaryEntity> _vendorEntitiesAll;

        /// <summary>
        /// Unfiltered vendor list that RefreshFilterData filters from.
        /// </summary>
        public ObservableCollection<RptETIMSPurchasesSummaryEntity> VendorEntitiesAll
        {
            get { return _vendorEntitiesAll; }
            set
            {
                _vendorEntitiesAll = value;
                RaisePropertyChanged(() => VendorEntitiesAll);
            }
        }

        private ObservableCollection<RptETIMSPurchasesSummaryEntity> _selectedVendInvoiceEntity;
        public ObservableCollection<RptETIMSPurchasesSummaryEntity> SelectedVendInvoiceEntity
        {
            get { return _selectedVendInvoiceEntity; }
            set
            {
                _selectedVendInvoiceEntity = value;
                RaisePropertyChanged(() => SelectedVendInvoiceEntity);
            }
        }

        private ObservableCollection<RptETIMSPurchasesSummaryEntity> _selectedVendorEntity;
        /// <summary>
        /// Vendors whose TPINs OKClick sends to the report when AllVendors is false; SelectAllClick
        /// and GoodToGo change its contents.
        /// </summary>
        public ObservableCollection<RptETIMSPurchasesSummaryEntity> SelectedVendorEntity
        {
            get { return _selectedVendorEntity; }
            set
            {
                _selectedVendorEntity = value;
                RaisePropertyChanged(() => SelectedVendorEntity);
            }
        }

        private bool _isSelectAll;

        /// <summary>
        /// Set by GoodToGo to true when the selection count equals the listed vendor count.
        /// </summary>
        public bool IsSelectAll
        {
            get { return _isSelectAll; }
            set
            {
                _isSelectAll = value;
                RaisePropertyChanged(() => IsSelectAll);

            }
        }


        #region Icommands

        /// <summary>
        /// Re-runs GoodToGo so the OK button and the select-all flag follow each grid selection
        /// change.
        /// </summary>
        public RelayCommand GridSelectionChangedCommand { get; set; }

        public RelayCommand SelectAllCommand { get; set; }

        public RelayCommand OKClickCommand { get; set; }
        /// <summary>
        /// A grid double-click runs the same OKClick as the OK button.
        /// </summary>
        public RelayCommand GridDoubleClickCommand { get; set; }

        public RelayCommand CloseReportCommand { get; set; }

        public event DlgtCloseForm EventCloseForm;
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        #endregion
        public delegate void DlgtUnSelectAllServiceableItems();

        public delegate bool DlgtSelectAllServiceableItems(long serviceableItemCount);

        public delegate void DlgtCloseForm();

        public delegate bool DlgtSelectAllCustomers(long customerCount);

        public delegate void DlgtUnSelectAllCustomers();


        /// <summary>
        /// SelectAllClick passes the vendor count to this handler; a false return clears the
        /// selection instead of filling it. With no handler attached, all vendors are selected.
        /// </summary>
        public event DlgtSelectAllCustomers EventSelectAllSalesOrders;
        public event DlgtUnSelectAllCustomers EventUnSelectAllSalesOrders;

        public delegate void DlgtOpenActiveReportViewer();
        public event DlgtUnSelectAllServiceableItems EventUnSelectAllServiceableItems;
        public event DlgtSelectAllServiceableItems EventSelectAllServiceableItems;
        #endregion

        private bool _isEnabledRejectAllBtnVendor = true;

        public bool IsEnabledRejectAllBtnVendor
        {
            get { return _isEnabledRejectAllBtnVendor; }
            set
            {
                _isEnabledRejectAllBtnVendor = value;
                RaisePropertyChanged(() => IsEnabledRejectAllBtnVendor);

            }
        }


        #region Constructor
        public RptETIMSPurchasesSummaryViewModel()

        {


            // Both properties start as one shared collection; LoadIntizialGridData adds invoices
            // into it, then gives VendorEntities a fresh collection for the vendor rows.
            VendorEntities = VendorInvoiceDetailsEntities = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();

            SelectedVendorEntity = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();
            SelectedVendInvoiceEntity = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();
            VendorEntitiesAll = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();

            kenyaTaxHelper = new KenyaTaxHelper();

            GridSelectionChangedCommand = new RelayCommand(GridSelectionChangedClick);
            SelectAllCommand = new RelayCommand(SelectAllClick);
            OKClickCommand = new RelayCommand(OKClick);
            GridDoubleClickCommand = new RelayCommand(OKClick);
            CloseReportCommand = new RelayCommand(CloseReport);

            // StartDate is assigned last because its setter fetches data through kenyaTaxHelper,
            // which is created above; the commands are wired first so the view can bind them.
            SelectedVendor = true;
            StartDate = new DateTime(2023, 12, 15);
        }

        #endregion

        #region DataGrid Events
        /// <summary>
        /// Fetches purchases for StartDate, then makes two passes over saleList: one gathers
        /// supplier TPIN and name pairs, the other builds invoice rows. Suppliers are then reduced
        /// to one row per TPIN.
        /// </summary>
        private void LoadIntizialGridData()
        {
            try
            {

                // The date is sent as a 14-character string in yyyyMMddHHmmss form, built from
                // StartDate with its time part.
                getPurchasesData = kenyaTaxHelper.KenyaReportGetPurchasesDetails(StartDate.ToString("yyyyMMddHHmmss"));

                // A null result leaves every list as it was.
                if (getPurchasesData != null)
                {

                    ObservableCollection<RptETIMSPurchasesSummaryEntity> saleVendorList = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();

                    // One vendor entry is made per sale, so a supplier with several invoices
                    // appears several times here until the dedup loop below.
                    foreach (var item in getPurchasesData.saleList)
                    {
                        RptETIMSPurchasesSummaryEntity vendorList = new RptETIMSPurchasesSummaryEntity();
                        vendorList.TPIN = item.spplrTin;
                        vendorList.VendName = item.spplrNm;

                        saleVendorList.Add(vendorList);
                    }


                    foreach (var item in getPurchasesData.saleList)
                    {
                        RptETIMSPurchasesSummaryEntity InvoiceList = new RptETIMSPurchasesSummaryEntity();
                        InvoiceList.spplrTpin = item.spplrTin;
                        InvoiceList.spplrNm = item.spplrNm;
                        InvoiceList.spplrBhfId = item.spplrBhfId;
                        InvoiceList.spplrInvcNo = item.spplrInvcNo;
                        InvoiceList.rcptTyCd = item.rcptTyCd;
                        InvoiceList.pmtTyCd = item.pmtTyCd;

                        // Codes outside 01 to 08 leave pmtType unset and keep only the raw
                        // pmtTyCd.
                        switch (item.pmtTyCd)
                        {
                            case "01":
                                InvoiceList.pmtType = "Cash";
                                break;
                            case "02":
                                InvoiceList.pmtType = "CREDIT";
                                break;
                            case "03":
                                InvoiceList.pmtType = "CASH/CREDIT";
                                break;
                            case "04":
                                InvoiceList.pmtType = "BANK CHECK";
                                break;
                            case "05":
                                InvoiceList.pmtType = "DEBIT&CREDIT CARD ";
                                break;
                            case "06":
                                InvoiceList.pmtType = "MOBILE MONEY";
                                break;
                            case "07":
                                InvoiceList.pmtType = "OTHER";
                                break;
                            case "08":
                                InvoiceList.pmtType = "Bank transfer";
                                break;
                        }

                        InvoiceList.cfmDt = item.cfmDt;
                        InvoiceList.salesDt = item.salesDt;
                        InvoiceList.stockRlsDt = item.stockRlsDt;
                        InvoiceList.totItemCnt = item.totItemCnt;
                        InvoiceList.totTaxblAmt = item.totTaxblAmt;
                        InvoiceList.totTaxAmt = item.totTaxAmt;
                        InvoiceList.totAmt = item.totAmt;
                        InvoiceList.remark = item.remark;
                        VendorInvoiceDetailsEntities.Add(InvoiceList);
                    }

                    // The new collection is replaced on the next line, so the master list is the
                    // very collection just filled. Later invoice searches assign new filtered
                    // copies to VendorInvoiceDetailsEntities, which leaves this master list
                    // untouched.
                    AllVendorInvoiceDetailsEntities = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();
                    AllVendorInvoiceDetailsEntities = VendorInvoiceDetailsEntities;

                    // For example, sales from suppliers A, A and B give vendor rows A and B. The
                    // first entry per TPIN is kept, along with that entry's name.
                    VendorEntities = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();
                    foreach (var item in saleVendorList)
                    {
                        int rep = VendorEntities.Where(x => x.TPIN == item.TPIN).Count();

                        if (rep == 0)
                        {
                            VendorEntities.Add(item);
                            VendorEntitiesAll.Add(item);
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                // On failure the vendor lists are emptied, while the invoice lists keep whatever
                // was already added.
                VendorEntities = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();
                VendorEntitiesAll = new ObservableCollection<RptETIMSPurchasesSummaryEntity>();
                ErrorDialog.ShowDialog(ex, false);
            }
        }



        /// <summary>
        /// Keeps vendors whose TPIN or name contains the search text, ignoring case; for example,
        /// "ab" matches the name "ABC Ltd". Empty text restores the full list. If VendorEntitiesAll
        /// is null or empty, the grid is left unchanged.
        /// </summary>
        private void RefreshFilterData()
        {
            if (VendorEntitiesAll != null && VendorEntitiesAll.Count > 0 && (!string.IsNullOrEmpty(SearchTextItem)))
            {
                VendorEntities = new ObservableCollection<RptETIMSPurchasesSummaryEntity>(VendorEntitiesAll.
                    Where(t => t.TPIN.ToLower().Contains(SearchTextItem.ToLower()) || (t.VendName.ToLower().Contains(SearchTextItem.ToLower()))));
            }
            else if (VendorEntitiesAll != null && VendorEntitiesAll.Count > 0 && string.IsNullOrEmpty(SearchTextItem))
            {
                VendorEntities = new ObservableCollection<RptETIMSPurchasesSummaryEntity>(VendorEntitiesAll);
            }
        }
        /// <summary>
        /// Matches the search text against invoice number, supplier TPIN and supplier name. TPIN
        /// and name are lower-cased on both sides, while the invoice number text is compared as it
        /// stands with the lower-cased search. Empty text restores the full list.
        /// </summary>
        private void RefreshVendorInvoiceGrid()
        {
            if (AllVendorInvoiceDetailsEntities != null && AllVendorInvoiceDetailsEntities.Count > 0 && (!string.IsNullOrEmpty(SearchVendInvTextItem)))
            {
                VendorInvoiceDetailsEntities = new ObservableCollection<RptETIMSPurchasesSummaryEntity>(AllVendorInvoiceDetailsEntities.
                    Where(t => t.spplrInvcNo.ToString().Contains(SearchVendInvTextItem.ToLower()) || t.spplrTpin.ToLower().Contains(SearchVendInvTextItem.ToLower()) || (t.spplrNm.ToLower().Contains(SearchVendInvTextItem.ToLower()))));
            }
            else if (AllVendorInvoiceDetailsEntities != null && AllVendorInvoiceDetailsEntities.Count > 0 && string.IsNullOrEmpty(SearchVendInvTextItem))
            {
                VendorInvoiceDetailsEntities = new ObservableCollection<RptETIMSPurchasesSummaryEntity>(AllVendorInvoiceDetailsEntities);
            }
        }
        /// <summary>
        /// Disables the select-all button while AllVendors is on, because the selection is then not
        /// used.
        /// </summary>
        private void SelectEnable()
        {
            if (AllVendors)
            {
                IsEnabledSelectAllBtnVendor = false;
            }
            else
                IsEnabledSelectAllBtnVendor = true;
        }
        #region Command Events
        /// <summary>
        /// Builds the TPIN list, refetches the date's purchases, keeps the sales from those
        /// suppliers, and writes one DataSet row per purchased item. It then builds the report
        /// objects and asks the view to open the viewer.
        /// </summary>
        private void OKClick()
        {
            try
            {
                List<String> lvwVendorList = new List<string>();

                if (AllVendors)
                {
                    // VendorEntities is the list as currently filtered, so an active vendor search
                    // also narrows an all-vendors report.
                    foreach (RptETIMSPurchasesSummaryEntity tmpOrderList in VendorEntities)
                    {
                        lvwVendorList.Add(tmpOrderList.TPIN);
                    }
                }
                else
                {

                    foreach (RptETIMSPurchasesSummaryEntity tmpOrderList in SelectedVendorEntity)
                    {
                        lvwVendorList.Add(tmpOrderList.TPIN);
                    }

                }

                aReport = new arETIMSVendorPurch();

                myDataSet = new dsETIMSPurchasesSummary();

                // Data is fetched again for the same StartDate rather than taken from the grids.
                getPurchasesData = kenyaTaxHelper.KenyaReportGetPurchasesDetails(StartDate.ToString("yyyyMMddHHmmss"));

                // Sales are matched to vendors by supplier TPIN; a TPIN with no sales adds no
                // rows.
                var lstSelectdSaleList = getPurchasesData.saleList.Where(x => lvwVendorList.Contains(x.spplrTin)).ToList();
                

                if (lstSelectdSaleList == null)
                {
                    MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                    return;
                }
                else
                {
                    foreach (var item in lstSelectdSaleList)
                    {
                        // Each line item becomes one row, with its sale's header fields repeated;
                        // for example, an invoice with three items gives three rows that share
                        // spplrInvcNo and totAmt.
                        foreach (var item2 in item.itemList)
                        {
                            DataRow row = myDataSet.Tables["tblETIMSPurchasesItem"].NewRow();
                            row["itemSeq"] = item2.itemSeq;
                            row["itemCd"] = item2.itemCd;
                            row["itemClsCd"] = item2.itemClsCd;
                            row["itemNm"] = item2.itemNm;
                            row["bcd"] = item2.bcd;
                            row["pkgUnitCd"] = item2.pkgUnitCd;
                            row["pkg"] = item2.pkg;
                            row["qtyUnitCd"] = item2.qtyUnitCd;
                            row["qty"] = item2.qty;
                            row["prc"] = item2.prc;
                            row["splyAmt"] = item2.splyAmt;
                            row["dcRt"] = item2.dcRt;
                            row["dcAmt"] = item2.dcAmt;
                            row["taxTyCd"] = item2.taxTyCd;
                            row["taxblAmt"] = item2.taxblAmt;
                            row["taxAmt"] = item2.taxAmt;
                            row["totAmt"] = item2.totAmt;
                            row["spplrTin"] = item.spplrTin;
                            row["spplrNm"] = item.spplrNm;
                            row["spplrBhfId"] = item.spplrBhfId;
                            row["spplrInvcNo"] = item.spplrInvcNo;
                            row["rcptTyCd"] = item.rcptTyCd;
                            row["pmtTyCd"] = item.pmtTyCd;
                            row["cfmDt"] = item.cfmDt;
                            row["salesDt"] = item.salesDt;
                            row["stockRlsDt"] = item.stockRlsDt;
                            row["totItemCnt"] = item.totItemCnt;
                            row["totTaxblAmt"] = item.totTaxblAmt;
                            row["totTaxAmt"] = item.totTaxAmt;
                            row["totAmt"] = item.totAmt;
                            row["remark"] = item.remark;

                            myDataSet.Tables["tblETIMSPurchasesItem"].Rows.Add(row);
                        }
                    }

                    // Header values are copied from settings and StartDate, and the filled DataSet
                    // is merged into the report's own dataset.
                    aReport = new arETIMSVendorPurch();

                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    aReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    aReport.StartDate.Value = StartDate.ToShortDateString().ToString();
                    aReport.DecimalPlaces.Value = SystemVariables.PL_CurrencyDecimal.ToString();
                    aReport.DsVendorPurch1.Merge(myDataSet);
                    
                    // The export copy is built and run before the viewer event, so both reports
                    // are ready when the view opens.
                    LoadReportToExport1(myDataSet);

                    if (EventOpenActiveReportViewer != null)
                    {
                        EventOpenActiveReportViewer();
                    }
                }
            }
            catch (Exception ex)
            {
                // A message that starts with "{" is read as a JSON result. Its resultCd "001"
                // produces the data-not-found dialog, and any other message goes to the general
                // error dialog.
                if (!string.IsNullOrEmpty(ex.Message))
                {
                    if (!ex.Message.TrimStart().StartsWith("{"))
                    {
                        ErrorDialog.ShowDialog(ex, false);
                        return;
                    }

                    JObject data = JObject.Parse(ex.Message);
                    var localErrorCode= data["resultCd"]?.ToString();

                    if (localErrorCode == "001")
                        ErrorDialog.ShowDialog(new Exception(ExceptionMessage.DataNotFoundForReport), false);
                }
                else
                    throw ex;
            }
        }
        private void GridSelectionChangedClick()
        {
            GoodToGo();
        }

        /// <summary>
        /// Asks the view through EventSelectAllSalesOrders, then either fills SelectedVendorEntity
        /// with every listed vendor or clears it. Either way, it calls GoodToGo to refresh the OK
        /// and select-all state.
        /// </summary>
        private void SelectAllClick()
        {
            try

            {
                // An empty list ends the method early, leaving the selection and button state as
                // they were.
                if (VendorEntities != null && VendorEntities.Count == 0)
                {
                    return;
                }

                bool continueProcess = true;

                if (EventSelectAllSalesOrders != null)
                {
                    continueProcess = EventSelectAllSalesOrders(VendorEntities.Count);
                }

                if (continueProcess)
                {
                    SelectedVendorEntity.Clear();

                    foreach (RptETIMSPurchasesSummaryEntity tmpOrderList in VendorEntities)
                    {
                        SelectedVendorEntity.Add(tmpOrderList);
                    }
                }

                else
                {
                    SelectedVendorEntity.Clear();
                }

                GoodToGo();
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }


        /// <summary>
        /// Raises EventCloseForm only when the view has attached a handler; nothing else happens
        /// here.
        /// </summary>
        public void CloseReport()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }



        #endregion
        /// <summary>
        /// Recomputes whether OK can be pressed and whether every listed vendor is selected. It
        /// runs after each grid selection change and after SelectAllClick.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                if (!AllVendors)
                {
                    // With AllVendors off, OK needs at least one selected vendor.
                    if (SelectedVendorEntity.Count == 0)
                        IsReportOKButtonEnable = false;
                    else
                        IsReportOKButtonEnable = true;
                }

                else
                {
                    // OK is always enabled here, and each row of VendorEntities is appended to
                    // SelectedVendorEntity as it stands.
                    IsReportOKButtonEnable = true;
                    foreach (RptETIMSPurchasesSummaryEntity tmpOrderList in VendorEntities)
                    {
                        SelectedVendorEntity.Add(tmpOrderList);
                    }
                }

                if (VendorEntities != null && SelectedVendorEntity != null && !AllVendors)
                {
                    // For example, with three vendors listed and three selected, IsSelectAll
                    // becomes true; with two selected, it becomes false.
                    if (VendorEntities.Count == SelectedVendorEntity.Count)
                    {
                        IsSelectAll = true;
                    }
                    else
                        IsSelectAll = false;

                }
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }


        }


        /// <summary>
        /// Report shown in the viewer, built by OKClick from the merged DataSet.
        /// </summary>
        public arETIMSVendorPurch aReport;
        /// <summary>
        /// Second copy of the same report with text wrapping turned off on its text boxes and
        /// labels, run by LoadReportToExport1.
        /// </summary>
        public arETIMSVendorPurch aReportExportETIMS;

        #endregion
        private dsETIMSPurchasesSummary myDataSet;
        /// <summary>
        /// Counts PageStart events while aReportExportETIMS runs, so RemovePageHeader1 can tell the
        /// first page from later ones.
        /// </summary>
        public int reportPageCount = 0;
        KenyaTaxHelper kenyaTaxHelper;
       
        /// <summary>
        /// Latest fetch result; OKClick and LoadIntizialGridData each replace it.
        /// </summary>
        PurchasesData getPurchasesData;
        /// <summary>
        /// Fills the export copy with the same header values and data as the viewer report. It
        /// switches its text boxes and labels to no-wrap, then runs it with a page handler
        /// attached.
        /// </summary>
        private void LoadReportToExport1(dsETIMSPurchasesSummary myDataSet)
        {
            // The counter must be reset before Run, or a second export would carry on the previous
            // run's page count.
            reportPageCount = 0;
            aReportExportETIMS = new arETIMSVendorPurch();

            aReportExportETIMS.CoName.Value = mSysVariables.PL_CurrentCompanyName;
            aReportExportETIMS.ReportFooter.Value = SystemVariables.PL_ReportFooter;
            aReportExportETIMS.StartDate.Value = StartDate.ToShortDateString().ToString();
            aReportExportETIMS.DecimalPlaces.Value = SystemVariables.PL_CurrencyDecimal.ToString();
            aReportExportETIMS.DsVendorPurch1.Merge(myDataSet);

            GrapeCity.ActiveReports.SectionReportModel.TextBox txtBox = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            GrapeCity.ActiveReports.SectionReportModel.Label lbl = new GrapeCity.ActiveReports.SectionReportModel.Label();

            // Controls are matched by runtime type name, so only types named exactly TextBox or
            // Label are changed.
            for (int i = 0; i <= aReportExportETIMS.Sections.Count - 1; i++)
            {
                for (int i2 = 0; i2 < aReportExportETIMS.Sections[i].Controls.Count; i2++)
                {
                    if (aReportExportETIMS.Sections[i].Controls[i2].GetType().Name == "TextBox")
                    {
                        txtBox = (GrapeCity.ActiveReports.SectionReportModel.TextBox)(aReportExportETIMS.Sections[i].Controls[i2]);
                        txtBox.WrapMode = WrapMode.NoWrap;
                    }
                    if (aReportExportETIMS.Sections[i].Controls[i2].GetType().Name == "Label")
                    {
                        lbl = (GrapeCity.ActiveReports.SectionReportModel.Label)(aReportExportETIMS.Sections[i].Controls[i2]);
                        lbl.WrapMode = WrapMode.NoWrap;
                    }
                }


            }
            // The handler is attached before Run so it is called as each page starts.
            aReportExportETIMS.PageStart += new EventHandler(RemovePageHeader1);
            aReportExportETIMS.Run();
        }

        /// <summary>
        /// Counts pages as they start. From the second page on, Section2 is hidden. Section5 and
        /// the ReportInfo1 control in Section2 are hidden on every page.
        /// </summary>
        private void RemovePageHeader1(object sender, EventArgs e)
        {
            reportPageCount = reportPageCount + 1;

            // For example, on page 1 the count is 1 and Section2 stays visible; on page 2 the
            // count is 2 and Section2 is hidden.
            if (reportPageCount > 1)
            {
                (sender as arETIMSVendorPurch).Sections["Section2"].Visible = false;
            }
            (sender as arETIMSVendorPurch).Sections["Section5"].Visible = false;
            (sender as arETIMSVendorPurch).Sections["Section2"].Controls["ReportInfo1"].Visible = false;
        }
    }

}
