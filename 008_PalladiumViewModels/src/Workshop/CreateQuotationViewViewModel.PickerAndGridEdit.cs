/*
 * Handles the inventory grid of a workshop quotation, job or invoice: picking inventory into rows,
 * recalculating a line after one of its cells is edited, capturing dimension values, guarding
 * serial-numbered rows and checking for open jobs. Picks start with PickInventory, which raises an
 * event so the view can open the picker. PopulateResultsToGrid then writes the chosen items into
 * rows and runs GridAfterEdit on each one. GridAfterEdit is the central recalculation step; it
 * chooses its work by field name and usually ends with SetGridLineNumber and CalculateSummary.
 * LoadDimensions stores the row in _rowLoadDimensions and fills _salesDimensionsPickerVM, and
 * AfterSalesDimensionsOpen reads both, so it must run after LoadDimensions for the same row.
 * Errors are shown through ErrorDialog instead of being thrown to the caller.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.ViewModels.AccountsReceivable;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using MessageBox = System.Windows.Forms.MessageBox;
using DialogResult = System.Windows.Forms.DialogResult;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        /// <summary>
        /// Only JOB and INVOICE transactions are checked; every other type goes straight to a true
        /// result. The outcome is left in ResultForOpenJob instead of being returned. Because the
        /// method is async void, a caller cannot await it, so the flag holds its final value only
        /// after the database lookups have finished.
        /// </summary>
        public async void ValidationCheckForSingleJobOpen(string serviceableItem, bool isConvert = false)
        {
            try
            {
                if (_transactionType == WSTransactionType.JOB || _transactionType == WSTransactionType.INVOICE)
                {
                    // Converting into an invoice skips the open-job lookup. For any other JOB or
                    // INVOICE call, a false result from GetOpenJobs counts as an existing open
                    // job, shows the warning and sets the flag to false.
                    if (!(_transactionType == WSTransactionType.INVOICE && isConvert == true))
                    {
                        bool result = await _createQuotationDB.GetOpenJobs(serviceableItem);
                        if (result == false)
                        {
                            MessageBox.Show(ExceptionMessage.AlreadyOpenJobMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            ResultForOpenJob = false;
                            return;
                        }
                    }

                    // The quotation check runs only when this is not a conversion. A false result
                    // from GetQuotationFromServicableItem asks a Yes/No question; any answer other
                    // than Yes sets the flag to false, and Yes continues to a true result.
                    if (isConvert == false)
                    {
                        bool result = await _createQuotationDB.GetQuotationFromServicableItem(serviceableItem);
                        if (result == false)
                        {
                            if (MessageBox.Show(string.Format(ExceptionMessage.QuotationAvailableMessage, SystemVariables.PL_MessageDisplay), System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != DialogResult.Yes)
                            {
                                ResultForOpenJob = false;
                                return;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // After the dialog, execution falls through to the final assignment, so a failed
                // lookup still leaves ResultForOpenJob true.
                ErrorDialog.ShowDialog(ex, false);
            }
            // Reached on every path that did not return early, including the path through the
            // catch block.
            ResultForOpenJob = true;
        }

        /// <summary>
        /// EventGetIndexOfCell is raised before SelectedRowIndex and FieldName are read, so
        /// whatever its handler sets is in place first. The current row's Number becomes the
        /// picker's search text.
        /// </summary>
        public void PickInventory()
        {
            try
            {
                if (this.EventGetIndexOfCell != null)
                    this.EventGetIndexOfCell();
                PickInventoryItem(SelectedRowIndex, FieldName, SelectedProcessDocDTEntity.Number);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds a picker over all inventory types and hands it to the view through
        /// EventOpenWorkshopInventoryItemPicker, together with the field name and search text.
        /// PopulateResultsToGrid takes an InventoryPickerViewModel of this kind and writes the
        /// picked items into the grid. The method is async void but contains no await, so it runs
        /// to completion synchronously.
        /// </summary>
        async void PickInventoryItem(int row, string fieldName, string searchText = "")
        {
            try
            {
                var inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.ALL);

                // Creates the repository on first use, so the flag assignment below always has an
                // instance to write to.
                if (_createQuotationDB == null)
                    _createQuotationDB = new CreateQuotationDB();

                _createQuotationDB._isCreateQuoteEvent = false;

                if (this.EventOpenWorkshopInventoryItemPicker != null)
                    this.EventOpenWorkshopInventoryItemPicker(inventoryPickerViewModel, true, fieldName, searchText);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
            }
        }

        /// <summary>
        /// Zeroes prices only for internal assets on INVOICE, JOB or Quote documents. If
        /// isFromPicker is false, only rowIndex is cleared, and that index must exist in the
        /// collection. If isFromPicker is true, the range runs from rowIndex to the last row.
        /// Example: 5 rows, rowIndex 2 and isFromPicker true clear rows 2, 3 and 4. If rowIndex is
        /// past the end, the loop clears nothing. The document totals are reset in either case.
        /// </summary>
        public void ClearPrice(int rowIndex = 0, bool isFromPicker = false)
        {
            if (InternalAssetInfo.IsInternalAsset == true)
            {
                if (_transactionType == WSTransactionType.INVOICE || _transactionType == WSTransactionType.JOB ||
                                    _transactionType == WSTransactionType.Quote)
                {
                    int rowCount = rowIndex;
                    int rowMaxCount = rowIndex;
                    if (isFromPicker == true)
                    {
                        rowCount = rowIndex;
                        rowMaxCount = ProcessDocDTEntities.Count - 1;
                    }

                    for (int i = rowCount; i <= rowMaxCount; i++)
                    {
                        ProcessDocDTEntities[i].Price = 0;
                        ProcessDocDTEntities[i].OrigPrice = 0;
                        ProcessDocDTEntities[i].Discount = 0;
                        ProcessDocDTEntities[i].MarginPercentage = 0;
                        ProcessDocDTEntities[i].Tax = 0;
                        ProcessDocDTEntities[i].Amount = 0;
                        ProcessDocDTEntities[i].DiscountPercentage = 0;
                        ProcessDocDTEntities[i].OrigDiscountPercent = 0;
                        ProcessDocDTEntities[i].AmountForUsedQty = 0;
                    }

                    SubTotal = 0;
                    VAT = 0;
                    Total = 0;
                    DeliveryCost = 0;
                    DiscountPercent = 0;
                    Discount = 0;
                    // The display total is the home currency symbol followed by " 0.00", to match
                    // the zeroed amounts.
                    this.InventoryTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";
                }
            }
        }

        /// <summary>
        /// Opens the dimensions form for one row. The row is stored in _rowLoadDimensions so that
        /// AfterSalesDimensionsOpen can later write the captured values back to the same line.
        /// </summary>
        private async void LoadDimensions(int row)
        {
            try
            {
                _rowLoadDimensions = row;

                // An empty dimension profile raises InvalidUserOperationException. The catch below
                // shows it, and the form is not opened.
                if (ProcessDocDTEntities.ElementAt(row).DimensionProfile == string.Empty)
                {
                    throw new InvalidUserOperationException(String.Format(ExceptionMessage.DimensionProfileNotSetUp));
                }
                else
                {
                    // The form opens only when GetDimProSales returns true for the row's item
                    // number; otherwise the method does nothing.
                    if (await _salesDB.GetDimProSales(ProcessDocDTEntities.ElementAt(row).Number))
                    {
                        _salesDimensionsPickerVM = new SalesDimensionsPickerViewModel(false, false);
                        _salesDimensionsPickerVM.DimProCode = ProcessDocDTEntities.ElementAt(row).DimensionProfile;
                        _salesDimensionsPickerVM.Price = ProcessDocDTEntities.ElementAt(row).Price;

                        var dimensionGUID = ProcessDocDTEntities.ElementAt(row).DimensionGUID;
                        // Earlier entries for this line are found by matching their DocGUID to the
                        // row's DimensionGUID. The result is null if no dimensions were recorded
                        // yet, and the form then starts empty.
                        _salesDimensionsPickerVM.DimensionsObject = DimensionsList.FirstOrDefault(x => x.DocGUID == ProcessDocDTEntities.ElementAt(row).DimensionGUID);

                        if (_salesDimensionsPickerVM.DimensionsObject != null)
                        {
                            // The line count from the database is compared with the number of
                            // visible saved items that have LineNo 1. Example: 4 profile lines
                            // against 3 saved items gives a mismatch, which prompts the user. No
                            // ends the method without opening the form. Yes discards the saved
                            // values so the form opens blank.
                            int dimProLinesCount = await _salesDB.GetDimProLinesForLoadDimensions(ProcessDocDTEntities.ElementAt(row).DimensionProfile);
                            int dimensionObjectCount = _salesDimensionsPickerVM.DimensionsObject.ProfileItems.FindAll(x => x.LineNo == 1 && x.Visible == true).Count;

                            if (dimProLinesCount != dimensionObjectCount)
                            {
                                if (MessageBox.Show(String.Format(ExceptionMessage.DimensionProfileChanged, SystemVariables.PL_MessageDisplay), System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != DialogResult.Yes)
                                {
                                    return;
                                }
                                _salesDimensionsPickerVM.DimensionsObject = null;
                            }
                        }

                        // The view opens the form with the prepared picker. The values entered
                        // there are read back by AfterSalesDimensionsOpen through
                        // _salesDimensionsPickerVM.
                        if (EventOpenSalesDimensionsForm != null)
                        {
                            EventOpenSalesDimensionsForm(_salesDimensionsPickerVM);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Depends on _rowLoadDimensions and _salesDimensionsPickerVM set by LoadDimensions.
        /// Rebuilds the dimension set for that row from the form's data table, then recalculates
        /// the row.
        /// </summary>
        public void AfterSalesDimensionsOpen()
        {
            try
            {
                // Removes every entry carrying the row's DimensionGUID. Together with the Add
                // below, the row ends with exactly one dimension set.
                foreach (var item in DimensionsList.FindAll(x => x.DocGUID == ProcessDocDTEntities.ElementAt(_rowLoadDimensions).DimensionGUID).ToArray())
                {
                    DimensionsList.Remove(item);
                }

                LineDimensionProfileEntity newDimensionLine = new LineDimensionProfileEntity();
                newDimensionLine.DocGUID = ProcessDocDTEntities.ElementAt(_rowLoadDimensions).DimensionGUID;

                // Each table cell becomes one DimensionsEntity, with zero-based row and column
                // indexes as LineNo and ColNo. Example: a 2×3 table gives 6 entries, LineNo 0–1
                // and ColNo 0–2. A blank cell is stored as 0. Non-numeric text makes
                // Convert.ToDecimal throw; the dialog is then shown and the entries removed above
                // are not replaced.
                for (int i = 0; i < _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows.Count; i++)
                {
                    for (int j = 0; j < _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns.Count; j++)
                    {
                        DimensionsEntity dimensionLine = new DimensionsEntity();
                        dimensionLine.LineNo = i;
                        dimensionLine.ColNo = j;
                        string cellText = _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows[i][j].ToString();
                        dimensionLine.Value = string.IsNullOrWhiteSpace(cellText) ? 0 : Convert.ToDecimal(cellText);
                        dimensionLine.ColHeading = _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns[j].Caption;
                        newDimensionLine.ProfileItems.Add(dimensionLine);
                    }
                }

                DimensionsList.Add(newDimensionLine);

                // Runs the quantity recalculation with the field name that matches the document
                // type: Quote and the default use the Qty description, JOB uses "JobQty" and
                // INVOICE uses "InvoicedQty". GridAfterEdit has no "InvoicedQty" case, so for
                // invoices only its steps outside the switch run.
                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), _rowLoadDimensions);
                        break;
                    case WSTransactionType.JOB:
                        GridAfterEdit("JobQty", _rowLoadDimensions);
                        break;
                    case WSTransactionType.INVOICE:
                        GridAfterEdit("InvoicedQty", _rowLoadDimensions);
                        break;
                    default:
                        GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), _rowLoadDimensions);
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Rows that are not serial-tracked may always change. A serial row is blocked when any of
        /// its UserData entries has SerialLotType 0 and a non-empty LastDoc. The block is signalled
        /// by throwing: the catch shows the message and returns false. Any other exception also
        /// returns false. Null UserData allows the change.
        /// </summary>
        public bool AllowSerialLotRowChange(int row)
        {
            if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial == false)
            {
                return true;
            }
            try
            {
                List<SerialNumberEntity> snLine = ProcessDocDTEntities.ElementAt(row).UserData;

                if (snLine != null)
                {
                    foreach (var serLine in snLine)
                    {
                        if (serLine.SerialLotType == 0 && serLine.LastDoc.Length > 0)
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.SerialItemNotChangedMesssage);
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }

        }

        /// <summary>
        /// Uses the same refresh-then-read order as PickInventory: the event handler runs before
        /// SelectedRowIndex and FieldName are passed to GridAfterEdit.
        /// </summary>
        public void CellValueChanged()
        {
            if (this.EventGetIndexOfCell != null)
                this.EventGetIndexOfCell();
            GridAfterEdit(FieldName, SelectedRowIndex);
        }

        /// <summary>
        /// Writes each picked item into a row. Every quantity field that is set gets 1, used and
        /// requisition quantities get 0, and discount, margin and amount are reset before
        /// GridAfterEdit recalculates the row.
        /// </summary>
        public void PopulateResultsToGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                decimal qty = 1;

                int selectedItemsCount = 0;
                if (inventoryPickerViewModel.PickedInventoryList != null)
                {
                    selectedItemsCount = inventoryPickerViewModel.PickedInventoryList.Count;
                }
                foreach (var item in inventoryPickerViewModel.PickedInventoryList)
                {
                    ProcessDocDTEntities.ElementAt(row).Number = item.PartNumber;
                    ProcessDocDTEntities.ElementAt(row).Type = item.Type;
                    ProcessDocDTEntities.ElementAt(row).TypeDesc = CommonFunctions.GetItemTypeDiscription(item.Type);
                    ProcessDocDTEntities.ElementAt(row).Description = item.Description;
                    ProcessDocDTEntities.ElementAt(row).Qty = qty;
                    ProcessDocDTEntities.ElementAt(row).QuotedQty = qty;
                    ProcessDocDTEntities.ElementAt(row).JobQty = qty;
                    ProcessDocDTEntities.ElementAt(row).UsedQty = 0;
                    ProcessDocDTEntities.ElementAt(row).QtyFromReqvisition = 0;
                    ProcessDocDTEntities.ElementAt(row).InvoicedQty = qty;
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = 0;
                    ProcessDocDTEntities.ElementAt(row).Amount = 0;
                    GridAfterEdit(fieldName, row);
                    // The first item goes into the row that was passed in. When more than one item
                    // is picked, every later item goes into whichever row is last in the
                    // collection at that moment.
                    if (selectedItemsCount > 1)
                    {
                        row = ProcessDocDTEntities.Count - 1;
                    }

                }
                // Removes rows with no item number. The loop walks backwards so a removal does not
                // shift rows that are still to be visited. Example: with rows 1 and 3 empty out of
                // 0–3, row 3 goes first, then row 1.
                int ProcessListCount = ProcessDocDTEntities.Count;
                for (int i = ProcessListCount - 1; i >= 0; i--)
                {
                    if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number))
                        ProcessDocDTEntities.Remove(ProcessDocDTEntities.ElementAt(i));
                }

                _isSNLotCancelled = false;

                // The buyout flag is used once: the button state is updated and the flag is
                // cleared, so a later pick does not repeat the update.
                if (_isBuyoutItemSelected)
                {
                    EnableDisableBOCostBtn();
                    _isBuyoutItemSelected = false;
                }

                // Replaces the collection with a new instance holding the same entities in the
                // same order.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>(ProcessDocDTEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Recalculates one row after fieldName changed. The order is: IsValidInfo gate, the
        /// used-quantity step, contract pricing for JOB and INVOICE, the field-specific switch,
        /// then line numbering and the document summary. Branches that return early skip the last
        /// two steps. Because the method is async void, callers such as the picker loop continue at
        /// its first await without waiting for it to finish.
        /// </summary>
        async void GridAfterEdit(string fieldName, int row, bool isCancelAssign = false, bool isSerialLot = false, bool isLineDiscOveride = false, bool isIgnoreManualTax = false,
            bool isBypassDimensionInvoke = false, bool isBypassMarginAuth = false, bool isBypassContractPricing = false, bool isIgnoreSOItemAvail = false)
        {
            try
            {
                // An invalid field or row ends the edit before any value is changed.
                if (IsValidInfo(fieldName, row) == false)
                {
                    return;
                }

                // The used-quantity amounts are awaited before the other steps. Outside Quotes,
                // the repository's _isCreateQuoteEvent flag is then cleared, and the repository is
                // created first if needed.
                if (fieldName == SalesFieldName.UsedQty.GetDescriptionAttribute())
                {
                    await UsedQtyChanged(row, isCancelAssign, isSerialLot);
                    if (_transactionType != WSTransactionType.Quote)
                    {
                        if (_createQuotationDB == null)
                            _createQuotationDB = new CreateQuotationDB();

                        _createQuotationDB._isCreateQuoteEvent = false;
                    }
                }

                decimal orgPrice;
                orgPrice = ProcessDocDTEntities.ElementAt(row).Price;

                if (_transactionType == WSTransactionType.INVOICE || _transactionType == WSTransactionType.JOB)
                {
                    if (!isBypassContractPricing)
                    {
                        // Only the first entry of the returned dictionary is consulted. A true
                        // value turns the busy indicator off, and an empty dictionary does
                        // nothing.
                        Dictionary<decimal, bool> isApplyAlertDisc = await IntAssetTrxPriceProcNew(false);
                        if (isApplyAlertDisc.Count > 0)
                        {
                            if (isApplyAlertDisc.FirstOrDefault().Value)
                            {
                                ShowBusy(false);
                            }
                        }
                    }
                }

                switch (fieldName)
                {
                    // Loads item defaults for a newly entered number on Quote, JOB or INVOICE
                    // documents.
                    case "Number":
                        #region Number Block
                        if (_transactionType == WSTransactionType.Quote || _transactionType == WSTransactionType.JOB || _transactionType == WSTransactionType.INVOICE)
                        {
                            // Inventory that needs approval is refused only on jobs. The exception
                            // is shown by the catch, so the summary is not recalculated.
                            if (await _salesDB.GetApprovalForInventory(ProcessDocDTEntities.ElementAt(row).Number) && _transactionType == WSTransactionType.JOB)
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.InventoryApprovalRestriction);
                            }


                            _salesDB.DefaultInventoryInformation(ProcessDocDTEntities.ElementAt(row).Number);

                            // The defaults are read back from the static SalesDB._dbEntity. A
                            // blank PartNo means no item was found, so the row is cleared and
                            // pricing is re-run.
                            if (!string.IsNullOrWhiteSpace(SalesDB._dbEntity.PartNo))
                            {
                                ProcessDocDTEntities.ElementAt(row).InventoryGUID = SalesDB._dbEntity.PartNo;
                                ProcessDocDTEntities.ElementAt(row).Price = Convert.ToDecimal(SalesDB._dbEntity.Price);
                                ProcessDocDTEntities.ElementAt(row).OrigPrice = Convert.ToDecimal(SalesDB._dbEntity.Price);
                                ProcessDocDTEntities.ElementAt(row).IsDimensionsRequired = Convert.ToBoolean(SalesDB._dbEntity.DimensionsRequired);

                                ProcessDocDTEntities.ElementAt(row).LocationName = Convert.ToString(SalesDB._dbEntity.LocationName);
                                ProcessDocDTEntities.ElementAt(row).StockQuantity = ProcessDocDTEntities.ElementAt(row).OrgStockQuantity = Convert.ToDecimal(SalesDB._dbEntity.StockQuantity);
                                // Cost is copied only outside Quotes and only when no buyout item
                                // is selected, so an entered buyout cost is not overwritten by the
                                // inventory cost.
                                if (_transactionType != WSTransactionType.Quote && (_isBuyoutItemSelected != true))
                                {
                                    ProcessDocDTEntities.ElementAt(row).CostPrice = Convert.ToDecimal(SalesDB._dbEntity.CostPrice);
                                    ProcessDocDTEntities.ElementAt(row).OrigCostPrice = Convert.ToDecimal(SalesDB._dbEntity.CostPrice);
                                }

                                ProcessDocDTEntities.ElementAt(row).InventoryTaxCode = SalesDB._dbEntity.TaxCode;

                                ProcessDocDTEntities.ElementAt(row).InventoryType = SalesDB._dbEntity.InventoryType;
                                ProcessDocDTEntities.ElementAt(row).IsInventorySerial = Convert.ToBoolean(SalesDB._dbEntity.IsInventorySerial);
                                ProcessDocDTEntities.ElementAt(row).IsBuyoutItem = SalesDB._dbEntity.IsBuyOutItem;
                            }
                            else
                            {
                                ClearGridRow(row);
                                IntAssetTrxPriceProc(isCancelAssign);
                            }
                            // The freight-onboard item gets VatType 1 and the local home tax code
                            // only in the first row. In any other row, and for any other item, the
                            // inventory tax code applies.
                            if (row == 0 && ProcessDocDTEntities.ElementAt(row).Number == SystemVariables.FreightOnboardItem)
                            {
                                ProcessDocDTEntities.ElementAt(row).VatType = 1;
                                ProcessDocDTEntities.ElementAt(row).TaxCode = SystemVariables.LocalHomeTaxCode;
                            }
                            else
                            {
                                ProcessDocDTEntities.ElementAt(row).TaxCode = ProcessDocDTEntities.ElementAt(row).InventoryTaxCode;
                                GetTaxTypeDescription(row);
                            }


                            // Unless manual tax is to be kept, the tax code is marked invalid
                            // before the general tax code is looked up again.
                            if (isIgnoreManualTax == false)
                            {
                                ProcessDocDTEntities.ElementAt(row).TaxCodeIsValid = false;
                                await GetInventoryGenTaxCode(row);
                            }
                        }
                        break;
                    #endregion
                    #region Type Block
                    case "Type":
                        int type = ProcessDocDTEntities.ElementAt(row).Type;
                        ProcessDocDTEntities.ElementAt(row).TypeDesc = CommonFunctions.GetItemTypeDiscription(type);
                        break;
                    #endregion
                    #region QTY / JobQTY / InvoiceQty / UsedQty
                    // All three quantity fields recompute Amount from Qty, not from the edited
                    // field. Example: Qty 3 × Price 12.50 gives Amount and LineAmount of 37.50. On
                    // invoices, Tax, AmountForUsedQty and MarginAmount are zeroed.
                    case "QuotedQty":
                    case "Qty":
                    case "JobQty":
                        ProcessDocDTEntities.ElementAt(row).Amount = ProcessDocDTEntities.ElementAt(row).Qty * ProcessDocDTEntities.ElementAt(row).Price;
                        ProcessDocDTEntities.ElementAt(row).LineAmount = ProcessDocDTEntities.ElementAt(row).Amount;
                        if (_transactionType == WSTransactionType.INVOICE)
                        {
                            decimal amount;
                            amount = ProcessDocDTEntities.ElementAt(row).Amount;
                            ProcessDocDTEntities.ElementAt(row).Tax = ProcessDocDTEntities.ElementAt(row).AmountForUsedQty = 0;
                            ProcessDocDTEntities.ElementAt(row).MarginAmount = 0;
                        }

                        AssignCommonValuesForQty(row);
                        if (_transactionType == WSTransactionType.Quote || _transactionType == WSTransactionType.JOB)
                        {
                            await IntAssetTrxPriceProcNew(false);
                        }

                        // On jobs, the invoiced quantity follows Qty after pricing has run.
                        if (_transactionType == WSTransactionType.JOB)
                        {
                            ProcessDocDTEntities.ElementAt(row).InvoicedQty = ProcessDocDTEntities.ElementAt(row).Qty;
                        }
                        break;
                    #endregion
                    #region Discount Block
                    case "Discount":
                        // A row that needs a discount override stops here, before both the
                        // discount and the summary are updated.
                        if (IsOverrideDiscountRow(row, isLineDiscOveride))
                        {
                            return;
                        }

                        // A zero Amount would divide by zero, so in that case all three discount
                        // fields are zeroed instead. Otherwise the percentage is Discount / Amount
                        // × 100, rounded to 3 places. Example: Discount −6 on Amount 60 gives
                        // −10.000. _decPlaces is left at 2 afterwards.
                        if (ProcessDocDTEntities.ElementAt(row).Amount != 0)
                        {
                            _decPlaces = 3;
                            decimal discPer = Math.Round((ProcessDocDTEntities.ElementAt(row).Discount / ProcessDocDTEntities.ElementAt(row).Amount) * 100, 3);
                            _decPlaces = 2;
                            ProcessDocDTEntities.ElementAt(row).DiscountPercentage = discPer;
                            ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = discPer;

                            // An employee without CanGiveDoctDisc may only use MaxDiscInventory,
                            // compared at 3 decimal places. Any other value is replaced by it,
                            // line figures are recalculated, and the method returns before the
                            // summary.
                            if (SystemVariables.CurrentEmployee.CanGiveDoctDisc == false)
                            {
                                if (Convert.ToDecimal(Math.Round(ProcessDocDTEntities.ElementAt(row).DiscountPercentage, 3)) != Convert.ToDecimal(Math.Round(SystemVariables.MaxDiscInventory, 3)))
                                {
                                    MessageBox.Show(string.Format(ExceptionMessage.RoleHasNoPermissionToOverriedDiscount, SystemVariables.PL_MessageDisplay),
                                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);

                                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = SystemVariables.MaxDiscInventory;
                                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = SystemVariables.MaxDiscInventory;
                                    CalculateLineNumbers(row);
                                    return;
                                }
                            }
                        }
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).Discount = ProcessDocDTEntities.ElementAt(row).DiscountPercentage = ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                        }
                        // A price that rounds to zero gives a zero LineAmount. Otherwise
                        // LineAmount is Amount + Discount, rounded to 2 places. Example: 60 + (−6)
                        // gives 54.00.
                        if (Convert.ToDecimal(Math.Round(ProcessDocDTEntities.ElementAt(row).Price, 2)) == 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).LineAmount = Convert.ToDecimal(Math.Round(ProcessDocDTEntities.ElementAt(row).Price, 2));
                        }
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).LineAmount = Convert.ToDecimal(Math.Round(ProcessDocDTEntities.ElementAt(row).Amount + ProcessDocDTEntities.ElementAt(row).Discount, 2));
                        }
                        break;
                    #endregion
                    #region DiscountPercentage Block
                    case "DiscountPercentage":
                        if (IsOverrideDiscountRow(row, isLineDiscOveride))
                        {
                            return;
                        }
                        CalculateDiscount(row);
                        break;
                    #endregion
                    #region MarkupPercentage Block
                    case "MarginPercentage":
                        CalculateMarkup(row, isBypassMarginAuth);
                        break;
                    #endregion
                    #region Price Block
                    // A price above MaximumPrice re-runs pricing. For internal-asset pricing the
                    // entered price is kept and the message shows the maximum. Otherwise the price
                    // returns to OrigPrice. In both cases Amount is then recomputed as Qty ×
                    // Price.
                    case "Price":

                        if (ProcessDocDTEntities.ElementAt(row).Price > SystemVariables.MaximumPrice)
                        {
                            await IntAssetTrxPriceProcNew(true);
                            if (SystemVariables.IsInternalAssetPrice == true)
                            {
                                MessageBox.Show(string.Format(SystemVariables.WrongInternalAssetPrice, CommonFunctions.DecFormatter(SystemVariables.PL_CostPriceDecim, SystemVariables.MaximumPrice)),
                                            System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                            }
                            else
                            {
                                ProcessDocDTEntities.ElementAt(row).Price = ProcessDocDTEntities.ElementAt(row).OrigPrice;
                                MessageBox.Show(string.Format(ExceptionMessage.ExceedingMaximumPrice, SystemVariables.PL_MessageDisplay),
                                            System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                            }
                            ProcessDocDTEntities.ElementAt(row).Amount = ProcessDocDTEntities.ElementAt(row).Qty * ProcessDocDTEntities.ElementAt(row).Price;
                            ProcessDocDTEntities.ElementAt(row).LineAmount = ProcessDocDTEntities.ElementAt(row).Amount;

                        }
                        else
                        {
                            // Pricing is re-run only when the price differs from the last loaded
                            // default. If SalesDB._dbEntity is null, or the price is unchanged,
                            // only the amount is updated.
                            if (SalesDB._dbEntity != null && ProcessDocDTEntities.ElementAt(row).Price != SalesDB._dbEntity.Price)
                            {
                                UpdateAmount(row);
                                await IntAssetTrxPriceProcNew(true);
                            }
                            else
                            {
                                UpdateAmount(row);
                            }

                            decimal minMarkup, maxMarkup;

                            // Inside this case fieldName is always "Price", so only the invoice
                            // test decides whether the margin limits apply.
                            if (fieldName != "MarginPercentage" && fieldName != "MarginAmount" && _transactionType != WSTransactionType.INVOICE)
                            {
                                minMarkup = SystemVariables.CurrentEmployee.MinDocMargin;
                                maxMarkup = SystemVariables.CurrentEmployee.MaxDocMargin;
                                decimal newMarkup = ProcessDocDTEntities.ElementAt(row).MarginPercentage;

                                if (!isBypassMarginAuth)
                                {
                                    // Limits apply only when the employee has a nonzero minimum or
                                    // maximum and the markup is positive. Example: minimum 10,
                                    // maximum 40 and markup 8 ask for approval, while a markup of
                                    // 0 is never checked.
                                    if (minMarkup != 0 || maxMarkup != 0)
                                    {
                                        if (newMarkup > decimal.Zero)
                                        {
                                            if (newMarkup < minMarkup)
                                            {
                                                string errorMessage = String.Format(ExceptionMessage.LessThanMinimumMarkup, SystemVariables.PL_MessageDisplay);
                                                ContractServiceApprovalViewModel adminAuthPicker = new ContractServiceApprovalViewModel(false, errorMessage);
                                                if (this.EventContractServiceApprovalWindow != null)
                                                {
                                                    this.EventContractServiceApprovalWindow(adminAuthPicker);
                                                }
                                                // AuthResult is read as soon as the event returns.
                                                // If approval is given and MIN_MAXMARGIN_APPROVAL is
                                                // 1, markup is recalculated with the check bypassed
                                                // and the method returns before the summary. If
                                                // approval is given with any other setting,
                                                // execution falls through to the summary.
                                                if (adminAuthPicker.AuthResult)
                                                {
                                                    if (SystemVariables.SysData[SysDataEntry.MIN_MAXMARGIN_APPROVAL].AsInteger == 1)
                                                    {
                                                        ShowBusy(true);
                                                        await CalculateMarkup(row, true);
                                                        return;
                                                    }
                                                }
                                                else
                                                {
                                                    // On refusal the price returns to OrigPrice, and the
                                                    // discount percentage is cleared unless
                                                    // internal-asset pricing applies. The edit is then
                                                    // re-run as a Price change so the reverted price
                                                    // goes through the same path.
                                                    ProcessDocDTEntities.ElementAt(row).Price = ProcessDocDTEntities.ElementAt(row).OrigPrice;
                                                    if (SystemVariables.IsInternalAssetPrice == false)
                                                        ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;

                                                    GridAfterEdit("Price", row);
                                                    return;
                                                }
                                            }
                                            else if (newMarkup > maxMarkup)
                                            {
                                                // Mirrors the minimum check for a markup above the
                                                // employee's maximum.
                                                string errorMessage = String.Format(ExceptionMessage.GreaterThanMaximumMarkup, SystemVariables.PL_MessageDisplay);
                                                ContractServiceApprovalViewModel adminAuthPicker = new ContractServiceApprovalViewModel(false, errorMessage);
                                                if (this.EventContractServiceApprovalWindow != null)
                                                {
                                                    this.EventContractServiceApprovalWindow(adminAuthPicker);
                                                }
                                                if (adminAuthPicker.AuthResult)
                                                {
                                                    if (SystemVariables.SysData[SysDataEntry.MIN_MAXMARGIN_APPROVAL].AsInteger == 1)
                                                    {
                                                        ShowBusy(true);
                                                        await CalculateMarkup(row, true);
                                                        return;
                                                    }
                                                }
                                                else
                                                {
                                                    ProcessDocDTEntities.ElementAt(row).Price = ProcessDocDTEntities.ElementAt(row).OrigPrice;
                                                    if (SystemVariables.IsInternalAssetPrice == false)
                                                        ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;

                                                    GridAfterEdit("Price", row);
                                                    return;
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        break;
                    #endregion
                    #region VAT Block
                    // A VAT type change needs no row-level work; only line numbering and the
                    // summary below run.
                    case "VatType":
                        break;
                    #endregion
                }
                // Reached by every case that does not return early.
                SetGridLineNumber(row);
                CalculateSummary();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sets the row's discount and used-quantity amount from Price × UsedQty. On invoices, it
        /// then checks the used quantity against the serial numbers assigned to the row and
        /// refreshes those numbers when the two differ.
        /// </summary>
        async Task UsedQtyChanged(int row, bool isCancelAssign = false, bool isSerialLot = false, bool isProcessedForSerialLot = true)
        {
            try
            {
                WSTransactionType transType = WSTransactionType.None;
                transType = _transactionType;

                decimal price = ProcessDocDTEntities.ElementAt(row).Price;

                
                decimal discAmt = 0;
                decimal usedQtyAmt = Math.Round((price * ProcessDocDTEntities.ElementAt(row).UsedQty), 2);
                // The discount percentage is clamped to 0–100, and the same value is stored in
                // both percentage fields.
                if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage > 100)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100 ;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100 ;
                    discAmt = usedQtyAmt * -1;
                }
                else if(ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                    discAmt = 0;
                }

                // The discount is the percentage of the used amount, rounded to 2 places and
                // stored as a negative number. Example: Price 20 × UsedQty 3 gives 60; 15% gives
                // −9.00, so AmountForUsedQty is 51.00. A clamped 120% becomes 100% and leaves 0.
                discAmt = Math.Round(usedQtyAmt * ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100, 2) * -1;

                ProcessDocDTEntities.ElementAt(row).Discount = discAmt;
                ProcessDocDTEntities.ElementAt(row).AmountForUsedQty = Math.Round((price * ProcessDocDTEntities.ElementAt(row).UsedQty) + discAmt, 2);


                // The serial check runs only when serial processing is requested, the assignment
                // was not cancelled, and the row is a serial item on an invoice.
                if (isProcessedForSerialLot == true)
                {
                    if (isCancelAssign == false)
                    {
                        if (transType == WSTransactionType.INVOICE && (bool)ProcessDocDTEntities.ElementAt(row).IsInventorySerial == true)
                        {
                            List<SerialNumberEntity> snLines = new List<SerialNumberEntity>();
                            snLines = ProcessDocDTEntities.ElementAt(row).UserData;
                            // With no serial lines, the serial numbers are refreshed directly.
                            // Otherwise their quantities are summed and rounded to _decPlaces.
                            if (snLines != null)
                            {
                                decimal snLineQty = snLines.Sum(s => s.Quantity);
                                snLineQty = Math.Round(snLineQty, this._decPlaces);

                                if (isSerialLot == false)
                                {
                                    // The absolute used quantity is compared with the serial
                                    // total; for example, −3 against 3 counts as a match. On a
                                    // mismatch, a positive quantity above the total shows the
                                    // increased message and one below it shows the decreased
                                    // message. For negative quantities the two messages are
                                    // swapped. Before each message, _recordTag is cleared if it
                                    // equals SystemVariables.RecordTag.
                                    if ((ProcessDocDTEntities.ElementAt(row).UsedQty < 0 ? ProcessDocDTEntities.ElementAt(row).UsedQty * -1 : ProcessDocDTEntities.ElementAt(row).UsedQty) != snLineQty)
                                    {
                                        if (ProcessDocDTEntities.ElementAt(row).UsedQty > snLineQty)
                                        {
                                            if (ProcessDocDTEntities.ElementAt(row).UsedQty < 0)
                                            {
                                                if (this._recordTag == SystemVariables.RecordTag)
                                                    this._recordTag = string.Empty;

                                                MessageBox.Show(SystemVariables.SellQuantityDecreased,
                                                                        SystemVariables.ApplicationProductName,
                                                                        System.Windows.Forms.MessageBoxButtons.OK,
                                                                        System.Windows.Forms.MessageBoxIcon.Warning);
                                            }
                                            else
                                            {
                                                if (this._recordTag == SystemVariables.RecordTag)
                                                    this._recordTag = string.Empty;

                                                MessageBox.Show(SystemVariables.SellQuantityIncreased,
                                                                        SystemVariables.ApplicationProductName,
                                                                        System.Windows.Forms.MessageBoxButtons.OK,
                                                                        System.Windows.Forms.MessageBoxIcon.Warning);
                                            }
                                        }
                                        else if (ProcessDocDTEntities.ElementAt(row).UsedQty < snLineQty)
                                        {
                                            if (ProcessDocDTEntities.ElementAt(row).UsedQty < 0)
                                            {
                                                if (this._recordTag == SystemVariables.RecordTag)
                                                    this._recordTag = string.Empty;

                                                MessageBox.Show(SystemVariables.SellQuantityIncreased,
                                                                        SystemVariables.ApplicationProductName,
                                                                        System.Windows.Forms.MessageBoxButtons.OK,
                                                                        System.Windows.Forms.MessageBoxIcon.Warning);
                                            }
                                            else
                                            {
                                                if (this._recordTag == SystemVariables.RecordTag)
                                                    this._recordTag = string.Empty;

                                                MessageBox.Show(SystemVariables.SellQuantityDecreased,
                                                                        SystemVariables.ApplicationProductName,
                                                                        System.Windows.Forms.MessageBoxButtons.OK,
                                                                        System.Windows.Forms.MessageBoxIcon.Warning);
                                            }
                                        }
                                        await RefreshSerialNumbers(row);
                                    }
                                }
                            }
                            else
                            {
                                await RefreshSerialNumbers(row);
                            }
                        }
                    }
                }
                // The used-quantity summary is recalculated whenever no exception occurred,
                // whether or not the serial check ran.
                CalculateSummaryForUsedQty();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
