/*
 * Builds the document number and the startup state for the workshop quote, process job and invoice
 * screen, and drives the serviceable item, dimension and inventory pickers that fill its grid. The
 * startup loader awaits its lookups in order, then asks GetTypeWiseDocNumber for the stored
 * counter, which sets _nextDocNumber for GetNextDocNumber to turn into DocNumber. LoadDimensions
 * saves the row in _rowLoadDimensions and opens the dimensions form; AfterSalesDimensionsOpen
 * later reads that row and the picker view model back. Grid edits and picker results go through
 * GridAfterEdit, with the quantity column picked by _transactionType, and
 * ClearPriceWhenInternalAsset zeroes prices for internal assets.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Transactions;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Create quotation view model class
    /// </summary>
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Methods

        #region GetNextDocNumber

        /// <summary>
        /// Gets the next doc number.
        /// </summary>
        /// <param name="addIncrement">The add increment.</param>
        /// <returns>String</returns>
        private string GetNextDocNumber(long addIncrement = 0)
        {
            try
            {
                // The helper entity carries the counter for the current transaction type only; a
                // type outside the three cases leaves it at its defaults.
                SalesHelperEntity salesHelperEntity = new SalesHelperEntity();
                switch (this._transactionType)
                {
                    case WSTransactionType.Quote:
                        salesHelperEntity.TransactionType = (byte)WSTransactionType.Quote;
                        // _nextDocNumber must already hold the counter, as GetTypeWiseDocNumber
                        // sets it before calling here.
                        salesHelperEntity.NextWQuoteNumber = this._nextDocNumber;
                        salesHelperEntity.DocumentType = SystemVariables.WQuoteNumber;
                        salesHelperEntity.WQuoteNumber = SystemVariables.WQuoteNumber.ToUpper();
                        // The per-user number for this type goes with the system-wide label and
                        // its upper-case form, so the number can be built for the signed-in user.
                        salesHelperEntity.WQNumber = CommonProperties.PL_oCurrentUser.WSQuoteNumber;
                        break;
                    case WSTransactionType.Process:
                        salesHelperEntity.TransactionType = (byte)WSTransactionType.Process;
                        salesHelperEntity.NextProcessJobNumber = this._nextDocNumber;
                        salesHelperEntity.DocumentType = SystemVariables.WProcessJobNumber;
                        salesHelperEntity.ProcessJobNumber = SystemVariables.WProcessJobNumber.ToUpper();
                        salesHelperEntity.PJBNumber = CommonProperties.PL_oCurrentUser.WSPJBNumber;
                        break;
                    case WSTransactionType.Invoice:
                        salesHelperEntity.TransactionType = (byte)WSTransactionType.Invoice;
                        salesHelperEntity.NextInvoiceJobNumber = this._nextDocNumber;
                        salesHelperEntity.DocumentType = SystemVariables.WInvoiceJobNumber;
                        salesHelperEntity.InvoiceJobNumber = SystemVariables.WInvoiceJobNumber.ToUpper();
                        salesHelperEntity.IJBNumber = CommonProperties.PL_oCurrentUser.WSIJBNumber;
                        break;
                }
                // addIncrement is passed through unchanged; the default of 0 requests the number
                // without any added step.
                var response = CommonFunctions.GetNextDocNumberWorkshop(salesHelperEntity, addIncrement);
                // A two-element response also carries a document type in index 1, which replaces
                // DocumentType; a shorter list leaves it as it was.
                if (response != null && response.Count == 2)
                {
                    this.DocumentType = Convert.ToString(response[1]);
                }
                // Index 0 is the document number itself, turned into a string.
                return Convert.ToString(response[0]);
            }
            catch (Exception ex)
            {
                // Any failure is shown to the user and the method falls through to return an empty
                // string instead of a number.
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
            return string.Empty;
        }
        #endregion

        #region GetNextDocNumbersWorkshop

        /// <summary>
        /// Gets the next document numbers for workshop
        /// </summary>
        private async void GetNextDocNumbersWorkshop()
        {
            // The steps run in a fixed order inside one try block, so an exception in any await
            // skips every later step and only the error dialog is shown.
            try
            {
                var statusTypes = await this._salesDB.GetStatusTypeCode();
                this.StatusTypeList = new List<string>(statusTypes);


                // Default sales persons and departments are stored before GetSalesPersons is
                // awaited.
                this._defaultSalesPersons = await this._salesDB.GetDefaultSalesPersonAndDepartment();

                await this.GetSalesPersons();

                // GetTypeWiseDocNumber is async void and is not awaited, so it runs up to its
                // first await and this method carries on while the number loads.
                this.GetTypeWiseDocNumber();
                
                // GetConnection runs before the tax codes are built, because the tax code object
                // takes this.connect by reference.
                this.GetConnection();

                this.TaxCodes = new NorreLio.Palladium.Common.Tax.clTaxCodes(NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.AR, ref this.connect);

                await this.PopulateCustomerDeliveryMethods();

                this.IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;

                this.GetRevisionDetails();

                // With processing documents switched off in the default options, the weight button
                // and the weight and volumetric inputs are disabled; otherwise they keep their
                // current state.
                if (!this._defaultOptions.ActivateProcessingDocument)
                {
                    this.IsWeightBtnEnabled = false;
                    this.IsWeightEnabled = false;
                    this.IsVolumetricEnabled = false;
                }

                // The margin column and margin total follow the user's view-margin permission,
                // shown when it is set and hidden when it is not.
                if (CommonProperties.PL_oCurrentUser.WSViewMarginPercentage)
                {
                    this.IsMarginGridColShow = true;
                    this.IsMarginTotalVisible = true;
                }
                else 
                {
                    this.IsMarginGridColShow = false;
                    this.IsMarginTotalVisible = false;
                }

                // The serial or lot column is decided only for invoices, from the number of serial
                // or lot posting types for AR invoices; any count above zero shows it.
                if (this._transactionType == WSTransactionType.Invoice)
                {
                    int serialLotPosting = await this._salesDB.GetSerialLotTypes(ARSalesType.Invoice);
                    this.IsSerialOrLotVisible = serialLotPosting > 0 ? true : false;
                }

                // Both the VAT number label and its text box follow the same ARRequestVAT option.
                this.IsVATNoVisible = this._defaultOptions.ARRequestVAT;
                this.IsVATNoTextVisible = this._defaultOptions.ARRequestVAT;
                
                this._referenceCheckEnforced = this._defaultOptions.RefChk;
                // ProcessDocs is cast to ProcessingEnum; OpenServiceableItemPicker later checks it
                // for Pending or PickPending.
                this.ReferenceProcessDocsSales = (ProcessingEnum)this._defaultOptions.ProcessDocs;

                SalesDB salesDB = new SalesDB();
                // The negative inventory flag is read through a new SalesDB instance rather than
                // the _salesDB field.
                this._isAllowNegInv = await salesDB.GetNegInvFromCompanyOption();
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region GetTypeWiseDocNumber
        /// <summary>
        /// Gets type wise doc number
        /// </summary>
        private async void GetTypeWiseDocNumber()
        {
            try
            {
                // One record holds the counters for all three document types; only the one for the
                // current transaction type is used.
                var nextDocNumber = await this._createQuotationDB.GetNextDocNumberNumber();
                switch (this._transactionType)
                {
                    case WSTransactionType.Quote:
                        this._nextDocNumber = nextDocNumber.WQNumber;
                        break;
                    case WSTransactionType.Process: 
                        this._nextDocNumber = nextDocNumber.PJBNumber;
                        break;
                    case WSTransactionType.Invoice:
                        this._nextDocNumber = nextDocNumber.IJBNumber;
                        break;
                }
                // _nextDocNumber must be assigned first, since GetNextDocNumber reads it; no
                // increment is added here.
                this.DocNumber = this.GetNextDocNumber();
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region LoadServiceableItemCodeList

        /// <summary>
        /// Load serviceable item code list
        /// </summary>
        private async void LoadServiceableItemCodeList()
        {
            try
            {
                // The full list is loaded first and may be narrowed below.
                var items = await this._createQuotationDB.GetServiceableItems();
                this.ServiceableItemCodeList = new ObservableCollection<ServiceableItemsEntity>(items);
                // When converting a document with a customer already set, only items whose
                // CustomerCode equals CustomerName are kept.
                if (this._isConvert && !string.IsNullOrEmpty(this.CustomerName))
                {
                    this.ServiceableItemCodeList = new ObservableCollection<ServiceableItemsEntity>(this.ServiceableItemCodeList.Where(s => s.CustomerCode == this.CustomerName).ToList());
                }
                // The flag is set only after the list is assigned; an exception leaves it
                // unchanged.
                this._isAutoCompleteServiceableItemType = true;
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region LoadJobTemplateCodeList

        /// <summary>
        /// Loads job templates based on serviceable item
        /// </summary>
        public async void LoadJobTemplateCodeList(string serviceableItemCode)
        {
            try
            {
                // The master template collection is reset to empty before the templates for the
                // given serviceable item code are loaded into JobTemplateCodeList.
                this._jobTemplateMasterEntity = new ObservableCollection<JobTemplateEntity>();
                var jobTeplates = await this._workshopDocPickerDB.GetJobTemplatesByServiceableItemCode(serviceableItemCode);
                this.JobTemplateCodeList = new ObservableCollection<JobTemplateEntity>(jobTeplates);
                this._isAutoCompleteServiceableItemType = true;
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region OpenServiceableItemPicker

        /// <summary>
        /// Open serviceable item picker
        /// </summary>
        private async void OpenServiceableItemPicker()
        {
            try
            {
                // ResultForOpenJob starts false for each open; ValidationCheckForSingleJobOpen
                // sets it from its checks.
                this.ResultForOpenJob = false;

                // Outside a conversion the form must be cleared first; if ClearForm returns false
                // the method returns, but the finally block below still runs.
                if (!this._isConvert)
                {
                    var result = await this.ClearForm();
                    if (!result)
                    {
                        return;
                    }
                }
                if (this.EventOpenWorkshopDocPicker != null)
                {
                    // The view's picker gets the start and end dates; returning false means
                    // nothing was picked, and only the finally block runs.
                    var isSelected = this.EventOpenWorkshopDocPicker(this.PickerStartDate, this.PickerEndDate);
                    if (!isSelected)
                    {
                        return;
                    }

                    // The same-as-customer box is ticked when the owner name equals the customer
                    // name.
                    this.IsCheckedSameAsCustomer = this.OwnerName == this.CustomerName ? true : false;
                    // After a pick the header is locked; the grid columns and part number stay
                    // editable and the location does not.
                    this.SetAllowEditing(false);
                    this.IsAllowEditingGridCol = true;
                    this.IsAllowEditingPartNumber = true;
                    this.IsAllowEditingLocation = false;
                }
            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
            finally
            {
                // The current selection is kept so the same item can be found by name in the
                // reloaded list.
                var RecentSelectedItem = this.SelectedServiceableItemName;
                // The reload is async void and is not awaited, so the lookup below runs against
                // whichever list is assigned when it executes.
                this.LoadServiceableItemCodeList();
                if (RecentSelectedItem != null)
                {
                    // The match is by ServiceableItemName; with no match FirstOrDefault gives null
                    // and the selection is cleared.
                    this.SelectedServiceableItemName = this.ServiceableItemCodeList.Where(s => s.ServiceableItemName == RecentSelectedItem.ServiceableItemName).FirstOrDefault();
                }

                this.ValidateGridAddNewIfNeeded();
                // Focus goes to the Number cell of the last grid row, which
                // ValidateGridAddNewIfNeeded has just checked.
                this.FocusedGridCell(this.ProcessDocDTEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute());
                // With Pending or PickPending processing, the inventory picker opens straight away
                // on that last row.
                if (this.ReferenceProcessDocsSales == ProcessingEnum.Pending || this.ReferenceProcessDocsSales == ProcessingEnum.PickPending)
                {
                    this.PickInventoryItem(this.ProcessDocDTEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute());
                }
            }
        }
        #endregion

        #region ValidationCheckForSingleJobOpen

        /// <summary>
        /// Validation check single job open
        /// </summary>
        /// <param name="serviceableItem">ServiceableItem</param>
        /// <param name="isConvert">IsConvert</param>
        public async void ValidationCheckForSingleJobOpen(string serviceableItem, bool isConvert = false)
        {
            try
            {
                // CleanFrom starts false and is set true only when the open-job warning is shown.
                this.CleanFrom = false;
                // Quotes skip every check and reach the end with ResultForOpenJob set true.
                if (this._transactionType == WSTransactionType.Process || this._transactionType == WSTransactionType.Invoice)
                {
                    // The open-job check is skipped only when converting into an invoice; process
                    // jobs are always checked, converted or not.
                    if (!(this._transactionType == WSTransactionType.Invoice & isConvert))
                    {
                        // An empty serviceable item gives false, so no warning; otherwise the
                        // warning shows when GetOpenJobs returns false.
                        bool result = !string.IsNullOrEmpty(serviceableItem);
                        if (result)
                        {
                            result = !await this._createQuotationDB.GetOpenJobs(serviceableItem);
                        }
                        if (result)
                        {
                            System.Windows.Forms.MessageBox.Show(ExceptionMessage.AlreadyOpenJobMessage, SystemVariables.ApplicationProductName,
                                   System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            // The warning path returns early with ResultForOpenJob false and
                            // CleanFrom true.
                            this.ResultForOpenJob = false;
                            this.CleanFrom = true;
                            return;
                        }
                    }

                    // Only new documents, not conversions, look for an existing quotation for the
                    // item.
                    if (!isConvert)
                    {
                        bool canCreateNewProcessDoc = await this._createQuotationDB.GetQuotationFromServicableItem(serviceableItem);

                        // The prompt appears only when GetQuotationFromServicableItem returns
                        // false and ResultForOpenJob is still false.
                        if (!canCreateNewProcessDoc && !this.ResultForOpenJob)
                        {
                            bool result;
                            result = System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.QuotationAvailableMessage, SystemVariables.PL_MessageDisplay),
                                System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes;

                            // No leaves ResultForOpenJob false; Yes sets OpenQuotationPicker and
                            // returns, so ResultForOpenJob keeps its earlier value.
                            if (!result)
                            {
                                this.ResultForOpenJob = false;
                                return;
                            }
                            else
                            {
                                this.OpenQuotationPicker = true;
                                return;
                            }
                        }
                    }
                }

            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
            // Reached when every check passes, for quotes, and also after an exception has been
            // shown, so both cases end with ResultForOpenJob true.
            this.ResultForOpenJob = true;
        }
        #endregion

        #region PickInventory

        /// <summary>
        /// On pick inventory
        /// </summary>
        public void PickInventory()
        {
            try
            {
                // The cell index event is raised before SelectedRowIndex and FieldName are read
                // below.
                if (this.EventGetIndexOfCell != null)
                {
                    this.EventGetIndexOfCell();
                }
                // The part number already in the selected row is passed to the picker together
                // with the row and field.
                this.PickInventoryItem(this.SelectedRowIndex, this.FieldName, this.SelectedProcessDocDTEntity.Number);
            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
        }
        #endregion

        #region Clear Price When Internal Asset
        #region ClearPriceWhenInternalAsset

        /// <summary>
        /// Zeroes the prices on internal asset lines and clears the document totals, for quotes and
        /// process jobs only. Without isFromPicker only rowIndex is cleared; with it, the range
        /// runs to the last row, so rowIndex 3 with 6 rows clears rows 3 to 5. Rows are indexed
        /// directly, so rowIndex must be a valid row. The header totals are reset whatever the
        /// range.
        /// </summary>
        public void ClearPriceWhenInternalAsset(int rowIndex = 0, bool isFromPicker = false)
        {
            if (this.InternalAssetInfo.IsInternalAsset)
            {
                if (this._transactionType == WSTransactionType.Process || this._transactionType == WSTransactionType.Quote)
                {
                    int startRange = rowIndex;
                    int endRange = rowIndex;
                    if (isFromPicker)
                    {
                        startRange = rowIndex;
                        endRange = this.ProcessDocDTEntities.Count - 1;
                    }
                    for (int i = startRange; i <= endRange; i++)
                    {
                        this.ProcessDocDTEntities[i].Price = 0;
                        this.ProcessDocDTEntities[i].OrigPrice = 0;
                        this.ProcessDocDTEntities[i].Discount = 0;
                        this.ProcessDocDTEntities[i].MarginPercentage = 0;
                        this.ProcessDocDTEntities[i].Tax = 0;
                        this.ProcessDocDTEntities[i].Amount = 0;
                        this.ProcessDocDTEntities[i].DiscountPercentage = 0;
                        this.ProcessDocDTEntities[i].OrigDiscountPercent = 0;
                        this.ProcessDocDTEntities[i].AmountForUsedQty = 0;
                    }

                    this.SubTotal = 0;
                    this.VAT = 0;
                    this.Total = 0;
                    this.DeliveryCost = 0;
                    this.DiscountPercent = 0;
                    this.Discount = 0;
                    // The inventory type total is reset to the home currency symbol followed by "
                    // 0.00" rather than to a number.
                    this.InventoryTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";
                    // Amount editing is turned off so cleared lines cannot be priced again by
                    // hand.
                    this.IsAllowEditingAmount = false;
                }
            }
        }
        #endregion
        #endregion

        #region LoadDimensions
        /// <summary>
        /// Loads the dimensions.
        /// </summary>
        private async void LoadDimensions(int row)
        {
            try
            {
                // The row is kept in a field because AfterSalesDimensionsOpen reads it after the
                // dimensions form closes.
                this._rowLoadDimensions = row;
                // Only an exactly empty profile string throws; the message is shown through the
                // catch below.
                if (this.ProcessDocDTEntities.ElementAt(row).DimensionProfile == string.Empty)
                {
                    throw new InvalidUserOperationException(
                        string.Format(ExceptionMessage.DimensionProfileNotSetUp));
                }
                else
                {
                    // A false result from the dimension profile check for the part number ends the
                    // method without any message.
                    bool result = await this._salesDB.GetDimProSales(this.ProcessDocDTEntities.ElementAt(row).Number);

                    if (!result)
                    {
                        return;
                    }

                    this._salesDimensionsPickerVM = new SalesDimensionsPickerViewModel(false, false);
                    this._salesDimensionsPickerVM.DimProCode = this.ProcessDocDTEntities.ElementAt(row).DimensionProfile;
                    this._salesDimensionsPickerVM.Price = this.ProcessDocDTEntities.ElementAt(row).Price;
                    var dimGUID = this.ProcessDocDTEntities.ElementAt(row).DimensionGUID;

                    // Any dimensions saved earlier for this line are found by matching DocGUID
                    // with the line's DimensionGUID; none gives null and the picker opens blank.
                    this._salesDimensionsPickerVM.DimensionsObject = this.DimensionsList.FirstOrDefault(x => x.DocGUID == this.ProcessDocDTEntities.ElementAt(row).DimensionGUID);

                    if (this._salesDimensionsPickerVM.DimensionsObject != null)
                    {
                        // The profile's line count from the database is compared with the number
                        // of visible saved items on LineNo 1, for example 4 against 3 prompts the
                        // user.
                        int dimProLinesTemp = await this._salesDB.GetDimProLinesForLoadDimensions(this.ProcessDocDTEntities.ElementAt(row).DimensionProfile);
                        int lineNoOneColWithVisible =
                        this._salesDimensionsPickerVM.DimensionsObject.ProfileItems.FindAll(x => x.LineNo == 1 && x.Visible == true)
                            .Count;

                        if (dimProLinesTemp != lineNoOneColWithVisible)
                        {
                            bool dpChanged = System.Windows.Forms.MessageBox.Show(
                                string.Format(
                                    ExceptionMessage.DimensionProfileChanged,
                                    SystemVariables.PL_MessageDisplay),
                                System.Windows.Forms.Application.ProductName,
                                System.Windows.Forms.MessageBoxButtons.YesNo,
                                System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes;

                            // No leaves the saved dimensions and does not open the form; Yes
                            // discards them so the picker starts from the current profile.
                            if (!dpChanged)
                            {
                                return;
                            }
                            else
                            {
                                this._salesDimensionsPickerVM.DimensionsObject = null;
                            }
                        }
                    }

                    // The form opens only when the view has subscribed to the event; the picker
                    // view model is also kept in _salesDimensionsPickerVM for
                    // AfterSalesDimensionsOpen.
                    if (this.EventOpenSalesDimensionsForm != null)
                    {
                        this.EventOpenSalesDimensionsForm(this._salesDimensionsPickerVM);
                    }
                }
            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// After sales dimensions open.
        /// </summary>
        public void AfterSalesDimensionsOpen()
        {
            try
            {
                LineDimensionProfileEntity salesDimensionsPickerEntity;

                // Every saved entry for the row's DimensionGUID is removed first, so the list
                // holds at most one entry per line after the add below; ToArray copies the matches
                // before removing.
                foreach (LineDimensionProfileEntity item in this.DimensionsList.FindAll(x => x.DocGUID == this.ProcessDocDTEntities.ElementAt(this._rowLoadDimensions).DimensionGUID).ToArray())
                {
                    this.DimensionsList.Remove(item);
                }

                salesDimensionsPickerEntity = new LineDimensionProfileEntity();
                salesDimensionsPickerEntity.DocGUID = this.ProcessDocDTEntities.ElementAt(this._rowLoadDimensions).DimensionGUID;

                // One DimensionsEntity is made per cell, with zero-based LineNo and ColNo from the
                // row and column position; a 2 by 3 table gives six items.
                for (int i = 0; i < this._salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows.Count; i++)
                {
                    for (int j = 0; j < this._salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns.Count; j++)
                    {
                        DimensionsEntity dimensionsEntity = new DimensionsEntity();
                        dimensionsEntity.LineNo = i;
                        dimensionsEntity.ColNo = j;
                        // An empty cell counts as zero; a text cell throws and is reported, and
                        // the old entry is already removed.
                        string cellText = this._salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows[i][j].ToString();
                        dimensionsEntity.Value = string.IsNullOrWhiteSpace(cellText) ? 0 : Convert.ToDecimal(cellText);
                        // The column caption becomes the heading of every item in that column.
                        dimensionsEntity.ColHeading = this._salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns[j].Caption;
                        salesDimensionsPickerEntity.ProfileItems.Add(dimensionsEntity);
                    }
                }

                this.DimensionsList.Add(salesDimensionsPickerEntity);

                // The grid recalculates the row through the quantity column for the current
                // document type: Qty for quotes, JobQty for process jobs and InvoicedQty for
                // invoices.
                switch (this._transactionType)
                {
                    case WSTransactionType.Quote:
                        this.GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), this._rowLoadDimensions, false, false, false, false, false, false, false, false, true);
                        break;
                    case WSTransactionType.Process:
                        this.GridAfterEdit("JobQty", this._rowLoadDimensions, false, false, false, false, false, false, false, false, true);
                        break;
                    case WSTransactionType.Invoice:
                        this.GridAfterEdit("InvoicedQty", this._rowLoadDimensions, false, false, false, false, false, false, false, false, true);
                        break;
                    default:
                        this.GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), this._rowLoadDimensions, false, false, false, false, false, false, false, false, true);
                        break;
                }
            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
        }
        #endregion

        #region AllowSerialLotRowChange

        /// <summary>
        /// Checks whether able to change the current row
        /// </summary>
        /// <param name="row">GridRow to check</param>
        /// <returns>True if able to change otherwise false</returns>
        public bool AllowSerialLotRowChange(int row)
        {
            // Lines that are not serial tracked can always change.
            if (!this.ProcessDocDTEntities.ElementAt(row).IsInventorySerial)
            {
                return true;
            }

            try
            {
                // UserData holds the line's serial numbers; null means none are recorded and the
                // change is allowed.
                List<SerialNumberEntity> salesSerialNumberEntities = this.ProcessDocDTEntities.ElementAt(row).UserData;
                if (salesSerialNumberEntities != null)
                {
                    foreach (var item in salesSerialNumberEntities)
                    {
                        // A serial entry whose SerialLotType is 0 and that has a LastDoc blocks
                        // the change; the message is shown and the method returns false.
                        if (item.SerialLotType == 0 && !string.IsNullOrEmpty(item.LastDoc))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.SerialItemNotChangedMesssage);
                        }
                    }
                }
                return true;
            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
            return false;
        }
        #endregion
        #region CellValueChanged

        /// <summary>
        /// On Cell Value Changed event
        /// </summary>
        public void CellValueChanged()
        {
            // The cell index event is raised before the selected row and field are read.
            if (this.EventGetIndexOfCell != null)
            {
                this.EventGetIndexOfCell();
            }

            // The grid reruns its edit logic for the edited field on that row.
            this.GridAfterEdit(this.FieldName, this.SelectedRowIndex, false, false, false, false, false, false, false, false, true);
            // Only the edited row is cleared for internal assets, since isFromPicker is left
            // false.
            this.ClearPriceWhenInternalAsset(this.SelectedRowIndex);
        }
        #endregion
        
        #region PopulateResultsToGrid

        /// <summary>
        /// Popoulate eesults to grid after inventory picker results
        /// </summary>
        /// <param name="row">Row</param>
        /// <param name="fieldName">Field name</param>
        /// <param name="inventoryPickerViewModel">InventoryPickerViewModel</param>
        public void PopulateResultsToGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                // The quantity defaults to 1 but is replaced by each item's DefSaleQty.
                decimal qty = 1;
                int selectedItemsCount = 0;
                if (inventoryPickerViewModel.PickedInventoryList != null)
                {
                    selectedItemsCount = inventoryPickerViewModel.PickedInventoryList.Count;
                }

                // Each picked item fills the current row's part, type, description and all three
                // quantity fields, and resets used quantity, discount, margin and amount before
                // the grid reruns its edit logic for fieldName.
                foreach (InventoryEntity inventoryEntity in inventoryPickerViewModel.PickedInventoryList)
                {
                    this.IsGridEntered = true;
                    qty = inventoryEntity.DefSaleQty;
                    this.ProcessDocDTEntities.ElementAt(row).Number = inventoryEntity.PartNumber;
                    this.ProcessDocDTEntities.ElementAt(row).Type = inventoryEntity.Type;
                    this.ProcessDocDTEntities.ElementAt(row).TypeDesc = CommonFunctions.GetItemTypeDiscription(inventoryEntity.Type);
                    this.ProcessDocDTEntities.ElementAt(row).Description = inventoryEntity.Description;
                    this.ProcessDocDTEntities.ElementAt(row).Qty = qty;
                    this.ProcessDocDTEntities.ElementAt(row).QuotedQty = qty;
                    this.ProcessDocDTEntities.ElementAt(row).JobQty = qty;
                    this.ProcessDocDTEntities.ElementAt(row).UsedQty = 0;
                    this.ProcessDocDTEntities.ElementAt(row).QtyFromReqvisition = 0;
                    this.ProcessDocDTEntities.ElementAt(row).InvoicedQty = qty;
                    this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                    this.ProcessDocDTEntities.ElementAt(row).MarginPercentage = 0;
                    this.ProcessDocDTEntities.ElementAt(row).Amount = 0;
                    this.GridAfterEdit(fieldName, row, false, false, false, false, false, false, false, false, true);

                    // Lines that are not buy-out items get the quantity again in the column for
                    // the document type, so the grid also recalculates through that column.
                    if (this.ProcessDocDTEntities.ElementAt(row).Type != (int)InventoryTypes.BuyOut)
                    {
                        switch (this._transactionType)
                        {
                            case WSTransactionType.Quote:
                                this.ProcessDocDTEntities.ElementAt(row).Qty = qty;
                                this.GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), row, false, false, false, false, false, false, false, false, true);
                                break;
                            case WSTransactionType.Process:
                                this.ProcessDocDTEntities.ElementAt(row).JobQty = qty;
                                this.GridAfterEdit("JobQty", row, false, false, false, false, false, false, false, false, true);
                                break;
                            case WSTransactionType.Invoice:
                                this.ProcessDocDTEntities.ElementAt(row).InvoicedQty = qty;
                                this.GridAfterEdit("InvoicedQty", row, false, false, false, false, false, false, false, false, true);
                                break;
                            default:
                                break;
                        }
                    }

                    // With more than one item picked, each later item goes to whichever row is
                    // last after the previous edit; for example, if there are 5 rows after the
                    // first item, the second is written to row 4.
                    if (selectedItemsCount > 1)
                    {
                        row = this.ProcessDocDTEntities.Count - 1;
                    }
                }

                // The serial or lot cancelled flag is cleared once the pick is applied.
                this._isSNLotCancelled = false;

                // The buy-out cost button is refreshed only when a buy-out item was chosen, and
                // the flag is reset so the next pick starts clear.
                if (_isBuyoutItemSelected)
                {
                    this.EnableDisableBOCostBtn();
                    _isBuyoutItemSelected = false;
                }

                // A new collection with the same rows is assigned to the property, so anything
                // bound to it gets a new instance.
                this.ProcessDocDTEntities = new ObservableCollection<SalesEntity>(this.ProcessDocDTEntities);
            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
        }
        #endregion
        #endregion
    }
}
