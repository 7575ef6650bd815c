/*
 * Handles the commands of the delivery advice form: posting the document, adding and removing
 * delivery cost lines, keeping a blank entry row in the grid, and building the item weight list.
 * It also opens revision and journal views, cleans up stored temporary documents and loads
 * warehouse bins for a line. ProcessDeliveryAdvice first calls DeliveryCostsAdd, which appends
 * hidden rows flagged IsDelCost to OrderDocDADTData; RemoveDeliveryCostLines later strips every
 * row carrying that flag. It then copies the form state into one DAHelperEntity for the data layer
 * and reads the returned guids and adjusting flag back into the view model, where
 * DocumentSearchAndDelete uses them. Opening other windows is left to the view through the Event*
 * delegates, and most methods report failures through ErrorDialog instead of rethrowing them.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Documents;
using Microsoft.Practices.ServiceLocation;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using DevExpress.Xpf.Core;
using Palladium.Common;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel: BaseViewModel
    {

       public async Task ProcessDeliveryAdvice()
        {
            // A document counts as foreign only when multicurrency is on and the customer's
            // currency code differs from the home code (case-sensitive compare). The flag is only
            // ever set to true here, never cleared.
            if (SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
            {
                isForeignPDA = true;
            }
            // Delivery cost rows are appended before the snapshot below, so they are part of the
            // copied line collection. Errors inside DeliveryCostsAdd are shown in a dialog and do
            // not stop posting.
            await DeliveryCostsAdd();

            DAHelperEntity parm = new DAHelperEntity();
            parm.IsAdjusting = Adjusting;
            parm.AdjJournalDate = AdjJournalDate;
            parm.DocNumber = DocNumber;
            parm.CustomerCurrencyCode = CustCurrencyCode;
            parm.ExchangeRate = ExchangeRate;
            parm.UserName = CommonProperties.PL_oCurrentUser.UserName;
            parm.CustNumber = CustNumber;
            parm.JourID = AdjJournalID;
            parm.PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock;
            parm.SerialNumberAdjusts = _serialNumbersAdjustEntities; ;
            parm.AdjJournalID = AdjJournalID;
            parm.DocDate = DocDate;
            // The posting gets its own collection object holding the same row instances, so adding
            // or removing rows in the grid afterwards does not change the list being posted.
            parm.OrderDocDADTData = new ObservableCollection<OrderDocDADTEntity>(OrderDocDADTData);
            parm.IsForeign = isForeignPDA;
            parm.Reference = Reference;
            parm.Required = RequestedDate;
            parm.CustomerInfo = CustInfo;
            parm.ShipTo = ShipDescription;
            parm.DiscountPerc = DiscountPerc;
            parm.SubTotal = SubTotal;
            parm.DiscAmt = Discount;
            parm.DeliveryCost = DeliveryCost;
            parm.VAT = VAT;
            parm.Total = Total;
            parm.Discount = Discount;
            parm.SONumber = SONumber;
            parm.Notes = Notes;
            parm.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
            parm.Term = DocumentTerms;
            parm.PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled;
            parm.Field1 = OptionalField0;
            parm.Field2 = OptionalField1;
            parm.Field3 = OptionalField2;
            parm.Field4 = OptionalField3;
            parm.Field5 = OptionalField4;
            parm.Field6 = OptionalField5;
            parm.Field7 = OptionalField6;
            parm.Field8 = OptionalField7;
            parm.Field9 = OptionalField8;
            parm.Field10 = OptionalField9;
            parm.Field11 = OptionalField10;
            parm.Field12 = OptionalField11;
            parm.Field13 = OptionalField12;
            parm.Field14 = OptionalField13;
            // Display strings are formatted in the customer's currency, not the home currency used
            // by the GL helper below.
            parm.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, CustCurrencyCode);
            parm.DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, CustCurrencyCode);
            parm.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, CustCurrencyCode);
            parm.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustCurrencyCode);
            parm.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, CustCurrencyCode);
            parm.OrdFQDocID = OrdFQDocID;
            parm.StatusTypeCode = StatusTypeCode;
            parm.IsBookmark = Bookmark;
            parm.AddInfo = AdditionalInfo;
            parm.SalesName = SalesName;
            parm.IsActivateProcessingDoc = IsActivateProcessingDoc;
            parm.WeightCL = WeightCL;
            parm.VolumetricCL = VolumetricCL;
            parm.IsDeliveryMethodVisible = IsDeliveryMethodVisible;
            parm.SelectedDeliveryMethod = SelectedDeliveryMethod;
            parm.SelectedRevisionNumber = SelectedRevisionNumber;
            parm.StoreNumber = StoreNumber;
            parm.EDI = EDI;
            parm.NextDANumber = NextDANumber;
            parm.DANumber = CommonProperties.PL_oCurrentUser.DANumber;
            parm.TaxNotSetup = TaxCodes.TaxNotSetup;
            parm.isProjNotAllocAll = isProjNotAllocAllPDA;
            parm.DimensionsList = DimensionsList;
            parm.CancellBackOrder = CancellBackOrder;
            parm.PartialBackorders = PartialBackorders;
            parm.Module = Module;
            parm.TempGuid = TempGuid;
            parm.PODGuid = _pODGuid;
            // Only optional field values not already known for their field are sent, as built by
            // GetOptionalFieldsValue.
            parm.OptionalFieldsValue = GetOptionalFieldsValue();
            parm.ListInvBinExtRowId = _listInvBinExtRowId;
            parm.AuthorizeTrackingList = _authorizeTrackingList;
            parm.DocumentDepartment = DocumentDepartment;

            // Linked accounts are looked up for three dates: the document date, the start of the
            // current year and the session date.
            LinkedAccount linkedAcc = new LinkedAccount(DocDate);
            LinkedAccount oCYAcc = new LinkedAccount(mSysVariables.dteCurrentYearBegan);
            LinkedAccount oAcc2 = new LinkedAccount(mSysVariables.dteSessionDate);

            #region GLHelper

            // GL postings use the home currency. Both current-earnings slots take the current-year
            // lookup, and the delivery advice account comes from the document-date lookup.
            GLEntryHelperEntity glHelper = new GLEntryHelperEntity
            {
                CurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                InventoryFix = SystemVariables.InventoryFix,
                CurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                LinkedAcctCY_CurrentEarnings = oCYAcc.CurrentEarnings,
                LinkedAcctTrans_CurrentEarnings = oCYAcc.CurrentEarnings,
                LinkedAcctCY_RetainedEarnings = oCYAcc.RetainedEarnings,
                LinkedAcctTrans_DeliveryAdvice = linkedAcc.DeliveryAdvice
            };

            #endregion

            parm.GLHelper = glHelper;

            // The data layer returns a helper entity whose state is copied back before any error
            // is checked, so the POD and temp guids are kept even when posting failed.
            DAHelperEntity selectedBook = await _deliveryAdviceDB.ProcessDeliveryAdvice(parm);
            isProjNotAllocAllPDA = selectedBook.isProjNotAllocAll;
            TempGuid = selectedBook.TempGuid;
            _pODGuid = selectedBook.PODGuid;
            Adjusting = selectedBook.IsAdjusting;
            // The next delivery advice number advances only for a new document; an adjustment
            // keeps the current number.
            if(Adjusting==false)
            { 
            NextDANumber++;
             }

            if (selectedBook.ExceptionData != null)
            {
                // A failure captured by the data layer is rethrown here, so callers of
                // ProcessDeliveryAdvice see it as an exception.
                throw selectedBook.ExceptionData;
            }
        }

        /// <summary>
        /// Takes out every row flagged IsDelCost and then recalculates totals once. When convert is
        /// true, each removed row's fields are first copied into a DeliveryCostsEntity.
        /// </summary>
        public void RemoveDeliveryCostLines(bool convert = false)
        {
            try
            {
                var delCosts = new List<DeliveryCostsEntity>();
                if (OrderDocDADTData != null)
                {
                    // Walks backwards so RemoveAt does not shift rows not yet visited. For rows
                    // [A, D1, B, D2], index 3 removes D2 and index 1 removes D1, leaving [A, B].
                    for (int i = OrderDocDADTData.Count - 1; i >= 0; i--)
                    {
                        // An exception on one row is caught here, so the loop goes on with the
                        // next lower index.
                        try
                        {
                            if (OrderDocDADTData.ElementAt(i).IsDelCost)
                            {
                                if (convert)
                                {
                                    delCosts.Add(new DeliveryCostsEntity
                                    {
                                        PartNumber = OrderDocDADTData.ElementAt(i).PartNumber,
                                        Location = OrderDocDADTData.ElementAt(i).Location,
                                        PartDescription = OrderDocDADTData.ElementAt(i).PartDesc,
                                        Unit = OrderDocDADTData.ElementAt(i).Unit,
                                        StockUnit = OrderDocDADTData.ElementAt(i).StockUnit,
                                        DisplayPriceEaInc = OrderDocDADTData.ElementAt(i).DisplayEaIncPrice,
                                        TaxCode = OrderDocDADTData.ElementAt(i).TaxCode,
                                        Type = OrderDocDADTData.ElementAt(i).Type,
                                        BillingMethod = OrderDocDADTData.ElementAt(i).BillingMethod,
                                    });
                                }
                                OrderDocDADTData.RemoveAt(i);
                            }
                        }
                        catch (Exception ex)
                        {
                        }
                    }
                    CalcTotals(false);
                }

            }
            catch
            {
            }
        }

        /// <summary>
        /// Builds autocomplete entries for the first twelve optional fields only. FieldDataList
        /// must hold at least twelve lists, with entry i holding the known values of field i.
        /// </summary>
        private List<AutoCompleteEntity> GetOptionalFieldsValue()
        {
            List<AutoCompleteEntity> list = new List<AutoCompleteEntity>();

            String[] obj = { OptionalField0, OptionalField1, OptionalField2, OptionalField3, OptionalField4, OptionalField5, OptionalField6, OptionalField7, OptionalField8, OptionalField9, OptionalField10, OptionalField11 };

            for (byte i = 0; i < 12; i++)
            {
                // Empty values, and values already present in that field's list, are skipped. For
                // example, OptionalField0 = "North" missing from FieldDataList[0] yields Field 1,
                // Value "North", Module 2.
                if (!String.IsNullOrEmpty(obj[i]) && !FieldDataList[i].Contains(obj[i]))
                {
                    list.Add(new AutoCompleteEntity { Field = Convert.ToByte(i + 1), Value = (string)obj[i], Module = 2 });
                }
            }

            return list;
        }

        /// <summary>
        /// Adds a blank row only when every existing row is complete: a part number, a nonzero
        /// quantity, a location, and a tax code unless tax is not set up. An empty grid gets a
        /// blank row, and the first incomplete row ends the method without adding one.
        /// </summary>
        public void ValidateGridAddNewIfNeeded()
        {
            for (int i = 0; i < OrderDocDADTData.Count; i++)
            {
                if (String.IsNullOrEmpty(OrderDocDADTData.ElementAt(i).PartNumber) || OrderDocDADTData.ElementAt(i).Qty == decimal.Zero) return;
                if (String.IsNullOrEmpty(OrderDocDADTData.ElementAt(i).Location)) return;
                if (String.IsNullOrEmpty(OrderDocDADTData.ElementAt(i).TaxCode) && !TaxCodes.TaxNotSetup) return;
            }
            OrderDocDADTData.Add(new OrderDocDADTEntity());
        }

        /// <summary>
        /// Runs only when a delivery method is shown and selected. For each configured delivery
        /// cost it fills the grid's last row as a quantity-one line priced at the delivery cost and
        /// flags it IsDelCost.
        /// </summary>
        public async Task DeliveryCostsAdd()
        {
            try
            {
                if (IsDeliveryMethodVisible && !String.IsNullOrEmpty(SelectedDeliveryMethod))
                {
                    _isDiscountLine = true;
                    if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                    {
                        int rowCount = 0;
                        foreach (DeliveryCostsEntity obj in _deliveryCostList)
                        {
                            ValidateGridAddNewIfNeeded();
                            // ValidateGridAddNewIfNeeded adds nothing when an earlier row is
                            // incomplete, so this second check adds a row whenever the last row
                            // itself is complete. Either way the last row is then not a complete
                            // line.
                            var lastRow = OrderDocDADTData.LastOrDefault();
                            if (lastRow != null && !String.IsNullOrEmpty(lastRow.PartNumber) && lastRow.Qty != decimal.Zero && !String.IsNullOrEmpty(lastRow.Location) && (!String.IsNullOrEmpty(lastRow.TaxCode) || TaxCodes.TaxNotSetup))
                                OrderDocDADTData.Add(new OrderDocDADTEntity());
                            rowCount = OrderDocDADTData.Count - 1;
                            // The last row is hidden and then replaced in the collection by a new
                            // entity, so any partial entry it held is dropped before the delivery
                            // cost is written in.
                            OrderDocDADTData[rowCount].IsVisible = false;
                            OrderDocDADTData[rowCount] = new OrderDocDADTEntity();
                            SelectedOrderDocDADTData = OrderDocDADTData[rowCount];
                            OrderDocDADTData.ElementAt(rowCount).PartNumber = obj.PartNumber;
                            OrderDocDADTData.ElementAt(rowCount).Location = obj.Location;
                            OrderDocDADTData.ElementAt(rowCount).PartDesc = obj.PartDescription;
                            OrderDocDADTData.ElementAt(rowCount).Qty = Decimal.One;
                            OrderDocDADTData.ElementAt(rowCount).OrigQty = Decimal.One;
                            OrderDocDADTData.ElementAt(rowCount).Unit = obj.Unit;
                            OrderDocDADTData.ElementAt(rowCount).StockUnit = obj.StockUnit;
                            OrderDocDADTData.ElementAt(rowCount).DisplayEaIncPrice = obj.DeliveryCost;
                            OrderDocDADTData.ElementAt(rowCount).LineDiscPerc = Decimal.Zero;
                            OrderDocDADTData.ElementAt(rowCount).Type = obj.Type;
                            // With tax set up, the row gets the delivery cost's tax code and a tax
                            // line built from the company tax codes, the customer exemptions and
                            // the exemption names stored for this part number. The tax line's
                            // input code comes from the view model's TaxCode.
                            if (!TaxCodes.TaxNotSetup)
                            {
                                clTaxExemptions itemExemptions = new clTaxExemptions();
                                List<string> taxInvNames = new List<string>(await _commonAccessDB.GetTaxInvName(obj.PartNumber));
                                foreach (string taxInvName in taxInvNames)
                                    itemExemptions.Add(taxInvName);
                                OrderDocDADTData.ElementAt(rowCount).TaxCode = obj.TaxCode;

                                clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
                                taxLine.InputTaxCode = TaxCode;
                                OrderDocDADTData.ElementAt(rowCount).TaxObject = taxLine;
                            }
                            else
                            {
                                OrderDocDADTData.ElementAt(rowCount).TaxCode = string.Empty;
                            }
                            OrderDocDADTData.ElementAt(rowCount).InvField1 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).InvField2 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).InvField3 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).InvField4 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).InvField5 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).InvField6 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField1 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField2 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField3 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField4 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField5 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField6 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField7 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField8 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField9 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField10 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField11 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).LineField12 = string.Empty;
                            OrderDocDADTData.ElementAt(rowCount).IsDiscountTax = false;
                            // This flag is what RemoveDeliveryCostLines looks for when it strips
                            // delivery cost rows.
                            OrderDocDADTData.ElementAt(rowCount).IsDelCost = true;
                            OrderDocDADTData.ElementAt(rowCount).BillingMethod = obj.BillingMethod;
                            
                            // Runs the grid's after-edit handling for a quantity change on the new
                            // row.
                            GridAfterEdit(DAFieldName.Qty.GetDescriptionAttribute(true), rowCount);

                            for (int i = OrderDocDADTData.Count - 1; i < 0; i--)
                            {
                                if (String.IsNullOrEmpty(OrderDocDADTData[i].PartNumber))
                                {
                                    OrderDocDADTData.RemoveAt(i);
                                }
                            }
                        }
                    }
                    // Cleared once, after all delivery costs have been added.
                    IsDelCostLine = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Collects a weight entry for each row that has a part number and passes the list to the
        /// view through EventOpenItemWeightForm. Nothing is raised when the grid is empty or no row
        /// has a part number.
        /// </summary>
        public void OpenItemWeightList()
        {
            try
            {
                if (OrderDocDADTData != null && OrderDocDADTData.Count > 0)
                {
                    _lstPartNumbers = new List<ItemWeightListEntity>();

                    decimal qty;
                    foreach (var item in OrderDocDADTData.Where(s => !String.IsNullOrEmpty(s.PartNumber)))
                    {
                        // The absolute quantity is used, so negative lines still give positive
                        // weights. For example, ItemWeight 0.125 with Qty -3 gives 0.375, rounded
                        // to three decimals.
                        qty = Math.Abs(item.Qty);
                        _lstPartNumbers.Add(new ItemWeightListEntity
                        {
                            PartNumber = item.PartNumber,
                            PartDescription = item.PartDesc,
                            Weight = Math.Round((item.ItemWeight * qty), 3),
                            Volumetric = Math.Round((item.VolumetricWeight * qty), 3),
                            Unit = (string.IsNullOrEmpty(item.UnitOfMeasure) ? item.Unit : item.UnitOfMeasure)
                        });
                    }

                    if (_lstPartNumbers.Count == 0)
                    {
                        return;
                    }

                    if (null != EventOpenItemWeightForm)
                    {
                        EventOpenItemWeightForm(_lstPartNumbers);
                    }
                }
            }
            catch (Exception)
            {
                // Failures are shown in a Windows Forms message box rather than through
                // ErrorDialog.
                System.Windows.Forms.MessageBox.Show(SystemVariables.ItemWeightInfoError, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
            }
        }

        /// <summary>
        /// Opens a read-only view only when the selected revision differs from the last entry in
        /// RevisionNumberListCombo. Module is set to 10 in every case except a null selection.
        /// </summary>
        public async void RevisionNumberChange()
        {
            if (SelectedRevisionNumber == null) return;
            bool RevisionNumberisLatest = false;

            if (RevisionNumberListCombo != null && RevisionNumberListCombo.Count > 0 && SelectedRevisionNumber != RevisionNumberListCombo.ElementAt(RevisionNumberListCombo.Count - 1))
            {
                RevisionNumberisLatest = true;
            }

            Module = 10;
            bool deliLocation;

            if (IsDeliveryLocationEnabled == true)
            {
                deliLocation = true;
            }
            else
            {
                deliLocation = false;
            }

            if (RevisionNumberisLatest)
            {
                // The selected revision must convert to an integer; if it does not, the conversion
                // throws.
                int revNo = Convert.ToInt32(SelectedRevisionNumber);
                DeliveryAdviceReadOnlyViewModelObj = new DeliveryAdviceReadOnlyViewModel(DocNumber, revNo, "Delivery Advice", CustNumber, deliLocation);

                if (null != EventOpenDAReadOnlyForm)
                {
                    EventOpenDAReadOnlyForm();
                }
            }
        }

        /// <summary>
        /// Removes stored documents kept for an unsaved new document: the POD entry under its guid
        /// with type "POD", and the temp entry with an empty type. It does nothing while adjusting
        /// or when the record is not enabled.
        /// </summary>
        public async void DocumentSearchAndDelete()
        {
            try
            {
                if (IsRecordEnable && !Adjusting)
                {
                    if (!string.IsNullOrEmpty(_pODGuid))
                    {
                        await _commonAccessDB.DocumentSearchAndDelete(_pODGuid, "POD");
                    }

                    if (!string.IsNullOrEmpty(TempGuid))
                    {
                        await _commonAccessDB.DocumentSearchAndDelete(TempGuid, "");
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// While the record is still enabled, the method only shows the JournalInformation message,
        /// raised and caught locally so ErrorDialog displays it. Otherwise it loads the posted
        /// journal for DocNumber and asks the view to open the report viewer.
        /// </summary>
        public async void JournalReport()
        {
            if (IsRecordEnable)
            {
                try
                {
                    throw new InvalidUserOperationException(ExceptionMessage.JournalInformation);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
            else
            {
                try
                {
                    long jourID = await _deliveryAdviceDB.GetJournalId(DocNumber);
                    SalesFormJEReportViewModel journalReport = new SalesFormJEReportViewModel(jourID, DocDate, DocNumber);
                    // The report data is kept in _arJEReports for the viewer opened by the event.
                    _arJEReports = journalReport.arJEReports;

                    if (null != EventOpenActiveReportViewer)
                    {
                        EventOpenActiveReportViewer();
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }

        /// <summary>
        /// Removes the selected grid row when column editing is allowed, then recalculates totals.
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            if (!IsAllowEditingGridCol) return;

            if (OrderDocDADTData == null || OrderDocDADTData.Count == 0)
                return;
            // Quantities are adjusted for the row before the serial/lot check, so this adjustment
            // has already run when that check blocks the removal.
            AdjustQtyOnRowDelete(Convert.ToInt32(OrderDocDADTData.IndexOf(SelectedOrderDocDADTData)));
            if (!AllowSerialLotRowChange(OrderDocDADTData.IndexOf(SelectedOrderDocDADTData))) return;
            OrderDocDADTData.Remove(SelectedOrderDocDADTData);
            CalcTotals(false);
        }
        public void CloseForm()
        {
            if (null != EventCloseForm)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Loads the bins for one line's part and location into _listInvBinExt, replacing earlier
        /// entries with the same row id and document id. Failures are shown through ErrorDialog.
        /// </summary>
        public async void GetAllBinItems(string partNumber, string locName, int rowID, string docId = "")
        {
            try
            {
                List<InvExtBinEntity> _listInvBinExtAll = new List<InvExtBinEntity>();

                bool bIsCheck = false;

                InvExtBinEntity _invExtBinEntity = new InvExtBinEntity();
                _invExtBinEntity.IsAllowed = true;
                _invExtBinEntity.PartNumber = partNumber;
                _invExtBinEntity.LocName = locName;
                _invExtBinEntity.RowId = rowID;
                _invExtBinEntity.DocId = docId;
                
                // Users other than the default user only see bins they are allowed, so the search
                // is filtered by their user name.
                if (!CommonProperties.PL_oCurrentUser.IsDefaultUser)
                {
                    bIsCheck = true;
                    _invExtBinEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                }

                _listInvBinExtTemp = (await _commonAccessDB.BinExt_Search(_invExtBinEntity, string.Empty)).ToList();

                if (_listInvBinExt != null)
                {
                    _listInvBinExt.RemoveAll(x => x.RowId == rowID && x.DocId == docId);
                }

                // When bins are required and none were found, an error explains why. For a
                // filtered user the search is repeated unfiltered: any hit means bin security
                // blocked the user and is reported with the first bin code, while no hit means the
                // part has no bins.
                if (SystemVariables.PL_BinAllow && _listInvBinExtTemp.Count == 0)
                {
                    if (bIsCheck)
                    {
                        _invExtBinEntity.UserName = null;

                        _listInvBinExtAll = new List<InvExtBinEntity>(await _commonAccessDB.BinExt_Search(_invExtBinEntity, string.Empty));
                        if (_listInvBinExtAll.Count() > 0)
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.WHBinSecurityEnforced, _listInvBinExtAll.FirstOrDefault().BinCode));
                        }
                        else
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.BinPartNotSetup, partNumber));
                        }
                    }
                    // The default user, whose search was already unfiltered, gets the
                    // bin-location-not-set-up message.
                    throw new InvalidUserOperationException(String.Format(SystemVariables.BinLocNotSetup, partNumber));
                }

                // Each found bin is stamped with the caller's row id before being appended.
                foreach (var item in _listInvBinExtTemp.ToList())
                {
                    item.RowId = rowID;
                    _listInvBinExt.Add(item);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
