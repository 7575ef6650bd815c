/*
 * Loads a saved sales document into the point-of-sale dashboard so it can be adjusted or
 * converted, and also provides helpers for opening a new sale, refreshing prices, checking the
 * cash drawer and building connection settings. EditAdjustDocument checks whether the current user
 * may adjust that document type. If not, another permitted user must enter a password, and that
 * approval is recorded before control passes to LoadDocumentForConversion. The loader reads the
 * header and lines through a POSDashboardDB, fills the header properties and SalesEntities, and
 * attaches serial rows. It then warns if journals were already invoiced, and finally runs
 * CallRelatedToLines and CallAfterLinesLoaded. IsLoadingOrConverting, DontCalcTotals and Posted
 * are shared flags that are raised during a load and lowered on its normal and handled-error
 * exits. Several methods are async void or block on tasks with .Result, so callers cannot await
 * their completion.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using System.Windows;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Microsoft.Practices.ServiceLocation;
using GalaSoft.MvvmLight.Messaging;
using System.Security.AccessControl;
using System.Runtime.CompilerServices;
using Palladium.DataAccess.Repository.PointOfSale;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System.Runtime.Serialization;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using System.Collections;
using Palladium.ViewModels.HelperClasses;
using Palladium.Entities.PointOfSale;
using System.Timers;
using System.Net.NetworkInformation;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using System.Web.Services.Protocols;
using Palladium.Model;
using System.Configuration;
using System.ComponentModel;
using System.IO;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region [Private Methods]


        #region [Edit/Adjust Documents]
        /// <summary>
        /// <see cref="EditAdjustDocument"/> - Method to Edit Document.
        /// </summary>
        /// <param name="DocNo"> Document No </param>
        ///  <param name="documentType"> <see cref="SalesDocPickerTypeToFind"/> </param>
        public async void EditAdjustDocument(string DocNo, SalesDocPickerTypeToFind documentType, string connectionString = "")
        {
            #region [Check authorization if it has not admin or permission of adjusting the transactions]
            //To Check the authorization for adjusting the user
            bool isAuthRequired = false;

            //Check the permission for each trascation to adjust
            switch (documentType)
            {
                // Each type checks its own adjustment flag: invoices use ARSOAdjAllowed, credit
                // notes ARLBAdjAllowed and quotes ARSQAdjAllowed. An admin skips the check in
                // every case.
                case SalesDocPickerTypeToFind.Invoice:
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARSOAdjAllowed)
                        isAuthRequired = true;
                    break;

                case SalesDocPickerTypeToFind.CreaditNote:
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARLBAdjAllowed)
                        isAuthRequired = true;
                    break;

                case SalesDocPickerTypeToFind.Quote:
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARSQAdjAllowed)
                        isAuthRequired = true;
                    break;

                // Any other document type leaves isAuthRequired false, so it loads straight away
                // without a password prompt.
                default:
                    break;
            }

            if (isAuthRequired)
            {
                try
                {
                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AllowARTransactionsEditing);
                    _authorizationViewModel.WindowTitle = "Adjustment " + _authorizationViewModel.WindowTitle;
                    // The authorizer list is rebuilt on every call and uses the same per-type
                    // rule, so only users who could adjust this document themselves are offered.
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                    foreach (UserEntity user in new List<UserEntity>(await _commonAccessDB.GetARUsers()))
                    {
                        switch (documentType)
                        {
                            case SalesDocPickerTypeToFind.Invoice:
                                if (user.IsAdmin || user.ARSOAdjAllowed)
                                    _authorizationViewModel.UserList.Add(user);
                                break;

                            case SalesDocPickerTypeToFind.CreaditNote:
                                if (user.IsAdmin || user.ARLBAdjAllowed)
                                    _authorizationViewModel.UserList.Add(user);
                                break;

                            case SalesDocPickerTypeToFind.Quote:
                                if (user.IsAdmin || user.ARSQAdjAllowed)
                                    _authorizationViewModel.UserList.Add(user);
                                break;

                            default:
                                break;
                        }
                    }

                    // Repeats the dialog until a password matches, so a wrong entry never ends the
                    // loop by itself; only cancelling the dialog or an exception leaves it.
                    do
                    {
                        // A false result means the dialog was dismissed, so the method returns
                        // without loading the document and no tracking entry is added.
                        if (!EventOpenAuthorization(_authorizationViewModel))
                        {
                            IsLoadingOrConverting = false;
                            return;
                        }

                        // The password is checked against the user picked in the dialog, not the
                        // logged-in user, so approval comes from whoever holds the permission.
                        if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                            break;

                        CustomMessageBoxPOS.Show(
                            string.Format(SystemVariables.PasswordFailure,
                            SystemVariables.ApplicationProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning));
                        // Clearing the entered password makes the reopened dialog start empty
                        // after a failed attempt.
                        _authorizationViewModel.Password = null;
                    }
                    while (true);

                    // Records who approved the adjustment (AuthUserName) and who requested it
                    // (UserName), tagged with ChangeType.AR_Adjust and the optional reason code.
                    AuthorizeTrackingEntity AuthTrackObj = new AuthorizeTrackingEntity();
                    AuthTrackObj.DocType = 1;
                    AuthTrackObj.IsAdjust = true;
                    AuthTrackObj.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    AuthTrackObj.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    AuthTrackObj.ChangeType = (int)ChangeType.AR_Adjust;

                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                        AuthTrackObj.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;

                    // Entries accumulate in _authorizeTrackingList; this method only appends and
                    // never clears the list.
                    _authorizeTrackingList.Add(AuthTrackObj);
                }
                catch (Exception ex)
                {
                    // Any failure while fetching users or showing the dialog stops the adjustment,
                    // and the document is not loaded.
                    IsLoadingOrConverting = false;
                    ErrorDialog.ShowDialog(ex);
                    return;
                }
            }
            #endregion
            // LoadDocumentForConversion is async void, so this call returns at its first await and
            // the load goes on after EditAdjustDocument has finished.
            LoadDocumentForConversion(DocNo, connectionString);
        }
        /// <summary>
        /// <see cref="LoadDocumentForConversion"/> - Method to Load previous Sales Order.
        /// </summary>
        /// <param name="DocNo"> Document No </param>
        public async void LoadDocumentForConversion(string DocNo, string connectionString = "")
        {
            #region [Initial blank the bom datagrid]
            // Bill-of-materials lists from a previous document are emptied first, so leftover rows
            // cannot mix with the lines loaded below.
            _listBOM.Clear();
            _listInvBinExtRowIdBOM.Clear();
            _listInvBinExtRowId.Clear();
            IsBOMEnabled = false;
            #endregion

            bool fisForeign = false; //Variable to Set the IsForeign Setting
            _isShowWarning = false;
            // Remains true until the method returns, including on the handled-error and cancel
            // paths below.
            IsLoadingOrConverting = true; //System is loading or converting

            // Header, lines and journal IDs are read through this instance, so passing a
            // connectionString loads from that database, while an empty string uses whatever
            // POSDashboardDB defaults to.
            POSDashboardDB posDashboardDB = new POSDashboardDB(connectionString);
            try
            {
                // Both flags stay true while properties and lines are filled, and are set back to
                // false once lines are in place or when loading fails.
                DontCalcTotals = Posted = true;

                //Sets transactions to be invoiced
                SalesEntities = new ObservableCollection<SalesEntity>();

                OrderDocEntity orderDocEntity = new OrderDocEntity();
                ObservableCollection<OrderDocDTEntity> listOrderDocDT = null;

                #region [Load Order doc object and Order DocDT object by Document No]
                // Order Doc.
                orderDocEntity = await posDashboardDB.GetOrderDoc(DocNo);

                //Sets customer
                if (orderDocEntity != null)
                    Customer = orderDocEntity.CustomerName;
                // Awaited before the price list is chosen, because CustomerPricelist below depends
                // on the customer settings just retrieved.
                await RetrieveCustomerSettings(connectionString);
                #endregion

                #region [Load Order DocDT object]
                // The POS price list wins when PL_UsePosPricelist is set; otherwise the customer's
                // list is used. A lay-by with IsLaybyPriceList on overrides both with
                // ARLaybyPricelist.
                string PriceList = SystemVariables.PL_UsePosPricelist ? SystemVariables.PL_PosPricelist : CustomerPricelist;
                DateTime dtDocDate = System.Convert.ToDateTime(mSysVariables.dteSessionDate);
                if (IsLBChecked)
                {
                    if (_defaultOptions.IsLaybyPriceList)
                    {
                        PriceList = _defaultOptions.ARLaybyPricelist;
                    }
                }
                // Lines are priced as of the session date rather than the stored document date,
                // using the chosen price list and the default inventory location.
                listOrderDocDT = new ObservableCollection<OrderDocDTEntity>(
                    await posDashboardDB.GetOrderDocDTData(
                        DocNo, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation,
                        PriceList, dtDocDate)
                        );

                // The SO number is tried first, for SO-to-invoice or for adjusting an order or
                // lay-by. The quote number is used only when no SO branch applies. Both pass the
                // "SO" type to LoadBOMDoc.
                if (!string.IsNullOrEmpty(ExistingSoNumber) && (IsSoToInvoice || (IsAdjusting && (IsOrderChecked || IsLBChecked))))
                {
                    LoadBOMDoc(ExistingSoNumber, "SO", connectionString);
                }
                else if (!string.IsNullOrEmpty(ExistingQuoteNumber) && (IsQuoteToInvoice || (IsAdjusting && IsQuoteChecked)))
                {
                    LoadBOMDoc(ExistingQuoteNumber, "SO", connectionString);
                };


                #endregion


                // When no header is found, the header fields and lines are left empty, but the
                // serial, journal and after-load steps below still run.
                if (orderDocEntity != null)
                {
                    fisForeign = orderDocEntity.IsForeign;
                    DocNumber = orderDocEntity.DocumentNumber;
                    convertDocNum = orderDocEntity.DocumentNumber;
                    _tempGuid = orderDocEntity.DocumentNumber;
                    CustInfo = orderDocEntity.SoldTo;

                    DiscountPerc = orderDocEntity.DiscountPercentage;
                    // The foreign flag stored on the document decides whether foreign-currency or
                    // local amounts fill the discount and totals.
                    Discount = fisForeign ? orderDocEntity.DiscountAmountForeign : orderDocEntity.DiscountAmount;
                    RevisionNumber = orderDocEntity.RevisionNumber;
                    // Falls back to the document number when no reference was stored, so
                    // POSReference is never blank for a loaded document.
                    POSReference = string.IsNullOrEmpty(orderDocEntity.Reference) ? DocNumber : orderDocEntity.Reference;
                    ShipDescription = orderDocEntity.ShipTo;

                    if (!fisForeign)
                    {
                        SubTotal = orderDocEntity.SubTotal;
                        VAT = orderDocEntity.VAT;
                        GrandTotal = orderDocEntity.Total;
                    }
                    else
                    {
                        SubTotal = orderDocEntity.SubTotalForeign;
                        VAT = orderDocEntity.VATForeign;
                        GrandTotal = orderDocEntity.TotalForeign;
                    }

                    SalesPerson = orderDocEntity.SalesName;
                    Notes = orderDocEntity.Notes;
                    SalesName = !string.IsNullOrEmpty(orderDocEntity.SalesName) ? orderDocEntity.SalesName : string.Empty;
                    AdditionalInfo = orderDocEntity.AdditionalInfo;
                    ExchangeRate = orderDocEntity.ExchangeRate;
                    SelectedTerms = orderDocEntity.Term;

                    // Indexes 0 to 11 are read unconditionally, so FieldDataList must hold at
                    // least twelve entries. A shorter list throws and is handled by the outer
                    // catch, which clears the form.
                    if (FieldDataList != null)
                    {
                        // A stored value is kept only when that slot's allowed list contains it;
                        // otherwise, or when the slot has no list, the field becomes null.
                        OptionalField0 = FieldDataList[0] != null ? FieldDataList[0].Contains(orderDocEntity.Field1) ? orderDocEntity.Field1 : null : null;
                        OptionalField1 = FieldDataList[1] != null ? FieldDataList[1].Contains(orderDocEntity.Field2) ? orderDocEntity.Field2 : null : null;
                        OptionalField2 = FieldDataList[2] != null ? FieldDataList[2].Contains(orderDocEntity.Field3) ? orderDocEntity.Field3 : null : null;
                        OptionalField3 = FieldDataList[3] != null ? FieldDataList[3].Contains(orderDocEntity.Field4) ? orderDocEntity.Field4 : null : null;
                        OptionalField4 = FieldDataList[4] != null ? FieldDataList[4].Contains(orderDocEntity.Field5) ? orderDocEntity.Field5 : null : null;
                        OptionalField5 = FieldDataList[5] != null ? FieldDataList[5].Contains(orderDocEntity.Field6) ? orderDocEntity.Field6 : null : null;
                        OptionalField6 = FieldDataList[6] != null ? FieldDataList[6].Contains(orderDocEntity.Field7) ? orderDocEntity.Field7 : null : null;
                        OptionalField7 = FieldDataList[7] != null ? FieldDataList[7].Contains(orderDocEntity.Field8) ? orderDocEntity.Field8 : null : null;
                        OptionalField8 = FieldDataList[8] != null ? FieldDataList[8].Contains(orderDocEntity.Field9) ? orderDocEntity.Field9 : null : null;
                        OptionalField9 = FieldDataList[9] != null ? FieldDataList[9].Contains(orderDocEntity.Field10) ? orderDocEntity.Field10 : null : null;
                        OptionalField10 = FieldDataList[10] != null ? FieldDataList[10].Contains(orderDocEntity.Field11) ? orderDocEntity.Field11 : null : null;
                        OptionalField11 = FieldDataList[11] != null ? FieldDataList[11].Contains(orderDocEntity.Field12) ? orderDocEntity.Field12 : null : null;
                        // Fields 13 and 14 have no allowed-value list and are copied as stored.
                        // The weights are also set only inside this FieldDataList check.
                        OptionalField12 = orderDocEntity.Field13;
                        OptionalField13 = orderDocEntity.Field14;

                        WeightCL = orderDocEntity.TotalWeight;
                        VolumetricCL = orderDocEntity.TotalVolWeight;

                    }

                    #region [Assign entity details to SalesEntities object]
                    if (listOrderDocDT != null && listOrderDocDT.Count > 0)
                    {
                        clTaxExemptions NoTaxMembership = new clTaxExemptions();

                        for (int i = 0; i < listOrderDocDT.Count; i++)
                        {
                            #region  Update the details of DTs to Entity
                            SalesEntity salesEntity = new SalesEntity();
                            SalesEntities.Add(salesEntity);

                            salesEntity = new SalesEntity();
                            salesEntity = SalesEntities[i];
                            // LineNumber keeps the stored line number, while RowId is the 1-based
                            // position in this load. The serial lookup later uses position i + 1,
                            // not LineNumber.
                            salesEntity.LineNumber = listOrderDocDT[i].LineNo;
                            salesEntity.RowId = i + 1;
                            salesEntity.Number = listOrderDocDT[i].PartNumber;
                            salesEntity.Location = listOrderDocDT[i].Location;
                            salesEntity.Description = listOrderDocDT[i].PartDesc;
                            // An uncleared document loads only what is still outstanding; for
                            // example, 10 ordered with 4 already delivered loads Qty 6. A cleared
                            // document loads the full 10. OrigQtyRemain always keeps the remaining
                            // figure.
                            salesEntity.Qty = orderDocEntity.IsCleared ? listOrderDocDT[i].Qty : listOrderDocDT[i].QtyRemaining;
                            salesEntity.OrigQtyRemain = listOrderDocDT[i].QtyRemaining;
                            salesEntity.Unit = listOrderDocDT[i].Unit;
                            salesEntity.TaxCode = !string.IsNullOrEmpty(listOrderDocDT[i].TaxCode) ? listOrderDocDT[i].TaxCode : string.Empty;
                            salesEntity.Type = listOrderDocDT[i].Type;
                            // Math.Round on a decimal rounds halves to even, so 12.345 becomes
                            // 12.34 and 12.355 becomes 12.36. OrigPrice holds the same rounded
                            // value for later comparison.
                            salesEntity.Price = !fisForeign ? Math.Round(listOrderDocDT[i].PriceEaInc, 2) : Math.Round(listOrderDocDT[i].EaIncTaxF, 2);
                            //Set the unchanged value
                            salesEntity.OrigPrice = !fisForeign ? Math.Round(listOrderDocDT[i].PriceEaInc, 2) : Math.Round(listOrderDocDT[i].EaIncTaxF, 2);
                            salesEntity.IsDiscountTAX = listOrderDocDT[i].DiscountTax;
                            salesEntity.IsAutoBuild = listOrderDocDT[i].IsAutoBuild;

                            // The zero-price check always reads the local price, even for a
                            // foreign document.
                            if (listOrderDocDT[i].PriceEaInc == 0)
                            {
                                _isShowWarning = true;
                            }

                            salesEntity.Tax = !fisForeign ? listOrderDocDT[i].LineTaxAmt : listOrderDocDT[i].LineTaxAmtF;
                            salesEntity.Amount = !fisForeign ? listOrderDocDT[i].LineTotInc : listOrderDocDT[i].TotIncTaxF;
                            salesEntity.IsSerialDimension = listOrderDocDT[i].IsDimensionExist;
                            // Starts from a fresh tax line built on the current tax codes and
                            // customer exemptions. It is replaced only when the stored tax object
                            // deserializes successfully.
                            clTaxLine oTxLine = new clTaxLine(ref oTaxCodes, ref CustomerExemptions, ref NoTaxMembership);
                            // Once a cast error has been seen,
                            // _isDeserializeExceptionForDocConversion stays true. Later lines, and
                            // later loads, then skip deserialization and keep the fresh tax line.
                            if (!_isDeserializeExceptionForDocConversion && listOrderDocDT[i].TaxObj != null)
                            {
                                try
                                {
                                    oTxLine = modTxFunctions.TaxObjectDeserialize(listOrderDocDT[i].TaxObj);
                                }
                                catch (SerializationException)
                                {
                                     
                                }
                                catch (Exception serializationexp)
                                {
                                    // Only an exception whose message equals
                                    // CastInt32ToStringError sets the flag. Other exceptions, like
                                    // SerializationException, leave the fresh tax line in place
                                    // and continue.
                                    if (serializationexp.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                    {
                                        _isDeserializeExceptionForDocConversion = true;
                                    }
                                }
                            }
                            // Each line gets its own stored tax object when one was deserialized
                            // above; otherwise an empty one.
                            salesEntity.TaxObject = oTxLine;
                            // The line whose part number matches the configured POS discount item
                            // is marked as the discount row.
                            if (_posSalesDiscountEntity != null && SalesEntities.ElementAt(i).Number == _posSalesDiscountEntity.strPartNumber)
                            {
                                SalesEntities.ElementAt(i).IsApplyDiscountRow = true;
                            }

                            salesEntity.Inv1 = listOrderDocDT[i].InvField1;
                            salesEntity.Inv2 = listOrderDocDT[i].InvField2;
                            salesEntity.Inv3 = listOrderDocDT[i].InvField3;
                            salesEntity.Inv4 = listOrderDocDT[i].InvField4;
                            salesEntity.Inv5 = listOrderDocDT[i].InvField5;
                            salesEntity.Inv6 = listOrderDocDT[i].InvField6;

                            salesEntity.DiscountPercentage = Math.Round(Convert.ToDecimal(listOrderDocDT[i].LineDiscPerc), 2);
                            salesEntity.StockQty = listOrderDocDT[i].StockQty;
                            salesEntity.StockUnit = listOrderDocDT[i].StockUnit;
                            salesEntity.OrigSOQtyStock = listOrderDocDT[i].StockQty;
                            salesEntity.ItemWeight = listOrderDocDT[i].ItemWeight;
                            salesEntity.VolumetricWeight = listOrderDocDT[i].VolumetricWeight;
                            // A line whose stored GUID prints as the all-zero literal gets a new
                            // one from Guid.NewGuid, so each loaded line carries a non-zero
                            // identifier.
                            salesEntity.TransactionFieldGUID = Convert.ToString(listOrderDocDT[i].TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000" ? listOrderDocDT[i].TransactionFieldGUID : Guid.NewGuid();
                            salesEntity.CashPrice = listOrderDocDT[i].CashPrice;
                            salesEntity.Extended = listOrderDocDT[i].PartExtendedDesc;
                            #region
                            // Serial tracking applies only to invoices, orders, and SO-to-invoice
                            // conversions that are not lay-bys. All other modes force
                            // IsInventorySerial to false.
                            if (IsInvoiceChecked || IsOrderChecked || (IsSoToInvoice && !IsLBToInvoice))
                            {

                                if (IsOrderChecked)
                                {
                                    // For orders, a serial-type item counts as serial only when it
                                    // also has dimensions; otherwise the stored serial type is
                                    // used directly.
                                    if (listOrderDocDT[i].IsDimensionExist)
                                    {
                                        salesEntity.IsInventorySerial = listOrderDocDT[i].IsInvSerialType;
                                    }
                                    else
                                    {
                                        salesEntity.IsInventorySerial = false;
                                    }
                                }
                                else
                                {
                                    salesEntity.IsInventorySerial = listOrderDocDT[i].IsInvSerialType;
                                }
                            }
                            else
                            {
                                salesEntity.IsInventorySerial = false;
                            }

                            #endregion
                            //to check the available qty in case of converting from Lay-Bye
                            CheckQuantityAvailable(i);
                            #endregion
                        }
                    }
                    #endregion
                }
            }
            catch (Exception ex)
            {
                // A failure anywhere in header or line loading resets the flags, shows the error
                // and clears the whole form, so a partly filled document is not left on screen.
                DontCalcTotals = Posted = false;
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
                IsLoadingOrConverting = false; //Set the system being to be loaded
                return;
            }

            // Uses the same mode test as the per-line serial decision, so only lines flagged above
            // are visited.
            if (IsInvoiceChecked || IsOrderChecked || (IsSoToInvoice && !IsLBToInvoice))
            {
                bool isSerialNumber = false;
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (SalesEntities[i].IsInventorySerial)
                    {
                        var orderDocDTSerialEntity = new ObservableCollection<OrderDocDTSerialEntity>();
                        // Serials are fetched only for SO or quote conversions. In other modes the
                        // collection stays empty and the line is marked "Unassigned".
                        if (!string.IsNullOrEmpty(ExistingSoNumber) && IsSoToInvoice)
                        {
                            orderDocDTSerialEntity = new ObservableCollection<OrderDocDTSerialEntity>(await _posDashboardDB.GetOrderDocDTForConversion(ExistingSoNumber, i + 1));
                        }
                        else if (!string.IsNullOrEmpty(ExistingQuoteNumber) && IsQuoteToInvoice)
                        {
                            orderDocDTSerialEntity = new ObservableCollection<OrderDocDTSerialEntity>(await _posDashboardDB.GetOrderDocDTForConversion(ExistingQuoteNumber, i + 1));
                        }
                        // A new list is made for each serial line and stored in that line's
                        // UserData, so lines do not share one list.
                        _serialNumbers = new List<SerialNumberEntity>();
                        for (int j = 0; j < orderDocDTSerialEntity.Count; j++)
                        {
                            SerialNumberEntity serialNumberEntity = new SerialNumberEntity();
                            serialNumberEntity.LineNumber = i + 1;
                            serialNumberEntity.SerialNumber = orderDocDTSerialEntity[j].SerialNumber;
                            serialNumberEntity.Location = SalesEntities[i].Location;
                            serialNumberEntity.Quantity = orderDocDTSerialEntity[j].Qty;
                            serialNumberEntity.Unit = orderDocDTSerialEntity[j].Unit;
                            serialNumberEntity.IsExpiryDateExists = orderDocDTSerialEntity[j].IsExpiryDate;
                            if (orderDocDTSerialEntity[j].IsExpiryDate)
                                serialNumberEntity.ExpiryDate = orderDocDTSerialEntity[j].ExpiryDate;
                            serialNumberEntity.SerialLotType = orderDocDTSerialEntity[j].SerialLotType;
                            serialNumberEntity.IsDimensionExists = orderDocDTSerialEntity[j].IsDimensionExist;
                            serialNumberEntity.Dimension = orderDocDTSerialEntity[j].Dimension;

                            // A missing bin ID becomes 0 here, and Convert.ToInt64 of null also
                            // gives 0 for SerailNumberBinId.
                            serialNumberEntity.BinId = orderDocDTSerialEntity[j].BinID == null ? 0 : orderDocDTSerialEntity[j].BinID;
                            serialNumberEntity.Bin = orderDocDTSerialEntity[j].BinCode;
                            serialNumberEntity.SerailNumberBinId = Convert.ToInt64(orderDocDTSerialEntity[j].BinID);


                            _serialNumbers.Add(serialNumberEntity);
                        }

                        // A line shows "Assigned" once any serial rows exist. Only lines without
                        // dimensions turn on the serial column through isSerialNumber.
                        if (_serialNumbers.Count > 0)
                        {
                            if (!SalesEntities.ElementAt(i).IsSerialDimension)
                            {
                                isSerialNumber = true;
                            }
                            SalesEntities[i].UserData = _serialNumbers;
                            SalesEntities[i].SerialOrLot = "Assigned";
                        }
                        else if (SalesEntities[i].IsInventorySerial)
                        {
                            SalesEntities[i].SerialOrLot = "Unassigned";
                        }
                    }
                }

                if (isSerialNumber)
                {
                    IsSerialOrLotVisible = true;
                }
            }

            // Totals calculation is re-enabled only now, after lines and serials are in place.
            DontCalcTotals = Posted = false;
            // Adjusting keeps the original number; a conversion gets the next number so the result
            // is saved as a new document.
            if (!IsAdjusting)
                DocNumber = GetNextDocNumber();

            IsCustomerSearchEnabled = false;

            #region [Warning when converting Lay-By Document if journal entries are converted to Invoice]
            // Looks up journals already invoiced from this order or lay-by. When both boxes are
            // checked, the lay-by lookup replaces the order result.
            if (IsOrderChecked || IsLBChecked)
            {
                IEnumerable<JournalIdEntity> journalIdList;
                if (IsOrderChecked)
                {
                    journalIdList = await posDashboardDB.GetJournalId(_docNumber, Convert.ToInt16(TransTypes.Order));
                    _journalId = new List<JournalIdEntity>(journalIdList);
                }
                
                
                if (IsLBChecked)
                {
                    journalIdList = await posDashboardDB.GetJournalId(_docNumber, Convert.ToInt16(TransTypes.Layby));
                    _journalId = new List<JournalIdEntity>(journalIdList);
                }

                // Only the first journal entry's InvoiceDocCount is tested. Choosing Cancel in the
                // prompt clears the form and abandons the load.
                if (_journalId.Count > 0 && _journalId.Select(x => x.InvoiceDocCount).FirstOrDefault() > 0)
                    if (CustomMessageBoxPOS.Show(string.Format(SystemVariables.SalesOrderConvertedToInvoce,
                        Convert.ToInt32(_journalId.Select(x => x.InvoiceDocCount).FirstOrDefault()), IsLBChecked == true ? "Lay-By" : "Sales Order"), SystemVariables.ApplicationProductName,
                         MessageBoxButtons.OKCancel, MessageBoxIcon.Information) != DialogResult.OK)
                    {
                        ClearForm(true);
                        IsLoadingOrConverting = false; //Set the system being to be loaded
                        return;
                    }
            }
            #endregion

            // Runs once all lines exist, before the rounding line is removed and before editing is
            // enabled.
            CallRelatedToLines(connectionString);

            // Removes only the first line that is discount-taxed and described exactly "Rounding".
            var Dsitem = SalesEntities.Where(s => s.IsDiscountTAX == true && s.Description == "Rounding").FirstOrDefault();
            if (Dsitem != null)
            {
                SalesEntities.Remove(Dsitem);
            }

            
            try
            {
                // Editing, deleting and field entry are enabled just before the after-load step,
                // so CallAfterLinesLoaded sees an editable form.
                IsFieldEnabled = true;
                IsFieldDateEnabled = true;
                _isAllowDeleting = true;
                IsAllowEditingGridCol = true;
                CallAfterLinesLoaded(connectionString);
            }
            catch (Exception ex)
            {
                    ErrorDialog.ShowDialog(ex);
                    IsLoadingOrConverting = false; //Set the system being to be loaded
             }
            // Reached on both success and a handled after-load failure.
            IsLoadingOrConverting = false; //Set the system being to be loaded    
        }
        #endregion

        #region [New Sales Form Load]
        /// <summary>
        /// <see cref="LoadPOSSalesForm"/> - Method to Load POS Sales Form.
        /// </summary>
        public async void LoadPOSSalesForm()
        {
            var bCheckTerminalID = true;
            // In terminal offline mode, a failed read of the XML settings stops the form from
            // opening; other modes skip this read.
            if (Common.Shared.SystemVariables.PL_POS_OFFLINE == (int)NorreLio.Palladium.Common.Settings.mEntEnums.PL_POSOfflineOpts.Terminal && !ReadXmlSettings())
            {
                bCheckTerminalID = false;
            }

            // The short-circuit means the offline period is checked only when the terminal check
            // passed.
            if (bCheckTerminalID == true && await IsValidOfflinePOSPeriod())
            {
                ClearForm(true);
                SetActiveControl("POSReference");
                // The number comes from the POS module sequence, and the SO and quote numbers are
                // cleared so the new sale is not treated as a conversion.
                DocNumber = GetNextDocNumber(SystemVariables.POSModuleNo);
                ExistingSoNumber = string.Empty;
                ExistingQuoteNumber = string.Empty;
                if (Sales_ValidSessionForm(PopulateTransaction))
                {
                    // Not awaited, so the settings may still be loading when the UsageLogin update
                    // below runs.
                    RetrieveCustomerSettings();

                    // Coming from the offline variant only switches UsageLogin back;
                    // ManageSessions runs only on the normal path.
                    if (UsageLogin == StaticDataType.POSDashboardViewModel_LoadPOSSalesForm_OFFLINE)
                    {
                        UsageLogin = StaticDataType.POSDashboardViewModel_LoadPOSSalesForm;
                    }
                    else
                    {
                        UsageLogin = StaticDataType.POSDashboardViewModel_LoadPOSSalesForm;
                        ManageSessions();
                    }
                }
            }
        }
        /// <summary>
        /// Returns true only when a drawer is assigned to the current user on this terminal.
        /// Failures are shown to the user and returned as false rather than thrown.
        /// </summary>
        public bool IsCashDrawerAssigned()
        {
            try
            {
                // Blocks on the task with .Result, so the calling thread waits for the lookup.
                POSDrawersEntity userEntity = _posDashboardDB.GetUserAssignedDrawerPOS(CommonProperties.PL_oCurrentUser.UserName, GetTerminalId()).Result;
                if (userEntity != null)
                {
                    // A null OfflineTerminalId counts as 0. On a terminal, 0 or a different
                    // terminal ID fails; for example, assigned 3 while this terminal is 5 throws.
                    int OffTermId = userEntity.OfflineTerminalId == null ? 0 : (int)(userEntity.OfflineTerminalId);
                    if (IsTerminal() && (OffTermId == 0 || OffTermId != GetTerminalId()))
                    {
                        throw new InvalidUserOperationException("A Cash Drawer needs to be Assigned in Order for you to Proceed. ");
                    }
                }
                else
                {
                    throw new InvalidUserOperationException("A Cash Drawer needs to be Assigned in Order for you to Proceed. ");
                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;

            }
        }
        #endregion

        #region [Master List Collection]
        /// <summary>
        /// <see cref="GetItemCodeList"/> - Method to Get Items
        /// </summary>
        public async void GetItemCodeList()
        {
            // Entries are appended to GridItemLookup without clearing it first, and a null result
            // adds nothing.
            var itemList = await _posDashboardDB.GetAllItemMasters();
            if (itemList != null)
            {
                using (var items = itemList.Data.GetEnumerator())
                {
                    var count = 0;
                    while (items.MoveNext())
                    {
                        // Descriptions are upper-cased; an item with no description falls back to
                        // its number as stored.
                        GridItemLookup.Add(new ItemMasterPOSModel
                        {
                            Number = items.Current.Number,
                            Description = string.IsNullOrEmpty(items.Current.Description) ? items.Current.Number : items.Current.Description.ToUpper()
                        });
                        count++;
                    }
                }
            }
        }

        /// <summary>
        /// <see cref="GetSalesPersonList"/> - Method to Get the Sales Person List
        /// </summary>
        public IEnumerable<SalesPersonEntity> GetSalesPersonList()
        {
            try
            {
                // Returns the repository result directly; any exception goes back to the caller.
                return _posDashboardDB.GetSalesPersonList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
        private async Task<bool> IsValidOfflinePOSPeriod()
        {
            // Uses the same TerminalSetup.xml path as IsTerminal, under the roaming application
            // data folder.
            string terminalXml = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";

            CoOptEntity coOptEntity = await _posDashboardDB.GetAllCompanyOptionsN();
            if (coOptEntity != null && File.Exists(terminalXml))
            {
                // The period check runs only when company options exist, the terminal file exists,
                // the offline period is allowed and its length is non-zero.
                if (coOptEntity.AllowPOSOfflinePeriod == true)
                {
                    if (coOptEntity.POSOfflinePeriod != 0)
                    {
                        return await _posDashboardDB.IsValidOfflinePOSPeriod(coOptEntity.POSOfflinePeriod);
                    }
                }
            }

            // Every other case, including missing options or no terminal file, counts as a valid
            // period.
            return true;
        }

        #region[Load Settings]
        private void frmPOS_LoadXmlSettings()
        {
            try
            {
                // The flag stays raised only while the settings object is constructed, and is
                // lowered in finally even if construction throws.
                IsFormResizeSettings = true;

                // The new object is not kept, so any effect of loading POS settings happens inside
                // its constructor.
                new clGlobalSet(clGlobalSet.PalladiumApplication.POS);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                IsFormResizeSettings = false;
            }
        }
        #endregion

        #region [Change Total Methods]
        /// <summary>
        /// Change total and check for CashCustomer if option for Vat is Request VAT. Update VATNo in accordingly.
        /// </summary>
        private void ChangeTotal()
        {
            // The VAT number field is enabled only for invoices when VAT is requested and the
            // grand total reaches the minimum. For example, a minimum of 5000 enables it at 5000
            // but not at 4999.99.
            if (IsInvoiceChecked && (_isRequestVAT) && _grandTotal >= _minValueForVAT)
            {
                VATNoEnabled = true;
                if (string.IsNullOrEmpty(VATNo))
                {
                    // An existing VAT number is never overwritten. When it is empty, the
                    // customer's VAT number is used; failing that, a cash payment mode (matched
                    // case-insensitively) gives "CASH CUSTOMER" and anything else gives an empty
                    // string.
                    VATNo = string.IsNullOrEmpty(_customerVAT) ? (CustomerPaymentMode.ToLower() == "cash" ? "CASH CUSTOMER" : "") : _customerVAT;
                }
            }
            else
            {
                // When the field is disabled, an empty VAT number is still filled with the
                // customer's VAT number.
                VATNoEnabled = false;
                if (string.IsNullOrEmpty(VATNo))
                {
                    VATNo = _customerVAT;
                }
            }
        }

        #endregion

        #region [Get Bin items]
        private async void getAllBinItems()
        {
            try
            {
                InvBinExt objInvBinExt = new InvBinExt();
                objInvBinExt.IsAllowed = true;
                // The row-ID list is emptied along with the bin list, so row mappings built from
                // the old bins are dropped.
                _listInvBinExt.Clear();
                _listInvBinExtRowId.Clear();
                // Searches for allowed bins with an empty filter string and replaces the list with
                // the results.
                _listInvBinExt = (await _posDashboardDB.BinExt_Search(objInvBinExt, string.Empty)).ToList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region [Focus Auto Search]

        /// <summary>
        /// Raises the focus event only when a handler is attached, so calling this with no listener
        /// does nothing.
        /// </summary>
        private void FocusAutoSerch()
        {
            if (EventFocussedAutoSearchTextbox != null)
            {
                EventFocussedAutoSearchTextbox();
            }
        }
        #endregion


        public TerminalServerConfiguration GetTerminalServerConfiguration()
        {
            TerminalServerConfiguration terminalServerConfiguration = _posDashboardDB.GetTerminalServerConfiguration();
            if (terminalServerConfiguration != null)
            {
                // The database, server, user name and password are each decrypted with the same
                // ownership key setting; a null configuration is returned unchanged.
                terminalServerConfiguration.Database = EncryptionHelper.DecryptString(terminalServerConfiguration.Database, SystemVariables.PL_EncryptKeyOwnership);
                terminalServerConfiguration.ServerName = EncryptionHelper.DecryptString(terminalServerConfiguration.ServerName, SystemVariables.PL_EncryptKeyOwnership);
                terminalServerConfiguration.UserName = EncryptionHelper.DecryptString(terminalServerConfiguration.UserName, SystemVariables.PL_EncryptKeyOwnership);
                terminalServerConfiguration.Password = EncryptionHelper.DecryptString(terminalServerConfiguration.Password, SystemVariables.PL_EncryptKeyOwnership);
            }
            return terminalServerConfiguration;

        }

        /// <summary>
        /// Null arguments become empty strings, so the builder never receives null. The result
        /// enables MultipleActiveResultSets and names the application "EntityFramework".
        /// </summary>
        public string MakeConnectionString(string dBServer, string dbName, string dBUserID, string dBPassword)
        {
            SqlConnectionStringBuilder connectionString = new SqlConnectionStringBuilder();
            connectionString.DataSource = dBServer ?? string.Empty;
            connectionString.InitialCatalog = dbName ?? string.Empty;
            // With PersistSecurityInfo true, the password stays readable in the connection's
            // ConnectionString after the connection is opened.
            connectionString.PersistSecurityInfo = true;
            connectionString.UserID = dBUserID ?? string.Empty;
            connectionString.Password = dBPassword ?? string.Empty;
            connectionString.MultipleActiveResultSets = true;
            connectionString.ApplicationName = "EntityFramework";

            return connectionString.ToString();
        }

        public object GetInstance(string strFullyQualifiedName)
        {
            // Type.GetType finds names that are assembly-qualified or live in the calling assembly
            // or mscorlib. Other loaded assemblies are searched next.
            Type type = Type.GetType(strFullyQualifiedName);
            if (type != null)
                return Activator.CreateInstance(type);
            // The first loaded assembly that defines the name wins, and the type is created
            // through its public parameterless constructor.
            foreach (var asm in AppDomain.CurrentDomain.GetAssemblies())
            {
                type = asm.GetType(strFullyQualifiedName);
                if (type != null)
                    return Activator.CreateInstance(type);
            }
            // Returns null when no loaded assembly defines the name.
            return null;
        }

        /// <summary>
        /// A quote or SO being converted is switched to invoice mode. Otherwise the current
        /// document type is left unchanged.
        /// </summary>
        public void ChangeDocumnetType()
        {
            if (IsQuoteToInvoice || IsSoToInvoice)
            {
                IsInvoiceChecked = true;
            }

        }

        public async void UpdateLaybyPrice()
        {
            // The flag stays true for the whole repricing loop and is reset in finally, even when
            // a lookup throws.
            _updateLaybyPrice = true;
            try
            {
                // With the POS price option set to None, no line is repriced.
                if (PL_POSPriceOptions != NorreLio.Palladium.Common.Settings.mEntEnums.PL_POSPriceOpts.None)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        string PriceList = SystemVariables.PL_UsePosPricelist ? SystemVariables.PL_PosPricelist : CustomerPricelist;
                        // Blocks on the price lookup with .Result, so the method runs to
                        // completion synchronously despite being async void.
                        decimal priceperdoc = GetPricebyDocDate(SalesEntities.ElementAt(i).Number, PriceList).Result;
                        var olddocprice = SalesEntities.ElementAt(i).Price;
                        SalesEntities.ElementAt(i).OrigPrice = olddocprice;
                            SalesEntities.ElementAt(i).Price = priceperdoc;
                            // The old price moves to OrigPrice before the new one is set. The
                            // grid's price-column edit handling then runs for that row, so each
                            // line is treated as a manual price edit.
                            GridAfterEdit(col: (int)DocLinesColums.colPrice, row: (int)i);
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                _updateLaybyPrice = false; //Set the system being to be loaded

            }
        }

        /// <summary>
        /// Follows the same repricing steps as UpdateLaybyPrice but as an ordinary synchronous
        /// method, so exceptions reach the caller directly.
        /// </summary>
        public void UpdateDocumentPrice()
        {
            try
            {
                // Raised before the price option check, so the finally block resets it even when
                // nothing is repriced.
                _updateLaybyPrice = true;
                if (PL_POSPriceOptions != NorreLio.Palladium.Common.Settings.mEntEnums.PL_POSPriceOpts.None)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        // The price list is chosen per line by the same rule as the loader, except
                        // that the lay-by price list override is not applied here.
                        string priceList = SystemVariables.PL_UsePosPricelist ? SystemVariables.PL_PosPricelist : CustomerPricelist;
                        decimal newPrice = GetPricebyDocDate(SalesEntities.ElementAt(i).Number, priceList).Result;
                        decimal currentPrice = SalesEntities.ElementAt(i).Price;
                        SalesEntities.ElementAt(i).OrigPrice = currentPrice;
                        SalesEntities.ElementAt(i).Price = newPrice;
                        // Called once per line after the price is set, so each row is recalculated
                        // on its own.
                        GridAfterEdit(col: (int)DocLinesColums.colPrice, row: i);
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                _updateLaybyPrice = false;
            }
        }


        /// <summary>
        /// Check Terminal Exists
        /// </summary>
        /// <returns>Bool</returns>
        public bool IsTerminal()
        {
            bool IsData = false;
            // A terminal is recognized only by TerminalSetup.xml existing in the roaming
            // application data folder; the file's contents are not read here.
            string XmlPath = string.Format(@"{0}\Palladium\TerminalSetup.xml", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData));
            if (File.Exists(XmlPath))
            {
                IsData = true;
            }
            return IsData;

        }

        #endregion
    }
}
