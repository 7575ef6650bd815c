/*
 * Loads one or several DA documents from _salesDB into this invoice view model so they can be
 * converted into a sales invoice. A load method fetches the header and its line rows, then passes
 * the header to FillGetOrderDocDAData and each row to FillGetOrderDocDADTEntities, which either
 * add a row to SalesEntities or record it in _deliveryCostList. Serial numbers and dimension
 * profiles are then attached by async void helpers that run without being awaited. After that come
 * customer settings, terms, the exchange rate, a per-line recalculation through GridAfterEdit,
 * lock-down and the next document number. The header fill must come first: it sets
 * _isForeignLoadDA, which picks the currency columns every line uses, and it keeps _termLoadDA and
 * _delMethodLoadDA until the customer's terms and delivery methods are loaded. IsISTermSelected
 * and IsCustTerm handle terms of the SameAsInvoice type.
 */
#region included namespaces
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.DataAccess;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.Inventory;
using Palladium.ViewModels.HelperClasses;
using Palladium.Model;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.PivotGrid;
using GalaSoft.MvvmLight.Messaging;
using System.Windows.Threading;
using System.Threading.Tasks;
using static Palladium.ViewModels.HelperClasses.CommonProperties;
#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Copies the DA header into the view model's bound properties. It also sets the fields
        /// _isForeignLoadDA, _termLoadDA and _delMethodLoadDA, which the line fill and the later
        /// load steps read.
        /// </summary>
        private void FillGetOrderDocDAData(OrderDocDAEntity orderDocDAEntity)
        {
            // Must be set before any line is filled, because FillGetOrderDocDADTEntities reads it
            // to choose between home and foreign (F-suffixed) amounts.
            _isForeignLoadDA = orderDocDAEntity.IsForeign;

            try
            {
                // If this assignment throws, the catch widens the allowed date range to include
                // the DA's date and assigns it again.
                RequiredDatePicker = orderDocDAEntity.Required;
            }
            catch (Exception)
            {
                // MaxRequiredDate is only ever raised here. MinRequiredDate is set to the DA's
                // date unconditionally. If the second assignment also throws, the exception
                // reaches the caller's catch.
                if (MaxRequiredDate < orderDocDAEntity.Required)
                {
                    MaxRequiredDate = orderDocDAEntity.Required;
                }

                MinRequiredDate = orderDocDAEntity.Required;
                RequiredDatePicker = orderDocDAEntity.Required;
            }

            CustName = orderDocDAEntity.CustName;
            CustDesc = orderDocDAEntity.SoldTo;
            ShipDescription = orderDocDAEntity.ShipTo;

            // Foreign documents show the F-suffixed totals. Discount and DeliveryCost below follow
            // the same flag.
            if (!_isForeignLoadDA)
            {
                SubTotal = orderDocDAEntity.SubTotal;
                VAT = orderDocDAEntity.VAT;
                Total = orderDocDAEntity.Total;
            }
            else
            {
                SubTotal = orderDocDAEntity.SubTotalF;
                VAT = orderDocDAEntity.VATF;
                Total = orderDocDAEntity.TotalF;
            }

            Notes = orderDocDAEntity.Notes;
            ExchangeValue = orderDocDAEntity.Exchange;
            // Kept in a field rather than applied now; the load methods match it against TermsList
            // only after RetrieveCustomerSettings has run.
            _termLoadDA = orderDocDAEntity.Term;

            if (orderDocDAEntity.Dept != null)
            {
                // Starts at index 1, so entry 0 is chosen only when the DA has no department.
                for (int i = 1; i < DepartmentList.Count; i++)
                {
                    // The first four characters of each entry are parsed as the department ID. An
                    // entry shorter than four characters, or one whose first four characters are
                    // not a number, throws and ends the load with the caller's error dialog.
                    int depId = Convert.ToInt32(DepartmentList[i].Substring(0, 4));
                    if (depId == orderDocDAEntity.Dept)
                    {
                        // The loop does not break, so the last matching entry wins. If no entry
                        // matches, SelectedDepartment keeps its previous value.
                        SelectedDepartment = DepartmentList[i].ToString();
                    }
                }
            }
            else
            {
                SelectedDepartment = DepartmentList[0];
            }

            // Each of the twelve list-backed fields takes the first list entry that contains the
            // stored value as a substring. A stored "12" would therefore match an entry "120" if
            // that entry comes first. A null stored value, or no match, gives null.
            OptionalField0 = FieldDataList[0].Where(x => orderDocDAEntity.Field1 != null && x.Contains(orderDocDAEntity.Field1)).FirstOrDefault();
            OptionalField1 = FieldDataList[1].Where(x => orderDocDAEntity.Field2 != null && x.Contains(orderDocDAEntity.Field2)).FirstOrDefault();
            OptionalField2 = FieldDataList[2].Where(x => orderDocDAEntity.Field3 != null && x.Contains(orderDocDAEntity.Field3)).FirstOrDefault();
            OptionalField3 = FieldDataList[3].Where(x => orderDocDAEntity.Field4 != null && x.Contains(orderDocDAEntity.Field4)).FirstOrDefault();
            OptionalField4 = FieldDataList[4].Where(x => orderDocDAEntity.Field5 != null && x.Contains(orderDocDAEntity.Field5)).FirstOrDefault();
            OptionalField5 = FieldDataList[5].Where(x => orderDocDAEntity.Field6 != null && x.Contains(orderDocDAEntity.Field6)).FirstOrDefault();
            OptionalField6 = FieldDataList[6].Where(x => orderDocDAEntity.Field7 != null && x.Contains(orderDocDAEntity.Field7)).FirstOrDefault();
            OptionalField7 = FieldDataList[7].Where(x => orderDocDAEntity.Field8 != null && x.Contains(orderDocDAEntity.Field8)).FirstOrDefault();
            OptionalField8 = FieldDataList[8].Where(x => orderDocDAEntity.Field9 != null && x.Contains(orderDocDAEntity.Field9)).FirstOrDefault();
            OptionalField9 = FieldDataList[9].Where(x => orderDocDAEntity.Field10 != null && x.Contains(orderDocDAEntity.Field10)).FirstOrDefault();
            OptionalField10 = FieldDataList[10].Where(x => orderDocDAEntity.Field11 != null && x.Contains(orderDocDAEntity.Field11)).FirstOrDefault();
            OptionalField11 = FieldDataList[11].Where(x => orderDocDAEntity.Field12 != null && x.Contains(orderDocDAEntity.Field12)).FirstOrDefault();
            // Fields 13 and 14 are free values copied as they are, with no list lookup.
            OptionalField12 = orderDocDAEntity.Field13;
            OptionalField13 = orderDocDAEntity.Field14;
            DiscountPercent = orderDocDAEntity.DiscPerc;
            Discount = (!_isForeignLoadDA) ? orderDocDAEntity.DiscAmt : orderDocDAEntity.DiscAmtF;
            SalesFQDocNumber = (!string.IsNullOrEmpty(orderDocDAEntity.OrdFQDocID)) ? orderDocDAEntity.OrdFQDocID : string.Empty;
            // Uses the same substring match against StatusTypeList. An empty code gives an empty
            // string rather than null, and so does the salesperson lookup below.
            SelectedStatusType = (!string.IsNullOrEmpty(orderDocDAEntity.StatusTypeCode)) ? StatusTypeList.Where(x => x.Contains(orderDocDAEntity.StatusTypeCode.ToString())).FirstOrDefault() : string.Empty;
            IsBookmarkChecked = orderDocDAEntity.IsBookmark;
            AdditionalInfo = orderDocDAEntity.AddInfo;
            Reference = orderDocDAEntity.Reference;
            SelectedSalesPerson = (!string.IsNullOrEmpty(orderDocDAEntity.SalesName)) ? SalesPersonsList.Where(x => x.Contains(orderDocDAEntity.SalesName)).FirstOrDefault() : string.Empty;
            // Kept for GetNextDocNumberAndPaymentTerm, which the load methods call only after the
            // customer's delivery methods are available.
            _delMethodLoadDA = (!string.IsNullOrEmpty(orderDocDAEntity.DelMethodCode)) ? orderDocDAEntity.DelMethodCode : string.Empty;
            DeliveryCost = (!_isForeignLoadDA) ? orderDocDAEntity.DeliveryCost : orderDocDAEntity.DeliveryCostF;

            // The store is matched by exact LocationName. If anything here throws, the exception
            // is swallowed and DeliveryLocationSelected keeps its earlier value.
            try
            {
                if (!string.IsNullOrEmpty(orderDocDAEntity.StoreNumber))
                {
                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == orderDocDAEntity.StoreNumber).FirstOrDefault();
                }
                else
                {
                    DeliveryLocationSelected = null;
                }
            }
            catch
            {
            }

            if (orderDocDAEntity.EDI != null)
            {
                EDI = orderDocDAEntity.EDI;
            }
            else
            {
                EDI = string.Empty;
            }
        }

        /// <summary>
        /// Turns one DA line row into either a delivery-cost entry or a new row at the end of
        /// SalesEntities. Amounts come from home or foreign columns according to _isForeignLoadDA,
        /// so FillGetOrderDocDAData must run first. The index argument is overwritten before it is
        /// read.
        /// </summary>
        private void FillGetOrderDocDADTEntities(OrderDocDADTEntity orderDocDADTEntities, bool isMultipleConversion, int index)
        {
            try
            {
                // Delivery-cost rows never become grid lines; they only go into _deliveryCostList,
                // marked as included, with the price in the document's currency.
                if (orderDocDADTEntities.IsDelCost)
                {
                    if (!_isForeignLoadDA)
                    {
                        _deliveryCostList.Add(new DeliveryCostsEntity()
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
                        _deliveryCostList.Add(new DeliveryCostsEntity()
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
                    // Defaults to a bare object. A line keeps it when deserialization is skipped
                    // or fails with an exception other than a SerializationException; a
                    // SerializationException gives null instead.
                    object taxObject = new object();

                    if (!_isDeserializeExceptionForLoadDA && orderDocDADTEntities.TaxObj != null)
                    {
                        try
                        {
                            taxObject = modTxFunctions.TaxObjectDeserialize(orderDocDADTEntities.TaxObj);
                        }
                        catch (System.Runtime.Serialization.SerializationException)
                        {
                            taxObject = null;
                        }
                        catch (Exception ex)
                        {
                            // Once set, this field makes later calls skip deserialization, so
                            // their lines keep the bare object.
                            if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                            {
                                _isDeserializeExceptionForLoadDA = true;
                            }
                        }
                    }

                    // The new row is appended and then read back by position, so index is set to
                    // the row's position in SalesEntities.
                    SalesEntity line = new SalesEntity();
                    SalesEntities.Add(line);
                    line = new SalesEntity();
                    // Set current line to match the currently added line.
                    index = SalesEntities.Count - 1;
                    // index now holds the new row's position, so the caller's index has no effect.
                    // GetLineMarginPercentage below is given this position.
                    line = SalesEntities[index];
                    line.LineNumber = orderDocDADTEntities.LineNo;
                    line.Number = orderDocDADTEntities.PartNumber;
                    line.Location = orderDocDADTEntities.Location;
                    line.Description = orderDocDADTEntities.PartDesc;
                    // Qty takes the remaining quantity, while StockQty and RemainOnSO both take
                    // the remaining stock quantity. OrigSOQtyStock keeps the full stock quantity:
                    // StockQty 10 with StockQtyRemain 6 gives StockQty 6, RemainOnSO 6 and
                    // OrigSOQtyStock 10.
                    line.Qty = orderDocDADTEntities.QtyRemaining;
                    line.Unit = orderDocDADTEntities.Unit;
                    line.StockQty = orderDocDADTEntities.StockQtyRemain;
                    line.OrigSOQtyStock = orderDocDADTEntities.StockQty;
                    line.RemainOnSO = orderDocDADTEntities.StockQtyRemain;
                    line.StockUnit = orderDocDADTEntities.StockUnit;
                    line.Type = orderDocDADTEntities.Type;
                    // Price, Tax, Amount and Discount read the tax-inclusive F-suffixed columns
                    // when the header was foreign.
                    line.Price = (!_isForeignLoadDA) ? orderDocDADTEntities.PriceEaInc : orderDocDADTEntities.EaIncTaxF;
                    line.TaxCode = (!string.IsNullOrEmpty(orderDocDADTEntities.TaxCode)) ? orderDocDADTEntities.TaxCode : string.Empty;
                    line.Tax = (!_isForeignLoadDA) ? orderDocDADTEntities.LineTaxAmt : orderDocDADTEntities.LineTaxAmtF;
                    line.Amount = (!_isForeignLoadDA) ? orderDocDADTEntities.LineTotInc : orderDocDADTEntities.TotIncTaxF;
                    line.TaxObject = taxObject;
                    line.Inv1 = orderDocDADTEntities.InvField1;
                    line.Inv2 = orderDocDADTEntities.InvField2;
                    line.Inv3 = orderDocDADTEntities.InvField3;
                    line.Inv4 = orderDocDADTEntities.InvField4;
                    line.Inv5 = orderDocDADTEntities.InvField5;
                    line.Inv6 = orderDocDADTEntities.InvField6;
                    line.Line1 = orderDocDADTEntities.LineField1;
                    line.Line2 = orderDocDADTEntities.LineField2;
                    line.Line3 = orderDocDADTEntities.LineField3;
                    line.Line4 = orderDocDADTEntities.LineField4;
                    line.Line5 = orderDocDADTEntities.LineField5;
                    line.Line6 = orderDocDADTEntities.LineField6;
                    line.Line7 = orderDocDADTEntities.LineField7;
                    line.Line8 = orderDocDADTEntities.LineField8;
                    line.Line9 = orderDocDADTEntities.LineField9;
                    line.Line10 = orderDocDADTEntities.LineField10;
                    line.Line11 = orderDocDADTEntities.LineField11;
                    line.Line12 = orderDocDADTEntities.LineField12;
                    line.DiscountPercentage = orderDocDADTEntities.LineDiscPerc;
                    line.Discount = (!_isForeignLoadDA) ? orderDocDADTEntities.LineDiscAmt : orderDocDADTEntities.LineDiscAmtF;
                    line.IsDiscountTAX = false;
                    line.ProjectName = orderDocDADTEntities.ProjNumber;
                    // Evaluates to IsInvSerialType itself; GetOrderDocDADTSerialEntityData later
                    // attaches serial data only to lines where this is true.
                    line.IsInventorySerial = (orderDocDADTEntities.IsInvSerialType) ? orderDocDADTEntities.IsInvSerialType : false;
                    // SellFromStock and Cost both take BuyoutCost.
                    line.SellFromStock = orderDocDADTEntities.BuyoutCost;
                    line.Cost = orderDocDADTEntities.BuyoutCost;
                    // Computed only during a multiple-DA conversion, after Price, Discount and
                    // Cost have been assigned above. A single-DA load sets 0.
                    line.MarginPercentage = isMultipleConversion ? GetLineMarginPercentage(index) : 0;
                    // The line's salesperson and previous salesperson are both filled only when
                    // salespeople are kept per line; otherwise both are empty.
                    line.SalesPerson = IsSPLineLevel ? (!string.IsNullOrEmpty(orderDocDADTEntities.SalesName)) ? orderDocDADTEntities.SalesName : string.Empty : string.Empty;
                    line.PreviousSalesperson = IsSPLineLevel ? (!string.IsNullOrEmpty(orderDocDADTEntities.SalesName)) ? orderDocDADTEntities.SalesName : string.Empty : string.Empty;
                    line.DimensionProfile = orderDocDADTEntities.DimProCode;
                    line.Extended = (string.IsNullOrEmpty(orderDocDADTEntities.PartExtendedDescription)) ? string.Empty : orderDocDADTEntities.PartExtendedDescription;
                    // Weights are kept only when ActivateProcessingDocument is on; otherwise they
                    // are 0.
                    line.ItemWeight = _defaultOptions.ActivateProcessingDocument ? orderDocDADTEntities.ItemWeight : 0;
                    line.VolumetricWeight = _defaultOptions.ActivateProcessingDocument ? orderDocDADTEntities.VolumetricWeight : 0;
                    line.UnitOfMeasureWeight = orderDocDADTEntities.UnitOfMeasure;
                    line.IsContainerItem = orderDocDADTEntities.IsContainerItem;
                    line.IsUpsellItem = false;
                    line.IsUpsellItemLaunched = false;
                    // Always false here, since this branch runs only when IsDelCost is false.
                    line.IsCostPriceDefault = orderDocDADTEntities.IsDelCost;
                    line.IsSerialDimension = orderDocDADTEntities.IsDimensionExist;
                    line.TransactionFieldGUID = (Convert.ToString(orderDocDADTEntities.TransactionFieldID) != "00000000-0000-0000-0000-000000000000") ? orderDocDADTEntities.TransactionFieldID : Guid.NewGuid();
                    line.ContainerItemGUID = (orderDocDADTEntities.ContainerItemID == null) ? default(Guid?) : orderDocDADTEntities.ContainerItemID;
                }
            }
            catch (Exception)
            {
                // Rethrows unchanged, so a failing row ends the calling load in that method's
                // catch and error dialog.
                throw;
            }
        }

        /// <summary>
        /// Loads a single DA for conversion. Because it is async void, callers cannot await it.
        /// Failures are shown through ErrorDialog, and IsLoadingOrConverting marks the load in
        /// progress.
        /// </summary>
        public async void LoadDAForConversion(string docNumber)
        {
            // _existingDANumber is the key for the header, line and serial queries, including the
            // unawaited serial load started below.
            _existingDANumber = docNumber;
            _reName = string.Empty;
            string storeNumber = string.Empty;
            IsLoadingOrConverting = true;

            try
            {
                // Both flags are set before any data arrives, and this method does not reset them.
                _isDontCalcTotals = true;
                IsPosted = true;
                // Clearing first means the previous document's lines are gone even if the load
                // stops early. When there are lines, the collection is replaced at the next step.
                SalesEntities.Clear();
                DeliveryLocationSelected = null;
                SelectedDeliveryMethod = string.Empty;

                //Get Document Header Info
                OrderDocDAEntity orderDocDAEntity = await _salesDB.GetOrderDocDA(_existingDANumber);

                //Get Document Line info
                ObservableCollection<OrderDocDADTEntity> orderDocDADTEntities = new ObservableCollection<OrderDocDADTEntity>(await _salesDB.GetOrderDocDADT(_existingDANumber, false));

                // A missing header ends the load after the lines were fetched but before any are
                // filled, so SalesEntities stays empty.
                if (orderDocDAEntity == null) return;

                FillGetOrderDocDAData(orderDocDAEntity);

                if (_defaultOptions.ActivateProcessingDocument) //To load weight in DA
                {
                    Weight = orderDocDAEntity.TotalWeight;
                    Volumetric = orderDocDAEntity.TotalVolWeight;
                }

                // The null test always passes because the rows were wrapped in a new collection;
                // with zero rows, SalesEntities stays the cleared collection.
                if (orderDocDADTEntities != null && orderDocDADTEntities.Count > 0)
                {
                    SalesEntities = new ObservableCollection<SalesEntity>();

                    for (int i = 0; i < orderDocDADTEntities.Count; i++)
                    {
                        FillGetOrderDocDADTEntities(orderDocDADTEntities[i], false, i);
                    }
                }

                // A new list is created before the dimension load starts, so that load adds to an
                // empty list.
                DimensionsList = new List<LineDimensionProfileEntity>();
                DimensionsList.Clear();
                GetImageCount();

                // orderDocDADTEntities is always non-null at this point because it is wrapped in a
                // new collection above. GetDimensionsList is async void, so this load runs
                // without being awaited and can finish after this method continues. One call
                // loads all dimension rows of the DA.
                for (int i = 0; i < orderDocDADTEntities.Count; i++)
                {
                    GetDimensionsList(orderDocDADTEntities[i].OrdDADocID, orderDocDADTEntities[i].LineNo);
                    break;
                }

                // Runs unawaited. It reads SalesEntities when its query returns, which may happen
                // after the steps below have begun.
                GetOrderDocDADTSerialEntityData();
                await RetrieveCustomerSettings(true);
                SetVATNumber();

                // _termLoadDA is matched as a substring against TermsList only now, after
                // RetrieveCustomerSettings has loaded the customer's settings.
                SelectedTerms = TermsList.Where(x => x.Contains(_termLoadDA)).FirstOrDefault();

                if (_isForeignLoadDA)
                {
                    LoadExchangeRate();
                }

                int totalSalesCount = SalesEntities.Count;

                for (int i = 0; i < totalSalesCount; i++)
                {
                    // Each line is passed through GridAfterEdit as if its quantity cell had just
                    // been edited. The count is read once before the loop, so only lines that
                    // existed at that moment are recalculated.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), i, false, false, false, false, false, false, false, false);
                }

                LockDownAfterRecord();
                IsConvertingDA = true;
                AfterLockDownAfterRecord(true);
                // Awaited so the customer's delivery methods exist before
                // GetNextDocNumberAndPaymentTerm receives the DA's method code.
                await PopulateCustomerDeliveryMethods();
                GetNextDocNumberAndPaymentTerm(_delMethodLoadDA, false, true);

                string strSelectedDelMethod = string.Empty;

                try
                {
                    _isSPIgnore = true;
                    // The current method is saved before RetrieveCustomerLocation runs and
                    // assigned again after the location is chosen; on failure, the catch also
                    // reassigns it.
                    strSelectedDelMethod = SelectedDeliveryMethod;
                    RetrieveCustomerLocation();
                    string del = string.Empty;

                    // Only the first line of the ship-to text is used as the location name: "Store
                    // 12" followed by a new line and "1 Main St" gives "Store 12". A new line at
                    // position 0 fails the > 0 test, so the whole text is used.
                    if (ShipDescription.IndexOf(Environment.NewLine) > 0)
                    {
                        del = ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine));
                    }
                    else
                    {
                        del = ShipDescription;
                    }

                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == del).FirstOrDefault();
                    SelectedDeliveryMethod = strSelectedDelMethod;

                    if (!string.IsNullOrEmpty(storeNumber))
                    {
                        DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == storeNumber).FirstOrDefault();
                    }
                }
                catch (Exception)
                {
                    // If choosing the location throws, the first location in the list is used
                    // instead.
                    DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();

                    try
                    {
                        SelectedDeliveryMethod = strSelectedDelMethod;
                    }
                    catch
                    {

                    }
                }
                finally
                {
                    // The finally block resets the flag even when the reselection throws, so it
                    // stays true only during this block.
                    _isSPIgnore = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            IsLoadingOrConverting = false;
        }

        /// <summary>
        /// Enables the editable header controls after lock-down. Terms follow the current user's
        /// ARCreditControl, departments follow the system setting, and customer navigation is
        /// turned off.
        /// </summary>
        private void AfterLockDownAfterRecordForLoadDA()
        {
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
        /// Attaches serial and lot data to every serial-tracked line of the DA in
        /// _existingDANumber. It runs unawaited from the load methods and reports failures through
        /// ErrorDialog.
        /// </summary>
        private async void GetOrderDocDADTSerialEntityData()
        {
            try
            {
            ObservableCollection<OrderDocDADTSerialEntity> serialEntity = new ObservableCollection<OrderDocDADTSerialEntity>(await _salesDB.GetOrderDocDADTSerialData(_existingDANumber));

            if (serialEntity != null && serialEntity.Count > 0)
            {
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (SalesEntities[i].IsInventorySerial)
                    {
                        // A new list is built for each serial-tracked line; after the loop, the
                        // field holds the list of the last such line.
                        _serialNumbers = new List<SerialNumberEntity>();
                        ObservableCollection<OrderDocDADTSerialEntity> serialNumbers = new ObservableCollection<OrderDocDADTSerialEntity>();
                        // Serial rows are matched by the line's position i in SalesEntities, not
                        // by its LineNumber.
                        serialNumbers = new ObservableCollection<OrderDocDADTSerialEntity>(serialEntity.Where(x => x.LineNo == i).ToArray());

                        if (serialNumbers != null && serialNumbers.Count > 0)
                        {
                            foreach (OrderDocDADTSerialEntity item in serialNumbers)
                            {
                                SerialNumberEntity serialData = new SerialNumberEntity();

                                // Status is parsed only for SerialLotType 0 with at least three
                                // characters. For Status "312345", status is "312", docId is
                                // "12345", serialStatus is 3, and LastDoc would be "12".
                                if (item.SerialLotType == 0 && !string.IsNullOrEmpty(item.Status) && item.Status.Length >= 3)
                                {
                                    string status = item.Status.Substring(0, 3);
                                    string docId = item.Status.Substring(1);
                                    // A first character that is not a digit throws here, and the
                                    // whole serial load ends in the error dialog.
                                    int serialStatus = Convert.ToInt32(status.Substring(0, 1));

                                    if (!string.IsNullOrEmpty(status))
                                    {
                                        string statusDetails = status.Substring(1, 2);
                                        int orderProcessedIntValue = 0;
                                        orderProcessedIntValue = Convert.ToInt32(mEntEnums.PL_SerialNumberStatus.OrderProcessed);

                                        // LastDoc is left unset only when the serial is
                                        // OrderProcessed and docId equals this DA's number.
                                        if (serialStatus != orderProcessedIntValue || string.Compare(docId, _existingDANumber) != 0)
                                        {
                                            serialData.LastDoc = status.Substring(1, 2);
                                        }
                                    }

                                    serialData.LastStatus = serialStatus;
                                }

                                serialData.LineNumber = i;
                                serialData.SerialNumber = item.SerialNumber;
                                serialData.Location = SalesEntities[i].Location;
                                serialData.Quantity = item.Qty;
                                serialData.Unit = item.Unit;
                                serialData.IsExpiryDateExists = item.IsExpiryDate;

                                if (item.IsExpiryDate)
                                {
                                    serialData.ExpiryDate = Convert.ToDateTime(item.ExpiryDate);
                                }

                                serialData.SerialLotType = item.SerialLotType;
                                serialData.IsDimensionExists = item.IsDimensionExist;
                                serialData.Dimension = item.Dimension;
                                _serialNumbers.Add(serialData);
                            }
                        }

                        // Lines with at least one serial row get the list as UserData and are
                        // marked "Assigned"; serial-tracked lines with no rows are marked
                        // "Unassigned".
                        if (_serialNumbers.Count > 0)
                        {
                            SalesEntities[i].UserData = _serialNumbers;
                            SalesEntities[i].SerialOrLot = "Assigned";
                        }
                        else
                        {
                            if (SalesEntities[i].IsInventorySerial)
                            {
                                SalesEntities[i].SerialOrLot = "Unassigned";
                            }
                        }
                    }
                }
            }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Builds a one-item dimension profile for each line position that has dimension rows in
        /// the given document, and adds it to DimensionsList. It runs unawaited and reports
        /// failures through ErrorDialog.
        /// </summary>
        private async void GetDimensionsList(string OrdDocId, int lineNo)
        {
            try
            {
                ObservableCollection<InvoiceDocDimensionsEntity> dataList = new ObservableCollection<InvoiceDocDimensionsEntity>(await _salesDB.GetDimensionList(OrdDocId));
                // Always true, since the result was wrapped in a new collection.
                if (dataList != null)
                {
                    for (int item = 0; item < SalesEntities.Count; item++)
                    {
                        // Rows are matched by position, DocLineNo == item. Only the first row for
                        // each position is used, so a line gets a single DimensionsEntity.
                        InvoiceDocDimensionsEntity data = dataList.Where(x => x.DocLineNo == item).FirstOrDefault();

                        if (data != null)
                        {
                            // A fresh GUID links the line to its profile. When the method is
                            // called once per DA, a later call overwrites the GUID of a line
                            // matched earlier.
                            SalesEntities[item].DimensionGUID = Guid.NewGuid();
                            LineDimensionProfileEntity line = new LineDimensionProfileEntity();
                            line.DocGUID = SalesEntities[item].DimensionGUID;
                            DimensionsEntity dim = new DimensionsEntity();
                            dim.LineNo = data.DimLineNo;
                            dim.ColNo = data.DimColNo;
                            dim.Value = data.Value;
                            dim.ColHeading = data.DimColHeading;
                            dim.Visible = data.IsVisible;
                            dim.AllowEditing = data.IsAllowEditing;
                            line.ProfileItems.Add(dim);
                            DimensionsList.Add(line);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads a delivery document as part of a multi-document conversion. SalesEntities is
        /// emptied first. If there are no lines, SalesEntities stays empty.
        /// </summary>
        public async void LoadMultipleDAsForConversion(string docNumber)
        {
            // The same _existingDANumber field drives the unawaited serial load started below.
            _existingDANumber = docNumber;
            _reName = string.Empty;

            try
            {
                _isDontCalcTotals = true;
                IsPosted = true;
                // Replaced with a new collection rather than cleared, so a missing header leaves
                // SalesEntities empty.
                SalesEntities = new ObservableCollection<SalesEntity>();
                DeliveryLocationSelected = null;
                SelectedDeliveryMethod = string.Empty;

                //Get Document Header Info
                OrderDocDAEntity orderDocDAEntity = await _salesDB.GetOrderDocDA(_existingDANumber);

                //Get Document Line info
                ObservableCollection<OrderDocDADTEntity> orderDocDADTEntities = new ObservableCollection<OrderDocDADTEntity>(await _salesDB.GetOrderDocDADT(_existingDANumber, false));

                // Stops before any line is filled; DocNumber and terms are then left as they were.
                if (orderDocDAEntity == null) return;

                FillGetOrderDocDAData(orderDocDAEntity);

                DimensionsList = new List<LineDimensionProfileEntity>();

                string delCostDA = string.Empty;

                if (orderDocDADTEntities != null && orderDocDADTEntities.Count > 0)
                {
                    SalesEntities = new ObservableCollection<SalesEntity>();

                    // delCostDA records the first DA that supplied a delivery-cost row. With cost
                    // rows from A, then B, then A, both A rows are filled and the B row is
                    // skipped. Rows that are not delivery costs are always filled.
                    for (int i = 0; i < orderDocDADTEntities.Count; i++)
                    {
                        // Delivery costs are taken only from the first DA that has them.
                        if (!orderDocDADTEntities[i].IsDelCost || delCostDA == string.Empty || delCostDA == orderDocDADTEntities[i].OrdDADocID)
                        {
                            FillGetOrderDocDADTEntities(orderDocDADTEntities[i], true, i);
                            if (orderDocDADTEntities[i].IsDelCost)
                            {
                                delCostDA = orderDocDADTEntities[i].OrdDADocID;
                            }
                        }
                    }

                    // Called only when there are line rows, and only after all of them are filled.
                    GetOrderDocDADTSerialEntityData();

                    // One call per DA: each call loads all dimension rows of that DA.
                    foreach (string daDocID in orderDocDADTEntities.Select(x => x.OrdDADocID).Distinct())
                    {
                        GetDimensionsList(daDocID, 0);
                    }
                }

                // Customer settings are awaited before the DA's term code is matched against
                // TermsList.
                GetImageCount();
                await RetrieveCustomerSettings(true);
                SelectedTerms = TermsList.Where(x => x.Contains(_termLoadDA)).FirstOrDefault();

                if (_isForeignLoadDA)
                {
                    LoadExchangeRate();
                }

                // Every line is recalculated as if its quantity had just been edited, using the
                // positions filled above.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), i, false, false, false, false, false, false, false, false);
                }

                LockDownAfterRecord();

                // When salespeople are kept per line and the header match found none, the default
                // salesperson is chosen.
                if (IsSPLineLevel && SalesPersonsList.Count > 0 && string.IsNullOrEmpty(SelectedSalesPerson))
                {
                    SelectedSalesPerson = _defaultSalesPersonName;
                }

                IsSalesPersonEnabled = true;
                IsConvertingDA = true;
                AfterLockDownAfterRecord(true);
                // The new document number is awaited before GetNextDocNumberAndPaymentTerm runs
                // with the DA's delivery method code.
                DocNumber = await GetNextDocNumber(0);
                GetNextDocNumberAndPaymentTerm(_delMethodLoadDA, false, true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Returns true when the selected term is of type SameAsInvoice. In that case it also sets
        /// the required-date label and date, and loads the customer's category settings. Any other
        /// term clears the finance-charge service and tax code.
        /// </summary>
        public async Task<bool> IsISTermSelected()
        {
            bool isISTerm = false;

            // No selected term counts as not SameAsInvoice, and nothing is cleared or loaded.
            if (SelectedTerms == null)
            {
                return isISTerm;
            }

            try
            {
                // If the query returns null, reading TermType throws; the catch shows the error
                // and the method returns false.
                _termSingleEntity = await _salesDB.GetISTerm(_selectedTerms);

                if (_termSingleEntity.TermType == Convert.ToInt16(TermTypeEnum.SameAsInvoice))
                {
                    isISTerm = true;
                    // Shows the instalment count; 12 months gives "Required 1/12:".
                    RequiredDate = "Required 1/" + _termSingleEntity.ISMonths + ":";
                    _period = _termSingleEntity.ISMonths;
                    // One is added to StatCalculated before it is passed to
                    // GetFirstInstalmentDate.
                    _dateStatCalc = _termSingleEntity.StatCalculated + 1;
                    RequiredDatePicker = GetFirstInstalmentDate(_dateStatCalc);
                    // The tooltip spans from the picked date to the day after the same date one
                    // month earlier, so the 15th of a month gives the 16th of the previous month.
                    DateTime dateTime = RequiredDatePicker.AddMonths(-1);
                    dateTime = dateTime.AddDays(1);
                    RequiredDateToolTip = RequiredDatePicker + " to " + dateTime;
                }
                else
                {
                    isISTerm = false;
                    RequiredDate = "Required";
                    RequiredDateToolTip = string.Empty;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            if (isISTerm)
            {
                try
                {
                    // Category settings are read by customer name and kept in fields; a failure
                    // shows the error but still goes on to IsCustTerm.
                    _retrieveCategorySettings = await _salesDB.GetISCatSettings(CustName);

                    _finChargeService = _retrieveCategorySettings.InstallSaleFC;
                    _installSaleTaxCode = _retrieveCategorySettings.InstallSaleTaxCode;
                    _defDep = _retrieveCategorySettings.ISDefDep;
                    _defIns = _retrieveCategorySettings.ISDefIns;
                    _defFinCharge = _retrieveCategorySettings.ISDefFinChrge;
                    _arrPenCharge = _retrieveCategorySettings.ArrPenalty;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }

                // IsCustTerm is async void and not awaited, so SelectedTerms may change after this
                // method has returned true.
                IsCustTerm();
            }
            else
            {
                _finChargeService = string.Empty;
                _installSaleTaxCode = string.Empty;
            }

            return isISTerm;
        }

        /// <summary>
        /// Replaces SelectedTerms with the customer's term code when TermsList contains it exactly;
        /// otherwise it clears the selection to null.
        /// </summary>
        public async void IsCustTerm()
        {
            string strTermCode = await _salesDB.GetDistinctTerm(CustName);
            SelectedTerms = TermsList.Contains(strTermCode) ? strTermCode : null;
        }
    }
}
