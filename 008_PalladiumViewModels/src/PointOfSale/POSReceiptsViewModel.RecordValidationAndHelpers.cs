/*
 * Validates a point-of-sale customer receipt before it is filed and supplies the helpers the
 * receipt screen uses around filing. RecordValidation, DocDateChange, Filldata and the arrears
 * helpers all read the same per-invoice rows in CustomersListBinding, along with the shared totals
 * CustReceiptAmt, Total and DepositValue. Other helpers cover withholding tax, journal viewing,
 * attachments, terminal configuration, CRM counts and the split-payment deposit flow. Each helper
 * opens its form by raising an Event... delegate, so nothing happens when no view has attached a
 * handler. OpenSplitpaymentFormForDeposit files, prints and resets the form in that order, and it
 * stops before printing when the record did not post.
 */
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Xml;
using static System.Windows.Forms.MessageBox;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        #region Methods
        /// <summary>
        /// Returns true only when every check passes. It returns false when the user declines a
        /// prompt, and also when a check throws, because the catch shows the error dialog and
        /// swallows the exception. Callers therefore never receive an exception, only false.
        /// </summary>
        public bool RecordValidation()
        {
            try
            {
                if (String.IsNullOrEmpty(CustNumber) || String.IsNullOrEmpty(CustomerCurrencyCode))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.SelectCustomerMessage);
                }

                if (String.IsNullOrEmpty(Account))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.SelectBankException);
                }

                // With nothing entered but a nonzero Total, the receipt amount defaults to the
                // total. For example, receipt 0 and Total 250 gives receipt 250. _isFromRecord is
                // set before the assignment so it is already true while the CustReceiptAmt setter
                // runs.
                if (CustReceiptAmt == 0 && CustReceiptAmt != Total)
                {
                    _isFromRecord = true;
                    CustReceiptAmt = Total;
                }

                // A zero bank amount against a nonzero receipt amount prompts only when no row
                // carries withholding tax or the bank amount field is enabled. Answering Yes moves
                // focus to that field and cancels validation; answering No lets validation
                // continue.
                if (BankAmount == 0 && BankAmount != CustReceiptAmt)
                {
                    bool IsWHTUsed = false;
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        // There is no break, so the flag ends true if any row has a nonzero WHTax.
                        foreach (ReceiptsCustomerEntity customerEntitity in CustomersListBinding)
                        {
                            if (customerEntitity.WHTax != 0)
                            {
                                IsWHTUsed = true;
                            }
                        }
                    }
                    if (!IsWHTUsed || IsBankAmountEnable)
                    {
                        if (Palladium.CustomControls.CustomMessageBoxPOS.Show(ExceptionMessage.BankAmountException, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            IsBankAmountFocusable = true;
                            return false;
                        }
                    }
                }

                // Dates more than seven days after the session date need confirmation. With a
                // session date of the 10th, the 18th prompts and the 17th does not; declining
                // cancels validation.
                if (DocumentDate > NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(7))
                {
                    if (Palladium.CustomControls.CustomMessageBoxPOS.Show(ExceptionMessage.TransactionDateBeyondSessionDate, System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return false;
                    }
                }

                // This is the mirror check: a date before session date minus seven days prompts,
                // and declining cancels.
                if (DocumentDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(-7))
                {
                    if (Palladium.CustomControls.CustomMessageBoxPOS.Show(ExceptionMessage.TransactionDateBeforeSessionDate, System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return false;
                    }
                }

                if (String.IsNullOrEmpty(SourceDoc))
                {
                    throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.ReceiptDocNumberException);
                }

                // The mismatch check below reads Total after CalcIT(false) has run.
                CalcIT(false);
                if (CustReceiptAmt != 0 && CustReceiptAmt != Total)
                {
                    // Confirming moves the difference into the deposit. For example, deposit 0,
                    // receipt 500 and Total 420 give a deposit of 80. A receipt below Total lowers
                    // the deposit instead.
                    decimal NewDepositvalue = DepositValue + (CustReceiptAmt - Total);

                    DialogResult depositResult = Palladium.CustomControls.CustomMessageBoxPOS.Show(ExceptionMessage.ReceiptDoesNotMatch, System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (depositResult == DialogResult.Yes)
                    {
                        DepositValue = NewDepositvalue;
                    }
                    else if (depositResult == DialogResult.No)
                    {
                        return false;
                    }
                }
                // Without a deposit, at least one row must carry a nonzero discount plus receipt.
                // Otherwise there is nothing to file and validation throws.
                if (DepositValue == 0)
                {
                    int iRowCount = 0;
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        foreach (ReceiptsCustomerEntity customerEntitity in CustomersListBinding)
                        {
                            if ((customerEntitity.DiscTaken + customerEntitity.ReceiptAmount) != 0)
                            {
                                iRowCount++;
                            }
                        }
                    }
                    if (iRowCount == 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.ReceiptProcessException);
                    }
                }
                // The rows are checked by sign. With a positive due, the amount paid may not
                // exceed it (due 100, paid 120 fails). With a negative due, it may not go below it
                // (due -50, paid -60 fails). Any other nonzero payment, such as due 100 and paid
                // -10 or due 0, also fails. The messages are formatted with the row's zero-based
                // index.
                if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                {
                    foreach (ReceiptsCustomerEntity customerEntitity in CustomersListBinding)
                    {
                        decimal TotalAmtPaid = customerEntitity.DiscTaken + customerEntitity.ReceiptAmount;

                        if (customerEntitity.DueAmountIncl > 0 && TotalAmtPaid > 0)
                        {
                            if (TotalAmtPaid > customerEntitity.DueAmountIncl)
                            {
                                throw new InvalidUserOperationException(String.Format(ExceptionMessage.TotalExceedDueAmount, CustomersListBinding.IndexOf(customerEntitity)));
                            }
                        }
                        else if (customerEntitity.DueAmountIncl < 0 && TotalAmtPaid < 0)
                        {
                            if (TotalAmtPaid < customerEntitity.DueAmountIncl)
                            {
                                throw new InvalidUserOperationException(String.Format(ExceptionMessage.TotalLessthenDueAmount, CustomersListBinding.IndexOf(customerEntitity)));
                            }
                        }
                        else if (TotalAmtPaid != 0)
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.TotalExceedDueAmount, CustomersListBinding.IndexOf(customerEntitity)));
                        }

                        // A discount with no receipt on the same row asks for confirmation once
                        // per such row, and declining cancels.
                        if (customerEntitity.DiscTaken != 0 && customerEntitity.ReceiptAmount == 0)
                        {
                            if (Palladium.CustomControls.CustomMessageBoxPOS.Show(String.Format(ExceptionMessage.DiscountWithoutReceipts, CustomersListBinding.IndexOf(customerEntitity)), System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                            {
                                return false;
                            }
                        }
                    }
                }
                // A negative total is allowed only after the user chooses to continue.
                if (Total < 0)
                {
                    if (Palladium.CustomControls.CustomMessageBoxPOS.Show(ExceptionMessage.ReceiptTotalException + System.Environment.NewLine + System.Environment.NewLine + "Would you like to Continue?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return false;
                    }
                }
                return true;
            }
            catch (Exception theException)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(theException, true);
                return false;
            }
        }

        /// <summary>
        /// Copies each detail line of _clTaxLine into a new TaxLinePickerViewModel and raises
        /// EventOpenTaxLinePickerForm. If that handler returns false, the method stops and nothing
        /// is written back. With no handler attached, the unchanged amounts are written straight
        /// back.
        /// </summary>
        public void ChangeWTClick()
        {
            try
            {
                taxLinePickerViewModel = new TaxLinePickerViewModel();
                taxLinePickerViewModel.LineAmount = WithholdTaxAmt;
                clTaxLine oTL = null;
                oTL = _clTaxLine;
                // With no tax lines, the picker opens with an empty list and nothing is written
                // back afterwards.
                if (oTL != null && oTL.Count > 0)
                {
                    if (taxLinePickerViewModel.TaxLineList == null)
                    {
                        taxLinePickerViewModel.TaxLineList = new ObservableCollection<TaxLineEntity>();
                    }
                    for (int i = 0; i < oTL.Count; i++)
                    {
                        TaxLineEntity taxLineEntity = new TaxLineEntity();
                        taxLineEntity.TaxAuthorities = oTL.get_DetailLine(i).DefinitionName;

                        // Any status other than the three listed leaves Status at the entity's
                        // default.
                        switch (oTL.get_DetailLine(i).Status)
                        {
                            case modTxFunctions.PL_TaxStatus.PL_TX_EXEMPT:
                                taxLineEntity.Status = "Exempt";
                                break;
                            case modTxFunctions.PL_TaxStatus.PL_TX_NONTXBL:
                                taxLineEntity.Status = "Non Taxable";
                                break;
                            case modTxFunctions.PL_TaxStatus.PL_TX_TAXABLE:
                                taxLineEntity.Status = "Taxable";
                                break;
                            default:
                                break;
                        }

                        taxLineEntity.Rate = oTL.get_DetailLine(i).Rate;
                        taxLineEntity.IsIncluded = oTL.get_DetailLine(i).Included;
                        taxLineEntity.IsItemExempt = oTL.get_DetailLine(i).ItemIsExempt;
                        taxLineEntity.IsSourceExempt = oTL.get_DetailLine(i).SourceIsExempt;

                        // A line whose computed tax is zero shows the current WithholdTaxAmt
                        // instead, so the picker starts from the amount already on the receipt.
                        if (oTL.get_DetailLine(i).ReturnTaxAmount() != 0)
                        {
                            taxLineEntity.TaxAmount = oTL.get_DetailLine(i).ReturnTaxAmount();
                        }
                        else
                        {
                            taxLineEntity.TaxAmount = WithholdTaxAmt;
                        }

                        taxLinePickerViewModel.TaxLineList.Add(taxLineEntity);
                    }
                }

                if (this.EventOpenTaxLinePickerForm != null)
                {
                    if (!this.EventOpenTaxLinePickerForm())
                    {
                        return;
                    }
                }

                if (oTL != null && oTL.Count > 0)
                {
                    // Write-back pairs picker row i with detail line i, relying on the picker list
                    // keeping the order and count it was built with.
                    for (int i = 0; i < oTL.Count; i++)
                    {
                        if (taxLinePickerViewModel.TaxLineList != null && taxLinePickerViewModel.TaxLineList.Count > 0)
                        {
                            oTL.get_DetailLine(i).EnterTaxAmount = taxLinePickerViewModel.TaxLineList[i].TaxAmount;
                        }
                    }
                    // When the tax line reports itself invalid, the entered amounts stay written
                    // to oTL but WithholdTaxAmt keeps its old value.
                    if (!oTL.LineNotValid)
                    {
                        WithholdTaxAmt = oTL.ReturnTotalTax();
                    }
                }
            }
            catch (Exception theException)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(theException, true);
            }
        }

        /// <summary>
        /// Returns true when the customer's penalty total exceeds what this receipt allocates to
        /// overdue-interest rows. For example, penalties of 30 against allocations of 20 give true.
        /// Because a failed penalty lookup yields 0, the result is then normally false.
        /// </summary>
        public async Task<Boolean> CheckArrears()
        {
            decimal overdueArrears = await CalcPenaltyArrears();
            decimal allocatedOverdueArrears = CalcOverdueInterestAllocations();
            return overdueArrears > allocatedOverdueArrears;
        }

        /// <summary>
        /// Sums Amount over the rows GetPenaltySum returns for CustNumber. An empty result gives 0,
        /// and any exception is shown in the error dialog, after which 0 is returned.
        /// </summary>
        public async Task<Decimal> CalcPenaltyArrears()
        {
            decimal penaltyArrears = default(decimal);
            try
            {
                ObservableCollection<CustomerTransactionDTEntity> penaltyArrearsSum = new ObservableCollection<CustomerTransactionDTEntity>(await _receiptsDB.GetPenaltySum(CustNumber));

                if (penaltyArrearsSum != null && penaltyArrearsSum.Count > 0)
                {
                    foreach (var irow in penaltyArrearsSum)
                    {
                        penaltyArrears = penaltyArrears + irow.Amount;
                    }
                    return penaltyArrears;
                }
            }
            catch (Exception theException)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(theException, true);
            }
            return penaltyArrears;
        }

        /// <summary>
        /// Adds ReceiptsAmt, not ReceiptAmount, over every row whose Reference contains "OVERDUE
        /// INTEREST (". The match uses IndexOf and is case-sensitive, and no rows gives 0.
        /// </summary>
        public decimal CalcOverdueInterestAllocations()
        {
            decimal AllocatedOverDueAmt = default(decimal);
            if (CustomersListBinding != null && CustomersListBinding.Count > 0)
            {
                for (int irow = 0; irow < CustomersListBinding.Count; irow++)
                {
                    if (CustomersListBinding[irow].Reference.IndexOf("OVERDUE INTEREST (") >= 0)
                    {
                        AllocatedOverDueAmt = AllocatedOverDueAmt + CustomersListBinding[irow].ReceiptsAmt;
                    }
                }
            }
            return AllocatedOverDueAmt;
        }

        /// <summary>
        /// Runs only while the receipt is unposted. If any row already has allocations, the user is
        /// asked once, thanks to the break after the first hit. Answering No skips the refresh and
        /// keeps the current rows; with no allocations, RefreshForm runs without a prompt.
        /// </summary>
        public void DocDateChange()
        {
            try
            {
                if (!_isPosted)
                {
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        for (int iRow = 0; iRow < CustomersListBinding.Count; iRow++)
                        {
                            if ((CustomersListBinding[iRow].DiscTaken + CustomersListBinding[iRow].ReceiptAmount) != 0)
                            {
                                if (CustomControls.CustomMessageBoxPOS.Show(ExceptionMessage.DocDateChange, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                {
                                    return;
                                }
                                break;
                            }
                        }
                    }
                    RefreshForm();
                }
            }
            catch (Exception theException)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(theException, true);
            }
        }
        /// <summary>
        /// Closing is delegated entirely to the view through the event; nothing happens when no
        /// handler is attached.
        /// </summary>
        public void CloseFormClick()
        {
            if (EventCloseReceiptForm != null)
            {
                EventCloseReceiptForm();
            }
        }
        /// <summary>
        /// This is async void, so callers cannot await it, and failures surface only through the
        /// error dialog. It deletes the documents stored under _tempGuid, and only while the record
        /// is still editable.
        /// </summary>
        public async void DocumentSearchAndDelete()
        {
            try
            {
                if (IsRecordEnabled)
                {
                    await _commonAccessDB.DocumentSearchAndDelete(_tempGuid, String.Empty);
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, true);
            }
        }
        /// <summary>
        /// Returns true when the current user lacks GL journal-entry rights and is also not an
        /// admin. Any one of those rights makes it false.
        /// </summary>
        public Boolean JournalEntryWithAdmin()
        {
            if (!HelperClasses.CommonProperties.PL_oCurrentUser.GLJourEnt && !HelperClasses.CommonProperties.PL_oCurrentUser.IsAdmin)
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Follows the same pattern as JournalEntryWithAdmin, using the sales-invoice right.
        /// </summary>
        public Boolean SalesWithAdmin()
        {
            if (!HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesInvoices && !HelperClasses.CommonProperties.PL_oCurrentUser.IsAdmin)
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Builds the receipt report data. There is one tblReceipts row per customer row with a
        /// nonzero ReceiptAmount, so rows holding only a discount are left out.
        /// </summary>
        public async Task<dsReceipt> Filldata(Boolean DisplayLogo)
        {
            dsReceipt dsReceiptObj = new dsReceipt();
            if (CustomersListBinding != null && CustomersListBinding.Count > 0)
            {
                foreach (var customer in CustomersListBinding)
                {
                    if (customer.ReceiptAmount != 0)
                    {
                        DataRow dr = dsReceiptObj.tblReceipts.NewRow();
                        dr["CustName"] = customer.CustName;
                        dr["Reference"] = customer.Reference;
                        dr["Invoice"] = customer.DocumentNumber;
                        dr["Order"] = customer.OrderNumber;
                        dr["OrigAmt"] = customer.OrigAmountIncl;
                        // For rows whose TransType is not 2, the amount owing is the due amount
                        // less receipt and discount. For example, due 300, receipt 200 and
                        // discount 10 leave 90. TransType 2 rows print the due amount unchanged.
                        if (customer.TransType != 2)
                        {
                            dr["AmtOwing"] = (customer.DueAmountIncl - (customer.ReceiptAmount + customer.DiscTaken));
                        }
                        else
                        {
                            dr["AmtOwing"] = customer.DueAmountIncl;
                        }
                        dr["DiscAvail"] = customer.DiscAvailable;
                        dr["DiscTaken"] = customer.DiscTaken;
                        dr["ReceiptAmt"] = customer.ReceiptAmount;
                        dr["Date"] = customer.JournalDate;
                        dr["NAPrintMethod"] = NAConsolidated;
                        dr["TransType"] = customer.TransType;
                        dsReceiptObj.Tables[0].Rows.Add(dr);
                    }
                }
            }
            //Add Deposit Details
            if (DepositValue != 0)
            {
                // The deposit prints as an extra "Unapplied Cash" line. Its original and owing
                // amounts are the negated deposit and its receipt column is the deposit itself; no
                // Date is set.
                DataRow dr = dsReceiptObj.tblReceipts.NewRow();
                dr["CustName"] = CustName;
                dr["Reference"] = "Unapplied Cash";
                dr["Invoice"] = "Deposit";
                dr["Order"] = "";
                dr["OrigAmt"] = DepositValue * -1;
                dr["AmtOwing"] = DepositValue * -1;
                dr["DiscAvail"] = 0;
                dr["DiscTaken"] = 0;
                dr["ReceiptAmt"] = DepositValue;
                dr["NAPrintMethod"] = NAConsolidated;
                // Rows are created from tblReceipts and tblCompany but added through Tables[0] and
                // Tables[1], so the dataset's table order must match those two tables.
                dsReceiptObj.Tables[0].Rows.Add(dr);
            }

            // The company row, carrying the logo and the DisplayLogo flag, is added only when
            // company data comes back.
            var objCompanyEnt = await _contractBillingDB.GetCompanyData();
            if (objCompanyEnt != null)
            {
                DataRow dr = dsReceiptObj.tblCompany.NewRow();
                dr["imgLogo"] = objCompanyEnt.Logo;
                dr["bitDisplayLogo"] = DisplayLogo;
                dsReceiptObj.Tables[1].Rows.Add(dr);
            }
            return dsReceiptObj;
        }
        /// <summary>
        /// Looks up the documents stored under SourceDoc and writes each file's bytes to the
        /// Internet cache folder under its own file name, overwriting any file of that name. It
        /// then points the entity's FileName at that copy and lists it in a new attachments view
        /// model before raising EventOpenAttachementForm.
        /// </summary>
        public async Task<List<string>> GetAttachedFiles()
        {
            // Paths starts as a new empty list, and the method returns whatever Paths holds after
            // the attachment event handler returns.
            Paths = new List<string>();
            DocumentEntity documentEntity = new DocumentEntity();
            documentEntity.DocumentNumber = SourceDoc;
            IEnumerable<DocumentEntity> documents = await _freehandQuotesDB.DocumentsSearch(documentEntity);
            SearchedFiles = new ObservableCollection<DocumentEntity>(documents);
            emailDocumentAttachmentsViewModel = new EmailDocumentAttachmentsViewModel();
            if (emailDocumentAttachmentsViewModel.Attachments != null && emailDocumentAttachmentsViewModel.Attachments.Count > 0)
            {
                emailDocumentAttachmentsViewModel.Attachments.Clear();
            }
            foreach (DocumentEntity item in SearchedFiles)
            {
                System.Windows.Forms.ListViewItem lstAttachments = new System.Windows.Forms.ListViewItem(System.IO.Path.GetFileName(item.FileName));
                string tempPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) + @"\" + Path.GetFileName(item.FileName);
                File.WriteAllBytes(tempPath, item.File);
                lstAttachments.ImageKey = System.IO.Path.GetFileName(item.FileName);
                item.FileName = tempPath;
                emailDocumentAttachmentsViewModel.Attachments.Add(lstAttachments);
            }
            if (EventOpenAttachementForm != null)
            {
                EventOpenAttachementForm();

            }
            return Paths;
        }
        /// <summary>
        /// The journal can be viewed only once the record is no longer editable. The journal id is
        /// looked up from _payIDLoaded, and the report is handed to the viewer through _arJEReports
        /// before the event is raised.
        /// </summary>
        private async void ViewJournalEntryClick()
        {
            try
            {
                if (IsRecordEnabled)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ViewJournalEntry);
                }
                SalesFormJEReportViewModel salesFormJEReportVMObj = new SalesFormJEReportViewModel(await _receiptsDB.GetJournalIdFromCode(_payIDLoaded), DocumentDate, SourceDoc, false, false);
                _arJEReports = salesFormJEReportVMObj.arJEReports;
                if (EventOpenActiveReportViewerJournal != null)
                {
                    EventOpenActiveReportViewerJournal();
                }
            }
            catch (Exception theException)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(theException, true);
            }
        }
        /// <summary>
        /// A machine counts as a terminal when TerminalSetup.xml exists in its roaming
        /// application-data folder; the file's contents are not read.
        /// </summary>
        private bool IsTerminal()
        {
            bool blnTerminal = false;
            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml"))
            {
                blnTerminal = true;
            }
            return blnTerminal;
        }
        /// <summary>
        /// Returns the TerminalId element's text, or an empty string when the setup file is absent.
        /// </summary>
        private string GetTerminalId()
        {
            string sFilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml";
            if (File.Exists(sFilePath))
            {
                XmlDocument xDoc = new XmlDocument();
                // Clearing XmlResolver stops Load from fetching external DTDs or entities
                // referenced by the file.
                xDoc.XmlResolver = null;
                xDoc.Load(sFilePath);
                return xDoc.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText;
            }
            return "";
        }
        /// <summary>
        /// Concatenates the arguments as given, with no escaping. For example, server S and
        /// database D give "data source=S;initial catalog=D;persist security info=True;user
        /// id=…;password=…;MultipleActiveResultSets=True;App=EntityFramework".
        /// </summary>
        public string MakeConnectionString(string dBServer, string dbName, string dBUserID, string dBPassword)
        {
            StringBuilder connectionStrBuilder = new StringBuilder();
            connectionStrBuilder.Append("data source=" + dBServer + ";");
            connectionStrBuilder.Append("initial catalog=" + dbName + ";");
            connectionStrBuilder.Append("persist security info=True;");
            connectionStrBuilder.Append("user id=" + dBUserID + ";password=" + dBPassword + ";");
            connectionStrBuilder.Append(@"MultipleActiveResultSets=True;");
            connectionStrBuilder.Append(@"App=EntityFramework");
            return connectionStrBuilder.ToString();
        }
        /// <summary>
        /// Reads the encrypted server, user name and password from the terminal setup file and
        /// decrypts each with the same fixed key. The database name is always paldbOfflinePOS.
        /// Unlike GetTerminalId, it does not check that the file exists, so Load throws when the
        /// file is absent.
        /// </summary>
        public string GetTerminalConnectionString()
        {
            string sFilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml";
            string sKey = "TERMINAL_SETUP_ENCRYPTION_KEY";
            HelperClasses.Encryption ObjEncryption = new HelperClasses.Encryption();
            XmlDocument xDoc = new XmlDocument();
            xDoc.XmlResolver = null;
            xDoc.Load(sFilePath);

            string sDBServer = ObjEncryption.uDecryptString(xDoc.DocumentElement.SelectSingleNode("/TerminalSetup/ServerName").InnerText, sKey);
            string sDbName = "paldbOfflinePOS";
            string sDBUserID = ObjEncryption.uDecryptString(xDoc.DocumentElement.SelectSingleNode("/TerminalSetup/UserName").InnerText, sKey);
            string sDBPassword = ObjEncryption.uDecryptString(xDoc.DocumentElement.SelectSingleNode("/TerminalSetup/Password").InnerText, sKey);
            return MakeConnectionString(sDBServer, sDbName, sDBUserID, sDBPassword);
        }
        /// <summary>
        /// Runs only when the split-payment dialog is accepted. The first tender with a positive
        /// amount supplies the tender type and bank account before the record is filed.
        /// </summary>
        public void OpenSplitpaymentFormForDeposit()
        {
            if (OpenSplitPaymentForDeposit())
            {
                foreach (TenderTypesEntity tenderType in _splitPaymentsViewModel.TenderTypesEntities)
                {
                    if(tenderType.MethodAmount > 0)
                    {
                        SelectedTenderType = tenderType.Name;
                        Account = tenderType.MethodAccount;
                        break;
                    }
                }

                FileRecordClick();
                // Printing, resetting and closing happen only if filing actually posted the
                // receipt.
                if (!_isPosted)
                {
                    return;
                }
                PrintReport(false);
                // The customer number and name are saved before ClearForm wipes them, then
                // restored so that RefreshForm and LoadCustExchangeRate reload for the same
                // customer.
                string CustNumbers = CustNumber;
                string CustomerName = CustName;
                ClearForm(false);
                CustNumber = CustNumbers;
                CustName = CustomerName;
                RefreshForm();
                LoadCustExchangeRate();
                if (EventCloseReceiptForm != null)
                {
                    EventCloseReceiptForm();
                }
            }
        }
        /// <summary>
        /// A blank argument disables the CRM button and resets its label. Otherwise the label shows
        /// the activity count, as "CRM (3)", or plain "CRM" when the count is "0". Being async
        /// void, exceptions after the await are not caught by the caller's try.
        /// </summary>
        private async void GetCustomerCRMdetails(string customerName)
        {
            if (String.IsNullOrWhiteSpace(customerName))
            {
                this.IsCRMEnabled = false;
                this.CRMLabel = "CRM";
                return;
            }
            var iCRM = new DataAccess.Repository.CRM.CRMActivityDB();
            String ActivityCount = await iCRM.GetCRMCustomerDetails(customerName);
            this.CRMLabel = (ActivityCount == "0") ? "CRM" : "CRM (" + ActivityCount + ")";
            this.IsCRMEnabled = true;
        }
        /// <summary>
        /// Raises the CRM form event with CustNumber and then refreshes the CRM label count for the
        /// same value.
        /// </summary>
        private void OpenCRMClick()
        {
            try
            {
                if (EventOpenCRMUserProcessingForm != null)
                {
                    EventOpenCRMUserProcessingForm(CustNumber);
                }
                GetCustomerCRMdetails(CustNumber);
            }
            catch (Exception theException)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(theException, true);
            }
        }
        #endregion Methods
    }
}
