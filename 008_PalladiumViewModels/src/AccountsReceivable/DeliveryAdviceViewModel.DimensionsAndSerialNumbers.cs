/*
 * Drives two per-row pickers on the delivery advice grid: item dimensions and serial/lot numbers.
 * LoadDimensions stores the row in _rowLoadDimensions, prepares _salesDimensionsPickerVM and
 * raises EventOpenSalesDimensionsForm. AfterSalesDimensionsOpen later reads both fields to replace
 * that row's DimensionsList entry, set its Qty and rerun GridAfterEdit, so it must follow
 * LoadDimensions on the same instance. RefreshSerialNumbers loads _serialTypeData and fills
 * SerialNumbersEntities, either fresh through RefreshSerialNumbersSubMethod or rebuilt from the
 * row's saved UserData. It then hands the collection to a SerialNumbersPickersViewModel and raises
 * EventOpenSerialNumbers, whose bool result picks between AfterPickingSerialNumber and the cancel
 * handling.
 */
using DevExpress.Xpf.PivotGrid;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Reports;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Drawing.Printing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        #region MethodsItemDims

        /// <summary>
        /// Because this method is async void, callers cannot await it or see its errors. Every
        /// exception, including the InvalidUserOperationException thrown below, is caught and shown
        /// through ErrorDialog. Each call replaces DimensionsList with a new empty list before
        /// anything else runs.
        /// </summary>
        private async void LoadDimensions(int row)
        {
            try
            {
                DimensionsList = new List<LineDimensionProfileEntity>();
                // AfterSalesDimensionsOpen takes no row argument. It reads this field and
                // _salesDimensionsPickerVM instead, so both must be set here before the picker
                // event is raised.
                _rowLoadDimensions = row;

                // A row whose DimProCode equals string.Empty stops here. The exception goes to the
                // catch below, so the user sees the DimensionProfileNotSetUp message and no picker
                // opens.
                if (OrderDocDADTData.ElementAt(row).DimProCode == string.Empty)
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.DimensionProfileNotSetUp));
                }

                // When the lookup by part number returns false, the method returns quietly. No
                // message is shown, no picker opens, and _rowLoadDimensions keeps the new row.
                var result = await _salesDB.GetDimProSales(OrderDocDADTData.ElementAt(row).PartNumber);

                if (result == false)
                {
                    return;
                }

                // A fresh picker is built on each call, so nothing from a previous row's picker
                // carries over. Both constructor flags are passed as false.
                _salesDimensionsPickerVM = new SalesDimensionsPickerViewModel(false, false);
                _salesDimensionsPickerVM.DimProCode = OrderDocDADTData.ElementAt(row).DimProCode;
                var docguid = OrderDocDADTData.ElementAt(row).Dimensionguid;
                // The stored entry is matched on the row's Dimensionguid. When nothing matches,
                // DimensionsObject is null and the profile-change check below is skipped.
                _salesDimensionsPickerVM.DimensionsObject = DimensionsList.FirstOrDefault(x => x.DocGUID == OrderDocDADTData.ElementAt(row).Dimensionguid);

                if (_salesDimensionsPickerVM.DimensionsObject != null)
                {
                    // The profile's line count from the database is compared with the stored items
                    // that have LineNo 1 and are visible. For example, a count of 3 against 2 such
                    // items triggers the prompt. Answering No leaves without opening the picker;
                    // answering Yes clears DimensionsObject, so the picker opens without the
                    // stored values.
                    var dimProLinesCount = await _salesDB.GetDimProLinesForLoadDimensions(OrderDocDADTData.ElementAt(row).DimProCode);
                    var profileItemsCount = _salesDimensionsPickerVM.DimensionsObject.ProfileItems.FindAll(x => x.LineNo == 1 && x.Visible == true).Count;

                    if (dimProLinesCount != profileItemsCount)
                    {
                        if (MessageBox.Show(string.Format(ExceptionMessage.DimensionProfileChanged, SystemVariables.PL_MessageDisplay), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        {
                            return;
                        }

                        _salesDimensionsPickerVM.DimensionsObject = null;
                    }
                }

                // The picker opens only when a handler is subscribed. With no handler, the method
                // ends without showing anything.
                if (EventOpenSalesDimensionsForm != null)
                {
                    EventOpenSalesDimensionsForm(_salesDimensionsPickerVM);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This method applies the dimension picker's result to the row saved in
        /// _rowLoadDimensions. Old entries for that row's Dimensionguid are removed and exactly one
        /// new entry is added, so after each call the guid has a single entry in DimensionsList.
        /// </summary>
        public void AfterSalesDimensionsOpen()
        {
            try
            {
                // ToArray copies the matches first. Removing them from DimensionsList therefore
                // does not modify a collection that is still being enumerated.
                var currentItem = DimensionsList.FindAll(x => x.DocGUID == OrderDocDADTData.ElementAt(_rowLoadDimensions).Dimensionguid).ToArray();

                foreach (var cIitem in currentItem)
                {
                    DimensionsList.Remove(cIitem);
                }

                // The row's Qty is set to the picker's TotalQuantity before GridAfterEdit runs at
                // the end, so that call sees the new value.
                OrderDocDADTData.ElementAt(_rowLoadDimensions).Qty = _salesDimensionsPickerVM.TotalQuantity;

                LineDimensionProfileEntity _lineDimensionProfile = new LineDimensionProfileEntity();
                _lineDimensionProfile.DocGUID = OrderDocDADTData.ElementAt(_rowLoadDimensions).Dimensionguid;

                // One item is stored per grid cell, with LineNo and ColNo taken from the row and
                // column index. An empty cell counts as zero; any other cell must parse as a
                // decimal, or the whole apply fails and the error is shown.
                for (int rows = 0; rows < _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows.Count; rows++)
                {
                    for (int cols = 0; cols < _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns.Count; cols++)
                    {
                        // Row and column indexes are zero-based. For example, a 2 x 3 table gives
                        // six items with (LineNo, ColNo) from (0,0) through (1,2), and row 1
                        // column 2 holds the last cell.
                        var _dimensions = new DimensionsEntity();
                        _dimensions.LineNo = rows;
                        _dimensions.ColNo = cols;
                        string cellText = _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows[rows][cols].ToString();
                        _dimensions.Value = string.IsNullOrWhiteSpace(cellText) ? 0 : Convert.ToDecimal(cellText);
                        // The heading comes from the column Caption, so every item in the same
                        // column carries the same ColHeading.
                        _dimensions.ColHeading = _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns[cols].Caption;
                        _lineDimensionProfile.ProfileItems.Add(_dimensions);
                    }
                }

                // The new entry is appended only after all old entries for the guid were removed.
                // If parsing failed earlier, nothing is added, because the old entries are already
                // gone before the loop runs.
                DimensionsList.Add(_lineDimensionProfile);

                // The row is reported to GridAfterEdit as a Qty edit with every flag false. This
                // is the same call the serial-number cancel path makes after it changes Qty.
                GridAfterEdit(
                DAFieldName.Qty.GetDescriptionAttribute(),
                _rowLoadDimensions,
                false, false, false, false,
                false, false, false, false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion MethodsItemDims

        #region MethodsSerialNumber

        /// <summary>
        /// Nothing is built unless the serial type data marks the part as IsInvSerialType. Errors
        /// are caught and shown through ErrorDialog rather than surfacing through the returned
        /// Task.
        /// </summary>
        public async Task RefreshSerialNumbers(int row)
        {
            try
            {
                string partNumber = OrderDocDADTData.ElementAt(row).PartNumber;
                var quantity = OrderDocDADTData.ElementAt(row).Qty;
                var isDimension = OrderDocDADTData.ElementAt(row).IsDimensionExist; 

                // _serialTypeData is also read by RefreshSerialNumbersSubMethod, so it must be
                // assigned here before that method can run.
                _serialTypeData = await _salesDB.GetInvSerialTypeData(partNumber, quantity, isDimension);

                if (_serialTypeData.IsInvSerialType)
                {
                    //serial number list
                    SerialNumList = new List<KeyValuePair<string, string>>();

                    foreach (var linedata in OrderDocDADTData)
                    {
                        if (OrderDocDADTData.IndexOf(linedata) != row)
                        {
                            if (OrderDocDADTData.ElementAt(row).SerialOrLot == "Assigned")
                            {
                                var multipleserials = new List<SerialNumberEntity>(OrderDocDADTData.ElementAt(row).UserData);

                                foreach (var serial in multipleserials)
                                {
                                    SerialNumList.Add(new KeyValuePair<string, string>());
                                }
                            }
                        }
                    }

                    // For dimension items, StockQty is used only when the row already has
                    // UserData; otherwise the value stays 0. Rows without dimensions always use
                    // StockQty. This value becomes the sub method's quantity and is later passed
                    // to AfterPickingSerialNumber.
                    decimal _stockQuantity = 0;

                    if (isDimension)
                    {
                        if (OrderDocDADTData.ElementAt(row).UserData != null)
                        {
                            _stockQuantity = OrderDocDADTData.ElementAt(row).StockQty;
                        }
                    }
                    else
                    {
                        _stockQuantity = OrderDocDADTData.ElementAt(row).StockQty;
                    }

                    // The collection starts empty on each refresh. RefreshSerialNumbersSubMethod
                    // appends to it and then indexes it from position 0, so leftover entries would
                    // shift its bin assignments.
                    SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();

                    // Building and opening the picker all happen inside this check. With no
                    // subscriber, only the list resets run, and _isSerialNumberAssigned is still
                    // set at the end.
                    if (EventOpenSerialNumbers != null)
                    {
                        var item = OrderDocDADTData.ElementAt(row).PartNumber;
                        var wh = OrderDocDADTData.ElementAt(row).Location;
                        var serialOrLot = OrderDocDADTData.ElementAt(row).SerialOrLot;
                        var dimensionExist = OrderDocDADTData.ElementAt(row).IsDimensionExist;
                        var tranQty = OrderDocDADTData.ElementAt(row).Qty;

                        // The available bins are narrowed to the ones whose RowId matches this
                        // line. The same filtered list goes to the picker and to
                        // RefreshSerialNumbersSubMethod.
                        var listBinFilterPerRow = _listInvBinExtRowId.Where(x => x.RowId == OrderDocDADTData.ElementAt(row).RowId).ToList();

                        // The picker receives the row's Qty as quantity, while the entity rows
                        // below are sized from _stockQuantity. The two values can differ.
                        _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(Posted, DocNumber, row, item, wh, quantity, _serialTypeData.Min, _serialTypeData.Max, _serialTypeData.Format,
                        _serialTypeData.IsMethod, _serialTypeData.Type, _serialTypeData.IsExpiryDate, _serialTypeData.ExpiryDateAuth, TranTypeSerialNumbers.DeliveryAdvice, poNumber: SONumber,
                        inventorySerialType: _serialTypeData.InvSerialType, dimentionProCode: _serialTypeData.DimProCode, isDimensions: isDimension, dpSingleSN: _serialTypeData.DPSingleSN,
                        binIds: OrderDocDADTData.ElementAt(row).BinId.ToString(), listAvailableInvBinQty: listBinFilterPerRow);

                        // When there is no saved UserData, fresh blank rows come from the sub
                        // method. Otherwise the saved entries are rebuilt below, and blank rows
                        // may be added after them.
                        if (OrderDocDADTData.ElementAt(row).UserData == null)
                        {
                            #region new load with available serial / lot number

                            RefreshSerialNumbersSubMethod(row, _stockQuantity, isDimension, listBinFilterPerRow);

                            #endregion new load with available serial / lot number
                        }
                        else
                        {
                            var isSerialNumberAssigned = false;

                            // An "Assigned" row keeps its saved serials in SerialNumber. Any other
                            // value moves the saved serial into AutLoadSN and leaves SerialNumber
                            // blank.
                            if (OrderDocDADTData[row].SerialOrLot == "Assigned")
                            {
                                isSerialNumberAssigned = true;
                            }

                            var multipleSerials = new List<SerialNumberEntity>(OrderDocDADTData.ElementAt(row).UserData);

                            // The loop sums the saved quantities. For example, entries of 1, 1 and
                            // 2 give 4.
                            decimal unassigned = new decimal();
                            for (int serIndex = 1; serIndex <= multipleSerials.Count; serIndex++)
                            {
                                unassigned += multipleSerials[serIndex - 1].Quantity;
                            }

                            // The sub method adds fresh rows first only when the saved total is
                            // positive, differs from StockQty and the row is "Unassigned". For
                            // example, a total of 4 against a StockQty of 6 puts fresh rows ahead
                            // of the four rebuilt ones.
                            if (unassigned > 0 && unassigned != OrderDocDADTData[row].StockQty && OrderDocDADTData[row].SerialOrLot == "Unassigned")
                            {
                                RefreshSerialNumbersSubMethod(row, _stockQuantity, isDimension, listBinFilterPerRow);
                            }

                            decimal datalength = multipleSerials.Count;

                            // Each saved entry is copied into a new SerialNumberEntity, so the
                            // picker edits copies rather than the objects held in UserData.
                            for (int serialNo = 1; serialNo <= datalength; serialNo++)
                            {
                                var sne = new SerialNumberEntity();

                                #region from saved / valid

                                sne.Location = OrderDocDADTData.ElementAt(row).Location;

                                // LastDoc and LastStatus are copied only when the saved LastDoc is
                                // non-empty; otherwise both keep the new entity's defaults.
                                if (!string.IsNullOrEmpty(multipleSerials[serialNo - 1].LastDoc))
                                {
                                    sne.LastDoc = multipleSerials[serialNo - 1].LastDoc;
                                    sne.LastStatus = multipleSerials[serialNo - 1].LastStatus;
                                }

                                sne.Quantity = multipleSerials[serialNo - 1].Quantity;
                                sne.Unit = multipleSerials[serialNo - 1].Unit;
                                sne.Bin = multipleSerials[serialNo - 1].Bin;
                                sne.BinId = multipleSerials[serialNo - 1].BinId;

                                if (isSerialNumberAssigned)
                                {
                                    sne.SerialNumber = multipleSerials[serialNo - 1].SerialNumber;
                                }
                                else
                                {
                                    sne.SerialNumber = string.Empty;
                                    sne.AutLoadSN = multipleSerials[serialNo - 1].SerialNumber;
                                }

                                // Without expiry tracking, ExpiryDate is set to the current time
                                // instead of the saved value.
                                if (_serialTypeData.IsExpiryDate)
                                {
                                    sne.ExpiryDate = multipleSerials[serialNo - 1].ExpiryDate;
                                }
                                else
                                {
                                    sne.ExpiryDate = DateTime.Now;
                                }

                                // The Old* fields start equal to the current values, giving the
                                // picker a baseline for the rebuilt row.
                                sne.OldSerialNumber = sne.SerialNumber;
                                sne.OldQuantity = sne.Quantity;
                                sne.OldExpiryDate = sne.ExpiryDate;
                                sne.SerialLotType = multipleSerials[serialNo - 1].SerialLotType;
                                sne.LineNumber = multipleSerials[serialNo - 1].LineNumber;
                                sne.PartNumber = partNumber;

                                // Dimension is copied only when the saved entry has
                                // IsDimensionExists set.
                                if (multipleSerials[serialNo - 1].IsDimensionExists)
                                {
                                    sne.Dimension = multipleSerials[serialNo - 1].Dimension;
                                }

                                SerialNumbersEntities.Add(sne);
                            }

                            #endregion from saved / valid

                            // Blank rows are added after the saved ones only for lines without
                            // dimensions whose StockQty is above the saved total.
                            if (OrderDocDADTData.ElementAt(row).StockQty > unassigned && !isDimension)
                            {
                                // A lot item gets a single blank row with Quantity 0 and
                                // LineNumber set to the grid row index.
                                if (_serialTypeData.Type == 1) // lot number
                                {
                                    #region lotnumber

                                    var sne = new SerialNumberEntity();

                                    sne.PartNumber = OrderDocDADTData.ElementAt(row).PartNumber;
                                    sne.Location = OrderDocDADTData.ElementAt(row).Location;
                                    sne.SerialNumber = string.Empty;
                                    sne.Bin = string.Empty;
                                    sne.BinId = 0;
                                    if (sne.BinId != null)
                                    {
                                        if (!(sne.BinId).ToString().Contains(","))
                                        {
                                            sne.Bin = OrderDocDADTData.ElementAt(row).BinLocation;
                                            sne.BinId = OrderDocDADTData.ElementAt(row).BinId;
                                        }
                                    }
                                    sne.Quantity = 0;

                                    sne.Unit = OrderDocDADTData.ElementAt(row).Unit;
                                    sne.ExpiryDate = DateTime.Now;
                                    sne.OldSerialNumber = string.Empty;
                                    sne.OldQuantity = 0;
                                    sne.OldExpiryDate = DateTime.Now;
                                    sne.SerialLotType = (int)_serialTypeData.Type;
                                    sne.LineNumber = row;

                                    SerialNumbersEntities.Add(sne);

                                    #endregion lotnumber
                                }
                                else //serialnumber
                                {
                                    #region serialnumber

                                    // For serial items, the count comes from StockQty minus the
                                    // number of saved entries, not minus the saved total. With a
                                    // StockQty of 5 and 3 saved entries, serialNo runs 0, 1, 2,
                                    // adding three rows. isDimension is false here, so each row's
                                    // Quantity is 1.
                                    for (int serialNo = 0; serialNo <= OrderDocDADTData[row].StockQty - multipleSerials.Count; serialNo++)
                                    {
                                        var sne = new SerialNumberEntity();

                                        sne.PartNumber = OrderDocDADTData.ElementAt(row).PartNumber;
                                        sne.Location = OrderDocDADTData.ElementAt(row).Location;
                                        sne.SerialNumber = string.Empty;
                                        sne.Bin = string.Empty;
                                        sne.BinId = 0;
                                        if (sne.BinId != null)
                                        {
                                            if (!(sne.BinId).ToString().Contains(","))
                                            {
                                                sne.Bin = OrderDocDADTData.ElementAt(row).BinLocation;
                                                sne.BinId = OrderDocDADTData.ElementAt(row).BinId;
                                            }
                                        }
                                        sne.Quantity = isDimension == false ? 1 : 0;
                                        sne.Unit = OrderDocDADTData.ElementAt(row).Unit;
                                        sne.ExpiryDate = DateTime.Now;
                                        sne.OldSerialNumber = string.Empty;
                                        sne.OldQuantity = 0;
                                        sne.OldExpiryDate = DateTime.Now;
                                        sne.SerialLotType = (int)_serialTypeData.Type;
                                        sne.LineNumber = row;

                                        SerialNumbersEntities.Add(sne);
                                    }

                                    #endregion serialnumber
                                }
                            }
                        }

                        // The picker gets the same ObservableCollection instance that was filled
                        // above.
                        _serialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumbersEntities;

                        // A true result from the handler goes on to AfterPickingSerialNumber with
                        // the stock quantity. A false result runs the cancel handling below.
                        if (EventOpenSerialNumbers(_serialNumbersPickersViewModel))
                        {
                            AfterPickingSerialNumber(row, _stockQuantity, isDimension);
                        }
                        else
                        {
                            // On cancel, _isSNLotCancelled is set. A row with no UserData returns
                            // at once and skips setting _isSerialNumberAssigned.
                            decimal unassigned = 0;
                            _isSNLotCancelled = true;
                            var userData = OrderDocDADTData.ElementAt(row).UserData;
                            if (userData == null)
                            {
                                return;
                            }
                            else
                            {
                                // Lot rows (row Type 1) and dimension rows total the saved
                                // quantities. Plain serial rows count one per saved entry. For
                                // example, four saved serials give 4.
                                if (OrderDocDADTData.ElementAt(row).Type == 1) //lot number
                                {
                                    for (int serIndex = 1; serIndex <= userData.Count; serIndex++)
                                    {
                                        unassigned += userData[serIndex - 1].Quantity;
                                    }
                                }
                                else if (isDimension)
                                {
                                    for (int serIndex = 1; serIndex <= userData.Count; serIndex++)
                                    {
                                        unassigned += userData[serIndex - 1].Quantity;
                                    }
                                }
                                else
                                {
                                    unassigned = userData.Count;
                                }


                                // When Qty differs from that total, Qty becomes the total divided
                                // by SellFromStock, rounded to 4 places. For example, 12 / 5 gives
                                // 2.4. A SellFromStock of zero throws DivideByZeroException, which
                                // the catch below shows.
                                if (OrderDocDADTData[row].Qty != unassigned)
                                {
                                    OrderDocDADTData[row].Qty = Math.Round(unassigned / OrderDocDADTData[row].SellFromStock, 4);
                                    
                                    GridAfterEdit(
                                    DAFieldName.Qty.GetDescriptionAttribute(),
                                    row,
                                    false, false, false, false,
                                    false, false, false, false);
                                }
                            }
                        }
                    }

                    // This line is reached after a successful pick, after a cancel on a row that
                    // has UserData, and when no handler is subscribed.
                    _isSerialNumberAssigned = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This method appends blank rows for the row to SerialNumbersEntities. It relies on
        /// _serialTypeData and _serialNumbersPickersViewModel already being set by
        /// RefreshSerialNumbers. listAvailableInvBinQty defaults to null, but the combined-bin lot
        /// branch and the whole serial branch index it, so those callers must pass a list.
        /// </summary>
        public void RefreshSerialNumbersSubMethod(int row, decimal quantity, bool isDimension, List<InvExtBinEntity> listAvailableInvBinQty = null)
        {
            // The picker's unassigned amount is set to the quantity the caller passed in, which is
            // _stockQuantity from RefreshSerialNumbers.
            _serialNumbersPickersViewModel.unassigned = quantity;

            if (_serialTypeData.Type == 1) //lot number
            {
                #region lotnumber

                // For lot items, a BinId whose text has no comma gets one row with the row's bin.
                // A BinId with a comma gets one row per available bin entry. A null BinId adds no
                // rows here.
                if (OrderDocDADTData.ElementAt(row).BinId != null)
                {
                    if (!(OrderDocDADTData.ElementAt(row).BinId).ToString().Contains(","))
                    {
                        #region binexists but ordinary bin

                        var sne = new SerialNumberEntity();
                        sne.Bin = OrderDocDADTData.ElementAt(row).BinLocation;
                        sne.BinId = OrderDocDADTData.ElementAt(row).BinId;

                        SerialNumbersEntities.Add(sne);

                        #endregion binexists but ordinary bin
                    }
                    else
                    {
                        #region binexists but combined bin (need to filter out)

                        // Each available bin entry adds one row holding its BinCode and BinId.
                        // Both branches of the y check build the same row.
                        for (int y = 0; y <= listAvailableInvBinQty.Count - 1; y++)
                        {
                            if (y == 0)
                            {
                                var sneOrdinary = new SerialNumberEntity();
                                sneOrdinary.Bin = listAvailableInvBinQty[y].BinCode;
                                sneOrdinary.BinId = listAvailableInvBinQty[y].BinId;
                                SerialNumbersEntities.Add(sneOrdinary);
                            }
                            else
                            {
                                var sneOrdinary = new SerialNumberEntity();
                                sneOrdinary.Bin = listAvailableInvBinQty[y].BinCode;
                                sneOrdinary.BinId = listAvailableInvBinQty[y].BinId;
                                SerialNumbersEntities.Add(sneOrdinary);
                            }
                        }

                        #endregion binexists but combined bin (need to filter out)
                    }
                }

                // Every entity in the collection is then reset to a blank lot row with Quantity 0
                // and the row's location and unit. At both call sites the collection was empty
                // before this method ran.
                foreach (var sne in SerialNumbersEntities)
                {
                    sne.Location = OrderDocDADTData.ElementAt(row).Location;
                    sne.SerialNumber = string.Empty;
                    sne.Quantity = 0;

                    sne.Unit = OrderDocDADTData.ElementAt(row).Unit;
                    sne.ExpiryDate = DateTime.Now;
                    sne.OldSerialLotType = 0;
                    sne.OldQuantity = 0;
                    sne.OldExpiryDate = DateTime.Now;
                    sne.SerialLotType = (int)_serialTypeData.Type;
                    sne.LineNumber = row;
                }

                #endregion lotnumber
            }
            else //serialnumber
            {
                #region serialnumber

                // A serial item with dimensions gets one row per available bin entry; otherwise
                // the row count is the quantity. For example, a quantity of 3 gives three rows of
                // Quantity 1.
                decimal _quantity = isDimension ? listAvailableInvBinQty.Count : quantity;

                for (int serialNo = 1; serialNo <= _quantity; serialNo++)
                {
                    var sne = new SerialNumberEntity();
                    sne.PartNumber = OrderDocDADTData.ElementAt(row).PartNumber;
                    sne.Location = OrderDocDADTData.ElementAt(row).Location;
                    sne.SerialNumber = string.Empty;
                    sne.Bin = string.Empty;
                    sne.BinId = 0;
                    if (sne.BinId != null)
                    {
                        if (!(sne.BinId).ToString().Contains(","))
                        {
                            sne.Bin = OrderDocDADTData.ElementAt(row).BinLocation;
                            sne.BinId = OrderDocDADTData.ElementAt(row).BinId;
                        }
                    }
                    sne.Quantity = isDimension == false ? 1 : 0;
                    sne.Unit = OrderDocDADTData.ElementAt(row).Unit;
                    sne.ExpiryDate = DateTime.Now;
                    sne.OldSerialNumber = string.Empty;
                    sne.OldQuantity = 0;
                    sne.OldExpiryDate = DateTime.Now;
                    sne.SerialLotType = (int)_serialTypeData.Type;
                    sne.LineNumber = row;

                    SerialNumbersEntities.Add(sne);
                }

                decimal assignedQuantity = 0;

                // With dimensions, row y takes bin y. Otherwise bins fill consecutive blocks of
                // rows by IssueQty. For example, bin A with IssueQty 2 and bin B with IssueQty 1
                // give rows 0 and 1 to A and row 2 to B, leaving assignedQuantity at 3. A total
                // IssueQty above the row count indexes past the end and throws.
                for (int y = 0; y < listAvailableInvBinQty.Count; y++)
                {
                    if (isDimension)
                    {
                        SerialNumbersEntities[y].Bin = listAvailableInvBinQty[y].BinCode;
                        SerialNumbersEntities[y].BinId = listAvailableInvBinQty[y].BinId;
                    }
                    else
                    {
                        if (y == 0)
                        {
                            for (int newSerNo = 1; newSerNo <= listAvailableInvBinQty[y].IssueQty; newSerNo++)
                            {
                                SerialNumbersEntities[newSerNo - 1].Bin = listAvailableInvBinQty[y].BinCode;
                                SerialNumbersEntities[newSerNo - 1].BinId = listAvailableInvBinQty[y].BinId;
                            }

                            assignedQuantity = assignedQuantity + listAvailableInvBinQty[y].IssueQty;
                        }
                        else
                        {
                            // newSerNo is one-based and starts just after the rows already given
                            // out. Each bin's block therefore follows the previous one without
                            // overlap.
                            for (int newSerNo = Convert.ToInt32(assignedQuantity) + 1; newSerNo <= listAvailableInvBinQty[y].IssueQty + assignedQuantity; newSerNo++)
                            {
                                SerialNumbersEntities[newSerNo - 1].Bin = listAvailableInvBinQty[y].BinCode;
                                SerialNumbersEntities[newSerNo - 1].BinId = listAvailableInvBinQty[y].BinId;
                            }

                            assignedQuantity = assignedQuantity + listAvailableInvBinQty[y].IssueQty;
                        }
                    }
                }

                #endregion serialnumber
            }
        }

        #endregion MethodsSerialNumber
    }
}
