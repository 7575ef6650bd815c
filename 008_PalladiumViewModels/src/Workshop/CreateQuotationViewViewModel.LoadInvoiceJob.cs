/*
 * Loads one saved workshop invoice job revision into this view model and supports a few related
 * actions. LoadInvoiceJob reads the header through _createQuotationDB and copies it onto the bound
 * properties. It then turns the stored lines into SalesEntity rows in ProcessDocDTEntities,
 * attaches tax objects and serial or lot data, and finishes with summary totals, lockdown state
 * and payment details. The other methods toggle the buyout cost button, format stock figures for
 * one grid row, guard the Record action against re-entry, and loop until a sales discount part
 * number can be found.
 */
using DevExpress.Mvvm.UI;
using DevExpress.Office.Utils;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Core.Native;
using DevExpress.Xpf.Docking;
using DevExpress.Xpf.Docking.Helpers;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.LayoutControl;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Rendering.Formatters;
using Newtonsoft.Json;
using Palladium.BusinessService;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.Serialization;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Media;
using System.Windows.Threading;
using Grid = DevExpress.Xpf.Grid.GridControl;
using RectangleF = System.Drawing.RectangleF;
using Palladium.Common.Enums;
using GrapeCity.ActiveReports.Views.WinForms.Events;
using Excel = Microsoft.Office.Interop.Excel;
using Palladium.Common.Shared;
using System.Data.SqlClient;
using DevExpress.Diagram.Core;
using Palladium.ViewModels.HelperClasses;
using GrapeCity.ActiveReports.SectionReportModel;
using Microsoft.VisualBasic;
using DevExpress.Xpo.Logger;
using Palladium.Common.Helpers;
using DevExpress.Data.Helpers;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        /// <summary>
        /// Data flows in three awaited stages: the header from GetWSInvoiceDataFromCodeRevNo, then
        /// the line rows plus the quoted and job quantity rows, then serial rows for each serial
        /// line. Being async void, callers cannot await it, so they get control back at the first
        /// await, before any data is loaded. docNo and revisionNo select the record.
        /// isEditingAllowExternally decides whether LockDownAfterOpen runs at the end.
        /// </summary>
        public async void LoadInvoiceJob(string docNo = "", int revisionNo = 0, bool isEditingAllowExternally = false)
        {
            try
            {
                // IsLoadingInv stays raised across every await and is lowered only after the
                // summary steps that follow the inner try.
                IsLoadingInv = true;
                // The flag carries over from one line to the next. Once a line's tax object fails
                // with the cast error, every later line skips setting tax inputs and
                // deserialization.
                bool isDeserializeException = false;
                bool isForeign = false;
                _isUpdateRecord = true;
                IsStatusTypeEnabled = true;
                try
                {
                    ResetDateCombo();
                    // Both flags are raised before any property is assigned. In this method only
                    // the outer catch lowers them again.
                    _isDontCalcTotals = true;
                    _isDontGetDataFromJobTemplate = true;
                    // A fresh empty collection replaces the grid rows, so lines from a previously
                    // shown document never mix with the ones added below.
                    ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                    IsPosted = true;
                    // When no header is found, the whole document block is skipped, but the
                    // summary and payment steps after the inner try still run.
                    var processData = await _createQuotationDB.GetWSInvoiceDataFromCodeRevNo(docNo, revisionNo);
                    if (processData != null)
                    {
                        SelectedServiceableItemCode = processData.ServiceableItemCode;
                        SelectedServiceableItemName = processData.ServiceableItemName;
                        // Reading .Value on a null IsInternalAsset throws
                        // InvalidOperationException. The inner catch handles it with an error
                        // dialog, and the rest of the load is abandoned.
                        IsVisibleInternalAssetLabel = processData.IsInternalAsset.Value;
                        InternalAssetInfo.IsInternalAsset = processData.IsInternalAsset.Value;
                        InternalAssetInfo.AssetNumber = processData.AssetNumber;
                        InternalAssetInfo.AssetServiceCostAccount = processData.AssetServiceCostAccount;
                        _quoteDocID = processData.QuoteDocID;
                        // FirstOrDefault yields null when the stored template ID is not in
                        // JobTemplateCodeList, which clears the selection.
                        SelectedJobTemplateCode = JobTemplateCodeList.Where(x => x.JobTemplateID == processData.JobTemplateID).FirstOrDefault();
                        DocNumber = processData.ProcessDocID;
                        _tempGuid = processData.ProcessDocID;
                        // Only document IDs with this prefix change DocumentType; any other ID
                        // leaves the current title in place.
                        if (processData.ProcessDocID.StartsWith("IJB"))
                        {
                            DocumentType = SystemVariables.InvoiceJobTitle.ToUpper();
                        }
                        DocumentDate = processData.DocumentDate;
                        RequiredDate = processData.RequiredDate;
                        CustomerName = processData.CustomerCode;
                        CustomerDetails = processData.CustomerDetails;
                        OwnerName = processData.OwnerCode;
                        OwnerDetails = processData.OwnerDetails;
                        // The box is ticked only when the owner code and customer code are exactly
                        // equal strings.
                        IsCheckedSameAsOwner = (OwnerName == CustomerName) ? true : false;

                        if (!string.IsNullOrEmpty(processData.StatusTypeCode))
                        {
                            // A stored status missing from StatusTypeList clears the selection. An
                            // empty stored code leaves the previous selection untouched.
                            SelectedStatusType = StatusTypeList.Contains(processData.StatusTypeCode) ? processData.StatusTypeCode : null;
                        }
                        isForeign = processData.IsForeign;
                        Reference = processData.ReferenceNumber;
                        // The stored payment name is trimmed before it is matched against
                        // PaymentList names, and a name with no match gives null.
                        SelectedPayment = PaymentList.Any(p => p.Name == processData.PaidByStr.Trim()) ? processData.PaidByStr.Trim() : null;
                        Notes = processData.Notes;
                        // The view is asked, with true, to fill the job instruction editor.
                        // Nothing happens when no handler is attached.
                        if (EventGetJobInstructionDataFromRichEditControl != null)
                        {
                            EventGetJobInstructionDataFromRichEditControl(true);
                        }

                        if (!string.IsNullOrEmpty(processData.SalesName))
                        {
                            SelectedSalesPerson = SalesPersonsList.Contains(processData.SalesName) ? processData.SalesName : null;

                        }
                        AdditionalInfo = processData.AddInfo;
                        ExchangeValue = Convert.ToDecimal(processData.Exchange);
                        SelectedTerms = processData.Term;
                        SelectedTechnician = TechnicianList.Where(x => x == processData.Technician).FirstOrDefault();
                        // The department is matched on the first four characters of each
                        // DepartmentList entry against the Dept number as text. For example, Dept
                        // 1200 matches the entry "1200 Workshop". A three-digit Dept such as 120
                        // gives "120", which never equals a four-character prefix. If several
                        // entries match, the last one wins.
                        if (processData.Dept != null && processData.Dept != 0)
                        {
                            if (processData.Dept != null)
                            {
                                foreach (var item in DepartmentList)
                                {

                                    if (item.ToString().Length >= 4 && item.Substring(0, 4) == Convert.ToString(processData.Dept))
                                    {
                                        SelectedDepartment = item;

                                    }
                                }

                            }
                        }
                        // A positive stored percentage is kept and clears _isDiscountSetOnCust.
                        // Zero or a negative value is stored as 0, and the flag is left alone.
                        if (processData.DiscPerc > 0)
                        {
                            DiscountPercent = processData.DiscPerc;
                            _isDiscountSetOnCust = false;
                        }
                        else { DiscountPercent = 0; }
                        // isForeign picks the F-suffixed columns here and for delivery cost,
                        // totals and line prices. Lines are then shown in the document's currency
                        // rather than the base amounts.
                        Discount = isForeign == false ? processData.DiscAmt : processData.DiscAmtF;
                        if (IsDeliveryMethodVisible && DeliveryMethodList != null)
                        {
                            if (!string.IsNullOrEmpty(processData.DelMethodCode))
                            {
                                SelectedDeliveryMethod = DeliveryMethodList.Contains(processData.DelMethodCode) ? processData.DelMethodCode : null;
                            }
                        }
                        // Weight totals are copied only when the ActivateProcessingDocument option
                        // is on; otherwise the earlier values remain.
                        if (_defaultOptions.ActivateProcessingDocument)
                        {
                            Weight = processData.TotalWeight;
                            Volumetric = processData.TotalVolWeight;
                        }
                        DeliveryCost = isForeign == false ? processData.DeliveryCost : processData.DeliveryCostF;
                        // Totals are taken as stored on the header, not recomputed from lines. The
                        // summary calls after the inner try may change them.
                        if (isForeign == false)
                        {
                            SubTotal = processData.SubTotal;
                            VAT = processData.VAT;
                            Total = processData.Total;
                        }
                        else
                        {
                            SubTotal = processData.SubTotalF;
                            VAT = processData.VATF;
                            Total = processData.TotalF;
                        }

                        // GetRevisionDetails is expected to fill RevisionNumbers. The requested
                        // revision is selected only when that list has entries.
                        GetRevisionDetails();
                        if (RevisionNumbers != null && RevisionNumbers.Count > 0)
                        {
                            SelectedRevisionNumber = revisionNo.ToString();
                        }
                        IEnumerable<InvoiceDocDTEntity> s = await _createQuotationDB.GetWSInvoiceDocDTDataFromCodeRevNo(DocNumber, revisionNo, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP);
                        var processDocDTData = new ObservableCollection<InvoiceDocDTEntity>(s);
                        if (processDocDTData == null)
                        {
                            return;
                        }
                        // Quantity rows are fetched by document number alone, without the
                        // revision. Quoted and job quantities are later looked up in them by part
                        // number.
                        var IJBDocDTEntities = new ObservableCollection<ProcessDocDTEntity>(await _createQuotationDB.GetQtyForInvoiceData(DocNumber));
                        if (IJBDocDTEntities == null)
                        {
                            return;
                        }

                        // For each row already in the grid, its bins are loaded with a one-based
                        // row number. For types other than 1, the default bin for the same
                        // location and part is copied in; when there is no default, the bin fields
                        // are blanked.
                        foreach (var item in ProcessDocDTEntities)
                        {
                            int index = -1;
                            GetAllBinItems(item.Number, item.Location, this.ProcessDocDTEntities.IndexOf(item)+1,"");
                            if (item.Type != 1)
                            {
                                index = _listInvBinExt.FindIndex(x => x.LocName == item.Location && x.PartNumber == item.Number && x.IsDefault == true);
                                if (index > -1)
                                {
                                    item.BinLocation = _listInvBinExt[index].BinCode;
                                    item.BinCode = _listInvBinExt[index].BinCode;
                                    item.BinId = _listInvBinExt[index].BinId;
                                }
                                else { item.BinLocation = string.Empty; item.BinCode = string.Empty; item.BinId = 0; }
                            }
                        }


                        foreach (var item in processDocDTData)
                        {
                            // A discount-tax line never becomes a grid row. Its tax amount goes to
                            // DiscountVAT instead, and if several such lines exist, the last one
                            // assigned wins.
                            if (item.DiscountTax)
                            {
                                DiscountVAT = isForeign == false ? item.LineTaxAmt : item.LineTaxAmtF;
                            }
                            else
                            {
                                // Qty and JobQty come from the first quantity row with the same
                                // part number, rounded to _decPlaces. A part with no row gets 0.
                                // For example, a QuotedQty of 2.456 with _decPlaces of 2 becomes
                                // 2.46. InvoicedQty, SellQty and OpenQty all come from the line's
                                // Qty.
                                SalesEntity salesEntity = new SalesEntity()
                                {
                                    LineNumber = item.LineNo,
                                    Number = item.PartNumber,
                                    Location = item.Location,
                                    OldLocation = item.Location,
                                    BinLocation = item.BinCode,
                                    Description = item.PartDesc,
                                    Qty = Math.Round(IJBDocDTEntities.Where(x => x.PartNumber == item.PartNumber).Select(x => x.QuotedQty).FirstOrDefault(), _decPlaces),
                                    JobQty = Math.Round(IJBDocDTEntities.Where(x => x.PartNumber == item.PartNumber).Select(x => x.JobQty).FirstOrDefault(), _decPlaces),
                                    UsedQty = Math.Round(Convert.ToDecimal(item.UsedQty), _decPlaces),
                                    OldQty = Math.Round(Convert.ToDecimal(item.UsedQty), _decPlaces),
                                    QtyFromReqvisition = Convert.ToDecimal(item.UsedQty),
                                    InvoicedQty = Math.Round(item.Qty, _decPlaces),
                                    SellQty = item.Qty,
                                    OpenQty = item.Qty,
                                    Unit = item.Unit,
                                    Type = Convert.ToByte(item.Type),
                                    TypeDesc = CommonFunctions.GetItemTypeDiscription(item.Type),
                                    Price = isForeign == false ? item.PriceEaInc : item.EaIncTaxF,
                                    OrigPrice = isForeign == false ? item.PriceEaInc : item.EaIncTaxF,
                                    TaxCode = !string.IsNullOrEmpty(item.TaxCode) ? item.TaxCode : string.Empty,
                                    Tax = isForeign == false ? item.LineTaxAmt : item.LineTaxAmtF,
                                    Amount = isForeign == false ? item.LineTotInc : item.TotIncTaxF,
                                    DiscountPercentage = item.LineDiscPerc,
                                    OrigDiscountPercent = item.LineDiscPerc,
                                    Discount = isForeign == false ? item.LineDiscAmt : item.LineDiscAmtF,
                                    IsDiscountTAX = false,
                                    StockQty = item.StockQty,
                                    StockUnit = Convert.ToString(item.StockUnit),
                                    OrigSOQtyStock = item.SOQty,
                                    IsInventorySerial = (_transactionType == WSTransactionType.Quotation) ? false : item.IsInvSerialType,
                                    RemainOnSO = item.SOQtyRemain,
                                    SOQty = 0,
                                    SOQtyRemain = 0,
                                    Extended = item.PartExtendedDesc,
                                    IsMarginOverride = true,
                                    ItemWeight = item.ItemWeight,
                                    VolumetricWeight = item.VolumetricWeight,
                                    UnitOfMeasureWeight = item.UnitOfMeasure,
                                    BillingMethod = item.BillingMethod,
                                    IsSerialDimension = item.IsDimensionExist,
                                    IsVisibleUsedQtyTooltip = true,
                                };
                                // Items of type 11 are costed from StandardCost and all others
                                // from GPCalc. The same rule is applied again after the tax
                                // handling below.
                                salesEntity.Cost = (salesEntity.Type == 11) ? item.StandardCost : item.GPCalc;

                                var TaxCode = new clTaxExemptions();
                                // The tax line is built over the shared TaxCodes and
                                // CustomerExemptions, passed by ref, with a new exemption object
                                // for each line.
                                var _Tax = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref TaxCode);
                                // While no cast error has been seen, the line's tax code and
                                // tax-inclusive total become the tax inputs, and the stored
                                // TaxObj, if present, is deserialized onto the row.
                                if (!isDeserializeException)
                                {
                                    _Tax.InputTaxCode = item.TaxCode;
                                    _Tax.InputLineAmount = item.LineTotInc;
                                    if (item.TaxObj != null)
                                    {
                                        try
                                        {
                                            // _Tax further down is used only when nothing is
                                            // deserialized here.
                                            salesEntity.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                        }
                                        catch (SerializationException)
                                        {
                                        }
                                        catch (Exception ex)
                                        {
                                            // Only an exception whose message equals
                                            // CastInt32ToStringError sets the flag. Any other
                                            // failure leaves TaxObject null for this line alone,
                                            // and _Tax is used instead.
                                            if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                            {
                                                isDeserializeException = true;
                                            }
                                        }
                                    }
                                }

                                // A comma in the stored bin text means several bins, so BinCode
                                // shows "<Multiple>". BinLocation still holds the full text from
                                // the initializer.
                                if (item.BinCode.Contains(","))
                                {
                                    salesEntity.BinCode = "<Multiple>";
                                }
                                else
                                {
                                    salesEntity.BinCode = item.BinCode;
                                }
                                if (!string.IsNullOrEmpty(item.BinID))
                                {
                                    salesEntity.BinId = item.BinID;
                                }
                                else
                                {
                                    salesEntity.BinId = string.Empty;
                                }
                                salesEntity.RowId = item.LineNo;
                                salesEntity.OldQty = Math.Round(Convert.ToDecimal(item.UsedQty), _decPlaces);
                                // A stored GUID equal to the all-zero text is replaced with a
                                // newly generated one. Any other value is kept as loaded.
                                if (item.TransactionFieldGUID.ToString() != "00000000-0000-0000-0000-000000000000".ToString())
                                {
                                    salesEntity.TransactionFieldGUID = item.TransactionFieldGUID;
                                }
                                else
                                {
                                    salesEntity.TransactionFieldGUID = Guid.NewGuid();
                                }
                                // Per-line sales persons are restored only when the
                                // ARSalesPersonLevel option is on. An empty name leaves both
                                // fields unchanged.
                                if (_defaultOptions.ARSalesPersonLevel)
                                {
                                    if (!string.IsNullOrEmpty(item.SalesName))
                                    {
                                        salesEntity.SalesPerson = item.SalesName;
                                        salesEntity.PreviousSalesperson = item.SalesName;
                                    }
                                }

                                // A successfully deserialized tax object wins, and _Tax is used
                                // only when TaxObject is still null.
                                salesEntity.TaxObject = salesEntity.TaxObject ?? _Tax;
                                salesEntity.Cost = (salesEntity.Type == 11) ? item.StandardCost : item.GPCalc;
                                ProcessDocDTEntities.Add(salesEntity);
                                // The margin is computed after Add because GetLineMarginPercentage
                                // takes a row index. Count - 1 is the index of the row just added.
                                salesEntity.MarginPercentage = GetLineMarginPercentage(ProcessDocDTEntities.Count - 1);
                            }

                        }
                        if (DimensionsList != null && DimensionsList.Count > 0)
                        {
                            DimensionsList.Clear();
                        }
                        // Each entry in this list is a part number, one per stored image. A part
                        // that appears three times gets an ImageCount of 3, and 0 means no images.
                        var imageCount = new List<string>(await _salesDB.GetInventoryImageCount());
                        foreach (var item in ProcessDocDTEntities)
                        {
                            item.ImageCount = imageCount.Where(p => p == item.Number).Count();

                            IsViewImagesEnabled = item.ImageCount > 0 ? true : false;
                        }

                        // The document margin is computed over all rows with the tax codes and
                        // exchange rate, so it must run after every line has been added.
                        TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, _transactionType);
                        // Serial Tray
                        string sOrderDoc = string.Empty, lastStatus = string.Empty;
                        var iStatus = 0;
                        var iDirection = 0;
                        // The status trackers are reset for each row. A serial row without its own
                        // status can only inherit the status of earlier serial rows on the same
                        // line.
                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                        {
                            sOrderDoc = string.Empty;
                            lastStatus = string.Empty;
                            iStatus = 0;
                            iDirection = 0;
                            if (ProcessDocDTEntities.ElementAt(i).IsInventorySerial)
                            {
                                // Serial rows are requested by the zero-based grid position i, not
                                // by the stored LineNo.
                                var processDocDTSerialData = new List<InvoiceOrderDocDTSerialEntity>(await _salesDB.GetInvoiceDocDTSerialData(DocNumber, i));
                                _serialNumbers = new List<SerialNumberEntity>();
                                if (processDocDTSerialData != null)
                                {
                                    foreach (var data in processDocDTSerialData)
                                    {
                                        _serialNumber = new SerialNumberEntity();
                                        // lastStatus is updated only from rows with SerialLotType
                                        // 0 and a non-empty Status. Other rows reuse the last
                                        // value seen on this line.
                                        if (data.SerialLotType == 0 && data.Status.Length > 0)
                                        {
                                            lastStatus = data.Status.Substring(0, 3);
                                        }
                                        // The order document text is Status without its first
                                        // character; an empty Status gives an empty string.
                                        sOrderDoc = string.IsNullOrEmpty(data.Status) ? string.Empty : data.Status.Substring(1);

                                        // The first character of lastStatus is the status digit.
                                        // For example, with a lastStatus of "1AB" and a line Qty
                                        // of 5, iStatus is 1 and iDirection is 2. They differ, so
                                        // LastDoc becomes "AB".
                                        iStatus = lastStatus.Length <= 0 ? 0 : Convert.ToInt16(lastStatus.Substring(0, 1));
                                        if (lastStatus.Length > 0)
                                        {
                                            if (ProcessDocDTEntities.ElementAt(i).Qty < 0)
                                            {
                                                iDirection = 1;
                                            }
                                            else
                                            {
                                                iDirection = 2;
                                            }

                                            // LastDoc is filled when the status digit differs from
                                            // the direction implied by the sign of the line
                                            // quantity, or when the order document text differs
                                            // from DocNumber.
                                            if (iStatus != iDirection || string.Compare(this.DocNumber, sOrderDoc) != 0)
                                            {
                                                _serialNumber.LastDoc = lastStatus.Substring(1, 2);
                                            }
                                        }
                                        _serialNumber.LastStatus = iStatus;
                                        _serialNumber.LineNumber = i;
                                        _serialNumber.SerialNumber = data.SerialNumber;
                                        _serialNumber.Location = ProcessDocDTEntities.ElementAt(i).Location;
                                        _serialNumber.Quantity = data.Qty;
                                        _serialNumber.Unit = data.Unit;
                                        _serialNumber.IsExpiryDateExists = data.IsExpiryDate;
                                        if (data.IsExpiryDate)
                                        {
                                            _serialNumber.ExpiryDate = Convert.ToDateTime(data.ExpiryDate);
                                        }
                                        _serialNumber.SerialLotType = data.SerialLotType;
                                        _serialNumber.IsDimensionExists = data.IsDimensionExist;
                                        _serialNumber.Dimension = data.Dimension;
                                        _serialNumber.BinId = string.IsNullOrEmpty(data.BinID) ? 0 : Convert.ToInt64(data.BinID);
                                        _serialNumber.Bin = data.BinCode;
                                        _serialNumbers.Add(_serialNumber);
                                    }
                                }
                                // A serial line with at least one row is marked Assigned, and the
                                // rows are stored both as UserData and as the requisition copy. A
                                // serial line with no rows is marked Unassigned.
                                if (_serialNumbers.Count > 0)
                                {
                                    ProcessDocDTEntities.ElementAt(i).UserDataFromRequisition = _serialNumbers;
                                    ProcessDocDTEntities.ElementAt(i).UserData = _serialNumbers;
                                    ProcessDocDTEntities.ElementAt(i).SerialOrLot = "Assigned";
                                }
                                else if (ProcessDocDTEntities.ElementAt(i).IsInventorySerial)
                                {
                                    ProcessDocDTEntities.ElementAt(i).SerialOrLot = "Unassigned";
                                }
                            }
                        }
                        // After the record lockdown, editing is switched off. LockDownAfterOpen
                        // runs only when the caller passes isEditingAllowExternally.
                        LockDownAfterRecord();
                        IsPosted = true;
                        IsChangeDocInfoEnabled = true;
                        if (ProcessDocDTEntities.Count > 0)
                        {
                            // Focus goes to the Location cell of the first row, and only when at
                            // least one row was loaded.
                            FocusedGridCell(0, SalesFieldName.Location.GetDescriptionAttribute(true));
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
                    // Load errors show a dialog without rethrowing, so the summary and payment
                    // steps below still run on whatever was loaded.
                    ErrorDialog.ShowDialog(ex, false);
                }
                SummaryCalculationForFixedQty();
                CalculateSummaryAmount();
                LockDownAfterRecord();
                if (IsPaymentEnabled)
                {
                    // Payment terms are fetched for the loaded customer code only when payments
                    // are enabled.
                    FetchPaymentTerms(CustomerName);
                }
                IsLoadingInv = false;
                GetPaymentMethodDetails();
            }
            catch (Exception ex)
            {
                // Failures in the summary or payment steps lower both suppression flags before the
                // dialog is shown. IsLoadingInv is not lowered on this path.
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The buyout cost button is enabled only when at least one buyout item is selected and the
        /// Record button is enabled; otherwise it is disabled.
        /// </summary>
        public void EnableDisableBOCostBtn()
        {
            if (_buyoutItemSelected > 0 && IsEnabledRecordButton)
            {
                IsBuyoutCostEnabled = true;
            }
            else
                IsBuyoutCostEnabled = false;
        }

        /// <summary>
        /// A negative row, or a row whose part number or location is empty, leaves WarehouseInfo as
        /// it was. Otherwise the stock figures for that part and location are fetched.
        /// </summary>
        public async void GetWarehouseDetails(int row)
        {
            if(row < 0)
            {
                return;
            }
            var partNumber = this.ProcessDocDTEntities.ElementAt(row).Number;
            var warehouse = this.ProcessDocDTEntities.ElementAt(row).Location;
            if (string.IsNullOrEmpty(warehouse) || string.IsNullOrEmpty(partNumber))
            {
                return;
            }
            _getWarehouseDetails = await _commonAccessDB.GetWarehouseDetails(partNumber, warehouse);
            // The figures fill the SystemVariables.WarehouseInformation template in a fixed order:
            // location, available, allocated, on hand, on order, transfer order, goods in transit.
            // A null result clears the text.
            WarehouseInfo = _getWarehouseDetails != null ? string.Format(SystemVariables.WarehouseInformation, ProcessDocDTEntities.ElementAt(row).Location, _getWarehouseDetails.Available, _getWarehouseDetails.Alloc, _getWarehouseDetails.OnHand, _getWarehouseDetails.OnOrder, _getWarehouseDetails.TransferOrder, _getWarehouseDetails.GoodsInTransit) : string.Empty;
        }
        #region Private Methods

        /// <summary>
        /// This function accept the click event of Record menu click and starts the
        /// processing of the invoice
        /// </summary>
        private async void FileRecord()
		{
            // The warning flag is cleared on every click, even one that is then ignored because a
            // record is already in progress.
            _isShowRecordWarning = false;
            // _isRecordInProgress keeps a second click from starting another ProcessInvoice while
            // the first call is still running.
            if (_isRecordInProgress)
            {
                return;
            }
            try
            {
                _isRecordInProgress = true;
                // The record tag is set only while ProcessInvoice runs, and finally clears it
                // again.
                _recordTag = SystemVariables.RecordTag;
                ProcessInvoice();
                return;
            }
            catch (Exception exception)
            {
                // Any exception from ProcessInvoice ends the call here without a message to the
                // user.
                return;
            }
            finally
            {
                // The finally block clears both fields whether ProcessInvoice returns or throws,
                // so the next click can record again.
                _isRecordInProgress = false;
                _recordTag = string.Empty;
            }
        }

        /// <summary>
        /// To get sales discount part number.
        /// </summary>
        /// <returns></returns>
        private async Task<Tuple<HelperClasses.LinkedAccount, string>> GetPartNumber()
        {
            // The loop repeats until a part number is found for the SalesDiscount account, or
            // until the user declines. Callers get null when the user declines.
            var isAccount = false;
            HelperClasses.LinkedAccount linkedAccount;
            string partNumber;
            do
            {
                // Each pass builds a new LinkedAccount from the current year start and queries its
                // SalesDiscount again.
                linkedAccount = new HelperClasses.LinkedAccount(mSysVariables.dteCurrentYearBegan);
                partNumber = await _salesDB.GetPartnumbers(linkedAccount.SalesDiscount);

                if (string.IsNullOrEmpty(partNumber))
                {
                    // Any answer other than Yes zeroes the percentage, the amount and
                    // _overAllDisc, recalculates totals, and returns null.
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.JounalCodeNotSetUp, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        DiscountPercent = 0;
                        Discount = 0;
                        _overAllDisc = 0;
                        CalcTotals(false);
                        return null;
                    }


                    // On Yes, the journal code editor is opened through the event when a handler
                    // is attached. The loop then asks again, and without a handler it simply
                    // repeats the prompt.
                    if (EventOpenInvJournalCodes != null)
                    {
                        var invJournalCodeVM = new InvJournalCodesViewModel();
                        invJournalCodeVM.OpenCodeBuilder();
                        EventOpenInvJournalCodes(invJournalCodeVM);
                    }
                }
                else
                {
                    isAccount = true;
                }

            } while (!isAccount);
            // The tuple pairs the account that was queried with the part number found for it.
            return new Tuple<HelperClasses.LinkedAccount, string>(linkedAccount, partNumber);
        }
        #endregion
    }
}
