/*
 * Runs the checks and payment capture that come before a point-of-sale document is recorded, plus
 * attachment export and printing for it. RecordDataValidation checks header fields, grid lines and
 * totals in a fixed order and stops at the first failure, usually by showing a message and
 * returning false. RecordPaymentProcess collects tenders through _splitPaymentsViewModel, handles
 * on-account authorization and credit limits, and calls itself again whenever a tender is rejected
 * so the payment form reopens. AuthoriseDialog and the credit-limit branch both use
 * _authorizationViewModel and add their approvals to _authorizeTrackingList. GetItemAttachmentList
 * writes each line item's stored files to disk, and PrintInvoice decides whether printing needs
 * the print dialog first.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using NorreLio.Palladium.Common.Settings;
using static NorreLio.Palladium.Common.Settings.mEnums;
using static NorreLio.Palladium.Common.Settings.mEntEnums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Transactions;
using System.Resources;
using System.Windows.Forms;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Attachment Section

        /// <summary>
        /// For each grid line with a non-blank Number, fetches that item's files from
        /// _posDashboardDB and writes their bytes into the export directory. It returns the paths
        /// that exist on disk afterwards. The lookup key is the line number, the document kind
        /// chosen from the checked options, and the sales document kind. If any step throws, the
        /// error dialog is shown and an empty list is returned, so paths gathered before the
        /// failure are dropped.
        /// </summary>
        public async Task<List<string>> GetItemAttachmentList()
        {            
            List<string> inventoryFilePaths = new List<string>();

            try
            {
                // Starts as Invoice and is always overwritten by the option chain below.
                // salesDocument stays Invoice whatever option is checked.
                int attachOnDocument = (int)DocumentItem.Invoice;
                int salesDocument = (int)SalesDocument.Invoice;                

                // The first matching flag wins: Invoice, then Order or LB, then Quote. With none
                // of them set, the POS attachment kind is used.
                if (IsInvoiceChecked)
                {
                    attachOnDocument = (int)DocumentItem.Invoice;
                }
                else if (IsOrderChecked || IsLBChecked)
                {
                    attachOnDocument = (int)DocumentItem.SalesOrder;
                }
                else if (IsQuoteChecked)
                {
                    attachOnDocument = (int)DocumentItem.Quote;
                }
                else
                {
                    attachOnDocument = (int)DocumentItem.POS;
                }

                if (SalesEntities != null && SalesEntities.Count > 0)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        // Rows with a blank Number are skipped and send no query, for example the
                        // empty row kept at the bottom of the grid.
                        if (!string.IsNullOrWhiteSpace(SalesEntities.ElementAt(i).Number))
                        {
                            string documentNumber = SalesEntities.ElementAt(i).Number;                            
                            List<FileEntity> itemAttachmentList = new List<FileEntity>(await _posDashboardDB.GetFileInfo(documentNumber, attachOnDocument, salesDocument));

                            foreach (FileEntity item in itemAttachmentList)
                            {
                                byte[] _file = item.File;
                                int _fileSize = _file.Length;
                                string _fileName = item.FileName;
                                string ExePath = ExportReports.GetDirectoryPath();
                                // The target is the export directory plus the stored file name.
                                // FileMode.Create replaces any existing file of that name, so a
                                // later attachment with the same name overwrites the earlier file
                                // on disk and its path is added again.
                                string FilePath = System.IO.Path.Combine(ExePath, _fileName);
                                FileStream _fStream = new System.IO.FileStream(FilePath, FileMode.Create, FileAccess.Write);
                            
                                _fStream.Write(_file, 0, _fileSize);
                                _fStream.Close();
                                string savedFilePath = FilePath;
                                // Only paths that are confirmed on disk after writing are returned
                                // to the caller.
                                if (File.Exists(savedFilePath))
                                {
                                    inventoryFilePaths.Add(savedFilePath);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The error is shown to the user and not rethrown, so callers always get a list
                // back.
                ErrorDialog.ShowDialog(ex, true);
                inventoryFilePaths = new List<string>();
            }

            return inventoryFilePaths;
        }

        #endregion

        /// <summary>
        /// With PL_POSAutoPrint set, prints at once. Otherwise, unless isPrintOptionPrint is true,
        /// it raises EventOpenPOSSalesPrint with "Print". It prints only when the handler returns
        /// true, after setting PrintOptionType to PrintAndClose. If no handler is subscribed,
        /// nothing is printed.
        /// </summary>
        async Task PrintInvoice(bool isReprint = false, bool isPrintOptionPrint = false)
        {
            try
            {
                if (PL_POSAutoPrint)
                {
                    await Print();
                }

                else
                {
                    const string printOption = "Print";

                    if (!isPrintOptionPrint)
                    {
                        if (EventOpenPOSSalesPrint != null)
                        {
                            if (EventOpenPOSSalesPrint(printOption))
                            {
                                PrintOptionType = PrintOption.PrintAndClose;
                                if (!PL_POSAutoPrint)
                                {
                                    await Print();
                                }
                            }
                        }
                    }
                    else
                    {
                        // The caller has already chosen to print, so the print dialog is skipped.
                        await Print();
                    }
                }
            }
            catch (Exception ex)
            {
                // Print failures are shown but swallowed, so the caller carries on as if printing
                // had finished.
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Returns true only when every check passes. Most failures show a message and return
        /// false, but the location-security and serial/lot checks throw
        /// InvalidUserOperationException. The method also removes blank and "Rounding" rows from
        /// SalesEntities. A zero price is only remembered in showWarning, and the user is asked
        /// about it last, after all blocking checks have passed.
        /// </summary>
        async Task<bool> RecordDataValidation()
        {
            bool showWarning = false;

            // A sales person that is filled in must appear in SalesPersons. A blank sales person
            // is handled by CheckSalesPerson, which applies the configured option.
            if (!string.IsNullOrEmpty(SalesPerson))
            {
                if (SalesPersons == null || !SalesPersons.Contains(SalesPerson))
                {
                    CustomMessageBoxPOS.Show(ExceptionMessage.InvalidSalesPersonMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return false;
                }
            }

            //if Sales person is blank and SalesPersonOption is Warning then warning else if Required show error msg and return
            if (!CheckSalesPerson())
                return false;

            // Any line of Type 11 whose Cost is zero or negative blocks recording.
            if (SalesEntities.Any(s => s.Type == 11 && s.Cost <= 0))
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.ZeroCostBOItemsMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            // On a credit, a reason that is filled in must be in ListCNReason. A blank reason only
            // asks for confirmation when the setting is Warning; with any other setting, blank
            // passes this check.
            if (this.IsCNReasonVisible == true) //Means it is a Credit
            {
                if (!string.IsNullOrEmpty(this.CNReason)) //Not Blank
                {
                    if (this.ListCNReason == null || !this.ListCNReason.Contains(this.CNReason))
                    {
                        CustomMessageBoxPOS.Show(ExceptionMessage.InvalidCreditReasonMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }
                }
                else //Blank
                {
                    if (this._referenceCNReasonRequired == PL_CreditNoteReasonReq.Warning)
                    {
                        if (CustomMessageBoxPOS.Show(ExceptionMessage.CNBlankWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        {
                            return false;
                        }
                    }
                }
            }

            if (SalesEntities.Any(s => s.Type == 11 && s.Cost <= 0))
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.ZeroCostBOItemsMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            // Applies only to invoices with _isRequestVAT set. With _minValueForVAT = 1000, a
            // total of exactly 1000 already needs a VAT number. When ESD is enabled for country
            // KE, a blank VAT number blocks recording. Elsewhere the user may confirm and
            // continue.
            if (IsInvoiceChecked && this._isRequestVAT && this._grandTotal >= this._minValueForVAT && string.IsNullOrEmpty(VATNo))
            {
                if ((_defaultOptions.IsESDEnabled) && _defaultOptions.ESDCountry == CountryTeleCodesEnum.KE.ToString())
                {
                    CustomMessageBoxPOS.Show(ExceptionMessage.VATBlankMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return false;
                }
                else
                {
                    if (CustomMessageBoxPOS.Show(SystemVariables.VATNumberLeftBlank, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        return false;
                }
            }

            //To check if blank for mandatory fields and send in our pop msg on same window
            if (!CheckMandatoryFields())
                return false;


            // A customer on credit hold blocks recording, with no way to override it here.
            if (this._isCreditHold)
            {
                CustomMessageBoxPOS.Show(string.Format(ExceptionMessage.CustomerCreditHoldMessage, SystemVariables.PL_NameCustomer), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            if (string.IsNullOrEmpty(DocNumber))
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.DocNumberRequired, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            // Rejects totals whose signs disagree, such as SubTotal -50 with GrandTotal 10. A zero
            // on either side passes both of these checks.
            if (SubTotal < 0 && GrandTotal > 0)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.NagativeSubtotalMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            if (SubTotal > 0 && GrandTotal < 0)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.NagativeTotalMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            // The loop runs over a ToList copy, so removing rows from SalesEntities inside it does
            // not break the enumeration. Rows with no Number, and rows whose Location is
            // "Rounding", are removed. Any other row counts as a real line.
            bool IsAtLeastOneLineExists = false;

            foreach (var item in this.SalesEntities.ToList())
            {
                if (!string.IsNullOrEmpty(item.Number) && item.Location != "Rounding")
                {
                    IsAtLeastOneLineExists = true; // To check and throw an exception if no item is at all there in grid.
                }
                else //throw an exception is fine but at the first occurance of blank grid line, we remove it
                {
                    this.SalesEntities.Remove(item); //so that next time while checking validations no problems arise
                }
            }

            // If no real line is left, the grid gets a fresh entry row through
            // ValidateGridAddNewIfNeeded before returning.
            if (!IsAtLeastOneLineExists)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.InvalidLineMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                ValidateGridAddNewIfNeeded();
                return false;
            }

            // row is the zero-based index of the current line. It is used in messages and to read
            // the line's Location through ElementAt(row), so it must be incremented at the end of
            // each pass to stay in step with the foreach.
            int row = 0;
            // Location security rows are loaded once, before the loop, rather than once per line.
            IEnumerable<InvLocSecEntity> lisLocationSecurity = new List<InvLocSecEntity>(await _posDashboardDB.GetLocationSecurityDataForPOS());
            foreach (var item in this.SalesEntities)
            {
                if (Convert.ToDecimal(item.Qty) == 0)
                {
                    CustomMessageBoxPOS.Show(string.Format(ExceptionMessage.GridQuantityBlank, row), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    ValidateGridAddNewIfNeeded();
                    return false;
                }

                // A blank TaxCode is accepted only when oTaxCodes reports that tax is not set up.
                if (string.IsNullOrEmpty(item.TaxCode))
                {
                    if (!this.oTaxCodes.TaxNotSetup)
                    {
                        CustomMessageBoxPOS.Show(string.Format(ExceptionMessage.TaxCodeBlank, row), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        ValidateGridAddNewIfNeeded();
                        return false;
                    }
                }

                // Both Qty and StockQty must be non-zero. Negative values pass, which allows
                // return lines.
                if (Convert.ToDecimal(item.StockQty) == 0)
                {
                    CustomMessageBoxPOS.Show(string.Format(ExceptionMessage.StockQuantityBlank, row), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    ValidateGridAddNewIfNeeded();
                    return false;
                }

                // A location with no security rows is open to everyone. Once any row exists for a
                // location, the current user needs a row for that same location, or the line
                // throws with the location's name.
                if (lisLocationSecurity.Count(s => s.LocationName == this.SalesEntities.ElementAt(row).Location) > 0)
                {
                    if (lisLocationSecurity.Count(s => s.LocationName == this.SalesEntities.ElementAt(row).Location && s.UserName == (CommonProperties.PL_oCurrentUser.UserName)) == 0)
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.WHSecurityEnforced, (SalesEntities.ElementAt(row).Location)));
                    }
                }

                // A zero price does not stop the loop. The flag is set once here, and the question
                // is asked after every blocking check has passed.
                if (!showWarning && Convert.ToDecimal(item.Price) == 0)
                {
                    showWarning = true;
                }

                // A serial-tracked line with no UserData, or one marked "Unassigned", throws
                // unless the document is an Order or LB line with negative Qty. For example, an
                // order line with Qty -1 passes, but an invoice line with Qty -1 throws. Unlike
                // the other messages, this one reports a one-based position from IndexOf(item) +
                // 1.
                if ((item.IsInventorySerial && item.UserData == null) || item.SerialOrLot == "Unassigned")
                {
                    if ((!IsOrderChecked && !IsLBChecked) || item.Qty >= 0)
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.AssignedSerialLotNumbersBlank, (SalesEntities.IndexOf(item) + 1)));
                    }
                }

                row++;
            }

            // Uses exact decimal equality on the backing fields: a subtotal of 100 and VAT of 15
            // need a grand total of exactly 115.
            if (this._grandTotal != this._subTotal + this._vatTotal)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.DocumentTotalNotBalanced, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                ValidateGridAddNewIfNeeded();
                return false;
            }

            if (this.SalesEntities.Count == 0)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.TransactionCancledMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                ValidateGridAddNewIfNeeded();
                return false;
            }

            // With the Warning setting, only an explicit No cancels. With Required, a blank
            // reference blocks recording. Any other setting lets a blank reference through.
            if (string.IsNullOrEmpty(this.POSReference))
            {
                if (this.PL_POSRefNumRequired == PL_POSReferenceReq.Warning)
                {
                    if (CustomMessageBoxPOS.Show(ExceptionMessage.ReferenceBlankWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    {
                        return false;
                    }
                }
                else if (this.PL_POSRefNumRequired == PL_POSReferenceReq.Required)
                {
                    CustomMessageBoxPOS.Show(ExceptionMessage.ReferenceBlankError, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return false;
                }
            }

            // The cash drawer for the current session must be Open before a document can be
            // recorded.
            if (GetPOSDrawerStatusBySessionID() != (int)DrawerStatus.Open)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.VerifyPOSDrawerException, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }


            /*Give informative message to user if Price is Zero prior to Record of document*/
            if (showWarning)
            {
                // This is the last question asked, so the user only decides on a zero price once
                // everything else is valid.
                if (CustomMessageBoxPOS.Show(ExceptionMessage.ZeroSellingPriceWarning, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    return false;
                }
            }

            return true;
        }




        /// <summary>
        /// Applies the SalesPersonReq option to a blank sales person. With Warning, the user must
        /// answer Yes. With Required, recording is blocked. Any other value accepts a blank. A
        /// sales person that is filled in always returns true here, because the caller has already
        /// checked it against the list.
        /// </summary>
        bool CheckSalesPerson()
        {
            if (string.IsNullOrEmpty(this.SalesPerson))
            {
                if (_defaultOptions.SalesPersonReq == (int)SalesPersonRequiredOption.Warning)
                {
                    if ((CustomMessageBoxPOS.Show(ExceptionMessage.SalesPersonBlankWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)) != DialogResult.Yes)
                    {
                        return false;
                    }
                }
                else if (_defaultOptions.SalesPersonReq == (int)SalesPersonRequiredOption.Required)
                {
                    CustomMessageBoxPOS.Show(ExceptionMessage.SalesPersonBlankError, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);

                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Collects the tenders and checks them against the document. In the normal mode it opens
        /// the split payment form. In the lay-by-to-invoice due-balance mode it raises
        /// EventOpenSplitPaymentFormLayBy and confirms the form itself through OkButtonClick(true).
        /// Every later rejection shows a message and returns the result of calling this method
        /// again, which reopens payment entry until the tenders are accepted or the user cancels.
        /// </summary>
        async Task<bool> RecordPaymentProcess(bool IsLBToInvoiceDueBalance)
        {
            if (!IsLBToInvoiceDueBalance)
            {
                // Payment entry counts as cancelled only when OpenSplitPayment returns false and
                // the split form did not succeed. The grid and pole display are then restored
                // before returning false.
                if (!OpenSplitPayment() && !_splitPaymentsViewModel._isSucessful)
                {
                    ValidateGridAddNewIfNeeded();

                    PoleDisplayDoLastLine();
                    // Undoes cash-on-tender pricing on each line. It restores OrigDiscountPercent,
                    // clears IsCashPrice and reruns GridAfterEdit on the discount column so line
                    // totals are recalculated, then refreshes the document discount.
                    if (IsCashOnTender && SalesEntities != null)
                    {
                        for (int i = 0; i < SalesEntities.Count; i++)
                        {
                            SalesEntities[i].DiscountPercentage = Convert.ToDecimal(SalesEntities[i].OrigDiscountPercent);
                            SalesEntities[i].IsCashPrice = false;
                            this.GridAfterEdit((int)GridColumn.DiscountPercentage, i, 0, 0, false, false, false, false, false, false, false, string.Empty, false, false);
                        }

                        this.RefreshApplyDiscount(true);
                        IsCashOnTender = false;
                    }

                    FocusAutoSerch();
                    return false;
                }
            }
            else
            {
                if (EventOpenSplitPaymentFormLayBy != null)
                {
                    EventOpenSplitPaymentFormLayBy(this._splitPaymentsViewModel);
                }
                // The due-balance flag is set on the split view model before OkButtonClick(true),
                // which confirms the payment without user input.
                this._splitPaymentsViewModel.IsLBtoInvoiceDueBalance = true;
                this._splitPaymentsViewModel.OkButtonClick(true);
            }

            decimal OnAccount = 0;

            PaymentList = this._splitPaymentsViewModel.TenderTypesEntities;

            // Reset on every pass, because rejected tenders re-enter this method and would
            // otherwise add to an earlier sum.
            _totalTendered = 0;

            foreach (var item in PaymentList)
            {
                // The on-account amount is kept apart from _totalTendered. It is assigned rather
                // than added, so if several on-account tenders exist the last one wins.
                if (item.OnAccount == true)
                {
                    OnAccount = item.MethodAmount;
                    FocusAutoSerch();
                }
                else
                {
                    _totalTendered = _totalTendered + (item.MethodAmount);
                }
            }

            // Charging to account needs approval unless the current user has POSAuthPayByAccount.
            // Approvers are AR users who are admins or hold that right, and AuthoriseDialog
            // records the approval as an AccountSales change.
            if (OnAccount > 0 && !CommonProperties.PL_oCurrentUser.POSAuthPayByAccount)
            {
                //Authourization Code goes here
                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Default, true);

                _authorizationViewModel.UserList =
                    new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers())
                        .Where(a => a.IsAdmin || a.POSAuthPayByAccount));

                if (!AuthoriseDialog((int)AuthorizationChangeTypes.AccountSales))
                {
                    FocusAutoSerch();
                    return false;
                }
            }

            if (!FindDiscountService())
            {
                FocusAutoSerch();
                return false;
            }

            // Checks the on-account amount against the grand total. On a sale, 120 on account
            // against a total of 100 is rejected. On a refund with a total of -100, -150 on
            // account is rejected and -50 passes.
            if (OnAccount > this.GrandTotal && this.GrandTotal >= 0)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.AccountSalesExceedTotalSalesException, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
            }

            if (OnAccount < this.GrandTotal && this.GrandTotal < 0)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.AccountSalesLessThanTotalRefundException, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
            }

            // Account sales first check overdue invoices, then the credit limit when
            // _isUseCreditLimit is set.
            if (this.PL_POSAllowAcctSales && OnAccount > 0)
            {
                if (!await CheckOverDueInvoicesAllowed())
                {
                    return false;
                }

                if (_isUseCreditLimit)
                {
                    // openBalance stays 0, so the test is BalDue + GrandTotal against CreditLimit.
                    // For example, BalDue 800 plus a total of 300 gives 1100, which exceeds a
                    // limit of 1000.
                    decimal openBalance = 0, creditLimitTolerance = 0;
                    try
                    {
                        CustomerEntity customer = await _posDashboardDB.GetCustomerForCreditCheck(this._customer);

                        // The second comparison in each branch is made against this tolerance
                        // value itself. With a tolerance of 1050, a sum of 1100 triggers the
                        // branch; with 1200, nothing happens and the sale continues.
                        creditLimitTolerance = _defaultOptions.DecBlockOverCreditLimitINV;

                        if (openBalance + customer.BalDue + this.GrandTotal > customer.CreditLimit)
                        {
                            bool proceed = false;
                            // With Warning, No reopens payment entry. Yes continues without
                            // setting proceed, so no authorization is recorded.
                            if (_defaultOptions.BlockOverCreditLimitINV == (int)PL_AROverCreditLimitArguments.Warning)
                            {
                                if ((openBalance + customer.BalDue + this.GrandTotal) > creditLimitTolerance)
                                {
                                    if ((CustomMessageBoxPOS.Show(_isISTerm ? ExceptionMessage.OverCreditLimitInvWarning : ExceptionMessage.OverCreditLimitInvBlock, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)) != DialogResult.Yes)
                                    {
                                        return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
                                    }
                                }
                            }
                            else if (_defaultOptions.BlockOverCreditLimitINV == (int)PL_AROverCreditLimitArguments.Block)
                            {
                                // With Block, admins and users holding ARCreditBlockSI are asked
                                // first, and Yes sets proceed. Any other user goes straight to the
                                // authorization step.
                                if ((openBalance + customer.BalDue + this.GrandTotal) > creditLimitTolerance)
                                {
                                    if (CommonProperties.PL_oCurrentUser.IsAdmin || CommonProperties.PL_oCurrentUser.ARCreditBlockSI)
                                    {
                                        if ((CustomMessageBoxPOS.Show(ExceptionMessage.OverCreditLimitInvBlock, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)) == DialogResult.Yes)
                                        {
                                            proceed = true;
                                        }
                                        else
                                        {
                                            return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
                                        }
                                    }
                                    else
                                    {
                                        proceed = true;
                                    }
                                }
                            }

                            if (proceed)
                            {
                                try
                                {
                                    // Authorization runs only when a handler is attached. Without
                                    // one, an over-limit sale continues with no tracking entry.
                                    if (EventOpenAuthorization != null) //if user want to Proceed, then Warn him 
                                    {
                                        //Now, this Auth. will mean, Just Warnning, user want to Exceed Credit Limit, 
                                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Default, true);
                                        _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationCreditLimitExceedTitle, this._authorizationViewModel.WindowTitle);

                                        // Fills the list with unlocked users who are admins or
                                        // hold ARCreditBlockSI. The loop stops at the current
                                        // user, so users after them are not listed. If the current
                                        // user qualifies, the user and password fields are locked.
                                        // The dialog then opens only when there are reasons to
                                        // choose from; otherwise the current user is recorded
                                        // without it.
                                        this._authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                                        ObservableCollection<UserEntity> userList = new ObservableCollection<UserEntity>(await this._commonAccessDB.GetARUsers());
                                        string selectedUser = string.Empty;
                                        bool openDialog = true;

                                        foreach (UserEntity user in userList.Where(u => u.IsAdmin || u.ARCreditBlockSI))
                                        {
                                            if (!user.IsLockedOut)
                                            {
                                                this._authorizationViewModel.UserList.Add(user); //For Viewing All users in ComboBox, we will updare it bewlow

                                                if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, user.UserName) == 0) //Current User
                                                {
                                                    selectedUser = user.UserName; //To skip passing of the password check block.
                                                    //Current USER Requried for Masked or encrypted so do not Remove it.
                                                    this._authorizationViewModel.UserList.Add(user);
                                                    this._authorizationViewModel.IsEnableUser = false; //Dont let user Change the USER, his name will Pass to Authorization table.
                                                    this._authorizationViewModel.IsEnablePassword = false;

                                                    if (this._authorizationViewModel.AuthorizationReasonList != null && this._authorizationViewModel.AuthorizationReasonList.Count > 0)
                                                    {
                                                        this._authorizationViewModel.UserList.Clear();
                                                        this._authorizationViewModel.UserList.Add(user);
                                                    }
                                                    else
                                                    {
                                                        openDialog = false; //No reason to select, current user is recorded directly.
                                                    }

                                                    break;
                                                }
                                            }
                                        }

                                        // Repeats until the approval is accepted. Cancelling
                                        // reopens payment entry. A preselected current user skips
                                        // the password check. For anyone else, a wrong password
                                        // shows a message, clears the password and user, and opens
                                        // the dialog again.
                                        while (openDialog)
                                        {
                                            if (!this.EventOpenAuthorization(this._authorizationViewModel))
                                            {
                                                return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
                                            }

                                            if (!string.IsNullOrEmpty(selectedUser)) //Skip password check if current user is Admin or ARCreditBlockSI.
                                            {
                                                break;
                                            }

                                            selectedUser = this._authorizationViewModel.SelectedUser.UserName;
                                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, this._authorizationViewModel.SelectedUser.Password))
                                            {
                                                break;
                                            }

                                            CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                            this._authorizationViewModel.Password = null;
                                            selectedUser = string.Empty;
                                        }

                                        ////Auth.Tracking.
                                        AuthorizeTrackingEntity auth = new AuthorizeTrackingEntity();
                                        // Records the approver, the current user, the customer's
                                        // credit limit and the grand total. The entry is added to
                                        // _authorizeTrackingList.
                                        auth.DocType = (int)OverDueCreditType.Sales;
                                        auth.AuthUserName = selectedUser;
                                        auth.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                        auth.ChangeType = (int)AuthorizationChangeTypes.CreditLimitPercentage;

                                        if (this._authorizationViewModel.SelectedAuthorizationReason != null)
                                        {
                                            auth.ReasonCode = this._authorizationViewModel.SelectedAuthorizationReason;
                                        }

                                        auth.OverdueValue = customer.CreditLimit;
                                        auth.TransactionValue = GrandTotal;

                                        this._authorizeTrackingList.Add(auth);
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // A failure during authorization is shown, and payment entry
                                    // is reopened.
                                    ErrorDialog.ShowDialog(ex, true);
                                    return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // A failure while loading the customer or checking the limit is reported
                        // with its message, and payment entry is reopened.
                        CustomMessageBoxPOS.Show(string.Format("Error checking Customer credit limit. Error: {0}", ex.Message), Application.ProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error);

                        return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
                    }
                }
            }
            else if (!this.PL_POSAllowAcctSales && OnAccount != 0)
            {
                // An on-account amount is rejected when account sales are disabled. Both positive
                // and negative amounts count here.
                CustomMessageBoxPOS.Show(ExceptionMessage.AccountSalesSpecifiedWhenAccountSaleDisabledException, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
            }



            // On a refund, the split total is negated so it has the same sign as GrandTotal.
            decimal splitTotal = this._splitPaymentsViewModel.SplitOrderTotal;
            if (this.GrandTotal < 0)
            {
                splitTotal = splitTotal * (-1);
            }
                 
            decimal splitOrderDiff = splitTotal - this.GrandTotal;

            // On a sale with a total of 100, a payment of 90 leaves a difference of -10 and is
            // rejected; paying more than the total passes.
            if (splitOrderDiff < 0 && this.GrandTotal > 0)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.PaymentAmountLessThanOrderException, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
            }

            // On a refund with a total of -100, a split total of 120 becomes -120 and leaves a
            // difference of -20, so it is rejected; 80 becomes -80 and passes.
            if (splitOrderDiff < 0 && this.GrandTotal < 0)
            {
                CustomMessageBoxPOS.Show(ExceptionMessage.PaymentAmountMoreThanCreditException, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return await RecordPaymentProcess(IsLBToInvoiceDueBalance);
            }

            return true;
        }

        /// <summary>
        /// Opens EventOpenAuthorization on an _authorizationViewModel that the caller has already
        /// set up with its user list. Cancelling returns false. A wrong password clears the entry
        /// and calls this method again until the user matches or cancels. Success adds a tracking
        /// entry with the given change type. Any exception, including one from raising the event
        /// with no handler, is shown and returns false.
        /// </summary>
        bool AuthoriseDialog(int authorizeChangeTypes)
        {
            try
            {
                if (!EventOpenAuthorization(_authorizationViewModel))
                {
                    return false;
                }

                if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, this._authorizationViewModel.SelectedUser.Password))
                {
                    CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure,
                        SystemVariables.ApplicationProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    this._authorizationViewModel.Password = null;
                    return AuthoriseDialog(authorizeChangeTypes);
                }

                AuthorizeTrackingEntity auth = new AuthorizeTrackingEntity();
                auth.DocType = 2;
                auth.IsAdjust = true;
                auth.AuthUserName = this._authorizationViewModel.SelectedUser.UserName;
                auth.UserName = CommonProperties.PL_oCurrentUser.UserName;
                auth.ChangeType = authorizeChangeTypes;

                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                {
                    auth.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                }

                this._authorizeTrackingList.Add(auth);
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
                return false;
            }
        }
    }
}
