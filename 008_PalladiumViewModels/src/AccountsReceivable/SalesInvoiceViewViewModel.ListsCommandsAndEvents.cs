/*
 * Holds the state the sales invoice view binds to: lookup lists for the header combos, the line
 * grid collection, optional header fields, display colours and visibility flags, and the commands
 * and events through which view and view model talk. Each property setter stores the value in its
 * private field and then raises PropertyChanged, so LoadDocument can fill the form just by
 * assigning properties one after another. Many header values are only kept when the matching list
 * contains them, so those lists have to be populated before a document is loaded. Dialogs and grid
 * focus are requested through the public events, which the view handles.
 */
#region references
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Text.RegularExpressions;
using System.Windows;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.Export.Pdf.Page;
using GrapeCity.ActiveReports.Viewer.Win;
using Newtonsoft.Json;
using OpenPop.Mime;
using OpenPop.Pop3;
using Palladium.Common;
using Palladium.Entities;
using Palladium.Reports;
using Microsoft.Win32;
using Palladium.DataAccess;
using DevExpress.Xpf.Editors.Internal;
using Microsoft.VisualBasic;
#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo

    {
        #region Properties

        /// <summary>
        /// Each setter raises PropertyChanged on every assignment, even when the new value equals
        /// the old one, so bound views refresh each time a list is reassigned.
        /// </summary>
        public List<string> StatusTypeList
        {
            // LoadDocument keeps a stored status code only when this list contains it. When a code
            // is stored, it reads the list without a null check, so a null list ends that load in
            // its error path, which clears the form.
            get
            {
                return _statusTypeList;
            }
            // The list is assigned by reference and not copied, so later changes made through the
            // caller's reference show through this property but raise no notification.
            set
            {
                // The field is written before the notification, so handlers that read the property
                // during PropertyChanged already see the new value.
                _statusTypeList = value;
                // The expression form of RaisePropertyChanged takes the property name from the
                // lambda, so a rename carries over to the notification without a string to update.
                base.RaisePropertyChanged(() => StatusTypeList);
            }
        }


        /// <summary>
        /// LoadDocument keeps a saved document's credit-note reason only when this list contains
        /// it. When a reason code is stored, it reads the list without a null check, so the list
        /// has to be assigned before such a document is loaded.
        /// </summary>
        public List<string> CreditNoteReasonList
        {
            get
            {
                return _creditNoteReasonList;
            }
            set
            {
                _creditNoteReasonList = value;
                base.RaisePropertyChanged(() => CreditNoteReasonList);
            }
        }

        /// <summary>
        /// The backing field is _salesList. LoadDocument selects a stored salesperson only if it is
        /// in this list. For drafts, a null list just gives no selection. For saved documents with
        /// a salesperson, the list is read without a check.
        /// </summary>
        public List<string> SalesPersonsList {
            get { return _salesList; }
            set
            {
                _salesList = value;
                base.RaisePropertyChanged(() => SalesPersonsList);
            }
        }

        /// <summary>
        /// When LoadDocument matches a stored department code, items shorter than four characters
        /// are skipped. When no code is stored, it picks the first item, which is null for an empty
        /// list.
        /// </summary>
        public List<string> DepartmentList {
            get { return _departmentList; }
            set
            {
                _departmentList = value;
                base.RaisePropertyChanged(() => DepartmentList);
            }
        }

        /// <summary>
        /// Of the header lookup lists that LoadDocument reads, this is one of the few it checks for
        /// null first. A missing list therefore leaves the delivery method empty instead of failing
        /// the load.
        /// </summary>
        public List<string> DeliveryMethodList
        {
            get { return _deliveryMethodList; }
            set
            {
                _deliveryMethodList = value;
                base.RaisePropertyChanged(() => DeliveryMethodList);
            }
        }

        public List<string> DocumentFormList
        {
            get { return _documentFormList; }
            set
            {
                _documentFormList = value;
                base.RaisePropertyChanged(() => DocumentFormList);
            }
        }

        public List<string> SalesPersonListGridCol
        {
            get { return _salesPersonListGridCol; }
            set
            {
                _salesPersonListGridCol = value;
                base.RaisePropertyChanged(() => SalesPersonListGridCol);
            }
        }

        public List<string> QuantityListGridCol
        {
            get
            {
                return _quantityListGridCol;
            }
            set
            {
                _quantityListGridCol = value;
                base.RaisePropertyChanged(() => QuantityListGridCol);

            }

        }

        /// <summary>
        /// ObservableCollection reports adds and removes to the view by itself. The setter is only
        /// needed when the whole collection is replaced.
        /// </summary>
        public ObservableCollection<CustomerLocEntity> DeliveryLocationList
        {
            get
            {
                return _deliveryLocationList;
            }
            // LoadDocument finds DeliveryLocationSelected in this collection by LocationName and
            // takes the first match, so duplicate names resolve to the earliest entry. Replacing
            // the collection here does not touch the current selection.
            set
            {
                _deliveryLocationList = value;
                base.RaisePropertyChanged(() => DeliveryLocationList);
            }
        }

        public ObservableCollection<string> FieldNameList
        {
            get
            {
                return _fieldNameList;
            }
            set
            {
                _fieldNameList = value;
                base.RaisePropertyChanged(() => FieldNameList);
            }
        }

        /// <summary>
        /// This is typed as IList rather than ObservableCollection, so an assigned list that is not
        /// observable will not report item changes. Reassign it to refresh the view.
        /// </summary>
        public IList<string> SelectedFieldDataList
        {
            get
            {
                return _selectedFieldDataList;
            }
            // LoadDocument writes entries 0 to 13 by index, so the assigned list must already hold
            // at least 14 items. The indexer does not grow a list, and an index past the end
            // throws, which sends the load to its error path. Entries 12 and 13 receive dates
            // turned to text by ToString, so their format follows the current culture.
            set
            {
                _selectedFieldDataList = value;
                base.RaisePropertyChanged(() => SelectedFieldDataList);
            }
        }

        /// <summary>
        /// This is an array of collections. Replacing a single element raises no notification; only
        /// assigning a new array through this setter does.
        /// </summary>
        public ObservableCollection<string>[] FieldDataList
        {
            get { return _fieldDataList; }
            // LoadDocument reads elements 0 to 11, one collection per optional field, so the array
            // needs at least 12 elements. A stored value is kept only when its collection contains
            // it, and string Contains is case-sensitive, so "abc" does not match "ABC".
            set
            {
                _fieldDataList = value;
                base.RaisePropertyChanged(() => FieldDataList);
            }
        }

        /// <summary>
        /// LoadDocument applies the stored terms at its end, even after a failed load. If this list
        /// is null or empty, SelectedTerms is left as it was. If the list has items but lacks the
        /// stored terms, SelectedTerms becomes null.
        /// </summary>
        public ObservableCollection<string> TermsList
        {
            get
            {
                return _termsList;
            }
            set
            {
                _termsList = value;
                base.RaisePropertyChanged(() => TermsList);
            }
        }

        public TermEntity TermSingleEntity
        {
            get
            {
                return _termSingleEntity;
            }
            set
            {
                _termSingleEntity = value;
                base.RaisePropertyChanged(() => TermSingleEntity);
            }
        }



        /// <summary>
        /// This may be null when no grid row is selected. Code that reads it must allow for that.
        /// </summary>
        public SalesEntity SelectedSalesItem
        {
            get
            {
                return _selectedSalesItem;
            }
            set
            {
                _selectedSalesItem = value;
                base.RaisePropertyChanged(() => SelectedSalesItem);
            }
        }

        public ObservableCollection<InvPriceEntity> PriceEntities
        {
            get
            {
                return _priceEntities;
            }
            set
            {
                _priceEntities = value;
                base.RaisePropertyChanged(() => PriceEntities);
            }
        }

        /// <summary>
        /// LoadDocument assigns a new empty collection before adding lines, so a binding sees one
        /// replacement and then one Add for each line. During the load, positions in this
        /// collection serve as line keys, so inserting or reordering lines shifts which margin and
        /// serial data a position picks up.
        /// </summary>
        public ObservableCollection<SalesEntity> SalesEntities
        {
            get
            {
                return _salesEntities;
            }
            set
            {
                // Code still holding the previous collection keeps watching that old instance.
                // Only bindings re-read the property when this notification is raised.
                _salesEntities = value;
                base.RaisePropertyChanged(() => SalesEntities);
            }
        }

        public ObservableCollection<OptFieldsEntity> OptionalFieldsNames
        {
            get
            {
                return _optionalFieldNames;
            }
            set
            {
                _optionalFieldNames = value;
                base.RaisePropertyChanged(() => OptionalFieldsNames);
            }
        }

        public ObservableCollection<TenderTypesEntity> PaymentList
        {
            get
            {
                return _paymentList;
            }
            set
            {
                _paymentList = value;
                base.RaisePropertyChanged(() => PaymentList);
            }
        }

        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
        {
            get
            {
                return _serialNumbersEntities;
            }
            set
            {
                _serialNumbersEntities = value;
                base.RaisePropertyChanged(() => SerialNumbersEntities);
            }
        }


        


        /// <summary>
        /// Colours are held as strings, so the view must convert them. A value it cannot convert
        /// will not produce a usable brush.
        /// </summary>
        public string DocNumberBackground
        {
            get
            {
                return _docNumberBackground;
            }
            set
            {
                _docNumberBackground = value;
                base.RaisePropertyChanged(() => DocNumberBackground);
            }
        }

        public string BuyoutCostBackColor
        {
            get
            {
                return _buyoutCostBackColor;
            }
            set
            {
                _buyoutCostBackColor = value;
                base.RaisePropertyChanged(() => BuyoutCostBackColor);
            }
        }

        public bool IsVisibleToolStrip1
        {
            get
            {
                return _isVisibleToolStrip1;
            }
            set
            {
                _isVisibleToolStrip1 = value;
                base.RaisePropertyChanged(() => IsVisibleToolStrip1);
            }
        }
        public bool IsVisibleMenuStrip1
        {
            get
            {
                return _isVisibleMenuStrip1;
            }
            set
            {
                _isVisibleMenuStrip1 = value;
                base.RaisePropertyChanged(() => IsVisibleMenuStrip1);
            }
        }



        public string DocumentTypeForeColor
        {
            get
            {
                return _documentTypeForeColor;
            }
            set
            {
                _documentTypeForeColor = value;
                base.RaisePropertyChanged(() => DocumentTypeForeColor);
            }
        }

        public bool IsDeliveryMethodLabelVisible
        {
            get
            {
                return _isDeliveryMethodLabelVisible;
            }
            set
            {
                _isDeliveryMethodLabelVisible = value;
                base.RaisePropertyChanged(() => IsDeliveryMethodLabelVisible);
            }
        }

        /// <summary>
        /// OptionalField0 to OptionalField11 hold the first twelve optional header values.
        /// LoadDocument sets each of them in one chained assignment together with the matching
        /// SelectedFieldDataList entry. Both therefore get the same value, or both get null when
        /// the stored value is not in its FieldDataList collection.
        /// </summary>
        public string OptionalField0
        {
            get
            {
                return _optionalField0;
            }
            set
            {
                _optionalField0 = value;
                base.RaisePropertyChanged(() => OptionalField0);

            }
        }

        public string OptionalField0Text
        {
            get
            {
                return _optionalField0Text;
            }
            set
            {
                _optionalField0Text = value;
                base.RaisePropertyChanged(() => OptionalField0Text);

            }
        }

        public string OptionalField1
        {
            get
            {
                return _optionalField1;
            }
            set
            {
                _optionalField1 = value;
                base.RaisePropertyChanged(() => OptionalField1);

            }
        }
        public string OptionalField2
        {
            get
            {
                return _optionalField2;
            }
            set
            {
                _optionalField2 = value;
                base.RaisePropertyChanged(() => OptionalField2);

            }
        }
        public string OptionalField3
        {
            get
            {
                return _optionalField3;
            }
            set
            {
                _optionalField3 = value;
                base.RaisePropertyChanged(() => OptionalField3);

            }
        }
        public string OptionalField4
        {
            get
            {
                return _optionalField4;
            }
            set
            {
                _optionalField4 = value;
                base.RaisePropertyChanged(() => OptionalField4);

            }
        }
        public string OptionalField5
        {
            get
            {
                return _optionalField5;
            }
            set
            {
                _optionalField5 = value;
                base.RaisePropertyChanged(() => OptionalField5);

            }
        }
        public string OptionalField6
        {
            get
            {
                return _optionalField6;
            }
            set
            {
                _optionalField6 = value;
                base.RaisePropertyChanged(() => OptionalField6);

            }
        }
        public string OptionalField7
        {
            get
            {
                return _optionalField7;
            }
            set
            {
                _optionalField7 = value;
                base.RaisePropertyChanged(() => OptionalField7);

            }
        }
        public string OptionalField8
        {
            get
            {
                return _optionalField8;
            }
            set
            {
                _optionalField8 = value;
                base.RaisePropertyChanged(() => OptionalField8);

            }
        }
        public string OptionalField9
        {
            get
            {
                return _optionalField9;
            }
            set
            {
                _optionalField9 = value;
                base.RaisePropertyChanged(() => OptionalField9);

            }
        }
        public string OptionalField10
        {
            get
            {
                return _optionalField10;
            }
            set
            {
                _optionalField10 = value;
                base.RaisePropertyChanged(() => OptionalField10);

            }
        }
        public string OptionalField11
        {
            get
            {
                return _optionalField11;
            }
            set
            {
                _optionalField11 = value;
                base.RaisePropertyChanged(() => OptionalField11);

            }
        }
        /// <summary>
        /// This is a DateTime and not a nullable type, so "no date" cannot be null. Until it is set
        /// it holds DateTime.MinValue.
        /// </summary>
        public DateTime OptionalField12
        {
            get
            {
                return _optionalField12;
            }
            set
            {
                _optionalField12 = value;
                base.RaisePropertyChanged(() => OptionalField12);

            }
        }
        /// <summary>
        /// This has the same non-nullable DateTime rule as OptionalField12, and defaults to
        /// DateTime.MinValue.
        /// </summary>
        public DateTime OptionalField13
        {
            get
            {
                return _optionalField13;
            }
            set
            {
                _optionalField13 = value;
                base.RaisePropertyChanged(() => OptionalField13);

            }
        }
        public string OptionalField14
        {
            get
            {
                return _optionalField14;
            }
            set
            {
                _optionalField14 = value;
                base.RaisePropertyChanged(() => OptionalField14);

            }
        }


        public string AttachFileLabel
        {
            get
            {
                return _attachFileLabel;
            }
            set
            {
                _attachFileLabel = value;
                base.RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        public string AttachFileGlyph
        {
            get
            {
                return _attachFileGlyph;
            }
            set
            {
                _attachFileGlyph = value;
                base.RaisePropertyChanged(() => AttachFileGlyph);
            }
        }
        /// <summary>
        /// These commands have public setters and start as null. A binding made before a command is
        /// assigned gets nothing, unless PropertyChanged is raised for it afterwards; these
        /// auto-properties never raise it themselves.
        /// </summary>
        public RelayCommand RowColChangeCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand NewAddFormCommand { get; set; }
        public RelayCommand OpenFormCommand { get; set; }
        public RelayCommand OpenEditFormCommand { get; set; }
        public RelayCommand OpenDocumentCommand { get; set; }
        public RelayCommand PickInventoryItemCommand { get; set; }
        public RelayCommand PickInventoryItemByEnterCommand { get; set; }
        public RelayCommand FileRecordCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }
        public RelayCommand OpenAccountBalanceCommand { get; set; }
        public RelayCommand OpenOrdersCommand { get; set; }
        public RelayCommand OpenQuotesCommand { get; set; }
        public RelayCommand OpenAvailableCreditCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        public RelayCommand EmailCommand { get; set; }
        public RelayCommand BuyoutCostCommand { get; set; }
        public RelayCommand DeliveryCostCommand { get; set; }
        public RelayCommand DocumentInfoCommand { get; set; }
        public RelayCommand OpenProjectAllocationCommand { get; set; }
        public RelayCommand OpenInventoryUpsellCommand { get; set; }
        public RelayCommand SalesCentersCommand { get; set; }
        public RelayCommand PreviousCustomerCommand { get; set; }
        public RelayCommand NextCustomerCommand { get; set; }
        public RelayCommand PreviousDocNumberCommand { get; set; }
        public RelayCommand NextDocNumberCommand { get; set; }
        public RelayCommand LineDocumentCommand { get; set; }
        public RelayCommand RecallCommand { get; set; }
        public RelayCommand SalesReserveMenuClickCommand { get; set; }
        public RelayCommand SalesReserveUseMenuClickCommand { get; set; }
        public RelayCommand RemoveFileDocumentClickCommand { get; set; }
        public RelayCommand OpenItemWeightCommand { get; set; }
        public RelayCommand ConvertDocumentClickCommand { get; set; }
        public RelayCommand RecallBulkClickCommand { get; set; }
        public RelayCommand SaveSalesCommand { get; set; }
        public RelayCommand DocumentConvertingInViewClickCommand { get; set; }
        public RelayCommand ReceiptAccountChangeButtonClickCommand { get; set; }
        public RelayCommand SplitPaymentButtonClickCommand { get; set; }
        public RelayCommand OpenCreditFormCommand { get; set; }
        /// <summary>
        /// This is the only command here that takes a parameter, so the view must supply a bool as
        /// the command parameter.
        /// </summary>
        public RelayCommand<bool> CheckContainersCommand { get; set; }
        public RelayCommand SalesHistoryCommand { get; set; }
        public RelayCommand SalesOrderHistoryCommand { get; set; }
        public RelayCommand SalesQuoteHistoryCommand { get; set; }
        public RelayCommand BookmarksCommand { get; set; }
        public RelayCommand ConvertDeliveryAdviceClickCommand { get; set; }
        public RelayCommand OpenPriceStockCheckCommand { get; set; }
        public RelayCommand OpenViewImagesCommand { get; set; }
        public RelayCommand OpenUserFormCommand { get; set; }
        public RelayCommand OpenFileBrowserCommand { get; set; }
        public RelayCommand ApplyToCreditNoteCommand { get; set; }
        public RelayCommand ChangeCustomerCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        public RelayCommand NewLineAddCommand { get; set; }
        public RelayCommand OpenItemImportCommand { get; set; }
        public RelayCommand LocationCommand { get; set; }
        public RelayCommand FormSetupCommand { get; set; }
        public RelayCommand RevisionNumberDetailsCommand { get; set; }
        public RelayCommand ExchangeRateCommand { get; set; }
        public RelayCommand OpenImportFormCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        /// <summary>
        /// Only this class can replace this collection. Views still see item changes because it is
        /// an ObservableCollection.
        /// </summary>
        public ObservableCollection<InvoiceDocREVDTEntity> AllInvRevDTData { get; private set; }
        /// <summary>
        /// The quantity is held as a string, and only this class can set it. Being an
        /// auto-property, it raises no PropertyChanged, so a bound view does not see later changes
        /// unless a notification is raised for it elsewhere.
        /// </summary>
        public string TotalQty { get; private set; }
        #endregion

        /// <summary>
        /// Each event is null while nothing is subscribed. Code that raises one must check for null
        /// first, or the call throws NullReferenceException when no view is attached.
        /// </summary>
        public event DlgtOpenGoogleMapForm EventOpenGoogleMapForm;

        public event DlgtOpenFormsSetupForm EventOpenFormsSetupForm;

        /// <summary>
        /// This event and EventOpenInventoryUpsellsForm further down differ only by one letter and
        /// use different delegate types. A subscriber has to attach to the one that the raising
        /// code invokes, or its handler never runs.
        /// </summary>
        public event DlgtOpenInventoryUpsellForm EventOpenInventoryUpsellForm;

        /// <summary>
        /// This lets the view model ask the view to move focus in the grid without holding a
        /// reference to any control.
        /// </summary>
        public event DlgtGridLastRowFocus EventGridLastrowFocus;

        public event DlgtOpenProjectAllocationForm EventOpenProjectAllocationForm;
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        /// This event and EventOpenSalesDocumentPickerForm on the next line have similar names but
        /// separate delegate types, and they are independent events. Subscribing to one does not
        /// handle the other.
        /// </summary>
        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;
        public event DlgtOpenSalesDocumentPickerForm EventOpenSalesDocumentPickerForm;
        public event DlgtOpenSalesDocInfoForm EventOpenSalesDocInfoForm;

        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        public event DlgtFocusedGridCell EventFocussedGridCell;
        /// <summary>
        /// This is an event and not a method call, so the view model only gets a result from the
        /// view when a subscriber is attached.
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;
        public event DlgtSendKeys EventSendKeys;

        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;
        public event DlgtOpenExtendedDescription EventOpenExtendedDescription;
        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;
        public event DlgtOpenSalesPrice EventOpenSalesPrice;
        public event DlgtOpenTaxCodePicker EventOpenTaxCodePicker;
        public event DlgtOpenAccountBalance EventOpenAccountBalance;
        public event DlgtOpenOrdersCommand EventOpenOrders;
        public event DlgtOpenQuotesCommand EventOpenQuotes;
        public event DlgtOpenAvailableCreditCommand EventOpenAvailableCredit;

        public event DlgtOpenTaxLinePicker EventOpenTaxLinePicker;
        public event DlgtOpenAuthorization EventOpenAuthorization;
        public event DlgtOpenBuyoutCostForm EventOpenBuyoutCostForm;
        public event DlgtOpenInvItemContainers EventOpenInvItemContainers;

        public event DlgtOpenDeliveryCostForm EventOpenDeliveryCostForm;

        public event DlgtOpenDocumentRefChangeForm EventOpenDocumentRefChangeForm;
        public event DlgtOpenPurchasesCopySO EventOpenPurchasesCopySO;
        public event DlgtOpenOptDocLines EventOpenOptDocLines;

        public event DlgtOpenSalesREPickerForm EventOpenSalesREPickerForm;
        public event DlgtOpenSalesReserveForm EventOpenSalesReserveForm;
        public event DlgtOpenSalesReserveUseForm EventOpenSalesReserveUseForm;

        public event DlgtOpenSalesOrderReasonCodeForm EventOpenSalesOrderReasonCodeForm;

        public event DlgtOpenItemWeightForm EventOpenItemWeightForm;
        public event DlgtOpenSalesREBulkForm EventOpenSalesREBulkForm;
        public event DlgtOpenSalesForm EventOpenSalesForm;
        public event DlgtOpenAccountPickerForm EventOpenAccountPickerForm;

        public event DlgtOpenSplitPaymentForm EventOpenSplitPaymentForm;

        public event DlgtOpenMandatoryFieldsForm EventOpenMandatoryFieldsForm;
        public event DlgtOpenPaymentPlanForm EventOpenPaymentPlanForm;

        public event DlgtOpenSalesInvoiceItemDetails EventOpenSalesInvoiceItemDetails;

        public event DlgtOpenInvJournalCodes EventOpenInvJournalCodes;
        public event DlgtOpenPriceCheck EventOpenPriceCheck;
        public event DlgtOpenImagesForm EventOpenImagesForm;
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;

        public event DlgtOpenPickTicketsForm EventOpenPickTicketsForm;
        public event DlgtOpenSalesDimensionsForm EventOpenSalesDimensionsForm;
        public event DlgtOpenBackOrderForm EventOpenBackOrderForm;
        public event DlgtEnableNotes EventEnableNotes;
        public event DlgtOpenSalesItemImport EventOpenSalesItemImport;
        public event DlgtOpenImportForm EventOpenImportForm;
        public event DlgtCloseForm EventCloseForm;
        public event DlgtOpenInventoryUpsellsForm EventOpenInventoryUpsellsForm;
        public event DlgtHideSalesGridRow EventHideSalesGridRow;
        public event DlgtOpenCentersAllocations EventOpenCentersAllocations;
        public event DlgtOpenCentersAllocMenu EventOpenCentersAllocMenu;
        public event DlgtOpenCashBankForm EventOpenCashBankForm;
    }
}
