/*
 * Handles serial, lot, bin and embedded-barcode work for sales lines on the point-of-sale
 * dashboard. AfterPickingSerialNumber copies the entries picked in SerialNumbersEntities onto a
 * line in SalesEntities, sets the line quantity from them and has GridAfterEdit recalculate it.
 * SerialLotvisible and SerialLotButtonEnable decide, in that order, whether the serial/lot control
 * shows and is enabled for the selected line. Barcode rules loaded by
 * GetAllInventoryBarcodeBreakdownEnabledRules let GetInventoryItemByEmbeddedBarcode split a
 * scanned code through CallSwitchCase into item, lot, quantity, unit and expiry fields. The bin
 * lists _listInvBinExt and _listInvBinExtRowId track bin availability and per-line issues, and are
 * updated when lines are assigned or deleted.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.CustomControls;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        private List<string> GetCreatedSerialNumbers(int Row)
        {
            var serialNumbersCollection = new List<string>();
            var partNumber = SalesEntities[Row].Number;

            for (int i = 0; i < SalesEntities.Count; i++)
            {
                if (partNumber == SalesEntities[i].Number && SalesEntities[i].IsInventorySerial && SalesEntities[i].UserData != null)
                {
                    var serialNumbers = new List<SerialNumberEntity>();
                    serialNumbers = SalesEntities[i].UserData;
                    for (int j = 0; j < serialNumbers.Count; j++)
                    {
                        serialNumbersCollection.Add(serialNumbers[j].SerialNumber);
                    }
                }

            }
            return serialNumbersCollection;
        }

        /// <summary>
        /// Writes the serials or lots chosen for line row back onto SalesEntities. In single-serial
        /// mode each picked entry gets its own line. Otherwise all entries go onto line row
        /// together, and its quantity changes only when the picked total differs from quantity. Any
        /// exception is shown in an error dialog, and changes made before the failure stay in
        /// place.
        /// </summary>
        public void AfterPickingSerialNumber(int row, decimal quantity, bool isDimension)
        {
            try
            {
                decimal qty = 0;
                // Clears the cancel flag, so a later check sees this pick as completed.
                _isSNLotCancelled = false;
                // Single-serial mode, where every picked entry ends up on a sales line of its own.
                if (_serialTypeData.IsDPSingleSN)
                {
                    foreach (var serialNumberEntity in SerialNumbersEntities)
                    {
                        qty = serialNumberEntity.Quantity;
                        _serialNumber = new SerialNumberEntity();
                        // A fresh one-element list is built for each entry, so each line's
                        // UserData holds only its own serial.
                        _serialNumbers = new List<SerialNumberEntity>();
                        if (serialNumberEntity.LastDoc != null)
                        {
                            _serialNumber.LastDoc = serialNumberEntity.LastDoc;
                            _serialNumber.LastStatus = serialNumberEntity.LastStatus;
                        }
                        _serialNumber.SerialNumber = serialNumberEntity.SerialNumber;
                        _serialNumber.Location = serialNumberEntity.Location;
                        _serialNumber.Quantity = (serialNumberEntity.Quantity);
                        _serialNumber.Unit = serialNumberEntity.Unit;
                        _serialNumber.IsExpiryDateExists = _serialTypeData.IsExpiryDate;
                        _serialNumber.ExpiryDate = serialNumberEntity.ExpiryDate;
                        _serialNumber.SerialLotType = serialNumberEntity.SerialLotType;
                        _serialNumber.LineNumber = serialNumberEntity.LineNumber;
                        // The dimension flag comes from the target line, not from the picked
                        // entry.
                        _serialNumber.IsDimensionExists =
                            SalesEntities.ElementAt(row).IsSerialDimension;
                        _serialNumber.Dimension = serialNumberEntity.Dimension;
                        if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) &&
                            string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                        {
                            _serialNumber.OldSerialNumber = serialNumberEntity.OldSerialNumber;
                            _serialNumber.OldQuantity = serialNumberEntity.OldQuantity;
                            _serialNumber.OldExpiryDate = serialNumberEntity.OldExpiryDate;
                        }
                        else
                        {
                            _serialNumber.OldSerialNumber = string.Empty;
                            _serialNumber.OldQuantity = 0;
                            _serialNumber.OldExpiryDate = DateTime.Now;
                        }
                        _serialNumber.BinId = serialNumberEntity.BinId;
                        _serialNumber.Bin = serialNumberEntity.Bin;
                        // Keeps a numeric copy of the bin id next to BinId.
                        _serialNumber.SerailNumberBinId = Convert.ToInt64(serialNumberEntity.BinId);
                        _serialNumber.InvSerialType = _serialTypeData.InvSerialType;
                        _serialNumbers.Add(_serialNumber);
                        // The first picked entry stays on line row. The line quantity is qty
                        // divided by SellFromStock, rounded to 4 places and negated when StockQty
                        // is negative. For example, qty 6 with SellFromStock 4 gives Qty 1.5, or
                        // -1.5 on a negative-stock line.
                        if (serialNumberEntity == SerialNumbersEntities.FirstOrDefault())
                        {
                            _SalesEntities.ElementAt(row).UserData = _serialNumbers;
                            _SalesEntities.ElementAt(row).SerialOrLot = "Assigned";
                            _isSerialNumberAssigned = true;
                            if (SalesEntities.ElementAt(row).StockQty < 0)
                            {
                                SalesEntities.ElementAt(row).Qty = Math.Round((qty / SalesEntities.ElementAt(row).SellFromStock), 4)*-1;

                            }
                            else
                                SalesEntities.ElementAt(row).Qty = Math.Round((qty / SalesEntities.ElementAt(row).SellFromStock), 4);
                        }
                        else
                        {
                            // Each further entry appends a line filled from line row. Its Qty is
                            // the entry's raw quantity, negated for negative stock and not divided
                            // by SellFromStock.
                            ValidateGridAddNewIfNeeded();
                            var dbRowNo = new SalesEntity();
                            SalesEntities.Add(dbRowNo);
                            int newRow = SalesEntities.Count - 1;
                            SalesEntities[newRow] = SalesEntities.ElementAt(row);
                            SalesEntities[newRow].Qty = SalesEntities.ElementAt(newRow).StockQty < 0 ? qty * -1 : qty;
                            SalesEntities[newRow].UserData = _serialNumbers;

                        }
                    }
                    // Runs GridAfterEdit on line row once per entry in SalesEntities, as long as
                    // that line has a part number, so the line totals are recalculated after the
                    // split.
                    foreach (var item in SalesEntities)
                    {
                        if (!string.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                        {
                            GridAfterEdit(
                                4, row, 0, 0, false, true, false, true, false, false, false, "",
                                false, false);
                        }
                    }
                }
                else
                {
                    // Multi-entry mode. All picked entries are collected into one list on line
                    // row, and totalQty sums their quantities.
                    decimal totalQty = 0;
                    _serialNumbers = new List<SerialNumberEntity>();
                    foreach (var serialNumberEntity in SerialNumbersEntities)
                    {
                        totalQty = totalQty + serialNumberEntity.Quantity;
                        _serialNumber = new SerialNumberEntity();
                        if (serialNumberEntity.LastDoc != null)
                        {
                            _serialNumber.LastDoc = serialNumberEntity.LastDoc;
                            _serialNumber.LastStatus = serialNumberEntity.LastStatus;
                        }

                        _serialNumber.SerialNumber = serialNumberEntity.SerialNumber;
                        _serialNumber.Location = serialNumberEntity.Location;
                        _serialNumber.Quantity = (serialNumberEntity.Quantity);
                        _serialNumber.Unit = serialNumberEntity.Unit;
                        _serialNumber.IsExpiryDateExists = _serialTypeData.IsExpiryDate;
                        _serialNumber.ExpiryDate = serialNumberEntity.ExpiryDate;
                        _serialNumber.SerialLotType = serialNumberEntity.SerialLotType;
                        _serialNumber.LineNumber = serialNumberEntity.LineNumber;
                        _serialNumber.IsDimensionExists = SalesEntities.ElementAt(row).IsSerialDimension;
                        _serialNumber.Dimension = serialNumberEntity.Dimension;
                        if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) &&
                            string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                        {
                            _serialNumber.OldSerialNumber = serialNumberEntity.OldSerialNumber;
                            _serialNumber.OldQuantity = serialNumberEntity.OldQuantity;
                            _serialNumber.OldExpiryDate = serialNumberEntity.OldExpiryDate;
                        }
                        else
                        {
                            _serialNumber.OldSerialNumber = string.Empty;
                            _serialNumber.OldQuantity = 0;
                            _serialNumber.OldExpiryDate = DateTime.Now;
                        }

                        _serialNumber.BinId = serialNumberEntity.BinId;
                        _serialNumber.Bin = serialNumberEntity.Bin;
                        _serialNumber.SerailNumberBinId = Convert.ToInt64(serialNumberEntity.BinId);
                        _serialNumber.InvSerialType = _serialTypeData.InvSerialType;
                        _serialNumbers.Add(_serialNumber);
                    }
                    SalesEntities.ElementAt(row).UserData = _serialNumbers;
                    SalesEntities.ElementAt(row).SerialOrLot = "Assigned";
                    _isSerialNumberAssigned = true;
                    // The line is changed only when the picked total differs from the requested
                    // quantity. For example, quantity 5 with picks of 3 and 4 gives totalQty 7, so
                    // Qty becomes 7 / SellFromStock. When the two are equal, no recalculation
                    // runs.
                    if (quantity != totalQty)
                    {
                        if (SalesEntities.ElementAt(row).StockQty < 0)
                        {
                            SalesEntities.ElementAt(row).Qty =  Math.Round((totalQty / SalesEntities.ElementAt(row).SellFromStock), 4)*-1;

                        }
                        else
                         SalesEntities.ElementAt(row).Qty = Math.Round((totalQty / SalesEntities.ElementAt(row).SellFromStock), 4);
                        // Type 1 lines and dimension lines are recalculated with the eighth
                        // GridAfterEdit flag set to true, and other lines with it set to false.
                        if (_serialTypeData.Type == 1)
                        {
                            GridAfterEdit(4, row, 0, 0, false, true, false, true, false, false, false, "",false, false);
                        }

                        else if (isDimension)
                        {
                            // On invoices, OldQty is set to the new quantity before the
                            // recalculation, so the recalculation sees no quantity change from the
                            // previous value.
                            if (IsInvoiceChecked)
                            {
                                SalesEntities[row].OldQty = SalesEntities[row].Qty;
                            }
                            GridAfterEdit(4, row, 0, 0, false, true, false, true, false, false, false, "",false, false);
                            EditQty = SalesEntities[row].Qty;
                        }
                        else
                        {
                            GridAfterEdit(4, row, 0, 0, false, true, false, false, false, false, false, "",false, false);

                        }
                        EditQty = SalesEntities[row].Qty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Sets IsSerialOrLotVisible from the checked transaction type and the count returned by
        /// GetSerialLotTypes. It is hidden first, and the result only lands after the awaited
        /// query, because this is async void and callers cannot wait for it. When more than one
        /// type box is checked, the later checks win, in the order invoice, order, quote, lay-by.
        /// With none checked, the previous _transactionType is kept.
        /// </summary>
        public async void SerialLotvisible()
        {
            IsSerialOrLotVisible=false;
            if (IsInvoiceChecked)
            {
                _transactionType = Common.Enums.ARSalesType.SalesInvoice;
            }
            if (IsOrderChecked)
            {
                _transactionType = Common.Enums.ARSalesType.SalesOrder;
            }
            if (IsQuoteChecked)
            {
                _transactionType = Common.Enums.ARSalesType.Quote;
            }
            if (IsLBChecked)
            {
                _transactionType = Common.Enums.ARSalesType.LayByBill;
            }
            var serialCount  = await _posDashboardDB.GetSerialLotTypes(_transactionType);
            // Orders, lay-bys and invoices with a negative grand total show the control only when
            // at least one serial/lot type exists for the transaction type.
            if (_transactionType == Common.Enums.ARSalesType.SalesOrder || _transactionType == Common.Enums.ARSalesType.LayByBill ||((IsInvoiceChecked) && (GrandTotal < 0)))
            {
                if(serialCount>0)
                    IsSerialOrLotVisible = true;
            }

            else if ((_transactionType != Common.Enums.ARSalesType.SalesInvoice &&
                      _transactionType != Common.Enums.ARSalesType.CashSales)||serialCount==0)
            {
                IsSerialOrLotVisible = false;
            }
            else
                IsSerialOrLotVisible = true;
           

        }
        /// <summary>
        /// Enables the serial/lot button only when the control is visible, a line with a part
        /// number is selected and that line is serial-tracked. It reads IsSerialOrLotVisible, so it
        /// reflects whatever value SerialLotvisible last set.
        /// </summary>
        public void SerialLotButtonEnable()
        {
            if (IsSerialOrLotVisible && SelectedSalesItem != null && !string.IsNullOrWhiteSpace(SelectedSalesItem.Number))
            {
               
                IsSerialLotEnabled = SelectedSalesItem.IsInventorySerial;
            }
            else
            {
                IsSerialLotEnabled = false;
            }
        }
        /// <summary>
        /// Loads the barcode breakdown rules that GetInventoryItemByEmbeddedBarcode tries in order.
        /// A new list is made from the result. On failure the error dialog is shown and the
        /// previous rules stay as they were.
        /// </summary>
        public async void GetAllInventoryBarcodeBreakdownEnabledRules()
        {
            try
            {
                var invSerialTypeEntity = await _posDashboardDB.GetAllInventoryBarcodeBreakdownEnabledRules();
                BarcodeSerialLotAvailableBreakdownRules = new List<InvSerialTypeEntity>(invSerialTypeEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }
        /// <summary>
        /// Returns the first item number parsed from embeddedBarcode that the inventory lookup
        /// resolves to an item, or an empty string when no rule gives one. As a side effect, the
        /// _bC fields hold the parts parsed by the last rule tried, which is the matching rule when
        /// one is found.
        /// </summary>
        protected string GetInventoryItemByEmbeddedBarcode(List<InvSerialTypeEntity> AvailableBreakdownRules, string embeddedBarcode, string connectionString, DateTime sessionDate, string priceList)
        {
            string sItemNumber = string.Empty;
            _bCPrefix = string.Empty;
            _bCItemNumber = string.Empty;
            _bCLotNumber = string.Empty;
            _bCQuantity = string.Empty;
            _bCUnit = string.Empty;
            _bCExpiryDate = string.Empty;

            // The parsed fields are cleared at the start of each rule, so values from an earlier
            // rule cannot mix into the current one.
            foreach (var rule in AvailableBreakdownRules)
            {
                _bCPrefix = string.Empty;
                _bCItemNumber = string.Empty;
                _bCLotNumber = string.Empty;
                _bCQuantity = string.Empty;
                _bCUnit = string.Empty;
                _bCExpiryDate = string.Empty;

                // A rule applies only when the barcode begins with its BCFlag, compared without
                // regard to case. The barcode must be at least as long as the flag, otherwise
                // Substring throws.
                _bCPrefix = embeddedBarcode.Substring(0, rule.BCFlag.Length);
                if (string.Compare(_bCPrefix, rule.BCFlag, StringComparison.OrdinalIgnoreCase) == 0)
                {
                    int ruleIndex = 0;
                    int index = 0;

                    // index counts only enabled segments, so the nth enabled segment reads the nth
                    // delimited field. For example, with BC1 and BC3 enabled, they read fields 1
                    // and 2.
                    if (rule.IsBC1Enabled)
                    {
                        CallSwitchCase(embeddedBarcode, rule.IsBCFormat, ++index, rule.BC1Type, rule.BC1StartPos, rule.BC1EndPos,
                                       ref _bCItemNumber, ref _bCLotNumber, ref _bCQuantity, ref _bCUnit, ref _bCExpiryDate);
                        ruleIndex += 1;
                    }
                    if (rule.IsBC2Enabled)
                    {
                        CallSwitchCase(embeddedBarcode, rule.IsBCFormat, ++index, rule.BC2Type, rule.BC2StartPos, rule.BC2EndPos,
                                       ref _bCItemNumber, ref _bCLotNumber, ref _bCQuantity, ref _bCUnit, ref _bCExpiryDate);
                        ruleIndex += 1;
                    }
                    if (rule.IsBC3Enabled)
                    {
                        CallSwitchCase(embeddedBarcode, rule.IsBCFormat, ++index, rule.BC3Type, rule.BC3StartPos, rule.BC3EndPos,
                                       ref _bCItemNumber, ref _bCLotNumber, ref _bCQuantity, ref _bCUnit, ref _bCExpiryDate);
                        ruleIndex += 1;
                    }
                    if (rule.IsBC4Enabled)
                    {
                        CallSwitchCase(embeddedBarcode, rule.IsBCFormat, ++index, rule.BC4Type, rule.BC4StartPos, rule.BC4EndPos,
                                       ref _bCItemNumber, ref _bCLotNumber, ref _bCQuantity, ref _bCUnit, ref _bCExpiryDate);
                        ruleIndex += 1;
                    }
                    if (rule.IsBC5Enabled)
                    {
                        CallSwitchCase(embeddedBarcode, rule.IsBCFormat, ++index, rule.BC5Type, rule.BC5StartPos, rule.BC5EndPos,
                                       ref _bCItemNumber, ref _bCLotNumber, ref _bCQuantity, ref _bCUnit, ref _bCExpiryDate);
                        ruleIndex += 1;
                    }

                    // The item lookup is awaited synchronously through Result. The first rule
                    // whose item number finds a non-null item stops the search.
                    if (_bCItemNumber.Length > 0)
                    {
                        var itemData =
                            new POSDashboardDB(connectionString).GetPOSInventoryData(_bCItemNumber, _bCItemNumber, priceList,
                                                                                     ReturnsInvoiceNo, sessionDate, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP,DefaultInvLocation);
                        var invItem = itemData.Result;
                        if (invItem != null)
                        {
                            sItemNumber = _bCItemNumber;
                            break;
                        }
                    }
                }
            }
            return sItemNumber;
        }
        /// <summary>
        /// Extracts one barcode field and stores it in whichever ref output serialType names.
        /// Unknown types change nothing. Nothing is written when the field is missing or out of
        /// range, so the outputs keep the values the caller reset them to.
        /// </summary>
        protected void CallSwitchCase(string serialNumber, bool bitBCFormat, int ruleIndex, string serialType, int startPosition, int endPosition, ref string bCItemNumber, ref string bCLotNumber, ref string bCQuantity, ref string bCUnit, ref string bCExpiryDate)
        {
            if (bitBCFormat) // For 2D Barcode Format with delimiter.
            {
                // Counts the "|" delimiters. With fewer delimiters than ruleIndex, the field does
                // not exist and nothing is assigned.
                if ((serialNumber.Length - serialNumber.Replace("|", "").Length) < ruleIndex)
                {
                    return;
                }
                // Drops the leading segment (the flag) and the ruleIndex-1 fields before the
                // wanted one. For example, "FLAG|ABC123|LOT7|5" with ruleIndex 1 becomes
                // "ABC123|LOT7|5".
                for (int i = 0; i < ruleIndex; i++)
                {
                    serialNumber = serialNumber.ToString().Substring(serialNumber.IndexOf("|") + 1);
                }

                //Get value until first occurance of delimiter
                if (serialNumber.IndexOf("|") + 1 > 0)
                {
                    switch (serialType)
                    {
                        case "Expiry Date":
                            bCExpiryDate = (serialNumber.ToString().Substring(0, (serialNumber.IndexOf("|") + 1) - 1));
                            break;

                        case "Item Number":
                            bCItemNumber = (serialNumber.ToString().Substring(0, (serialNumber.IndexOf("|") + 1) - 1));
                            break;

                        case "Lot Number":
                        case "Serial Number":
                            bCLotNumber = (serialNumber.ToString().Substring(0, (serialNumber.IndexOf("|") + 1) - 1));
                            break;

                        case "Quantity":
                            bCQuantity = (serialNumber.ToString().Substring(0, (serialNumber.IndexOf("|") + 1) - 1));
                            break;

                        case "Unit":
                            bCUnit = (serialNumber.ToString().Substring(0, (serialNumber.IndexOf("|") + 1) - 1));
                            break;
                    }
                    serialNumber = serialNumber.ToString().Substring(serialNumber.IndexOf("|") + 1);
                }
                else
                {
                    // The last field has no trailing delimiter, so it takes the whole remaining
                    // text. For example, ruleIndex 3 on the sample above yields "5".
                    switch (serialType)
                    {
                        case "Expiry Date":
                            bCExpiryDate = serialNumber;
                            break;

                        case "Item Number":
                            bCItemNumber = serialNumber;
                            break;

                        case "Lot Number":
                        case "Serial Number":
                            bCLotNumber = serialNumber;
                            break;

                        case "Quantity":
                            bCQuantity = serialNumber;
                            break;

                        case "Unit":
                            bCUnit = serialNumber;
                            break;
                    }
                    serialNumber = "";
                }
            }
            else //For 1D Barcode without delimiter, need to read specific position.
            {
                // Fixed-position barcode. The field runs from startPosition to endPosition
                // inclusive, both zero-based. For example, start 2 and end 7 take 6 characters,
                // which are then trimmed. An out-of-range position throws inside Substring and is
                // swallowed, so that output is left unset.
                switch (serialType)
                {
                    case "Expiry Date":
                        try
                        {
                            bCExpiryDate = (serialNumber.Substring(startPosition, endPosition - startPosition + 1)).Trim();
                        }
                        catch (Exception)
                        {

                        }

                        break;

                    case "Item Number":
                        try
                        {
                            bCItemNumber = (serialNumber.Substring(startPosition, endPosition - startPosition + 1)).Trim();
                        }
                        catch (Exception)
                        {

                        }

                        break;

                    case "Lot Number":
                    case "Serial Number":
                        try
                        {
                            bCLotNumber = (serialNumber.Substring(startPosition, endPosition - startPosition + 1)).Trim();
                        }
                        catch (Exception)
                        {

                        }

                        break;

                    case "Quantity":
                        try
                        {
                            bCQuantity = (serialNumber.Substring(startPosition, endPosition - startPosition + 1)).Trim();
                        }
                        catch (Exception)
                        {

                        }

                        break;

                    case "Unit":
                        try
                        {
                            bCUnit = (serialNumber.Substring(startPosition, endPosition - startPosition + 1)).Trim();
                        }
                        catch (Exception)
                        {

                        }

                        break;
                }
            }
            return;
        }

        /// <summary>
        /// Refreshes the serial numbers for the selected line. It stops early for quotes, lay-bys,
        /// orders whose line has no serial dimension, lines without a part number and zero-quantity
        /// lines. The two string parameters are not read here. A null selection throws inside the
        /// try and reaches the error dialog.
        /// </summary>
        public async void AssignSerailLotNumbersWithSerailLotNumberAndQty(string serialLotNumber,string Qty)
        {
            try
            {
                // && binds tighter than ||, so the serial-dimension test limits only the order
                // case.
                if (IsOrderChecked && !SelectedSalesItem.IsSerialDimension || IsQuoteChecked || IsLBChecked)
                {
                    return;
                }

                if (string.IsNullOrEmpty(SelectedSalesItem.Number))
                {
                    return;
                }

                if (SelectedSalesItem.Qty == 0)
                {
                    return;
                }
                
                await RefreshSerialNumbers(SalesEntities.IndexOf(SelectedSalesItem));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Bin issue tracking is kept only for sales invoices. Other transaction types leave the
        /// bin lists unchanged.
        /// </summary>
        private void UpdateBinQtyAssignList(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            try
            {
                if (IsInvoiceChecked)
                {
                    UpdateBinQtyAssignListForSalesInvoice(row, partNumber, binCode, qty, binId);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Records that line row issues qty from binCode and updates bin availability.
        /// _listInvBinExt holds availability per location, part and bin. _listInvBinExtRowId holds
        /// one issue record per line and bin, so the same line can be edited again without counting
        /// it twice.
        /// </summary>
        private void UpdateBinQtyAssignListForSalesInvoice(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            InvExtBinEntity invBinExt;

            try
            {
                invBinExt = new InvExtBinEntity();
                invBinExt.RowId = row;
                invBinExt.PartNumber = partNumber;
                invBinExt.BinCode = binCode;
                invBinExt.LocName = SalesEntities.ElementAt(row).Location;
                invBinExt.IssueQty = qty;
                invBinExt.BinId = binId;

                // The part number is compared without regard to case, while location and bin code
                // are compared exactly. The match is also on RowID.
                int i = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower())
                                && x.BinCode.Equals(invBinExt.BinCode) && x.RowID.Equals(invBinExt.RowId));




                // Without a matching bin entry, no availability is tracked and only the line's bin
                // fields below are updated.
                if (i > -1)
                {
                    // The new quantity is subtracted. If this line already issued from the bin,
                    // its earlier quantity is added back and replaced. For example, from Avail 10
                    // an earlier issue of 3 leaves 7. Re-issuing 5 gives 7 - 5 + 3 = 5 and
                    // IssueQty 5, for a net use of 5.
                    _listInvBinExt[i].Avail -= qty;

                    int rowIndex = _listInvBinExtRowId.FindIndex(x => x.RowId.Equals(invBinExt.RowId) && x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower())
                        && x.BinCode.Equals(invBinExt.BinCode));

                    if (rowIndex > -1)
                    {
                        _listInvBinExt[i].Avail += _listInvBinExtRowId[rowIndex].IssueQty;
                        _listInvBinExtRowId[rowIndex].IssueQty = qty;
                        _listInvBinExtRowId[rowIndex].Avail = _listInvBinExt[i].Avail;
                    }
                    else
                    {
                        // The first issue for this line and bin keeps a snapshot of availability
                        // after the deduction.
                        invBinExt.Avail = _listInvBinExt[i].Avail;
                        _listInvBinExtRowId.Add(invBinExt);
                    }
                }

                int j = -1;
                // For lines whose Type is not 1, the line's bin fields come from the first bin
                // entry for its location and part, with the part compared exactly. When none is
                // found, the fields are cleared to empty and 0.
                if (SalesEntities.ElementAt(row).Type != 1) //Non-Inventory item.
                {
                    j = _listInvBinExt.FindIndex(x => x.LocName.Equals(SalesEntities.ElementAt(row).Location) && x.PartNumber.Equals(partNumber));

                    if (j < 0)
                    {
                        j = _listInvBinExt.FindIndex(x => x.LocName.Equals(SalesEntities.ElementAt(row).Location) && x.PartNumber.Equals(partNumber)
                            && x.IsDefault);
                    }

                    if (j > -1)
                    {
                        SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[j].BinCode;
                        SalesEntities.ElementAt(row).BinCode = _listInvBinExt[j].BinCode;
                        SalesEntities.ElementAt(row).BinId = _listInvBinExt[j].BinId;
                    }
                    else
                    {
                        SalesEntities.ElementAt(row).BinLocation = string.Empty;
                        SalesEntities.ElementAt(row).BinCode = string.Empty;
                        SalesEntities.ElementAt(row).BinId = 0;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Undoes bookkeeping for the selected line before it is deleted. Each of its issued
        /// quantities is returned to the matching bin's availability, and its issue records and BOM
        /// entries are removed. Exceptions go to the error dialog.
        /// </summary>
        private void AdjustQtyOnRowDelete()
        {
            try
            {
                if (_listInvBinExtRowId != null && _listInvBinExtRowId.Count > 0)
                {
                    // Issue records store the line's grid index, which is one less than RowId. For
                    // example, RowId 3 matches records with RowId 2.
                    List<InvExtBinEntity> lst = _listInvBinExtRowId.Where(x => x.RowId == SelectedSalesItem.RowId - 1).ToList();

                    if (lst != null)
                    {
                        foreach (InvExtBinEntity item in lst)
                        {
                            // Availability is matched by location, bin code and part number
                            // (without regard to case), but not by row, because it is shared by
                            // all lines.
                            int i = _listInvBinExt.FindIndex(x => x.LocName.Equals(item.LocName) && x.PartNumber.ToLower().Equals(item.PartNumber.ToLower())
                                && x.BinCode.Equals(item.BinCode));

                            if (i > -1)
                            {
                                _listInvBinExt[i].Avail += item.IssueQty;
                            }
                        }

                        //Delete record for deleted sales line.
                    }

                    _listInvBinExtRowId.RemoveAll(x => x.RowId == SelectedSalesItem.RowId - 1);
                }

                // BOM lists are keyed by the line's RowId itself, with no one-based offset.
                if (_listBOM.FindIndex(x => x.MainLineNo == SelectedSalesItem.RowId) >= 0)
                {
                    _listBOM.RemoveAll(x => x.MainLineNo == SelectedSalesItem.RowId);
                }

                if (_listInvBinExtRowIdBOM.FindIndex(x => x.MainRowId == SelectedSalesItem.RowId) >= 0)
                {
                    _listInvBinExtRowIdBOM.RemoveAll(x => x.MainRowId == SelectedSalesItem.RowId);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }
    }
}
