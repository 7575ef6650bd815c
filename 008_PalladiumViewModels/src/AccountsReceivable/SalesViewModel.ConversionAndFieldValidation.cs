/*
 * Converts one or more delivery advices into an invoice or payment back, and handles several
 * related jobs: the dimension-grid round trip for a sales line, loading contract pricing and trade
 * discounts, sales order and dispatch updates after a conversion, courier address checks for a
 * delivery method, salesperson change authorization, and totals recalculation for converted
 * documents. ConvertDeliveryAdviceClick clears the form, opens a document picker through an event
 * and loads the picked documents. It then moves the delivery-cost lines out of SalesEntities into
 * DeliveryCostList and recalculates totals. LoadDimensions records the grid row and the picker
 * view model in fields, and AfterSalesDimensionsOpen reads both of them back, so it must follow a
 * LoadDimensions call for the same row. Apart from ProcessInvoiceConvert, each method wraps most
 * of its work in a try that reports errors through ErrorDialog, and CalcTotalsForConvert also
 * rethrows the exception.
 */
using System;
using System.Linq;
using System.Data;
using System.Windows;
using System.Diagnostics;
using System.ComponentModel;
using System.Collections.Generic;
using System.Windows.Markup;
using System.Collections.ObjectModel;
using System.Threading.Tasks;

using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;

using Newtonsoft.Json.Linq;

using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;

using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.File;

using Palladium.DataAccess.Repository;

using Palladium.ViewModels.HelperClasses;

using Palladium.BusinessService;
using Palladium.Model;

using NorreLio.Palladium.Common.Tax;

using Palladium.Report.CS;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.Commands;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Fill Buttons click methods

            #region Convert Delivery Advice
                /// <summary>
                /// Command handler for converting delivery advices. The form is cleared at one of
                /// two points. Normally it is cleared before the picker opens. When
                /// IsLaunchConvertDeliveryAdvice is set, it is cleared only after the picker
                /// returns true, so a picker that returns false leaves the current form untouched.
                /// </summary>
                private async void ConvertDeliveryAdviceClick()
                {
                    try
                    {
                        // Any document type other than Invoice or PaymentBack returns without
                        // doing anything.
                        if (_transactionType != ARSalesType.Invoice && _transactionType != ARSalesType.PaymentBack)
                        {
                            return;
                        }

                        // A false result from ClearForm ends the conversion before the picker is
                        // built.
                        if (!IsLaunchConvertDeliveryAdvice)
                        {
                            if (!await ClearForm(false, true))
                            {
                                return;
                            }
                        }

                        // The picker is set to find delivery advices for conversion within
                        // PickerStartDate to PickerEndDate.
                        SalesDocPickerViewModel salesDocPickerVM 
                            = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.DAForConvert, 
                            PickerStartDate, PickerEndDate, true, true, false, "", IsSPLineLevel, "", "", false, false);

                        // Passes the current customer name to the picker.
                        salesDocPickerVM.PickedCustomer = CustName;

                        // If nothing is subscribed to this event, no picker opens and the method
                        // ends with the form already cleared.
                        if (EventOpenSalesDocPickerForm != null)
                        {
                            // A false result from the picker resets the launch flag, so the next
                            // click clears the form before the picker again.
                            if (!EventOpenSalesDocPickerForm(salesDocPickerVM))
                            {
                                IsLaunchConvertDeliveryAdvice = false;
                                return;
                            }
                            // In launched mode this is the only point where the form is cleared,
                            // and only after the user has picked.
                            if (IsLaunchConvertDeliveryAdvice)
                            {
                                if (!await ClearForm(false, true))
                                {
                                    return;
                                }
                            }

                            // A non-empty PickedDocNumber means one delivery advice was picked.
                            // Otherwise the picker's rows marked IsSelected supply the document
                            // numbers.
                            if (!string.IsNullOrEmpty(salesDocPickerVM.PickedDocNumber))
                            {
                                LoadDAForConversion(salesDocPickerVM.PickedDocNumber);

                                // The loaded lines go to RemoveDeliveryCostLines and its result is
                                // copied into DeliveryCostList. The loop below then removes from
                                // the grid the lines flagged IsCostDel.
                                DeliveryCostList = new List<DeliveryCostsEntity>(
                                    CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));

                                if (SalesEntities != null)
                                {
                                    // Walks from the last row to the first so that RemoveAt does
                                    // not shift rows not yet visited. For example, with five rows
                                    // where rows 1 and 3 are cost lines, row 3 is removed first
                                    // and row 1 keeps its index.
                                    for (int i = SalesEntities.Count() - 1; i >= 0; i--)
                                    {
                                        try
                                        {
                                            if (SalesEntities.ElementAt(i).IsCostDel)
                                            {
                                                SalesEntities.RemoveAt(i);
                                            }
                                        }
                                        catch (Exception) { }
                                    }
                                }
                                if (SalesEntities != null)
                                {
                                    try
                                    {
                                        // Totals are recalculated only after the cost lines are
                                        // gone, so they cover just the remaining sales lines.
                                        CalcTotals(false);
                                    }
                                    catch { }
                                }
                            }
                            else
                            {
                                // Joins the selected document numbers with commas. The first one
                                // is assigned without a separator, so selecting D1 and D3 gives
                                // "D1,D3". If no row is selected, the string stays empty.
                                string docString = string.Empty;
                                foreach (SalesDocPartialEntity salesData in salesDocPickerVM.SalesDocData)
                                {
                                    if (salesData.IsSelected)
                                    {
                                        if (docString.Length == 0)
                                        {
                                            docString = salesData.DocumentNumber;
                                        }
                                        else
                                        {
                                            docString = docString + "," + salesData.DocumentNumber;
                                        }
                                    }
                                }
                                
                                // IsMultipleDA is set before loading. ProcessInvoiceConvert later
                                // passes its negation to UpdateSalesOrdersAfterConversion.
                                IsMultipleDA = true;
                                LoadMultipleDAsForConversion(docString);

                                // Unlike the single-document branch, this passes null to
                                // RemoveDeliveryCostLines when SalesEntities is null.
                                DeliveryCostList = new List<DeliveryCostsEntity>(
                                    CommonFunctions.RemoveDeliveryCostLines(SalesEntities == null ? null : SalesEntities.ToList(), true));

                                if (SalesEntities != null)
                                {
                                    for (int i = SalesEntities.Count() - 1; i >= 0; i--)
                                    {
                                        try
                                        {
                                            if (SalesEntities.ElementAt(i).IsCostDel)
                                            {
                                                SalesEntities.RemoveAt(i);
                                            }
                                        }
                                        catch (Exception) { }
                                    }
                                }
                                if (SalesEntities != null)
                                {
                                    try
                                    {
                                        CalcTotals(false);
                                    }
                                    catch { }
                                }
                            }
                            
                            // Runs after either branch. A buyout line in an enabled record turns
                            // on and highlights the buyout cost field. Otherwise only
                            // _isBuyoutItemSelected is reset, and IsBuyoutCostEnabled and the
                            // colour keep their earlier values.
                            if (GridContainsBuyout() && IsRecordEnabled)
                            {
                                IsBuyoutCostEnabled = true;
                                _isBuyoutItemSelected = true;
                                BuyoutCostBackColor = "#1e90ff";
                            }
                            else
                            {
                                _isBuyoutItemSelected = false;
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                    }
                }
            #endregion

        #endregion

        #region Validation on fields

            #region Grid
                //NOTES:
                //*** _transactionType == ARSalesType.PaymentBack || _transactionType == ARSalesType.CreditNote
                // The Qty entered at the dimensional grid is always displayed as a +ve number.  In front end it is displays 
                // as a negative.  The negative is inserted automatically on close of the dimensions grid if the document is of type
                // payment back or credit note.
                private async void LoadDimensions(int row)
                {
                    try
                    {
                        // AfterSalesDimensionsOpen reads this stored row to write the dimension
                        // results back, so it relies on this assignment.
                        _rowLoadDimensions = row;

                        // A line with an empty DimensionProfile cannot be edited through
                        // dimensions. The exception is shown by the catch at the end of this
                        // method.
                        if (SalesEntities.ElementAt(row).DimensionProfile == string.Empty)
                        {
                            throw new InvalidUserOperationException(
                                string.Format(ExceptionMessage.DimensionProfileNotSetUp));
                        }
                   
                        // Get Dimensional Profile for this sales order.

                        if (!await _salesDB.GetDimProSales(SalesEntities.ElementAt(row).Number))
                        {
                            // A false result from GetDimProSales ends the method without opening
                            // the dimensions form.
                            return;
                        }
                        // Open Sales Order Dimensions form.
                        _salesDimensionsPickerVM = new SalesDimensionsPickerViewModel(false, false);

                        // The picker takes the profile code and the unit price from the chosen
                        // grid line.
                        _salesDimensionsPickerVM.DimProCode = SalesEntities.ElementAt(row).DimensionProfile;
                        _salesDimensionsPickerVM.Price = SalesEntities.ElementAt(row).Price;
                        string dimensionGuid = SalesEntities.ElementAt(row).DimensionGUID.ToString();

                        // Find LineDimensionProfileEntity object matching the Dimensional Guid to be entered into grid line.
                        // This object holds all the header information for that object.  
                        _salesDimensionsPickerVM.DimensionsObject =
                            DimensionsList.FirstOrDefault(x => x.DocGUID == SalesEntities.ElementAt(row).DimensionGUID);

                        // When no saved entry matches the line's DimensionGUID, DimensionsObject
                        // stays null and the picker opens without earlier values.
                        if (_salesDimensionsPickerVM.DimensionsObject != null)
                        {
                            // Get all lines for this profile from data base.
                            int countLine = await _salesDB.GetDimProLinesForLoadDimensions(SalesEntities.ElementAt(row).DimensionProfile);
                            // Get number of lines where the Lineno == 1.  This is to compare the number of lines in the dimensional profile and 
                            // the number of profile lines in the LineDimensionProfileEntity object.  If lines have changed, after LineDimensionProfileEntity
                            // object has been created, exception, must update.
                            int countLineCompare = _salesDimensionsPickerVM.DimensionsObject.ProfileItems.FindAll(x => x.LineNo == 1 && x.Visible).Count;

                            // Example: the profile now has 4 lines but the saved entry has 3
                            // visible items with LineNo 1. Answering Yes drops the saved entry so
                            // the picker starts fresh. Any other answer ends the method without
                            // opening the form.
                            if (countLine != countLineCompare)
                            {
                                if (System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.DimensionProfileChanged, SystemVariables.PL_MessageDisplay),
                                    System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
                                    != System.Windows.Forms.DialogResult.Yes)
                                {
                                    return;
                                }
                                _salesDimensionsPickerVM.DimensionsObject = null;
                            }
                        }

                        // Only opens the form. The results are applied by
                        // AfterSalesDimensionsOpen, not here.
                        if (EventOpenSalesDimensionsForm != null)
                        {
                            EventOpenSalesDimensionsForm(_salesDimensionsPickerVM);
                        }
                    }
                    catch (Exception ex)
                    {
                        Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                    }
                }

                /// <summary>
                /// Applies the dimension results to the row stored by LoadDimensions. It drops
                /// every saved entry with that row's DimensionGUID, rebuilds one entry from all
                /// cells of the picker's data table, and adds it back. This leaves at most one
                /// entry per GUID from this path. It then runs the normal Qty edit handling for the
                /// row.
                /// </summary>
                public void AfterSalesDimensionsOpen()
                {
                    try
                    {
                        //KEEP DIMENSIONS LIST SMALL, REMOVE UNNEEDED ITEMS.
                        foreach (LineDimensionProfileEntity dpi in DimensionsList.FindAll(
                            x => x.DocGUID == SalesEntities.ElementAt(_rowLoadDimensions).DimensionGUID).ToArray())
                        {
                            // ToArray takes a snapshot of the matches, so removing items from
                            // DimensionsList does not change the sequence being enumerated.
                            DimensionsList.Remove(dpi);
                        }

                        // The sign follows the notes above LoadDimensions. For PaymentBack or
                        // CreditNote, a total of 12 becomes a Qty of -12, and every other type
                        // keeps 12.
                        SalesEntities.ElementAt(_rowLoadDimensions).Qty = _transactionType == ARSalesType.PaymentBack || _transactionType == ARSalesType.CreditNote ? _salesDimensionsPickerVM.TotalQuantity * -1 : _salesDimensionsPickerVM.TotalQuantity;
                        //ADD NEW LINE DIMENSIONS LIST ITEM.
                        LineDimensionProfileEntity newDimsLine = new LineDimensionProfileEntity();
                        // The new entry is tied to the grid line through the line's DimensionGUID,
                        // the same key LoadDimensions searches on.
                        newDimsLine.DocGUID = SalesEntities.ElementAt(_rowLoadDimensions).DimensionGUID;
                        // LineNo is the zero-based grid row and ColNo the column index. An empty
                        // cell counts as zero; other text that is not a number makes
                        // Convert.ToDecimal throw, and the method ends in the error dialog.
                        for (int row = 0; row < _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows.Count; row++)
                        {
                            for (int column = 0; column < _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns.Count; column++)
                            {
                                // One DimensionsEntity is made per cell, so a grid of 3 rows and 4
                                // columns adds 12 items.
                                DimensionsEntity dpiList = new DimensionsEntity();
                                dpiList.LineNo = row;
                                dpiList.ColNo = column;
                                string cellText = _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows[row][column].ToString();
                                dpiList.Value = string.IsNullOrWhiteSpace(cellText) ? 0 : Convert.ToDecimal(cellText);
                                // The heading is taken from the column Caption, not the column
                                // name.
                                dpiList.ColHeading = _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns[column].Caption;
                                newDimsLine.ProfileItems.Add(dpiList);
                            }
                        }
                        // The entry is added only after every cell has been read, so a conversion
                        // error leaves the old entries removed and no new one added.
                        DimensionsList.Add(newDimsLine);

                        // Runs the same handling as a typed Qty change for this row, so the line
                        // and totals are recalculated from the new quantity.
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), _rowLoadDimensions, false, false, false, false, false, false, false, false);
                    }
                    catch (Exception ex)
                    {
                        Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                    }
                }
            #endregion

            #region Contract Pricing

                /// <summary>
                /// Fills _contractPricing through _contractPrice for the current DocumentDate.
                /// Errors are shown, not passed to the caller.
                /// </summary>
                private void LoadContractPricing()
                {
                    try
                    {
                        _contractPrice.GetContractPriceList(_contractPricing, DocumentDate);
                    }
                    catch (Exception ex)
                    {
                        Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                    }
                }

            #endregion

            #region Trade Discounts

                /// <summary>
                /// Loads trade discounts for _matrixType at DocumentDate into _tradeDiscounts.
                /// CalcTotalsForConvert later uses that object to pick matrix lines and to work out
                /// the discount percent.
                /// </summary>
                private void LoadTradeDiscountMatrixTypes()
                {
                    try
                    {
                        _tradeDiscounts.GetTradeDiscounts(_matrixType, DocumentDate);
                    }
                    catch (Exception ex)
                    {
                        Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                    }
                }

            #endregion

        #endregion

        #region Process methods
            #region Report Printing & Preview

                #region Convert Delivery Advice to Invoice
                /// <summary>
                /// Has no try of its own, so exceptions reach the caller. The sales order update
                /// runs first, with a single-document flag of true unless several delivery advices
                /// were loaded. If it returns false, the dispatch record is not touched.
                /// </summary>
                private async Task ProcessInvoiceConvert()
                {
                    // Update SO Line Table.
                    // Fire ssp_ConvertDAToInvSO SP to update header tables.
                    if (!await _salesDB.UpdateSalesOrdersAfterConversion(
                        !IsMultipleDA, DocNumber, HelperClasses.CommonProperties.PL_oCurrentUser.UserName))
                    {
                        return;
                    }

                    // The dispatch record is stamped with the current user, local time, Invoice
                    // status, this document number and the InvoiceFromDA transaction type.
                    UpdateSalesOrderDispatchesEntity salesOrdDispatchData = new UpdateSalesOrderDispatchesEntity();
                    salesOrdDispatchData.DispatcherName = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                    salesOrdDispatchData.DispatchedD = DateTime.Now;
                    salesOrdDispatchData.Status = DispatchStatusEnum.Invoice.ToString();
                    salesOrdDispatchData.SalesDocNumber = DocNumber;
                    salesOrdDispatchData.TransactionType = (int)TransactionTypeEnum.InvoiceFromDA;

                    // Updates an existing dispatch record first. A new one is written only when
                    // the update returns 0.
                    if (await _salesDB.UpdateSalesOrderDispatches(salesOrdDispatchData) == 0)
                    {
                        if (!await _salesDB.WriteSalesOrderDispatches(salesOrdDispatchData))
                        {
                            return;
                        }
                    }
                }
                #endregion

            #endregion

            #region Client Data Validation

            /// <summary>
            /// Looks up the selected delivery method. When its integration flag is on and it
            /// applies to this document type, the customer's street, city, postal code and phone
            /// are checked. Sales orders and quotations need IsSalesOrder, and invoices need
            /// IsSalesInvoice. A blank field shows a warning and clears SelectedDeliveryMethod. A
            /// null delivery method leaves every flag false, so nothing is checked.
            /// </summary>
            private async void CustomerDatavalidationForEnviron()
            {
                try
                {
                    bool isEnbleEnvironIntegration = false;
                    bool isSalesInvoice = false;
                    bool isSalesOrder = false;

                    string courierOption = string.Empty;
                    DeliveryMethodsEntity delMethodEntity = await _salesDB.GetDeliveryMethods(SelectedDeliveryMethod);

                    if (delMethodEntity != null)
                    {
                        isEnbleEnvironIntegration = delMethodEntity.IsEnableEnvironment;
                        isSalesInvoice = delMethodEntity.IsSalesInvoice;
                        isSalesOrder = delMethodEntity.IsSalesOrder;
                        courierOption = delMethodEntity.CourierOption;
                    }

                    if (isEnbleEnvironIntegration)
                    {
                        if (((_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.Quotation) && isSalesOrder) ||
                                ((_transactionType == ARSalesType.Invoice) && isSalesInvoice))
                        {
                            string customerCode = string.Empty;
                            string receiverName = string.Empty;
                            string receiverAdd1 = string.Empty;
                            string receiverAdd2 = string.Empty;
                            string receiverAdd3 = string.Empty;
                            string receiverAdd4 = string.Empty;
                            string receiverAdd5 = string.Empty;
                            string receiverCell = string.Empty;

                            // Each returned customer overwrites the values, so the last one wins.
                            // If none is returned, all fields stay empty and all four are
                            // reported.
                            ObservableCollection<CustomerEntity> query = new ObservableCollection<CustomerEntity>(await _salesDB.GetCustomerDetails(CustName));

                            foreach (CustomerEntity clientData in query)
                            {
                                receiverName = clientData.Description;

                                receiverAdd1 = clientData.Street1;
                                receiverAdd2 = clientData.Street2;
                                // The City check below tests City and Province joined by a space,
                                // so it passes when either has text. Two blanks trim to empty.
                                receiverAdd3 = clientData.Suburb + " " + clientData.City;
                                receiverAdd4 = clientData.City + " " + clientData.Province;
                                receiverAdd5 = clientData.Postal;
                                receiverCell = clientData.Phone;
                            }

                            // isMandatoriFilled becomes true when any checked field is blank, and
                            // strValidation collects each field name followed by a comma.
                            bool isMandatoriFilled = false;
                            string strValidation = "";

                            if (receiverAdd1.Trim().Length == 0)
                            {
                                isMandatoriFilled = true;
                                strValidation = strValidation + "Street1,";
                            }
                            if (receiverAdd4.Trim().Length == 0)
                            {
                                isMandatoriFilled = true;
                                strValidation = strValidation + "City,";
                            }
                            if (receiverAdd5.Trim().Length == 0)
                            {
                                isMandatoriFilled = true;
                                strValidation = strValidation + "Postal Code,";
                            }
                            if (receiverCell.Trim().Length == 0)
                            {
                                isMandatoriFilled = true;
                                strValidation = strValidation + "Phone Number,";
                            }

                            string[] strValiArr;
                            // The trailing comma leaves an empty last element, which is why the
                            // loop stops at Length - 2. "Street1,City,Phone Number," gives
                            // "Street1, City and Phone Number", and "Street1," gives just
                            // "Street1".
                            strValiArr = strValidation.Split(',');

                            strValidation = string.Empty;

                            for (int i = 0; i <= (strValiArr.Length - 2); i++)
                            {
                                if (i == 0)
                                {
                                    strValidation = strValidation + strValiArr[i];
                                    continue;
                                }
                                if (i == (strValiArr.Length - 2))
                                {
                                    strValidation = strValidation + " and " + strValiArr[i];
                                    break;
                                }
                                strValidation = strValidation + ", " + strValiArr[i];
                            }

                            if (isMandatoriFilled)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(
                                    SystemVariables.MessageCannotbeBlank, strValidation), 
                                    SystemVariables.ApplicationProductName, 
                                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                // Clearing the selection means the delivery method is not kept
                                // while the customer details are incomplete.
                                SelectedDeliveryMethod = null;
                                return;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                }
            }
            #endregion

            #region Authorization

            /// <summary>
            /// _selectedSalesPersonTag holds the last accepted salesperson. Unchanged selections
            /// return at once, as do new documents that are not being adjusted and have no earlier
            /// salesperson. Any other change opens the authorization dialog until a password
            /// matches or the user cancels. Cancelling restores the earlier salesperson and sets
            /// _isAbnormalExit. A successful check adds one tracking entry.
            /// </summary>
            private async void SalesPersonChangeShowAuth()
            {
                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.SalesPerson, false);
                // The salesperson title is placed in front of the dialog's own title.
                _authorizationViewModel.WindowTitle = SystemVariables.SalesPersonTitle + _authorizationViewModel.WindowTitle;
                try
                {
                    //Only Read Authorized users for this process,
                    //bug fix case 3427i, do not use unfiltered service call.
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                        (new List<UserEntity>(await _commonAccessDB.GetARUsers()))
                        .Where(a => a.ARSalesPersonChangeApproval));

                    //Bugfix: SRSV 216, Admin Approval Logic for changing "Salesperson"
                    if (SelectedSalesPerson == _selectedSalesPersonTag)
                    {
                        // _isApplyToAllLines is false on both early exits and becomes true only
                        // when authorization goes ahead.
                        _isApplyToAllLines = false;
                        return;
                    }
                    else if (!IsAdjusting && !IsAdjustingInv && _selectedSalesPersonTag == null)
                    {
                        // A salesperson chosen on a document that is neither being adjusted nor
                        // carrying an earlier salesperson is accepted without a prompt.
                        _isApplyToAllLines = false;
                        return;
                    }
                    else
                    {
                        _isApplyToAllLines = true;
                    }

                    bool isPasswordMisMatch = false;

                    //Authorization
                    do
                    {
                        bool isAuthViewSubmit = false;
                        if (EventOpenAuthorization != null)
                        {
                            // If no handler is attached, isAuthViewSubmit stays false and is
                            // treated as a cancel, which restores the earlier salesperson.
                            isAuthViewSubmit = (bool)EventOpenAuthorization(_authorizationViewModel);
                        }

                        if (!isAuthViewSubmit)
                        {
                            SelectedSalesPerson = _selectedSalesPersonTag;
                            _isAbnormalExit = true;
                            return;
                        }
                        else
                        {
                            // Compares the entered password with the stored password of the user
                            // picked in the dialog.
                            if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                            {
                                System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure,
                                                SystemVariables.ApplicationProductName,
                                                System.Windows.Forms.MessageBoxButtons.OK,
                                                System.Windows.Forms.MessageBoxIcon.Warning);
                                // The entered password is cleared and the loop opens the dialog
                                // again. There is no retry count, so only a match or a cancel ends
                                // the loop.
                                _authorizationViewModel.Password = null;
                                isPasswordMisMatch = true;
                            }
                            else
                            {
                                isPasswordMisMatch = false;
                                // Recording the approved salesperson makes the next call with the
                                // same selection return early.
                                _selectedSalesPersonTag = SelectedSalesPerson;
                            }
                        }
                    } while (isPasswordMisMatch);

                    AuthorizeTrackingEntity authorizeTrackEntity = new AuthorizeTrackingEntity();
                    authorizeTrackEntity.DocType = (int)DocTypeForAuthEnum.AccountReceivable;
                    // For Invoice and PaymentBack the adjust flag comes from IsAdjustingInv, and
                    // for every other type from IsAdjusting.
                    if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.PaymentBack)
                    {
                        authorizeTrackEntity.IsAdjust = IsAdjustingInv;
                    }
                    else
                    {
                        authorizeTrackEntity.IsAdjust = IsAdjusting;
                    }

                    authorizeTrackEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    authorizeTrackEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    authorizeTrackEntity.ChangeType = (int)AuthorizationTransactionTypeEnum.ChangeSalesPerson;

                    // ReasonCode is set only when a reason was chosen and otherwise keeps the
                    // entity's default.
                    if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                    {
                        authorizeTrackEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                    }

                    // Entries accumulate in _authorizeTrackingList, one per approved change. They
                    // are not saved here.
                    _authorizeTrackingList.Add(authorizeTrackEntity);
                }
                catch (Exception ex)
                {
                    Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                }
            }

            #endregion

            #region Calc Totals

            /// <summary>
            /// Totals for a converted document. It returns at once when _isDontCalcTotals or
            /// _isDiscountLine is set. Otherwise it sums subtotal and VAT per line, plus the
            /// subtotal and VAT of trade-discount matrix lines and weights. It then sets the
            /// discount and writes _subTotal, _vat and _total, and toggles the credit note and
            /// bookmark controls from the sign of the total.
            /// </summary>
            private void CalcTotalsForConvert()
            {
                // isContractPriceLine stays false in this method, so every matrix condition below
                // depends only on _isMatrixType.
                bool isContractPriceLine = false;

                if (_isDontCalcTotals)
                {
                    return;
                }

                if (_isDiscountLine)
                {
                    return;
                }

                decimal subTotal = 0;
                decimal vat = 0;
                decimal deliveryCostSubTotal = 0;
                decimal deliveryCostVAT = 0;
                decimal matrixSubTotal = 0;
                decimal matrixVAT = 0;
                decimal totalWeight = 0;
                decimal totalVolumetricWeight = 0;

                try
                {
                    #region Calculate Totals

                    for (int i = 0; i < SalesEntities.Count(); i++)
                    {
                        // With tax set up and a tax object on the line, amounts come from
                        // clTaxLine. Otherwise the line Amount goes into the subtotal and no VAT
                        // is added for that line.
                        if (!TaxCodes.TaxNotSetup && SalesEntities.ElementAt(i).TaxObject != null)
                        {
                            clTaxLine taxObject = (clTaxLine)SalesEntities.ElementAt(i).TaxObject;
                            // Delivery-cost lines are left out of the subtotal, but their tax is
                            // still added to vat.
                            if (!SalesEntities.ElementAt(i).IsCostDel)
                            {
                                subTotal += taxObject.ReturnSubTotal();
                            }
                            vat += taxObject.ReturnTotalTax();
                            if (_isMatrixType && !isContractPriceLine)
                            {
                                // Only part numbers the trade discount covers count towards the
                                // matrix totals.
                                if (_tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                                {
                                    matrixSubTotal += taxObject.ReturnSubTotal();
                                    matrixVAT += taxObject.ReturnTotalTax();
                                }
                            }
                        }
                        else
                        {
                            if (!SalesEntities.ElementAt(i).IsCostDel)
                            {
                                subTotal += SalesEntities.ElementAt(i).Amount;
                            }
                            if (_isMatrixType && !isContractPriceLine)
                            {
                                if (_tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                                {
                                    matrixSubTotal += SalesEntities.ElementAt(i).Amount;
                                }
                            }
                        }

                        decimal qty = SalesEntities.ElementAt(i).Qty;
                        // Weights are only summed when ActivateProcessingDocument is on.
                        // Quantities keep their sign here, and the sums are made positive further
                        // down.
                        if (DefaultOptions.ActivateProcessingDocument)
                        {
                            totalWeight += SalesEntities.ElementAt(i).Qty * SalesEntities.ElementAt(i).ItemWeight;
                            totalVolumetricWeight += SalesEntities.ElementAt(i).Qty * SalesEntities.ElementAt(i).VolumetricWeight;
                        }
                    }

                    if (_isMatrixType && !isContractPriceLine)
                    {
                        // DiscountPercent is recalculated only when _recordTag differs from
                        // SystemVariables.RecordTag. Otherwise the existing percent is kept.
                        if (_recordTag != SystemVariables.RecordTag)
                        {
                            // When ApplyDiscount is true, the percent is based on the matrix
                            // lines' subtotal. Otherwise it is based on the whole subtotal.
                            if (_tradeDiscounts.ApplyDiscount()) //case SRSV-797/SM ID-10758)
                            {
                                DiscountPercent = _tradeDiscounts.TradeDiscountAllowed(matrixSubTotal);
                            }
                            else
                            {
                                DiscountPercent = _tradeDiscounts.TradeDiscountAllowed(subTotal);
                            }
                        }
                    }

                    TotalMarginPercentage =
                        CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.SalesInvoice);

                    #endregion

                    //Calc the Discount
                    if (DiscountPercent > 0)
                    {
                        if (_isMatrixType && !isContractPriceLine && _recordTag != SystemVariables.RecordTag)
                        {
                            // Math.Round on a decimal with two places rounds halves to even, so
                            // 12.345 becomes 12.34 before the sign is flipped.
                            deliveryCostSubTotal = Math.Round(matrixSubTotal * (DiscountPercent / 100), 2) * -1;

                            _matrixSubTotal = matrixSubTotal;
                            // In this branch the Discount property is assigned while
                            // _matrixSubTotalTag is "Remain". The tag is cleared again further
                            // down this method.
                            _matrixSubTotalTag = "Remain";
                            _subTotal = subTotal;
                            Discount = deliveryCostSubTotal;

                            subTotal += (Math.Round(matrixSubTotal * (DiscountPercent / 100), 2) * -1);
                            deliveryCostSubTotal = Math.Round(matrixVAT * (DiscountPercent / 100), 2) * -1;
                        }
                        else
                        {
                            // At 100 percent the discount is the exact negated subtotal with no
                            // rounding, while other percents round to two places.
                            if (DiscountPercent == 100) { deliveryCostSubTotal = subTotal * -1; }
                            else deliveryCostSubTotal = Math.Round(subTotal * (DiscountPercent / 100), 2) * -1;

                            _subTotal = subTotal;
                            _discount = deliveryCostSubTotal;

                            subTotal += (Math.Round(subTotal * (DiscountPercent / 100), 2) * -1);
                            deliveryCostSubTotal = Math.Round(vat * (DiscountPercent / 100), 2) * -1;
                        }
                    }
                    else
                    {
                        // With no discount percent, _discount is set to zero.
                        _subTotal = subTotal;
                        _discount = deliveryCostSubTotal;
                    }

                    // Credit lines with negative quantities give negative weights. For example, -2
                    // units of 1.5 gives -3, which is stored as 3 after rounding to three places.
                    if (totalWeight < 0) { totalWeight *= -1; }
                    if (totalVolumetricWeight < 0) { totalVolumetricWeight *= -1; }
                    _weight = Math.Round(totalWeight, 3);

                    _volumetric = Math.Round(totalVolumetricWeight, 3);
                    vat += deliveryCostVAT;

                    _matrixSubTotalTag = string.Empty;

                    //TOTALS
                    _discountVAT = deliveryCostSubTotal;
                    decimal deliveryCostVATAmount = 0;
                    decimal delCost = 0;

                    // In this method DeliveryCost is set to zero and adds nothing to _total.
                    DeliveryCost = delCost;
                    vat += deliveryCostVATAmount;
                    // Replaces whatever _vat already held.
                    _vat = vat;
                    _total = subTotal + vat + delCost;

                    // The discount percent field is enabled only when the subtotal is non-zero and
                    // adjusting is not enabled.
                    if (subTotal != 0)
                    {
                        if (IsAdjustEnabled == false)
                        {
                            _isDiscountPercEnabled = true;
                        }
                        else
                        {
                            _isDiscountPercEnabled = false;
                        }
                    }
                    else { _isDiscountPercEnabled = false; }

                    // A non-negative total shows the bookmark checkbox. The branches below may
                    // hide it again.
                    if (_total >= 0)
                    {
                        IsBookMarkChkVisible = true;
                    }

                    // The first line's quantity separates credit documents whose total is zero: a
                    // total of 0 with a first Qty of -1 still shows the credit note reason.
                    decimal qty2 = 0;
                    if (SalesEntities.Count > 0)
                    {
                        qty2 = SalesEntities.ElementAt(0).Qty;
                    }

                    // The controls are switched on only when the reason is not already visible, so
                    // an open credit note selection is kept.
                    if (_total < 0 || (_total == 0 && qty2 < 0))
                    {
                        if (IsCreditNoteReasonVisible == false)
                        {
                            IsCreditNoteReasonVisible = true;
                            IsCreditNoteEnabled = true;
                            IsBookMarkChkVisible = false;
                        }
                    }
                    else
                    {
                        // Documents numbered from "CN" or "CR", or with the credit button
                        // selected, keep the credit note reason visible even with a positive
                        // total.
                        if (!DocNumber.StartsWith("CN") && 
                            !DocNumber.StartsWith("CR") && 
                            IsCreditNoteReasonVisible && !_isCreditBtnSelected)
                        {
                            IsCreditNoteReasonVisible = false;
                            IsCreditNoteEnabled = false;
                            IsBookMarkChkVisible = false;
                            SelectedCreditNote = null;
                        }
                    }
                }
                catch (Exception ex)
                {
                    Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                    // After the dialog the exception is rethrown, so callers also stop on a failed
                    // calculation.
                    throw;
                }
            }

            #endregion

        #endregion

    }
}
