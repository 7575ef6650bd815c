using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Runtime.Serialization;

namespace Palladium.ViewModels
{
    /// <summary>
    /// This is CreateQuotationViewModel screen functionallity implementation
    /// </summary>
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Methods

        #region Original Load Invoice Job Section

        #region STOP!!!! Don't touch this!!! The Load Job Data is hereeee... put all your method here to call

        /// <summary>
        /// Load Invoice Job data in edit mode
        /// </summary>
        public async void LoadInvoiceJob(bool isEditingAllowExternally = false)
        {
            try
            {
                IsLoadingInv           = true;
                bool isDeserializeException = false;
                bool isForeign        = false;
                var  docDate          = string.Empty;
                var  technicianName   = string.Empty;
                _isOverDueMessage                               = false;
                _isUpdateRecord                                 = true;
                IsStatusTypeEnabled                             = true;

                try
                {
                    ResetDateCombo();

                    _isDontCalcTotals = true;                // No need to calculate SO total
                    _isDontGetDataFromJobTemplate = true;     // No need to get job template details
                    ProcessDocDTEntities          = new ObservableCollection<SalesEntity>();
                    IsPosted                      = true;

                    var processData = await _createQuotationDB.GetWSInvoiceDataFromCode(DocNumberForNavigate);

                    if (processData != null)
                    {
                        QuoteDocNumber = await _createQuotationDB.GetQuotationDocNumberFromInvoiceJob(processData.ProcessDocID);
                        if (!string.IsNullOrEmpty(QuoteDocNumber))
                        {
                            IsViewQuoteEnabled = true;
                            ViewQuoteLabel     = "View Quotation (1)";
                        }

                        SelectedServiceableItemCode     = processData.ServiceableItemCode;
                        SelectedServiceableItemName     = _serviceableItemsEntity.Where(x => x.ServiceableItemName == processData.ServiceableItemName).FirstOrDefault();
                        IsVisibleInternalAssetLabel     = processData.IsInternalAsset.Value;
                        InternalAssetInfo.IsInternalAsset = processData.IsInternalAsset.Value;
                        InternalAssetInfo.AssetNumber     = processData.AssetNumber;
                        InternalAssetInfo.AssetServiceCostAccount = processData.AssetServiceCostAccount;
                        _quoteDocID = processData.QuoteDocID;
                        SelectedJobTemplateCode = JobTemplateCodeList.Where(x => x.JobTemplateID == processData.JobTemplateID).FirstOrDefault();
                        DocNumber          = processData.ProcessDocID;
                        _tempGuid          = processData.ProcessDocID;

                        if (processData.ProcessDocID.StartsWith("IJB"))
                        {
                            DocumentType = SystemVariables.InvoiceJobTitle.ToUpper();
                        }

                        DocumentDate    = processData.DocumentDate;
                        RequiredDate    = processData.RequiredDate;
                        CustomerName    = processData.CustomerCode;                   
                        CustomerDetails = processData.CustomerDetails;
                        OwnerName       = processData.OwnerCode;

                        if (string.IsNullOrWhiteSpace(processData.OwnerDetails))
                        {
                            RetrieveOwnerLocation();
                        }
                        else
                        {
                            OwnerDetails = processData.OwnerDetails;
                        }

                        ShipDescription = processData.ShipTo;
                        IsCheckedSameAsCustomer = OwnerName == CustomerName ? true : false;

                        if (!string.IsNullOrEmpty(processData.StatusTypeCode))
                        {
                            SelectedStatusType = StatusTypeList.Contains(processData.StatusTypeCode) ? processData.StatusTypeCode : null;
                        }

                        isForeign = processData.IsForeign;

                        Reference = processData.ReferenceNumber;

                        SelectedPayment = PaymentList.Any(p => p.Name == processData.PaidByStr.Trim()) ? processData.PaidByStr.Trim() : null;

                        Notes = processData.Notes;

                        EventGetJobInstructionDataFromRichEditControl?.Invoke(true);
                        _ = processData.Cleared;
                        if (!string.IsNullOrEmpty(processData.SalesName))
                        {
                            SelectedSalesPerson = SalesPersonsList.Contains(processData.SalesName) ? processData.SalesName : null;
                        }
                        

                        AdditionalInfo        = processData.AddInfo;
                        ExchangeValue         = Convert.ToDecimal(processData.Exchange);
                        SelectedTerms         = processData.Term;
                        SelectedTechnician    = TechnicianList.Where(x => x == processData.Technician).FirstOrDefault();
                        if (!(processData.Dept == 0 || processData.Dept == null))
                        {
                            var departments = DepartmentList;
                            foreach (var item in departments)
                            {
                                if (item.ToString().Length >= 4)
                                {
                                    if (item.Substring(0, 4) == Convert.ToString(processData.Dept))
                                    {
                                        SelectedDepartment = item;
                                    }
                                }
                            }
                        }

                        if (processData.DiscPerc > 0)
                        {
                            DiscountPercent   = processData.DiscPerc;
                            _isDiscountSetOnCust = false;
                        }
                        else
                        {
                            DiscountPercent = 0;
                        }

                        Discount  = isForeign == false ? processData.DiscAmt : processData.DiscAmtF;                    
                        VATNoText = processData.VATNo;

                        if (IsDeliveryMethodVisible && DeliveryMethodList != null && !string.IsNullOrEmpty(processData.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(processData.DelMethodCode) ? processData.DelMethodCode : null;
                        }

                        if (_defaultOptions.ActivateProcessingDocument)
                        {
                            Weight              = processData.TotalWeight;
                            Volumetric           = processData.TotalVolWeight;
                        }

                        DeliveryCost = isForeign == false ? processData.DeliveryCost : processData.DeliveryCostF;

                        if (isForeign == false)
                        {
                            SubTotal  = processData.SubTotal;
                            VAT       = processData.VAT;
                            Total     = processData.Total;
                        }
                        else
                        {
                            SubTotal = processData.SubTotalF;
                            VAT      = processData.VATF;
                            Total    = processData.TotalF;
                        }

                        GetRevisionDetails();
                        if (RevisionNumbers != null && RevisionNumbers.Count > 0)
                        {
                            SelectedRevisionNumber = RevisionNumbers.LastOrDefault();
                        }

                        var processDocDTData = new ObservableCollection<InvoiceDocDTEntity>(await _createQuotationDB.GetWSInvoiceDocDTDataFromCode(DocNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP));

                        if (processDocDTData == null)
                        {
                            return;
                        }

                        var qtyInfo = new ObservableCollection<ProcessDocDTEntity>(await _createQuotationDB.GetQtyForInvoiceData(DocNumber));

                        if (qtyInfo == null)
                        {
                            return;
                        }

                        foreach (var item in ProcessDocDTEntities)
                        {
                            int lineno = -1;
                            GetAllBinItems(item.Number, item.Location, ProcessDocDTEntities.IndexOf(item) + 1, "");

                            if (item.Type != (int)SOItemType.NonStock)
                            {
                                lineno = _listInvBinExt.FindIndex(x => x.LocName == item.Location && x.PartNumber == item.Number && x.IsDefault == true);

                                if (lineno > -1)
                                {
                                    item.BinLocation = _listInvBinExt[lineno].BinCode;
                                    item.BinCode     = _listInvBinExt[lineno].BinCode;
                                    item.BinId       = _listInvBinExt[lineno].BinId;
                                }
                                else
                                {
                                    item.BinLocation = string.Empty;
                                    item.BinCode     = string.Empty;
                                    item.BinId       = 0;
                                }
                            }
                        }

                        foreach (var item in processDocDTData)
                        {
                            SetDecimal(item.LineNo - 1, item.PartNumber);

                            if (item.DiscountTax)
                            {
                                DiscountVAT = isForeign == false ? item.LineTaxAmt : item.LineTaxAmtF;
                            }
                            else if (item.DelCost)
                            {
                                var deliveryCost = new DeliveryCostsEntity
                                {
                                    IsInclude        = true,
                                    PartNumber       = item.PartNumber,
                                    PartDescription  = item.PartDesc,
                                    BillingMethod    = item.BillingMethod,
                                    DeliveryCost     = item.PriceEaInc,
                                    TaxCode          = item.TaxCode
                                };

                                deliveryCost.DeliveryCost = isForeign == false ? item.PriceEaInc : item.EaIncTaxF;

                                _deliveryCostViewModel.DeliveryCostList.Add(deliveryCost);
                            }
                            else
                            {
                                var returnEntity      = new SalesEntity();
                                returnEntity.LineNumber = item.LineNo;
                                returnEntity.Number   = item.PartNumber;
                                returnEntity.Location = item.Location;
                                returnEntity.OldLocation = item.Location;
                                returnEntity.BinLocation = item.BinCode;
                                returnEntity.Description    = item.PartDesc;
                                returnEntity.Qty       = Math.Round(qtyInfo.Where(x => x.PartNumber == item.PartNumber).Select(x => x.QuotedQty).FirstOrDefault(), _decPlaces);
                                returnEntity.JobQty   = Math.Round(qtyInfo.Where(x => x.PartNumber == item.PartNumber).Select(x => x.JobQty).FirstOrDefault(), _decPlaces);
                                returnEntity.UsedQty   = Math.Round(Convert.ToDecimal(item.UsedQty), _decPlaces);
                                returnEntity.OldQty   = Math.Round(Convert.ToDecimal(item.UsedQty), _decPlaces);
                                returnEntity.QtyFromReqvisition   = Convert.ToDecimal(item.UsedQty);
                                returnEntity.InvoicedQty    = Math.Round(item.Qty, _decPlaces);
                                returnEntity.SellQty    = item.Qty;
                                returnEntity.OpenQty    = item.Qty;
                                returnEntity.Unit       = item.Unit;
                                returnEntity.Type       = Convert.ToByte(item.Type);
                                returnEntity.TypeDesc   = CommonFunctions.GetItemTypeDiscription(item.Type);
                                returnEntity.Price      = isForeign == false ? item.PriceEaInc : item.EaIncTaxF;
                                returnEntity.OrigPrice  = isForeign == false ? item.PriceEaInc : item.EaIncTaxF;
                                returnEntity.TaxCode    = !string.IsNullOrEmpty(item.TaxCode) ? item.TaxCode : string.Empty;
                                returnEntity.Tax        = isForeign == false ? item.LineTaxAmt : item.LineTaxAmtF;
                                returnEntity.Amount     = isForeign == false ? item.LineTotInc : item.TotIncTaxF;
                                returnEntity.DiscountPercentage = item.LineDiscPerc;
                                returnEntity.OrigDiscountPercent = item.LineDiscPerc;
                                returnEntity.Discount     = isForeign == false ? item.LineDiscAmt : item.LineDiscAmtF;
                                returnEntity.IsDiscountTAX = false;
                                returnEntity.ProjectName  = item.ProjNumber;
                                returnEntity.StockQty    = item.StockQty;
                                returnEntity.StockUnit   = Convert.ToString(item.StockUnit);
                                returnEntity.OrigSOQtyStock = item.SOQty;
                                returnEntity.IsInventorySerial = _transactionType != WSTransactionType.Quote && item.IsInvSerialType;
                                returnEntity.RemainOnSO   = item.SOQtyRemain;
                                returnEntity.SOQty       = 0m;
                                returnEntity.SOQtyRemain = 0m;
                                returnEntity.Extended    = item.PartExtendedDesc;
                                returnEntity.IsMarginOverride = true;
                                returnEntity.ItemWeight   = item.ItemWeight;
                                returnEntity.VolumetricWeight   = item.VolumetricWeight;
                                returnEntity.UnitOfMeasureWeight = item.UnitOfMeasure;
                                returnEntity.IsCostDel      = item.DelCost;
                                returnEntity.BillingMethod  = item.BillingMethod;
                                returnEntity.IsSerialDimension      = item.IsDimensionExist;
                                returnEntity.IsVisibleUsedQtyTooltip      = true;
                                returnEntity.IsNewInAdjust  = false;

                                returnEntity.DocLineNumber   = item.LineNo;

                                if (returnEntity.Type == (int)SOItemType.Labour)
                                {
                                    returnEntity.Cost = item.StandardCost;
                                }
                                else
                                {

                                    decimal result = 0;
                                    if (!item.IsAutoBuild)
                                    {
                                        result = item.GPCalc;
                                    }
                                    else if (returnEntity.Type == (int)SOItemType.AutoBuild)
                                    {
                                        result = item.AutoBuildSC;
                                    }
                                    else
                                    {
                                        switch (_defaultOptions.GPCalcLPP)
                                        {
                                            case (int)GPCalcOption.LRC:
                                                result = item.AutoBuildLRC; break;
                                            case (int)GPCalcOption.Std:
                                                result = item.AutoBuildSC; break;
                                            case (int)GPCalcOption.WA:
                                                {
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case (int)GPCalcLevelOption.Loc:
                                                            if (item.IsAutoBuildSameLoc == false)
                                                            {
                                                                if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                                {
                                                                    result = item.AutoBuildLRC;
                                                                }
                                                                else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                                {
                                                                    result = item.AutoBuildMALocDef;
                                                                }
                                                                else
                                                                {
                                                                    if (item.AutoBuildMALocDef == 0)
                                                                    {
                                                                        result = item.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                    {
                                                                        result = item.AutoBuildMALocDef;
                                                                    }
                                                                }
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                                {
                                                                    result = item.AutoBuildLRC;
                                                                }
                                                                else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                                {
                                                                    result = item.AutoBuildMALocation;
                                                                }
                                                                else
                                                                {
                                                                    if (item.AutoBuildMALocation == 0)
                                                                    {
                                                                        result = item.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                    {
                                                                        result = item.AutoBuildMALocation;
                                                                    }
                                                                }
                                                            }
                                                            break;

                                                        case (int)GPCalcLevelOption.Main:
                                                            if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                            {
                                                                result = item.AutoBuildLRC;
                                                            }
                                                            else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                            {
                                                                result = item.AutoBuildMAMain;
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildMAMain == 0)
                                                                {
                                                                    result = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    result = item.AutoBuildMAMain;
                                                                }
                                                            }
                                                            break;

                                                        default:
                                                            result = item.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                }

                                            case (int)GPCalcOption.MA:
                                                {
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case (int)GPCalcLevelOption.Loc:
                                                            if (item.IsAutoBuildSameLoc == false)
                                                            {
                                                                if (item.AutoBuildMALocDef == 0)
                                                                {
                                                                    result = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    result = item.AutoBuildMALocDef;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildMALocation == 0)
                                                                {
                                                                    result = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    result = item.AutoBuildMALocation;
                                                                }
                                                            }
                                                            break;

                                                        case (int)GPCalcLevelOption.Main:
                                                            if (item.AutoBuildMAMain == 0)
                                                            {
                                                                result = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                result = item.AutoBuildMAMain;
                                                            }
                                                            break;

                                                        default:
                                                            result = item.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                }

                                            default:
                                                result = item.AutoBuildLRC;
                                                break;
                                        }
                                    }
                                    returnEntity.Cost = result;
                                }

                                NorreLio.Palladium.Common.Tax.clTaxExemptions oTaxException = new NorreLio.Palladium.Common.Tax.clTaxExemptions();
                                NorreLio.Palladium.Common.Tax.clTaxLine taxObject = new NorreLio.Palladium.Common.Tax.clTaxLine(ref TaxCodes, ref CustomerExemptions, ref oTaxException);

                                if (!isDeserializeException)
                                {
                                    taxObject.InputTaxCode = item.TaxCode;
                                    taxObject.InputLineAmount = item.LineTotInc;
                                    if (item.TaxObj != null)
                                    {
                                        try
                                        {
                                            returnEntity.TaxObject = NorreLio.Palladium.Common.Tax.modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                        }
                                        catch (SerializationException)
                                        {
                                            
                                        }
                                        catch (Exception ex)
                                        {
                                            if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                            {
                                                isDeserializeException = true;
                                            }
                                        }
                                    }
                                }

                                if (item.BinCode.Contains(","))
                                    returnEntity.BinCode = "<Multiple>";
                                else
                                    returnEntity.BinCode = item.BinCode;

                                if (!string.IsNullOrEmpty(item.BinID))
                                    returnEntity.BinId = item.BinID;
                                else
                                    returnEntity.BinId = string.Empty;

                                returnEntity.RowId       = item.LineNo;
                                returnEntity.OldQty    = Math.Round(Convert.ToDecimal(item.UsedQty), _decPlaces);

                                if (item.TransactionFieldGUID.ToString() != Guid.Empty.ToString())
                                {
                                    returnEntity.TransactionFieldGUID = item.TransactionFieldGUID;
                                }
                                else
                                {
                                    returnEntity.TransactionFieldGUID = Guid.NewGuid();
                                }
                                //GetSalesPersonDetails from quote.
                                if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(item.SalesName))
                                {
                                    returnEntity.SalesPerson = item.SalesName;
                                    returnEntity.PreviousSalesperson = item.SalesName;
                                }

                                returnEntity.TaxObject = returnEntity.TaxObject ?? taxObject;

                                //GetSalesPersonDetails from quote.
                                if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(item.SalesName))
                                {
                                    returnEntity.SalesPerson = item.SalesName;
                                    returnEntity.PreviousSalesperson = item.SalesName;
                                }

                                ProcessDocDTEntities.Add(returnEntity);
                                CheckQuantityAvailable(item.LineNo - 1);

                                returnEntity.MarginPercentage = GetLineMarginPercentage(ProcessDocDTEntities.Count - 1);
                            }
                        }

                        if (DimensionsList != null && DimensionsList.Count > 0)
                        {
                            DimensionsList.Clear();
                        }

                        var imgCount = new List<string>(await _salesDB.GetInventoryImageCount());
                        foreach (var item in ProcessDocDTEntities)
                        {
                            item.ImageCount = imgCount.Where(p => p == item.Number).Count();
                            IsViewImagesEnabled = item.ImageCount > 0 ? true : false;
                        }

                        TotalMarginPercentage                    = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, _transactionType);

                        InvoiceOrderDocDTSerialEntity invoiceOrderSerialItem = new InvoiceOrderDocDTSerialEntity();
                        var  currentStatus              = string.Empty;
                        string      lastStatus            = string.Empty;
                        int         type                  = 0;
                        int         typeCheck;

                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                        {
                            currentStatus            = string.Empty;
                            lastStatus               = string.Empty;
                            _             = string.Empty;
                            type                     = 0;
                            typeCheck                = 0;

                            if (ProcessDocDTEntities.ElementAt(i).IsInventorySerial)
                            {
                                var invoiceOrderSerial = new List<InvoiceOrderDocDTSerialEntity>(await _salesDB.GetInvoiceDocDTSerialData(DocNumber, i + 1));
                                _serialNumbers           = new List<SerialNumberEntity>();

                                if (invoiceOrderSerial != null)
                                {
                                    foreach (var serial in invoiceOrderSerial)
                                    {
                                        _serialNumber = new SerialNumberEntity();
                                        if (serial.SerialLotType == (int)SerialNumberType.isSerial)
                                        {
                                            if (!string.IsNullOrEmpty(serial.Status))
                                            {
                                                lastStatus = serial.Status.Substring(0, 3);
                                            }
                                        }

                                        currentStatus = string.IsNullOrEmpty(serial.Status) ? string.Empty : serial.Status.Substring(1);
                                        type          = lastStatus.Length > 0 ? Convert.ToInt16(lastStatus.Substring(0, 1)) : 0;

                                        if (lastStatus.Length > 0)
                                        {
                                            lastStatus.Substring(1, 2);

                                            if (ProcessDocDTEntities.ElementAt(i).Qty < 0)
                                            {
                                                typeCheck = (int)SerialTypecheck.Transfer;
                                            }
                                            else
                                            {
                                                typeCheck = (int)SerialTypecheck.Issued;
                                            }

                                            if (type != typeCheck || string.Compare(DocNumber, currentStatus) != 0)
                                            {
                                                _serialNumber.LastDoc = lastStatus.Substring(1, 2);
                                            }
                                        }

                                        _serialNumber.LastStatus    = type;
                                        _serialNumber.LineNumber    = i;
                                        _serialNumber.SerialNumber  = serial.SerialNumber;
                                        _serialNumber.Location      = ProcessDocDTEntities.ElementAt(i).Location;
                                        _serialNumber.Quantity      = serial.Qty;
                                        _serialNumber.Unit          = serial.Unit;
                                        _serialNumber.IsExpiryDateExists = serial.IsExpiryDate;
                                        if (serial.IsExpiryDate)
                                        {
                                            _serialNumber.ExpiryDate = Convert.ToDateTime(serial.ExpiryDate);
                                        }

                                        _serialNumber.SerialLotType        = serial.SerialLotType;
                                        _serialNumber.IsDimensionExists    = serial.IsDimensionExist;
                                        _serialNumber.Dimension            = serial.Dimension;
                                        _serialNumber.BinId                = string.IsNullOrEmpty(serial.BinID) ? 0 : Convert.ToInt64(serial.BinID);
                                        _serialNumber.Bin                  = serial.BinCode;
                                        _serialNumbers.Add(_serialNumber);
                                    }
                                }

                                if (_serialNumbers.Count > 0)
                                {
                                    ProcessDocDTEntities.ElementAt(i).UserDataFromRequisition = _serialNumbers;
                                    ProcessDocDTEntities.ElementAt(i).UserData = _serialNumbers;
                                    ProcessDocDTEntities.ElementAt(i).SerialOrLot      = "Assigned";
                                }
                                else if (ProcessDocDTEntities.ElementAt(i).IsInventorySerial)
                                {
                                    ProcessDocDTEntities.ElementAt(i).SerialOrLot      = "Unassigned";
                                }
                            }
                        }

                        LockDownAfterRecord();

                        IsPosted                                 = true;   // Do not edit any details of charge items
                        IsChangeDocInfoEnabled                   = true;   // Ability to change Document Info like Owner, Customer, Ship & more
                        if (ProcessDocDTEntities.Count > 0)
                        {
                            FocusedGridCell(0, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location));
                        }

                        SetAllowEditing(false);

                        if (isEditingAllowExternally)
                        {
                            LockDownAfterOpen();
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
                SummaryCalculationForFixedQty();
                CalculateSummaryAmount();
                LockDownAfterRecord();

                if (IsPaymentEnabled)
                {
                    FetchPaymentTerms(CustomerName);
                }

                IsSalesCenterEnabled = CommonProperties.PL_oCurrentUser.WSChangeCenter;
                IsLoadingInv = false;

                GetPaymentMethodDetails();
            }
            catch (Exception ex)
            {
                _isDontCalcTotals             = false;
                _isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void EnableDisableBOCostBtn()
        {
            IsProjectEnabled = !IsEnabledRecordButton;
            if (_buyoutItemSelected > 0 && IsEnabledRecordButton == true)
            {
                IsBuyoutCostEnabled = true;
            }
            else
            {
                IsBuyoutCostEnabled = false;
            }
        }

        public async void GetWarehouseDetails(int row)
        {
            if (row < 0)
            {
                return;
            }

            var invCode = ProcessDocDTEntities.ElementAt(row).Number;
            var locCode = ProcessDocDTEntities.ElementAt(row).Location;
            if (string.IsNullOrEmpty(locCode) || string.IsNullOrEmpty(invCode))
            {
                return;
            }

            _getWarehouseDetails = await _commonAccessDB.GetWarehouseDetails(invCode, locCode);

            WarehouseInfo = _getWarehouseDetails != null ? string.Format(SystemVariables.WarehouseInformation,
                                                            ProcessDocDTEntities.ElementAt(row).Location,
                                                            _getWarehouseDetails.Available,
                                                            _getWarehouseDetails.Alloc,
                                                            _getWarehouseDetails.OnHand,
                                                            _getWarehouseDetails.OnOrder,
                                                            _getWarehouseDetails.TransferOrder,
                                                            _getWarehouseDetails.GoodsInTransit) : string.Empty;
        }

        #endregion
        #endregion

        #endregion
    }
}
