/*
 * Holds one contract billing document in memory: its header values and the grid lines, loaded
 * through ContractBillingDB by LoadInv. The view raises the pickers through the events here and
 * reports picks back. Picked items come in through PopulateResultsToGrid, and edited cells through
 * GridAfterEdit, which reprices one line and then has CalcTotals rebuild SubTotal, Tax and Total
 * from every line that has an item number. ValidateGridAddNewIfNeeded keeps a blank line at the
 * end for new entry. TaxCodes is set only in InitializeData, so until it runs GridAfterEdit gives
 * every line zero tax.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using GrapeCity.ActiveReports;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.Commands;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// A contract billing document: the contract's header and its billing lines (the ContractBilling
    /// view's grid). The contract billing run loads a contract through it to reprice its lines.
    /// </summary>
    public class ContractBillingViewModel : BaseViewModel
    {
        #region Private Variables

        /// <summary>
        /// Created once in the constructor and shared by LoadInv and PopulateResultsToGrid.
        /// </summary>
        private readonly ContractBillingDB _contractBillingDB;
        /// <summary>
        /// InitializeData and LoadInv replace this collection instead of clearing it, so the
        /// property's change notification makes the grid rebind to the new list.
        /// </summary>
        private ObservableCollection<TestObjectEntity> _contractBillingEntities;
        private string _docNumber;
        private string _custName;
        private string _shipDescription;
        private decimal _subTotal;
        private decimal _tax;
        private decimal _discount;
        private decimal _total;
        private bool _isPosted;

        #endregion

        #region Public Variables

        /// <summary>
        /// Stays null until InitializeData runs; GridAfterEdit treats null as "no tax" and sets
        /// each line's tax to zero.
        /// </summary>
        public clTaxCodes TaxCodes;
        /// <summary>
        /// Passed by reference to every clTaxLine that GridAfterEdit builds, so all lines share one
        /// customer exemption set.
        /// </summary>
        public clTaxExemptions CustomerExemptions = new clTaxExemptions();
        public SectionReport entContractInvoiceReport;
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        public string FieldName;
        public string AutoSearch = string.Empty;
        public string CustomerPriceList = "REGULAR";
        public string CustomerPicker;
        /// <summary>
        /// A null value is sent to FetchInvLocation as an empty string.
        /// </summary>
        public string DefaultInvLocation;
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;
        public int FileCount;
        public int CRMCount;
        public bool IsAllowEditingGridCol = true;
        public ProcessingEnum ReferenceProcessDocsSales;
        /// <summary>
        /// Copied from the loaded contract in LoadInv.
        /// </summary>
        public DateTime? IncreaseStartDate;
        public bool IsAdjustingInv;

        #endregion

        #region Properties

        public ObservableCollection<TestObjectEntity> ContractBillingEntities
        {
            get { return _contractBillingEntities; }
            set { _contractBillingEntities = value; RaisePropertyChanged(() => ContractBillingEntities); }
        }

        public string DocNumber
        {
            get { return _docNumber; }
            set { _docNumber = value; RaisePropertyChanged(() => DocNumber); }
        }

        public string CustName
        {
            get { return _custName; }
            set { _custName = value; RaisePropertyChanged(() => CustName); }
        }

        public string ShipDescription
        {
            get { return _shipDescription; }
            set { _shipDescription = value; RaisePropertyChanged(() => ShipDescription); }
        }

        public decimal SubTotal
        {
            get { return _subTotal; }
            set { _subTotal = value; RaisePropertyChanged(() => SubTotal); }
        }

        public decimal Tax
        {
            get { return _tax; }
            set { _tax = value; RaisePropertyChanged(() => Tax); }
        }

        public decimal Discount
        {
            get { return _discount; }
            set { _discount = value; RaisePropertyChanged(() => Discount); }
        }

        public decimal Total
        {
            get { return _total; }
            set { _total = value; RaisePropertyChanged(() => Total); }
        }

        /// <summary>The document is on file as it stands (nothing to discard on close).</summary>
        public bool IsPosted
        {
            get { return _isPosted; }
            set { _isPosted = value; RaisePropertyChanged(() => IsPosted); }
        }

        #endregion

        #region Event Handlers

        /// <summary>
        /// The view handles the pickers and forms through these delegates. The bool-returning ones
        /// report whether the user confirmed; PickItem reprices only on true.
        /// </summary>
        public delegate void DlgtFocussedGridCell(int row, string fieldName);
        public delegate bool DlgtOpenCustomerPickerForm(CustomerPickViewModel customerPickViewModel);
        public delegate void DlgtVoid();
        public delegate bool DlgtBool();
        public delegate bool DlgtOpenInventoryPickerForm(InventoryTypeFind invType, Int32 row, string fieldName);
        public delegate void DlgtSendKeys(string keys);
        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType);
        public delegate bool DlgtOpenTaxCodePicker(int row, clTaxCodes taxCodes);
        public delegate bool DlgtOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel);
        public delegate bool DlgtOpenOptDocLines(OptDocLinesViewModel optDocLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity);
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime? entryDate);
        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string guid);
        public delegate void DlgtCustomer(string customerName);
        public delegate void DlgtOpenAvailableCredit(CreditInfoViewModel creditInfoViewModel);
        public delegate bool DlgtOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel);
        public delegate void DlgtOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList);
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);
        public delegate void DlgtOpenActiveReportViewer(ActiveReportViewerViewModel activeReportViewerViewModel);

        public event DlgtFocussedGridCell EventFocussedGridCell;
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;
        public event DlgtVoid EventOpenSalesDocInfoForm;
        public event DlgtVoid EventGetIndexOfCell;
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;
        public event DlgtSendKeys EventSendKeys;
        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;
        public event DlgtOpenTaxCodePicker EventOpenTaxCodePicker;
        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;
        public event DlgtVoid EventOpenFormsSetupForm;
        public event DlgtOpenOptDocLines EventOpenOptDocLines;
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
        public event DlgtCustomer EventOpenAccountBalance;
        public event DlgtCustomer EventOpenOrders;
        public event DlgtCustomer EventOpenQuotes;
        public event DlgtOpenAvailableCredit EventOpenAvailableCredit;
        public event DlgtVoid EventOpenGoogleMapForm;
        public event DlgtBool EventOpenDeliveryMethod;
        public event DlgtOpenDeliveryCostForm EventOpenDeliveryCostForm;
        public event DlgtOpenItemWeightForm EventOpenItemWeightForm;
        public event DlgtVoid EventCloseForm;
        public event DlgtBool EventGridLastrowFocus;
        public event DlgtOpenAuthorization EventOpenAuthorization;
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        public event DlgtCustomer EventOpenCRMUserProcessingForm;

        #endregion

        #region Constructor

        /// <summary>
        /// The empty collection lets the Count checks in the other methods run before
        /// InitializeData or LoadInv has been called.
        /// </summary>
        public ContractBillingViewModel()
        {
            _contractBillingDB = new ContractBillingDB();
            ContractBillingEntities = new ObservableCollection<TestObjectEntity>();
        }

        /// <summary>Reads the company's tax codes and starts an empty document with one blank line.</summary>
        public void InitializeData()
        {
            // Called before clTaxCodes is built, because its constructor is given connect by
            // reference.
            GetConnection();
            TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.FULLTX, ref connect);
            ContractBillingEntities = new ObservableCollection<TestObjectEntity>();
            // Starts the grid with one editable blank line.
            ValidateGridAddNewIfNeeded(false, false, false);
        }

        #endregion

        #region Methods

        /// <summary>
        /// Loads the contract and its billing lines (delivery-cost lines are not grid lines) and
        /// ends the grid with a blank line. It finishes before returning: the billing run reads the
        /// lines straight after.
        /// </summary>
        public void LoadInv(string docNumber)
        {
            // Each query runs on a pool thread and the caller blocks until it ends, so LoadInv
            // returns only with the data loaded. GetAwaiter().GetResult() rethrows the query's own
            // exception, not an AggregateException.
            ContractBillEntity contract = Task.Run(() => _contractBillingDB.GetContractBillData(docNumber, false)).GetAwaiter().GetResult();
            List<ContractBillDTEntity> lines = Task.Run(() => _contractBillingDB.GetContractBillDTDetails(docNumber)).GetAwaiter().GetResult().ToList();
            // The grid is replaced before the null check. An unknown document number therefore
            // leaves an empty grid, with no blank line, and keeps the header values of the
            // previous load.
            ContractBillingEntities = new ObservableCollection<TestObjectEntity>();
            if (contract == null)
            {
                return;
            }
            DocNumber = contract.ContDocID;
            CustName = contract.CustName;
            ShipDescription = contract.ShipTo;
            // The header totals are the stored ones. They are not worked out again until an edit
            // reaches CalcTotals.
            SubTotal = contract.SubTotal;
            Tax = contract.VAT;
            Discount = contract.DiscAmt;
            Total = contract.Total;
            IncreaseStartDate = contract.IncreaseStartDate;
            // Delivery-cost lines are left off the grid, so they never count in CalcTotals.
            foreach (ContractBillDTEntity line in lines.Where(l => !l.IsDelCost))
            {
                // Price takes the stored price each and Amount the stored line total, so loaded
                // lines show their saved values without being repriced.
                ContractBillingEntities.Add(new TestObjectEntity
                {
                    Number = line.PartNumber,
                    Location = line.Location,
                    Qty = line.Qty,
                    Unit = line.Unit,
                    Price = line.PriceEaInc,
                    Discount = line.LineDiscPerc,
                    TaxCode = line.TaxCode,
                    Tax = line.LineTaxAmt,
                    Amount = line.LineTot,
                    IsInserted = true
                });
            }
            ValidateGridAddNewIfNeeded(false, false, false);
            // Set last, so a freshly loaded document counts as on file; the next GridAfterEdit
            // clears it.
            IsPosted = true;
        }

        /// <summary>Opens the picker of the cell's column: items, locations or tax codes.</summary>
        public void PickItem(int row, string fieldName, string searchText)
        {
            // An out-of-range row does nothing.
            if (row < 0 || row >= ContractBillingEntities.Count)
            {
                return;
            }
            TestObjectEntity line = ContractBillingEntities.ElementAt(row);
            AutoSearch = searchText;
            // The column is chosen by matching fieldName against the SalesFieldName description
            // text. The Number column opens the item picker even on a blank line. The location and
            // tax code pickers need an item on the row, since the location picker is given its
            // part number.
            if (fieldName == SalesFieldName.Number.GetDescriptionAttribute())
            {
                // The result is not read here; the picked items come back through
                // PopulateResultsToGrid.
                EventOpenInventoryPickerForm?.Invoke(InventoryTypeFind.All, row, fieldName);
            }
            else if (String.IsNullOrEmpty(line.Number))
            {
                return;
            }
            else if (fieldName == SalesFieldName.Location.GetDescriptionAttribute())
            {
                // With no subscriber the condition is false, so nothing is repriced.
                if (EventOpenInventoryLocationPicker != null && EventOpenInventoryLocationPicker(row, line.Number, false, 0))
                {
                    GridAfterEdit(fieldName, row, false, false, false, false);
                }
            }
            else if (fieldName == SalesFieldName.TaxCode.GetDescriptionAttribute())
            {
                if (EventOpenTaxCodePicker != null && EventOpenTaxCodePicker(row, TaxCodes))
                {
                    GridAfterEdit(fieldName, row, false, false, false, false);
                }
            }
        }

        /// <summary>
        /// Puts the picked items on the grid: the first on the picking row when it is blank, the
        /// rest on new lines, each at the default sale quantity and selling price.
        /// </summary>
        public async void PopulateResultsToGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            // Being async void, any exception would not reach the caller, so it is shown in a
            // dialog here.
            try
            {
                if (inventoryPickerViewModel?.PickedInventoryList == null)
                {
                    return;
                }
                foreach (InventoryEntity item in inventoryPickerViewModel.PickedInventoryList)
                {
                    TestObjectEntity line;
                    // Only a blank picking row is reused; after that, row follows the newly added
                    // lines. Example: three items picked on blank row 2 of a three-line grid go to
                    // rows 2, 3 and 4, and a blank row 5 is then added and focused.
                    if (row >= 0 && row < ContractBillingEntities.Count && String.IsNullOrEmpty(ContractBillingEntities.ElementAt(row).Number))
                    {
                        line = ContractBillingEntities.ElementAt(row);
                    }
                    else
                    {
                        line = new TestObjectEntity();
                        ContractBillingEntities.Add(line);
                        row = ContractBillingEntities.Count - 1;
                    }
                    line.Number = item.PartNumber;
                    // A default sale quantity of zero becomes 1.
                    line.Qty = item.DefSaleQty == 0 ? 1 : item.DefSaleQty;
                    line.Unit = item.StockUnit;
                    line.Price = item.Selling;
                    // Each item waits for its location lookup before the next item is placed, so
                    // lines fill in one at a time.
                    line.Location = await _contractBillingDB.FetchInvLocation(item.PartNumber, DefaultInvLocation ?? String.Empty);
                    // Reprices the line through the quantity column so that its amount, tax and
                    // the totals include the new item.
                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), row, false, false, false, false);
                }
                ValidateGridAddNewIfNeeded(false, false, false);
                // Focus goes to the Number cell of the last line, which is the blank line added
                // just above.
                EventFocussedGridCell?.Invoke(ContractBillingEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Works out the edited line again (price times quantity less its discount percentage,
        /// tax from its tax code) and then the document totals.
        /// </summary>
        public void GridAfterEdit(string fieldName, int row, bool isPartEdit, bool isQtyEdit, bool isPriceEdit, bool isDiscountEdit)
        {
            if (row < 0 || row >= ContractBillingEntities.Count)
            {
                return;
            }
            TestObjectEntity line = ContractBillingEntities.ElementAt(row);
            // Blank lines are never marked or repriced, and CalcTotals skips them too.
            if (String.IsNullOrEmpty(line.Number))
            {
                return;
            }
            line.IsInserted = true;
            // Any repricing marks the document as changed.
            IsPosted = false;

            // Example: Price 12.345 × Qty 3 = 37.035, which rounds to 37.04 (Math.Round rounds
            // halves to even). A 10% discount then gives 3.704, rounded to 3.70, so the amount is
            // 33.34.
            decimal gross = Math.Round(line.Price * line.Qty, 2);
            decimal lineDiscount;
            // A discount of 100 or more is clamped to 100, which makes the amount zero. A negative
            // discount is clamped to 0. Both write back to the line.
            if (line.Discount >= 100)
            {
                line.Discount = 100;
                lineDiscount = gross * -1;
            }
            else if (line.Discount < 0)
            {
                line.Discount = 0;
                lineDiscount = 0;
            }
            else
            {
                lineDiscount = Math.Round(gross * (line.Discount / 100), 2) * -1;
            }
            line.Amount = Math.Round(gross + lineDiscount, 2);

            // Tax is worked out only when tax codes are loaded and set up and the line has a code;
            // any other case gives zero tax.
            if (TaxCodes != null && !TaxCodes.TaxNotSetup && !String.IsNullOrEmpty(line.TaxCode))
            {
                // Each line gets its own empty exemption set, while CustomerExemptions is shared
                // by all lines.
                clTaxExemptions taxExemptions = new clTaxExemptions();
                clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxExemptions);
                taxLine.InputTaxCode = line.TaxCode;
                taxLine.InputLineAmount = line.Amount;
                // The clTaxLine is kept on the line as TaxObject along with the tax it produced.
                line.TaxObject = taxLine;
                // A tax line flagged as not valid gives zero tax instead of its computed total.
                line.Tax = taxLine.LineNotValid ? 0 : taxLine.ReturnTotalTax();
            }
            else
            {
                line.Tax = 0;
            }
            // The totals are rebuilt from every line, not adjusted for this one, so edits cannot
            // accumulate drift.
            CalcTotals();
        }

        /// <summary>Adds a blank line when the grid is empty or its last line holds an item.</summary>
        public void ValidateGridAddNewIfNeeded(bool isFromPart, bool isFromQty, bool isFocusLastRow)
        {
            // A line is added only when the grid is empty or its last line holds an item, so
            // repeated calls never leave two blank lines at the end.
            if (ContractBillingEntities.Count == 0 || !String.IsNullOrEmpty(ContractBillingEntities.Last().Number))
            {
                ContractBillingEntities.Add(new TestObjectEntity());
            }
        }

        private void CalcTotals()
        {
            // Lines without an item number, including the trailing blank line, are left out of the
            // totals.
            var lines = ContractBillingEntities.Where(l => !String.IsNullOrEmpty(l.Number)).ToList();
            SubTotal = Math.Round(lines.Sum(l => l.Amount), 4);
            Tax = Math.Round(lines.Sum(l => l.Tax), 4);
            // The header Discount comes from the loaded contract, and no line edit changes it.
            // Example: SubTotal 33.34 plus Tax 5.00 less Discount 2.00 gives a Total of 36.34.
            Total = Math.Round(SubTotal + Tax - Discount, 4);
        }

        #endregion
    }
}
