/*
 * Reopens a posted delivery advice for adjustment and loads another stored document's header and
 * lines into the delivery advice form. AdjustViewDetail checks the document and the user's
 * approval, unlocks the form's fields and rebuilds each line's stock quantities, tax object,
 * serial-number records and bin assignments from stored data. Only after every check and rebuild
 * succeeds does it clear Posted and set Adjusting, then recalculate totals and prepare bins.
 * LoadDocForAdjustSubPar2 fetches a document by number, attaches stored dimensions, serial types
 * and tax objects to the current lines, and replays grid edits for each row. Both methods work on
 * the shared OrderDocDADTData line collection and the Adjusting flag.
 */
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.BusinessService;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel
    {
        #region Method

        /// <summary>
        /// Runs only for a posted document and does nothing otherwise. Because it is async void, a
        /// caller cannot await it or catch its exceptions, so the line checks and rebuild sit
        /// inside a try block that shows an error dialog and clears the form on failure.
        /// </summary>
        public async void AdjustViewDetail()
        {
            if (Posted)
            {
                // Documents flagged IsISTerm cannot be adjusted; the user gets a warning and the
                // document stays posted.
                if (IsISTerm)
                {
                    MessageBox.Show(SystemVariables.SaleNotadjusted, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }

                // use timestamp checking in this form to avoid concurrent update
                ValidateRevisionDataEntry();

                // Customer settings are loaded before approval and line rebuilding, so the tax
                // objects built below use the customer's current exemptions.
                await RetrieveCustomerSettings();

                // A user without ARDAAdjustmentApproval must have the adjustment approved by
                // another user who holds that right; a user who has it skips this whole block.
                if (!CommonProperties.PL_oCurrentUser.ARDAAdjustmentApproval)
                {
                    AuthorizationViewModelObj = new AuthorizationViewModel(AuthorizationType.SaleInvoiceApprove, false);
                    AuthorizationViewModelObj.WindowTitle = "Adjustment " + AuthorizationViewModelObj.WindowTitle;

                    try
                    {
                        // The approver list is limited to AR users whose ARDAAdjustmentApproval is
                        // true, so only those users can be picked in the authorization dialog.
                        AuthorizationViewModelObj.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(o => o.ARDAAdjustmentApproval == true));

                        // A granted approval is queued in _authorizeTrackingList as an adjustment
                        // record naming both the approver and the current user. A refusal or a
                        // failed user lookup ends the method with the document still posted.
                        if (Authorization())
                        {
                            var authTrackingEntity = new AuthorizeTrackingEntity();
                            authTrackingEntity.DocType = 1;
                            authTrackingEntity.SystemDate = DateTime.Today;
                            authTrackingEntity.IsAdjust = true;
                            authTrackingEntity.AuthUserName = AuthorizationViewModelObj.SelectedUser.UserName;
                            authTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            authTrackingEntity.ChangeType = (int)AuthorisationChangeType.DALine;
                            // The reason code is set only when the approver picked one; otherwise
                            // the tracking entity keeps its default.
                            if (!string.IsNullOrEmpty(AuthorizationViewModelObj.SelectedAuthorizationReason))
                                authTrackingEntity.ReasonCode = AuthorizationViewModelObj.SelectedAuthorizationReason;
                            _authorizeTrackingList.Add(authTrackingEntity);
                        }
                        else
                        {
                            return;
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                        return;
                    }
                }

                try
                {
                    // A document dated before the earliest allowed date cannot be adjusted. The
                    // exception goes to the catch below, which shows the message and clears the
                    // form.
                    if (DocDate < mSysVariables.dteEarliestAllowed)
                    { throw new InvalidUserOperationException(ExceptionMessage.ShipmentAdjustExceptionMessage); }

                    // The date picker is limited to the allowed window, so a new document date
                    // entered during the adjustment stays within it.
                    MinDocDate = mSysVariables.dteEarliestAllowed;
                    MaxDocDate = mSysVariables.dteMaximumAllowed;

                    // These flags unlock the header, notes and line grid for editing and turn
                    // Adjust, Remove and customer navigation off, so the user cannot leave the
                    // open adjustment through the toolbar.
                    IsDocDateEnable = true;
                    IsRequestedEnabled = true;
                    IsReferenceReadOnly = false;
                    IsAddInfoReadOnly = false;
                    IsChkPrintEnable = true;
                    SetAllowEditing(true);
                    IsFieldEnabled = true;
                    IsFieldDateEnabled = true;
                    IsAdjustEnable = false;
                    IsRecordEnable = true;
                    IsRemoveEnable = false;
                    IsFileRemovedEnable = false;
                    IsNotesReadOnly = false;
                    IsNavNextCustomerEnabled = false;
                    IsNavPreviousCustomerEnabled = false;
                    GetRevisionDetails();

                    // The adjustment journal starts with the document's current date and its
                    // stored journal ID, which is fetched by document number.
                    AdjJournalDate = DocDate;
                    AdjJournalID = await _deliveryAdviceDB.GetJourID(DocNumber);
                    // A stored line already partly or fully converted to an invoice (its quantity
                    // differs from its remaining quantity) blocks the adjustment.
                    var tempOrderDocDADTDataDeleted = new ObservableCollection<OrderDocDADTEntity>((await _deliveryAdviceDB.GetOrderDocDADTData(DocNumber)).Where(x => x.Qty != x.QtyRemaining || x.StockQty != x.StockQtyRemain));

                    // Any matching line, for example one with Qty 10 and QtyRemaining 4, stops the
                    // adjustment before any line is changed.
                    if (tempOrderDocDADTDataDeleted != null && tempOrderDocDADTDataDeleted.Count > 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.NoadjustAllowed);
                    }

                    // The serial adjustment list is rebuilt from scratch for each adjustment, so
                    // records from an earlier adjustment are not carried over.
                    _serialNumbersAdjusts = new SerialNumberAdjustEntity();
                    _serialNumbersAdjustEntities = new List<SerialNumberAdjustEntity>();

                    for (var i = 0; i < OrderDocDADTData.Count; i++)
                    {
                        // Every line's part must still exist in inventory. A missing part throws,
                        // and the catch below clears the form. A found part updates the line's
                        // SellFromStock flag.
                        var invEntity = await _salesDB.GetInventoryDataForPartNumber(OrderDocDADTData[i].PartNumber);
                        if (invEntity != null)
                            OrderDocDADTData[i].SellFromStock = invEntity.SellFromStock;
                        else
                            throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, OrderDocDADTData[i].PartNumber));

                        var tempOrderDocDADTData = new ObservableCollection<OrderDocDADTEntity>(await _deliveryAdviceDB.GetOrderDocDADTData(DocNumber));
                        if (tempOrderDocDADTData != null && tempOrderDocDADTData.Count > 0)
                        {
                            var orderDocDADTEntity = tempOrderDocDADTData.Where(x => x.LineNo == i + 1).FirstOrDefault();
                            if (orderDocDADTEntity != null)
                            {
                                OrderDocDADTData[i].StockQty = orderDocDADTEntity.StockQty;
                                OrderDocDADTData[i].StockQtyRemain = orderDocDADTEntity.StockQtyRemain;
                            }
                        }

                        // With tax set up, each line gets a fresh tax object built from the tax
                        // codes, the customer exemptions and the part's own exemptions. Without
                        // tax setup, the line's tax code is cleared.
                        if (TaxCodes.TaxNotSetup == false)
                        {
                            var itemTaxExemptions = new clTaxExemptions();
                            var tempItemTaxExemptions = new ObservableCollection<string>(await _invJournalCodesDB.GetInvExempts(OrderDocDADTData[i].PartNumber));

                            if (tempItemTaxExemptions != null && tempItemTaxExemptions.Count > 0)
                            {
                                foreach (var taxExemption in tempItemTaxExemptions)
                                    itemTaxExemptions.Add(taxExemption);
                            }

                            var taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions,
                                ref itemTaxExemptions)
                            { InputTaxCode = OrderDocDADTData[i].TaxCode, InputLineAmount = OrderDocDADTData[i].DisplayLineTot };

                            OrderDocDADTData[i].TaxObject = taxLine;
                            // With exactly one tax component and a nonzero stored tax amount, that
                            // amount is entered as the component's tax and the total is read back.
                            // In every other case the total is computed from the tax code and the
                            // line amount.
                            if (taxLine.Count == 1 && OrderDocDADTData[i].DisplayLineTaxAmt != Decimal.Zero)
                            {
                                taxLine[0].EnterTaxAmount = OrderDocDADTData[i].DisplayLineTaxAmt;
                                OrderDocDADTData[i].DisplayLineTaxAmt = taxLine.ReturnTotalTax();
                            }
                            else
                                OrderDocDADTData[i].DisplayLineTaxAmt = taxLine.ReturnTotalTax();

                            itemTaxExemptions = null;
                        }
                        else
                        {
                            OrderDocDADTData[i].TaxCode = string.Empty;
                        }

                        // For serial or lot tracked lines, each stored serial record of line i + 1
                        // becomes one SerialNumberAdjustEntity carrying its part, serial,
                        // location, quantity, unit, expiry, dimension and bin.
                        if (OrderDocDADTData[i].IsInvSerialType)
                        {
                            var OrderDocDADTDataSerial = new ObservableCollection<OrderDocDTSerialEntity>(await _salesDB.GetOrderDocDTSerialDataForLoadDocConversion(DocNumber, i + 1));
                            if (OrderDocDADTDataSerial != null && OrderDocDADTDataSerial.Count > 0)
                            {
                                for (var ii = 0; ii < OrderDocDADTDataSerial.Count; ii++)
                                {
                                    var serialNumbersAdjust = new SerialNumberAdjustEntity();
                                    // Only serial type 0 with a non-empty NewType gets a status
                                    // parse. The first character becomes LastStatus, and
                                    // characters two and three become LastDoc unless LastStatus is
                                    // 2 and the text after the first character equals DocNumber.
                                    // For example, NewType "3XY" gives LastStatus 3 and LastDoc
                                    // "XY".
                                    if (OrderDocDADTDataSerial[ii].SerialLotType == 0)
                                    {
                                        if (OrderDocDADTDataSerial[ii].NewType.Length > 0)
                                        {

                                            var Status = OrderDocDADTDataSerial[ii].NewType.Substring(0, 3);
                                            var lastStatus = OrderDocDADTDataSerial[ii].NewType.Substring(1);
                                            var lastStatus1 = Convert.ToInt32(Status.Substring(0, 1));

                                            if (Status.Length > 0)
                                            {
                                                var substringDoc = Status.Substring(1, 2);
                                                var statuslength = 0;

                                                statuslength = 2;
                                                if (lastStatus1 != statuslength || string.Compare(DocNumber, lastStatus) != 0)
                                                {
                                                    serialNumbersAdjust.LastDoc = Status.Substring(1, 2);
                                                }
                                            }

                                            serialNumbersAdjust.LastStatus = lastStatus1;
                                        }
                                    }
                                    serialNumbersAdjust.LineNumber = i + 1;
                                    serialNumbersAdjust.PartNumber = OrderDocDADTData[i].PartNumber;
                                    serialNumbersAdjust.SerialNumber = OrderDocDADTDataSerial[ii].SerialNumber;
                                    serialNumbersAdjust.Location = OrderDocDADTData[i].Location;
                                    serialNumbersAdjust.Quantity = OrderDocDADTDataSerial[ii].Qty;
                                    serialNumbersAdjust.Unit = OrderDocDADTDataSerial[ii].Unit;
                                    serialNumbersAdjust.IsExpiryDateExists = OrderDocDADTDataSerial[ii].IsExpiryDate;
                                    if (OrderDocDADTDataSerial[ii].IsExpiryDate)
                                        serialNumbersAdjust.ExpiryDate = OrderDocDADTDataSerial[ii].ExpiryDate;
                                    serialNumbersAdjust.SerialLotType = OrderDocDADTDataSerial[ii].SerialLotType;
                                    serialNumbersAdjust.IsDimensionExists = OrderDocDADTDataSerial[ii].IsDimensionExist;
                                    serialNumbersAdjust.Dimension = OrderDocDADTDataSerial[ii].Dimension;
                                    // A record with no bin is stored with BinID 0.
                                    serialNumbersAdjust.BinID = OrderDocDADTDataSerial[ii].BinID.HasValue ? OrderDocDADTDataSerial[ii].BinID : (long)0;
                                    serialNumbersAdjust.Bin = OrderDocDADTDataSerial[ii].BinCode;


                                    _serialNumbersAdjustEntities.Add(serialNumbersAdjust);
                                }
                            }
                        }

                        // Each row's bins are fetched, and the row's bin locations and bin IDs are
                        // handed to UpdateBinQtyAssignList with the row's full quantity. The
                        // zero-based row index b stands for document line b + 1.
                        for (int b = 0; b < OrderDocDADTData.Count; b++)
                        {
                            GetAllBinItems(OrderDocDADTData.ElementAt(b).PartNumber, OrderDocDADTData.ElementAt(b).Location, b + 1, DocNumber);
                            var binlocation = OrderDocDADTData.ElementAt(b).BinLocation;
                            string BinIDCheck;
                            // An empty text form of BinId falls back to "0", so the
                            // Convert.ToInt64 calls below always get a number to parse.
                            if (!string.IsNullOrEmpty(OrderDocDADTData.ElementAt(b).BinId.ToString()))
                            {
                                BinIDCheck = (OrderDocDADTData.ElementAt(b).BinId.ToString());
                            }
                            else
                            { BinIDCheck = "0"; }

                            // Comma-separated locations are paired by position with the
                            // comma-separated bin IDs, so the nth location goes with the nth ID.
                            if (binlocation.Contains(","))
                            {
                                var _BinLocation = binlocation.Split(',');
                                var _BinQty = BinIDCheck.Split(',');
                                for (int bin = 0; bin < _BinLocation.Count() - 1; bin++)
                                {
                                    UpdateBinQtyAssignList(b, OrderDocDADTData.ElementAt(b).PartNumber, _BinLocation[bin], OrderDocDADTData.ElementAt(b).Qty, Convert.ToInt64(_BinQty[bin]));
                                }
                            }
                            else
                            {
                                UpdateBinQtyAssignList(b, OrderDocDADTData.ElementAt(b).PartNumber, binlocation, OrderDocDADTData.ElementAt(b).Qty, Convert.ToInt64(BinIDCheck));
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any failure in the checks or the rebuild shows the error and clears the
                    // form. Posted stays true because the state change below is never reached.
                    ErrorDialog.ShowDialog(ex, false);
                    await ClearForm(true);

                    return;
                }

                // These flags change only after every check above has passed, which switches the
                // form from posted display into adjustment editing with totals calculation turned
                // back on.
                Posted = false;
                DontCalcTotals = false;
                Adjusting = true;

                // When tax codes changed, every row replays a quantity edit so its amounts and tax
                // are recomputed before the totals.
                if (_isTaxCodeChanged == true && OrderDocDADTData != null && OrderDocDADTData.Count > 0)
                {
                    int a = OrderDocDADTData.Count;
                    for (int i = 0; i < a; i++)
                    {
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(DAFieldName.Qty), i, false, true, false, false, false, false, false, false);
                    }
                }


                // Totals are recalculated once after all rows are rebuilt, and bins are then
                // prepared for the adjustment.
                CalcTotals(false);

                PrepareBinForAdjust();
            }
        }

        /// <summary>
        /// Loads the document DocNo into the form. If no document is found, nothing happens. If one
        /// is found, Adjusting stays true for the whole load and is reset at the end.
        /// </summary>
        private async void LoadDocForAdjustSubPar2(string DocNo)
        {
            OrderDocDADTEntity orderDocDADTEntity;
            var tempOrderDocDADTDataCopy = new ObservableCollection<OrderDocDADTEntity>();
            // The empty collection created above is replaced here, so every edit made through
            // tempOrderDocDADTDataCopy goes to the collection that OrderDocDADTData returns.
            tempOrderDocDADTDataCopy = OrderDocDADTData;
            var orderDocEntity = await _deliveryAdviceDB.GetDocDataFromLoadDocConversion(DocNo);
            if (orderDocEntity != null)
            {
                Adjusting = true;
                //Tax processing
                if (TaxCodes.TaxNotSetup == false)
                {
                    GridVisible = CommonProperties.PL_oCurrentUser.LineVisible;
                    GridEditable = CommonProperties.PL_oCurrentUser.LineEditable;

                    var orderDocDADTDataDimension = new ObservableCollection<InvoiceDocDimensionsEntity>(await _deliveryAdviceDB.GetOrderDocDADTDimensionsData(DocNo));
                    if (orderDocDADTDataDimension != null && orderDocDADTDataDimension.Count > 0)
                    {
                        for (int i = 0; i < tempOrderDocDADTDataCopy.Count; i++)
                        {
                            // Dimensions are matched to lines by DocLineNo equal to LineNo and
                            // stored as pairs of the dimension ID's text and its value. For
                            // example, ID 5 with value "N" becomes ("5", "N").
                            var tempItemDimensions =
                                orderDocDADTDataDimension.Where(x => x.DocLineNo == tempOrderDocDADTDataCopy[i].LineNo);
                            if (tempItemDimensions.ToList().Count > 0)
                            {
                                tempOrderDocDADTDataCopy[i].DimensionSet = true;
                                tempOrderDocDADTDataCopy[i].DimensionList = new List<KeyValuePair<string, string>>();
                                foreach (var dimension in tempItemDimensions)
                                {
                                    tempOrderDocDADTDataCopy[i].DimensionList.Add(new KeyValuePair<string, string>(
                                        Convert.ToString(dimension.DimensionID), dimension.DimensionValue));
                                }

                            }

                        }
                    }

                    var orderDocDADTDataSerial = new ObservableCollection<OrderDocDTSerialEntity>(await _salesDB.GetOrderDocDTSerialDataForLoadDocConversion(DocNo));
                    if (orderDocDADTDataSerial != null && orderDocDADTDataSerial.Count > 0)
                    {
                        foreach (OrderDocDTSerialEntity orderDocDTSerialEntity in orderDocDADTDataSerial)
                        {
                            // Serial records are placed by LineNo - 1, so LineNo 3 appends to row
                            // index 2. Several records for one line concatenate their NewType text
                            // onto that row.
                            tempOrderDocDADTDataCopy[(int)(orderDocDTSerialEntity.LineNo - 1)].NewType +=
                                orderDocDTSerialEntity.NewType;
                        }
                    }
                    // The tax codes are given the sales module's account reference and set up
                    // before any tax line is built from them.
                    TaxCodes.AccRef = HelperClasses.CommonProperties.GetModuleAccReference(ModuleCode.SalesCode);
                    TaxCodes.IsShortenReference = true;   // convert from TaxCodeShortenReference
                    TaxCodes.SetupReferences();

                    for (int i = 0; i < tempOrderDocDADTDataCopy.Count; i++)
                    {
                        var itemTaxExemptions = new clTaxExemptions();
                        var tempItemTaxExemptions =
                            new ObservableCollection<string>(
                                await _invJournalCodesDB.GetInvExempts(tempOrderDocDADTDataCopy[i].PartNumber));
                        if (tempItemTaxExemptions != null && tempItemTaxExemptions.Count > 0)
                        {
                            foreach (var taxExemption in tempItemTaxExemptions)
                                itemTaxExemptions.Add(taxExemption);
                        }
                        var taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemTaxExemptions)
                        {
                            InputTaxCode = tempOrderDocDADTDataCopy[i].TaxCode,
                            InputLineAmount = tempOrderDocDADTDataCopy[i].DisplayLineTot
                        };
                        tempOrderDocDADTDataCopy[i].TaxObject = taxLine;

                        // Same rule as in AdjustViewDetail: a single component with a nonzero
                        // stored tax keeps that amount, and otherwise tax is recomputed from the
                        // code and the line amount.
                        if (taxLine.Count == 1 && tempOrderDocDADTDataCopy[i].DisplayLineTaxAmt != Decimal.Zero)
                        {
                            taxLine[0].EnterTaxAmount = tempOrderDocDADTDataCopy[i].DisplayLineTaxAmt;
                            tempOrderDocDADTDataCopy[i].DisplayLineTaxAmt = taxLine.ReturnTotalTax();
                        }
                        else
                            tempOrderDocDADTDataCopy[i].DisplayLineTaxAmt = taxLine.ReturnTotalTax();

                        itemTaxExemptions = null;
                    }
                }
                else
                {
                    for (int i = 0; i < tempOrderDocDADTDataCopy.Count; i++)
                    {
                        tempOrderDocDADTDataCopy[i].TaxCode = string.Empty;
                    }
                }

                for (int rowIndex = 0;
                    rowIndex < tempOrderDocDADTDataCopy.Count;
                    ++rowIndex)
                {
                    // Each row first replays a part-number edit and has its remaining quantity
                    // set. The (int) cast drops fractions, so an ordered quantity of 2.75 base
                    // units becomes 2.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(DAFieldName.PartNumber),
                        rowIndex, false, true, false, false, true, false, false, false);
                    SetRemainQty(rowIndex, (int)tempOrderDocDADTDataCopy[rowIndex].OrderedQtyInBaseUOM);
                    OrderDocDADTData[rowIndex].TaxObject = tempOrderDocDADTDataCopy[rowIndex].TaxObject;

                    // Rows with a part replay the quantity edit twice, first with the last flag
                    // true and then false. After that, the tax, remarks, sales-order link and
                    // dimension values held in the copy are written back to the row.
                    if (!string.IsNullOrEmpty(OrderDocDADTData[rowIndex].PartNumber))
                    {
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(DAFieldName.Qty),
                        rowIndex, false, true, false, false, false, false, false, true);
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(DAFieldName.Qty),
                                       rowIndex, false, true, false, false, false, false, false, false);
                    }
                    OrderDocDADTData[rowIndex].TaxCode = tempOrderDocDADTDataCopy[rowIndex].TaxCode;
                    OrderDocDADTData[rowIndex].TaxPercentage = tempOrderDocDADTDataCopy[rowIndex].TaxPercentage;
                    OrderDocDADTData[rowIndex].DisplayLineTaxAmt = tempOrderDocDADTDataCopy[rowIndex].DisplayLineTaxAmt;
                    OrderDocDADTData[rowIndex].Remarks = tempOrderDocDADTDataCopy[rowIndex].Remarks;
                    OrderDocDADTData[rowIndex].lineNoSO = tempOrderDocDADTDataCopy[rowIndex].lineNoSO;
                    OrderDocDADTData[rowIndex].DocSONo = tempOrderDocDADTDataCopy[rowIndex].DocSONo;
                    OrderDocDADTData[rowIndex].GetProNatureSuggestion();
                    // Update dimension object

                    OrderDocDADTData[rowIndex].DimensionList = tempOrderDocDADTDataCopy[rowIndex].DimensionList;
                    OrderDocDADTData[rowIndex].DimensionSet = tempOrderDocDADTDataCopy[rowIndex].DimensionSet;

                }

                // The header is copied only when the user may create a delivery advice by balance,
                // or when the source is a take-away or working order. Otherwise the lines and grid
                // are emptied.
                if (CommonProperties.PL_oCurrentUser.DACreateByBalAllowed || orderDocEntity.DocType == (int)eDocType.TakeAway || orderDocEntity.DocType == (int)eDocType.WorkingOrder)
                {
                    // Both header entities are recreated. The save entity keeps only the source's
                    // load-conversion and credit-note links.
                    _deliveryAdviceData = new OrderDocEntity();
                    _deliveryAdviceDataForSave = new OrderDocEntity();

                    _deliveryAdviceData.DocNumber = DocNo;
                    _deliveryAdviceDataForSave.LoadDocConvert = orderDocEntity.LoadDocConvert;
                    _deliveryAdviceDataForSave.CreditNoteID = orderDocEntity.CreditNoteID;
                    _deliveryAdviceData.RequestedDate = orderDocEntity.RequestedDate;
                    _deliveryAdviceData.CustomerId = orderDocEntity.CustomerId;
                    _deliveryAdviceData.LobID = orderDocEntity.LobID;

                    // A user without DAChangeCusAllowed gets the customer code and name fields
                    // locked.
                    if (!CommonProperties.PL_oCurrentUser.DAChangeCusAllowed)
                    {
                        IsCustomerCodeReadOnly = true;
                        IsCustomerNameReadOnly = true;
                    }

                    // The customer is picked by code from the loaded customer list, and
                    // SelectedCustomer is null when no code matches.
                    SelectedCustomer =
                        Customers.Where(x => x.CustomerCode == orderDocEntity.CustomerId).FirstOrDefault();

                    _deliveryAdviceData.LoadingGroup = orderDocEntity.LoadingGroup;
                    _deliveryAdviceData.BranchId = orderDocEntity.BranchId;

                    // Project code auto assign
                    if (SelectedCustomer.AskProjectCodeAtSales == "true" || CommonProperties.PL_Type == "Edit")
                    {
                        // The project code is copied only when the customer's
                        // AskProjectCodeAtSales holds the text "true" or PL_Type is "Edit".
                        _deliveryAdviceData.ProjectCode = orderDocEntity.ProjectCode;
                    }

                    _deliveryAdviceData.SalesPerson = orderDocEntity.SalesPerson;
                    _deliveryAdviceData.ModeTransaction = orderDocEntity.ModeTransaction;
                    // With SetDANoPostOption the source's Posted value is copied. Otherwise, with
                    // SetDAPostPreference, Posted is forced to true. With neither setting, the new
                    // entity's default is kept.
                    if (CommonProperties.PL_oCurrentUser.SetDANoPostOption)
                        _deliveryAdviceData.Posted = orderDocEntity.Posted;
                    else if (CommonProperties.PL_oCurrentUser.SetDAPostPreference)
                        _deliveryAdviceData.Posted = true;
                    _deliveryAdviceData.DocDate = orderDocEntity.DocDate;
                    _deliveryAdviceData.DocDiscPercentage = orderDocEntity.DocDiscPercentage;
                    _deliveryAdviceData.DocDiscAmount = orderDocEntity.DocDiscAmount;

                    _deliveryAdviceData.SalesTerms = orderDocEntity.SalesTerms;

                    _deliveryAdviceData.Subtotal = orderDocEntity.Subtotal;
                    _deliveryAdviceData.TotalTax = orderDocEntity.TotalTax;
                    _deliveryAdviceData.TotalIncl = orderDocEntity.TotalIncl;

                    _deliveryAdviceData.TransactionType = orderDocEntity.TransactionType;
                    _deliveryAdviceData.ReceiptType = orderDocEntity.ReceiptType;
                    _deliveryAdviceData.CurrencyId = orderDocEntity.CurrencyId;
                    _deliveryAdviceData.Reference1 = orderDocEntity.Reference1;
                    _deliveryAdviceData.Reference2 = orderDocEntity.Reference2;
                    _deliveryAdviceData.Reference3 = orderDocEntity.Reference3;
                    _deliveryAdviceData.Note = orderDocEntity.Note;

                    _deliveryAdviceData.ModuleCode = orderDocEntity.ModuleCode;
                    _deliveryAdviceData.Attachment = orderDocEntity.Attachment;
                    _deliveryAdviceData.LobID = orderDocEntity.LobID;

                    // The note is rebuilt from the receipt name and address lines. A non-empty
                    // name replaces the note, and each later non-empty part is appended after a
                    // newline. For example, name "N" and address line "A" give "N\nA". If the name
                    // is empty, the address parts are appended to the source note.
                    if (CommonProperties.PL_oCurrentUser.DASetDescAsNoteAllowed)
                    {
                        if (!string.IsNullOrEmpty(orderDocEntity.ReceiptName.Trim()))
                            _deliveryAdviceData.Note = orderDocEntity.ReceiptName;
                        if (!string.IsNullOrEmpty(orderDocEntity.ReceiptAddress1.Trim()))
                            _deliveryAdviceData.Note = _deliveryAdviceData.Note + "\n" + orderDocEntity.ReceiptAddress1;
                        if (!string.IsNullOrEmpty(orderDocEntity.ReceiptAddress2.Trim()))
                            _deliveryAdviceData.Note = _deliveryAdviceData.Note + "\n" + orderDocEntity.ReceiptAddress2;
                        if (!string.IsNullOrEmpty(orderDocEntity.ReceiptAddress3.Trim()))
                            _deliveryAdviceData.Note = _deliveryAdviceData.Note + "\n" + orderDocEntity.ReceiptAddress3;
                        if (!string.IsNullOrEmpty(orderDocEntity.ReceiptPostalCode.Trim()))
                            _deliveryAdviceData.Note = _deliveryAdviceData.Note + "\n" + orderDocEntity.ReceiptPostalCode;


                    }

                    // Vessel, loading group and branch are picked by matching codes in their
                    // loaded lists, and each becomes null when no code matches.
                    SelectedVessel =
                        Vessels.Where(x => x.LOB == orderDocEntity.LobID).FirstOrDefault();

                    SelectedLoadingGroup =
                    LoadingGroups.Where(x => x.LoadingGroupCode == orderDocEntity.LoadingGroup).FirstOrDefault();

                    SelectedBranch = Branchs.Where(x => x.BranchCode == orderDocEntity.BranchId).FirstOrDefault();

                    // The currency is selected only when the user may change it. Otherwise the
                    // currency field is locked and the current selection is left as it is.
                    if (CommonProperties.PL_oCurrentUser.DAChangeCurAllowed)
                    {
                        SelectedCurrency =
                            CurrencyCodes.Where(x => x.CurrencyCode == orderDocEntity.CurrencyId).FirstOrDefault();
                    }
                    else
                        IsCurrencyReadOnly = true;

                    // GetData runs after the header is filled, and totals are then recalculated.
                    GetData();
                    CalcTotals(false);
                }
                else
                {
                    OrderDocDADTData.Clear();
                    GridLineData.Clear();
                }

                // Adjusting is reset only when a document was found, because this line sits inside
                // that branch.
                Adjusting = false;
            }
        }
        #endregion
    }
}
