/*
 * Manages the inventory repacking screen's document lifecycle and its original-items grid.
 * ContinueClearForm resets the form to a blank new document with one empty row per grid and a
 * generated number. LoadDocument fetches a stored document's header and lines, splits the lines
 * between the original and repackaged grids, attaches serial lists by row position, and then locks
 * the form read-only. Navigate asks the data layer for the neighbouring document number, clears
 * the form, and loads that document. Picker clicks and edits on the original-items grid first
 * raise an event that can refresh SelectedRowIndex and FieldName, then dispatch on the column
 * name. The column name selects the inventory picker, the location picker with its serial backup
 * and restore logic, or the serial editor.
 */
using Microsoft.Practices.ServiceLocation;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Documents;
using System.Windows.Forms;
using static Palladium.Common.Enums.EnumHelper;

namespace Palladium.ViewModels.Inventory
{
    public partial class InvRepackingViewModel : BaseViewModel
    {
        #region Functions

        /// <summary>
        /// Puts every field into a blank new-document state; a zero _journalID and a false
        /// _isRecordInProgress mark that no record exists yet. It ends with GoodToGo, which sees
        /// the empty Comment and disables Record and Print until a comment is entered.
        /// </summary>
        private void ContinueClearForm()
        {
            _journalID = 0;
            _isRecordInProgress = false;

            IsCommentReadOnly = false;
            Comment = string.Empty;

            IsDocumentDateEnabled = true;

            ResetDateCombo();

            // ResetReasonCodes is async void, so this call returns at its first await; ReasonsList
            // and SelectedReason are set only after the query completes.
            ResetReasonCodes();

            IsReasonEnabled = true;
            IsDepartmentEnabled = true;

            // A department is preselected only when _ARDefDept is set. Entries shorter than four
            // characters are skipped, and each entry whose first four characters equal the user's
            // ARDefaultDepartment is selected in turn, so the last match wins. A user without a
            // default department gets the first entry.
            if (_ARDefDept)
            {
                if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                {
                    foreach (var item in DepartmentList)
                    {
                        if (item.ToString().Length >= 4)
                            if (item.Substring(0, 4) == CommonProperties.PL_oCurrentUser.ARDefaultDepartment.ToString())
                            {
                                SelectedDepartment = item;
                            }
                    }
                }
                else if (DepartmentList != null)
                    SelectedDepartment = DepartmentList.FirstOrDefault();
            }

            OriginalWeight = 0;
            RepackagedWeight = 0;

            // New collections are assigned rather than cleared, so the bound grids receive fresh
            // instances.
            OriginalItems = new ObservableCollection<RepackingItemsEntity>();
            RepackagedItems = new ObservableCollection<RepackingItemsEntity>();

            IsAllowEditingGridColOriginalItems = true;
            IsAllowEditingGridColRepackagedItems = true;

            // One empty row is added to each grid so the grids have an editable row and the
            // selected items are not null.
            OriginalItems.Add(new RepackingItemsEntity());
            RepackagedItems.Add(new RepackingItemsEntity());
            SelectedOriginalItems = OriginalItems.FirstOrDefault();
            SelectedRepackagedItems = RepackagedItems.FirstOrDefault();

            WHInfoOI = string.Empty;
            WHInfoRI = string.Empty;

            IsRecordEnabled = true;

            DocNumber = GetNextDocNumber();

            // _tempGuid is kept across clears only while it parses as a GUID; any other value,
            // such as document ID text stored by LoadDocument, is replaced with a new GUID.
            if (!Guid.TryParse(_tempGuid, out _))
                _tempGuid = Guid.NewGuid().ToString();

            GoodToGo();
        }

        /// <summary>
        /// Makes a recorded or loaded document read-only: comment, date, department, reason, both
        /// grids and Record are all disabled, and only the project control is enabled.
        /// </summary>
        private void LockDownAfterRecord()
        {
            IsCommentReadOnly = true;
            IsDocumentDateEnabled = false;
            IsDepartmentEnabled = false;
            IsReasonEnabled = false;
            IsAllowEditingGridColOriginalItems = false;
            IsAllowEditingGridColRepackagedItems = false;
            IsRecordEnabled = false;
            IsProjectEnabled = true;
        }

        private void ResetDateCombo()
        {
            // The floor for selectable document dates; LoadDocument lowers it when it loads an
            // older document so that document's date stays within range.
            MinDocumentDate = new DateTime(1990, 1, 1);
        }

        /// <summary>
        /// Loads the reason codes and puts "-- none --" first, so the default SelectedReason is
        /// that entry. If the query throws, ReasonsList keeps its previous contents and its first
        /// entry is still selected.
        /// </summary>
        private async void ResetReasonCodes()
        {
            try
            {
                var statuses = await _invRepackingDB.GetReasons();
                ReasonsList = new List<string>(statuses);
                ReasonsList.Insert(0, "-- none --");
            }
            catch (Exception) { }

            SelectedReason = ReasonsList.FirstOrDefault();
        }

        /// <summary>
        /// addIncrement is added permanently to _nextDocNumber before formatting. The loop adds (8
        /// − digit count) zeros. For example, 42 has two digits, so max is 7, the loop runs for i =
        /// 1..6 and gives six zeros, and the result is "IRP-00000042". Numbers of eight or more
        /// digits get no padding.
        /// </summary>
        private string GetNextDocNumber(long addIncrement = 0)
        {
            var s = string.Empty;

            _nextDocNumber += addIncrement;

            var ch = string.Empty;
            var max = 9 - _nextDocNumber.ToString().Length;

            for (int i = 1; i < max; i++)
            {
                ch += "0";
            }

            s = "IRP-" + ch + _nextDocNumber.ToString();

            return s;
        }

        /// <summary>
        /// public async void, so callers cannot await it; Navigate calls it after clearing the
        /// form. Any failure shows the error and resets the form through ClearForm(true).
        /// </summary>
        public async void LoadDocument(string docNumber)
        {
            try
            {
                _invRepackDocEntity = new InvRepackDocEntity();
                _invRepackDocEntity = await _invRepackingDB.GetInvRepackDoc(docNumber);

                // Keeps every line of the document in one collection; each line's IsOriginalItem
                // flag decides which grid it goes to below.
                var invRepackDocEntities = await _invRepackingDB.GetInvRepackDocEntities(docNumber);
                _invRepackDocEntities = new ObservableCollection<RepackingItemsEntity>(invRepackDocEntities);


                DocNumber = _invRepackDocEntity.RepackDocIDText;
                // The document ID text becomes the attachment key, the same role _tempGuid has for
                // a new document.
                _tempGuid = _invRepackDocEntity.RepackDocIDText;
                SetAttachedFiles(_tempGuid);
                _journalID = _invRepackDocEntity.JourID;

                // Lowers MinDocumentDate when needed, so an older journal date can be assigned to
                // DocumentDate.
                if (_invRepackDocEntity.JournalDate < MinDocumentDate)
                    MinDocumentDate = _invRepackDocEntity.JournalDate;

                DocumentDate = _invRepackDocEntity.JournalDate;
                Comment = _invRepackDocEntity.Comment;
                OriginalWeight = _invRepackDocEntity.TotalWeightOriginal;
                RepackagedWeight = _invRepackDocEntity.TotalWeightRepackaged;
                OriginalCost = _invRepackDocEntity.TotalCostOriginal;
                RepackagedCost = _invRepackDocEntity.TotalCostRepackaged;

                // The stored Dept is matched against the first four characters of each department
                // entry, and the last match wins. A null or zero Dept selects the first entry.
                if (_invRepackDocEntity.Dept != null && _invRepackDocEntity.Dept != 0)
                {
                    foreach (var item in DepartmentList)
                    {
                        if (item.ToString().Length >= 4)
                            if (item.Substring(0, 4) == Convert.ToString(_invRepackDocEntity.Dept))
                            {
                                SelectedDepartment = item;
                            }
                    }
                }
                else if (DepartmentList != null)
                    SelectedDepartment = DepartmentList.ElementAt(0);

                // The reason code must match an entry exactly; an empty code selects the first
                // list entry.
                if (!string.IsNullOrEmpty(_invRepackDocEntity.RepackagingReasonCode))
                {
                    foreach (var item in ReasonsList)
                    {
                        if (item == _invRepackDocEntity.RepackagingReasonCode)
                        {
                            SelectedReason = item;
                        }
                    }
                }
                else if (ReasonsList != null)
                    SelectedReason = ReasonsList.ElementAt(0);

                OriginalItems = new ObservableCollection<RepackingItemsEntity>();
                RepackagedItems = new ObservableCollection<RepackingItemsEntity>();

                // Only the listed fields are copied, so SerialLot and UserData start at their
                // defaults. The order in which lines are returned fixes each row's position, and
                // the serial queries below use that position.
                foreach (var item in _invRepackDocEntities)
                {
                    RepackingItemsEntity newRepackItemsEntity = new RepackingItemsEntity();

                    newRepackItemsEntity.Number = item.Number;
                    newRepackItemsEntity.Location = item.Location;
                    newRepackItemsEntity.Quantity = item.Quantity;
                    newRepackItemsEntity.Description = item.Description;
                    newRepackItemsEntity.UnitWeight = item.UnitWeight;
                    newRepackItemsEntity.TotalWeight = item.TotalWeight;
                    newRepackItemsEntity.IsInventorySerialNumberType = item.IsInventorySerialNumberType;
                    newRepackItemsEntity.UnitCost = item.UnitCost;
                    newRepackItemsEntity.Amount = item.Amount;

                    if (item.IsOriginalItem)
                        OriginalItems.Add(newRepackItemsEntity);
                    else
                        RepackagedItems.Add(newRepackItemsEntity);
                }

                // Serials are fetched one row at a time by the row's zero-based index within its
                // own grid, with true meaning the original grid. Rows that have serials get the
                // list in UserData and are marked "Assigned". Serial-tracked rows without serials
                // are marked "Unassigned", and all other rows keep the default.
                for (int i = 0; i <= OriginalItems.Count - 1; i++)
                {
                    var serialNumbers = await _invRepackingDB.GetInvRepackDocDTSerial(DocNumber, i, true);
                    _serialNumbers = new List<SerialNumberEntity>(serialNumbers);
                    if (_serialNumbers.Count > 0)
                    {
                        OriginalItems.ElementAt(i).UserData = _serialNumbers;
                        OriginalItems.ElementAt(i).SerialLot = "Assigned";
                    }
                    else if (OriginalItems.ElementAt(i).IsInventorySerialNumberType)
                    {
                        OriginalItems.ElementAt(i).SerialLot = "Unassigned";
                    }
                }


                for (int i = 0; i <= RepackagedItems.Count - 1; i++)
                {
                    var serialNumbers = await _invRepackingDB.GetInvRepackDocDTSerial(DocNumber, i, false);
                    _serialNumbers = new List<SerialNumberEntity>(serialNumbers);
                    if (_serialNumbers.Count > 0)
                    {
                        RepackagedItems.ElementAt(i).UserData = _serialNumbers;
                        RepackagedItems.ElementAt(i).SerialLot = "Assigned";
                    }
                    else if (RepackagedItems.ElementAt(i).IsInventorySerialNumberType)
                    {
                        RepackagedItems.ElementAt(i).SerialLot = "Unassigned";
                    }
                }

                // The form is locked before the first rows are selected and the view is asked to
                // focus the comment.
                LockDownAfterRecord();

                if (OriginalItems.Count > 0)
                    SelectedOriginalItems = OriginalItems.ElementAt(0);

                if (RepackagedItems.Count > 0)
                    SelectedRepackagedItems = RepackagedItems.ElementAt(0);

                if (EventCommentFocus != null)
                    EventCommentFocus();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
            }
        }

        /// <summary>
        /// Steps to the previous document; NextDocument passes false to step to the next one.
        /// </summary>
        private void PreviousDocument()
        {
            Navigate(true);
        }

        private void NextDocument()
        {
            Navigate(false);
        }

        /// <summary>
        /// The data layer finds the neighbour of the current DocNumber in the requested direction.
        /// A null result means there is none: an information message is shown and the form stays as
        /// it is.
        /// </summary>
        private async void Navigate(bool isPrevious)
        {
            try
            {
                var docNumber = await _invRepackingDB.NavigateDocumentRepacking(DocNumber, isPrevious);

                if (docNumber == null)
                {
                    System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.NoDocumentRepackingMessage),
                    SystemVariables.ApplicationProductName,
                    System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Information);
                }
                else
                {
                    // The load is abandoned when ClearForm(false) returns false. LoadDocument is
                    // not awaited, so this method returns before the document appears, and load
                    // errors are handled inside LoadDocument.
                    if (!ClearForm(false))
                        return;

                    LoadDocument(docNumber);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The only rule is a non-empty Comment. When the rule passes, Required keeps its old text
        /// but IsRequired becomes false; Record and main Print are enabled only when it passes.
        /// </summary>
        private void GoodToGo()
        {
            var isOK = true;

            if (string.IsNullOrEmpty(Comment))
            {
                Required = "* Comment Required";
                isOK = false;
            }

            IsRequired = !isOK;
            IsRecordEnabled = isOK;
            IsPrintMainEnabled = isOK;
        }

        /// <summary>
        /// WHInfoOI is cleared first so information from the previous row never remains. A negative
        /// row or an empty location leaves it blank. Otherwise the stock figures for that part at
        /// that location are formatted in this order: location, available, allocated, on hand, on
        /// order. A null result gives an empty string.
        /// </summary>
        private async void GetWarehouseDetailsOI(int row)
        {
            WHInfoOI = string.Empty;

            if (row < 0)
                return;

            if (string.IsNullOrEmpty(OriginalItems.ElementAt(row).Location))
                return;

            try
            {
                _getWarehouseDetails = await _commonAccessDB.GetWarehouseDetails(OriginalItems.ElementAt(row).Number, OriginalItems.ElementAt(row).Location);

                WHInfoOI = _getWarehouseDetails != null ? string.Format(SystemVariables.WarehouseInformation,
                    OriginalItems.ElementAt(row).Location,
                    _getWarehouseDetails.Available,
                    _getWarehouseDetails.Alloc,
                    _getWarehouseDetails.OnHand,
                    _getWarehouseDetails.OnOrder) : string.Empty;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The repackaged-grid counterpart of GetWarehouseDetailsOI; it writes WHInfoRI and shares
        /// _getWarehouseDetails with that method.
        /// </summary>
        private async void GetWarehouseDetailsRI(int row)
        {
            WHInfoRI = string.Empty;

            if (row < 0)
                return;

            if (string.IsNullOrEmpty(RepackagedItems.ElementAt(row).Location))
                return;

            try
            {
                _getWarehouseDetails = await _commonAccessDB.GetWarehouseDetails(RepackagedItems.ElementAt(row).Number, RepackagedItems.ElementAt(row).Location);

                WHInfoRI = _getWarehouseDetails != null ? string.Format(SystemVariables.WarehouseInformation,
                    RepackagedItems.ElementAt(row).Location,
                    _getWarehouseDetails.Available,
                    _getWarehouseDetails.Alloc,
                    _getWarehouseDetails.OnHand,
                    _getWarehouseDetails.OnOrder) : string.Empty;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Resolves a part's location with the current user's default inventory location as the
        /// second argument; any exception from the query is thrown to the caller.
        /// </summary>
        async Task<string> FetchInvLocation(string partNumber)
        {
            string location = string.Empty;
            try
            {
                location = await _invRepackingDB.FetchInvLocation(partNumber, CommonProperties.PL_oCurrentUser.DefaultInvLocation);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return location;
        }
        #endregion

        #region Click Events

        /// <summary>
        /// EventOriginalItemsGetIndexOfCell is raised before SelectedRowIndex and FieldName are
        /// read, so a handler can update them first.
        /// </summary>
        public void PickerOriginalItemsClick()
        {
            if (EventOriginalItemsGetIndexOfCell != null) EventOriginalItemsGetIndexOfCell();                      

            OpenPickerOriginalItem(SelectedRowIndex,
                        FieldName,
                        SelectedOriginalItems.Number);
        }

        /// <summary>
        /// Dispatches on the column's field name, compared with the description attributes of
        /// OIEnum: part number opens the inventory picker, warehouse location opens the location
        /// picker, and serial/lot opens the serial editor. Other columns do nothing, and errors are
        /// shown in a dialog.
        /// </summary>
        private async void OpenPickerOriginalItem(int row, string fieldName, string searchText = "")
        {
            try
            {
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(OIEnum.OIPartNumber)) == 0)
                {
                    if (EventOpenInventoryPickerForm != null)
                    {
                        var viewModel = new InventoryPickerViewModel(InventoryTypeFind.All, "",
                            _autoSearch,false);

                        // _autoSearch is passed to the picker and then cleared, so a pending
                        // search text is used only once.
                        _autoSearch = string.Empty;
                        viewModel.InitializeData(true);

                        var isOk = EventOpenInventoryPickerForm(row, fieldName, viewModel);

                        // When the picker returns false, the method stops without changing any
                        // rows.
                        if (!isOk)
                            return;

                        PopulateResultsToBatchInGrid(row, fieldName, viewModel);
                        return;
                    }
                }
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(OIEnum.OIWarehouseLocation)) == 0)
                {
                    // On a serial-tracked row, the location cannot change while any of its serials
                    // has a LastDoc; a warning is shown and the method stops.
                    if (OriginalItems.ElementAt(row).IsInventorySerialNumberType)
                    {
                        List<SerialNumberEntity> serialUserData = new List<SerialNumberEntity>();

                        serialUserData = OriginalItems.ElementAt(row).UserData as List<SerialNumberEntity>;

                        if (serialUserData != null)
                        {
                            for (int i = 0; i < serialUserData.Count; i++)
                            {
                                if (!string.IsNullOrEmpty(serialUserData[i].LastDoc))
                                {
                                    System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.LocationNotChangeInvRepackMessage),
                                                   SystemVariables.ApplicationProductName,
                                                   System.Windows.Forms.MessageBoxButtons.OK,
                                                   System.Windows.Forms.MessageBoxIcon.Exclamation);
                                    return;
                                }
                            }
                        }
                    }
                    if (EventOpenInventoryLocationPicker != null)
                    {
                        string partNumber = OriginalItems.ElementAt(row).Number;

                        var isOk = EventOpenInventoryLocationPicker(row, partNumber,
                            true,
                            1);

                        if (!isOk)
                            return;

                        // After a confirmed location pick, the warehouse line for that row is
                        // refreshed.
                        GetWarehouseDetailsOI(row);
                    }
                    // For serial rows, the first serial decides the branch. If it holds a
                    // backed-up OldLocation, the backups are restored; otherwise the current
                    // values are backed up and cleared. Successive location changes therefore move
                    // between the two states.
                    if (OriginalItems.ElementAt(row).IsInventorySerialNumberType)
                    {
                        List<SerialNumberEntity> serialUserData = new List<SerialNumberEntity>();

                        serialUserData = OriginalItems.ElementAt(row).UserData as List<SerialNumberEntity>;

                        if (serialUserData != null)
                        {
                            // *************************
                            // * Existing Serial Items *
                            // *************************
                            if (!string.IsNullOrEmpty(serialUserData[0].OldLocation))
                            {
                                // Restoring copies the Old fields back and resets them, with
                                // OldQuantity set to 1. The row Quantity becomes the sum of the
                                // restored quantities; for example, three serials with quantity 1
                                // each set Quantity to 3.
                                OriginalItems.ElementAt(row).SerialLot = "Assigned";

                                decimal qty;
                                qty = 0;

                                //
                                // Fetch from the existing serials assigned
                                //
                                foreach (SerialNumberEntity entity in serialUserData)
                                {
                                    entity.SerialNumber = entity.OldSerialNumber;
                                    entity.Location = entity.OldLocation;
                                    entity.Quantity = entity.OldQuantity;
                                    entity.ExpiryDate = entity.OldExpiryDate;
                                    entity.LastDoc = entity.OldLastDoc;

                                    // Clear Original Information
                                    entity.OldSerialNumber = string.Empty;
                                    entity.OldLocation = string.Empty;
                                    entity.OldQuantity = 1;
                                    entity.OldExpiryDate = DateTime.Now;
                                    entity.OldLastDoc = string.Empty;

                                    qty += entity.Quantity;
                                }

                                if (qty != OriginalItems.ElementAt(row).Quantity)
                                    OriginalItems.ElementAt(row).Quantity = qty;
                            }
                            // ***************************
                            // * Unassigned Serial Items *
                            // ***************************
                            else
                            {
                                // type defaults to 1 when the serial-type lookup fails. After
                                // backup, a serial's Quantity becomes 0 for type 1 and 1 for any
                                // other type.
                                OriginalItems.ElementAt(row).SerialLot = "Unassigned";
                                int type = 1;

                                try
                                {
                                    type = await _salesDB.GetInvSerialType(OriginalItems.ElementAt(row).Number);
                                }
                                catch (Exception ex)
                                {
                                    ErrorDialog.ShowDialog(ex);
                                }

                                foreach (SerialNumberEntity entity in serialUserData)
                                {
                                    // Backup
                                    entity.OldSerialNumber = entity.SerialNumber;
                                    entity.OldLocation = entity.Location;
                                    entity.OldQuantity = entity.Quantity;
                                    entity.OldExpiryDate = entity.ExpiryDate;
                                    entity.OldLastDoc = entity.LastDoc;

                                    // Clear
                                    entity.SerialNumber = string.Empty;
                                    entity.Location = string.Empty;
                                    if (type == 1)
                                        entity.Quantity = 0;
                                    else
                                        entity.Quantity = 1;
                                    entity.ExpiryDate = DateTime.Now;
                                    entity.LastDoc = string.Empty;
                                }

                                // The serial editor is opened for the row so new serials can be
                                // assigned at the new location.
                                RefreshSerialNumbersOriginalItems(row);
                            }

                            //
                            // Warehouse Location Changed.
                            // 
                            AfterEditOriginalItems(fieldName, row, false, false);
                            return;
                        }
                    }
                }
                // Serial & Lot Number
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(OIEnum.OISerialLot)) == 0)
                {
                    // Do not allow to proceed if no part number.
                    if (string.IsNullOrEmpty(OriginalItems.ElementAt(row).Number))
                        return;

                    if (OriginalItems.ElementAt(row).Quantity == 0)
                        return;

                    //
                    // Serial Line Items
                    //
                    RefreshSerialNumbersOriginalItems(row);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Writes picked parts into consecutive rows starting at row; for example, three picks at
        /// row 2 fill rows 2, 3 and 4. It depends on each target row being present when it is
        /// reached.
        /// </summary>
        private void PopulateResultsToBatchInGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            _autoSearch = string.Empty;

            var intRow = 0;
            decimal decQty = 1;
            bool blnSkipToDimensionColumn = false;

            foreach (var item in inventoryPickerViewModel.PickedInventoryList)
            {
                OriginalItems.ElementAt(row + intRow).Number = item.PartNumber;

                // The part-number after-edit runs before SerialDimensionFlag is read from the row.
                // When the flag is set, the quantity step is skipped.
                AfterEditOriginalItems(fieldName, row + intRow, false, false);

                // Skip rest of the function if Serial Dimension Flag is True
                if (!OriginalItems.ElementAt(row + intRow).SerialDimensionFlag)
                {
                    // DefSaleQty becomes the quantity, with 0 replaced by 1. The skip flag passed
                    // to the quantity after-edit is true only when the quantity is 1. For example,
                    // 0 gives quantity 1 and skip true, while 5 gives quantity 5 and skip false.
                    decQty = item.DefSaleQty;

                    if (decQty == 0)
                        decQty = 1;

                    if (decQty == 1)
                        blnSkipToDimensionColumn = true;
                    else
                      blnSkipToDimensionColumn = false;

                    // Quantity
                    OriginalItems.ElementAt(row + intRow).Quantity = decQty;

                    AfterEditOriginalItems(EnumHelper.GetDescriptionAttribute(OIEnum.OIQuantity),
                        row + intRow, blnSkipToDimensionColumn, false);
                }

                intRow++;
            }
        }


        /// <summary>
        /// Handles an edit in the original-items grid: it refreshes the cell index, then runs the
        /// after-edit logic for the current column and row.
        /// </summary>
        private void OriginalItemsAfterEdit()
        {
            if (EventOriginalItemsGetIndexOfCell != null) EventOriginalItemsGetIndexOfCell();

            AfterEditOriginalItems(FieldName, SelectedRowIndex, false, false);
        }

        #endregion
    }
}
