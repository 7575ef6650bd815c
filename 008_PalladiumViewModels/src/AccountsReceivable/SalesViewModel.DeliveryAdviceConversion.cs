/*
 * Converts one or more stored delivery advice (DA) documents into a new sale on this view model by
 * copying their header, detail, serial, dimension and bin data into the grid. LoadDAForConversion
 * handles a single DA and LoadMultipleDAsForConversion merges the lines of several. Both feed each
 * detail row through FillGetOrderDocDADTEntities, then attach serials per line, dimensions per DA
 * and bin quantities per line, then rerun grid calculation, lock-down and delivery or numbering
 * setup. State is shared through view model fields such as SalesEntities, DeliveryCostList,
 * DimensionsList, _serialNumbers and the _isForeignLoadDA and _existingDANumber values, so the
 * fill and attach steps must run after the grid is reset and before GridAfterEdit.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.AccountsPayable;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Microsoft.Practices.ServiceLocation;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows;
using System.Collections;
using Newtonsoft.Json;
using System.Collections.Concurrent;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Private functions for DA Conversion
        /// <summary>
        /// Copies one DA detail row into the sale. A delivery cost row becomes a DeliveryCostList
        /// entry. Any other row is appended as a new grid line with RowId one more than its position.
        /// Exceptions are rethrown to the caller.
        /// </summary>
        private void FillGetOrderDocDADTEntities(OrderDocDADTEntity orderDocDADTEntities, bool isMultipleConversion, int index)
        {
            // Any exception raised while copying the row is rethrown, so it reaches the try blocks
            // of the load methods, which show it through ErrorDialog.
            try
            {
                // Delivery cost rows never become grid lines; they only feed DeliveryCostList, so
                // grid positions can fall behind detail-row positions when such rows appear.
                if (orderDocDADTEntities.IsDelCost)
                {
                    // The two branches differ only in the cost source: PriceEaInc for a local DA,
                    // EaIncTaxF when _isForeignLoadDA is set.
                    if (!_isForeignLoadDA)
                    {
                        DeliveryCostList.Add(new DeliveryCostsEntity
                        {
                            IsInclude = true,
                            PartNumber = orderDocDADTEntities.PartNumber,
                            PartDescription = orderDocDADTEntities.PartDesc,
                            DeliveryCost = orderDocDADTEntities.PriceEaInc,
                            TaxCode = orderDocDADTEntities.TaxCode,
                            BillingMethod = orderDocDADTEntities.BillingMethod
                        });
                    }
                    else
                    {
                        DeliveryCostList.Add(new DeliveryCostsEntity
                        {
                            IsInclude = true,
                            PartNumber = orderDocDADTEntities.PartNumber,
                            PartDescription = orderDocDADTEntities.PartDesc,
                            DeliveryCost = orderDocDADTEntities.EaIncTaxF,
                            TaxCode = orderDocDADTEntities.TaxCode,
                            BillingMethod = orderDocDADTEntities.BillingMethod
                        });
                    }
                }
                else
                {
                    // taxObj starts as a plain object, so it stays non-null when TaxObj is null or
                    // deserialization is skipped; only a SerializationException sets it to null.
                    object taxObj = new object();
                    // Once one row has failed with the cast error message,
                    // _isDeserializeExceptionForLoadDA stays true and every later row skips
                    // deserialization and keeps the plain object.
                    if (_isDeserializeExceptionForLoadDA == false)
                    {
                        if (orderDocDADTEntities.TaxObj != null)
                        {
                            try
                            {
                                taxObj = modTxFunctions.TaxObjectDeserialize(orderDocDADTEntities.TaxObj);
                            }
                            catch (SerializationException)
                            {
                                taxObj = null;
                            }
                            catch (Exception ex)
                            {
                                // Other exceptions are swallowed here whatever their message; only
                                // the cast error message also sets the skip flag.
                                if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                {
                                    _isDeserializeExceptionForLoadDA = true;
                                }
                            }
                        }
                    }
                    // The new line is read back through SalesEntities[index], so index is set to
                    // the position the line was just added at. Delivery cost rows never add
                    // a line here.
                    SalesEntity sales = new SalesEntity();
                    SalesEntities.Add(sales);
                    sales = new SalesEntity();
                    index = SalesEntities.Count - 1;
                    sales = SalesEntities[index];
                    sales.LineNumber = orderDocDADTEntities.LineNo;
                    sales.Number = orderDocDADTEntities.PartNumber;
                    sales.Location = orderDocDADTEntities.Location;
                    sales.OldLocation = orderDocDADTEntities.Location;
                    sales.BinLocation = orderDocDADTEntities.BinCode;
                    // BinLocation keeps the full comma-separated list for the later bin loops,
                    // while BinCode shows "<Multiple>" when there is more than one bin, e.g.
                    // "A1,B2" gives BinCode "<Multiple>".
                    if (orderDocDADTEntities.BinCode.Contains(","))
                    {
                        sales.BinCode = "<Multiple>";
                    }
                    else
                    {
                        sales.BinCode = orderDocDADTEntities.BinCode;
                    }
                    // A null BinId or one whose string form is empty is stored as "", which the
                    // load methods later turn into bin id "0".
                    if (orderDocDADTEntities.BinId != null && !string.IsNullOrEmpty(orderDocDADTEntities.BinId.ToString()))
                    {
                        sales.BinId = orderDocDADTEntities.BinId;
                    }
                    else
                    {
                        sales.BinId = "";
                    }
                    // RowId is one-based over the whole grid: with three lines already present,
                    // the new line gets index 3 and RowId 4, whatever position the row had in the
                    // DA.
                    sales.RowId = index + 1;
                    // OldQty and StockQty take the remaining quantities, while Qty and
                    // OrigSOQtyStock take the full quantities, so both the ordered and outstanding
                    // amounts travel with the line.
                    sales.OldQty = orderDocDADTEntities.QtyRemaining;
                    sales.Description = orderDocDADTEntities.PartDesc;
                    sales.Qty = orderDocDADTEntities.Qty;
                    sales.Unit = orderDocDADTEntities.Unit;
                    sales.StockQty = orderDocDADTEntities.StockQtyRemain;
                    sales.OrigSOQtyStock = orderDocDADTEntities.StockQty;
                    sales.RemainOnSO = orderDocDADTEntities.StockQtyRemain;
                    sales.StockUnit = orderDocDADTEntities.StockUnit;
                    sales.Type = orderDocDADTEntities.Type;
                    // For Price, Tax, Amount and Discount, _isForeignLoadDA picks the F-suffixed
                    // fields; otherwise the local-currency fields are used.
                    sales.Price = !_isForeignLoadDA ? orderDocDADTEntities.PriceEaInc : orderDocDADTEntities.EaIncTaxF;
                    sales.TaxCode = !string.IsNullOrEmpty(orderDocDADTEntities.TaxCode) ? orderDocDADTEntities.TaxCode : string.Empty;
                    sales.Tax = !_isForeignLoadDA ? orderDocDADTEntities.LineTaxAmt : orderDocDADTEntities.LineTaxAmtF;
                    sales.Amount = !_isForeignLoadDA ? orderDocDADTEntities.LineTotInc : orderDocDADTEntities.TotIncTaxF;
                    sales.TaxObject = taxObj;
                    sales.Inv1 = orderDocDADTEntities.InvField1;
                    sales.Inv2 = orderDocDADTEntities.InvField2;
                    sales.Inv3 = orderDocDADTEntities.InvField3;
                    sales.Inv4 = orderDocDADTEntities.InvField4;
                    sales.Inv5 = orderDocDADTEntities.InvField5;
                    sales.Inv6 = orderDocDADTEntities.InvField6;
                    sales.Line1 = orderDocDADTEntities.LineField1;
                    sales.Line2 = orderDocDADTEntities.LineField2;
                    sales.Line3 = orderDocDADTEntities.LineField3;
                    sales.Line4 = orderDocDADTEntities.LineField4;
                    sales.Line5 = orderDocDADTEntities.LineField5;
                    sales.Line6 = orderDocDADTEntities.LineField6;
                    sales.Line7 = orderDocDADTEntities.LineField7;
                    sales.Line8 = orderDocDADTEntities.LineField8;
                    sales.Line9 = orderDocDADTEntities.LineField9;
                    sales.Line10 = orderDocDADTEntities.LineField10;
                    sales.Line11 = orderDocDADTEntities.LineField11;
                    sales.Line12 = orderDocDADTEntities.LineField12;
                    sales.DiscountPercentage = orderDocDADTEntities.LineDiscPerc;
                    sales.Discount = !_isForeignLoadDA ? orderDocDADTEntities.LineDiscAmt : orderDocDADTEntities.LineDiscAmtF;
                    sales.IsDiscountTAX = false;
                    sales.ProjectName = orderDocDADTEntities.ProjNumber;
                    sales.IsInventorySerial = orderDocDADTEntities.IsInvSerialType ? orderDocDADTEntities.IsInvSerialType : false;
                    // SellFromStock and Cost both come from BuyoutCost.
                    sales.SellFromStock = orderDocDADTEntities.BuyoutCost;
                    sales.Cost = orderDocDADTEntities.BuyoutCost;
                    // The margin is computed from the line at the new index only in multiple
                    // conversion; a single DA conversion starts every line at 0.
                    sales.MarginPercentage = isMultipleConversion ? GetLineMarginPercentage(index) : 0m;
                    // The salesperson is copied only when IsSPLineLevel is set; otherwise the line
                    // and its previous salesperson are blank.
                    sales.SalesPerson = IsSPLineLevel ? (string.IsNullOrEmpty(orderDocDADTEntities.SalesName) == false ? orderDocDADTEntities.SalesName : string.Empty) : string.Empty;
                    sales.PreviousSalesperson = IsSPLineLevel ? (string.IsNullOrEmpty(orderDocDADTEntities.SalesName) == false ? orderDocDADTEntities.SalesName : string.Empty) : string.Empty;
                    sales.DimensionProfile = orderDocDADTEntities.DimProCode;
                    sales.Extended = string.IsNullOrEmpty(orderDocDADTEntities.PartExtendedDescription) ? string.Empty : orderDocDADTEntities.PartExtendedDescription;
                    // Item and volumetric weights are carried only when ActivateProcessingDocument
                    // is on; otherwise both are 0.
                    sales.ItemWeight = DefaultOptions.ActivateProcessingDocument ? orderDocDADTEntities.ItemWeight : 0m;
                    sales.VolumetricWeight = DefaultOptions.ActivateProcessingDocument ? orderDocDADTEntities.VolumetricWeight : 0m;
                    sales.UnitOfMeasureWeight = orderDocDADTEntities.UnitOfMeasure;
                    sales.IsContainerItem = orderDocDADTEntities.IsContainerItem;
                    sales.IsUpsellItem = false;
                    sales.IsUpsellItemLaunched = false;
                    sales.IsCostPriceDefault = orderDocDADTEntities.IsDelCost;
                    sales.IsSerialDimension = orderDocDADTEntities.IsDimensionExist;
                    sales.IsDAToSI = true;
                    // DADocNum records the source DA so that multiple conversion can look up bin
                    // quantities by DA and line number.
                    sales.DADocNum = orderDocDADTEntities.OrdDADocID;
                    // If the string form of TransactionFieldID equals the fixed literal, a fresh
                    // Guid replaces it; any other stored id is kept.
                    sales.TransactionFieldGUID = Convert.ToString(orderDocDADTEntities.TransactionFieldID) != "00000000-0000-0000-0000-000000000000"
                                                                   ? orderDocDADTEntities.TransactionFieldID
                                                                   : Guid.NewGuid();
                    sales.ContainerItemGUID = orderDocDADTEntities.ContainerItemID == null ? (Guid?)null : orderDocDADTEntities.ContainerItemID;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Function to load a DA for conversion to SI/CS
        /// </summary>
        /// <param name="docNumber">DA document number</param>
        public async void LoadDAForConversion(string docNumber)
        {
            // _existingDANumber is read later by the bin quantity lookup and the serial status
            // check, so it must be set before the loads below.
            _existingDANumber = docNumber;
            _reName = string.Empty;
            IsConvertingDA = true;
            string storeNumber = string.Empty;
            IsLoadingOrConverting = true;
            try
            {
                // _isDontCalcTotals and IsPosted are set before the grid is cleared so that the
                // resets below run under these flags.
                _isDontCalcTotals = true;
                IsPosted = true;
                SalesEntities.Clear();
                DeliveryLocationSelected = null;
                SelectedDeliveryMethod = string.Empty;
                DocumentEntity documentEntity = new DocumentEntity();
                documentEntity.DocumentNumber = docNumber;
                documentEntity.Type = "";
                // Documents found with an empty type are saved under _tempGuid and those of type
                // "POD" under _pODGuid, two separate stores.
                List<DocumentEntity> documentEntities = new List<DocumentEntity>(await _freehandQuotesDB.DocumentsSearch(documentEntity));
                await _salesDB.SaveDocumentData(documentEntities, _tempGuid);
                DocumentEntity documentEntityPOD = new DocumentEntity();
                documentEntityPOD.DocumentNumber = docNumber;
                documentEntityPOD.Type = "POD";
                List<DocumentEntity> documentEntitiesPOD = new List<DocumentEntity>(await _freehandQuotesDB.DocumentsSearch(documentEntityPOD));
                await _salesDB.SaveDocumentData(documentEntitiesPOD, _pODGuid);
                OrderDocDAEntity orderDocDAEntity = await _salesDB.GetOrderDocDA(_existingDANumber);
                ObservableCollection<OrderDocDADTEntity> orderDocDADTEntities = new ObservableCollection<OrderDocDADTEntity>(await _salesDB.GetOrderDocDADT(_existingDANumber, false));
                // A missing DA header makes the method return here, so the code after the outer
                // try block, including the IsLoadingOrConverting reset and SetAttachedFiles, does
                // not run.
                if (orderDocDAEntity == null)
                    return;
                FillGetOrderDocDAData(orderDocDAEntity);
                if (DefaultOptions.ActivateProcessingDocument == true)
                {
                    Weight = orderDocDAEntity.TotalWeight;
                    Volumetric = orderDocDAEntity.TotalVolWeight;
                }
                if (orderDocDADTEntities != null && orderDocDADTEntities.Count > 0)
                {
                    // The grid gets a new empty collection, so each Fill call appends from
                    // position 0 and RowId counts from 1.
                    SalesEntities = new ObservableCollection<SalesEntity>();
                    for (int i = 0; i < orderDocDADTEntities.Count; i++)
                    {
                        FillGetOrderDocDADTEntities(orderDocDADTEntities[i], false, i);
                        // The serial lookup targets SalesEntities.Count - 1, the line Fill just
                        // added, and is skipped for delivery cost rows because they add no line.
                        if (!orderDocDADTEntities[i].IsDelCost)
                            GetOrderDocDADTSerialEntityData(orderDocDADTEntities[i].OrdDADocID, orderDocDADTEntities[i].LineNo, SalesEntities.Count - 1);
                    }
                }
                DimensionsList = new List<LineDimensionProfileEntity>();
                DimensionsList.Clear();
                // The dimension loop stops after its first pass, making one GetDimensionsList call
                // for the DA of the first detail row; with no detail rows no call is made.
                GetImageCount();
                // One call loads all dimension rows of the DA and matches them to grid lines by
                // zero-based position.
                for (int i = 0; i < orderDocDADTEntities.Count; i++)
                {
                    GetDimensionsList(orderDocDADTEntities[i].OrdDADocID, orderDocDADTEntities[i].LineNo);
                    break;
                }
                // All bin quantity rows are loaded once and then filtered in memory per line and
                // bin.
                List<OrderDocDADTBinEntity> qtyfrombin = new List<OrderDocDADTBinEntity>(await _salesDB.GetQtyFromBin());
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (SalesEntities[i].Type != 5)
                    {
                        GetAllBinItems(SalesEntities[i].Number, SalesEntities[i].Location, SalesEntities[i].RowId, DocNumber);
                    }
                    string getbinlocation = SalesEntities[i].BinLocation;
                    string getbinid = string.Empty;
                    // A line with no bin id is treated as bin id "0" so that Convert.ToInt64
                    // receives a number.
                    if (!string.IsNullOrEmpty(Convert.ToString(SalesEntities.ElementAt(i).BinId)))
                    {
                        getbinid = Convert.ToString(SalesEntities.ElementAt(i).BinId);
                    }
                    else
                    {
                        getbinid = "0";
                    }
                    // Bin locations and bin ids are paired by position after splitting on commas,
                    // so both lists need the same count; e.g. "A1,B2" with "10,20" gives two
                    // calls, bin A1 with id 10 and bin B2 with id 20.
                    string[] binlocation = getbinlocation.Split(',');
                    string[] binId = getbinid.Split(',');
                    for (int a = 0; a < binlocation.Length; a++)
                    {
                        // The quantity is matched by this DA number, one-based grid position i + 1
                        // as the DA line number, and bin id; with no match FirstOrDefault gives 0.
                        decimal binqty = qtyfrombin
                                            .Where(x => x.OrdDADocID == _existingDANumber && x.LineNo == (i + 1) && x.BinID == Convert.ToInt64(binId[a]))
                                            .Select(x => x.Qty).FirstOrDefault();
                        UpdateBinQtyAssignList(i, SalesEntities[i].Number, binlocation[a], binqty, Convert.ToInt64(binId[a]));
                    }
                }
                PrepareBinForDAConversion();
                await RetrieveCustomerSettings(true, false);
                SetVATNumber(false);
                // The first term containing _termLoadDA is selected; if none matches,
                // SelectedTerms becomes null.
                SelectedTerms = TermsList.Where(x => x.Contains(_termLoadDA)).FirstOrDefault();
                // The exchange rate is loaded only for a DA flagged by _isForeignLoadDA, before
                // the per-line recalculation that follows.
                if (_isForeignLoadDA)
                {
                    LoadExchangeRate();
                }
                // Each line is passed to GridAfterEdit under the Qty field name, after bins,
                // customer settings and the exchange rate are in place.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, false, false, false, false, false, false,
                                  false, false);
                }
                LockDownAfterRecord();
                AfterLockDownAfterRecord(true, false, "");
                await PopulateCustomerDeliveryMethods();
                GetNextDocNumberAndPaymentTerm(_delMethodLoadDA, false, true, false);
                string method = string.Empty;
                try
                {
                    // _isSPIgnore is held true while the delivery location is restored and is
                    // reset in the finally block, even when an exception is caught.
                    _isSPIgnore = true;
                    // The delivery method is saved before RetrieveCustomerLocation and assigned
                    // back afterwards, so it keeps its value through the location reload.
                    method = SelectedDeliveryMethod;
                    RetrieveCustomerLocation();
                    string del = string.Empty;
                    // Only the text before the first newline of ShipDescription is matched to a
                    // location name, e.g. "Depot" followed by a newline and a second line gives
                    // "Depot"; a string starting with a newline is used whole.
                    if (ShipDescription.IndexOf(Environment.NewLine) > 0)
                    {
                        del = ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine));
                    }
                    else
                    {
                        del = ShipDescription;
                    }
                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == del).FirstOrDefault();
                    SelectedDeliveryMethod = method;
                    // A non-empty storeNumber overrides the location chosen from ShipDescription.
                    if (!string.IsNullOrEmpty(storeNumber))
                    {
                        DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == storeNumber).FirstOrDefault();
                    }
                }
                catch (Exception ex)
                {
                    // On any failure the first delivery location is chosen and the saved method is
                    // reassigned, with errors from that assignment ignored.
                    DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();
                    try
                    {
                        SelectedDeliveryMethod = method;
                    }
                    catch { }
                }
                finally
                {
                    _isSPIgnore = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            // These two steps run after both a normal finish and a caught exception.
            IsLoadingOrConverting = false;
            SetAttachedFiles(docNumber);
        }
        /// <summary>
        /// To manage the status of the controls after page loading with orders on load DA
        /// </summary>
        private void AfterLockDownAfterRecordForLoadDA()
        {
            // Terms follow the current user's ARCreditControl right and departments follow the
            // system setting; customer navigation is turned off while other fields are enabled.
            IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
            IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
            IsStatusTypeEnabled = true;
            IsExchangeSpinEditEnabled = true;
            IsExchangeBtnEnabled = true;
            IsFieldEnabled = true;
            IsBookmarkEnabled = true;
            IsNavPreviousCustomerEnabled = false;
            IsNavNextCustomerEnabled = false;
        }
        /// <summary>
        /// get serial numbers of the DA for conversion
        /// </summary>
        /// <param name="OrdDADocID">OrdDaDocID to get serial numbers</param>
        /// <param name="LineNo">Line number of the DA item to get serial numbers</param>
        /// <param name="i">line number of the salesentity</param>
        private async void GetOrderDocDADTSerialEntityData(string OrdDADocID, int LineNo, int i)
        {
            // Serial data is read for the whole DA and then filtered to LineNo, and only lines
            // marked IsInventorySerial receive it.
            try
            {
            ObservableCollection<OrderDocDADTSerialEntity> orderDocDADTSerialEntities = new ObservableCollection<OrderDocDADTSerialEntity>(await _salesDB.GetOrderDocDADTSerialData(OrdDADocID));
            if (orderDocDADTSerialEntities != null && orderDocDADTSerialEntities.Count > 0)
            {
                if (SalesEntities[i].IsInventorySerial)
                {
                    // _serialNumbers is replaced on each call and then handed to the line as
                    // UserData, so each line gets its own list.
                    _serialNumbers = new List<SerialNumberEntity>();
                    ObservableCollection<OrderDocDADTSerialEntity> orderDocDADTSerialEntity = new ObservableCollection<OrderDocDADTSerialEntity>();
                    orderDocDADTSerialEntity = new ObservableCollection<OrderDocDADTSerialEntity>(orderDocDADTSerialEntities.Where(x => x.LineNo == LineNo).ToArray());
                    if (orderDocDADTSerialEntity != null && orderDocDADTSerialEntity.Count > 0)
                    {
                        foreach (OrderDocDADTSerialEntity orderDocDADTSerial in orderDocDADTSerialEntity)
                        {
                            SerialNumberEntity serialNumberEntity = new SerialNumberEntity();
                            // Status is parsed only for SerialLotType 0 with at least three
                            // characters: its first character is the status number, e.g. "2XY"
                            // gives status 2, sub2 "XY" and LastDoc "XY".
                            if (orderDocDADTSerial.SerialLotType == 0 && !string.IsNullOrEmpty(orderDocDADTSerial.Status) && orderDocDADTSerial.Status.Length >= 3)
                            {
                                string sub1 = orderDocDADTSerial.Status.Substring(0, 3);
                                string sub2 = orderDocDADTSerial.Status.Substring(1);
                                // A non-digit first character makes Convert.ToInt32 throw, which
                                // the outer catch shows through ErrorDialog.
                                int status = Convert.ToInt32(sub1.Substring(0, 1));
                                if (!string.IsNullOrEmpty(sub1))
                                {
                                    sub1.Substring(1, 2);
                                    int assignedInt = 0;
                                    assignedInt = Convert.ToInt32(mEntEnums.PL_SerialNumberStatus.Assigned);
                                    // LastDoc is set unless the serial is Assigned and the rest of
                                    // the status matches this DA number.
                                    if ((status != assignedInt) || (string.Compare(sub2, _existingDANumber) != 0))
                                        serialNumberEntity.LastDoc = sub1.Substring(1, 2);
                                }
                                serialNumberEntity.LastStatus = status;
                            }
                            // LineNumber holds the zero-based grid index i, not the DA line
                            // number.
                            serialNumberEntity.LineNumber = i;
                            serialNumberEntity.SerialNumber = orderDocDADTSerial.SerialNumber;
                            serialNumberEntity.Location = SalesEntities[i].Location;
                            serialNumberEntity.Quantity = orderDocDADTSerial.Qty;
                            serialNumberEntity.Unit = orderDocDADTSerial.Unit;
                            serialNumberEntity.IsExpiryDateExists = orderDocDADTSerial.IsExpiryDate;
                            if (orderDocDADTSerial.IsExpiryDate)
                            {
                                // ExpiryDate is converted only when IsExpiryDate is set; otherwise
                                // it is left at its default.
                                serialNumberEntity.ExpiryDate = Convert.ToDateTime(orderDocDADTSerial.ExpiryDate);
                            }
                            serialNumberEntity.SerialLotType = orderDocDADTSerial.SerialLotType;
                            serialNumberEntity.IsDimensionExists = orderDocDADTSerial.IsDimensionExist;
                            serialNumberEntity.Dimension = orderDocDADTSerial.Dimension;
                            // A null BinID becomes 0.
                            serialNumberEntity.BinId = orderDocDADTSerial.BinID != null ? orderDocDADTSerial.BinID : 0;
                            serialNumberEntity.Bin = orderDocDADTSerial.BinCode;
                            _serialNumbers.Add(serialNumberEntity);
                        }
                    }
                    // Lines with matching serials become "Assigned" with the list attached; a
                    // serial line with none for its LineNo becomes "Unassigned". If the DA has no
                    // serial rows at all, the line is left unchanged.
                    if (_serialNumbers.Count > 0)
                    {
                        SalesEntities[i].UserData = _serialNumbers;
                        SalesEntities[i].SerialOrLot = "Assigned";
                    }
                    else if (SalesEntities[i].IsInventorySerial)
                    {
                        SalesEntities[i].SerialOrLot = "Unassigned";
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
        /// to get the dimension list of the DA
        /// </summary>
        /// <param name="OrdDocId">OrdDoc Id</param>
        /// <param name="lineNo">LineNo of the DA item</param>
        private async void GetDimensionsList(string OrdDocId, int lineNo)
        {
            try
            {
                // All dimension rows of the given DA are loaded; the lineNo argument plays no part
                // in the matching.
                ObservableCollection<InvoiceDocDimensionsEntity> dimensionList = new ObservableCollection<InvoiceDocDimensionsEntity>(await _salesDB.GetDimensionList(OrdDocId));
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // Rows are matched by DocLineNo to the zero-based grid position, and only the
                    // first row per position is used, so each line gets at most one profile item
                    // per call.
                    InvoiceDocDimensionsEntity getLine = dimensionList.Where(x => x.DocLineNo == i).FirstOrDefault();
                    if (getLine != null)
                    {
                        // A new DimensionGUID links the line to its LineDimensionProfileEntity in
                        // DimensionsList through DocGUID.
                        SalesEntities[i].DimensionGUID = Guid.NewGuid();

                        LineDimensionProfileEntity lineDimensionProfileEntity = new LineDimensionProfileEntity();
                        lineDimensionProfileEntity.DocGUID = SalesEntities[i].DimensionGUID;
                        DimensionsEntity insertQuery = new DimensionsEntity();
                        insertQuery.LineNo = getLine.DimLineNo;
                        insertQuery.ColNo = getLine.DimColNo;
                        insertQuery.Value = getLine.Value;
                        insertQuery.ColHeading = getLine.DimColHeading;
                        insertQuery.Visible = getLine.IsVisible;
                        insertQuery.AllowEditing = getLine.IsAllowEditing;
                        lineDimensionProfileEntity.ProfileItems.Add(insertQuery);
                        DimensionsList.Add(lineDimensionProfileEntity);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// To Load the mutiple DA's for conversion of SI/CS
        /// </summary>
        /// <param name="docNumber"></param>
        public async void LoadMultipleDAsForConversion(string docNumber)
        {
            _existingDANumber = docNumber;
            _reName = string.Empty;
            try
            {
                _isDontCalcTotals = true;
                IsPosted = true;
                // The grid is replaced instead of cleared; IsConvertingDA is set only near the end
                // of this method.
                SalesEntities = new ObservableCollection<SalesEntity>();
                DeliveryLocationSelected = null;
                SelectedDeliveryMethod = string.Empty;
                OrderDocDAEntity orderDocDAEntity = await _salesDB.GetOrderDocDA(_existingDANumber);
                // The true flag asks GetOrderDocDADT for the detail rows of all DAs being merged.
                IEnumerable<OrderDocDADTEntity> orderDocDADT = await _salesDB.GetOrderDocDADT(_existingDANumber, true);
                ObservableCollection<OrderDocDADTEntity> orderDocDADTEntities = new ObservableCollection<OrderDocDADTEntity>(orderDocDADT);
                if (orderDocDAEntity == null)
                    return;
                FillGetOrderDocDAData(orderDocDAEntity);

                DimensionsList = new List<LineDimensionProfileEntity>();
                string delCostDA = string.Empty;
                if (orderDocDADTEntities != null && orderDocDADTEntities.Count > 0)
                {
                    SalesEntities = new ObservableCollection<SalesEntity>();
                    for (int i = 0; i < orderDocDADTEntities.Count; i++)
                    {
                        // Delivery costs are taken only from the first DA that has them.
                        if (!orderDocDADTEntities[i].IsDelCost || delCostDA == string.Empty || delCostDA == orderDocDADTEntities[i].OrdDADocID)
                        {
                            // The index i passed here is replaced inside Fill by the grid
                            // position, so skipped cost rows do not leave gaps in RowId.
                            FillGetOrderDocDADTEntities(orderDocDADTEntities[i], isMultipleConversion: true, index: i);
                            if (orderDocDADTEntities[i].IsDelCost)
                                delCostDA = orderDocDADTEntities[i].OrdDADocID;
                            else
                                GetOrderDocDADTSerialEntityData(orderDocDADTEntities[i].OrdDADocID, orderDocDADTEntities[i].LineNo, SalesEntities.Count - 1);
                        }
                    }
                    // One call per DA: each call loads all dimension rows of that DA.
                    foreach (string daDocID in orderDocDADTEntities.Select(x => x.OrdDADocID).Distinct())
                    {
                        GetDimensionsList(daDocID, 0);
                    }
                }
                // This loop runs over the grid lines.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (SalesEntities[i].Type != 5)
                    {
                        GetAllBinItems(SalesEntities[i].Number, SalesEntities[i].Location, SalesEntities[i].RowId, DocNumber);
                    }
                    string getbinlocation = SalesEntities[i].BinLocation;
                    string getbinid = string.Empty;
                    if (!string.IsNullOrEmpty(Convert.ToString(SalesEntities.ElementAt(i).BinId)))
                    {
                        getbinid = Convert.ToString(SalesEntities.ElementAt(i).BinId);
                    }
                    else
                    {
                        getbinid = "0";
                    }
                    // The bin quantity rows are fetched again for every grid line.
                    List<OrderDocDADTBinEntity> qtyfrombin = new List<OrderDocDADTBinEntity>(await _salesDB.GetQtyFromBin());
                    // A comma in the bin location splits it into paired location and id entries;
                    // otherwise the single location and id are used directly.
                    if (getbinlocation.Contains(","))
                    {
                        string[] binlocation = getbinlocation.Split(',');
                        string[] binId = getbinid.Split(',');
                        for (int a = 0; a < binlocation.Length; a++)
                        {
                            // Unlike single conversion, the lookup uses the line's own DADocNum
                            // and LineNumber, since merged lines come from different DAs.
                            decimal binqty = qtyfrombin
                                                .Where(x => x.OrdDADocID == SalesEntities[i].DADocNum && x.LineNo == SalesEntities[i].LineNumber && x.BinID == Convert.ToInt64(binId[a]))
                                                .Select(x => x.Qty).FirstOrDefault();
                            UpdateBinQtyAssignList(i, SalesEntities[i].Number, binlocation[a], binqty, Convert.ToInt64(binId[a]));
                        }
                    }
                    else
                    {
                        decimal binqty = qtyfrombin
                                           .Where(x => x.OrdDADocID == SalesEntities[i].DADocNum && x.LineNo == SalesEntities[i].LineNumber && x.BinID == Convert.ToInt64(getbinid))
                                           .Select(x => x.Qty).FirstOrDefault();
                        UpdateBinQtyAssignList(i, SalesEntities[i].Number, getbinlocation, binqty, Convert.ToInt64(getbinid));
                    }
                }
                PrepareBinForDAConversion();
                GetImageCount();
                await RetrieveCustomerSettings(true, false);
                SelectedTerms = TermsList.Where(x => x.Contains(_termLoadDA)).FirstOrDefault();
                if (_isForeignLoadDA)
                {
                    LoadExchangeRate();
                }
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, false, false, false, false, false, false,
                                  false, false);
                }
                LockDownAfterRecord();
                // When salespersons are kept per line and the selection is still the first list
                // entry, it is set to _defaultSalesPersonName.
                if (IsSPLineLevel && SalesPersonsList.Count > 0 && SalesPersonsList.ElementAt(0) == SelectedSalesPerson)
                {
                    SelectedSalesPerson = _defaultSalesPersonName;
                }
                IsSalesPersonEnabled = true;
                IsConvertingDA = true;
                // The docNumber passed here is the number of the DA being converted.
                AfterLockDownAfterRecord(true, true, docNumber);
                // A new document number is fetched before GetNextDocNumberAndPaymentTerm applies
                // the delivery method saved for the DA load.
                DocNumber = await GetNextDocNumber(0);
                GetNextDocNumberAndPaymentTerm(_delMethodLoadDA, false, true, false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
