/*
 * Loads a stored delivery advice into the view model, and also handles first-time setup and
 * resetting the form. Load runs once: it reads company settings and tax codes, then calls
 * ClearForm(true) to start a blank document. LoadDeliveryAdvice fetches a header and its lines and
 * copies them into bound properties. It moves delivery-cost rows into _deliveryCostList, resolves
 * bins, and rebuilds dimension profiles and serial assignments for each line. ClearForm asks
 * before throwing away unsaved lines, then resets every header field, grid and working list for a
 * new document.
 */
using Microsoft.Practices.ServiceLocation;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Report.CS;
using Palladium.ViewModels.HelperClasses;
using OpenPop.Mime.Header;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Runtime.Serialization;
using System.Threading.Tasks;
using System.Windows;
using Palladium.Entities.AccountsPayable;
using System.Web.UI;
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        #region Methods
        /// <summary>
        /// Fills the form from the delivery advice DocNo: header first, then lines, bins,
        /// dimensions and serial numbers. Any exception in these steps shows an error and clears
        /// the form. The trailing steps run whether or not loading succeeded: IS term, customer
        /// settings, delivery method, totals and tax repair.
        /// </summary>
        async void LoadDeliveryAdvice(string DocNo)
        {
            // Declared outside the try so the delivery method code read from the header is still
            // available after the try/catch, where the delivery method selection is restored.
            string DelMethod = string.Empty;
            try
            {
                ResetDateCombo();

                // Marks the form as posted and sets DontCalcTotals before any field is assigned.
                // Only DontCalcTotals is turned back off in the catch below.
                this.Posted = DontCalcTotals = true;
                OrderDocDAData = await _salesDB.GetOrderDocDA(DocNo);
                bool IsForeign = OrderDocDAData.IsForeign;
                this.DocNumber = OrderDocDAData.OrdDADocID;
                this.TempGuid = OrderDocDAData.OrdDADocID;
                _pODGuid = OrderDocDAData.OrdDADocID;

                // Lowers the earliest selectable date to the document's journal date when that
                // date is older, so the DocDate set next is not below MinDocDate.
                if (OrderDocDAData.JournalDate < MinDocDate)
                {
                    MinDocDate = OrderDocDAData.JournalDate;
                }
                this.DocDate = OrderDocDAData.JournalDate;
                this.RequestedDate = OrderDocDAData.Required;
                this.CustNumber = OrderDocDAData.CustName;
                this.CustInfo = OrderDocDAData.SoldTo;
                this.ShipDescription = OrderDocDAData.ShipTo;
                // Foreign-currency documents show the F-suffixed amounts. Local ones show the base
                // amounts. The same choice is made below for discount, delivery cost and each
                // line's display prices.
                if (!IsForeign)
                {
                    this.SubTotal = OrderDocDAData.SubTotal;
                    this.VAT = OrderDocDAData.VAT;
                    this.Total = OrderDocDAData.Total;
                }
                else
                {
                    this.SubTotal = OrderDocDAData.SubTotalF;
                    this.VAT = OrderDocDAData.VATF;
                    this.Total = OrderDocDAData.TotalF;
                }
                this.SONumber = OrderDocDAData.OrdDocID;
                this.Notes = OrderDocDAData.Notes;
                // A document is treated as open while its header is not cleared. Near the end of
                // the method, a document that is not open has remove, file-remove and adjust
                // disabled.
                this.OpenDA = !OrderDocDAData.IsCleared;
                this.CustCurrencyCode = OrderDocDAData.Currency;
                this.ExchangeRate = OrderDocDAData.Exchange;
                this.DocumentTerms = OrderDocDAData.Term;
                // A null department is stored as 0.
                this.DocumentDepartment = (OrderDocDAData.Dept != null) ? OrderDocDAData.Dept.Value : 0;
                // Optional fields 0 to 11 take the matching entry from their lookup list in
                // FieldDataList. A stored value not in the list yields the default, null for
                // reference types. Fields 12 and 13 are copied from the header as they are.
                this.OptionalField0 = FieldDataList[0].Where(x => x.Equals(OrderDocDAData.Field1)).FirstOrDefault();
                this.OptionalField1 = FieldDataList[1].Where(x => x.Equals(OrderDocDAData.Field2)).FirstOrDefault();
                this.OptionalField2 = FieldDataList[2].Where(x => x.Equals(OrderDocDAData.Field3)).FirstOrDefault();
                this.OptionalField3 = FieldDataList[3].Where(x => x.Equals(OrderDocDAData.Field4)).FirstOrDefault();
                this.OptionalField4 = FieldDataList[4].Where(x => x.Equals(OrderDocDAData.Field5)).FirstOrDefault();
                this.OptionalField5 = FieldDataList[5].Where(x => x.Equals(OrderDocDAData.Field6)).FirstOrDefault();
                this.OptionalField6 = FieldDataList[6].Where(x => x.Equals(OrderDocDAData.Field7)).FirstOrDefault();
                this.OptionalField7 = FieldDataList[7].Where(x => x.Equals(OrderDocDAData.Field8)).FirstOrDefault();
                this.OptionalField8 = FieldDataList[8].Where(x => x.Equals(OrderDocDAData.Field9)).FirstOrDefault();
                this.OptionalField9 = FieldDataList[9].Where(x => x.Equals(OrderDocDAData.Field10)).FirstOrDefault();
                this.OptionalField10 = FieldDataList[10].Where(x => x.Equals(OrderDocDAData.Field11)).FirstOrDefault();
                this.OptionalField11 = FieldDataList[11].Where(x => x.Equals(OrderDocDAData.Field12)).FirstOrDefault();
                this.OptionalField12 = OrderDocDAData.Field13;
                this.OptionalField13 = OrderDocDAData.Field14;
                this.DiscountPerc = OrderDocDAData.DiscPerc;
                this.Discount = !IsForeign ? OrderDocDAData.DiscAmt : OrderDocDAData.DiscAmtF;
                this.OrdFQDocID = !string.IsNullOrEmpty(OrderDocDAData.OrdFQDocID) ? OrderDocDAData.OrdFQDocID : string.Empty;
                this.StatusTypeCode = !string.IsNullOrEmpty(OrderDocDAData.StatusTypeCode) ? OrderDocDAData.StatusTypeCode : string.Empty;
                this.Bookmark = OrderDocDAData.IsBookmark;
                this.AdditionalInfo = OrderDocDAData.AddInfo;
                this.Reference = OrderDocDAData.Reference;
                this.SalesName = !string.IsNullOrEmpty(OrderDocDAData.SalesName) ? OrderDocDAData.SalesName : string.Empty;
                DelMethod = !string.IsNullOrEmpty(OrderDocDAData.DelMethodCode) ? OrderDocDAData.DelMethodCode : string.Empty;
                // Total weight and volumetric weight are loaded only when processing documents are
                // activated in company settings, which Load reads.
                if (this.IsActivateProcessingDoc)
                {
                    this.WeightCL = OrderDocDAData.TotalWeight;
                    this.VolumetricCL = OrderDocDAData.TotalVolWeight;
                }
                this.DeliveryCost = !IsForeign ? OrderDocDAData.DeliveryCost : OrderDocDAData.DeliveryCostF;
                this.StoreNumber = !string.IsNullOrEmpty(OrderDocDAData.StoreNumber) ? OrderDocDAData.StoreNumber : string.Empty;
                this.EDI = !string.IsNullOrEmpty(OrderDocDAData.EDI) ? OrderDocDAData.EDI : string.Empty;
                this.RevAdjust = false;
                this.GetRevisionDetails();
                decimal TotQty = 0;
                var orderDocDADT = await _deliveryAdviceDB.GetOrderDocDADTBin(DocNo);
                OrderDocDADTData = new ObservableCollection<OrderDocDADTEntity>(orderDocDADT);
                // The loop below walks this snapshot by index while delivery-cost rows are removed
                // from OrderDocDADTData, so the loop count stays the original line count.
                var OrderDocDADTDataCopy = new ObservableCollection<OrderDocDADTEntity>(OrderDocDADTData);
                if (OrderDocDADTDataCopy != null && OrderDocDADTDataCopy.Count > 0)
                {
                    for (var i = 0; i < OrderDocDADTDataCopy.Count; i++)
                    {
                        // Delivery-cost lines are not shown as stock lines. They become entries in
                        // _deliveryCostList instead. The local-currency entry takes PriceEaInc as
                        // its cost, and the foreign entry takes PriceEaExcF.
                        if (OrderDocDADTDataCopy[i].IsDelCost == true)
                        {
                            if (!IsForeign)
                            {
                                _deliveryCostList.Add(new DeliveryCostsEntity()
                                {
                                    PartNumber = OrderDocDADTDataCopy[i].PartNumber,
                                    Location = OrderDocDADTDataCopy[i].Location,
                                    PartDescription = OrderDocDADTDataCopy[i].PartDesc,
                                    Unit = OrderDocDADTDataCopy[i].Unit,
                                    StockUnit = OrderDocDADTDataCopy[i].StockUnit,
                                    DeliveryCost = OrderDocDADTDataCopy[i].PriceEaInc,
                                    TaxCode = OrderDocDADTDataCopy[i].TaxCode,
                                    Type = OrderDocDADTDataCopy[i].Type,
                                    BillingMethod = OrderDocDADTDataCopy[i].BillingMethod
                                });

                            }
                            else
                            {
                                _deliveryCostList.Add(new DeliveryCostsEntity()
                                {
                                    PartNumber = OrderDocDADTDataCopy[i].PartNumber,
                                    Location = OrderDocDADTDataCopy[i].Location,
                                    PartDescription = OrderDocDADTDataCopy[i].PartDesc,
                                    Unit = OrderDocDADTDataCopy[i].Unit,
                                    StockUnit = OrderDocDADTDataCopy[i].StockUnit,
                                    DeliveryCost = OrderDocDADTDataCopy[i].PriceEaExcF,
                                    TaxCode = OrderDocDADTDataCopy[i].TaxCode,
                                    Type = OrderDocDADTDataCopy[i].Type,
                                    BillingMethod = OrderDocDADTDataCopy[i].BillingMethod
                                });
                            }
                            OrderDocDADTData.RemoveAt(OrderDocDADTData.Count - 1);
                            continue;
                        }
                        else
                        {
                            // TotQty adds up only non-delivery-cost lines. For example, lines of 3
                            // and 2 units plus one delivery-cost line give a TotalQty of 5.
                            TotQty += OrderDocDADTDataCopy[i].Qty;
                            OrderDocDADTData[i].DisplayEaIncPrice = !IsForeign ? OrderDocDADTDataCopy[i].PriceEaInc : OrderDocDADTDataCopy[i].EaIncTaxF;
                            OrderDocDADTData[i].DisplayLineTaxAmt = !IsForeign ? OrderDocDADTDataCopy[i].LineTaxAmt : OrderDocDADTDataCopy[i].LineTaxAmtF;
                            OrderDocDADTData[i].DisplayLineTot = !IsForeign ? OrderDocDADTDataCopy[i].LineTotInc : OrderDocDADTDataCopy[i].TotIncTaxF;
                            // Sets _isTaxCodeChanged the first time a line has no stored tax
                            // object while tax codes are set up. Once set, later lines do not
                            // touch it.
                            if (!TaxCodes.TaxNotSetup && string.IsNullOrEmpty(Convert.ToString(OrderDocDADTDataCopy[i].TaxObj)) && !_isTaxCodeChanged)
                            {
                                _isTaxCodeChanged = true;
                            }
                            // Tax stays a plain object when the line has no stored tax object,
                            // when deserialization fails, or when an earlier line already hit the
                            // cast error.
                            object Tax = new object();
                            if (!_isDeserializeExceptionForDocConversion && OrderDocDADTDataCopy[i].TaxObj != null)
                            {
                                try
                                {
                                    Tax = modTxFunctions.TaxObjectDeserialize(OrderDocDADTDataCopy[i].TaxObj);
                                }
                                catch (SerializationException ex) { }
                                catch (Exception ex)
                                {
                                    // Only a failure whose message equals CastInt32ToStringError
                                    // sets _isDeserializeExceptionForDocConversion. This skips
                                    // deserialization for the remaining lines and triggers
                                    // ReCalcuateTaxObject after loading.
                                    if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                    {
                                        _isDeserializeExceptionForDocConversion = true;
                                    }
                                }
                            }

                            OrderDocDADTData[i].TaxObject = Tax;
                            OrderDocDADTData[i].IsInvSerialType = OrderDocDADTData[i].IsInvSerialType ? OrderDocDADTData[i].IsInvSerialType : false;
                            var value = OrderDocDADTData[i].TransactionFieldID;
                            OrderDocDADTData[i].TransactionFieldID = OrderDocDADTData[i].TransactionFieldID;
                            OrderDocDADTData[i].BinLocation = OrderDocDADTDataCopy[i].BinCode;
                            // A comma in BinCode means several bins. The grid then shows
                            // "<Multiple>", while BinLocation keeps the full comma-separated text.
                            if (OrderDocDADTData[i].BinCode.Contains(","))
                                OrderDocDADTData[i].BinCode = "<Multiple>";
                            else
                                OrderDocDADTData[i].BinCode = OrderDocDADTDataCopy[i].BinCode;
                            // A null or blank BinId becomes an empty string. Otherwise the loaded
                            // BinId is kept.
                            if (OrderDocDADTData[i].BinId != null && !string.IsNullOrWhiteSpace((string)OrderDocDADTData[i].BinId))
                                OrderDocDADTData[i].BinId = OrderDocDADTDataCopy[i].BinId;
                            else
                                OrderDocDADTData[i].BinId = string.Empty;
                            // RowId, OldQty and OldLocation keep the loaded line number, quantity
                            // and location, so the loaded values stay available after the line is
                            // edited.
                            OrderDocDADTData[i].RowId = OrderDocDADTDataCopy[i].LineNo;
                            OrderDocDADTData[i].OldQty = OrderDocDADTDataCopy[i].Qty;
                            OrderDocDADTData[i].OldLocation = OrderDocDADTDataCopy[i].Location;
                        }
                    }
                }

                // For every line whose Type is not 1, picks the bin from _listInvBinExt by part
                // and location. A stocking bin is preferred, then the default bin. With neither,
                // the bin fields are emptied and BinId is set to 0. For example, a part with a
                // default bin and no stocking bin gets the default bin's code and id.
                for (int i = 0; i < OrderDocDADTData.Count; i++)
                {
                    var index = -1;
                    if (OrderDocDADTData[i].Type != 1)
                    {
                        index = _listInvBinExt.FindIndex(x => x.PartNumber == OrderDocDADTData[i].PartNumber && x.LocName == OrderDocDADTData[i].Location && x.StockingBin == true);
                        if (index < 0)
                            index = _listInvBinExt.FindIndex(x => x.PartNumber == OrderDocDADTData[i].PartNumber && x.LocName == OrderDocDADTData[i].Location && x.IsDefault == true);
                        if (index > -1)
                        {
                            OrderDocDADTData[i].BinLocation = _listInvBinExt[index].BinCode;
                            OrderDocDADTData[i].BinCode = _listInvBinExt[index].BinCode;
                            OrderDocDADTData[i].BinId = _listInvBinExt[index].BinId;
                        }
                        else
                        {
                            OrderDocDADTData[i].BinLocation = string.Empty;
                            OrderDocDADTData[i].BinCode = string.Empty;
                            OrderDocDADTData[i].BinId = 0;
                        }
                    }
                }

                // Existing dimension profiles are cleared first so profiles from a previously
                // loaded document do not remain.
                if (DimensionsList != null && DimensionsList.Count > 0)
                {
                    DimensionsList.Clear();
                }
                if (OrderDocDADTDataCopy != null && OrderDocDADTDataCopy.Count > 0)
                {
                    // Dimension rows for the whole document are fetched once and grouped per line
                    // by DocLineNo, which is matched against the line's LineNo.
                    var dimensionList = new ObservableCollection<InvoiceDocDimensionsEntity>(await _salesDB.GetDimensionList(DocNo));
                    for (var i = 0; i < OrderDocDADTDataCopy.Count; i++)
                    {
                        var docLineDimensionList = new ObservableCollection<InvoiceDocDimensionsEntity>(dimensionList.Where(x => x.DocLineNo == OrderDocDADTDataCopy[i].LineNo).ToList());
                        if (docLineDimensionList != null && docLineDimensionList.Count > 0)
                        {
                            // Each line that has dimension rows gets a new Dimensionguid. The
                            // LineDimensionProfileEntity is keyed by this guid and holds one
                            // DimensionsEntity per dimension row.
                            OrderDocDADTDataCopy[i].Dimensionguid = Guid.NewGuid();
                            LineDimensionProfileEntity LineDimension = new LineDimensionProfileEntity();
                            LineDimension.DocGUID = OrderDocDADTDataCopy[i].Dimensionguid;
                            foreach (var item in docLineDimensionList)
                            {
                                DimensionsEntity Dimension = new DimensionsEntity();
                                Dimension.LineNo = item.DimLineNo;
                                Dimension.ColNo = item.DimColNo;
                                Dimension.Value = item.Value;
                                Dimension.ColHeading = item.DimColHeading;
                                Dimension.Visible = item.IsVisible;
                                Dimension.AllowEditing = item.IsAllowEditing;
                                LineDimension.ProfileItems.Add(Dimension);
                            }
                            DimensionsList.Add(LineDimension);
                        }
                    }
                }
                if (OrderDocDADTDataCopy != null && OrderDocDADTDataCopy.Count > 0)
                {
                    for (var i = 0; i < OrderDocDADTDataCopy.Count; i++)
                    {
                        if (OrderDocDADTDataCopy[i].IsInvSerialType == true)
                        {
                            // Serial and lot rows are fetched per line, using i + 1 as the line
                            // number (the loop index plus one). SerialNumbersEntities is rebuilt
                            // for each serial-type line, so it ends up holding the last such
                            // line's entries.
                            var TempSerialAdjustData = new ObservableCollection<OrderDocDTSerialEntity>(await _salesDB.GetOrderDocDTSerialDataForLoadDocConversion(DocNo, i + 1));
                            this.SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();

                            if (TempSerialAdjustData != null && TempSerialAdjustData.Count > 0)
                            {
                                for (var j = 0; j < TempSerialAdjustData.Count; j++)
                                {
                                    var SerialNumberEntities = new SerialNumberEntity();
                                    // For serial rows of SerialLotType 0 with a non-empty NewType,
                                    // the first character is parsed as LastStatus. NewType must
                                    // have at least three characters and start with a digit;
                                    // otherwise Substring or ToInt32 throws and the outer catch
                                    // clears the form.
                                    if ((TempSerialAdjustData[j].SerialLotType == 0) && (TempSerialAdjustData[j].NewType.Length > 0))
                                    {
                                        string ArtsType = TempSerialAdjustData[j].NewType.Substring(0, 3);
                                        string DocSubstring = TempSerialAdjustData[j].NewType.Substring(1);
                                        int LastStatus = Convert.ToInt32(ArtsType.Substring(0, 1));
                                        if (ArtsType.Length > 0)
                                        {
                                            ArtsType.Substring(1, 2);
                                            int ArtsNone = 0;
                                            ArtsNone = (int)modARTS.ArtsStatus.ArtsNone;

                                            // LastDoc takes characters 1 and 2 of NewType when the
                                            // status is not ArtsNone, or when the rest of NewType
                                            // after the first character differs from DocNo.
                                            if ((LastStatus != ArtsNone) || (string.Compare(DocNo, DocSubstring) != 0))
                                            {
                                                SerialNumberEntities.LastDoc = ArtsType.Substring(1, 2);
                                            }

                                        }
                                        SerialNumberEntities.LastStatus = LastStatus;
                                    }
                                    // LineNumber stores the zero-based loop index i, while the
                                    // fetch above used i + 1.
                                    SerialNumberEntities.LineNumber = i;
                                    SerialNumberEntities.SerialNumber = TempSerialAdjustData[j].SerialNumber;
                                    SerialNumberEntities.Location = OrderDocDADTDataCopy[i].Location;
                                    SerialNumberEntities.Quantity = TempSerialAdjustData[j].Qty;
                                    SerialNumberEntities.Unit = TempSerialAdjustData[j].Unit;
                                    SerialNumberEntities.IsExpiryDateExists = TempSerialAdjustData[j].IsExpiryDate;
                                    if (TempSerialAdjustData[j].IsExpiryDate == true)
                                    {
                                        if (TempSerialAdjustData[j].ExpiryDate != null)
                                        {
                                            SerialNumberEntities.ExpiryDate = TempSerialAdjustData[j].ExpiryDate.Value;
                                        }
                                    }
                                    SerialNumberEntities.SerialLotType = TempSerialAdjustData[j].SerialLotType;
                                    SerialNumberEntities.IsDimensionExists = TempSerialAdjustData[j].IsDimensionExist;
                                    SerialNumberEntities.Dimension = TempSerialAdjustData[j].Dimension;
                                    // A null BinID is stored as 0.
                                    SerialNumberEntities.BinId = TempSerialAdjustData[j].BinID != null ? TempSerialAdjustData[j].BinID : 0;
                                    SerialNumberEntities.Bin = TempSerialAdjustData[j].BinCode;
                                    this.SerialNumbersEntities.Add(SerialNumberEntities);
                                }
                                if (this.SerialNumbersEntities.Count > 0)
                                {
                                    // The line's serial entries are attached as UserData, and the
                                    // line is labelled "Assigned". _isSerialNumberAssigned records
                                    // that at least one line has serials.
                                    this.OrderDocDADTData[i].UserData = this.SerialNumbersEntities.ToList();
                                    this.OrderDocDADTData[i].SerialOrLot = "Assigned";
                                    _isSerialNumberAssigned = true;
                                }
                                else if (OrderDocDADTData[i].IsInvSerialType == true)
                                {
                                    OrderDocDADTData[i].SerialOrLot = "Unassigned";
                                }
                            }
                        }
                    }
                }
                this.TotalQty = TotQty;
                // Once all values are in place, the form is locked down as a recorded document.
                this.LockDownAfterRecord();
                if (!this.OpenDA)
                {
                    this.IsRemoveEnable = this.IsFileRemovedEnable = this.IsAdjustEnable = false;
                }
            }
            catch (Exception ex)
            {
                // A failed load turns totals calculation back on, shows the error, and starts a
                // blank form.
                this.DontCalcTotals = false;
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);

            }
            bool flag = await IsISTermSelected();
            this.IsISTerm = flag;
            await RetrieveCustomerSettings();
            // The saved delivery method is selected only if it is in the customer's list. An
            // unknown code selects an empty string.
            if (IsDeliveryMethodVisible && DeliveryMethodList != null && DeliveryMethodList.Count > 0)
                SelectedDeliveryMethod = DeliveryMethodList.Contains(DelMethod) ? DelMethod : string.Empty;
            CalcTotals(false);
            // Runs only when tax deserialization hit the cast error and lines remain, so that the
            // lines' tax objects are rebuilt.
            if (_isDeserializeExceptionForDocConversion && OrderDocDADTData != null && OrderDocDADTData.Count > 0)
            {
                ReCalcuateTaxObject();
            }
            
        }

        /// <summary>
        /// One-time setup. It sets the date picker range and menu captions, loads numbering, tax
        /// codes, delivery methods, optional field names and company options, then starts a blank
        /// document with ClearForm(true). Errors from the awaited setup steps are shown in a dialog
        /// and stop the remaining setup.
        /// </summary>
        public async void Load()
        {
            this.GetRevisionDetails();
            // The picker range runs from one month before the session date to the end of the
            // current year.
            this.PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
            this.PickerEndDate = mSysVariables.dteCurrentYearEnds;
            // A record name starting with "R" gets "_ " prefixed to the menu text. Other names are
            // used as they are.
            this.FileRecordMenuText = SystemVariables.PL_NameRecord.StartsWith("R") ? "_ " + SystemVariables.PL_NameRecord + " Document" : SystemVariables.PL_NameRecord + " Document";
            this.NavPreviousMenuText = "_Previous Document (" + SystemVariables.PL_NameCustomer + ")";
            this.NavNextMenuText = "_Next Document (" + SystemVariables.PL_NameCustomer + ")";
            IsFileFormsSetupEnabled = CommonProperties.PL_oCurrentUser.CompanySetup;
            try
            {
                NextDANumber = await _deliveryAdviceDB.GetDeliveryAdviceNumber();
                // GetConnection runs before clTaxCodes is built because the tax codes take the
                // connection by reference.
                GetConnection();
                TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.ArTax, ref connect);
                await PopulateCustomerDeliveryMethods();
                IEnumerable<OptFieldsEntity> OptFields = await _commonAccessDB.GetOptionalFieldNames();
                OptionalFieldsNames = new ObservableCollection<OptFieldsEntity>(OptFields);
                CheckForOptionalFields();
                _defaultSalesPersons = await _deliveryAdviceDB.GetCompanyInformation();

                // The company information record supplies the auto-print, clear-documents,
                // project, price visibility, processing-document and delivery-date settings that
                // the rest of the form reads.
                var flag = _defaultSalesPersons.ARAutoPrintInv;
                IsAutoPrintInv = flag;
                IsARClearDocs = _defaultSalesPersons.ARClearDocs;
                IsAutoProjects = _defaultSalesPersons.ProjDelAdvice;
                IsShowPricesDAProcess = _defaultSalesPersons.ARShowPricesDAProcess;
                IsShowPricesDAPrint = _defaultSalesPersons.ARShowPricesDAPrint;
                IsActivateProcessingDoc = _defaultSalesPersons.ActivateProcessingDocument;
                IsCustStockCodes = _defaultSalesPersons.IsCustStockCodes;
                IsDeliveryAdvice = _defaultSalesPersons.IsDeliveryAdvice;
                ConfirmDeliveryDateOnSaleDocumentRequired = (ARConfirmDeliveryDateOnSaleEnum)_defaultSalesPersons.ConfirmDeliveryDateOnSaleDocumentRequired;
                int slType = await _deliveryAdviceDB.GetSerialLotTypes();
                // When GetSerialLotTypes returns 0, the serial/lot type column is hidden. Any
                // other value leaves its visibility unchanged.
                if (slType == 0)
                {
                    IsSerialLotTypeVisible = false;
                }
                // When prices are shown during processing, the tax code, tax, discount and price
                // columns are made visible. When they are not, the whole panel is hidden instead.
                if (IsShowPricesDAProcess)
                {
                    this.IsTaxCodeVisible = this.IsTaxVisible = this.IsDiscountVisible = this.IsPriceVisible = IsShowPricesDAProcess;

                    
                }
                else
                {
                    this.IsPanelVisible = false;
                }

                bool NegativesAllowed = await _commonAccessDB.GetNegativeInv();
                _isAllowNegInv = NegativesAllowed;

                this.NoOfSalesCopy = mSysVariables.PL_UserSettings.NoSalesCopies;
                // Forced clear, so no confirmation is asked and the form starts as a new document.
                await this.ClearForm(true);
                // Weight and volumetric controls stay enabled only when processing documents are
                // activated.
                if (!this.IsActivateProcessingDoc)
                    this.IsVolumetricEnabled = this.IsWeightEnabled = this.IsWeightBtnEnabled =  false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        /// <summary>
        /// Resets _lstPartNumbers to a list holding one blank entry, with empty strings and zero
        /// weights.
        /// </summary>
        public void LoadTimeSettings()
        {
            _lstPartNumbers = new List<ItemWeightListEntity>();
            var itemweightList = new ItemWeightListEntity();
            itemweightList.PartNumber = string.Empty;
            itemweightList.PartDescription = string.Empty;
            itemweightList.Weight = 0;
            itemweightList.Volumetric = 0;
            itemweightList.Unit = string.Empty;
            _lstPartNumbers.Add(itemweightList);
        }

        /// <summary>
        /// Resets the form for a new document and returns true. When the document is not posted and
        /// ForceClear is false, the user is asked to confirm discarding. Answering No returns false
        /// and leaves everything unchanged. ForceClear true, or a posted document, skips the
        /// question.
        /// </summary>
        public async System.Threading.Tasks.Task<bool> ClearForm(bool ForceClear)
        {
            if (this.Posted == false && ForceClear == false)
            {
                // The question is asked once, at the first line that has a part number. A grid
                // with only empty lines is cleared without asking.
                for (int i = 0; i < OrderDocDADTData.Count; i++)
                {
                    if (!string.IsNullOrEmpty(OrderDocDADTData.ElementAt(i).PartNumber))
                    {
                        System.Windows.Forms.DialogResult result = System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2);
                        if (result == System.Windows.Forms.DialogResult.No)
                            return false;
                        break;
                    }
                }
            }

            try
            {
                var context = await _companyOptionsdb.GetAllFormNumbers();
                // NextDANumber comes from the first form-numbers record's DANumber. With no
                // records it becomes 0. A failed lookup shows an error and the reset continues.
                this.NextDANumber = (context != null && context.Count() > 0) ? context.ToList().First().DANumber : 0;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            this.RecordInProgress = false;
            this._recordTag = string.Empty;
            this.StoreNumber = string.Empty;
            this.EDI = string.Empty;
            this.Posted = false;
            this.IsISTerm = false;
            this.Adjusting = false;
            this.DontCalcTotals = false;
            this.AdditionalInfo = this.Reference = string.Empty;
            this.SONumber = string.Empty;
            this.IsChkPrintChecked = true;            
            this.IsAddInfoReadOnly = this.IsReferenceReadOnly = false;
            this.IsChkPrintEnable = true;
            // All amounts and weights go to 0, while ExchangeRate goes to 1 and DocumentDepartment
            // to 1.
            this.DiscountPerc = this.Discount = this.DiscountVAT = this.SubTotal = this.VAT = this.Total = this.WeightCL = VolumetricCL = 0;
            this.ExchangeRate = 1;
            this.OrdFQDocID = this.StatusTypeCode = this.SalesName = this.DocumentTerms = string.Empty;
            DocumentDepartment = 1;
            this.OpenDA = this.Bookmark = this.CancellBackOrder = false;
            CreditHold = true;
            _isTaxCodeChanged = false;
            ResetDateCombo();
            MinDocDate = mSysVariables.dteEarliestAllowed;
            MaxDocDate = mSysVariables.dteMaximumAllowed;
            // Both the document date and the requested date restart at the session date, within
            // the system's earliest and maximum allowed dates.
            DocDate = mSysVariables.dteSessionDate;
            RequestedDate = mSysVariables.dteSessionDate;
            this.Notes = this.ShipDescription = string.Empty;
            this.IsDocDateEnable = true;
            this.IsRequestedEnabled = true;
            this.IsNotesReadOnly = false;
            this.IsRecordEnable = true;
            this.IsConvertEnable = true;
            this.IsFileRemovedEnable = this.IsRemoveEnable = this.IsAdjustEnable = false;
            this.CustCurrencyCode = CustNumber = string.Empty;
            this.DeliveryMethod = mEnums.PL_DelMethod.NoDelivery;
            this.PartialBackorders = mEnums.PL_ARPartialBackorders.DontAllowPartials;
            this.CustInfo = this.TaxCode = string.Empty;
            // The line grid restarts with a single empty line. This is the line the discard check
            // above looks at on the next call.
            this.OrderDocDADTData = new ObservableCollection<OrderDocDADTEntity>();
            this.OrderDocDADTData.Add(new OrderDocDADTEntity());
            SetAllowEditing(false);
            this.IsNavNextCustomerEnabled = this.IsProjectEnabled = this.IsNavPreviousCustomerEnabled = false;
            // The document number shown is taken from GetNextDocNumber(0).
            DocNumber = GetNextDocNumber(0);
            this.IsFieldEnabled = true;
            SelectedDeliveryMethod = null;
            try
            {
                var dimQry = await _deliveryAdviceDB.GetDimensionProfilesCount();
                Convert.ToInt32(dimQry);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            if (DimensionsList != null)
            {
                DimensionsList.Clear();
            }
            _lstPartNumbers?.Clear();
            _serialNumbersAdjusts = new SerialNumberAdjustEntity();
            _serialNumbersAdjustEntities = new List<SerialNumberAdjustEntity>();
            // The bin working lists are emptied, so the bin lookups in LoadDeliveryAdvice find
            // nothing until they are refilled.
            _listInvBinExt.Clear();
            _listInvBinExtRowId.Clear();
            _listInvBinExtTemp.Clear();
            // New guids replace TempGuid and _pODGuid, so a blank document does not share them
            // with the previously loaded one, which used its document id.
            this.TempGuid = Guid.NewGuid().ToString();
            _pODGuid = Guid.NewGuid().ToString();
            FileCount = 0;
            PODFileCount = 0;
            // Optional field autocomplete is reloaded as the last step before returning true.
            await LoadOptionalFieldsAutoComplete();

            // Reset the authorize tracking list
            _authorizeTrackingList = new List<AuthorizeTrackingEntity>();

            return true;
        }
        #endregion
    }
}
