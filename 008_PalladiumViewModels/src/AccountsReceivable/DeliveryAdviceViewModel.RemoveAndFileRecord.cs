/*
 * Holds the delivery advice screen's remove and record actions. RemoveDocument asks for a reason
 * code and gathers the serial and lot rows to give back. It cuts the grid down to each line's
 * remaining stock quantity, sends everything in one RemoveDocumentDML call, then clears the form.
 * FileRecordClick guards against re-entry and starts FileRecord, which runs CheckMandatoryFields,
 * then RecordDataValidation (which calls CheckIfValidLineToPost), then ProcessDeliveryAdvice, then
 * the follow-up steps. Each check stops the chain by returning false, and several also clear
 * _recordTag. The _isRecordInProgress flag is shared state: FileRecordClick sets it and
 * FileRecord's finally block resets it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.DataAccess.Repository.AccountsReceivable;
using GalaSoft.MvvmLight;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System.Data;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.ViewModels.HelperClasses;
using System.Windows;
using Palladium.Entities.AccountsPayable;
using Palladium.CustomControls;
using Palladium.Common.Enums;
using Palladium.Entities.HelperEntities;
using System.Collections;
using System.ServiceModel.Activation;
using Palladium.Common;
using System.Windows.Controls;
using System.Windows.Forms;
using NorreLio.Palladium.Common.Tax;
using Palladium.Model;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        /// <summary>
        /// Any exception inside the try, including the serial-in-use error, ends in the catch
        /// block, which shows the error and returns. Only a full run reaches the ClearForm call at
        /// the bottom.
        /// </summary>
        public async void RemoveDocument()
        {         
            // Set only when a serial or lot number already points at a later document. The catch
            // then leaves the form as it is, so the user keeps their data instead of having it
            // cleared.
            bool IOBflag = false;

            PrepareBinForAdjust();
            var Retvale = false;
            try
            {
                #region ReasonCodeValidation
                // The reason code dialog is reached only through the event. If nothing is
                // subscribed, Retvale stays false and the method returns before any data is built,
                // and the form is not cleared.
                _salesOrderReasonCodeViewModel = new SalesOrderReasonCodeViewModel();
                if (EventOpenSalesOrderReasonCodeForm != null)
                {
                    Retvale = EventOpenSalesOrderReasonCodeForm(_salesOrderReasonCodeViewModel);
                }
                if (!Retvale)
                {
                    return;
                }
                #endregion

                // True only when multicurrency is on and the customer currency string differs from
                // the home currency. For example, home "AUD" and customer "USD" gives true, and
                // "AUD" with "AUD" gives false. The comparison is case-sensitive.
                Boolean IsForeign = SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;
                CustomSetDARemoveDocumentEntity customSetDARemoveDocumentEntity = new CustomSetDARemoveDocumentEntity();
                customSetDARemoveDocumentEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                customSetDARemoveDocumentEntity.DocNumber = this.DocNumber;
                customSetDARemoveDocumentEntity.SOReasonCode = ReasonCode;
                // Each grid row's serial or lot assignments become CustomDASerialNumberEntity
                // records on the removal entity, so the serial data travels in the same
                // RemoveDocumentDML call as the grid.
                if (OrderDocDADTData != null && OrderDocDADTData.Count > 0)
                {
                    customSetDARemoveDocumentEntity.SerialUserDataEntity = new List<CustomDASerialNumberEntity>();
                    #region Delete Serial
                    for (int row = 0; row < OrderDocDADTData.Count; row++)
                    {
                        List<SerialNumberEntity> serUserdata = new List<SerialNumberEntity>();
                        serUserdata = OrderDocDADTData.ElementAt(row).UserData;
                        if (serUserdata != null && serUserdata.Count > 0)
                        {
                            // The counter runs from 1 to Count, and every access uses i - 1. For
                            // example, three assignments are read at indexes 0, 1 and 2.
                            for (int i = 1; i <= serUserdata.Count; i++)
                            {
                                // An empty LastDoc is the condition for queuing the assignment for
                                // removal. Any assignment with a LastDoc value stops the whole
                                // removal through the else branch.
                                if (serUserdata[i - 1].LastDoc.Length == 0)
                                {
                                    CustomDASerialNumberEntity userEntty = new CustomDASerialNumberEntity();
                                    userEntty.DocID = DocNumber;
                                    // LineNo takes the zero-based grid row here, while
                                    // GetStockQtyRemaining further down is called with the 1-based
                                    // line number.
                                    userEntty.LineNo = row;
                                    userEntty.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    userEntty.UpdatedDate = DateTime.Today;
                                    userEntty.Type = 10;
                                    userEntty.PartNumber = OrderDocDADTData[row].PartNumber;
                                    userEntty.Location = OrderDocDADTData[row].Location;
                                    userEntty.StatusIn = 1;
                                    userEntty.Qty = serUserdata[i - 1].Quantity;
                                    userEntty.SerialNumber = serUserdata[i - 1].SerialNumber;
                                    userEntty.IsExpiryDate = serUserdata[i - 1].IsExpiryDateExists;
                                    userEntty.BinID = serUserdata[i - 1].BinId;
                                    if (serUserdata[i - 1].IsExpiryDateExists)
                                    {
                                        if (serUserdata[i - 1].ExpiryDate.HasValue)
                                        {
                                            // The expiry is formatted to whole seconds and parsed
                                            // back, so any fraction of a second is dropped. For
                                            // example, 10:15:30.750 becomes 10:15:30.
                                            userEntty.ExpiryDate = Convert.ToDateTime(serUserdata[i - 1].ExpiryDate.Value.ToString("yyyy-MM-dd HH:mm:ss"));
                                        }
                                    }

                                    // Only SerialLotType 1 counts as the lot type. Every other
                                    // type also gets StatusOut 2, while type 1 rows leave
                                    // StatusOut at its default.
                                    userEntty.IsSerialLotType = serUserdata[i - 1].SerialLotType == 1 ? true : false;
                                    if (serUserdata[i - 1].SerialLotType != 1)
                                    {
                                        userEntty.StatusOut = 2;
                                    }
                                    customSetDARemoveDocumentEntity.SerialUserDataEntity.Add(userEntty);
                                }
                                else
                                {
                                    // The flag must be set before the throw so the catch block can
                                    // tell this error apart from others and skip ClearForm.
                                    IOBflag = true;
                                    throw new InvalidUserOperationException(String.Format(ExceptionMessage.SLotAssignedToSI, row.ToString()));
                                }
                            }
                        }
                    }
                    #endregion
                }
                Posted = false;

                #region Check StockQuantity
                if (OrderDocDADTData != null && OrderDocDADTData.Count > 0)
                {
                    for (int k = this.OrderDocDADTData.Count - 1; k >= 0; k--)
                    {
                        OrderDocDADTEntity StockRemainEntity = new OrderDocDADTEntity();
                        // Lines are looked up by 1-based number as a string, so grid index k maps
                        // to line k + 1.
                        StockRemainEntity = await _deliveryAdviceDB.GetStockQtyRemaining(DocNumber, (k + 1).ToString());
                        // Casting to object makes this a reference null test that ignores any ==
                        // operator the entity type may define. A null result and a zero remaining
                        // quantity both drop the row.
                        if (((object)StockRemainEntity != null && StockRemainEntity.StockQtyRemain != 0))
                        {
                            // Qty and StockQty are both overwritten with the remaining quantity,
                            // so the grid sent to RemoveDocumentDML carries what is left rather
                            // than the quantity first entered.
                            this.OrderDocDADTData[k].Qty = StockRemainEntity.StockQtyRemain;
                            this.OrderDocDADTData[k].StockQty = StockRemainEntity.StockQtyRemain;
                        }
                        else
                        {
                            this.OrderDocDADTData.RemoveAt(k);
                        }
                    }
                }
                #endregion
                customSetDARemoveDocumentEntity.DocDate = DocDate;
                // The filtered rows are copied into a new collection, so later changes to
                // OrderDocDADTData do not change the entity that was sent.
                customSetDARemoveDocumentEntity.GridData = new ObservableCollection<OrderDocDADTEntity>(this.OrderDocDADTData);
                customSetDARemoveDocumentEntity.CustNumber = this.CustNumber;
                customSetDARemoveDocumentEntity.DocumentDepartment = DocumentDepartment;
                customSetDARemoveDocumentEntity.ExchangeRate = ExchangeRate;
                customSetDARemoveDocumentEntity.SubTotal = SubTotal;
                customSetDARemoveDocumentEntity.CustCurrencyCode = CustCurrencyCode;
                customSetDARemoveDocumentEntity.IsForeign = IsForeign;
                customSetDARemoveDocumentEntity.ListInvBinExtRowId = _listInvBinExtRowId;
                await _deliveryAdviceDB.RemoveDocumentDML(customSetDARemoveDocumentEntity);
            }
            catch (Exception ex)
            {
                // The form is cleared on most failures. The serial-in-use case keeps it, and the
                // error dialog is shown either way.
                if (!IOBflag)
                {
                    await ClearForm(true);
                }
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
            /********** Clear Form ******************/
            await ClearForm(true);
        }

        /// <summary>
        /// Entry point for the record command. It sets the in-progress flag and the record tag
        /// before FileRecord reads them.
        /// </summary>
        public void FileRecordClick()
        {
            // This guard blocks re-entry while a record is already under way. FileRecord is async
            // void, so it resets the flag itself when it finishes.
            if (_isRecordInProgress)
                return;
            // The grid cell is focused before recording starts, using the current row count and
            // the Number field's description.
            FocusedGridCell(OrderDocDADTData.Count, (SalesFieldName.Number).GetDescriptionAttribute(true));
            try
            {
                _isRecordInProgress = true;
                // FileRecord reads SystemVariables.RecordTag again itself, and an empty tag makes
                // it return at once.
                _recordTag = SystemVariables.RecordTag;
                // FileRecord is async void, so this call returns at its first incomplete await.
                // Exceptions after that point never reach this catch; FileRecord handles them with
                // its own try blocks.
                FileRecord();

            }
            catch
            {
            }
            finally
            {
                // This runs as soon as FileRecord yields, not when recording finishes.
                // _isRecordInProgress, not _recordTag, covers the whole run.
                _recordTag = string.Empty;
            }
        }

        /// <summary>
        /// Validation failures return early, and every return still passes through the outer
        /// finally, which releases the in-progress guard.
        /// </summary>
        public async void FileRecord()
        {
            try
            {
                #region Validation
                try
                {
                    _recordTag = SystemVariables.RecordTag;
                    // An empty tag stops recording silently, with no dialog.
                    if (string.IsNullOrEmpty(_recordTag)) return;
                    // The checks short-circuit in order: mandatory and optional fields first, then
                    // header, dates and lines. A false from either stops recording.
                    if (!await CheckMandatoryFields()) return;
                    if (!await RecordDataValidation()) return;

                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
                #endregion
                try
                {
                    // When processing fails, the form stays editable. Delivery cost lines are
                    // removed and totals recalculated without them, and LockDownAfterRecord is
                    // skipped.
                    await ProcessDeliveryAdvice();
                }
                catch (Exception ex)
                {
                    RemoveDeliveryCostLines(true);
                    CalcTotals(false);
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
                // On success the delivery cost lines are removed as well, but totals are not
                // recalculated before the form is locked.
                RemoveDeliveryCostLines(true);
                LockDownAfterRecord();
                bool bProjectOpened = false;
                // The project allocation window opens only when auto projects is on and the flag
                // says not all lines are allocated. The flag set here decides whether the document
                // is reloaded later.
                if (IsAutoProjects && isProjNotAllocAllPDA)
                {
                    OpenProjectAllocation();
                    bProjectOpened = true;
                }
                if (IsAutoPrintInv)
                {
                    RecordInProgress = false;
                    _recordTag = string.Empty;
                    RecordInProgress = true;
                    _recordTag = "Record";
                }

                // If clear on save has been set then clear the doc.
                if (IsARClearDocs)
                {
                    // Clear-on-save starts a new document. Otherwise the saved document is
                    // reloaded only if project allocation was opened.
                    NewAddFormClick();
                }
                else
                {
                    if (bProjectOpened)
                    {
                        LoadDeliveryAdvice(this.DocNumber);
                    }
                }
                if (_isTaxCodeChanged)
                {
                    _isTaxCodeChanged = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isRecordInProgress = false;
            }
        }

        /// <summary>
        /// Returns false to stop recording. If no handler is subscribed to
        /// EventOpenMandatoryFieldsForm, empty mandatory fields are not prompted for, and the
        /// method goes straight to the optional fields check.
        /// </summary>
        private async Task<bool> CheckMandatoryFields()
        {
            // Building the list runs the lazy iterator exactly once. That fills
            // ControlComboBoxItems before the form sees the items, and the same items are reused
            // below.
            var invalidControl = new List<MandatoryFieldsDetail>(CheckMandatoryFieldsValidation());
            if (invalidControl != null && invalidControl.Count > 0)
            {
                if (EventOpenMandatoryFieldsForm != null)
                {
                    var result = EventOpenMandatoryFieldsForm(invalidControl);
                    if (result)
                    {
                        foreach (var item in invalidControl)
                        {
                            // The field number is parsed from the control name. For example,
                            // "Field3" gives 3, which writes SelectedFieldDataList[2]. A name
                            // whose remainder is not a number from 0 to 255 makes Convert.ToByte
                            // throw.
                            var field = Convert.ToByte(item.ControlName.Replace("Field", string.Empty));
                            this.SelectedFieldDataList[field - 1] = item.ControlValue;
                        }
                        RaisePropertyChanged(() => SelectedFieldDataList);
                    }
                    else
                    {
                        // On cancel, every mandatory field's value is wiped, not just the invalid
                        // ones, and the record tag is cleared so the record stops.
                        _recordTag = string.Empty;
                        foreach (var item in _mandatoryFields)
                        {
                            item.ControlValue = null;
                        }
                        return false;
                    }
                }
            }
            // The optional fields step is a second gate. Its false result also clears the record
            // tag.
            if (!await OptionalFields(true))
            {
                _recordTag = string.Empty;
                return false;
            }
            return true;
        }

        /// <summary>
        /// A lazy iterator that yields mandatory fields with an empty value, but only when their
        /// SelectedFieldDataList slot is not null. Fields numbered below 12 also get their combo
        /// box items from FieldDataList. For example, "Field5" uses index 4, and "Field12" gets no
        /// items.
        /// </summary>
        private IEnumerable<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            byte field;
            var validationList = _mandatoryFields.Where(m => string.IsNullOrEmpty(m.ControlValue));
            foreach (var item in validationList)
            {
                field = Convert.ToByte(item.ControlName.Replace("Field", string.Empty));
                if (this.SelectedFieldDataList[field - 1] != null)
                {
                    if (field < 12)
                    {
                        item.ControlComboBoxItems = FieldDataList[field - 1].ToList();
                    }
                    yield return item;
                }
            }
        }

        /// <summary>
        /// Runs three stages in order: header fields, date range, then lines. Any failure returns
        /// false, and in most cases it shows a dialog or prompt first.
        /// </summary>
        private async Task<bool> RecordDataValidation()
        {
            #region Required Fields
            try
            {
                if (string.IsNullOrEmpty(CustNumber) || string.IsNullOrEmpty(SONumber))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.LoadSOToContinue);
                }

                if (string.IsNullOrEmpty(DocNumber))
                {
                    throw new Exception(ExceptionMessage.DocNumberRequired);
                }
                // A subtotal and total with opposite signs are rejected. For example, SubTotal -10
                // with Total 5 fails. A zero on either side passes both checks.
                if (SubTotal < 0 && Total > 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NagativeSubtotalMessage);
                }
                if (SubTotal >0 && Total < 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NagativeTotalMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                _recordTag = string.Empty;
                return false;
            }

            #endregion

            #region CheckDates
            // Check transaction date.
            if ((DocDate) > ((DateTime)NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate).AddDays((double)7))
            {
                if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.TransactionDateBeyondSessionDate,
                    System.Windows.Forms.Application.ProductName,
                    System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) !=
                            DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;
                }
            }
            if ((DocDate) < ((DateTime)NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate).AddDays((double)-7))
            {
                if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.TransactionDateBeforeSessionDate,
                    System.Windows.Forms.Application.ProductName,
                    System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    return false;
                }
            }
            #endregion

            #region continue
            try
            {
                bool isDataAvailable = false;
                if (OrderDocDADTData != null)
                {
                    // Rows without a part number are removed, and the loop walks backwards so
                    // removal does not skip rows. If at least one part row remains, the line
                    // checks continue.
                    for (int i = OrderDocDADTData.Count - 1; i >= 0; i--)
                    {
                        if (!string.IsNullOrEmpty(OrderDocDADTData[i].PartNumber))
                        {
                            isDataAvailable = true;
                        }
                        else
                        {
                            OrderDocDADTData.RemoveAt(i);
                        }
                    }
                }
                if (!isDataAvailable)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);
                }
                // CheckIfValidLineToPost returns true when a check failed, so a true result
                // becomes false here.
                if (await CheckIfValidLineToPost())
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
            #endregion
            return true;
        }

        #region Private Methods
        //To Validate the line
        private async Task<Boolean> CheckIfValidLineToPost()
        {
            try
            {
                IEnumerable<InvLocSecEntity> locationSecurityData = await _salesDB.GetLocationSecurityData();
                List<InvLocSecEntity> locationSecurityList = new List<InvLocSecEntity>(locationSecurityData);

                IEnumerable<InvLocEntity> invloclist = await _salesDB.GetCustomerReturnData();
                List<InvLocEntity> invoiceLocationList = new List<InvLocEntity>(invloclist);

                List<InvLocSecEntity> oInvLocationBinSecurity = new List<InvLocSecEntity>(await _salesDB.GetLocationBinSecurityData());
                if (OrderDocDADTData != null)
                {
                    for (int i = 0; i < OrderDocDADTData.Count; i++)
                    {
                        int row = i + 1;
                        // When bins are enabled, every row except Type 5 must have a bin location.
                        // Error messages use the 1-based row number.
                        if (SystemVariables.PL_BinAllow == true && OrderDocDADTData[i].Type != 5)
                        {
                            if (string.IsNullOrEmpty(OrderDocDADTData[i].BinLocation))
                            {
                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.BinLocationBlank, row));
                            }
                        }
                        if (OrderDocDADTData[i].Qty == 0)
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);
                        }
                        if (OrderDocDADTData[i].StockQty == 0)
                        {
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.StockQuantityBlank, row));
                        }

                        // A blank tax code is accepted only while TaxCodes.TaxNotSetup is true.
                        if (string.IsNullOrEmpty(OrderDocDADTData[i].TaxCode))
                        {
                            if (!TaxCodes.TaxNotSetup)
                            {
                                throw new InvalidUserOperationException(String.Format(ExceptionMessage.TaxCodeBlank, i + 1));
                            }
                        }

                        if (OrderDocDADTData[i].IsInvSerialType)
                        {
                            // Serial-type rows need assigned serial data. A null UserData or the
                            // "Unassigned" marker fails the row.
                            if (OrderDocDADTData[i].UserData == null || OrderDocDADTData[i].SerialOrLot == "Unassigned")
                            {
                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.AssignedSerialLotNumbersBlank, row));
                            }
                        }

                        #region Binsecurity
                        // A location with no security entries is open to everyone. Once any entry
                        // exists for it, the current user must have their own entry for that
                        // location.
                        if (locationSecurityList.Count(s => s.LocationName == OrderDocDADTData[i].Location) > 0)
                        {
                            if (locationSecurityList.Count(s => s.LocationName == OrderDocDADTData[i].Location && s.UserName == CommonProperties.PL_oCurrentUser.UserName) == 0)
                            {
                                throw new InvalidUserOperationException(String.Format(ExceptionMessage.WHSecurityEnforced, OrderDocDADTData[i].Location));
                            }
                        }
                        // The bin rule works the same way at bin level, and only for rows with a
                        // BinCode.
                        if (!string.IsNullOrEmpty(OrderDocDADTData.ElementAt(i).BinCode))
                        {
                            if (oInvLocationBinSecurity.Count(s => s.LocationName == OrderDocDADTData.ElementAt(i).Location && s.BinCode == OrderDocDADTData.ElementAt(i).BinCode) > 0)
                            {
                                if (oInvLocationBinSecurity.Count(s => s.LocationName == OrderDocDADTData.ElementAt(i).Location && s.UserName == CommonProperties.PL_oCurrentUser.UserName && s.BinCode == OrderDocDADTData.ElementAt(i).BinCode) == 0)
                                {
                                    throw new InvalidUserOperationException(String.Format(ExceptionMessage.WHBinSecurityEnforced, OrderDocDADTData.ElementAt(i).BinCode));
                                }
                            }
                        }
                        #endregion Binsecurity

                        #region CustomerSale
                        // The row's location must appear in the customer return data with CustSale
                        // set. A location that is missing gives null, which counts as false and
                        // fails the row.
                        var invLocCustSale = invoiceLocationList.Where(x => x.LocName == OrderDocDADTData[i].Location).FirstOrDefault();
                        if (!(invLocCustSale?.CustSale ?? false))
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.WHFunctionNotActivated, OrderDocDADTData[i].Location));
                        }
                        #endregion
                        #region DeliveryDay
                        List<CustomerTradingTimesEntity> tradingTimesEntities = new List<CustomerTradingTimesEntity>();
                        if (tradingTimesEntities != null)
                        {
                            _listAllowDeliveryDays = tradingTimesEntities.Select(x => x.Day.ToLower()).ToList();
                        }

                        #endregion DeliveryDay
                    }
                    // Delivery day check against _listAllowDeliveryDays, using lowercase weekday
                    // names such as "monday". Under NoMessage, non-admins must pass authorization
                    // and admins get a yes/no prompt. Under Warning, every user gets the prompt.
                    if (ConfirmDeliveryDateOnSaleDocumentRequired == ARConfirmDeliveryDateOnSaleEnum.NoMessage)
                    {
                        if (!CommonProperties.PL_oCurrentUser.IsAdmin)
                        {
                            if (!_listAllowDeliveryDays.Contains(RequestedDate.DayOfWeek.ToString().ToLower()))
                            {
                                AuthorizationViewModelObj = new AuthorizationViewModel(AuthorizationType.ARConfirmDelivery, false);
                                AuthorizationViewModelObj.WindowTitle = "Confirm Delivery  " + AuthorizationViewModelObj.WindowTitle;
                                try
                                {
                                    // The users offered for authorization are limited to admins
                                    // and users with ARConfirmDeliveryAllowed.
                                    AuthorizationViewModelObj.UserList = new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers()).Where(a => a.IsAdmin || a.ARConfirmDeliveryAllowed)); //For Authorization User List
                                    if (!Authorization())
                                    {
                                        return false;
                                    }
                                    // After authorization succeeds, it is recorded in
                                    // _authorizeTrackingList with the approving user, the current
                                    // user and the optional reason code.
                                    AuthorizeTrackingEntity authEntity = new AuthorizeTrackingEntity();
                                    authEntity.DocType = 1;
                                    authEntity.SystemDate = DateTime.Today;
                                    authEntity.IsAdjust = true;
                                    authEntity.AuthUserName = AuthorizationViewModelObj.SelectedUser.UserName;
                                    authEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    authEntity.ChangeType = 2;
                                    if (!string.IsNullOrEmpty(AuthorizationViewModelObj.SelectedAuthorizationReason))
                                    {
                                        authEntity.ReasonCode = AuthorizationViewModelObj.SelectedAuthorizationReason;
                                    }
                                    _authorizeTrackingList.Add(authEntity);
                                }
                                catch (Exception ex)
                                {
                                    ErrorDialog.ShowDialog(ex, false);
                                    return false;
                                }
                            }
                        }
                        else
                        {

                            if (!_listAllowDeliveryDays.Contains(RequestedDate.DayOfWeek.ToString().ToLower()))
                            {
                                if (System.Windows.Forms.MessageBox.Show(SystemVariables.NotADeliveryDayForCustomer,
                                    SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                                    System.Windows.Forms.MessageBoxIcon.Question) != DialogResult.Yes)
                                {
                                    return false;
                                }
                            }
                        }
                    }
                    else if (ConfirmDeliveryDateOnSaleDocumentRequired == ARConfirmDeliveryDateOnSaleEnum.Warning)
                    {
                        if (!_listAllowDeliveryDays.Contains(RequestedDate.DayOfWeek.ToString().ToLower()))
                        {
                            if (System.Windows.Forms.MessageBox.Show(SystemVariables.NotADeliveryDayForCustomer, SystemVariables.ApplicationProductName,
                                System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                            {
                                return false;
                            }
                        }
                    }
                }

                // An empty grid after the row checks cancels the transaction with an error.
                if (OrderDocDADTData.Count == 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.TransactionCancledMessage);
                }
                // Only a new document, not one being adjusted, fetches the next delivery advice
                // number and derives DocNumber from it. A failure here is shown but not rethrown,
                // so the check carries on with the current DocNumber.
                if (!Adjusting)
                {
                    try
                    {
                        NextDANumber = await _deliveryAdviceDB.GetDeliveryAdviceNumber();                  
                        this.DocNumber = GetNextDocNumber(0);
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any thrown check is shown to the user, totals are recalculated, and true is
                // returned so the caller stops recording.
                ErrorDialog.ShowDialog(ex, false);
                CalcTotals(false);
                return true;
            }
            return false;
        }
        #endregion
    }
}
