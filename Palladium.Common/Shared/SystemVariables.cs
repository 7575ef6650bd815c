/*
 * Keeps the program's shared state as static members of one class: fixed texts and tab page names
 * as constants, plus settable fields and properties that login and the company options fill and
 * every screen reads. The settable members are plain statics with no checks, so a value set in one
 * place is what every other screen and thread reads from then on. Many texts are composite format
 * strings whose {n} placeholders callers fill with string.Format. The layout paths are built from
 * LayoutFolder on each read and still hold a {0} for the caller to fill. The lock objects at the
 * end are shared so that code in separate places can serialise the same work by locking the same
 * instance.
 */
using System;
using System.IO;

namespace Palladium.Common.Shared
{
    /// <summary>
    /// Program-wide values: the settings of the open company and user (PL_*, set at login and
    /// from the company options), page sizes and keys, and the texts that labels, titles and
    /// message boxes show.
    /// </summary>
    public static class SystemVariables
    {
        /// <summary>Steps of the Pastel conversion wizard, in the order the wizard walks them.</summary>
        public enum eWizardStep
        {
            /// <summary>
            /// Steps are stored and compared by number, so these values must stay as they are.
            /// Because of the gap from DatabaseBackup (2) to GLTransactionHistory (12), a stored 5
            /// casts to a step with no name: Enum.IsDefined returns false for it and ToString gives
            /// "5".
            /// </summary>
            SystemCheck = 0,
            PervasiveConvert = 1,
            DatabaseBackup = 2,
            GLTransactionHistory = 12,
            CustomerInvoiceHistory = 13,
            VendorInvoiceHistory = 14,
            OpenItem = 15,
            /// <summary>
            /// Completed has the largest value, so ordering steps by number puts it last, after
            /// OpenItem (15).
            /// </summary>
            Completed = 16,
        }

        /// <summary>Kinds of optional document-line fields as stored in their Type column.</summary>
        public enum OptType
        {
            /// <summary>
            /// The numbers are what the Type column holds, so a stored 2 casts to Date and a stored
            /// 3 to Tick. A new kind needs a new number so that rows already stored keep their
            /// meaning.
            /// </summary>
            FreeText = 0,
            List = 1,
            Date = 2,
            Tick = 3,
        }

        /// <summary>GL account types as stored in the account type (byte) column.</summary>
        public enum eGLAccType : byte
        {
            /// <summary>
            /// The byte base lets a column value cast straight to the enum and back. No member has
            /// the value 0, so default(eGLAccType) and a zeroed byte have no name.
            /// </summary>
            Asset = 1,
            Liability = 2,
            Equity = 3,
            Revenue = 4,
            Expense = 5,
        }

        /// <summary>Inventory codes of imported items as stored in the item type (byte) column.</summary>
        public enum eInvCode : byte
        {
            /// <summary>
            /// Item is 0, so default(eInvCode) and a zeroed column both read as Item; only 1 reads
            /// as Service.
            /// </summary>
            Item = 0,
            Service = 1,
        }

        /// <summary>Number format of home-currency amounts, from PL_CurrencyDecimal (e.g. 2 gives "#,##0.00").</summary>
        public static string CurrencyFormat
        {
            get
            {
                // Math.Max clamps a negative setting to 0, which gives "#,##0"; 3 gives
                // "#,##0.000", under which 1234.5 shows as 1,234.500 where the culture groups with
                // commas. The getter runs on each read, so a changed PL_CurrencyDecimal applies at
                // once.
                int decimals = Math.Max(0, PL_CurrencyDecimal);
                return decimals == 0 ? "#,##0" : "#,##0." + new string('0', decimals);
            }
        }

        /// <summary>Folder under the user's application data where grid layouts are kept; the *LayoutPath
        /// values below are files in it, {0} being the user name or the variant (e.g. "POS").</summary>
        public static string LayoutFolder
        {
            // Worked out on every read from the roaming application data folder of the signed-in
            // Windows user, so each user gets separate layouts. The path is only built here;
            // nothing in this getter creates the folder.
            get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Palladium", "Layouts"); }
        }

        /// <summary>
        /// The tpg values name tab pages rather than give text to show, and unlike most messages
        /// they carry no placeholders.
        /// </summary>
        public const string ARAgeAnalysisTabPage = "tpgAgeAnalysis";
        public const string ARCustomerContactsTabPage = "tpgCustomerContacts";
        public const string ARCustomerEnquiriesTabPage = "tpgCustomerEnquiries";
        public const string ARCustomerInfoTabPage = "tpgCustomerInfo";
        public const string ARCustomerItemsTabPage = "tpgCustomerItems";
        public const string ARDelLocationTabPage = "tpgDelLocation";
        public const string ARHPEnquiryTabPage = "tpgHPEnquiry";
        public const string ARItemSalesTabPage = "tpgItemSales";
        public const string ARLinkedCustomerTabPage = "tpgLinkedCustomer";
        public const string ARManJobsTabPage = "tpgManJobs";
        public const string ARNotesTabPage = "tpgNotes";
        public const string AROpenOrdersTabPage = "tpgOpenOrders";
        public const string ARProfitabilityTabPage = "tpgProfitability";
        public const string ARQuotesTabPage = "tpgQuotes";
        public const string ARTargetsTabPage = "tpgTargets";
        public const string ARTradingTimes = "tpgTradingTimes";
        public const string ARTransactionTabPage = "tpgTransactions";
        public const string ARTrendsTabPage = "tpgTrends";
        public const string AccClassNotMatchMessage = "The account class does not match.";
        /// <summary>
        /// Built anew on each read from LayoutFolder, so string.Format(AccountEnquiriesLayoutPath,
        /// "POS") ends in Layouts\AccountEnquiries_POS.xml. As a property, not a constant, it
        /// cannot be used where C# needs a compile-time value, such as an attribute argument.
        /// </summary>
        public static string AccountEnquiriesLayoutPath
        {
            get { return Path.Combine(LayoutFolder, "AccountEnquiries_{0}.xml"); }
        }

        /// <summary>
        /// Filled with string.Format, so passing "1000" gives "Account 1000 was not found." A call
        /// with fewer arguments than the highest placeholder index needs throws FormatException,
        /// and the same holds for every {n} text in this class.
        /// </summary>
        public const string AccountNotFoundMessage = "Account {0} was not found.";
        public const string AccountNumberNotValid = "The account number is not valid.";
        public const string AccountTenderTypes = "Account tender types.";
        public const string AccountTypeGroupCodeNotMatch = "The account type does not match the group code.";
        public const string AccountTypeNotMatch = "The account type does not match.";
        public const string AddCustomerTPIN = "Add customer TPIN.";
        /// <summary>
        /// The All* texts have no placeholders, so they can be shown as they stand; string.Format
        /// on them returns them unchanged.
        /// </summary>
        public const string AllCategories = "All Categories";
        public const string AllCustomers = "All Customers";
        public const string AllDelivertMethods = "All Delivery Methods";
        public const string AllDepartments = "All Departments";
        public const string AllItemOnDocRemoved = "All item on document removed.";
        public const string AllLocations = "All Locations";
        public const string AllSubCategories = "All Sub Categories";
        public const string AllSubCategoriesGroups = "All Sub Category Groups";
        public const string AllVendors = "All Vendors";
        public const string AllocateQtyEqualWarning = "Allocate quantity equal warning.";
        public const string AllocateQtyGreaterWarning = "Allocate quantity greater warning.";
        public const string AllocateQtyLessWarning = "Allocate quantity less warning.";
        /// <summary>
        /// A const value is copied into each assembly that reads it when that assembly is compiled.
        /// A changed const text here therefore shows only after those assemblies are built again.
        /// </summary>
        public const string ApplicationProductName = "Palladium";
        public const string ApplySalesPersonToAllLinesConfirmation = "Do you want to apply the sales person to all lines?";
        public const string AssigningCreditRequestToCreditNote = "Do you want to assign the credit request to the credit note?";
        public const string AtleastOneItemRequired = "Atleast one item required.";
        public const string AttachFileForEmail = "Please attach a file to the e-mail.";
        public const string AttachFiles = "Attach Files";
        /// <summary>
        /// string.Format(AttachFilesHot, 3) gives "Attach Files (3)", and AttachFiles is the same
        /// caption with no count. PODAttachFiles and PODAttachFilesHot further down follow the same
        /// pair pattern.
        /// </summary>
        public const string AttachFilesHot = "Attach Files ({0})";
        public const string AttachmentFileError = "Attachment file error.";
        public const string AttachmentFileErrorForMailBox = "Attachment file error for mail box.";
        /// <summary>
        /// The authorization titles put one value after " - ": with "C001",
        /// AuthorizationCreditLimitExceedTitle gives "Credit Limit Exceeded - C001".
        /// </summary>
        public const string AuthorizationBlockOverdueInvoiveTitle = "Overdue Invoices - {0}";
        public const string AuthorizationConfirmDeliveryTitle = "Authorization confirm delivery title: {0}.";
        public const string AuthorizationCreditLimitExceedTitle = "Credit Limit Exceeded - {0}";
        public const string AuthorizationCreditNoteTitle = "Credit Note - {0}";
        public const string AuthorizationErrorMessage = "The authorisation failed.";
        public const string AuthorizationOverallDiscTitle = "Overall Discount - {0}";
        public const string AuthorizationWarningMessage = "Authorisation is required.";
        public const string AutoIssuePickTicketsConfirmation = "Do you want to issue the pick tickets now?";
        public const string AutoPickTicket = "Auto pick ticket.";
        public const string BUYOUT = "BUYOUT";
        /// <summary>
        /// Arguments go item first, shortfall second: ("A100", 5) gives "Item A100 is short by 5.
        /// Do you want to place the rest on back order?" Swapping them would print the quantity as
        /// the item.
        /// </summary>
        public const string BackOrderForShortDeliveryQuantity = "Item {0} is short by {1}. Do you want to place the rest on back order?";
        public const string BackorderfortheShortDelivery = "Backorderforthe short delivery: {0}.";
        public const string BankRecon = "Bank recon.";
        public const string BatchCheckLabel = "Batch check label.";
        public const string BinLocNotSetup = "No bin location is set up for item {0}.";
        public const string BinLocationCannnotBeBlankMessage = "The bin location on line {0} cannot be blank.";
        public const string BinNotSufficientQtyWarning = "Bin not sufficient quantity warning.";
        public const string BookMarkAllTitle = "Book mark all title.";
        public const string BookMarkPurchaseTitle = "Book mark purchase title.";
        public const string BookMarkSalesTitle = "Book mark sales title.";
        public const string BrowsExcelHeading2 = "Select Excel File";
        public const string COComCodeEnter = "CO com code enter.";
        public const string COPalladiumFTPPasswordEnter = "CO palladium FTP password enter.";
        public const string COPalladiumFTPPathEnter = "CO palladium FTP path enter.";
        public const string COPalladiumFTPUserIdEnter = "CO palladium FTP user id enter.";
        public const string COPromtekBinLocEnter = "CO promtek bin location enter.";
        public const string COPromtekFTPPasswordEnter = "CO promtek FTP password enter.";
        public const string COPromtekFTPPathEnter = "CO promtek FTP path enter.";
        public const string COPromtekFTPUserIdEnter = "CO promtek FTP user id enter.";
        public const string COPromtekLocEnter = "CO promtek location enter.";
        public const string COVectaFTPPassword = "CO vecta FTP password.";
        public const string COVectaFTPPath = "CO vecta FTP path.";
        public const string COVectaFTPUserID = "CO vecta FTP user ID.";
        public const string CanNotDeleteServiceableItem = "Can not delete serviceable item.";
        public const string CanNotRemoveCreditRequest = "A credit request cannot be removed.";
        public const string CanNotRemoveDocument = "Can not remove document.";
        public const string CanNotRemoveInvoiceJobItem = "Can not remove invoice job item.";
        public const string CanNotRemoveLayby = "A lay-by cannot be removed.";
        public const string CanNotRemoveProcessJob = "Can not remove process job.";
        public const string CanNotRemoveSalesOrder = "A sales order cannot be removed.";
        public const string CancelOrderReminder = "Do you want to cancel the order?";
        public const string CenterAllocationLost = "The center allocations will be lost. Do you want to continue?";
        public const string ChangeCustomerConfirmation = "Change customer confirmation.";
        /// <summary>
        /// One value ends the sentence: "C001" gives "The city or postal code is required for
        /// C001."
        /// </summary>
        public const string CityOrPostRequired = "The city or postal code is required for {0}.";
        public const string ClearedPO = "Cleared purchase order.";
        public const string ClearedQUSORO = "Cleared QUSORO.";
        public const string Clearfirmation = "Are you sure you want to clear this record?";
        public const string CloseWindows = "Close windows.";
        public const string ClosedTransactionMessage = "Closed transaction.";
        public const string ClosingBalanceText = "Closing Balance";
        public const string CodeAlreadyExists = "Code already exists.";
        public const string CodeRequired = "Code required.";
        public const string CompanySetupSaveWarning = "Company setup save warning.";
        public const string ConfirmCubeDelete = "Confirm cube delete.";
        public const string ConnectionSuccessful = "Connection successful.";
        public const string ConnectionUnsuccessful = "Connection unsuccessful.";
        public const string ContainerCubeMismatchConfirmation = "Container cube mismatch confirmation.";
        public const string ContainerNotExist = "The container does not exist.";
        /// <summary>
        /// With "K12" this reads "Contract K12 has reached its billing occurrence limit."
        /// </summary>
        public const string ContractBillingOccurrenceLimit = "Contract {0} has reached its billing occurrence limit.";
        public const string ContractBillingTypeNotRemoved = "Contract billing type not removed: {0}.";
        public const string ConvertDocumentPerInvoice = "Documents are converted one invoice at a time.";
        /// <summary>
        /// The two placeholders sit side by side, so ("Sales Order", "SO42") gives "Do you want to
        /// convert Sales Order SO42 to a sales quote?"
        /// </summary>
        public const string ConvertToSalesQuotesConfirmation = "Do you want to convert {0} {1} to a sales quote?";
        public const string ConvertedTransactionMessage = "Converted transaction.";
        public const string CostOnPO = "Cost on purchase order.";
        public const string CourierBlankValidation = "Courier blank validation: {0}.";
        public const string CourierCharacterLimitValidation = "Courier character limit validation: {0}, {1}.";
        public const string CourierOptionValidation = "Courier option validation.";
        public const string CourierSenderBlankValidation = "Courier sender blank validation: {0}.";
        public const string CourierSenderCharacterLimitValidation = "Courier sender character limit validation: {0}, {1}.";
        public const string CourierServiceTypeValidation = "Courier service type validation.";
        public const string CreditHoldMessage = "The customer is on credit hold.";
        public const string CreditLimitExpiryDate = "Credit limit expiry date.";
        public const string CreditNote = "Credit Note";
        public const string CreditNoteForRivisionNumber = "Credit note for revision number.";
        public const string CreditNotesCapturedNegativeQuantities = "Credit notes must be captured with positive quantities.";
        public const string CreditRequest = "Credit Request";
        public const string CreditTodaySessionDate = "Credits can only be processed on the session date of today.";
        public const string CreditedItemNotExist = "The credited item does not exist on the original document.";
        public const string CubeAvailableToAllUsers = "Cube available to all users.";
        /// <summary>
        /// Three values in order: ("USD", "C001", "ZAR") gives "The currency USD of C001 does not
        /// match ZAR."
        /// </summary>
        public const string CurrencyCodeMismatched = "The currency {0} of {1} does not match {2}.";
        public const string CurrencyMessage = "Please select a currency.";
        public const string CurrentYearEndChangeWarning = "Current year end change warning.";
        public const string CustWithoutSales = "Customer without sales.";
        /// <summary>
        /// The placeholder sits inside the sentence, so "price list" gives "Changing the price list
        /// will change the prices. Do you want to continue?"
        /// </summary>
        public const string CustomerChangingPricesMessage = "Changing the {0} will change the prices. Do you want to continue?";
        public const string CustomerItemsHeader = "Customer items header.";
        public const string CustomerNameRequired = "The customer name is required.";
        /// <summary>
        /// A settable property starting at 50. InvPageSize, InventoryPageSize and VendorPageSize
        /// are separate values, so changing one leaves the others as they were.
        /// </summary>
        public static int CustomerPageSize { get; set; } = 50;
        public const string CustomerSearchEmptyMessage = "Customer search empty.";
        public const string CustomerSelectionMessage = "Customer {0} has been selected.";
        public const string DBScriptExeSucessfulMessage = "DB script exe sucessful.";
        /// <summary>
        /// The four placeholders are filled in order. InformationPassedSuccessfully takes the same
        /// four arguments and differs only by the word successfully at the end.
        /// </summary>
        public const string DataPassedMessage = "{0} {1} passed {2} {3}.";
        public const string DeleteFile = "Delete file.";
        public const string DeleteRecurringMessage = "Delete recurring: {0}.";
        public const string DeleteSelectedBag = "Delete selected bag.";
        public const string Deleteconfirmation = "Are you sure you want to delete this record?";
        /// <summary>
        /// "customer" gives "The selected delivery advices must be for the same customer.";
        /// SalesDocsForSame takes the same single argument.
        /// </summary>
        public const string DeliveryAdvicesForSame = "The selected delivery advices must be for the same {0}.";
        public const string DeliveryMethod = "Delivery Method";
        public const string DeliveryMethodDAConfirmation = "Do you want to apply the delivery method to the delivery advice?";
        public const string DeliveryMethodSalesConfirmation = "Do you want to apply the delivery method to the sale?";
        public const string Department = "Department";
        public const string DepartmentNotSelected = "Department not selected.";
        public const string DepreciationCalculationProgressBar = "Calculating depreciation...";
        public const string DepreciationFromToolTip = "Depreciation from tool tip.";
        public const string DeptSlips = "Department slips.";
        public const string DeserializationExceptionError = "The data could not be read.";
        public const string DifferentCurrencySelected = "Different currency selected.";
        /// <summary>
        /// "A100" gives "The dimension profile of A100 has changed."
        /// </summary>
        public const string DimensionProfileChangedMessage = "The dimension profile of {0} has changed.";
        public const string DiscardTransactionConfirmation = "Do you want to discard this transaction?";
        public const string DocNumberForInvoice = "Invoice Number";
        public const string DocNumberForProcess = "Process Job Number";
        public const string DocNumberForQuote = "Quote Number";
        public const string DuplicatesNotallowedForNumberAndPartNo = "Duplicates not allowed for number and part number: {0}, {1}, {2}.";
        /// <summary>
        /// ("Serial number", "SN1") gives "Duplicate Serial number SN1 is not allowed."; the text
        /// adds no quotes or article, so the caller's words appear exactly as passed.
        /// </summary>
        public const string DuplicatesNotallowedMessage = "Duplicate {0} {1} is not allowed.";
        public const string ESDBlockPrinting = "Printing is blocked until the fiscal device has signed the document.";
        public const string EmailAllOrCurrentTab = "Email all or current tab.";
        /// <summary>
        /// Progress text with one count: 4 gives "E-mailing documents (4)...".
        /// </summary>
        public const string EmailDocuments = "E-mailing documents ({0})...";
        public const string EmailFrom = "Email from.";
        public const string EmailPassword_EncryptKey = "Palladium.EmailPassword.DataKey";
        public const string EmailSelectedMessage = "Email selected: {0}.";
        public const string EnterInvoiceNumber = "Enter invoice number.";
        /// <summary>
        /// The ErrorMessageFor* texts put {0} and {1} side by side before the rule, so ("Account",
        /// "Code") with ErrorMessageForNumeric gives "Account Code must contain digits only."
        /// </summary>
        public const string ErrorMessageForAlpha = "{0} {1} must contain letters only.";
        public const string ErrorMessageForAlphaNumeric = "{0} {1} must contain letters and digits only.";
        public const string ErrorMessageForDateNumber = "Error message for date number: {0}, {1}.";
        public const string ErrorMessageForNumberDate = "Error message for number date: {0}, {1}.";
        public const string ErrorMessageForNumeric = "{0} {1} must contain digits only.";
        public const string ExcelSheetBlankMessage = "The Excel sheet is blank.";
        public const string ExclusiveMode = "The company is in exclusive mode. Do you want to release exclusive mode before closing?";
        public const string ExclusiveModeFailedMessage = "Exclusive mode failed.";
        public const string ExclusiveModePreventOtherUsers = "Exclusive mode prevent other users.";
        public const string ExclusiveModeReleaseWarning = "Do you want to release exclusive mode?";
        public const string ExclusiveModeWarning = "Other users will be locked out while the company is in exclusive mode. Do you want to continue?";
        /// <summary>
        /// The block and warning texts share their first sentence: with "credit limit" both begin
        /// "The credit limit has expired." The block form then asks for authorisation and the
        /// warning form asks whether to continue.
        /// </summary>
        public const string ExpiryDateAuthBlockText = "The {0} has expired. Authorisation is required.";
        public const string ExpiryDateAuthWarningText = "The {0} has expired. Do you want to continue?";
        /// <summary>
        /// The text tells the user that Yes means all records and No only the current one, so the
        /// answer is read in that order.
        /// </summary>
        public const string ExportAllOrCurrent = "Do you want to export all records? Choose No to export the current record only.";
        public const string ExportExcelConfirm = "Export excel confirm.";
        public const string FinancialYearProcessing = "Financial year processing.";
        public const string FormSetupClearAllLocalSet = "Form setup clear all local set.";
        public const string FormSetupClearAllSet = "Form setup clear all set.";
        public const string FormSetupClearCurrentLocalSet = "Form setup clear current local set.";
        public const string FormSetupDocDeleteConfirmation = "Are you sure you want to delete this form document?";
        public const string FormSetupRecInvoiceTabPage = "tpgRecInvoice";
        public const string FormSetupRecLabelTabPage = "tpgRecLabel";
        public const string FormSetupRecQSTabPage = "tpgRecQS";
        public const string FormSetupRecReceiptTabPage = "tpgRecReceipt";
        public const string FreightOnboardItem = "FOB";
        public const string FromDateBigger = "The from date is later than the to date.";
        /// <summary>
        /// Static bool properties and fields without an initializer start false until set, as do
        /// the Is* flags and PL_ switches here.
        /// </summary>
        public static bool GLAccounts { get; set; }
        public const string GenerateQuantityBlankMessage = "The quantity to generate cannot be blank.";
        public const string GenerateQuantityNumericMessage = "The quantity to generate must be a number.";
        /// <summary>
        /// Progress text with two counts: (3, 10) gives "Processing 3 of 10...";
        /// GetStatusStaticForAccounts and ImportStatus take the same pair in the same order.
        /// </summary>
        public const string GetStatusStatic = "Processing {0} of {1}...";
        public const string GetStatusStaticForAccounts = "Processing account {0} of {1}...";
        public const string GetStatusStaticReadPrice = "Get status static read price: {0}, {1}.";
        public const string GettingInventory = "Getting inventory.";
        public const string GettingInventoryImages = "Getting inventory images.";
        /// <summary>
        /// A WPF pack path: the part before ";component" names the assembly and the rest the file
        /// inside it. The image therefore resolves only while Palladium.Themes can be loaded with
        /// that file as a resource, and the same holds for the other image paths.
        /// </summary>
        public const string GlyphPaperclip = "/Palladium.Themes;component/Images/paperclip.png";
        public const string GlyphPaperclipHot = "/Palladium.Themes;component/Images/paperclip_hot.png";
        /// <summary>
        /// ("Customer", "Name", 40) gives "Customer Name has more than 40 characters.";
        /// LessThanMinCharactersMessage takes the same three arguments in the same order.
        /// </summary>
        public const string GreaterThanMaxCharactersMessage = "{0} {1} has more than {2} characters.";
        public const string HeightNotZero = "Height not zero: {0}.";
        public const string HistoricalData = "Historical data: {0}.";
        public const string HistoryAmountNotZero = "History amount not zero.";
        public const string HistoryReceivableAmount = "History receivable amount.";
        public const string HistoryReceivableForeignAmount = "History receivable foreign amount.";
        /// <summary>
        /// The updated count comes first and the added count second, so (4, 2) gives "4 accounts
        /// updated and 2 accounts added."; ImportCount follows the same order.
        /// </summary>
        public const string ImportAccountCount = "{0} accounts updated and {1} accounts added.";
        public const string ImportAccountError2627 = "Account {0} already exists.";
        public const string ImportAssetsError547 = "Import assets error 547: {0}.";
        public const string ImportConfirmationMessage = "Do you want to import the data?";
        /// <summary>
        /// {1} comes after the colon and takes detail text, so ("customer", text) gives "The
        /// customer contacts could not be imported because a linked record is missing: " followed
        /// by that text.
        /// </summary>
        public const string ImportContactError547 = "The {0} contacts could not be imported because a linked record is missing: {1}";
        public const string ImportCount = "{0} records updated and {1} records added.";
        public const string ImportCustDelivery547 = "Import customer delivery 547: {0}.";
        public const string ImportError8152 = "The data is too long for a column: {0}";
        public const string ImportInvLocBuyout = "Import inventory location buyout.";
        public const string ImportInvLocItem = "Import inventory location item.";
        public const string ImportInvLocService = "Import inventory location service.";
        public const string ImportInvVendError547 = "Import inventory vendor error 547: {0}.";
        public const string ImportInventoryContainerError547 = "Import inventory container error 547: {0}.";
        public const string ImportInventoryError547 = "Import inventory error 547: {0}.";
        public const string ImportInventoryLocError547 = "Import inventory location error 547: {0}.";
        public const string ImportInventoryTitle = "Import inventory title: {0}.";
        public const string ImportManufactureBOMError547 = "Import manufacture BOM error 547: {0}.";
        public const string ImportSalesOrderStandard547 = "The sales orders could not be imported because a linked record is missing: {0}";
        public const string ImportSalesTitle = "Import sales title: {0}.";
        public const string ImportSimplyAcct = "Import simply account.";
        public const string ImportSimplyCustomer = "Import simply customer.";
        public const string ImportSimplyInventory = "Import simply inventory.";
        public const string ImportSimplyPricelist = "Import simply pricelist.";
        public const string ImportSimplyTaxCodes = "Import simply tax codes.";
        public const string ImportSimplyTitle = "Import simply title.";
        public const string ImportSimplyVendor = "Import simply vendor.";
        /// <summary>
        /// (5, 20) gives "Importing 5 of 20..."; ImportStatusStatic takes a single value and shows
        /// no total.
        /// </summary>
        public const string ImportStatus = "Importing {0} of {1}...";
        public const string ImportStatusStatic = "Importing {0}...";
        public const string ImportSuccessful = "The import was successful.";
        public const string ImportUpdateCount = "Import update count: {0}, {1}.";
        public const string ImportUpdateCount2 = "Import update count 2: {0}.";
        public const string ImportVendError547 = "The vendors could not be imported because a linked record is missing: {0}";
        public const string ImportedSimplyAcct = "Imported simply account: {0}.";
        public const string ImportedSimplyCustomer = "Imported simply customer: {0}.";
        public const string ImportedSimplyInventory = "Imported simply inventory: {0}.";
        public const string ImportedSimplyPricelist = "Imported simply pricelist: {0}.";
        public const string ImportedSimplyVendor = "Imported simply vendor: {0}.";
        public const string IncludeBatchListReport = "Do you want to include the batch list report?";
        public const string IncorrectBarcodMessage = "Incorrect barcode: {0}, {1}.";
        public const string InfobipBulkError = "Infobip bulk error.";
        public const string InformationPassedSuccessfully = "{0} {1} passed {2} {3} successfully.";
        public static string InstallKey { get; set; } = string.Empty;
        public const string InstalmentSalesCompliant = "Instalment sales compliant.";
        public const string InvAdjDoc = "Inventory adj document.";
        public const string InvAsmDoc = "Inventory asm document.";
        /// <summary>
        /// Holds the same value as ARCustomerInfoTabPage, so the two members compare equal and name
        /// the one tab page.
        /// </summary>
        public const string InvCustomerInfoTabPage = "tpgCustomerInfo";
        public const string InvFixWarning = "Inventory fix warning.";
        public const string InvForecasting = "Inventory forecasting.";
        public const string InvLocationPickerTitle1 = "Inventory location picker title 1.";
        public const string InvLocationPickerTitle2 = "Inventory location picker title 2.";
        /// <summary>
        /// InvPageSize and InventoryPageSize both start at 50 but are separate properties; a change
        /// to one does not reach readers of the other.
        /// </summary>
        public static int InvPageSize { get; set; } = 50;
        /// <summary>
        /// With "POS", string.Format gives a path ending in Layouts\InvPicker_POS.xml.
        /// </summary>
        public static string InvPickerLayoutPath
        {
            get { return Path.Combine(LayoutFolder, "InvPicker_{0}.xml"); }
        }

        public const string InvPickerSettingTagDecimals = "Decimals";
        public const string InvPickerSettingTagLocation = "Location";
        public const string InvPickerSettingTagTypes = "Types";
        public const string InvTrfDoc = "Inventory trf document.";
        public const string InvalidExpiryDateMessage = "Invalid expiry date: {0}.";
        public const string InvalidQuantityMessage = "Invalid quantity: {0}.";
        public const string InventoryFix = "Inventory Fix";
        public const string InventoryImporting = "Inventory importing.";
        public const string InventoryNumberSelection = "Inventory number selection: {0}.";
        public static int InventoryPageSize { get; set; } = 50;
        public const string InventoryTracking = "Inventory tracking.";
        public const string Invoice = "Invoice";
        public const string InvoiceJobTitle = "Invoice Job";
        public const string InvoicePrefix = "Invoice prefix.";
        public const string InvoiceProcessing = "Invoice processing.";
        public const string InvoiceWaybill = "Invoice waybill.";
        /// <summary>
        /// IsBPToolsMode and IsBPToolsModes are two separate flags, so setting one leaves the other
        /// false.
        /// </summary>
        public static bool IsBPToolsMode { get; set; }
        public static bool IsBPToolsModes { get; set; }
        public static bool IsHybridApplication { get; set; }
        public const string IsInstallmentTermSelected = "Is installment term selected.";
        public static bool IsInternalAssetPrice { get; set; }
        public const string IsItemNumConvUsed = "Is item number conv used.";
        public const string IsSerialType = "Is serial type.";
        public static bool IsTerminal { get; set; }
        public const string IssuePickTicketConfirmation = "Issue pick ticket confirmation.";
        public const string IssueQtyLessWarning = "The issue quantity is less than required.";
        public const string ItemBelowMargin = "The item on line {0} is below the minimum margin. Do you want to continue?";
        public const string ItemNotFound = "Item {0} was not found.";
        public const string ItemNumConv = "Item number conv.";
        public const string ItemNumConventionDisabled = "Item number convention disabled.";
        public const string ItemWeightInfoError = "The item weight information is not valid.";
        public const string ItemsWithoutSales = "Items without sales.";
        public const string JobCostVarianceReport = "Job cost variance report.";
        public const string JobNumberMandatory = "Job number mandatory.";
        public const string JobProfitability = "Job profitability.";
        public const string JobTemplateDuplication = "Job template duplication.";
        public const string JobTemplateInUsed = "Job template in used.";
        public const string JounalCodeNotSetUp = "The journal code is not set up. Do you want to continue?";
        public const string JournalEntDoc = "Journal ent document.";
        public const string KillWarningMessage = "Kill warning.";
        public const string LastCharacterNotNumericMessage = "Last character not numeric: {0}, {1}.";
        public const string LastNextServiceDateValidation = "Last next service date validation.";
        public const string LaybyPriceListOverrideConfirmation = "Layby price list override confirmation: {0}.";
        public const string LengthNotZero = "The length on line {0} cannot be zero.";
        public const string LessThanMinCharactersMessage = "{0} {1} has fewer than {2} characters.";
        public const string LinkedAccountDataReplaceConrifmation = "Linked account data replace conrifmation.";
        public const string LinkedAccount_Actual_Cost_Variance = "Linked account actual cost variance.";
        public const string LinkedAccount_Standard_Cost_Variance = "Linked account standard cost variance.";
        public const string LinkedCustomerHeader = "Linked customer header.";
        public const string LoadingPOD = "Loading POD: {0}, {1}.";
        public const string LoadingPODDocs = "Loading POD documents: {0}, {1}.";
        public const string LocalHomeTaxCode = "";
        public const string LocalWindowTitle = "Local window title.";
        public const string LocationNotChangeInvRepackMessage = "The location cannot be changed on an inventory repack.";
        public const string LookupPurchaseImagePath = "/Palladium.Themes;component/Images/lookup_purchase.png";
        public const string LookupSalesImagePath = "/Palladium.Themes;component/Images/lookup_sales.png";
        public const string LotNotBelongPartAndScreenClosed = "Lot not belong part and screen closed: {0}, {1}, {2}.";
        public const string LotNumberNotBelongToPartNo = "Lot number not belong to part number: {0}, {1}, {2}.";
        /// <summary>
        /// "Name" gives "Name is a mandatory field."; MessageCannotbeBlank follows the same
        /// one-argument pattern ("Name cannot be blank.").
        /// </summary>
        public const string MandatoryFieldMessage = "{0} is a mandatory field.";
        public const string MandatoryFielsMessage = "Mandatory fields.";
        public const string MarkShippedConfirmation = "Mark shipped confirmation.";
        public const string MarkShippedShipmentConfirmation = "Mark shipped shipment confirmation.";
        public const string MassNotZero = "Mass not zero: {0}.";
        /// <summary>
        /// Settable, and holds 100 until code assigns another value.
        /// </summary>
        public static decimal MaxDiscInventory { get; set; } = 100m;
        /// <summary>
        /// The starting value 999999999.99 is the largest amount with nine whole digits and two
        /// decimals.
        /// </summary>
        public static decimal MaximumPrice { get; set; } = 999999999.99m;
        /// <summary>
        /// Starts as a fresh EmployeeLimits, with discount allowed and both margins at 0, which
        /// EmployeeLimits treats as no band. It keeps those values until code assigns the user's
        /// own limits.
        /// </summary>
        public static EmployeeLimits CurrentEmployee { get; set; } = new EmployeeLimits();
        /// <summary>
        /// Get-only, so every reader shares the one SysDataTable made when the class initializes.
        /// An entry with no value, or a DBNull, reads as 0 through SysDataValue.AsInteger.
        /// </summary>
        public static SysDataTable SysData { get; } = new SysDataTable();
        public const string MessageCannotbeBlank = "{0} cannot be blank.";
        /// <summary>
        /// ("Item", "A100", 3) gives "Item A100: only 3 available."
        /// </summary>
        public const string MessageForAvailableQuantity = "{0} {1}: only {2} available.";
        public const string MessageForNagativeQuantity = "The quantity cannot be negative.";
        /// <summary>
        /// The placeholders appear out of order in the text: the first argument is the quantity and
        /// the second the lots assigned. So (10, 6) gives "The lots assigned (6) do not cover the
        /// quantity (10). Do you want to continue?"
        /// </summary>
        public const string MessageForRequiredLot = "The lots assigned ({1}) do not cover the quantity ({0}). Do you want to continue?";
        /// <summary>
        /// ("Serial number", "SN1", "INV5") gives "Serial number SN1 does not exist on document
        /// INV5."
        /// </summary>
        public const string MessageForSerialNumbersNotExists = "{0} {1} does not exist on document {2}.";
        public const string MessageForSerialNumbersNotExistsInBin = "Message for serial numbers not exists in bin: {0}, {1}, {2}.";
        public const string MessageNotSent = "Message not sent: {0}.";
        public const string MessageSentSuccessMessage = "Message sent success.";
        public const string Multiple = "Multiple";
        public const string MultipleBinInactive = "Multiple bin inactive.";
        public const string MultipleBinInactiveConfirmation = "Multiple bin inactive confirmation.";
        public const string NewParcelType = "<New>";
        public const string NoDocumentCustomerMessage = "No documents were found for this customer.";
        public const string NoDocumentMessage = "No documents were found.";
        public const string NoDocumentRepackingMessage = "Number document repacking.";
        public const string NoFieldsMessageForSIT = "Number fields message for SIT.";
        public const string NoFurtherDocumentMessage = "Number further document: {0}.";
        public const string NoInventoryImages = "Number inventory images.";
        public const string NoInvoicesAvailableToImportPODs = "Number invoices available to import purchase order ds.";
        public const string NoJobTemplateCustomerMessage = "Number job template customer.";
        public const string NoJobTemplateMessage = "Number job template.";
        public const string NoMailSelectedError = "No e-mail is selected.";
        public const string NoMatchFoundMessage = "Number match found.";
        public const string NoOfParcelNotZero = "Number of parcel not zero.";
        public const string NoSalesDocToEmail = "Number sales document to email.";
        public const string NotADeliveryDayForCustomer = "This is not a delivery day for the customer.";
        public const string OAuthAppPassword = "O auth app password.";
        public const string OAuthClientID = "O auth client ID.";
        public const string OAuthClientSecret = "O auth client secret.";
        public const string OneDefaultBin = "One default bin.";
        /// <summary>
        /// Takes one value after the words, unlike OpeningBalanceText, which has none: "2024" would
        /// give "Opening balance 2024".
        /// </summary>
        public const string OpeningBalance = "Opening balance {0}";
        public const string OpeningBalanceText = "Opening Balance";
        public const string Order = "Order";
        public const string OrderFrom = "Order from.";
        public const string OrderInfoMissing = "The order information is missing.";
        public const string OrderPrefix = "Order prefix.";
        public const string OrderWaybill = "Order waybill.";
        public const string OverallDiscountPercentage = "Overall Discount Percentage";
        /// <summary>
        /// The {0} sits where OverdueInvoicesConfirmation says "the customer", so passing the
        /// PL_NameCustomer default gives "The Customer has overdue invoices and is blocked."
        /// </summary>
        public const string OverdueInvoicesBlockedConfirmation = "The {0} has overdue invoices and is blocked.";
        public const string OverdueInvoicesConfirmation = "The customer has overdue invoices. Do you want to continue?";
        public const string OverwriteEntryMessage = "Overwrite entry.";
        /// <summary>
        /// Plain fields without an initializer start at their type's default, 0 for int, so
        /// PL_APCreateReturn and PL_ARCreateReturn read 0 until set.
        /// </summary>
        public static int PL_APCreateReturn;
        public static int PL_ARCreateReturn;
        /// <summary>
        /// The three asset location labels start as Building, Floor and Room until the company
        /// options replace them.
        /// </summary>
        public static string PL_AssetLocationLabel1 = "Building";
        public static string PL_AssetLocationLabel2 = "Floor";
        public static string PL_AssetLocationLabel3 = "Room";
        public static bool PL_AutoApplyCreditNotes;
        public static bool PL_AutoIssuePT;
        public static bool PL_AutoPrintPT;
        public static bool PL_BinAllow;
        public static bool PL_BusinessNoMandatory;
        public static bool PL_CityProvMandatory;
        public static bool PL_CompoundedInterest;
        /// <summary>
        /// Starts at 2. It is a separate property from PL_CurrencyDecimal, and CurrencyFormat does
        /// not read it.
        /// </summary>
        public static int PL_CostPriceDecim { get; set; } = 2;
        public static string PL_CountryTelCode = string.Empty;
        public static bool PL_CreditRequestActive;
        /// <summary>
        /// Read by CurrencyFormat on every access, so the default 2 gives "#,##0.00" and assigning
        /// 0 gives "#,##0" from the next read on.
        /// </summary>
        public static int PL_CurrencyDecimal = 2;
        public static string PL_CurrentCompanyName { get; set; } = string.Empty;
        public static string PL_CurrentConnectionString { get; set; } = string.Empty;
        public static bool PL_DAFromSO;
        public static bool PL_DepartmentsEnabled;
        public static string PL_EncryptKey { get; set; } = "Palladium.DataKey";
        public static string PL_EncryptKeyAirtime { get; set; } = "Palladium.Airtime.DataKey";
        public static string PL_EncryptKeyCloudhosted { get; set; } = "Palladium.CloudHosted.DataKey";
        public static string PL_EncryptKeyOwnership { get; set; } = "Palladium.Ownership.DataKey";
        public static string PL_HPAddInfoOverdueInterest = "OVERDUE INTEREST";
        public static bool PL_HistoryOn;
        public static string PL_HomeCurrencyCode = string.Empty;
        public static string PL_HomeCurrencyName = string.Empty;
        public static string PL_HomeCurrencySymbol = string.Empty;
        public static bool PL_InterestBillingInProgress;
        public static bool PL_InvSortDescription;
        public static bool PL_IsCreditNoteApprovalsActivated { get; set; }
        public static bool PL_IsCustAttchEmailPassword;
        public static bool PL_IsEditing;
        public static bool PL_IsGeneralLedgerJournalApprovalsActivated { get; set; }
        public static bool PL_IsVendAttchEmailPassword;
        public static bool PL_IsZeroWorkshopItemInvoiced { get; set; }
        public static bool PL_ItemNumConvention;
        /// <summary>
        /// DateTime.Today is evaluated once, when the class's static fields initialize, so this
        /// holds that day's date and does not move on at midnight by itself.
        /// </summary>
        public static DateTime PL_LYEnded { get; set; } = DateTime.Today;
        public static bool PL_LaybyFromSO { get; set; }
        public static string PL_LaybyPricelist { get; set; } = string.Empty;
        public static bool PL_ManStandardCost;
        /// <summary>
        /// PL_MaxDate and PL_MinDate are assignable fields, not constants, starting at 31 December
        /// 9998 and 1 January 1900. DateTime reaches 31 December 9999, so the upper bound sits a
        /// year inside the type's range.
        /// </summary>
        public static DateTime PL_MaxDate = new DateTime(9998, 12, 31);
        /// <summary>
        /// Assignable, so whatever is stored last is the question every reader gets; it starts as
        /// the generic continue question.
        /// </summary>
        public static string PL_MessageDisplay = "Do you want to continue?";
        public static DateTime PL_MinDate = new DateTime(1900, 1, 1);
        public static bool PL_MulticurrencyEnabled;
        /// <summary>
        /// The PL_Name* fields start with the labels shown and are replaced from the company
        /// options. A copy taken before the options load keeps the default, so read the field each
        /// time a label is needed.
        /// </summary>
        public static string PL_NameBusinessNo = "Reg No.";
        public static string PL_NameBuyer = "Buyer";
        public static string PL_NameBuyoutCostEdit = "Buyout Cost Edit";
        public static string PL_NameCheque = "Cheque";
        public static string PL_NameCityProv = "City";
        public static string PL_NameContact = "Contact";
        public static string PL_NameContact2 = "Contact2";
        public static string PL_NameCustomer = "Customer";
        /// <summary>
        /// Five labels numbered 1 to 5: only 1 and 2 start with their own names, and 3 to 5 start
        /// as "Depreciation Method" plus the number.
        /// </summary>
        public static string PL_NameDepMethod1 = "Book Value";
        public static string PL_NameDepMethod2 = "Tax Value";
        public static string PL_NameDepMethod3 = "Depreciation Method 3";
        public static string PL_NameDepMethod4 = "Depreciation Method 4";
        public static string PL_NameDepMethod5 = "Depreciation Method 5";
        public static string PL_NameOpen = "Open";
        public static string PL_NamePostal = "Postal";
        public static string PL_NameRecord = "Record";
        public static string PL_NameStateProv = "Province";
        public static string PL_NameUnitCost = "Unit Cost";
        public static string PL_NameVendInv = "Vend Inv #";
        public static string PL_NameVendors = "Vendor";
        public static string PL_NameVoucher = "Voucher";
        public static bool PL_NonIntegratedStock;
        /// <summary>
        /// PL_OfflinePOSOnly is a bool and PL_POS_OFFLINE an int; they are separate values, and
        /// setting one does not change the other.
        /// </summary>
        public static bool PL_OfflinePOSOnly { get; set; }
        public static bool PL_POSAIBC;
        public static bool PL_POSDisabled;
        public static int PL_POS_OFFLINE { get; set; }
        public static string PL_PosPricelist = string.Empty;
        public static bool PL_PostalMandatory;
        public static string PL_ReportFooter = string.Empty;
        public static int PL_ReportTimeout = 90;
        /// <summary>
        /// The four report labels start as upper-case texts and, being plain fields, can be
        /// replaced like the PL_Name* labels.
        /// </summary>
        public static string PL_RptGrossProfitLabel = "GROSS PROFIT";
        public static string PL_RptOperatingProfitLabel = "OPERATING PROFIT";
        public static string PL_RptProfitLossAfterTaxLabel = "PROFIT AFTER TAX";
        public static string PL_RptProfitLossBeforeTaxLabel = "PROFIT BEFORE TAX";
        public static bool PL_SMSDisabled;
        public static string PL_SMSTelCode = string.Empty;
        /// <summary>
        /// Set once from DateTime.Today, like PL_LYEnded, so a session left open past midnight
        /// keeps the earlier date until code assigns a new one.
        /// </summary>
        public static DateTime PL_SessionDate { get; set; } = DateTime.Today;
        public static bool PL_StateProvMandatory;
        public static bool PL_UsePosPricelist;
        public static bool PL_VoucherIntegrationDisabled;
        /// <summary>
        /// An int that reads 0 until the company options set it.
        /// </summary>
        public static int PL_WHOverPicking;
        public const string PODAttachFiles = "POD Files";
        public const string PODAttachFilesHot = "POD Files ({0})";
        public static int POSModuleNo { get; set; } = 8;
        /// <summary>
        /// An int property that starts at 0 until code assigns it.
        /// </summary>
        public static int POSTotalSyncInstance { get; set; }
        public const string PaidInvAndPayments = "Paid inventory and payments.";
        public const string PaidInvAndReceipts = "Paid inventory and receipts.";
        public const string PalladiumWindowsClosed = "Palladium windows closed.";
        public const string ParcelTypeNotNull = "Parcel type not null: {0}.";
        public const string PartialBackordersarenotAllowed = "Partial backordersarenot allowed: {0}.";
        /// <summary>
        /// ("item", "A100") gives "Partial orders are not allowed for item A100."
        /// </summary>
        public const string PartialOrdersNotAllowed = "Partial orders are not allowed for {0} {1}.";
        public const string PasswordChangeProgressBar = "Password change progress bar.";
        public const string PasswordFailure = "The password is not correct.";
        public const string PaymentPrint = "Print";
        public const string PaymentTerm = "Payment Term";
        public const string PickRemainingConfirmation = "Pick remaining confirmation.";
        /// <summary>
        /// "invoice" gives "The invoice prefix should not be blank."
        /// </summary>
        public const string PrefixShouldNotBlank = "The {0} prefix should not be blank.";
        public const string PrefixShouldNotBlankForInvoice = "Prefix should not blank for invoice: {0}.";
        public const string PriceCheckSacnBarcodePrompt = "Price check scan barcode prompt.";
        public const string PriceCheckSacnBarcodeTitle = "Price check scan barcode title.";
        public const string PricelistDateSelectMessage = "Please select a price list date.";
        public const string PricelistDefault = "Default";
        public const string ProcessJobTitle = "Process Job";
        /// <summary>
        /// "C001" gives "Profit center allocation is disabled for C001."
        /// </summary>
        public const string ProfitCenterAllocDisable = "Profit center allocation is disabled for {0}.";
        public const string ProvideAssetNumber = "Provide asset number.";
        public const string QuantiryPickedField = "Quantiry picked field.";
        public const string QuantityCannotZeroMessage = "The quantity cannot be zero.";
        public const string QuantityDecreasedMessage = "The quantity has been decreased.";
        public const string QuantityField = "Quantity field.";
        public const string QuantityIncreasedMessage = "The quantity has been increased.";
        public const string QuantityNotNegativeForBuyout = "The quantity of a buyout item cannot be negative.";
        public const string QuantityNotNegativeForInventoryItems = "The quantity of an inventory item cannot be negative.";
        public const string QuotationTitle = "Quotation";
        public const string Quote = "Quote";
        public const string RecallSavedEntry = "Recall Saved Entry";
        public const string ReceivingQtyEqualWarning = "Receiving quantity equal warning.";
        public const string ReceivingQtyGreaterWarning = "Receiving quantity greater warning.";
        public const string ReceivingQtyLessWarning = "Receiving quantity less warning.";
        public const string RecordConfirmation = "Do you want to record this document?";
        public const string RecordTag = "Record";
        /// <summary>
        /// The error and warning forms take the same single list: "INV1, INV2" ends the error with
        /// "in these documents: INV1, INV2", and the warning then asks whether to continue.
        /// </summary>
        public const string ReferenceUsedInDocumentsError = "The reference is already used in these documents: {0}";
        public const string ReferenceUsedInDocumentsWarning = "The reference is already used in these documents: {0}. Do you want to continue?";
        public const string RefreshGridMessageOnDate = "The grid will be refreshed for the new date.";
        public const string ReleaseExclusiveMode = "Do you want to release exclusive mode?";
        public const string RemoveAll = "Remove All";
        public const string RemoveAllcationConfirmation = "Remove allcation confirmation.";
        public const string RemoveComponentItem = "Remove component item: {0}.";
        public const string RemoveContainerConfirmation = "Remove container confirmation.";
        public const string RemoveDocumentMessage = "Do you want to remove the document?";
        public const string RemoveItem = "Remove item: {0}.";
        public const string RemoveShipmentConfirmation = "Remove shipment confirmation.";
        public const string RemoveStockPick = "Remove stock pick.";
        public const string RetrieveLocationCriteria = "Retrieve location criteria.";
        public const string RowQuantityBlankMessage = "The quantity on line {0} is blank.";
        public const string RunningScriptsMessage = "Running scripts.";
        public const string SCEnterBillingItem = "SC enter billing item.";
        public const string SCEnterCustomer = "SC enter customer.";
        public const string SCEnterInvoiceReference = "SC enter invoice reference.";
        public const string SCEnterName = "SC enter name.";
        public const string SCItemExists = "The item already exists.";
        public const string SCRComboDeliveryMethod = "Delivery Method";
        public const string SCRComboEmailBatches = "Email Batches";
        public const string SCRComboPrintBatches = "Print Batches";
        public const string SCRComboPrintEmailBoth = "Print and Email";
        public const string SCRInvoiceNotRead = "SCR invoice not read.";
        public const string SCRInvoiceNotesPrompt = "SCR invoice notes prompt.";
        public const string SCRInvoiceNotesTitle = "SCR invoice notes title.";
        public const string SCRInvoiceSettingError = "SCR invoice setting error.";
        public const string SCRItemNotFound = "SCR item not found.";
        public const string SCRemoveInactive = "SC remove inactive: {0}.";
        public const string SIECostPriceNegative = "The cost price on line {0} cannot be negative.";
        public const string SIECustNameNotFound = "Customer {0} was not found.";
        public const string SIEItemNotFound = "Item {0} was not found.";
        public const string SIEQuantityNegative = "The quantity on line {0} cannot be negative.";
        public const string SIETotalPriceNegative = "The total price on line {0} cannot be negative.";
        public const string SMSCustomerValidation = "SMS customer validation.";
        public const string SMSMarketingDateValidation = "SMS marketing date validation.";
        public const string SMSMessageValidation = "SMS message validation.";
        public const string SMSOptFieldsValidation = "SMS opt fields validation.";
        public const string SOEDIAlreadyExists = "SOEDI already exists.";
        public const string SOEDIConnectionFail = "The connection to the sales order EDI server failed.";
        public const string SOEDIConnectionSuccess = "SOEDI connection success.";
        public const string SOEDIFileNotFound = "SOEDI file not found.";
        public const string SOEDIFileSizeValidation = "SOEDI file size validation: {0}.";
        public const string SOEDIOverWriteFile = "The sales order EDI file already exists. Do you want to overwrite it?";
        public const string SaleNotadjusted = "The sale was not adjusted.";
        public const string SalesDocMultipleConvertMessage = "Sales document multiple convert: {0}, {1}.";
        public const string SalesDocsForSame = "The selected sales documents must be for the same {0}.";
        public const string SalesInvItemWindowTitle1 = "Sales inventory item window title 1.";
        public const string SalesInvItemWindowTitle2 = "Sales inventory item window title 2.";
        public const string SalesInvItemWindowTitle3 = "Sales inventory item window title 3.";
        /// <summary>
        /// The source number comes first and the result second: ("SO1", "SQ7") gives "Sales order
        /// SO1 was converted to sales quote SQ7."; SalesOrderConvertedToInvoce uses the same order.
        /// </summary>
        public const string SalesOrderConvertToSalesQuotes = "Sales order {0} was converted to sales quote {1}.";
        public const string SalesOrderConvertedToInvoce = "Sales order {0} was converted to invoice {1}.";
        /// <summary>
        /// "customer" gives "The quantity exceeds the sales order for this customer. Do you want to
        /// continue?"
        /// </summary>
        public const string SalesOrderExceeds = "The quantity exceeds the sales order for this {0}. Do you want to continue?";
        public const string SalesOrderLessQuantity = "The quantity is less than the sales order quantity for {0}.";
        /// <summary>
        /// (2, 5) gives "Converting sales order 2 of 5..."; SalesOrderProcessing takes a single
        /// value.
        /// </summary>
        public const string SalesOrderProcessConversion = "Converting sales order {0} of {1}...";
        public const string SalesOrderProcessing = "Processing sales order {0}...";
        public const string SalesPayInstallmentSales = "Installment Sales";
        public const string SalesPaySplitPayment = "Split Payment";
        public const string SalesPerson = "Sales Person";
        public const string SalesPersonAuthTitle = "Sales person auth title.";
        public const string SalesPersonInfo = "Sales person information.";
        /// <summary>
        /// Ends in " - " and has no placeholder, so a name is joined by concatenation: "Sales
        /// Person - " + name, with no extra spacing needed.
        /// </summary>
        public const string SalesPersonTitle = "Sales Person - ";
        public const string SalesQuoteGenerated = "Sales quote {0} was generated.";
        public const string SalesREOldTransactionMessage = "Sales RE old transaction.";
        public const string SalesREProcessInvMessage = "Sales RE process inventory.";
        public const string SalesTransTypeNotDetermined = "The sales transaction type could not be determined.";
        public const string SaveEntry = "Save Entry";
        public const string SegmentLenNotMatchMessage = "The segment length does not match.";
        public const string SegmentNoNotMatchMessage = "The number of segments does not match.";
        public const string SelectAll = "Select All";
        public const string SelectAvailableApprover = "Select available approver.";
        public const string SelectCancellationCodeMessage = "Select cancellation code.";
        public const string SelectCreditNote = "Please select a credit note.";
        public const string SelectDocumentLineMessage = "Select document line.";
        public const string SelectOneItem = "Please select one item.";
        public const string SelectRowWarning = "Please select a row.";
        public const string SelectSMSForSearch = "Select SMS for search.";
        public const string SelectServiceableItem = "Please select a serviceable item.";
        public const string SellQuantityDecreased = "The sell quantity has been decreased.";
        public const string SellQuantityIncreased = "The sell quantity has been increased.";
        public const string SellQuantitycannotbenegative = "The sell quantity cannot be negative.";
        public const string SerialNumberDuplicationMessage = "{0} {1} is duplicated on line {2}.";
        public const string SerialNumberNotAvailable = "{0} {1} is not available.";
        public const string SerialNumberRevNotExist = "Serial number rev not exist: {0}, {1}.";
        public const string SerialNumberTimeOfSaleMessage = "Serial number time of sale: {0}, {1}, {2}.";
        public const string SerialType = "Serial type.";
        public const string ServiceableItem = "Serviceable Item";
        public const string ServiceableItemTypeRequired = "Serviceable item type required.";
        public const string SessionDateChanged = "Session date changed.";
        public const string SetDocumentPrintedConfirmation = "Do you want to mark {0} as printed?";
        public const string ShipmentCubeMismatchConfirmation = "Shipment cube mismatch confirmation.";
        /// <summary>
        /// "item" gives "Single item".
        /// </summary>
        public const string Single = "Single {0}";
        public const string SmsDebtCustomerSelectionValidation = "SMS debt customer selection validation.";
        public const string SmsDebtMessageValidation = "SMS debt message validation.";
        public const string SplitPayment = "Split Payment";
        public const string StatusFailed = "Failed";
        public const string StatusMatched = "Matched";
        public const string StatusNA = "N/A";
        public const string StatusPassed = "Passed";
        public const string StockQuantityForBuyoutItems = "Stock quantities do not apply to buyout items.";
        public const string StockQuantityForInventoryItems = "Stock quantities are required for inventory items.";
        public const string StockQuantitycannotbezero = "Stock quantitycannotbezero.";
        public const string SuccessMessage = "Success";
        public const string SystemImportPrices = "System import prices: {0}, {1}, {2}.";
        public const string TemporaryLimit = "Temporary limit.";
        /// <summary>
        /// The tender type names are upper case. == and string.Equals without options compare
        /// ordinally, so "Cash" does not equal TenderTypeCash.
        /// </summary>
        public const string TenderTypeCash = "CASH";
        public const string TenderTypeConfigurationLabel = "Tender Type Configuration";
        public const string TenderTypeInstallmentSale = "INSTALLMENT SALE";
        public const string TenderTypeSplitPayment = "SPLIT PAYMENT";
        public const string ToLocationNotActive = "To location not active: {0}.";
        public const string TotalHeightNotZero = "Total height not zero.";
        public const string TotalLengthNotZero = "Total length not zero.";
        public const string TotalMassNotZero = "Total mass not zero.";
        public const string TotalQtyLessWarning = "The total quantity is less than required.";
        public const string TotalQtyMoreWarningMessage = "Total quantity more warning.";
        /// <summary>
        /// "Stock" gives "Total Stock Quantity".
        /// </summary>
        public const string TotalQuantityLabelText = "Total {0} Quantity";
        public const string TotalWidthNotZero = "Total width not zero.";
        public const string TransactionDateBeforeMessage = "The transaction date is before the current financial year.";
        public const string TransactionDateBeyondMessage = "The transaction date is after the current financial year.";
        /// <summary>
        /// TransactionRecord and TransactionRecordConfirmation hold the same text, so either shows
        /// the same question.
        /// </summary>
        public const string TransactionRecord = "Do you want to record this transaction?";
        public const string TransactionRecordConfirmation = "Do you want to record this transaction?";
        public const string TransactionRecordWithContinue = "Do you want to record this transaction and continue?";
        public const string TransferQuotationToSalesInvoice = "Transfer quotation to sales invoice.";
        public const string TransferQuotationToSalesOrder = "Transfer quotation to sales order.";
        public const string TransferQuotationToSalesQuotes = "Transfer quotation to sales quotes.";
        public const string UnableExclusiveMode = "Unable exclusive mode.";
        public const string UniqueBagSize = "Unique bag size.";
        public const string UnknownDeliveryMethod = "Unknown delivery method.";
        public const string UnknownDocMessage = "The document type is unknown.";
        public const string UnmatchedSalesImport = "Unmatched sales import.";
        public const string UnsavedComponents = "There are unsaved components. Do you want to continue?";
        public const string UpdateRecordsMessage = "Update records: {0}.";
        public const string UploadFileProgressStatus = "Upload file progress status.";
        public const string UseLPPOnPO = "Use LPP on purchase order.";
        public const string UsedQtyChangedMessage = "The used quantity has changed. Do you want to continue?";
        public static string UserName { get; set; } = string.Empty;
        public static Guid UserSessionID { get; set; } = Guid.Empty;
        public const string VATDetail = "VAT detail.";
        public const string VATNumberLeftBlank = "The VAT number has been left blank. Do you want to continue?";
        public static int VendorPageSize { get; set; } = 50;
        public const string VendorSelectedForPurchaseOrder = "Vendor selected for purchase order.";
        public const string VendorUpdationConfirmation = "Vendor updation confirmation: {0}, {1}, {2}.";
        public const string WInventoryRequisitionNumber = "Inventory Requisition";
        public const string WInvoiceJobNumber = "Invoice Job";
        public const string WProcessJobNumber = "Process Job";
        public const string WQuoteNumber = "Quote";
        /// <summary>
        /// Takes eight values: location, bin, on hand, available, allocated, ordered, reserved,
        /// picked. WarehouseInformation takes the first five in the same order. string.Format
        /// ignores extra arguments, so an eight-value call also fills WarehouseInformation.
        /// </summary>
        public const string WarehouseInfo = "Location: {0}  Bin: {1}  On Hand: {2}  Available: {3}  Allocated: {4}  Ordered: {5}  Reserved: {6}  Picked: {7}";
        public const string WarehouseInformation = "Location: {0}  Bin: {1}  On Hand: {2}  Available: {3}  Allocated: {4}";
        public const string WidthNotZero = "The width on line {0} cannot be zero.";
        public const string WorkshopTechnicianInfo = "Workshop technician information.";
        public const string WrongInternalAssetPrice = "Wrong internal asset price: {0}.";
        /// <summary>
        /// Like the other layout paths, each crm path has its own file name, so with "POS" this one
        /// ends in Layouts\CrmTaskListing_POS.xml and never shares a file with the other four.
        /// </summary>
        public static string crmTaskListingLayoutPath
        {
            get { return Path.Combine(LayoutFolder, "CrmTaskListing_{0}.xml"); }
        }

        public static string crmUserAllActionLayoutPath
        {
            get { return Path.Combine(LayoutFolder, "CrmUserAllAction_{0}.xml"); }
        }

        public static string crmUserAllActivityLayoutPath
        {
            get { return Path.Combine(LayoutFolder, "CrmUserAllActivity_{0}.xml"); }
        }

        public static string crmUserMyActionLayoutPath
        {
            get { return Path.Combine(LayoutFolder, "CrmUserMyAction_{0}.xml"); }
        }

        public static string crmUserMyActivityLayoutPath
        {
            get { return Path.Combine(LayoutFolder, "CrmUserMyActivity_{0}.xml"); }
        }

        /// <summary>
        /// Four inventory balance titles; the periodic ones are the same texts with "Periodic" in
        /// front.
        /// </summary>
        public const string invBal = "Inventory Balance";
        public const string invBalOnHand = "Inventory Balance On Hand";
        public const string invBalOnHandPeriodic = "Periodic Inventory Balance On Hand";
        public const string invBalPeriodic = "Periodic Inventory Balance";
        /// <summary>
        /// Each lock object is readonly, so its instance never changes. A lock on one excludes only
        /// code locking that same object, so work under objSyncLock can run alongside work under
        /// objReceiptsLock.
        /// </summary>
        public static readonly object objReceiptsLock = new object();
        public static readonly object objSyncCustomerDataLock = new object();
        public static readonly object objSyncCustomerTransDtDataLock = new object();
        public static readonly object objSyncLock = new object();
        public static readonly object objSyncOrderAndQuoteLock = new object();
    }
}
