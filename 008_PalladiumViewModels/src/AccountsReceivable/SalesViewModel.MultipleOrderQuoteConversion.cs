  /*
   * Loads a saved sales order or quote, and optionally only the lines picked in a document picker,
   * into the sales invoice view model so they can be converted into an invoice. The picked rows
   * are first gathered into a lookup. The header and detail lines are then fetched from _salesDB
   * and the header fields are copied, using local or foreign amounts. Each accepted detail line
   * becomes a SalesEntity with its tax object, derived cost, serial or lot numbers and dimension
   * profile attached. Margins, customer settings, per-line grid recalculation and the lock-down
   * steps follow, and any exception is shown through ErrorDialog.
   */
  #region
  using System;
  using System.Collections.Generic;
  using System.Collections.ObjectModel;
  using System.ComponentModel;
  using System.Linq;
  using GalaSoft.MvvmLight.Command;
  using Palladium.Common.Enums;
  using Palladium.Common.Helpers;
  using Palladium.Common.Shared;
  using Palladium.CustomControls;
  using Palladium.Entities;
  using Palladium.Model;
  using Palladium.Common;
  using NorreLio.Palladium.Common.Settings;
  using static NorreLio.Palladium.Common.Tax.modTxFunctions;
  using NorreLio.Palladium.Common.Tax;
  using static NorreLio.Palladium.Common.Settings.mEntEnums;
  using static Palladium.Common.Enums.SerialLotStatus;
  using GalaSoft.MvvmLight.Threading;
  #endregion

namespace Palladium.ViewModels.AccountsReceivable
{
  /// <summary>
  /// View model for the sales invoice documents view.
  /// </summary>
  public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
  {
    /// <summary>
    /// Async void, so callers cannot await it or catch its errors; every failure after the first
    /// await ends in the catch at the bottom. docNumber names the order document to load, and
    /// TransType must equal the view model's current transaction type for the picker selections to
    /// count.
    /// </summary>
    private async void LoadMultipleSOSQsForConversion(string docNumber, SalesDocPickerViewModel salesDocPickerViewModel, ARSalesType TransType)
    {
      string term = string.Empty;
      bool hasTaxSerializationException = false;
      // Stored in a field so the database calls here and the rest of the view model refer to the
      // same source document.
      _existingSOSQNumber = docNumber;
      _reName = string.Empty;
      // Keyed by the picked row's position in DetailsList, with the value holding line number,
      // invoice quantity and document id. Later lookups match on OrdDocID only, so the key itself
      // is never compared with a detail line.
      Dictionary<int, OrderDocSalesDocPicker> LineNumbersQtyList = new Dictionary<int, OrderDocSalesDocPicker>();
      try
      {
        // When the transaction type differs or nothing is listed, the lookup stays empty, so
        // isFill stays false for every row and Qty falls back to 0.
        if (TransType == _transactionType && salesDocPickerViewModel.DetailsList != null && salesDocPickerViewModel.DetailsList.Count > 0)
        {
          foreach (ConvertSalesOrderDTDetails item in salesDocPickerViewModel.DetailsList)
          {
            if (item.blnSelected)
            {
              OrderDocSalesDocPicker objOrderDocSalesDocPicker = new OrderDocSalesDocPicker();
              objOrderDocSalesDocPicker.LineNo = Convert.ToInt16(item.intLineNo);
              objOrderDocSalesDocPicker.Qty = Convert.ToDecimal(item.decInvoiceQty);
              objOrderDocSalesDocPicker.OrdDocID = item.strOrdDocID;
              LineNumbersQtyList.Add(salesDocPickerViewModel.DetailsList.IndexOf(item), objOrderDocSalesDocPicker);
            }
          }
        }

        // Set before any property below is assigned and not cleared anywhere in this method.
        _isDontCalcTotals = true;
        IsPosted = true;
        // A new collection replaces the old lines, so lines from a previously loaded document do
        // not mix with this one.
        SalesEntities = new ObservableCollection<SalesEntity>();
        DeliveryLocationSelected = null;
        SelectedDeliveryMethod = null;
        // Passed empty as the line filter to GetOrderDocDTForLoadDoc; the picker's line numbers
        // are not sent to the query.
        string LineNosCommaSeparated = string.Empty;

        OrderDocEntity objOrderDocEntity = await _salesDB.GetOrderDocument(_existingSOSQNumber);
        IEnumerable<OrderDocDTEntity> result = await _salesDB.GetOrderDocDTForLoadDoc(_existingSOSQNumber, LineNosCommaSeparated, DefaultOptions.GPCalcInvLevel, DefaultOptions.GPCalcLPP, DefaultInvLocation);
        var resultDT = new ObservableCollection<OrderDocDTEntity>(result);

        // Decides, here and for each line below, whether the local or the foreign amount columns
        // are used.
        bool isForeign = objOrderDocEntity.IsForeign;
        CustName = objOrderDocEntity.CustomerNumber;
        CustDesc = objOrderDocEntity.SoldTo;
        ShipDescription = objOrderDocEntity.ShipTo;
        Reference = objOrderDocEntity.Reference;
        if (!isForeign)
        {
          SubTotal = objOrderDocEntity.SubTotal;
          VAT = objOrderDocEntity.VAT;
          Total = objOrderDocEntity.Total;
        }
        else
        {
          SubTotal = objOrderDocEntity.SubTotalForeign;
          VAT = objOrderDocEntity.VATForeign;
          Total = objOrderDocEntity.TotalForeign;
        }

        Notes = objOrderDocEntity.Notes;
        SelectedSalesPerson = !string.IsNullOrEmpty(objOrderDocEntity.SalesName) ? objOrderDocEntity.SalesName : string.Empty;
        AdditionalInfo = objOrderDocEntity.AdditionalInfo;
        ExchangeValue = objOrderDocEntity.ExchangeRate;
        term = objOrderDocEntity.Term;
        // With no department on the header the first list entry is chosen; a department that is
        // not in the list gives null.
        if (DepartmentList != null && DepartmentList.Count > 0)
        {
          SelectedDepartment = objOrderDocEntity.Dept != null ? DepartmentList.Where(o => o.Equals(objOrderDocEntity.Dept)).FirstOrDefault() : DepartmentList[0];
        }

        // Fields 1 to 12 are kept only when the value is one of the options for that field,
        // otherwise the selection is cleared to null; fields 13 and 14 are taken as strings
        // without any check.
        SelectedFieldDataList[0] = FieldDataList[0].Contains(objOrderDocEntity.Field1) ? objOrderDocEntity.Field1 : null;
        SelectedFieldDataList[1] = FieldDataList[1].Contains(objOrderDocEntity.Field2) ? objOrderDocEntity.Field2 : null;
        SelectedFieldDataList[2] = FieldDataList[2].Contains(objOrderDocEntity.Field3) ? objOrderDocEntity.Field3 : null;
        SelectedFieldDataList[3] = FieldDataList[3].Contains(objOrderDocEntity.Field4) ? objOrderDocEntity.Field4 : null;
        SelectedFieldDataList[4] = FieldDataList[4].Contains(objOrderDocEntity.Field5) ? objOrderDocEntity.Field5 : null;
        SelectedFieldDataList[5] = FieldDataList[5].Contains(objOrderDocEntity.Field6) ? objOrderDocEntity.Field6 : null;
        SelectedFieldDataList[6] = FieldDataList[6].Contains(objOrderDocEntity.Field7) ? objOrderDocEntity.Field7 : null;
        SelectedFieldDataList[7] = FieldDataList[7].Contains(objOrderDocEntity.Field8) ? objOrderDocEntity.Field8 : null;
        SelectedFieldDataList[8] = FieldDataList[8].Contains(objOrderDocEntity.Field9) ? objOrderDocEntity.Field9 : null;
        SelectedFieldDataList[9] = FieldDataList[9].Contains(objOrderDocEntity.Field10) ? objOrderDocEntity.Field10 : null;
        SelectedFieldDataList[10] = FieldDataList[10].Contains(objOrderDocEntity.Field11) ? objOrderDocEntity.Field11 : null;
        SelectedFieldDataList[11] = FieldDataList[11].Contains(objOrderDocEntity.Field12) ? objOrderDocEntity.Field12 : null;
        SelectedFieldDataList[12] = Convert.ToString(objOrderDocEntity.Field13);
        SelectedFieldDataList[13] = Convert.ToString(objOrderDocEntity.Field14);

        // The flag is true only while DiscountPercent is assigned. A zero percentage leaves
        // DiscountPercent untouched, but _overAllDisc still receives the header value.
        if (objOrderDocEntity.DiscountPercentage > 0)
        {
          _isDiscountSetOnCust = true;
          DiscountPercent = objOrderDocEntity.DiscountPercentage;
          _isDiscountSetOnCust = false;
        }
        _overAllDisc = objOrderDocEntity.DiscountPercentage;
        Discount = !isForeign ? objOrderDocEntity.DiscountAmount : objOrderDocEntity.DiscountAmountForeign;
        // An empty OrdFQDocID leaves SalesFQDocNumber at whatever it already held.
        if (!string.IsNullOrEmpty(objOrderDocEntity.OrdFQDocID))
        {
          SalesFQDocNumber = objOrderDocEntity.OrdFQDocID;
        }

        // Null when the header has no status code or the code is not in StatusTypeList.
        SelectedStatusType = !string.IsNullOrEmpty(objOrderDocEntity.StatusTypeCode) ? StatusTypeList.Where(a => a.StatusTypeCode.Equals(objOrderDocEntity.StatusTypeCode)).FirstOrDefault() : null;
        IsBookmarkEnabled = objOrderDocEntity.Bookmark;
        if (string.IsNullOrEmpty(objOrderDocEntity.DelMethodCode))
        {
          _delMethodForMulSOSQDoc = objOrderDocEntity.DelMethodCode;
        }

        DeliveryCost = !isForeign ? objOrderDocEntity.DeliveryCost : objOrderDocEntity.DeliveryCostForeign;
        DimensionsList = null;
        // isDelCostExist stays true once the first delivery-cost line is added, so later
        // delivery-cost rows are skipped; isFill is recomputed for every row.
        bool isDelCostExist = false;
        bool isFill = false;

        for (int item = 0; item < resultDT.Count; item++)
        {
          isFill = false;

          // isFill is true when any picked row carries this line's document id; FirstOrDefault
          // returns null when there is none, which makes isFill false.
          if (LineNumbersQtyList.Count > 0)
          {
            isFill = !string.IsNullOrEmpty((LineNumbersQtyList.Where(t => t.Value.OrdDocID == resultDT[item].OrdDocID).Select(x => x.Key.ToString())).FirstOrDefault());
          }
          // Without multiple selection every row is taken; with it, only rows whose document was
          // picked.
          if (!salesDocPickerViewModel.MultipleSelection || (salesDocPickerViewModel.MultipleSelection & isFill))
          {
            // Starts as a non-null placeholder, which is what the line keeps when deserialization
            // is skipped or fails with an error other than a serialization error.
            object taxObj = new object();
            // After one cast error, deserialization is skipped for every later row of this load.
            if (!hasTaxSerializationException && resultDT[item].TaxObj != null)
            {
              try
              {
                taxObj = modTxFunctions.TaxObjectDeserialize(resultDT[item].TaxObj);
              }
              catch (System.Runtime.Serialization.SerializationException)
              {
                // A payload that cannot be deserialized leaves the line with a null tax object
                // instead of aborting the load.
                taxObj = null;
              }
              //To check for tax serialization exception cast String error and doesnt go for furthur serialization
              catch (Exception ex)
              {
                // Other exceptions are swallowed; only this message also stops deserialization for
                // the rows after this one.
                if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                {
                  hasTaxSerializationException = true;
                }
              }
            }

            // Ordinary rows always pass; a delivery-cost row passes only while no delivery-cost
            // line has yet been added.
            if (!resultDT[item].DelCost || !isDelCostExist)
            {
              // Qty comes from the first picked row with the same document id and is 0 when there
              // is none. A document id containing "SO", "LB" or "CR" marks the line as coming from
              // an order and fills SODocNum; any other id marks it as a quote and fills SQDocNum.
              SalesEntity newSalesEntity = new SalesEntity
              {
                LineNumber = resultDT[item].LineNo,
                Number = resultDT[item].PartNumber,
                Location = resultDT[item].Location,
                Description = resultDT[item].PartDesc,
                Qty = (LineNumbersQtyList.Where(w => w.Value.OrdDocID == resultDT[item].OrdDocID).Select(t => t.Value.Qty)).FirstOrDefault(),
                Unit = resultDT[item].Unit,
                StockQty = resultDT[item].StockQtyRemain,
                OrigSOQtyStock = resultDT[item].StockQty,
                RemainOnSO = resultDT[item].StockQtyRemain,
                StockUnit = resultDT[item].StockUnit,
                Type = resultDT[item].Type,
                SalesPerson = !string.IsNullOrEmpty(resultDT[item].SalesName) ? resultDT[item].SalesName : string.Empty,
                Price = !isForeign ? resultDT[item].PriceEaInc : resultDT[item].EaIncTaxF,
                TaxCode = !string.IsNullOrEmpty(resultDT[item].TaxCode) ? resultDT[item].TaxCode : string.Empty,
                Tax = !isForeign ? resultDT[item].LineTaxAmt : resultDT[item].LineTaxAmtF,
                Amount = !isForeign ? resultDT[item].LineTotInc : resultDT[item].TotIncTaxF,
                TaxObject = taxObj,
                Inv1 = resultDT[item].InvField1,
                Inv2 = resultDT[item].InvField2,
                Inv3 = resultDT[item].InvField3,
                Inv4 = resultDT[item].InvField4,
                Inv5 = resultDT[item].InvField5,
                Inv6 = resultDT[item].InvField6,
                Line1 = resultDT[item].LineField1,
                Line2 = resultDT[item].LineField2,
                Line3 = resultDT[item].LineField3,
                Line4 = resultDT[item].LineField4,
                Line5 = resultDT[item].LineField5,
                Line6 = resultDT[item].LineField6,
                Line7 = resultDT[item].LineField7,
                Line8 = resultDT[item].LineField8,
                Line9 = resultDT[item].LineField9,
                Line10 = resultDT[item].LineField10,
                Line11 = resultDT[item].LineField11,
                Line12 = resultDT[item].LineField12,
                DiscountPercentage = resultDT[item].LineDiscPerc,
                Discount = !isForeign ? resultDT[item].LineDiscAmt : resultDT[item].LineDiscAmtF,
                IsDiscountTAX = false,
                ProjectName = resultDT[item].ProjNumber,
                IsInventorySerial = resultDT[item].IsInvSerialType,
                SellFromStock = resultDT[item].Type == (int)PL_SalesModType.G ? resultDT[item].BuyoutCost : resultDT[item].GPCalc,
                MarginPercentage = GetLineMarginPercentage(Constants.GetZero),
                DimensionProfile = resultDT[item].DimProCode,
                Extended = resultDT[item].PartExtendedDesc,
                IsSOToSI = resultDT[item].OrdDocID.Contains("SO") || resultDT[item].OrdDocID.Contains("LB") || resultDT[item].OrdDocID.Contains("CR") ? true : false,
                IsSQToSI = resultDT[item].OrdDocID.Contains("SO") || resultDT[item].OrdDocID.Contains("LB") || resultDT[item].OrdDocID.Contains("CR") ? false : true,
                SODocNum = resultDT[item].OrdDocID.Contains("SO") || resultDT[item].OrdDocID.Contains("LB") || resultDT[item].OrdDocID.Contains("CR") ? resultDT[item].OrdDocID : string.Empty,
                SQDocNum = resultDT[item].OrdDocID.Contains("SO") || resultDT[item].OrdDocID.Contains("LB") || resultDT[item].OrdDocID.Contains("CR") ? string.Empty : resultDT[item].OrdDocID,
                ItemWeight = resultDT[item].ItemWeight,
                VolumetricWeight = resultDT[item].VolumetricWeight,
                UnitOfMeasureWeight = resultDT[item].UnitOfMeasure,
                IsContainerItem = resultDT[item].ContainerItem,
                IsUpsellItem = false,
                IsUpsellItemLaunched = false,
                IsCostPriceDefault = resultDT[item].DelCost,
                IsSerialDimension = resultDT[item].IsDimensionExist,
                TransactionFieldGUID = resultDT[item].TransactionFieldGUID,
                ContainerItemGUID = resultDT[item].ContainerItemGUID.HasValue ? resultDT[item].ContainerItemGUID : (Guid?)null,
              };

              // Type G lines cost their buyout cost; every other type goes through the cost choice
              // below.
              if (newSalesEntity.Type == (int)PL_SalesModType.G)
              {
                newSalesEntity.Cost = resultDT[item].BuyoutCost;
              }
              else
              {
                decimal calcGPCalc = 0;
                // Lines that are not auto-build use GPCalc as is.
                if (!resultDT[item].IsAutoBuild)
                {
                  calcGPCalc = resultDT[item].GPCalc;
                }
                else if (newSalesEntity.Type == (int)PL_SalesModType.P)
                {
                  // Auto-build lines of type P always use AutoBuildSC, whatever the costing option
                  // says.
                  calcGPCalc = resultDT[item].AutoBuildSC;
                }
                else
                {
                  // For other auto-build lines the cost follows the GPCalcLPP option, and for the
                  // average-based options also the GPCalcInvLevel option; unknown values fall back
                  // to AutoBuildLRC.
                  switch (DefaultOptions.GPCalcLPP)
                  {
                    case (int)ePL_LPPType.Localised:
                      calcGPCalc = resultDT[item].AutoBuildLRC;
                      break;
                    case (int)ePL_LPPType.Standard:
                      calcGPCalc = resultDT[item].AutoBuildSC;
                      break;
                    // Market average takes the larger of the last received cost and the average,
                    // e.g. LRC 12.50 against an average of 10.00 gives 12.50, and LRC 8.00 against
                    // 10.00 gives 10.00.
                    case (int)ePL_LPPType.MarketAverage:
                      switch (DefaultOptions.GPCalcInvLevel)
                      {
                        case (int)ePL_InventoryLev.Location:

                          // At location level, a component that is not built at the same location
                          // is compared with AutoBuildMALocDef, otherwise with
                          // AutoBuildMALocation.
                          if (!resultDT[item].IsAutoBuildSameLoc)
                          {
                            if (resultDT[item].AutoBuildLRC > resultDT[item].AutoBuildMALocDef)
                            {
                              calcGPCalc = resultDT[item].AutoBuildLRC;
                            }
                            else if (resultDT[item].AutoBuildLRC < resultDT[item].AutoBuildMALocDef)
                            {
                              calcGPCalc = resultDT[item].AutoBuildMALocDef;
                            }
                            else
                            {
                              // When both are equal the average is used, and a zero average falls
                              // back to LRC.
                              calcGPCalc = resultDT[item].AutoBuildMALocDef == 0 ? resultDT[item].AutoBuildLRC : resultDT[item].AutoBuildMALocDef;
                            }
                          }
                          else
                          {
                            if (resultDT[item].AutoBuildLRC > resultDT[item].AutoBuildMALocation)
                            {
                              calcGPCalc = resultDT[item].AutoBuildLRC;
                            }
                            else if (resultDT[item].AutoBuildLRC < resultDT[item].AutoBuildMALocation)
                            {
                              calcGPCalc = resultDT[item].AutoBuildMALocation;
                            }
                            else
                            {
                              calcGPCalc = resultDT[item].AutoBuildMALocation == 0 ? resultDT[item].AutoBuildLRC : resultDT[item].AutoBuildMALocation;
                            }
                          }
                          break;
                        case (int)ePL_InventoryLev.Main:
                          if (resultDT[item].AutoBuildLRC > resultDT[item].AutoBuildMAMain)
                          {
                            calcGPCalc = resultDT[item].AutoBuildLRC;
                          }
                          else if (resultDT[item].AutoBuildLRC < resultDT[item].AutoBuildMAMain)
                          {
                            calcGPCalc = resultDT[item].AutoBuildMAMain;
                          }
                          else
                          {
                            calcGPCalc = resultDT[item].AutoBuildMAMain == 0 ? resultDT[item].AutoBuildLRC : resultDT[item].AutoBuildMAMain;
                          }
                          break;
                        default:
                          calcGPCalc = resultDT[item].AutoBuildLRC;
                          break;
                      }
                      break;
                    // Last received uses the average for the inventory level unless it is zero,
                    // then LRC; e.g. AutoBuildMAMain 0 with LRC 8.00 gives 8.00 at main level.
                    case (int)ePL_LPPType.LastReceived:
                      switch (DefaultOptions.GPCalcInvLevel)
                      {
                        case (int)ePL_InventoryLev.Location:
                          if (!resultDT[item].IsAutoBuildSameLoc)
                          {
                            calcGPCalc = resultDT[item].AutoBuildMALocDef == 0 ? resultDT[item].AutoBuildLRC : resultDT[item].AutoBuildMALocDef;
                          }
                          else
                          {
                            calcGPCalc = resultDT[item].AutoBuildMALocation == 0 ? resultDT[item].AutoBuildLRC : resultDT[item].AutoBuildMALocation;
                          }
                          break;
                        case (int)ePL_InventoryLev.Main:
                          calcGPCalc = resultDT[item].AutoBuildMAMain == 0 ? resultDT[item].AutoBuildLRC : resultDT[item].AutoBuildMAMain;
                          break;
                        default:
                          calcGPCalc = resultDT[item].AutoBuildLRC;
                          break;
                      }
                      break;
                    default:
                      calcGPCalc = resultDT[item].AutoBuildLRC;
                      break;

                  }
                }
                // Only auto-build and non-auto-build costs reach here; type G lines were costed
                // above.
                newSalesEntity.Cost = calcGPCalc;
              }

              SalesEntities.Add(newSalesEntity);
              // Set after the add so the first delivery-cost row itself is still kept.
              if (resultDT[item].DelCost && !isDelCostExist)
              {
                isDelCostExist = true;
              }
              // Dimension rows are fetched again for each accepted line, keyed by its document id.
              var dimensionsResult = await _salesDB.GetDimensionList(resultDT[item].OrdDocID);
              var dimensions = new ObservableCollection<InvoiceDocDimensionsEntity>(dimensionsResult);
              if (resultDT[item].IsInvSerialType)
              {
                int lineNo = resultDT[item].LineNo;
                ObservableCollection<InvoiceOrderDocDTSerialEntity> salesSerialDetails = new ObservableCollection<InvoiceOrderDocDTSerialEntity>(await _salesDB.GetOrderDocDTSerialForMulSOSQConversion(resultDT[item].OrdDocID, lineNo));
                // The shared _serialNumbers field is replaced for each serialised line and then
                // attached to that line as UserData.
                _serialNumbers = new List<SerialNumberEntity>();
                if (salesSerialDetails != null && salesSerialDetails.Count > 0)
                {
                  for (int x = 0; x < salesSerialDetails.Count; ++x)
                  {
                    SerialNumberEntity serialNumberEntity = new SerialNumberEntity();
                    // Status parsing runs only for serial entries with a status; lot entries keep
                    // the default LastStatus and LastDoc.
                    if (salesSerialDetails[x].SerialLotType == (int)SerialOrLotType.Serial && !string.IsNullOrEmpty(salesSerialDetails[x].Status))
                    {
                      // The first character is read as a numeric status, characters one and two
                      // become LastDoc, and everything from the second character on is compared
                      // with the line's document id.
                      string _Status = salesSerialDetails[x].Status.Substring(0, 3);
                      string _DocNum = salesSerialDetails[x].Status.Substring(1);
                      int _SerialStatus = Convert.ToInt32(_Status.Substring(0, 1));
                      if (!string.IsNullOrEmpty(_Status))
                      {
                        int SerialNumStatus = 0;
                        SerialNumStatus = Convert.ToInt32(PL_SerialNumberStatus.Sold);
                        // LastDoc is recorded unless the entry is Sold and its stored document
                        // matches this line's document.
                        if (_SerialStatus != SerialNumStatus || string.Compare(_DocNum, resultDT[item].OrdDocID) != 0)
                        {
                          serialNumberEntity.LastDoc = _Status.Substring(1, 2);
                        }
                      }
                      serialNumberEntity.LastStatus = _SerialStatus;
                    }
                    serialNumberEntity.LineNumber = lineNo;
                    serialNumberEntity.SerialNumber = salesSerialDetails[x].SerialNumber;
                    serialNumberEntity.Quantity = salesSerialDetails[x].Qty;
                    serialNumberEntity.Unit = salesSerialDetails[x].Unit;
                    serialNumberEntity.IsExpiryDateExists = salesSerialDetails[x].IsExpiryDate;
                    // ExpiryDate is converted only when the entry says it has one; otherwise it
                    // keeps its default.
                    if (salesSerialDetails[x].IsExpiryDate)
                    {
                      serialNumberEntity.ExpiryDate = Convert.ToDateTime(salesSerialDetails[x].ExpiryDate);
                    }
                    serialNumberEntity.SerialLotType = salesSerialDetails[x].SerialLotType;
                    serialNumberEntity.IsDimensionExists = salesSerialDetails[x].IsDimensionExist;
                    serialNumberEntity.Dimension = salesSerialDetails[x].Dimension;
                    _serialNumbers.Add(serialNumberEntity);
                  }
                  // Lines that get serial entries are marked Assigned; a line with no serial rows
                  // returned keeps its SerialOrLot unchanged.
                  if (_serialNumbers.Count > 0)
                  {
                    SalesEntities[item].UserData = _serialNumbers;
                    SalesEntities[item].SerialOrLot = SerialLotEnum.Assigned;
                  }
                  else
                  {
                    SalesEntities[item].SerialOrLot = SerialLotEnum.Unassigned;
                  }
                }
              }
              // Only the first dimension row with this line's TransactionFieldGUID is used, and a
              // new DimensionGUID links the line to its profile entry in DimensionsList.
              var dimensionList = dimensions.Where(x => x.TransactionGUID == resultDT[item].TransactionFieldGUID).FirstOrDefault();
              if (dimensionList != null)
              {
                SalesEntities[item].DimensionGUID = Guid.NewGuid();
                LineDimensionProfileEntity _docDimensionEntity = new LineDimensionProfileEntity();
                _docDimensionEntity.DocGUID = SalesEntities[item].DimensionGUID;
                DimensionsEntity _dimensionEntity = new DimensionsEntity();
                _dimensionEntity.LineNo = dimensionList.DimLineNo;
                _dimensionEntity.ColNo = dimensionList.DimColNo;
                _dimensionEntity.Value = dimensionList.Value;
                _dimensionEntity.ColHeading = dimensionList.DimColHeading;
                _dimensionEntity.Visible = dimensionList.IsVisible;
                _dimensionEntity.AllowEditing = dimensionList.IsAllowEditing;
                _docDimensionEntity.ProfileItems.Add(_dimensionEntity);
                DimensionsList.Add(_docDimensionEntity);
              }
            }
          }
          // Sits inside the row loop, so margins, customer settings, terms, grid recalculation and
          // the lock-down calls below run again after every detail row, skipped rows included, and
          // never run when the document has no detail rows.
          TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.OrderDocuments);
          GetImageCount();
          // Awaited before the terms are chosen; a saved term that is not in TermsList leaves
          // SelectedTerms null.
          await RetrieveCustomerSettings(true);
          SelectedTerms = TermsList.Where(p => p.Equals(term)).FirstOrDefault();
          if (isForeign)
          {
            // Only foreign documents reload the exchange rate, after the header rate has been
            // copied into ExchangeValue.
            LoadExchangeRate();
          }
          // Lines with a part number are recalculated as if their quantity had just been edited;
          // lines without one are removed, and the index is stepped back so the line that moves
          // into the freed slot is not skipped.
          for (int i = 0; i < SalesEntities.Count; ++i)
          {
            if (SalesEntities[i].Number != null)
            {
              GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, true, false, false, false, false, false, false, false);
            }

            if (SalesEntities[i].Number == null)
            {
              SalesEntities.Remove(SalesEntities[i]);
              i--;
            }
          }
          LockDownAfterRecord();

          // Falls back to the default sales person only when sales persons are set per line, some
          // exist and none came from the header.
          if (IsSPLineLevel && SalesPersonsList.Count > 0 && string.IsNullOrEmpty(SelectedSalesPerson))
          {
            SelectedSalesPerson = _defaultSalesPersonName;
          }

          IsSalesPersonEnabled = true;
          bool mulsqso = true;
          // Called first with true and then with false as its second argument, after
          // LockDownAfterRecord has run.
          AfterLockDownAfterRecord(false, true);
          AfterLockDownAfterRecord(false, false);
          // The true flag marks this as a multiple order or quote conversion load.
          LastDocNumber_PickTickets_ShowResult(true, mulsqso);
        }
      }
      catch (Exception ex)
      {
        // Any failure while loading, including the database calls, is reported in the error
        // dialog, and the view model keeps whatever was assigned before the failure.
        ErrorDialog.ShowDialog(ex, false);
      }

    }
  }
}
