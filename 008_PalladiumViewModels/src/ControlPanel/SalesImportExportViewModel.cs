/*
 * Drives a sales import and export screen. For the chosen document kind it either fetches existing
 * documents from the database into a grid for export, or reads an Excel sheet or XML order file
 * into a grid, checks it and writes it back as new records. Setting SelectedItemType runs
 * ChangeSelectedItem, which clears the grids, enables the buttons and panels that kind uses and
 * raises the Show* flags the view uses to pick a grid. GetSalesCommand runs BindSalesData, while
 * LoadFileCommand and ImportFileCommand dispatch on the same kind to a Load* and Import* pair that
 * share one grid collection, so an import works on whatever the matching load left there. Excel
 * and XML loads rely on the view handling eventGetWorksheet, and progress is reported through the
 * two progress events and ProgressBarHelper. XML order imports build each document through a
 * SalesViewModel, while recurring invoices, standard orders and lay-bys are written through
 * SalesImportExportDB inside a TransactionScope.
 */
#region Using Directives

using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.DataFields;
using Palladium.Report.CS;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.ControlPanel;
using System.Windows.Forms;
using System.IO;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.Xml.Linq;
using DevExpress.Spreadsheet;
using Palladium.Common;
using System.Windows.Threading;
using static Palladium.Common.Shared.SystemVariables;

#endregion

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Holds one grid collection and one selected row per document kind, plus the option flags and
    /// captions the view binds to. Every stored property raises change notification through
    /// RaisePropertyChanged when set, even when the value is unchanged. The computed Show* flags
    /// have no backing field, so only the explicit raises at the end of ChangeSelectedItem tell the
    /// view they changed.
    /// </summary>
    public class SalesImportExportViewModel : BaseViewModel
    {
        /// <summary>The kinds of sales documents the screen exports or imports, in the order its list shows them (the value is the list position).</summary>
        public enum SalesType
        {
            /// <summary>
            /// SelectedItemType holds these description texts, and nearly every branch in the class
            /// compares it with CommonFunctions.GetDescription of a member, so editing a
            /// description changes what matches. Only ChangeSelectedItem uses the numbers, by
            /// switching on the selected text's position in ItemTypesList. Reordering the members
            /// or changing their values breaks that switch unless list order and values stay in
            /// step.
            /// </summary>
            [System.ComponentModel.Description("Invoices (All)")] Invoice_Sales = 0,
            [System.ComponentModel.Description("Invoices (Recurring)")] Recurring_Invoice_Sales = 1,
            [System.ComponentModel.Description("Orders (Standard Template)")] Standard_Sales_Orders = 2,
            [System.ComponentModel.Description("Lay-bys (Standard Template)")] Layby_Standard_Orders = 3,
            [System.ComponentModel.Description("Orders (Custom Template)")] Custom_Sales_Orders = 4,
            /// <summary>
            /// Loaded from an XML file by LoadSOGame and saved by ImportSOGame; both use the
            /// SOZenvafenEntities grid that the ZENVAFEN EDI orders also use.
            /// </summary>
            [System.ComponentModel.Description("Orders (Game Template)")] Game_Focus_Sales_Orders = 5,
            /// <summary>
            /// Loaded from an XML file by LoadSOZenvafen and saved by ImportSOZenvafen; this is the
            /// only kind that shows the different-price warning option.
            /// </summary>
            [System.ComponentModel.Description("Orders (ZENVAFEN EDI)")] ZENVAFEN_EDI_Sales_Orders = 6,
            /// <summary>
            /// This member and the five after it are export-only. BindSalesData fetches each of
            /// them through GetOrderDocData, and they all show in the OrderDocEntities grid.
            /// </summary>
            [System.ComponentModel.Description("Quotes (Standard Template)")] Standard_Quotes = 7,
            [System.ComponentModel.Description("Quotes (ZENVAFEN EDI)")] ZENVAFEN_EDI_Quotes = 8,
            [System.ComponentModel.Description("Tax Invoices (Temporary)")] Temporary_Tax = 9,
            [System.ComponentModel.Description("Tax Invoices (Post)")] Post_Tax = 10,
            [System.ComponentModel.Description("Orders (ZENVAFEN EDI Pre Tax)")] ZENVAFEN_EDI_SO_Pre_Tax = 11,
            [System.ComponentModel.Description("Orders (ZENVAFEN EDI Tax)")] ZENVAFEN_EDI_SO_Tax = 12
        }

        #region Declarations

        /// <summary>
        /// The single data access object for every read and write in this class; each of its calls
        /// is awaited.
        /// </summary>
        SalesImportExportDB _salesImportExportDB;
        /// <summary>
        /// Read only in the constructor, for the six inventory field captions.
        /// </summary>
        CompanyOptionsViewModel _companyOptionsViewModel;

        /// <summary>
        /// Filled once from the SalesType descriptions. ChangeSelectedItem relies on an item's
        /// position here being equal to its SalesType value.
        /// </summary>
        ObservableCollection<string> _itemTypesList;
        /// <summary>
        /// One of the ItemTypesList texts; every dispatch in the class compares against it.
        /// </summary>
        string _selectedItemType;
        string _title;

        /// <summary>
        /// Grid for Invoices (All); filled by BindSalesData and reset to null by ClearGridData.
        /// </summary>
        ObservableCollection<InvoiceDocEntity> _invoiceDocEntities;
        InvoiceDocEntity _selectedInvoiceDoc;

        /// <summary>
        /// Grid for recurring invoices. BindSalesData fills it from the database for export and
        /// LoadINRecurring fills it from a sheet for import; ImportINRecurring checks and writes
        /// these same objects.
        /// </summary>
        ObservableCollection<SalesREEntity> _inRecurringEntities;
        SalesREEntity _selectedINRecurring;
        /// <summary>
        /// Rows converted from the last recurring-invoice sheet; INRecurringEntities is built as a
        /// new collection over them.
        /// </summary>
        List<SalesREEntity> _lstExcelData;

        /// <summary>
        /// Grid shared by the six kinds BindSalesData fetches through GetOrderDocData.
        /// </summary>
        ObservableCollection<OrderDocEntity> _orderDocEntities;
        OrderDocEntity _selectedOrderDoc;

        /// <summary>
        /// Grid for standard orders and lay-bys loaded from a sheet; both ImportSOStandard and
        /// ImportLayBysStandard read it.
        /// </summary>
        ObservableCollection<OrderDocEntity> _SOStandardEntities;
        OrderDocEntity _selectedSOStandard;

        /// <summary>
        /// Grid filled by LoadSOCustom from the active worksheet.
        /// </summary>
        ObservableCollection<SOCustomEntity> _SOCustomEntities;
        SOCustomEntity _selectedSOCustom;
        /// <summary>
        /// Cells of the worksheet shown in the view. LoadSOCustom reads this right after raising
        /// eventGetWorksheet, so a handler has to assign it before that call returns.
        /// </summary>
        public Range activeRange;

        /// <summary>
        /// Grid for both XML order kinds. Unlike the other grids, ClearGridData does not reset it;
        /// only the load and import methods that use it do.
        /// </summary>
        ObservableCollection<SOZenvafenEntity> _SOZenvafenEntities;
        SOZenvafenEntity _selectedSOZenvafen;

        /// <summary>
        /// When true, LoadSOCustom replaces each sheet price with the customer's standard selling
        /// price. It is set to true on start.
        /// </summary>
        bool _isSystemPrice;
        bool _isImportPrice;
        bool _isWarnDifferentPrices;
        bool _isWarnDifferentPricesVisible;
        /// <summary>
        /// Enable flags for the export button and for the load and import buttons;
        /// ChangeSelectedItem sets them for each kind.
        /// </summary>
        bool _isEnableGetExport;
        bool _isEnableLoadImport;
        /// <summary>
        /// Visibility of the date range panel and of the price option panel, also set for each kind
        /// in ChangeSelectedItem.
        /// </summary>
        bool _showPanelDates;
        bool _showPanelPrice;
        /// <summary>
        /// These flags decide which date column BindSalesData filters on. The first true flag wins,
        /// in the order DocDate, DateEntered, Field13, and Field14 is used when none of them is
        /// set.
        /// </summary>
        bool _isDocDate;
        bool _isDateEntered;
        bool _isField13;
        bool _isField14;
        /// <summary>
        /// Set as a side effect of reading ShowQuotesAll: false for Standard_Quotes and true for
        /// every other kind.
        /// </summary>
        bool _isQuotesActive;


        /// <summary>
        /// Captions for the two optional date fields. They show these defaults until GetFieldNames
        /// replaces them with the stored values.
        /// </summary>
        string _field13 = "Field 13";
        string _field14 = "Field 14";
        /// <summary>
        /// Column captions chosen by ShowQuotesAll: Price and Total for standard quotes, Import
        /// Price and Import Total otherwise.
        /// </summary>
        string _quotesPrice;
        string _quotesTotal;

        /// <summary>
        /// Date range passed to GetInvoiceData and GetOrderDocData; the recurring-invoice fetch
        /// does not use it.
        /// </summary>
        DateTime _startDate;
        DateTime _endDate;

        /// <summary>
        /// When true, ImportSOZenvafen asks about each line whose import and system prices differ.
        /// This check takes precedence over IsImportPrice.
        /// </summary>
        bool _isWarning;

        /// <summary>
        /// Set true by BindSalesData before a fetch and by LoadFile after a load is dispatched;
        /// nothing in this class sets it false.
        /// </summary>
        bool _isVisibleSOZenvafenEntities;

        /// <summary>
        /// Captions for the six inventory optional fields. Each comes from company options, with a
        /// default name when the option text is empty.
        /// </summary>
        string _inventoryField1;
        string _inventoryField2;
        string _inventoryField3;
        string _inventoryField4;
        string _inventoryField5;
        string _inventoryField6;


        /// <summary>
        /// Header names a recurring-invoice sheet must carry, in this exact order. LoadINRecurring
        /// compares the sheet column by column and checks 47 positions.
        /// </summary>
        string[] _arrayFieldsINRecurring =
        {
            "Recurring Name", "Last Proc Date", "Customer Number", "Customer Name",
            "Sold To", "Ship To", "Reference", "SubTotal", "VAT",
            "Total", "Discount Perc", "Discount Amount", "Additional Info", "Paid By",
            "Account Number", "Notes", "Line Number", "Inventory Number", "Inventory Desc",
            "Location", "Quantity", "Unit", "PriceEaInc", "Tax Code", "LineTaxAmt",
            "LineTotInc", "LineDiscPerc", "LineDiscAmt", "Inventory Field1", "Inventory Field2",
            "Inventory Field3", "Inventory Field4", "Inventory Field5", "Inventory Field6", "Line Field1",
            "Line Field2", "Line Field3", "Line Field4", "Line Field5", "Line Field6",
            "Line Field7", "Line Field8", "Line Field9", "Line Field10", "Line Field11",
            "Line Field12", "Sales Name"
        };

        /// <summary>
        /// Alternative headers for the same 47 positions. Before comparing, LoadINRecurring renames
        /// a column carrying one of these to the matching entry in the list above, so sheets with
        /// either header set load.
        /// </summary>
        string[] _arrayFieldsInvRecusingOld =
        {
            "strREName", "dteLastProcDate", "strCustAcct", "strCustName","strSoldTo", "strShipTo", "strReference", "decSubTotal", "decVAT", "decTotal", 
            "decDiscPerc", "decDiscAmt", "strAddInfo", "strPaidBy", "intAccount", "strNotes", "intLineNo", "strPartNumber", "strPartDesc", "strLocation", "decQty", 
            "strUnit", "decPriceEaInc", "strTaxCode", "decLineTaxAmt", "decLineTotInc", "decLineDiscPerc", "decLineDiscAmt", "strInvField1", "strInvField2", "strInvField3",
            "strInvField4", "strInvField5", "strInvField6", "strLineField1", "strLineField2", "strLineField3", "strLineField4", "strLineField5", "strLineField6", 
            "strLineField7", "strLineField8", "strLineField9", "strLineField10", "strLineField11", "strLineField12", "strSalesName"
        };

        /// <summary>
        /// Header names a standard order or lay-by sheet must carry, position by position. The list
        /// holds 80 entries, and LoadSOStandard stops checking after 79 of them.
        /// </summary>
        string[] _arrayFieldsSOStandard =
        {
            "Document Number", "Customer Number", "Journal Date", "Reference", "Additional Info",
            "Is Cleared", "Is Foreign", "Currency Code", "SubTotal", "VAT", "Total",
            "Subtotal Foreign", "VAT Foreign", "Total Foreign", "Exchange Rate", "Discount Percentage", "Discount Amount",
            "Discount Amount Foreign", "Field1", "Field2", "Field3", "Field4", "Field5", "Field6",
            "Field7", "Field8", "Field9", "Field10", "Field11", "Field12", "Field13",
            "Field14", "Total Weight", "Total Vol Weight", "Delivery Cost", "Delivery Cost Foreign", "strStoreNumber",
            "Line Number", "Inventory Number", "Location", "Quantity", "Unit", "Type", "Tax Code",
            "PriceEaExc", "LineTotExc", "LineTaxAmt", "PriceEaInc", "LineTotInc", "PriceEaExcF", "LineTotExcF",
            "LineTaxAmtF", "EaIncTaxF", "TotIncTaxF", "LineDiscPerc", "LineDiscAmt", "LineDiscAmtF", "Inventory Field1",
            "Inventory Field2", "Inventory Field3", "Inventory Field4", "Inventory Field5", "Inventory Field6", "Line Field1", "Line Field2",
            "Line Field3", "Line Field4", "Line Field5", "Line Field6", "Line Field7", "Line Field8", "Line Field9", "Line Field10",
            "Line Field11", "Line Field12", "Part Extended Desc", "BuyoutCost", "ItemWeight", "VolumetricWeight", "Is ContainerItem"
        };

        /// <summary>
        /// Alternative headers paired by position with the list above; LoadSOStandard renames them
        /// to it. For example, a column named strCustAcct becomes Customer Number.
        /// </summary>
        string[] _arrayFieldsSOStandardOld =
        {
            "strOrdDocID", "strCustAcct", "dteJournalDate", "strReference", "strAddInfo", "bitCleared", "bitIsForeign", "strCurrency", "decSubTotal", "decVAT", "decTotal", "decSubTotalF",
            "decVATF", "decTotalF", "decExchange", "decDiscPerc", "decDiscAmt", "decDiscAmtF", "strField1", "strField2", "strField3", "strField4", "strField5", "strField6", "strField7",
            "strField8", "strField9", "strField10", "strField11", "strField12", "dteField13", "dteField14", "decTotalWeight", "decTotalVolWeight", "decDeliveryCost", "decDeliveryCostF", "strStoreNumber",
            "intLineNo", "strPartNumber", "strLocation", "decQty", "strUnit", "intType", "strTaxCode", "decPriceEaExc", "decLineTotExc", "decLineTaxAmt", "decPriceEaInc", "decLineTotInc",
            "decPriceEaExcF", "decLineTotExcF", "decLineTaxAmtF", "decEaIncTaxF", "decTotIncTaxF", "decLineDiscPerc", "decLineDiscAmt", "decLineDiscAmtF", "strInvField1", "strInvField2", "strInvField3",
            "strInvField4", "strInvField5", "strInvField6", "strLineField1", "strLineField2", "strLineField3", "strLineField4", "strLineField5", "strLineField6", "strLineField7", "strLineField8", "strLineField9",
            "strLineField10", "strLineField11", "strLineField12", "strPartExtendedDesc", "decBuyoutCost", "decItemWeight", "decVolumetricWeight", "bitContainerItem"
        };

        #endregion

        #region Events

        /// <summary>
        /// Raised with the chosen file path by the three file loaders before they read anything, so
        /// the view can show the file's worksheet. LoadSOCustom depends on the handler setting
        /// activeRange.
        /// </summary>
        public event dlgtGetWorksheet eventGetWorksheet;
        public delegate void dlgtGetWorksheet(string file);

        /// <summary>
        /// Progress text for BindSalesData: one call per fetched row, then a final call with an
        /// empty string.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;
        /// <summary>
        /// Raised once per fetch to open the progress display, always on the UI dispatcher thread.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        public delegate void DlgtOpenProgressStatus();
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        #endregion

        #region Commands

        /// <summary>
        /// Commands bound by the view. The constructor wires each one to a single method that
        /// dispatches on SelectedItemType.
        /// </summary>
        public RelayCommand GetSalesCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        #endregion

        #region Properties

        /// <summary>
        /// Start of the range BindSalesData filters on; set on start to one month before the
        /// session date.
        /// </summary>
        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public DateTime EndDate
        {
            get { return _endDate; }
            set
            {
                _endDate = value;
                RaisePropertyChanged(() => EndDate);
            }
        }
        
        /// <summary>
        /// Caption for optional date field 13, as read by GetFieldNames.
        /// </summary>
        public string Field13
        {
            get { return _field13; }
            set
            {
                _field13 = value;
                RaisePropertyChanged(() => Field13);
            }
        }

        public string Field14
        {
            get { return _field14; }
            set
            {
                _field14 = value;
                RaisePropertyChanged(() => Field14);
            }
        }

        /// <summary>
        /// Enables the fetch button. It is true for every kind except the five order kinds.
        /// </summary>
        public bool IsEnableGetExport
        {
            get { return _isEnableGetExport; }
            set
            {
                _isEnableGetExport = value;
                RaisePropertyChanged(() => IsEnableGetExport);
            }
        }

        /// <summary>
        /// Enables the load and import buttons. It is true for the five order kinds and for
        /// recurring invoices.
        /// </summary>
        public bool IsEnableLoadImport
        {
            get { return _isEnableLoadImport; }
            set
            {
                _isEnableLoadImport = value;
                RaisePropertyChanged(() => IsEnableLoadImport);
            }
        }

        /// <summary>
        /// Shown for all invoices, quotes and the tax invoice kinds, which are the kinds that use
        /// StartDate and EndDate.
        /// </summary>
        public bool ShowPanelDates
        {
            get { return _showPanelDates; }
            set
            {
                _showPanelDates = value;
                RaisePropertyChanged(() => ShowPanelDates);
            }
        }

        /// <summary>
        /// Shown only for custom and ZENVAFEN EDI orders.
        /// </summary>
        public bool ShowPanelPrice
        {
            get { return _showPanelPrice; }
            set
            {
                _showPanelPrice = value;
                RaisePropertyChanged(() => ShowPanelPrice);
            }
        }

        /// <summary>
        /// Computed on every read, so the view learns of changes only through ChangeSelectedItem's
        /// raises. RemoveItem also tests these flags to choose which grid to remove from.
        /// </summary>
        public bool ShowInvoices
        {
            get
            {
                return SelectedItemType == CommonFunctions.GetDescription(SalesType.Invoice_Sales);
            }
        }

        public bool ShowInvoiceRecurring
        {
            get
            {
                return SelectedItemType == CommonFunctions.GetDescription(SalesType.Recurring_Invoice_Sales);
            }
        }

        /// <summary>
        /// Standard orders and lay-bys share the SOStandardEntities grid, so both kinds show that
        /// same grid.
        /// </summary>
        public bool ShowOrdersStandard
        {
            get
            {
                return SelectedItemType == CommonFunctions.GetDescription(SalesType.Standard_Sales_Orders) ||
                    SelectedItemType == CommonFunctions.GetDescription(SalesType.Layby_Standard_Orders);
            }
        }

        public bool ShowOrdersCustom
        {
            get
            {
                return SelectedItemType == CommonFunctions.GetDescription(SalesType.Custom_Sales_Orders);
            }
        }

        /// <summary>
        /// Has side effects on every read: it sets IsQuotesActive and the two caption properties
        /// before returning. It returns true only for Standard_Quotes or ZENVAFEN_EDI_Quotes; for
        /// any other kind the captions become Import Price and Import Total.
        /// </summary>
        public bool ShowQuotesAll
        {
            get
            {
                if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Standard_Quotes))
                {
                    IsQuotesActive = false;
                    QuotesPrice = "Price";
                    QuotesTotal = "Total";

                    return
                        SelectedItemType == CommonFunctions.GetDescription(SalesType.Standard_Quotes);
                }
                else
                {
                    IsQuotesActive = true;
                    QuotesPrice = "Import Price";
                    QuotesTotal = "Import Total";

                    return
                        SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_Quotes);
                }
            }
        }

        /// <summary>
        /// True for the six kinds BindSalesData fetches through GetOrderDocData; all of them show
        /// OrderDocEntities.
        /// </summary>
        public bool ShowOrderDocs
        {
            get
            {
                return SelectedItemType == CommonFunctions.GetDescription(SalesType.Temporary_Tax) ||
                    SelectedItemType == CommonFunctions.GetDescription(SalesType.Post_Tax) ||
                    SelectedItemType == CommonFunctions.GetDescription(SalesType.Standard_Quotes) ||
                    SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_Quotes) ||
                    SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_SO_Pre_Tax) ||
                    SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_SO_Tax);
            }
        }

        /// <summary>
        /// LoadSOCustom reads this flag. ImportSOZenvafen does not read it: it checks IsWarning,
        /// then IsImportPrice, and uses the system price when both are false.
        /// </summary>
        public bool IsSystemPrice
        {
            get
            {
                return _isSystemPrice;
            }
            set
            {
                _isSystemPrice = value;
                RaisePropertyChanged(() => IsSystemPrice);
            }
        }

        /// <summary>
        /// Read by ImportSOZenvafen when IsWarning is false: true takes the file's price, false
        /// takes the system price.
        /// </summary>
        public bool IsImportPrice
        {
            get
            {
                return _isImportPrice;
            }
            set
            {
                _isImportPrice = value;
                RaisePropertyChanged(() => IsImportPrice);
            }
        }

        /// <summary>
        /// Its option is shown or hidden through IsWarnDifferentPricesVisible, which
        /// ChangeSelectedItem sets true only for ZENVAFEN EDI orders. The import itself reads
        /// IsWarning.
        /// </summary>
        public bool IsWarnDifferentPrices
        {
            get
            {
                return _isWarnDifferentPrices;
            }
            set
            {
                _isWarnDifferentPrices = value;
                RaisePropertyChanged(() => IsWarnDifferentPrices);
            }
        }

        public bool IsWarnDifferentPricesVisible
        {
            get
            {
                return _isWarnDifferentPricesVisible;
            }
            set
            {
                _isWarnDifferentPricesVisible = value;
                RaisePropertyChanged(() => IsWarnDifferentPricesVisible);
            }
        }

        /// <summary>
        /// Each of the four date-basis setters clears the grids after notifying. Rows fetched under
        /// one date column are dropped as soon as the basis changes and must be fetched again.
        /// </summary>
        public bool IsDocDate
        {
            get { return _isDocDate; }
            set
            {
                _isDocDate = value;
                RaisePropertyChanged(() => IsDocDate);
                ClearGridData();
            }
        }

        public bool IsDateEntered
        {
            get { return _isDateEntered; }
            set
            {
                _isDateEntered = value;
                RaisePropertyChanged(() => IsDateEntered);
                ClearGridData();
            }
        }

        public bool IsField13
        {
            get { return _isField13; }
            set
            {
                _isField13 = value;
                RaisePropertyChanged(() => IsField13);
                ClearGridData();
            }
        }

        public bool IsField14
        {
            get { return _isField14; }
            set
            {
                _isField14 = value;
                RaisePropertyChanged(() => IsField14);
                ClearGridData();
            }
        }

        public ObservableCollection<string> ItemTypesList
        {
            get
            {
                return _itemTypesList;
            }
            set
            {
                _itemTypesList = value;
                RaisePropertyChanged(() => ItemTypesList);
            }
        }

        /// <summary>
        /// Setting this runs ChangeSelectedItem, which looks the text up in ItemTypesList, so the
        /// list has to be assigned first, as GetItemTypesList does.
        /// </summary>
        public string SelectedItemType
        {
            get
            {
                return _selectedItemType;
            }
            set
            {
                _selectedItemType = value;
                RaisePropertyChanged(() => SelectedItemType);
                ChangeSelectedItem();
            }
        }

        /// <summary>
        /// Built in ChangeSelectedItem from the ImportSalesTitle format and the selected kind's
        /// text.
        /// </summary>
        public string WindowTitle
        {
            get
            {
                return _title;
            }
            set
            {
                _title = value;
                RaisePropertyChanged(() => WindowTitle);
            }
        }

        /// <summary>
        /// Holds database rows after a fetch or sheet rows after a load; ImportINRecurring changes
        /// these objects in place while checking them.
        /// </summary>
        public ObservableCollection<SalesREEntity> INRecurringEntities
        {
            get { return _inRecurringEntities; }
            set
            {
                _inRecurringEntities = value;
                RaisePropertyChanged(() => INRecurringEntities);
            }
        }

        public SalesREEntity SelectedINRecurring
        {
            get { return _selectedINRecurring; }
            set
            {
                _selectedINRecurring = value;
                RaisePropertyChanged(() => SelectedINRecurring);
            }
        }

        public ObservableCollection<OrderDocEntity> SOStandardEntities
        {
            get { return _SOStandardEntities; }
            set
            {
                _SOStandardEntities = value;
                RaisePropertyChanged(() => SOStandardEntities);
            }
        }

        public OrderDocEntity SelectedSOStandard
        {
            get { return _selectedSOStandard; }
            set
            {
                _selectedSOStandard = value;
                RaisePropertyChanged(() => SelectedSOStandard);
            }
        }

        public ObservableCollection<OrderDocEntity> OrderDocEntities
        {
            get { return _orderDocEntities; }
            set
            {
                _orderDocEntities = value;
                RaisePropertyChanged(() => OrderDocEntities);
            }
        }

        public OrderDocEntity SelectedOrderDoc
        {
            get { return _selectedOrderDoc; }
            set
            {
                _selectedOrderDoc = value;
                RaisePropertyChanged(() => SelectedOrderDoc);
            }
        }

        public ObservableCollection<SOCustomEntity> SOCustomEntities
        {
            get { return _SOCustomEntities; }
            set
            {
                _SOCustomEntities = value;
                RaisePropertyChanged(() => SOCustomEntities);
            }
        }

        public SOCustomEntity SelectedSOCustom
        {
            get { return _selectedSOCustom; }
            set
            {
                _selectedSOCustom = value;
                RaisePropertyChanged(() => SelectedSOCustom);
            }
        }

        public ObservableCollection<InvoiceDocEntity> InvoiceDocEntities
        {
            get { return _invoiceDocEntities; }
            set
            {
                _invoiceDocEntities = value;
                RaisePropertyChanged(() => InvoiceDocEntities);
            }
        }

        public InvoiceDocEntity SelectedInvoiceDoc
        {
            get { return _selectedInvoiceDoc; }
            set
            {
                _selectedInvoiceDoc = value;
                RaisePropertyChanged(() => SelectedInvoiceDoc);
            }
        }

        public ObservableCollection<SOZenvafenEntity> SOZenvafenEntities
        {
            get { return _SOZenvafenEntities; }
            set
            {
                _SOZenvafenEntities = value;
                RaisePropertyChanged(() => SOZenvafenEntities);
            }
        }

        public SOZenvafenEntity SelectedSOZenvafen
        {
            get { return _selectedSOZenvafen; }
            set
            {
                _selectedSOZenvafen = value;
                RaisePropertyChanged(() => SelectedSOZenvafen);
            }
        }

        /// <summary>
        /// Read by ImportSOZenvafen to decide whether differing prices need a question to the user.
        /// </summary>
        public bool IsWarning
        {
            get
            {
                return _isWarning;
            }
            set
            {
                _isWarning = value;
                RaisePropertyChanged(() => IsWarning);
            }
        }

        public bool IsQuotesActive
        {
            get
            {
                return _isQuotesActive;
            }
            set
            {
                _isQuotesActive = value;
                RaisePropertyChanged(() => IsQuotesActive);
            }
        }

        public string QuotesPrice
        {
            get
            {
                return _quotesPrice;
            }
            set
            {
                _quotesPrice = value;
                RaisePropertyChanged(() => QuotesPrice);
            }
        }

        public string QuotesTotal
        {
            get
            {
                return _quotesTotal;
            }
            set
            {
                _quotesTotal = value;
                RaisePropertyChanged(() => QuotesTotal);
            }
        }

        /// <summary>
        /// BindSalesData and LoadFile set this to true.
        /// </summary>
        public bool IsVisibleSOZenvafenEntities
        {
            get
            {
                return _isVisibleSOZenvafenEntities;
            }
            set
            {
                _isVisibleSOZenvafenEntities = value;
                RaisePropertyChanged(() => IsVisibleSOZenvafenEntities);
            }
        }

        /// <summary>
        /// The six inventory field captions are set once in the constructor and not changed
        /// afterwards.
        /// </summary>
        public string InventoryField1
        {
            get { return _inventoryField1; }
            set
            {
                _inventoryField1 = value;
                RaisePropertyChanged(() => InventoryField1);
            }
        }
        public string InventoryField2
        {
            get { return _inventoryField2; }
            set
            {
                _inventoryField2 = value;
                RaisePropertyChanged(() => InventoryField2);
            }
        }
        public string InventoryField3
        {
            get { return _inventoryField3; }
            set
            {
                _inventoryField3 = value;
                RaisePropertyChanged(() => InventoryField3);
            }
        }
        public string InventoryField4
        {
            get { return _inventoryField4; }
            set
            {
                _inventoryField4 = value;
                RaisePropertyChanged(() => InventoryField4);
            }
        }
        public string InventoryField5
        {
            get { return _inventoryField5; }
            set
            {
                _inventoryField5 = value;
                RaisePropertyChanged(() => InventoryField5);
            }
        }
        public string InventoryField6
        {
            get { return _inventoryField6; }
            set
            {
                _inventoryField6 = value;
                RaisePropertyChanged(() => InventoryField6);
            }
        }

        #endregion

        #region Constructor

        /// <summary>
        /// Builds the data access object and the company options view model, sets the captions and
        /// wires the commands. It calls LoadInitialValues last, which selects the first document
        /// kind and so triggers ChangeSelectedItem.
        /// </summary>
        public SalesImportExportViewModel()
        {
            _salesImportExportDB = new SalesImportExportDB();
            _companyOptionsViewModel = new CompanyOptionsViewModel();

            // set the company option fields names
            InventoryField1 = _companyOptionsViewModel.OptFieldsEntity.Inv1 == string.Empty ? "InvField1" : _companyOptionsViewModel.OptFieldsEntity.Inv1;
            // An option text equal to string.Empty is replaced by the default name; for example,
            // an empty Inv2 shows as InvField2. Any other value, null included, is used as it
            // stands.
            InventoryField2 = _companyOptionsViewModel.OptFieldsEntity.Inv2 == string.Empty ? "InvField2" : _companyOptionsViewModel.OptFieldsEntity.Inv2;
            InventoryField3 = _companyOptionsViewModel.OptFieldsEntity.Inv3 == string.Empty ? "InvField3" : _companyOptionsViewModel.OptFieldsEntity.Inv3;
            InventoryField4 = _companyOptionsViewModel.OptFieldsEntity.Inv4 == string.Empty ? "InvField4" : _companyOptionsViewModel.OptFieldsEntity.Inv4;
            InventoryField5 = _companyOptionsViewModel.OptFieldsEntity.Inv5 == string.Empty ? "InvField5" : _companyOptionsViewModel.OptFieldsEntity.Inv5;
            InventoryField6 = _companyOptionsViewModel.OptFieldsEntity.Inv6 == string.Empty ? "InvField6" : _companyOptionsViewModel.OptFieldsEntity.Inv6;

            //Command
            GetSalesCommand = new RelayCommand(BindSalesData);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            LoadInitialValues();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Sets the defaults in an order that matters: flags and dates first, then the field
        /// captions, and last the item list, whose first selection runs ChangeSelectedItem.
        /// </summary>
        void LoadInitialValues()
        {
            IsSystemPrice = true;
            // Setting IsDocDate also clears the grids, which are still empty at this point.
            IsDocDate = true;
            // AddMonths(-1) keeps the day of the month where the earlier month has it and uses
            // that month's last day otherwise.
            StartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1);
            EndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;

            // GetFieldNames is async void, so this call does not wait for it. The captions can
            // arrive after the item list below has been set.
            GetFieldNames();
            GetItemTypesList();
        }

        /// <summary>
        /// Reads the captions for optional date fields 13 and 14. A null result keeps the default
        /// text; otherwise the stored text is used with leading and trailing double quotes removed.
        /// Each field is fetched twice when it is not null: once for the check and once for the
        /// value.
        /// </summary>
        async void GetFieldNames()
        {
            // Receipt Field 13 (if Data Is Empty - Show Default)
            if (await _salesImportExportDB.GetFieldRecDoc13() == null)
                Field13 = "Field 13";
            else
            {
                var docField13 = await _salesImportExportDB.GetFieldRecDoc13();
                // TrimStart and TrimEnd remove every leading and trailing double quote, so a value
                // stored as the quoted text Ship Date becomes plain Ship Date.
                Field13 = docField13.TrimStart('"').TrimEnd('"');

                // set default
                if (Field13 == null)
                    Field13 = "Field 13";
            }
            
            // Receipt Field 14 (if Data Is Empty - Show Default)
            if (await _salesImportExportDB.GetFieldRecDoc14() == null)
                Field14 = "Field 14";
            else
            {
                var docField14 = await _salesImportExportDB.GetFieldRecDoc14();
                Field14 = docField14.TrimStart('"').TrimEnd('"');

                // set default
                if (Field14 == null)
                    Field14 = "Field 14";
            }
        }




        /// <summary>
        /// Fills the kind list from the SalesType descriptions, then selects Invoices (All). The
        /// assignments must stay in this order, because the selection runs ChangeSelectedItem,
        /// which looks the text up in this list.
        /// </summary>
        void GetItemTypesList() // FOR COMBOBOX
        {
            ItemTypesList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<SalesType>());
            //Selected the first item in the combo box
            SelectedItemType = CommonFunctions.GetDescription(SalesType.Invoice_Sales);
        }

        /// <summary>
        /// Resets the screen for a new kind. It drops the grids, rebuilds the title, sets the
        /// button and panel flags for that kind and raises the six Show* flags so the view can swap
        /// grids.
        /// </summary>
        void ChangeSelectedItem()
        {
            ClearGridData();
            WindowTitle = string.Format(SystemVariables.ImportSalesTitle, SelectedItemType);
            InvoiceDocEntities = null;
            IsWarnDifferentPricesVisible = false;
            // A starting value for the switch below; every branch sets it again.
            ShowPanelPrice = true;
      
            // Switches on the list position, which equals the SalesType value; for example,
            // Custom_Sales_Orders sits at position 4 and matches case 4. A text not in the list
            // gives -1 and falls into default.
            switch (ItemTypesList.IndexOf(SelectedItemType))
            {
                // The five order kinds are import-only and have no date panel. The price panel
                // shows only for custom and ZENVAFEN EDI orders, and the price warning option only
                // for ZENVAFEN EDI orders.
                case (int)SalesType.Standard_Sales_Orders:
                case (int)SalesType.Custom_Sales_Orders:
                case (int)SalesType.Game_Focus_Sales_Orders:
                case (int)SalesType.ZENVAFEN_EDI_Sales_Orders:
                case (int)SalesType.Layby_Standard_Orders:
                    {
                        IsEnableGetExport = false;
                        IsEnableLoadImport = true;
                        ShowPanelDates = false;
                        ShowPanelPrice = SelectedItemType == CommonFunctions.GetDescription(SalesType.Custom_Sales_Orders) ||
                            SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_Sales_Orders);
                        IsWarnDifferentPricesVisible = SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_Sales_Orders);
                        break;
                    }
                // Recurring invoices can be fetched for export and also loaded for import; they
                // have no date or price panel.
                case (int)SalesType.Recurring_Invoice_Sales:
                    {
                        IsEnableGetExport = true;
                        IsEnableLoadImport = true;
                        ShowPanelDates = false;
                        ShowPanelPrice = false;
                        break;
                    }
                // All invoices, both quote kinds, both tax invoice kinds and the ZENVAFEN EDI
                // pre-tax and tax order kinds land here. They are export-only and show the date
                // panel.
                default:
                    {
                        IsEnableGetExport = true;
                        IsEnableLoadImport = false;
                        ShowPanelDates = true;
                        ShowPanelPrice = false;
                        break;
                    }
            }

            // These properties are computed, so raising them here is what makes the view read them
            // again. When the view reads ShowQuotesAll, the quote captions and IsQuotesActive are
            // updated too.
            RaisePropertyChanged(() => ShowInvoices);
            RaisePropertyChanged(() => ShowInvoiceRecurring);
            RaisePropertyChanged(() => ShowOrdersStandard);
            RaisePropertyChanged(() => ShowOrdersCustom);
            RaisePropertyChanged(() => ShowQuotesAll);
            RaisePropertyChanged(() => ShowOrderDocs);
        }

        /// <summary>
        /// Sets five of the grids to null; SOZenvafenEntities is left as it is.
        /// </summary>
        void ClearGridData()
        {
            InvoiceDocEntities = null;
            INRecurringEntities = null;
            OrderDocEntities = null;
            SOStandardEntities = null;
            SOCustomEntities = null;
        }

        /// <summary>
        /// Fetches the documents of the selected kind for export on a worker task and hands them to
        /// the matching grid. Recurring invoices are read without dates, all invoices through
        /// GetInvoiceData, and the six order-document kinds through GetOrderDocData with a flag and
        /// number pair. After a fetch it opens the progress display on the UI thread and reports
        /// one status line per row before assigning the grid.
        /// </summary>
        async void BindSalesData()
        {
            try
            {
                IsVisibleSOZenvafenEntities = true;

                // For example, with IsDocDate and IsDateEntered false and IsField13 true, the
                // filter uses dteField13. With all four flags false it still filters on
                // dteField14.
                string filterDateFieldName = IsDocDate ? "dteJournalDate" : (IsDateEntered ? "dteSystemDate" : (IsField13 ? "dteField13" : "dteField14"));
                // Task.Run with an async lambda returns a task for the lambda's whole body. This
                // await therefore lasts until the grid has been assigned, and exceptions thrown
                // inside reach the catch below.
                await Task.Run(async () =>
                {
                    ObservableCollection<OrderDocEntity> orderDocEntities = new ObservableCollection<OrderDocEntity>();
                    if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Recurring_Invoice_Sales))
                    {
                        // Recurring templates are fetched without the date range or date field.
                        ObservableCollection<SalesREEntity> obsSalesRecIn = new ObservableCollection<SalesREEntity>(
                            await _salesImportExportDB.GetInvoiceRecurring());

                        // The body runs on a thread-pool thread, so the open event is sent through
                        // Dispatcher.Invoke, which blocks until the handler has run. CheckAccess
                        // covers a call that is already on the UI thread.
                        if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                            EvenOpenProgressStatus();
                        else
                            System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)(() =>
                            {
                                EvenOpenProgressStatus();
                            }));

                        // Progress is reported after the data has already loaded, sleeping 1 ms
                        // per row; for example, 2000 rows add at least two seconds before the grid
                        // is assigned. The status shows i running from 0 to count - 1 against the
                        // count.
                        for (int i = 0; i < obsSalesRecIn.Count; i++)
                        {
                            System.Threading.Thread.Sleep(1);
                            if (EventUpdateProgressStatus != null)
                                EventUpdateProgressStatus(
                                string.Format(SystemVariables.GetStatusStatic, i, obsSalesRecIn.Count()));
                        }
                        INRecurringEntities = obsSalesRecIn;
                    }
                    else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Invoice_Sales))
                    {
                        // Passes the date range and the date column chosen above.
                        ObservableCollection<InvoiceDocEntity> obsInvoiceDoc = new ObservableCollection<InvoiceDocEntity>
                            (await _salesImportExportDB.GetInvoiceData(StartDate, EndDate, filterDateFieldName));

                        if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                            EvenOpenProgressStatus();
                        else
                            System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)(() =>
                            {
                                EvenOpenProgressStatus();
                            }));

                        for (int i = 0; i < obsInvoiceDoc.Count; i++)
                        {
                            System.Threading.Thread.Sleep(1);
                            if (EventUpdateProgressStatus != null)
                                EventUpdateProgressStatus(
                                string.Format(SystemVariables.GetStatusStatic, i, obsInvoiceDoc.Count()));
                        }
                        InvoiceDocEntities = obsInvoiceDoc;
                    }
                    else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Temporary_Tax))
                    {
                        // The six order-document kinds differ only in the flag and number passed:
                        // (true,1) temporary tax, (false,1) post tax, (true,2) standard quotes,
                        // (false,2) ZENVAFEN EDI quotes, (true,3) ZENVAFEN EDI pre-tax and
                        // (false,3) ZENVAFEN EDI tax.
                        orderDocEntities = new ObservableCollection<OrderDocEntity>
                            (await _salesImportExportDB.GetOrderDocData(StartDate, EndDate, filterDateFieldName, true, 1));
                    }
                    else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Post_Tax))
                    {
                        orderDocEntities = new ObservableCollection<OrderDocEntity>
                            (await _salesImportExportDB.GetOrderDocData(StartDate, EndDate, filterDateFieldName, false, 1));
                    }
                    else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Standard_Quotes))
                    {
                        orderDocEntities = new ObservableCollection<OrderDocEntity>
                            (await _salesImportExportDB.GetOrderDocData(StartDate, EndDate, filterDateFieldName, true, 2));
                    }
                    else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_Quotes))
                    {
                        orderDocEntities = new ObservableCollection<OrderDocEntity>
                            (await _salesImportExportDB.GetOrderDocData(StartDate, EndDate, filterDateFieldName, false, 2));
                    }
                    else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_SO_Pre_Tax))
                    {
                        orderDocEntities = new ObservableCollection<OrderDocEntity>
                            (await _salesImportExportDB.GetOrderDocData(StartDate, EndDate, filterDateFieldName, true, 3));
                    }
                    else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_SO_Tax))
                    {
                        orderDocEntities = new ObservableCollection<OrderDocEntity>
                            (await _salesImportExportDB.GetOrderDocData(StartDate, EndDate, filterDateFieldName, false, 3));
                    }

                    // The same six kinds share one progress loop and the OrderDocEntities grid.
                    // For any other kind, the empty collection made at the start of the task is
                    // not used.
                    if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Temporary_Tax) ||
                        SelectedItemType == CommonFunctions.GetDescription(SalesType.Post_Tax) ||
                        SelectedItemType == CommonFunctions.GetDescription(SalesType.Standard_Quotes) ||
                        SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_Quotes) ||
                        SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_SO_Pre_Tax) ||
                        SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_SO_Tax))
                    {
                        if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                            EvenOpenProgressStatus();
                        else
                            System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)(() =>
                            {
                                EvenOpenProgressStatus();
                            }));

                        for (int i = 0; i < orderDocEntities.Count; i++)
                        {
                            System.Threading.Thread.Sleep(1);
                            if (EventUpdateProgressStatus != null)
                                EventUpdateProgressStatus(
                                    string.Format(SystemVariables.GetStatusStatic, i, orderDocEntities.Count()));
                        }
                        OrderDocEntities = orderDocEntities;
                    }
                });
            }
            catch (Exception ex)
            {
                // A failure before the assignment leaves the grid as it was.
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Sends an empty status text whether the fetch succeeded or failed.
                if (EventUpdateProgressStatus != null)
                    EventUpdateProgressStatus(string.Empty);
            }
        }

        /// <summary>
        /// Loads an import file for the selected kind. The custom, Game and ZENVAFEN EDI order
        /// kinds open their own file dialog; recurring invoices and standard orders or lay-bys take
        /// a DataTable from CommonFunctions.GetDataTableFromExcel. The three loaders with their own
        /// dialog are async void, so this catch only sees what they throw before their first await.
        /// LoadSOGame and LoadSOZenvafen catch their own errors.
        /// </summary>
        void LoadFile()
        {
            try
            {
                if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Custom_Sales_Orders))
                    LoadSOCustom();
                else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Game_Focus_Sales_Orders))
                    LoadSOGame();
                else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_Sales_Orders))
                    LoadSOZenvafen();
                else
                {
                    var dt = CommonFunctions.GetDataTableFromExcel();
                    // A null table loads nothing. Any other kind that reaches this branch ignores
                    // the table.
                    if (dt != null)
                    {
                        if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Recurring_Invoice_Sales))
                            LoadINRecurring(dt);
                        else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Standard_Sales_Orders) ||
                                 SelectedItemType == CommonFunctions.GetDescription(SalesType.Layby_Standard_Orders))
                            LoadSOStandard(dt);
                    }
                }
                IsVisibleSOZenvafenEntities = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Writes the loaded grid for the selected kind, so it is meant to run after the matching
        /// Load* has filled that grid. ImportINRecurring, the two standard-template imports and
        /// both XML imports are async void: this catch sees only what they throw before their first
        /// await, and each has its own catch.
        /// </summary>
        void ImportFile()
        {
            try
            {
                if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Recurring_Invoice_Sales))
                    ImportINRecurring();
                else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Standard_Sales_Orders))
                    ImportSOStandard();
                else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Layby_Standard_Orders))
                    ImportLayBysStandard();
                else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Custom_Sales_Orders))
                    ImportSOCustom();
                else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.Game_Focus_Sales_Orders))
                    ImportSOGame();
                else if (SelectedItemType == CommonFunctions.GetDescription(SalesType.ZENVAFEN_EDI_Sales_Orders))
                    ImportSOZenvafen();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Checks the sheet's headers by position and converts its rows into recurring-invoice
        /// entities for the grid. For each column index it first renames a column carrying the
        /// alternative header for that index, then requires the column at that index to have the
        /// expected header. The first mismatch throws ImportArgumentException naming the missing
        /// column.
        /// </summary>
        void LoadINRecurring(DataTable dt)
        {
            int counter = 0;
            foreach (DataColumn dc in dt.Columns)
            {
                try
                {
                    // The DataColumnCollection string indexer returns null for an unknown name, so
                    // a sheet without the alternative header throws here and the empty catch
                    // leaves the columns as they are. For example, at index 2 a column headed
                    // strCustAcct becomes Customer Number.
                    dt.Columns[_arrayFieldsInvRecusingOld[counter]].ColumnName = _arrayFieldsINRecurring[counter];
                }
                catch (Exception)
                {
                }

                // The check is positional. A sheet whose third column is Customer Name fails at
                // index 2 and reports the customer number column as missing, even if that column
                // exists elsewhere.
                if (string.CompareOrdinal(_arrayFieldsINRecurring[counter], dc.ToString()) != 0)
                {
                    // Some expected names are reported under a friendlier caption; for example,
                    // PriceEaInc is reported as Line - Price Each Incl. The customer captions use
                    // PL_NameCustomer.
                    switch (_arrayFieldsINRecurring[counter])
                    {
                        case "Customer Number":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, PL_NameCustomer + " Number"));
                        case "Customer Name":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, PL_NameCustomer + " Name"));
                        case "Paid By":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Payment Term"));
                        case "PriceEaInc":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Price Each Incl"));
                        case "LineTaxAmt":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - VAT"));
                        case "LineTotInc":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Total Incl"));
                        case "LineDiscPerc":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Discount Percentage"));
                        case "LineDiscAmt":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Discount Amount"));
                        default:
                            if (_arrayFieldsINRecurring[counter].Contains("InvField"))
                                throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFieldsINRecurring[counter].Replace("InvField", "Inventory Field")));
                            if (_arrayFieldsINRecurring[counter].Contains("LineField"))
                                throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFieldsINRecurring[counter].Replace("LineField", "Line Optional Field")));
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFieldsINRecurring[counter]));
                    }
                }
                // Stops after the 47 listed positions, so extra columns after them are not
                // checked. A sheet with fewer columns ends the loop early, without reaching the
                // later names.
                if (++counter == 47)
                    break;
            }

            // Rows are converted only after every checked header matched, so a failing sheet
            // leaves the previous grid in place.
            _lstExcelData = CommonFunctions.ConvertTo<SalesREEntity>(dt, false, false);
            INRecurringEntities = new ObservableCollection<SalesREEntity>(_lstExcelData);
        }

        /// <summary>
        /// Imports the recurring-invoice grid after a Yes/No confirmation. CheckINRecurring checks
        /// and fills in every row first; only then are the rows written one by one inside a single
        /// TransactionScope. An empty or null grid does nothing.
        /// </summary>
        async void ImportINRecurring()
        {
            try
            {
                int importResult = 0;
                if (INRecurringEntities != null && INRecurringEntities.Count > 0)
                {
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                        return;

                    // A failed check throws from here, before the progress bar opens and before
                    // any write.
                    await CheckINRecurring();
                    ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName,
                        string.Format(SystemVariables.ImportStatusStatic, INRecurringEntities.Count));
                    // Complete is reached only after every row has been written. An exception
                    // skips it, and disposing the scope then rolls back the work enlisted in it.
                    using (TransactionScope tranScope = new TransactionScope())
                    {
                        foreach (SalesREEntity salesRE in INRecurringEntities)
                        {
                            // Counted before the write and shown after it, so once the third of
                            // ten rows is written the status reads 3 of 10.
                            importResult++;

                            await _salesImportExportDB.ImportInvoiceRecurring(salesRE);
                            ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName,
                                string.Format(SystemVariables.ImportStatus, importResult, INRecurringEntities.Count));
                        }
                        tranScope.Complete();
                    }
                    ProgressBarHelper.CloseProgressBar();
                    System.Windows.Forms.MessageBox.Show(SystemVariables.ImportSuccessful, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                // Closes the progress bar on any failure, including one thrown by CheckINRecurring
                // before the bar was opened.
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Checks every recurring-invoice row in grid order and fixes the rows up in place before
        /// ImportINRecurring writes them. Reference lists are loaded once up front. Each row is
        /// then checked for required values, length limits and existence against those lists, and
        /// some values are filled in or have their sign changed. The first failing row throws
        /// InvalidUserOperationException with its 1-based row number; rows before it keep the
        /// changes already made.
        /// </summary>
        async Task CheckINRecurring()
        {
            // Multiplier used to flip a value's sign.
            int arithmeticOperator = -1;

            try
            {
                // Name of the previous row's template; the line counter restarts whenever it
                // changes.
                string strREName = "";
                int intLineNo = 1;
                bool isTaxSetup = true;
                int itemIndex = 0;

                // Loaded once, so the per-row lookups below run against lists held in memory.
                var lstCustomer = new List<CustomerEntity>(await _salesImportExportDB.GetAllCustomer());
                var lstTenderType = new List<TenderTypesEntity>(await _salesImportExportDB.GetAllTenderType());
                var lstInventory = new List<InvEntity>(await _salesImportExportDB.GetAllInventory());
                var lstInvLocation = new List<InvLocEntity>(await _salesImportExportDB.GetAllInvLocation());
                var lstTaxCodeEntity = new List<TaxCodeEntity>(await _salesImportExportDB.GetAllTaxCodes());
                var lstSalesPerson = new List<SalesPersonEntity>(await _salesImportExportDB.GetAllSalesPerson());

                foreach (SalesREEntity salesRE in INRecurringEntities)
                {
                    itemIndex++;

                    #region Invoice tab
                    //**************** Invoice Tab
                    if (String.IsNullOrEmpty(salesRE.RecurringName))
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Recurring Name Is Required.", itemIndex));

                    // The template name is required and may hold at most 50 characters.
                    if (salesRE.RecurringName.Length > 50)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Recurring Name Is 50.", itemIndex));

                    // Line numbers count runs of the same name in grid order. Names A, A, B, A
                    // give line numbers 1, 2, 1, 1, because only consecutive rows are compared.
                    if (strREName.CompareTo(salesRE.RecurringName) != 0)
                    {
                        strREName = salesRE.RecurringName;
                        intLineNo = 1;
                    }
                    else
                        intLineNo += 1;

                    // The customer number is required and may hold at most 50 characters.
                    if (String.IsNullOrEmpty(salesRE.CustomerNumber))
                        throw new InvalidUserOperationException(string.Format("Line: {0}: {1} Number Is Required.", itemIndex, PL_NameCustomer));

                    if (salesRE.CustomerNumber.Length > 50)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of {1} Number Is 50.", itemIndex, PL_NameCustomer));

                    // The Customer Number cell is matched against each customer's CustomerName.
                    // The matching entry's Description then fills CustomerName, replacing whatever
                    // the sheet had.
                    if (lstCustomer.Where(c => c.CustomerName == salesRE.CustomerNumber).FirstOrDefault() == null)
                    {
                        throw new InvalidUserOperationException(string.Format("Line: {0}: {1} Number Doesn't Exist ({2})", itemIndex, PL_NameCustomer, salesRE.CustomerNumber));
                    }

                    salesRE.CustomerName = lstCustomer.Where(c => c.CustomerName == salesRE.CustomerNumber).FirstOrDefault().Description;

                    // Sold To and Ship To are both required, with at most 500 characters each.
                    if (String.IsNullOrEmpty(salesRE.SoldTo))
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Sold To Is Required.", itemIndex));

                    if (salesRE.SoldTo.Length > 500)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Sold To Is 500.", itemIndex));

                    if (String.IsNullOrEmpty(salesRE.ShipTo))
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Ship To Is Required.", itemIndex));

                    if (salesRE.ShipTo.Length > 500)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Ship To Is 500.", itemIndex));

                    // Optional text fields all follow one rule: null becomes an empty string, and
                    // anything else must fit its length limit.
                    if (salesRE.Reference == null)
                        salesRE.Reference = string.Empty;
                    else
                    {
                        if (salesRE.Reference.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Reference Is 50.", itemIndex));
                    }

                    decimal rUnsignsed = 0;

                    // check if sub total is blank
                    if (salesRE.SubTotal == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Sub Total Is Required.", itemIndex));

                    // Totals are required: a null SubTotal, VAT or Total stops the check with the
                    // row number.
                    if (salesRE.VAT == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: VAT Amount Is Required.", itemIndex));

                    if (isTaxSetup)
                    {
                        if ((rUnsignsed < 0 && salesRE.VAT > 0) || (rUnsignsed > 0 && salesRE.VAT < 0))
                            salesRE.VAT *= arithmeticOperator;
                    }

                    if (salesRE.Total == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Total Amount Is Required.", itemIndex));

                    if ((rUnsignsed < 0 && salesRE.Total > 0) || (rUnsignsed > 0 && salesRE.Total < 0))
                        salesRE.Total *= arithmeticOperator;

                    if (salesRE.DiscountPerc == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Discount Percentage Is Required.", itemIndex));

                    // A negative discount percentage is made positive, so -5 becomes 5. The same
                    // rule applies to PriceEaInc and LineDiscPerc below.
                    if (salesRE.DiscountPerc < 0)
                        salesRE.DiscountPerc *= arithmeticOperator;

                    // Discount amount is required even when it is zero.
                    if (salesRE.DiscountAmount == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Discount Amount Is Required.", itemIndex));

                    if ((rUnsignsed < 0 && salesRE.DiscountAmount < 0) || (rUnsignsed > 0 && salesRE.DiscountAmount > 0))
                        salesRE.DiscountAmount *= arithmeticOperator;

                    if (salesRE.AdditionalInfo == null)
                        salesRE.AdditionalInfo = string.Empty;
                    else
                    {
                        if (salesRE.AdditionalInfo.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Additional Information Is 50.", itemIndex));
                    }

                    // Paid By is required, may hold at most 20 characters and must equal a tender
                    // type Name. That tender type's GLNumber then becomes the row's AccountNumber.
                    if (salesRE.PaidBy == null)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Paid By Is Required.", itemIndex));

                    if (salesRE.PaidBy.Length > 20)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Paid By Is 20.", itemIndex));

                    if (lstTenderType.Where(t => t.Name == salesRE.PaidBy).FirstOrDefault() == null)
                    {
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Paid By Doesn't Exist ({1})", itemIndex, salesRE.PaidBy));
                    }

                    salesRE.AccountNumber = lstTenderType.Where(t => t.Name == salesRE.PaidBy).FirstOrDefault().GLNumber;

                    if (salesRE.Notes == null)
                        salesRE.Notes = string.Empty;
                    else
                    {
                        if (salesRE.Notes.Length > 500)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Notes Is 500.", itemIndex));
                    }

                    #endregion

                    #region Line Details tab
                    //**************** Line Details Tab **************

                    salesRE.LineNumber = intLineNo;

                    // The part number is required, may hold at most 20 characters and must exist
                    // in inventory. Its SellUnit replaces the row's Unit.
                    if (String.IsNullOrEmpty(salesRE.InventoryNumber))
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Part Number Is Required.", itemIndex));

                    if (salesRE.InventoryNumber.Length > 20)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Part Number Is 20.", itemIndex));

                    if (lstInventory.Where(j => j.PartNumber == salesRE.InventoryNumber).FirstOrDefault() == null)
                    {
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Part Number Doesn't Exist ({1})", itemIndex, salesRE.InventoryNumber));
                    }

                    salesRE.Unit = lstInventory.Where(j => j.PartNumber == salesRE.InventoryNumber).FirstOrDefault().SellUnit;

                    // Location must hold 1 to 10 characters and match an inventory location name.
                    if (String.IsNullOrEmpty(salesRE.Location))
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Location Is Required.", itemIndex));

                    if (salesRE.Location.Length > 10)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Location Is 10.", itemIndex));

                    if (lstInvLocation.Where(l => l.LocName == salesRE.Location).FirstOrDefault() == null)
                    {
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Location Doesn't Exist ({1})", itemIndex, salesRE.Location));
                    }

                    // Quantity is required because its sign decides the signs of the line amounts
                    // below.
                    if (salesRE.Quantity == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Quantity Is Required.", itemIndex));

                    if (salesRE.PriceEaInc == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Price Each Inclusive Is Required.", itemIndex));

                    if (salesRE.PriceEaInc < 0)
                        salesRE.PriceEaInc *= arithmeticOperator;

                    if (salesRE.TaxCode == null)
                        throw new InvalidUserOperationException(string.Format("Line: {0}: Tax Code Is Required.", itemIndex));

                    // The tax code must be non-empty, may hold at most 2 characters and must match
                    // a known tax code.
                    if (isTaxSetup)
                    {
                        if (String.IsNullOrEmpty(salesRE.TaxCode))
                            throw new InvalidUserOperationException(string.Format("Line: {0}: Tax Code Is Required.", itemIndex));

                        if (salesRE.TaxCode.Length > 2)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Tax Code Is 2.", itemIndex));
                        
                        if (lstTaxCodeEntity.Where(t => t.TaxCode == salesRE.TaxCode).FirstOrDefault() == null)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: Tax Code Doesn't Exist ({1})", itemIndex, salesRE.TaxCode));
                    }
                    else
                        salesRE.TaxCode = "";

                    if (salesRE.LineTaxAmt == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Line Tax Amount Is Required.", itemIndex));

                    // Gives the line tax the sign of the quantity: quantity -2 with tax 3.50
                    // becomes -3.50. A zero quantity or zero tax leaves it unchanged.
                    if (isTaxSetup)
                    {
                        if ((salesRE.Quantity < 0
                                && salesRE.LineTaxAmt > 0)
                                || (salesRE.Quantity > 0 && salesRE.LineTaxAmt < 0))
                            salesRE.LineTaxAmt *= arithmeticOperator;
                    }

                    if (salesRE.LineTotInc == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Line Total Inclusive Is Required.", itemIndex));

                    // The same rule applies to the line total: quantity 4 with a total of -40
                    // becomes 40.
                    if ((salesRE.Quantity < 0
                        && salesRE.LineTotInc > 0)
                        || (salesRE.Quantity > 0 && salesRE.LineTotInc < 0))
                        salesRE.LineTotInc *= arithmeticOperator;

                    if (salesRE.LineDiscPerc == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Line Discount Percentage Is Required.", itemIndex));

                    if (salesRE.LineDiscPerc < 0)
                        salesRE.LineDiscPerc *= arithmeticOperator;

                    if (salesRE.LineDiscAmt == null)
                        throw new InvalidUserOperationException(String.Format("Line {0}: Line Discount Amount Is Required.", itemIndex));

                    // The line discount amount takes the opposite sign to the quantity. Quantity 2
                    // with a discount of 10 gives -10, and quantity -2 with a discount of -10
                    // gives 10; a zero on either side leaves it alone.
                    if ((salesRE.Quantity < 0
                        && salesRE.LineDiscAmt < 0)
                        || (salesRE.Quantity > 0 && salesRE.LineDiscAmt > 0))
                        salesRE.LineDiscAmt *= arithmeticOperator;

                    #endregion

                    #region Optional Fields tab
                    //**************** Optional Fields Tab
                    if (salesRE.InventoryField1 == null)
                        salesRE.InventoryField1 = string.Empty;
                    else
                    {
                        // Each of the six inventory fields and twelve line fields below becomes
                        // empty when null and may otherwise hold at most 50 characters.
                        if (salesRE.InventoryField1.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Invoice Optional Field (1) Is 50.", itemIndex));
                    }

                    if (salesRE.InventoryField2 == null)
                        salesRE.InventoryField2 = string.Empty;
                    else
                    {
                        if (salesRE.InventoryField2.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Invoice Optional Field (2) Is 50.", itemIndex));
                    }

                    if (salesRE.InventoryField3 == null)
                        salesRE.InventoryField3 = string.Empty;
                    else
                    {
                        if (salesRE.InventoryField3.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Invoice Optional Field (3) Is 50.", itemIndex));
                    }

                    if (salesRE.InventoryField4 == null)
                        salesRE.InventoryField4 = string.Empty;
                    else
                    {
                        if (salesRE.InventoryField4.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Invoice Optional Field (4) Is 50.", itemIndex));
                    }

                    if (salesRE.InventoryField5 == null)
                        salesRE.InventoryField5 = string.Empty;
                    else
                    {
                        if (salesRE.InventoryField5.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Invoice Optional Field (5) Is 50.", itemIndex));
                    }

                    if (salesRE.InventoryField6 == null)
                        salesRE.InventoryField6 = string.Empty;
                    else
                    {
                        if (salesRE.InventoryField6.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Invoice Optional Field (6) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField1 == null)
                        salesRE.LineField1 = string.Empty;
                    else
                    {
                        if (salesRE.LineField1.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (1) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField2 == null)
                        salesRE.LineField2 = string.Empty;
                    else
                    {
                        if (salesRE.LineField2.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (2) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField3 == null)
                        salesRE.LineField3 = string.Empty;
                    else
                    {
                        if (salesRE.LineField3.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (3) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField4 == null)
                        salesRE.LineField4 = string.Empty;
                    else
                    {
                        if (salesRE.LineField4.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (4) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField5 == null)
                        salesRE.LineField5 = string.Empty;
                    else
                    {
                        if (salesRE.LineField5.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (5) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField6 == null)
                        salesRE.LineField6 = string.Empty;
                    else
                    {
                        if (salesRE.LineField6.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (6) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField7 == null)
                        salesRE.LineField7 = string.Empty;
                    else
                    {
                        if (salesRE.LineField7.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (7) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField8 == null)
                        salesRE.LineField8 = string.Empty;
                    else
                    {
                        if (salesRE.LineField8.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (8) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField9 == null)
                        salesRE.LineField9 = string.Empty;
                    else
                    {
                        if (salesRE.LineField9.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (9) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField10 == null)
                        salesRE.LineField10 = string.Empty;
                    else
                    {
                        if (salesRE.LineField10.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (10) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField11 == null)
                        salesRE.LineField11 = string.Empty;
                    else
                    {
                        if (salesRE.LineField11.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (11) Is 50.", itemIndex));
                    }

                    if (salesRE.LineField12 == null)
                        salesRE.LineField12 = string.Empty;
                    else
                    {
                        if (salesRE.LineField12.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Line Optional Field (12) Is 50.", itemIndex));
                    }

                    // Sales name is optional, but a non-empty one must match a sales person's
                    // SalesName.
                    if (salesRE.SalesName == null)
                        salesRE.SalesName = string.Empty;
                    else
                    {
                        if (salesRE.SalesName.Length > 50)
                            throw new InvalidUserOperationException(string.Format("Line: {0}: The Maximum Length Of Sales Name Is 50.", itemIndex));

                        if (!String.IsNullOrEmpty(salesRE.SalesName))
                        {
                            if (lstSalesPerson.Where(s => s.SalesName == salesRE.SalesName).FirstOrDefault() == null)
                                throw new InvalidUserOperationException(string.Format("Line: {0}: Sales Name Doesn't Exist ({1})", itemIndex, salesRE.SalesName));
                        }
                    }
                    #endregion
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Runs the same positional header check as LoadINRecurring, against the 80-entry standard
        /// order lists. The rows are then converted into OrderDocEntity objects for the grid that
        /// standard orders and lay-bys share.
        /// </summary>
        void LoadSOStandard(DataTable dt)
        {
            int counter = 0;
            foreach (DataColumn dc in dt.Columns)
            {
                try
                {
                    // An unknown alternative name makes the indexer return null and the assignment
                    // throw, and the empty catch absorbs that.
                    dt.Columns[_arrayFieldsSOStandardOld[counter]].ColumnName = _arrayFieldsSOStandard[counter];
                }
                catch (Exception)
                {
                }

                // A mismatch throws with the expected name or its caption; for example, LineTotExc
                // is reported as Line - Total Excl.
                if (string.CompareOrdinal(_arrayFieldsSOStandard[counter], dc.ToString()) != 0)
                {
                    switch (_arrayFieldsSOStandard[counter])
                    {
                        case "Customer Number":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, PL_NameCustomer + " Number"));
                        case "PriceEaExc":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Price Each Excl"));
                        case "LineTotExc":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Total Excl"));
                        case "LineTaxAmt":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - VAT"));
                        case "PriceEaInc":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Price Each Incl"));
                        case "LineTotInc":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Total Incl"));
                        case "PriceEaExcF":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Price Each Excl Foreign"));
                        case "LineTotExcF":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Total Excl Foreign"));
                        case "LineTaxAmtF":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - VAT Foreign"));
                        case "EaIncTaxF":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Price Each Incl Foreign"));
                        case "TotIncTaxF":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Total Incl Foreign"));
                        case "LineDiscPerc":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Discount Percentage"));
                        case "LineDiscAmt":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Discount Amount"));
                        case "LineDiscAmtF":
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Line - Discount Amount Foreign"));
                        default:
                            if (_arrayFieldsSOStandard[counter].Contains("InvField"))
                                throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFieldsSOStandard[counter].Replace("InvField", "Inventory Field")));

                            if (_arrayFieldsSOStandard[counter].Contains("LineField"))
                                throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFieldsSOStandard[counter].Replace("LineField", "Line Optional Field")));

                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFieldsSOStandard[counter]));
                    }
                }
                // Only the first 79 of the 80 listed positions are checked.
                if (++counter == 79)
                    break;
            }
            SOStandardEntities = new ObservableCollection<OrderDocEntity>(CommonFunctions.ConvertTo<OrderDocEntity>(dt, true, false));
        }

        /// <summary>
        /// Writes the standard grid as lay-bys after a Yes/No confirmation. It first fills in the
        /// formatted currency texts on every row. Then, inside one TransactionScope, it sends the
        /// rows sorted by document number to ImportLayBysStandard with the user's LBNumber and
        /// name, flagging the first row of each document number. The database call returns a status
        /// text: a text containing Error stops the loop, and a final text containing error in any
        /// case is decoded into a numbered warning.
        /// </summary>
        async void ImportLayBysStandard()
        {
            try
            {
                int itemIndex = 0;
                string result = string.Empty;
                if (SOStandardEntities != null && SOStandardEntities.Count > 0)
                {

                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                        return;

                    ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName,
                        string.Format(SystemVariables.ImportStatusStatic, SOStandardEntities.Count));

                    // The formatted texts use the foreign amounts when IsForeign is set and the
                    // local ones otherwise, each formatted for the row's CurrencyCode.
                    foreach (var item in SOStandardEntities)
                    {
                        item.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.SubTotalForeign : item.SubTotal, item.CurrencyCode).ToString();
                        item.DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.DiscountAmountForeign : item.DiscountAmount, item.CurrencyCode).ToString();
                        item.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.VATForeign : item.VAT, item.CurrencyCode).ToString();
                        item.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.TotalForeign : item.Total, item.CurrencyCode).ToString();
                        item.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.DeliveryCostForeign : item.DeliveryCost, item.CurrencyCode).ToString();
                    }

                    using (TransactionScope tranScope = new TransactionScope())
                    {
                        List<OrderDocEntity> lstSOStandard = new List<OrderDocEntity>();
                        // Sorting brings the rows of one document together, and lstSOStandard
                        // remembers which numbers have already been sent. For example, rows
                        // numbered 7, 5, 7 are sent as 5 (true), 7 (true), 7 (false).
                        foreach (OrderDocEntity salesRE in SOStandardEntities.OrderBy(o => o.DocumentNumber))
                        {
                            itemIndex++;
                            // Check if sales line and its items are unique
                            if (lstSOStandard.Where(o => o.DocumentNumber == salesRE.DocumentNumber).FirstOrDefault() == null)
                            {
                                lstSOStandard.Add(salesRE);
                                result = await _salesImportExportDB.ImportLayBysStandard(salesRE, CommonProperties.PL_oCurrentUser.LBNumber, CommonProperties.PL_oCurrentUser.UserName, true);
                            }
                            else
                                result = await _salesImportExportDB.ImportLayBysStandard(salesRE, CommonProperties.PL_oCurrentUser.LBNumber, CommonProperties.PL_oCurrentUser.UserName, false);

                            // Returning here leaves the using block without calling Complete, so
                            // the work enlisted in the scope is rolled back.
                            if (result.Contains("Error"))
                            {
                                result += itemIndex;
                                return;
                            }

                            ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName,
                                string.Format(SystemVariables.ImportStatus, itemIndex, SOStandardEntities.Count));
                        }
                        tranScope.Complete();
                    }

                    // The text may arrive wrapped in double quotes, so they are trimmed before it
                    // is examined.
                    result = result.TrimStart('"');
                    result = result.TrimEnd('"');

                    if (result.ToLower().Contains("error"))
                    {
                        // Takes the number between the first space and the first colon. For the
                        // text error 547: some message, the substring starts at index 6 and is 3
                        // characters long, giving 547. Convert.ToInt16 throws if that text is not
                        // a number within Int16 range, and the catch then shows the error.
                        int errorCode = Convert.ToInt16(result.Substring(result.ToLower().IndexOf(' ') + 1, result.IndexOf(':') - result.IndexOf(' ') - 1));
                        // The message is everything from two characters after the colon, which
                        // skips the colon and one space: here, some message.
                        string errorMessage = result.Substring(result.IndexOf(':') + 2);
                        // Only codes 547 and 8152 get a warning text; any other code just closes
                        // the progress bar, with no message.
                        if (errorCode == 547)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportSalesOrderStandard547,
                                errorMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        }
                        else if (errorCode == 8152)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152,
                                errorMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        }

                        ProgressBarHelper.CloseProgressBar();
                        return;
                    }

                    ProgressBarHelper.CloseProgressBar();
                    System.Windows.Forms.MessageBox.Show(SystemVariables.ImportSuccessful, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    // On success the lay-by grid is emptied; ImportSOStandard leaves its grid
                    // filled.
                    SOStandardEntities.Clear();
                }
            }
            catch (Exception ex)
            {
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Follows the same flow as ImportLayBysStandard, but each row goes to
        /// ImportSalesOrderStandard with the user's SONumber, and the grid stays filled after
        /// success.
        /// </summary>
        async void ImportSOStandard()
        {
            try
            {
                int itemIndex = 0;
                string result = string.Empty;
                if (SOStandardEntities != null && SOStandardEntities.Count > 0)
                {

                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                        return;

                    ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName,
                        string.Format(SystemVariables.ImportStatusStatic, SOStandardEntities.Count));


                    foreach (var item in SOStandardEntities)
                    {
                        item.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.SubTotalForeign : item.SubTotal, item.CurrencyCode).ToString();
                        item.DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.DiscountAmountForeign : item.DiscountAmount, item.CurrencyCode).ToString();
                        item.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.VATForeign : item.VAT, item.CurrencyCode).ToString();
                        item.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.TotalForeign : item.Total, item.CurrencyCode).ToString();
                        item.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
                            item.IsForeign ? item.DeliveryCostForeign : item.DeliveryCost, item.CurrencyCode).ToString();
                    }

                    using (TransactionScope tranScope = new TransactionScope())
                    {
                        List<OrderDocEntity> lstSOStandard = new List<OrderDocEntity>();
                        foreach (OrderDocEntity salesRE in SOStandardEntities.OrderBy(o=>o.DocumentNumber))
                        {
                            itemIndex++;
                            // Check if sales line and its items are unique
                            if (lstSOStandard.Where(o => o.DocumentNumber == salesRE.DocumentNumber).FirstOrDefault() == null)
                            {
                                lstSOStandard.Add(salesRE);
                                result = await _salesImportExportDB.ImportSalesOrderStandard(salesRE, CommonProperties.PL_oCurrentUser.SONumber, CommonProperties.PL_oCurrentUser.UserName, true);
                            } 
                            else
                                result = await _salesImportExportDB.ImportSalesOrderStandard(salesRE, CommonProperties.PL_oCurrentUser.SONumber, CommonProperties.PL_oCurrentUser.UserName, false);

                            if (result.Contains("Error"))
                            {
                                result += itemIndex;
                                return;
                            }

                            ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName,
                                string.Format(SystemVariables.ImportStatus, itemIndex, SOStandardEntities.Count));
                        }
                        tranScope.Complete();
                    }

                    result = result.TrimStart('"');
                    result = result.TrimEnd('"');

                    if (result.ToLower().Contains("error"))
                    {
                        int errorCode = Convert.ToInt16(result.Substring(result.ToLower().IndexOf(' ') + 1, result.IndexOf(':') - result.IndexOf(' ') - 1));
                        string errorMessage = result.Substring(result.IndexOf(':') + 2);
                        if (errorCode == 547)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportSalesOrderStandard547,
                                errorMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        }
                        else if (errorCode == 8152)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152,
                                errorMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        }

                        ProgressBarHelper.CloseProgressBar();
                        return;
                    }

                    ProgressBarHelper.CloseProgressBar();
                    System.Windows.Forms.MessageBox.Show(SystemVariables.ImportSuccessful, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reads a custom order worksheet into SOCustomEntities. After a file is picked it raises
        /// eventGetWorksheet, then walks activeRange row by row. Labelled rows supply the
        /// reference, customer and remarks; a row starting with Code opens the item table, and a
        /// row reading Total followed by a space closes it. Each item gets the sheet's price or,
        /// with IsSystemPrice, the customer's standard selling price.
        /// </summary>
        async void LoadSOCustom()
        {
            OpenFileDialog fd = new OpenFileDialog()
            {
                Filter = "Excel Files|*.xls;*.xlsx;*.xlsm",
                InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            };

            // Cancelling the dialog leaves the grid unchanged.
            if (fd.ShowDialog() != DialogResult.OK)
                return;
            string file = fd.FileName;

            // Update excel worksheet tab in SalesImportExportView
            if (eventGetWorksheet != null)
                eventGetWorksheet(file);

            string refNumber = string.Empty;
            string custNumber = string.Empty;
            string custDesc = string.Empty;
            string remarks = string.Empty;
            bool isRemark = false;
            bool isFetchData = false;

            // Row count of the range the view's handler set; the loop runs from 0 up to and
            // including this value.
            int rowCount = activeRange.RowCount;
            SOCustomEntities = new ObservableCollection<SOCustomEntity>();

            for (int rCnt = 0; rCnt <= rowCount; rCnt++)
            {
                // Labels are read from column 0 and their values from column 3; for example, the
                // reference number sits in column 3 of the row labelled Reference Number:.
                if (activeRange[rCnt, 0].Value.ToString() == "Reference Number:")
                    refNumber = activeRange[rCnt, 3].Value.ToString();
                else if (activeRange[rCnt, 0].Value.ToString() == "SC Number:")
                {
                    custNumber = activeRange[rCnt, 3].Value.ToString();
                    // The full customer list is fetched each time an SC Number: row is met. An
                    // unknown customer leaves the description empty.
                    List<CustomerEntity> lstCustomer = new List<CustomerEntity>(await _salesImportExportDB.GetAllCustomer());
                    custDesc = lstCustomer.Where(c => c.CustomerName == custNumber).FirstOrDefault() == null ?
                        string.Empty : lstCustomer.Where(c => c.CustomerName == custNumber).FirstOrDefault().Description;
                }

                // The row right after Remarks: holds the remark text in column 0, and isRemark
                // carries that across one pass of the loop.
                if (isRemark)
                {
                    remarks = activeRange[rCnt, 0].Value.ToString();
                    isRemark = false;
                }
                else if (activeRange[rCnt, 0].Value.ToString() == "Remarks:")
                    isRemark = true;

                // Once the Code header row has been seen, every later row with text in column 0 is
                // an item until the Total row. The Code row itself is not read as an item, because
                // of the else below.
                if (isFetchData)
                {
                    // The match needs the trailing space exactly; a cell reading Total without it
                    // is read as an item row.
                    if (activeRange[rCnt, 0].Value.ToString() == "Total ")
                        break;

                    if (!string.IsNullOrEmpty(activeRange[rCnt, 0].Value.ToString()))
                    {
                        string partNumber = activeRange[rCnt, 0].Value.ToString() ?? string.Empty;
                        // Item columns are 0 for the part number, 1 for quantity, 3 for unit price
                        // and 4 for line total; column 2 is not read.
                        decimal qty = Convert.ToDecimal(activeRange[rCnt, 1].Value.ToObject());
                        decimal price = Convert.ToDecimal(activeRange[rCnt, 3].Value.ToObject());
                        decimal totalPrice = Convert.ToDecimal(activeRange[rCnt, 4].Value.ToObject());

                        // Get Part Description and Standard Selling Price
                        string partDesc = string.Empty;
                        decimal standardSellingPrice = 0;
                        // A failed lookup is swallowed, leaving an empty description and a
                        // standard price of 0.
                        try
                        {
                            var invPriceEntity = await _salesImportExportDB.GetStandardSP(partNumber, custNumber);
                            partDesc = invPriceEntity.PartDescription;
                            standardSellingPrice = invPriceEntity.Selling;
                        }
                        catch
                        {
                        }

                        // With the system price chosen, the sheet's price and total are replaced:
                        // quantity 3 at a standard price of 12.50 gives a total of 37.50.
                        // Otherwise both sheet values are kept.
                        if (IsSystemPrice)
                        {
                            price = standardSellingPrice;
                            totalPrice = qty * standardSellingPrice;
                        }

                        // The unit price is stored in CostPrice.
                        SOCustomEntity entity = new SOCustomEntity()
                        {
                            CustomerNumber = custNumber,
                            CustomerDescription = custDesc,
                            Reference = refNumber,
                            Remarks = remarks,
                            ItemNumber = partNumber,
                            ItemDescription = partDesc,
                            Quantity = qty,
                            CostPrice = price,
                            TotalPrice = totalPrice
                        };
                        SOCustomEntities.Add(entity);
                    }
                }
                else if (activeRange[rCnt, 0].Value.ToString() == "Code")
                    isFetchData = true;
            }
        }

        void ImportSOCustom()
        {

        }

        /// <summary>
        /// Reads a Game template XML order into SOZenvafenEntities. The file is loaded into a
        /// DataSet and only the orderLineItem table is used. The first row's values locate the
        /// columns and supply the store and PO number for every line, and each line's price is the
        /// import price looked up for the part and customer. Any failure outside the lookups clears
        /// the grid and shows the error.
        /// </summary>
        public async void LoadSOGame()
        {
            try
            {
                // Cleared before the dialog opens, so cancelling leaves the grid empty.
                SOZenvafenEntities = new ObservableCollection<SOZenvafenEntity>();

                OpenFileDialog fd = new OpenFileDialog()
                {
                    Filter = "XML Files|*.xml",
                    InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                };

                if (fd.ShowDialog() != DialogResult.OK)
                    return;
                string file = fd.FileName;

                // Update excel worksheet tab in SalesImportExportView
                if (eventGetWorksheet != null)
                    eventGetWorksheet(file);

                if (file.Length > 0)
                {
                    DataSet ds = new DataSet();
                    FileStream fileStream = new FileStream(file, FileMode.Open);
                    ds.ReadXml(fileStream);

                    // A file without an orderLineItem table makes this lookup return null and
                    // throw, which clears the grid.
                    int rowCount = ds.Tables["orderLineItem"].Rows.Count;
                    int poNumCol = -1, storeNumCol = -1, qtycol = -1, partNumCol = -1;
                    // Column indexes are found by searching the values of the first row, not the
                    // column names, for the given texts. A text that is not found leaves its index
                    // at -1.
                    for (int column = 0; column < ds.Tables["orderLineItem"].Columns.Count; column++)
                    {
                        if (ds.Tables["orderLineItem"].Rows[0][column].ToString().Contains("PONumber"))
                            poNumCol = column;
                        if (ds.Tables["orderLineItem"].Rows[0][column].ToString().Contains("StoreNumber"))
                            storeNumCol = column;
                        if (ds.Tables["orderLineItem"].Rows[0][column].ToString().Contains("QuantityConfirmed"))
                            qtycol = column;
                        if (ds.Tables["orderLineItem"].Rows[0][column].ToString().Contains("SupplierProductCode"))
                            partNumCol = column;
                    }

                    string refNumber = string.Empty;
                    string custNumber = string.Empty;
                    string storeNumber = string.Empty;
                    string storeDescription = string.Empty;
                    ObservableCollection<SOZenvafenEntity> srv;
                    DateTime transactionDate = DateTime.Now.Date;
                    DateTime confirmationDate = DateTime.Now.Date;
                    bool fetchData = true;

                    for (int row = 1; row <= rowCount; row++)
                    {
                        // Store and PO number come from the first row only and apply to every
                        // line. The store lookup sets the customer number and store description;
                        // if nothing matches, both are blank, and a failed lookup shows an error.
                        if (row == 1)
                        {
                            storeNumber = ds.Tables["orderLineItem"].Rows[row - 1][storeNumCol].ToString();
                            refNumber = ds.Tables["orderLineItem"].Rows[row - 1][poNumCol].ToString();

                            try
                            {
                                srv = new ObservableCollection<SOZenvafenEntity>(
                                        await _salesImportExportDB.GetStoreInfo(storeNumber));
                                if (srv.Count() > 0)
                                {
                                    custNumber = srv[0].CustomerName;
                                    storeDescription = srv[0].LocationName;
                                }
                                else
                                {
                                    custNumber = string.Empty;
                                    storeDescription = string.Empty;
                                }
                            }
                            catch (Exception ex)
                            {
                                ErrorDialog.ShowDialog(ex);
                            }
                        }

                        // Only rows whose PO cell converts to a number above 0 become lines; a
                        // non-numeric value throws and clears the grid.
                        if (fetchData && Convert.ToInt32(ds.Tables["orderLineItem"].Rows[row - 1][poNumCol]) > 0)
                        {
                            string partNumber = string.Empty;
                            string partDesc = string.Empty;
                            decimal price = 0;
                            decimal totalPrice = 0;
                            decimal standardSP = 0;

                            partNumber = ds.Tables["orderLineItem"].Rows[row - 1][partNumCol].ToString();
                            decimal qty = decimal.Parse(ds.Tables["orderLineItem"].Rows[row - 1][qtycol].ToString());

                            // A failed item lookup shows an error and leaves that line with a
                            // blank description and a price of 0.
                            try
                            {
                                srv = new ObservableCollection<SOZenvafenEntity>(
                                        await _salesImportExportDB.GetItemInfoSoGame(partNumber, custNumber));
                                partDesc = srv[0].ItemDescription;
                                standardSP = (decimal)srv[0].ImportPrice;
                            }
                            catch (Exception ex)
                            {
                                ErrorDialog.ShowDialog(ex);
                            }

                            // The price is always the looked-up price, whatever the file says:
                            // quantity 5 at 3.20 gives 16.00.
                            price = standardSP;
                            totalPrice = qty * standardSP;

                            // PONumber parses the first row's PO text as a long; the transaction
                            // and delivery dates are both today's date.
                            SOZenvafenEntity poLine = new SOZenvafenEntity
                            {
                                PONumber = long.Parse(refNumber),
                                TransactionDate = transactionDate,
                                DeliveryDate = confirmationDate,
                                CustomerName = custNumber,

                                StoreNumber = storeNumber,
                                StoreDescription = storeDescription,
                                ItemDescription = partDesc,
                                Quantity = (double)qty,
                                ItemBarcode = partNumber,
                                ImportPrice = (double)price,
                                ImportTotal = (double)totalPrice
                            };
                            SOZenvafenEntities.Add(poLine);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                SOZenvafenEntities = new ObservableCollection<SOZenvafenEntity>();
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Saves the Game order grid as sales orders. Every row is first checked against the
        /// database: the customer and part must exist, and quantity, discount and total must not be
        /// negative. The first failure stops everything before anything is saved. Rows are then
        /// grouped into documents by runs of equal PO number, and each document is built in a new
        /// standard-order SalesViewModel and saved with FileRecordClick.
        /// </summary>
        public async void ImportSOGame()
        {
            try
            {
                foreach (SOZenvafenEntity SOZenvafen in SOZenvafenEntities)
                {
                    int custCnt = await _salesImportExportDB.GetSalesImportExportCustomerCount(SOZenvafen.CustomerName);
                    int partNumCnt = await _salesImportExportDB.GetSalesImportExportPartNumber(SOZenvafen.ItemBarcode);

                    if (custCnt <= 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIECustNameNotFound, SOZenvafen.CustomerName));

                    if (partNumCnt <= 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIEItemNotFound, SOZenvafen.ItemBarcode));

                    if (SOZenvafen.Quantity < 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIEQuantityNegative,
                    SOZenvafen.Quantity.ToString()));

                    if (SOZenvafen.ImportDiscount < 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIECostPriceNegative,
                    SOZenvafen.ImportDiscount.ToString()));

                    if (SOZenvafen.ImportTotal < 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIETotalPriceNegative,
                    SOZenvafen.ImportTotal.ToString()));
                }

                string pONumber;
                // A starting value that no real PO number text equals, so the first row opens a
                // document without saving anything before it.
                string prevPONumber = "LastPONumber";

                if (SOZenvafenEntities.Count > 1)
                {
                    SalesViewModel m_SalesViewModel = null;
                    foreach (SOZenvafenEntity SOZenvafen in SOZenvafenEntities)
                    {
                        pONumber = SOZenvafen.PONumber.ToString();
                        // A change of PO number saves the document in progress and opens a new
                        // one. Only consecutive rows are grouped, so PO numbers 10, 10, 11, 10
                        // produce three documents.
                        if (pONumber != prevPONumber)
                        {
                            if (prevPONumber != "LastPONumber") // Save previous record
                            {
                                m_SalesViewModel.FileRecordClick();
                            }

                            // Add New record
                            m_SalesViewModel = new SalesViewModel(ARSalesType.SalesOrderStandard);

                            // Set Customer
                            m_SalesViewModel.CustName = SOZenvafen.CustomerName;
                            // SetCustomer is awaited before the ship-to and reference are set on
                            // the new document.
                            await m_SalesViewModel.SetCustomer();

                            // Set Delivery Location (Ship To)
                            try
                            {
                                // Writes the store number into the name of the selected delivery
                                // location. A failure shows an error, but the document is still
                                // built.
                                m_SalesViewModel.DeliveryLocationSelected.LocationName = SOZenvafen.StoreNumber;
                            }
                            catch (Exception ex)
                            {
                                ErrorDialog.ShowDialog(ex);
                            }

                            // Set Reference
                            if (SOZenvafen.PONumber.ToString().Length > 0)
                                m_SalesViewModel.Reference = SOZenvafen.PONumber.ToString();
                        }

                        // Update Entries
                        int lnCount = m_SalesViewModel.SalesEntities.Count;
                        // Fills the line at index lnCount, the number of lines the document held
                        // before this row, with the part number stripped of leading zeros, so
                        // 000123 becomes 123. Each field write is followed by GridAfterEdit for
                        // that field and row, in the order number, quantity, price.
                        m_SalesViewModel.SalesEntities.ElementAt(lnCount).Number = SOZenvafen.ItemBarcode.TrimStart(new Char[] { '0' });
                        m_SalesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), lnCount);

                        m_SalesViewModel.SalesEntities.ElementAt(lnCount).Qty = (decimal)SOZenvafen.Quantity;
                        m_SalesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), lnCount);
                        m_SalesViewModel.SalesEntities.ElementAt(lnCount).Price = (decimal)SOZenvafen.ImportPrice;
                        m_SalesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), lnCount);

                        prevPONumber = pONumber;

                        // The last row of the grid saves its document here, since no later change
                        // of PO number will.
                        if (SOZenvafen == SOZenvafenEntities[SOZenvafenEntities.Count - 1])
                            m_SalesViewModel.FileRecordClick();
                    }

                    // A new empty collection replaces the grid once all documents are saved.
                    SOZenvafenEntities = new ObservableCollection<SOZenvafenEntity>();

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reads a ZENVAFEN EDI XML order into SOZenvafenEntities, either from the given path or,
        /// when none is passed, from a file picked in a dialog. Header values come from the first
        /// row of the customer, deliveryPoint, orderIdentification and deliveryDates tables. Each
        /// line pairs row n of customerIdentifier with row n of orderLineItem, and keeps both the
        /// file's price and the system price so ImportSOZenvafen can choose between them. Any
        /// failure outside the lookups clears the grid.
        /// </summary>
        public async void LoadSOZenvafen(string file = "")
        {
            try
            {
                SOZenvafenEntities = new ObservableCollection<SOZenvafenEntity>();
                if (file == string.Empty)
                {

                    // This dialog has no file filter, unlike the Excel and Game loaders.
                    OpenFileDialog fd = new OpenFileDialog()
                    {
                        InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    };

                    if (fd.ShowDialog() != DialogResult.OK)
                        return;
                    file = fd.FileName;

                    // Update excel worksheet tab in SalesImportExportView
                    if (eventGetWorksheet != null)
                        eventGetWorksheet(file);
                }

                    // A path passed in does not raise eventGetWorksheet.
                    if (file.Length > 0)
                    {
                        DataSet ds = new DataSet();
                        FileStream fileStream = new FileStream(file, FileMode.Open);
                        ds.ReadXml(fileStream);

                        // partNumCol indexes the customerIdentifier table. The other columns index
                        // orderLineItem: 2 for quantity, 3 for buy price, 5 for line discount
                        // amount and 6 for line total.
                        const int partNumCol = 0;
                        const int qtycol = 2;
                        const int buyPriceCol = 3;
                        const int lineDiscAmt = 5;
                        const int linePriceCol = 6;
                        
                        // Header
                        string refNumber = string.Empty;
                        string customerGLN = string.Empty;
                        string custNumber = string.Empty;
                        string storeNumber = string.Empty;
                        string storeDescription = string.Empty;

                        DateTime transactionDate = DateTime.Now.Date;
                        DateTime confirmationDate = DateTime.Now.Date;
                        bool fetchData = true;
                        string EDI = string.Empty;

                        // Line
                        for (int row = 1; row <= ds.Tables["orderLineItem"].Rows.Count; row++)
                        {
                            // Header values are read once, on the first line, and reused for every
                            // line.
                            if (row == 1)
                            {
                                customerGLN = ds.Tables["customer"].Rows[0][0].ToString();
                                storeNumber = ds.Tables["deliveryPoint"].Rows[0][0].ToString();
                                refNumber = ds.Tables["orderIdentification"].Rows[0][0].ToString();
                                // The cell is formatted with the 0000-00-00 numeric pattern before
                                // DateTime.Parse. That pattern only applies to a numeric cell,
                                // turning an eight-digit year-month-day number into dashed form; a
                                // string cell is passed through as it is.
                                transactionDate = DateTime.Parse(string.Format("{0:0000-00-00}", ds.Tables["orderIdentification"].Rows[0][1]));
                                confirmationDate = DateTime.Parse(string.Format("{0:0000-00-00}", ds.Tables["deliveryDates"].Rows[0][0]));

                                // The store and customer GLN pair gives the customer number, store
                                // description and EDI value. A failed or empty lookup leaves them
                                // blank, without any message.
                                try
                                {
                                    ObservableCollection<SOZenvafenEntity> srv = new ObservableCollection<SOZenvafenEntity>(
                                    await _salesImportExportDB.GetOrderInfo(storeNumber, customerGLN));
                                    if (srv.Count() > 0)
                                    {
                                        custNumber = srv[0].CustomerName;
                                        storeDescription = srv[0].LocationName;
                                        EDI = srv[0].EDI;
                                    }
                                }
                                catch (Exception)
                                {
                                }
                            }

                            // With an empty order reference, no lines are added.
                            if (fetchData && refNumber.Length > 0)
                            {
                                string partNumber = string.Empty;
                                string partDesc = string.Empty;
                                decimal standardSP = 0;

                                // Grid Content
                                partNumber = ds.Tables["customerIdentifier"].Rows[row - 1][partNumCol].ToString();
                                decimal qty = decimal.Parse(ds.Tables["orderLineItem"].Rows[row - 1][qtycol].ToString());
                                decimal price = decimal.Parse(ds.Tables["orderLineItem"].Rows[row - 1][buyPriceCol].ToString());
                                decimal discount = decimal.Parse(ds.Tables["orderLineItem"].Rows[row - 1][lineDiscAmt].ToString());
                                decimal totalPrice = decimal.Parse(ds.Tables["orderLineItem"].Rows[row - 1][linePriceCol].ToString());

                                try
                                {
                                    // Try without leading zero
                                    var retailItems = new ObservableCollection<SOZenvafenEntity>(
                                                        await _salesImportExportDB.GetItemInfo(partNumber.TrimStart(new Char[] { '0' }), custNumber));
                                    // The part is looked up first without leading zeros and then
                                    // as given, so 00456 is tried as 456 and then as 00456. A hit
                                    // replaces the part number with the system's barcode and
                                    // supplies the description and system price.
                                    if (retailItems.Count > 0)
                                    {
                                        partNumber = retailItems[0].ItemBarcode;
                                        partDesc = retailItems[0].ItemDescription;
                                        standardSP = (decimal)retailItems[0].SystemPrice;
                                    }
                                    else
                                    {
                                        // Try with leading zeros
                                        retailItems = new ObservableCollection<SOZenvafenEntity>(
                                                            await _salesImportExportDB.GetItemInfo(partNumber, custNumber));
                                        // When neither form matches, indexing the empty result
                                        // throws. The error is shown, and the line is still added
                                        // with the file's part number, a blank description and a
                                        // system price of 0.
                                        partNumber = retailItems[0].ItemBarcode;
                                        partDesc = retailItems[0].ItemDescription;
                                        standardSP = (decimal)retailItems[0].SystemPrice;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    ErrorDialog.ShowDialog(ex);
                                }

                                // Both prices are kept: ImportTotal is the file's line total,
                                // while SystemTotal is worked out here, so quantity 4 at a system
                                // price of 2.50 gives 10.00.
                                SOZenvafenEntity poLine = new SOZenvafenEntity
                                {
                                    PONumber = long.Parse(refNumber),
                                    TransactionDate = transactionDate,
                                    DeliveryDate = confirmationDate,
                                    CustomerName = custNumber,

                                    StoreNumber = storeNumber,
                                    StoreDescription = storeDescription,
                                    ItemDescription = partDesc,
                                    Quantity = (double)qty,
                                    ItemBarcode = partNumber,
                                    ImportPrice = (double)price,
                                    ImportDiscount = (double)discount,
                                    ImportTotal = (double)totalPrice,

                                    SystemPrice = (double)standardSP,
                                    SystemTotal = (double)(qty * standardSP),

                                    EDI = EDI,
                                    CustomerGLN = customerGLN,
                                };
                                SOZenvafenEntities.Add(poLine);
                            }
                        }
                    }
            }
            catch (Exception ex)
            {
                SOZenvafenEntities = new ObservableCollection<SOZenvafenEntity>();
                ErrorDialog.ShowDialog(ex);
            }
        }




        /// <summary>
        /// Saves the ZENVAFEN EDI order grid as standard sales orders through SalesViewModel. Rows
        /// are checked first exactly as in ImportSOGame, then consecutive rows with the same PO
        /// number are built into one document. Each line's price comes from the price options, and
        /// the document's EDI value, PO number and customer GLN are set before each FileRecordClick
        /// call and blanked again afterwards.
        /// </summary>
        public async void ImportSOZenvafen()
        {
            try
            {
                string EDI = "";
                // Starting values that no real data equals; the previous-row values are only used
                // once a first row has been seen.
                string prevEDInumber = "LastEDINumber";
                string prevCustGLN = "LastCustomerGLN";
                string PONumber;
                string prevPONumber = "LastPONumber";

                foreach (SOZenvafenEntity SOZenvafen in SOZenvafenEntities)
                {
                    int custCnt = await _salesImportExportDB.GetSalesImportExportCustomerCount(SOZenvafen.CustomerName);
                    int partNumCnt = await _salesImportExportDB.GetSalesImportExportPartNumber(SOZenvafen.ItemBarcode);

                    if (custCnt <= 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIECustNameNotFound, SOZenvafen.CustomerName));

                    if (partNumCnt <= 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIEItemNotFound, SOZenvafen.ItemBarcode));

                    if (SOZenvafen.Quantity < 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIEQuantityNegative,
                    SOZenvafen.Quantity.ToString()));

                    if (SOZenvafen.ImportDiscount < 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIECostPriceNegative,
                    SOZenvafen.ImportDiscount.ToString()));

                    if (SOZenvafen.ImportTotal < 0)
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SIETotalPriceNegative,
                    SOZenvafen.ImportTotal.ToString()));
                }

                string EDInumber;

                string custGLNNumber;

                if (SOZenvafenEntities.Count > 1)
                {
                    SalesViewModel m_SalesViewModel = null;
                    foreach (SOZenvafenEntity SOZenvafen in SOZenvafenEntities)
                    {
                        PONumber = SOZenvafen.PONumber.ToString();
                        EDInumber = SOZenvafen.EDI;
                        custGLNNumber = SOZenvafen.CustomerGLN;

                        // On a change of PO number, the document in progress is given the previous
                        // row's EDI, PO and GLN, saved and blanked before a new document is
                        // created.
                        if (PONumber != prevPONumber)
                        {
                            if (prevPONumber != "LastPONumber") // Save previous record
                            {
                                m_SalesViewModel.EDI = prevEDInumber;
                                m_SalesViewModel.PONumber = prevPONumber;
                                m_SalesViewModel.CustomerGLN = prevCustGLN;
                                m_SalesViewModel.FileRecordClick();

                                // Reinitialize after saving
                                m_SalesViewModel.EDI = EDI;
                                m_SalesViewModel.PONumber = string.Empty;
                                m_SalesViewModel.CustomerGLN = string.Empty;
                            }

                            // Add New record
                            m_SalesViewModel = new SalesViewModel(ARSalesType.SalesOrderStandard);

                            // Set Customer
                            m_SalesViewModel.CustName = SOZenvafen.CustomerName;
                            await m_SalesViewModel.SetCustomer();

                            // Set Delivery Location (Ship To)
                            try
                            {
                                // A failure while setting the delivery location is ignored
                                // silently here, unlike in ImportSOGame.
                                m_SalesViewModel.DeliveryLocationSelected.LocationName = SOZenvafen.StoreNumber;
                            }
                            catch (Exception)
                            {
                            }

                            // Set Reference
                            if (PONumber.ToString().Length > 0)
                                m_SalesViewModel.Reference = SOZenvafen.PONumber.ToString();
                        }

                        // Update Entries
                        int lnCount = m_SalesViewModel.SalesEntities.Count;
                        // Fills the line the same way as ImportSOGame: index lnCount, part number
                        // without leading zeros, and GridAfterEdit after the number and the
                        // quantity. The price follows once it has been chosen.
                        m_SalesViewModel.SalesEntities.ElementAt(lnCount).Number = SOZenvafen.ItemBarcode.TrimStart(new Char[] { '0' });
                        m_SalesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), lnCount);

                        m_SalesViewModel.SalesEntities.ElementAt(lnCount).Qty = (decimal)SOZenvafen.Quantity;
                        m_SalesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), lnCount);

                        // If has warning when Import Price and System Price are different
                        if (IsWarning)
                        {
                            // if prices are different, show message box
                            if (SOZenvafen.ImportPrice != SOZenvafen.SystemPrice)
                            {
                                // Asked once for each line whose import and system prices differ.
                                // With an import price of 9.99 and a system price of 10.49, Yes
                                // sets 10.49 and No sets 9.99. Equal prices use the import price
                                // without asking.
                                var result = System.Windows.Forms.MessageBox.Show(
                                    string.Format(Palladium.Common.Shared.SystemVariables.SystemImportPrices, SOZenvafen.ItemDescription, SOZenvafen.ImportPrice, SOZenvafen.SystemPrice), Palladium.Common.Shared.SystemVariables.ApplicationProductName,
                                    System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question);

                                if (result == System.Windows.Forms.DialogResult.Yes)
                                    m_SalesViewModel.SalesEntities.ElementAt(lnCount).Price = (decimal)SOZenvafen.SystemPrice;
                                else
                                    m_SalesViewModel.SalesEntities.ElementAt(lnCount).Price = (decimal)SOZenvafen.ImportPrice;
                            }
                            else
                                m_SalesViewModel.SalesEntities.ElementAt(lnCount).Price = (decimal)SOZenvafen.ImportPrice;
                        }
                        else if (IsImportPrice) // If import price
                        {
                            // Without the warning, IsImportPrice picks the file's price; otherwise
                            // the system price is used.
                            m_SalesViewModel.SalesEntities.ElementAt(lnCount).Price = (decimal)SOZenvafen.ImportPrice;
                        }
                        // if system price
                        else
                        {
                            m_SalesViewModel.SalesEntities.ElementAt(lnCount).Price = (decimal)SOZenvafen.SystemPrice;
                        }
                        // GridAfterEdit for the price runs after whichever price was written.
                        m_SalesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), lnCount);

                        // The previous-row values are updated here, so a later change of PO number
                        // writes this row's EDI, PO and GLN.
                        prevPONumber = PONumber;
                        prevEDInumber = EDInumber;
                        prevCustGLN = custGLNNumber;

                        // FileRecordClick is also called after every line with this row's values
                        // set, so a document is saved once per line as well as on a change of PO
                        // number.
                        m_SalesViewModel.EDI = prevEDInumber;
                        m_SalesViewModel.PONumber = prevPONumber;
                        m_SalesViewModel.CustomerGLN = prevCustGLN;
                        m_SalesViewModel.FileRecordClick();

                        // Reinitialize after saving
                        m_SalesViewModel.EDI = string.Empty;
                        m_SalesViewModel.PONumber = string.Empty;
                        m_SalesViewModel.CustomerGLN = string.Empty;
                    }

                    // The grid is replaced by an empty collection once every row has been handled.
                    SOZenvafenEntities = new ObservableCollection<SOZenvafenEntity>();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the selected row from the grid of the current kind. The Show* flags are tested
        /// in order and the first true one decides, so a kind covered by two flags uses the earlier
        /// one; quotes, for instance, go to OrderDocEntities. Reading ShowQuotesAll also updates
        /// the quote captions, and nothing is removed when no row is selected.
        /// </summary>
        void RemoveItem()
        {
            if (ShowInvoices)
            {
                if (SelectedInvoiceDoc != null)
                    InvoiceDocEntities.Remove(SelectedInvoiceDoc);
            }
            else if (ShowInvoiceRecurring)
            {
                if (SelectedINRecurring != null)
                    INRecurringEntities.Remove(SelectedINRecurring);
            }
            else if (ShowOrderDocs)
            {
                if (SelectedOrderDoc != null)
                    OrderDocEntities.Remove(SelectedOrderDoc);
            }
            else if (ShowOrdersStandard)
            {
                if (SelectedSOStandard != null)
                    SOStandardEntities.Remove(SelectedSOStandard);
            }
            else if (ShowOrdersCustom)
            {
                if (SelectedSOCustom != null)
                    SOCustomEntities.Remove(SelectedSOCustom);
            }
            else if (ShowQuotesAll)
            {
                if (SelectedSOZenvafen != null)
                    SOZenvafenEntities.Remove(SelectedSOZenvafen);
            }
        }

        #endregion
    }
}
