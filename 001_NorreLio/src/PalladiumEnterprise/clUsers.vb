' Loads users, their permission flags, their defaults and their per-user document numbers into a
' collection of cUser objects, and does all of it inside the clUsers constructor. The constructor
' opens the connection shared through mSystemVariables when it is not already open. It runs one
' joined query over tblUsers and tblUsersDocs and turns each result row into one cUser, copying
' named columns to properties one statement at a time. Each finished cUser is marked through
' m_IsInDatabase and appended to the CollectionBase inner list, and the Finally closes the
' connection whether the load succeeds or throws. System.Data.SqlClient supplies the SqlCommand
' and SqlDataReader used for the query.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Class clUsers
   Inherits CollectionBase
   ''' <summary>
   ''' Builds the collection from the database at construction, with no separate load call. Each new
   ''' instance is a fresh read of every user, and changes made elsewhere since then are not seen by
   ''' an older instance.
   ''' </summary>
   Public Sub New()
      ' The LEFT OUTER JOIN keeps every user, including those with no tblUsersDocs row, and gives
      ' them NULL in every document-number column. Nothing here groups or removes duplicates. A
      ' user name matched by two tblUsersDocs rows therefore gives two entries in the collection,
      ' one per joined row. There is no ORDER BY, so entries come in whatever order the server
      ' returns rows.
      Dim cmd As New SqlCommand("SELECT tblUsers.*, tblUsersDocs.* FROM tblUsers LEFT OUTER JOIN tblUsersDocs ON tblUsers.strUserName = tblUsersDocs.strUserName", mSystemVariables.cn)

      ' Any failure leaves the constructor by exception, so the caller never receives a partly
      ' filled collection. That includes opening the connection, running the query, a column name
      ' the result does not contain, or a value that cannot be cast.
      Try
         ' The connection is shared through mSystemVariables and is opened here only when it is
         ' not already open. The Finally block closes it in every case. A caller that had the
         ' connection open before constructing this collection finds it closed afterwards and must
         ' reopen it.
         If mSystemVariables.cn.State <> ConnectionState.Open Then
            ' If Open itself throws, no row has been read and the Catch passes the exception on.
            ' The Finally still runs and closes the connection when its state is anything other
            ' than Closed, so a failed open is cleaned up by the same path as a failed read.
            mSystemVariables.cn.Open()
         End If

         ' The reader must be finished before the Finally block closes the connection. The Using
         ' block also disposes it when a read or a cast throws partway through a row.
         Using rdr As SqlDataReader = cmd.ExecuteReader
            ' Read returns False at once when the query gives no rows, so an empty tblUsers
            ' produces an empty collection and no error. Each True moves the reader to the next
            ' joined row. Every rdr.Item lookup below refers only to that current row, and values
            ' from an earlier row cannot be reached once Read has moved on.
            Do While rdr.Read
               ' One new cUser per joined row. A NULL column leaves the matching property at
               ' whatever value cUser starts with. Only the sales person, the two departments and
               ' the two flags further down give NULL an explicit value.
               Dim obj As New cUser
               ' strUserName exists in both joined tables. Reading a column by name returns the
               ' first column with that name, which is the tblUsers one because tblUsers.* comes
               ' first in the select list. That keeps the user name filled for users with no
               ' tblUsersDocs row, where the joined copy is NULL. Swapping the two halves of the
               ' select list would change which copy every shared column name reads.
               If Not IsDBNull(rdr.Item("strUserName")) Then obj.UserName = CType(rdr.Item("strUserName"), String)
               ' Name, cell number and e-mail are copied as text with no trimming, length check or
               ' format check. An empty string stored in the table is not NULL, so it is copied
               ' and replaces the starting value. A NULL here does not stop the remaining columns
               ' of the same row from being read.
               If Not IsDBNull(rdr.Item("strName")) Then obj.Name = CType(rdr.Item("strName"), String)
               If Not IsDBNull(rdr.Item("strCellNumber")) Then obj.CellNumber = CType(rdr.Item("strCellNumber"), String)
               If Not IsDBNull(rdr.Item("strEmail")) Then obj.Email = CType(rdr.Item("strEmail"), String)
               ' The stored password value goes to SetPasswordHashed exactly as read. Nothing in
               ' this method transforms or checks it.
               If Not IsDBNull(rdr.Item("strPassword")) Then obj.SetPasswordHashed = CType(rdr.Item("strPassword"), String)
               ' CType on the boxed column value goes through the Visual Basic runtime conversion.
               ' A bit column gives True or False directly, and a numeric column would give False
               ' for zero and True for any other value.
               If Not IsDBNull(rdr.Item("blnIsAdmin")) Then obj.IsAdmin = CType(rdr.Item("blnIsAdmin"), Boolean)
               ' Lock-out and must-change are only loaded here. This method does not act on them.
               If Not IsDBNull(rdr.Item("blnIsLockedOut")) Then obj.IsLockedOut = CType(rdr.Item("blnIsLockedOut"), Boolean)
               ' If one of these columns held text instead of a bit, CType would parse it through
               ' the Visual Basic conversion: "True" gives True and "1" gives True, while text
               ' such as "yes" throws InvalidCastException and ends the whole load.
               If Not IsDBNull(rdr.Item("blnMustChange")) Then obj.IsMustChange = CType(rdr.Item("blnMustChange"), Boolean)

               ' Every column is looked up by name. A name absent from both tables throws
               ' IndexOutOfRangeException and aborts the whole load, so each column named below
               ' must exist in the database the program connects to. Adding a column to the table
               ' without a line here leaves the matching property at its starting value for every
               ' user.
               If Not IsDBNull(rdr.Item("blnCompany")) Then obj.CompanySetup = CType(rdr.Item("blnCompany"), Boolean)
               ' The blnCoFileHandle column fills the CoFileHandling property. The two names
               ' differ in more than the prefix, so a search for one will not turn up the other.
               If Not IsDBNull(rdr.Item("blnCoFileHandle")) Then obj.CoFileHandling = CType(rdr.Item("blnCoFileHandle"), Boolean)

               ' GLAccounts, APVendors and APPayments here, and ARCustomers and ARReceipts below,
               ' take their values from columns named after the ledger area rather than after the
               ' property, such as blnGL for GLAccounts and blnPayables for APVendors.
               If Not IsDBNull(rdr.Item("blnGL")) Then obj.GLAccounts = CType(rdr.Item("blnGL"), Boolean)
               If Not IsDBNull(rdr.Item("blnPayables")) Then obj.APVendors = CType(rdr.Item("blnPayables"), Boolean)
               If Not IsDBNull(rdr.Item("blnPayPayments")) Then obj.APPayments = CType(rdr.Item("blnPayPayments"), Boolean)

               ' The reversal right for receipts is a separate column, blnRecReceiptsReversal,
               ' read much further down into ARReceiptsReversal. Nothing here links it to
               ' ARReceipts.
               If Not IsDBNull(rdr.Item("blnReceivables")) Then obj.ARCustomers = CType(rdr.Item("blnReceivables"), Boolean)
               If Not IsDBNull(rdr.Item("blnRecReceipts")) Then obj.ARReceipts = CType(rdr.Item("blnRecReceipts"), Boolean)


               ' blnInventory fills InvItems. The other inventory rights read nearby and later,
               ' such as adjustments, counts and the PDT count, come from their own columns and do
               ' not depend on this one.
               If Not IsDBNull(rdr.Item("blnInventory")) Then obj.InvItems = CType(rdr.Item("blnInventory"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvAdjust")) Then obj.InvAdjustments = CType(rdr.Item("blnInvAdjust"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvCount")) Then obj.InvCount = CType(rdr.Item("blnInvCount"), Boolean)

               ' The other SMS rights (reminders, marketing, collection, credits, bulk sending and
               ' the SMS report flags) are separate columns read further down. Setting blnSMS to
               ' False in the table does not turn those off in the loaded cUser.
               If Not IsDBNull(rdr.Item("blnSMS")) Then obj.SMSMessages = CType(rdr.Item("blnSMS"), Boolean)

               ' From here on, each flag is copied from its column independently. No flag here
               ' depends on or overrides another, so the order of these lines has no effect except
               ' where the same property is assigned twice.
               If Not IsDBNull(rdr.Item("blnBusMgr")) Then obj.BusManager = CType(rdr.Item("blnBusMgr"), Boolean)
               ' The cashier right comes from blnPOSCash and the drop right from blnPOSDrop,
               ' further down. A user may therefore load as a cashier without drawer access, or
               ' the reverse.
               If Not IsDBNull(rdr.Item("blnPOS")) Then obj.POSDrawers = CType(rdr.Item("blnPOS"), Boolean)
               ' The column and property names differ here, so a search for blnProjects will not
               ' find Centers, or the reverse.
               If Not IsDBNull(rdr.Item("blnProjects")) Then obj.Centers = CType(rdr.Item("blnProjects"), Boolean)

               ' Read as DateTime. A NULL leaves LastLogon at cUser's starting value, so callers
               ' cannot tell a NULL apart from that value after loading.
               If Not IsDBNull(rdr.Item("dteLastLogin")) Then obj.LastLogon = CType(rdr.Item("dteLastLogin"), DateTime)

               ' Cashbook is loaded separately from the cash book report flag GLLRTranCashBook,
               ' which is read much later from its own column.
               If Not IsDBNull(rdr.Item("blnCashBook")) Then obj.Cashbook = CType(rdr.Item("blnCashBook"), Boolean)
               ' blnReminders, blnMarketing and blnCollection fill SMSReminders, SMSMarketing and
               ' SMSCollection. The columns lack the SMS prefix, so listing the table's SMS
               ' columns will not show these three.
               If Not IsDBNull(rdr.Item("blnReminders")) Then obj.SMSReminders = CType(rdr.Item("blnReminders"), Boolean)
               If Not IsDBNull(rdr.Item("blnMarketing")) Then obj.SMSMarketing = CType(rdr.Item("blnMarketing"), Boolean)
               If Not IsDBNull(rdr.Item("blnCollection")) Then obj.SMSCollection = CType(rdr.Item("blnCollection"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSCash")) Then obj.POSCashier = CType(rdr.Item("blnPOSCash"), Boolean)

               ' Being company administrator is loaded as a separate flag from IsAdmin above. This
               ' method does not derive one from the other.
               If Not IsDBNull(rdr.Item("blnCoAdmin")) Then obj.CompanyAdmin = CType(rdr.Item("blnCoAdmin"), Boolean)
               ' blnMainSum fills MainSummary and blnAcctSets fills GLAcctSets. The account sets
               ' list report is a different column, blnGLLRListsAccountSets, read with the GLLR
               ' family, so the maintenance right and the report right load independently.
               If Not IsDBNull(rdr.Item("blnMainSum")) Then obj.MainSummary = CType(rdr.Item("blnMainSum"), Boolean)
               If Not IsDBNull(rdr.Item("blnAcctSets")) Then obj.GLAcctSets = CType(rdr.Item("blnAcctSets"), Boolean)



               ' blnJournal fills GLJourEnt and blnBankRecon fills GLRecon. The property names
               ' shorten or change the column names, so renaming either side means editing the
               ' pairing here by hand.
               If Not IsDBNull(rdr.Item("blnJournal")) Then obj.GLJourEnt = CType(rdr.Item("blnJournal"), Boolean)
               If Not IsDBNull(rdr.Item("blnBankTrans")) Then obj.GLBankTrans = CType(rdr.Item("blnBankTrans"), Boolean)
               If Not IsDBNull(rdr.Item("blnBankRecon")) Then obj.GLRecon = CType(rdr.Item("blnBankRecon"), Boolean)


               ' blnAPPurch fills APPurchaseInvoices and blnAPTax fills APPayTaxes.
               ' APPurchaseOrders, APPurchaseRequisitions and APPurchaseBulkRFQ come later from
               ' blnAPOrders, blnAPReq and blnAPBulkRFQ, in the same pattern of short column names
               ' and long property names.
               If Not IsDBNull(rdr.Item("blnAPPurch")) Then obj.APPurchaseInvoices = CType(rdr.Item("blnAPPurch"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPTax")) Then obj.APPayTaxes = CType(rdr.Item("blnAPTax"), Boolean)

               ' Credit control, sales invoices and batches load from three separate columns. The
               ' flags that block sales invoices or orders on credit grounds are read further down
               ' from blnARCreditBlockSI and blnARCreditBlockSO, not from blnARCredit.
               If Not IsDBNull(rdr.Item("blnARCredit")) Then obj.ARCreditControl = CType(rdr.Item("blnARCredit"), Boolean)
               If Not IsDBNull(rdr.Item("blnARSales")) Then obj.ARSalesInvoices = CType(rdr.Item("blnARSales"), Boolean)
               If Not IsDBNull(rdr.Item("blnARBatch")) Then obj.ARBatches = CType(rdr.Item("blnARBatch"), Boolean)

               ' Each inventory setup right in this group comes from its own column with an
               ' abbreviated name, for example blnInvLoc for InvLocations and blnInvAssbly for
               ' InvAssembly.
               If Not IsDBNull(rdr.Item("blnInvPricelists")) Then obj.InvPricelists = CType(rdr.Item("blnInvPricelists"), Boolean)
               ' InvLocations is a yes or no right. The user's default location text is the
               ' separate strLocName column, loaded into DefaultInvLocation.
               If Not IsDBNull(rdr.Item("blnInvLoc")) Then obj.InvLocations = CType(rdr.Item("blnInvLoc"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvCats")) Then obj.InvCategories = CType(rdr.Item("blnInvCats"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvAssbly")) Then obj.InvAssembly = CType(rdr.Item("blnInvAssbly"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvTrans")) Then obj.InvTransfer = CType(rdr.Item("blnInvTrans"), Boolean)


               If Not IsDBNull(rdr.Item("blnSMSCredits")) Then obj.SMSCredits = CType(rdr.Item("blnSMSCredits"), Boolean)

               If Not IsDBNull(rdr.Item("blnPOSDrop")) Then obj.POSDrop = CType(rdr.Item("blnPOSDrop"), Boolean)


               ' Here the column puts Bulk before SMS while the property puts SMS first.
               If Not IsDBNull(rdr.Item("blnBulkSMS")) Then obj.SMSBulk = CType(rdr.Item("blnBulkSMS"), Boolean)
               ' The column and property names differ here, so a search for blnGLExpense will not
               ' find GLJournalCodes.
               If Not IsDBNull(rdr.Item("blnGLExpense")) Then obj.GLJournalCodes = CType(rdr.Item("blnGLExpense"), Boolean)

               ' blnDeposits fills GLDepositSlips, although the column carries no GL prefix.
               If Not IsDBNull(rdr.Item("blnDeposits")) Then obj.GLDepositSlips = CType(rdr.Item("blnDeposits"), Boolean)

               ' InvCountPDT is a right separate from InvCount, which is read from blnInvCount
               ' above. Loading one does not set the other.
               If Not IsDBNull(rdr.Item("blnInvPDT")) Then obj.InvCountPDT = CType(rdr.Item("blnInvPDT"), Boolean)

               ' blnARPersons fills ARSalesPersons, the right over sales persons. It is unrelated
               ' to ARDefaultSalesPerson, which is text taken from strSalesName near the end of
               ' the row.
               If Not IsDBNull(rdr.Item("blnARPersons")) Then obj.ARSalesPersons = CType(rdr.Item("blnARPersons"), Boolean)

               ' APBatches, APBrowser and ARBrowser each come from the column of the same name
               ' with the bln prefix. InvBrowser and WSBrowser are read elsewhere from their own
               ' columns.
               If Not IsDBNull(rdr.Item("blnAPBatch")) Then obj.APBatches = CType(rdr.Item("blnAPBatch"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPBrowser")) Then obj.APBrowser = CType(rdr.Item("blnAPBrowser"), Boolean)
               If Not IsDBNull(rdr.Item("blnARBrowser")) Then obj.ARBrowser = CType(rdr.Item("blnARBrowser"), Boolean)

               If Not IsDBNull(rdr.Item("blnTemplates")) Then obj.Templates = CType(rdr.Item("blnTemplates"), Boolean)

               If Not IsDBNull(rdr.Item("blnAREmail")) Then obj.AREmail = CType(rdr.Item("blnAREmail"), Boolean)

               ' The column carries the WH prefix but the property carries AP. The matching remove
               ' flag further down follows the same pairing.
               If Not IsDBNull(rdr.Item("blnWHRec")) Then obj.APReceiving = CType(rdr.Item("blnWHRec"), Boolean)
               ' blnWHBatch fills WHPrintPickTickets, so the batch column controls printing of
               ' pick tickets rather than a property named for batches. WHStockPick further down
               ' is yet another column, blnWHStPick.
               If Not IsDBNull(rdr.Item("blnWHPick")) Then obj.WHPickTickets = CType(rdr.Item("blnWHPick"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHBatch")) Then obj.WHPrintPickTickets = CType(rdr.Item("blnWHBatch"), Boolean)

               If Not IsDBNull(rdr.Item("blnFiles")) Then obj.Files = CType(rdr.Item("blnFiles"), Boolean)

               ' The default inventory location is kept as the stored location name text, not as a
               ' key. A NULL leaves the property at its starting value.
               If Not IsDBNull(rdr.Item("strLocName")) Then obj.DefaultInvLocation = CType(rdr.Item("strLocName"), String)

               ' blnCycle and blnInterest fill ARCycle and ARInterest, although the columns have
               ' no AR prefix.
               If Not IsDBNull(rdr.Item("blnCycle")) Then obj.ARCycle = CType(rdr.Item("blnCycle"), Boolean)
               If Not IsDBNull(rdr.Item("blnInterest")) Then obj.ARInterest = CType(rdr.Item("blnInterest"), Boolean)

               ' Purchase orders and requisitions each have a remove right, blnAPOrdersRemove and
               ' blnAPReqRemove, read much later into APPurchaseOrdersRemove and
               ' APPurchaseRequisitionsRemove. The pairs are not checked against each other, so a
               ' remove right can load True while its base right is False.
               If Not IsDBNull(rdr.Item("blnAPOrders")) Then obj.APPurchaseOrders = CType(rdr.Item("blnAPOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPReq")) Then obj.APPurchaseRequisitions = CType(rdr.Item("blnAPReq"), Boolean)

               ' Sales orders and quotes follow the same split. blnAROrdersRemove and
               ' blnARQuotesRemove are read later, and the adjustment rights come from
               ' blnARSOAdjAllowed and blnARSQAdjAllowed, all as independent columns.
               If Not IsDBNull(rdr.Item("blnAROrders")) Then obj.ARSalesOrders = CType(rdr.Item("blnAROrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnARQuotes")) Then obj.ARSalesQuotes = CType(rdr.Item("blnARQuotes"), Boolean)

               ' blnARQuSys fills ARSalesQuSystem. Its remove right is blnARQuSysRemove, and the
               ' matching document number comes from strQuSysNumber in tblUsersDocs.
               If Not IsDBNull(rdr.Item("blnARQuSys")) Then obj.ARSalesQuSystem = CType(rdr.Item("blnARQuSys"), Boolean)

               ' blnWHStPick fills WHStockPick. Its remove right is read later from
               ' blnWHStPickRemove into WHStockPickRemove.
               If Not IsDBNull(rdr.Item("blnWHStPick")) Then obj.WHStockPick = CType(rdr.Item("blnWHStPick"), Boolean)

               If Not IsDBNull(rdr.Item("blnInvBrowser")) Then obj.InvBrowser = CType(rdr.Item("blnInvBrowser"), Boolean)

               ' The warehouse shipment rights use abbreviated columns: blnWHShp for WHShipments,
               ' blnWHPrPack for WHPrintPackSlips, blnWHCont for WHContainers, blnWHMani for
               ' WHPrintManifests and blnWHShBrow for WHShipmentBrowser. Shipments and containers
               ' also have remove rights, read later.
               If Not IsDBNull(rdr.Item("blnWHShp")) Then obj.WHShipments = CType(rdr.Item("blnWHShp"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHPrPack")) Then obj.WHPrintPackSlips = CType(rdr.Item("blnWHPrPack"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHCont")) Then obj.WHContainers = CType(rdr.Item("blnWHCont"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHMani")) Then obj.WHPrintManifests = CType(rdr.Item("blnWHMani"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHShBrow")) Then obj.WHShipmentBrowser = CType(rdr.Item("blnWHShBrow"), Boolean)

               If Not IsDBNull(rdr.Item("blnJobCost")) Then obj.JobCost = CType(rdr.Item("blnJobCost"), Boolean)

               ' blnDept fills GLDepartments, a yes or no right. It is distinct from intARDept and
               ' intAPDept, which hold department numbers and are turned into text near the end of
               ' the row.
               If Not IsDBNull(rdr.Item("blnDept")) Then obj.GLDepartments = CType(rdr.Item("blnDept"), Boolean)
               If Not IsDBNull(rdr.Item("blnSubLedger")) Then obj.SubLedger = CType(rdr.Item("blnSubLedger"), Boolean)

               ' blnCLetters fills ARCollectionLetters, blnTop20 fills Top20Items, blnTransTab
               ' fills TransactionTabs and blnRecPayJournal fills GLRecPayJournal. Each property
               ' name spells out what the column abbreviates.
               If Not IsDBNull(rdr.Item("blnCLetters")) Then obj.ARCollectionLetters = CType(rdr.Item("blnCLetters"), Boolean)
               If Not IsDBNull(rdr.Item("blnTop20")) Then obj.Top20Items = CType(rdr.Item("blnTop20"), Boolean)
               If Not IsDBNull(rdr.Item("blnTransTab")) Then obj.TransactionTabs = CType(rdr.Item("blnTransTab"), Boolean)
               If Not IsDBNull(rdr.Item("blnRecPayJournal")) Then obj.GLRecPayJournal = CType(rdr.Item("blnRecPayJournal"), Boolean)

               If Not IsDBNull(rdr.Item("blnARCats")) Then obj.ARCategories = CType(rdr.Item("blnARCats"), Boolean)

               If Not IsDBNull(rdr.Item("blnInvDiscMatrix")) Then obj.InvDiscMatrix = CType(rdr.Item("blnInvDiscMatrix"), Boolean)

               ' The AR block flags for descriptions, units and discounts have AP counterparts
               ' just below. Each side also has a tax variant, blnARBlockTax and blnAPBlockTax,
               ' read much further down, and the MF side has blnMFBlockDesc. None of these are
               ' combined here.
               If Not IsDBNull(rdr.Item("blnARBlockDesc")) Then obj.ARBlockDescriptions = CType(rdr.Item("blnARBlockDesc"), Boolean)
               If Not IsDBNull(rdr.Item("blnARBlockUnit")) Then obj.ARBlockUnits = CType(rdr.Item("blnARBlockUnit"), Boolean)
               If Not IsDBNull(rdr.Item("blnARBlockDiscount")) Then obj.ARBlockDiscounts = CType(rdr.Item("blnARBlockDiscount"), Boolean)

               If Not IsDBNull(rdr.Item("blnAPBlockDesc")) Then obj.APBlockDescriptions = CType(rdr.Item("blnAPBlockDesc"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPBlockUnit")) Then obj.APBlockUnits = CType(rdr.Item("blnAPBlockUnit"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPBlockDiscount")) Then obj.APBlockDiscounts = CType(rdr.Item("blnAPBlockDiscount"), Boolean)

               ' The rights for drivers, vehicles and routes come from three columns. The delivery
               ' method right, blnWHDelMethod, is read later and is not tied to these.
               If Not IsDBNull(rdr.Item("blnWHDelDriver")) Then obj.WHDelDriver = CType(rdr.Item("blnWHDelDriver"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHDelVehicle")) Then obj.WHDelVehicle = CType(rdr.Item("blnWHDelVehicle"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHDelRoute")) Then obj.WHDelRoute = CType(rdr.Item("blnWHDelRoute"), Boolean)

               ' blnARCreditRequests fills ARSalesCreditRequests. Its remove right comes from
               ' blnARCreditRequestsRemove and its adjustment right from blnARCRAdjAllowed, and
               ' the credit request number from strCRNumber.
               If Not IsDBNull(rdr.Item("blnARCreditRequests")) Then obj.ARSalesCreditRequests = CType(rdr.Item("blnARCreditRequests"), Boolean)

               ' BITab is read on its own. The cube and view rights below each have separate add,
               ' edit and delete columns, so a user can load with the right to delete a cube but
               ' not to add one, or not to see the BI tab at all.
               If Not IsDBNull(rdr.Item("blnBITab")) Then obj.BITab = CType(rdr.Item("blnBITab"), Boolean)

               If Not IsDBNull(rdr.Item("blnBICubeAdd")) Then obj.BICubeAdd = CType(rdr.Item("blnBICubeAdd"), Boolean)
               If Not IsDBNull(rdr.Item("blnBICubeEdit")) Then obj.BICubeEdit = CType(rdr.Item("blnBICubeEdit"), Boolean)
               If Not IsDBNull(rdr.Item("blnBICubeDelete")) Then obj.BICubeDelete = CType(rdr.Item("blnBICubeDelete"), Boolean)

               If Not IsDBNull(rdr.Item("blnBIViewAdd")) Then obj.BIViewAdd = CType(rdr.Item("blnBIViewAdd"), Boolean)
               If Not IsDBNull(rdr.Item("blnBIViewEdit")) Then obj.BIViewEdit = CType(rdr.Item("blnBIViewEdit"), Boolean)
               If Not IsDBNull(rdr.Item("blnBIViewDelete")) Then obj.BIViewDelete = CType(rdr.Item("blnBIViewDelete"), Boolean)

               If Not IsDBNull(rdr.Item("blnARSendPricelists")) Then obj.ARSendPricelists = CType(rdr.Item("blnARSendPricelists"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvNumConv")) Then obj.InvNumConv = CType(rdr.Item("blnInvNumConv"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvSerialTypes")) Then obj.InvSerialTypes = CType(rdr.Item("blnInvSerialTypes"), Boolean)

               ' The change, adjustment and approval rights in this group each come from the
               ' column of the same name with the bln prefix. A column added to tblUsers in that
               ' pattern needs only one matching line here to be loaded.
               If Not IsDBNull(rdr.Item("blnAPCats")) Then obj.APCategories = CType(rdr.Item("blnAPCats"), Boolean)
               If Not IsDBNull(rdr.Item("blnARPrintPreview")) Then obj.ARPrintPreview = CType(rdr.Item("blnARPrintPreview"), Boolean)
               If Not IsDBNull(rdr.Item("blnARCNChangesAllowed")) Then obj.ARCNChangesAllowed = CType(rdr.Item("blnARCNChangesAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnARPriceChangeAllowed")) Then obj.ARPriceChangeAllowed = CType(rdr.Item("blnARPriceChangeAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPDNChangesAllowed")) Then obj.APDNChangesAllowed = CType(rdr.Item("blnAPDNChangesAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnARInvoiceAdjAllowed")) Then obj.ARInvoiceAdjAllowed = CType(rdr.Item("blnARInvoiceAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnARAllowCreditNotesAndRequestItems")) Then obj.ARAllowCreditNotesAndRequestItems = CType(rdr.Item("blnARAllowCreditNotesAndRequestItems"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPaymentApprovals")) Then obj.APPaymentApprovals = CType(rdr.Item("blnAPPaymentApprovals"), Boolean)


               ' blnInvBarcode fills InvBarcodeLoader and blnInvItemCostUpdater fills
               ' InvCostUpdater. The other two in the group keep the column name after the prefix.
               If Not IsDBNull(rdr.Item("blnInvForecasting")) Then obj.InvForecasting = CType(rdr.Item("blnInvForecasting"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvBarcode")) Then obj.InvBarcodeLoader = CType(rdr.Item("blnInvBarcode"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvItemCostUpdater")) Then obj.InvCostUpdater = CType(rdr.Item("blnInvItemCostUpdater"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvItemRenaming")) Then obj.InvItemRenaming = CType(rdr.Item("blnInvItemRenaming"), Boolean)

               If Not IsDBNull(rdr.Item("blnAPECOMSettings")) Then obj.APECOMSettings = CType(rdr.Item("blnAPECOMSettings"), Boolean)
               ' Showing stats on documents is loaded per side. APShowStatsOnDocs and
               ' ARShowStatsOnDocs come from two columns, and neither is derived from the other.
               If Not IsDBNull(rdr.Item("blnAPShowStatsOnDocs")) Then obj.APShowStatsOnDocs = CType(rdr.Item("blnAPShowStatsOnDocs"), Boolean)
               If Not IsDBNull(rdr.Item("blnARShowStatsOnDocs")) Then obj.ARShowStatsOnDocs = CType(rdr.Item("blnARShowStatsOnDocs"), Boolean)

               If Not IsDBNull(rdr.Item("blnGLOpenItemAlloc")) Then obj.GLOpenItemAlloc = CType(rdr.Item("blnGLOpenItemAlloc"), Boolean)

               ' GLLR is the parent of the report flags that follow. Its sub-groups Fin, Tran,
               ' Budgets, Dept and Lists each have their own flag as well as one flag per report.
               ' GLLRTranCashBook and the GLLRContracts flags are read far below, so the family is
               ' not loaded in one place.
               If Not IsDBNull(rdr.Item("blnGLLR")) Then obj.GLLR = CType(rdr.Item("blnGLLR"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFin")) Then obj.GLLRFin = CType(rdr.Item("blnGLLRFin"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinBalSheetStd")) Then obj.GLLRFinBalSheetStd = CType(rdr.Item("blnGLLRFinBalSheetStd"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinBalSheetComp")) Then obj.GLLRFinBalSheetComp = CType(rdr.Item("blnGLLRFinBalSheetComp"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinIncomeStd")) Then obj.GLLRFinIncomeStd = CType(rdr.Item("blnGLLRFinIncomeStd"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinIncomeComp")) Then obj.GLLRFinIncomeComp = CType(rdr.Item("blnGLLRFinIncomeComp"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinIncomeMulti")) Then obj.GLLRFinIncomeMulti = CType(rdr.Item("blnGLLRFinIncomeMulti"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinIncomeGP")) Then obj.GLLRFinIncomeGP = CType(rdr.Item("blnGLLRFinIncomeGP"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinIncomeMini")) Then obj.GLLRFinIncomeMini = CType(rdr.Item("blnGLLRFinIncomeMini"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinTrialBal")) Then obj.GLLRFinTrialBal = CType(rdr.Item("blnGLLRFinTrialBal"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinPerMovement")) Then obj.GLLRFinPerMovement = CType(rdr.Item("blnGLLRFinPerMovement"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRFinMultiCompany")) Then obj.GLLRFinMultiCompany = CType(rdr.Item("blnGLLRFinMultiCompany"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRTran")) Then obj.GLLRTran = CType(rdr.Item("blnGLLRTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRTranLedger")) Then obj.GLLRTranLedger = CType(rdr.Item("blnGLLRTranLedger"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRTranEntryType")) Then obj.GLLRTranEntryType = CType(rdr.Item("blnGLLRTranEntryType"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRTranTax")) Then obj.GLLRTranTax = CType(rdr.Item("blnGLLRTranTax"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRTranDocTran")) Then obj.GLLRTranDocTran = CType(rdr.Item("blnGLLRTranDocTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRBudgets")) Then obj.GLLRBudgets = CType(rdr.Item("blnGLLRBudgets"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRBudgetsAmounts")) Then obj.GLLRBudgetsAmounts = CType(rdr.Item("blnGLLRBudgetsAmounts"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRBudgetsCompIncome")) Then obj.GLLRBudgetsCompIncome = CType(rdr.Item("blnGLLRBudgetsCompIncome"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRBudgetsCompIncomeF")) Then obj.GLLRBudgetsCompIncomeF = CType(rdr.Item("blnGLLRBudgetsCompIncomeF"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRBudgetsCompBalSheet")) Then obj.GLLRBudgetsCompBalSheet = CType(rdr.Item("blnGLLRBudgetsCompBalSheet"), Boolean)
               ' The department report flags under GLLRDept are separate from the GLDepartments
               ' right and from the AR and AP default departments.
               If Not IsDBNull(rdr.Item("blnGLLRDept")) Then obj.GLLRDept = CType(rdr.Item("blnGLLRDept"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRDeptBalSheetStd")) Then obj.GLLRDeptBalSheetStd = CType(rdr.Item("blnGLLRDeptBalSheetStd"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRDeptIncomeStd")) Then obj.GLLRDeptIncomeStd = CType(rdr.Item("blnGLLRDeptIncomeStd"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRDeptIncomeComp")) Then obj.GLLRDeptIncomeComp = CType(rdr.Item("blnGLLRDeptIncomeComp"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRDeptTrialBal")) Then obj.GLLRDeptTrialBal = CType(rdr.Item("blnGLLRDeptTrialBal"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRDeptLedger")) Then obj.GLLRDeptLedger = CType(rdr.Item("blnGLLRDeptLedger"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRDeptBudgetAmounts")) Then obj.GLLRDeptBudgetAmounts = CType(rdr.Item("blnGLLRDeptBudgetAmounts"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRDeptCompIncome")) Then obj.GLLRDeptCompIncome = CType(rdr.Item("blnGLLRDeptCompIncome"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRLists")) Then obj.GLLRLists = CType(rdr.Item("blnGLLRLists"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRListsAccounts")) Then obj.GLLRListsAccounts = CType(rdr.Item("blnGLLRListsAccounts"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRListsAccountSets")) Then obj.GLLRListsAccountSets = CType(rdr.Item("blnGLLRListsAccountSets"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRListsJournalCodes")) Then obj.GLLRListsJournalCodes = CType(rdr.Item("blnGLLRListsJournalCodes"), Boolean)
               ' The GLLR and GLCR families are loaded flag by flag. A parent flag and its
               ' children are read independently, so a child can be True while its parent is
               ' False.
               If Not IsDBNull(rdr.Item("blnGLCR")) Then obj.GLCR = CType(rdr.Item("blnGLCR"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRFin")) Then obj.GLCRFin = CType(rdr.Item("blnGLCRFin"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRFinIncome")) Then obj.GLCRFinIncome = CType(rdr.Item("blnGLCRFinIncome"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRFinIncomeMulti")) Then obj.GLCRFinIncomeMulti = CType(rdr.Item("blnGLCRFinIncomeMulti"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRTran")) Then obj.GLCRTran = CType(rdr.Item("blnGLCRTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRTranAlloc")) Then obj.GLCRTranAlloc = CType(rdr.Item("blnGLCRTranAlloc"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRTranAllocMissing")) Then obj.GLCRTranAllocMissing = CType(rdr.Item("blnGLCRTranAllocMissing"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRBudget")) Then obj.GLCRBudget = CType(rdr.Item("blnGLCRBudget"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRBudgetCompBudget")) Then obj.GLCRBudgetCompBudget = CType(rdr.Item("blnGLCRBudgetCompBudget"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLCRLists")) Then obj.GLCRLists = CType(rdr.Item("blnGLCRLists"), Boolean)
               ' Profit centers appear here only as a report list. The right over the centers
               ' themselves comes from blnProjects into Centers near the top of the row.
               If Not IsDBNull(rdr.Item("blnGLCRListsProfitCenters")) Then obj.GLCRListsProfitCenters = CType(rdr.Item("blnGLCRListsProfitCenters"), Boolean)
               ' The APPR report flags follow the same pattern as the GL report flags: parent and
               ' child flags are read independently.
               If Not IsDBNull(rdr.Item("blnAPPR")) Then obj.APPR = CType(rdr.Item("blnAPPR"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRFin")) Then obj.APPRFin = CType(rdr.Item("blnAPPRFin"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRFinVendorAged")) Then obj.APPRFinVendorAged = CType(rdr.Item("blnAPPRFinVendorAged"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRTran")) Then obj.APPRTran = CType(rdr.Item("blnAPPRTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRTranVendorPurchases")) Then obj.APPRTranVendorPurchases = CType(rdr.Item("blnAPPRTranVendorPurchases"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRTranPendingPurchaseOrders")) Then obj.APPRTranPendingPurchaseOrders = CType(rdr.Item("blnAPPRTranPendingPurchaseOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRTranPendingPurchaseReq")) Then obj.APPRTranPendingPurchaseReq = CType(rdr.Item("blnAPPRTranPendingPurchaseReq"), Boolean)
               ' This flag sits among the APPR flags, but its column and property lack the PR part
               ' of the prefix, so a search for the APPR prefix misses it.
               If Not IsDBNull(rdr.Item("blnAPETIMSPurchasesTrans")) Then obj.APETIMSPurchasesTrans = CType(rdr.Item("blnAPETIMSPurchasesTrans"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRTranVendorTran")) Then obj.APPRTranVendorTran = CType(rdr.Item("blnAPPRTranVendorTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRLists")) Then obj.APPRLists = CType(rdr.Item("blnAPPRLists"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRListsVendors")) Then obj.APPRListsVendors = CType(rdr.Item("blnAPPRListsVendors"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRListsContacts")) Then obj.APPRListsContacts = CType(rdr.Item("blnAPPRListsContacts"), Boolean)
               ' The ARRR report flags are read independently of one another, like the other
               ' report families.
               If Not IsDBNull(rdr.Item("blnARRR")) Then obj.ARRR = CType(rdr.Item("blnARRR"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFin")) Then obj.ARRRFin = CType(rdr.Item("blnARRRFin"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinCustAged")) Then obj.ARRRFinCustAged = CType(rdr.Item("blnARRRFinCustAged"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinCallSheet")) Then obj.ARRRFinCallSheet = CType(rdr.Item("blnARRRFinCallSheet"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinCustStatements")) Then obj.ARRRFinCustStatements = CType(rdr.Item("blnARRRFinCustStatements"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinSalesStatements")) Then obj.ARRRFinSalesStatements = CType(rdr.Item("blnARRRFinSalesStatements"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinInvoiceGP")) Then obj.ARRRFinInvoiceGP = CType(rdr.Item("blnARRRFinInvoiceGP"), Boolean)
               ' The column and the property both spell Profiability as shown, and the string must
               ' keep that exact spelling for the lookup to find the column.
               If Not IsDBNull(rdr.Item("blnARRRFinCustProfiability")) Then obj.ARRRFinCustProfiability = CType(rdr.Item("blnARRRFinCustProfiability"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinCustSalesTargets")) Then obj.ARRRFinCustSalesTargets = CType(rdr.Item("blnARRRFinCustSalesTargets"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinCustSalesTrends")) Then obj.ARRRFinCustSalesTrends = CType(rdr.Item("blnARRRFinCustSalesTrends"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinSPPerf")) Then obj.ARRRFinSPPerf = CType(rdr.Item("blnARRRFinSPPerf"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinSPTargets")) Then obj.ARRRFinSPTargets = CType(rdr.Item("blnARRRFinSPTargets"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTran")) Then obj.ARRRTran = CType(rdr.Item("blnARRRTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranCustSales")) Then obj.ARRRTranCustSales = CType(rdr.Item("blnARRRTranCustSales"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranSPSales")) Then obj.ARRRTranSPSales = CType(rdr.Item("blnARRRTranSPSales"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranSPMissing")) Then obj.ARRRTranSPMissing = CType(rdr.Item("blnARRRTranSPMissing"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranInvoiceDocs")) Then obj.ARRRTranInvoiceDocs = CType(rdr.Item("blnARRRTranInvoiceDocs"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranCashUp")) Then obj.ARRRTranCashUp = CType(rdr.Item("blnARRRTranCashUp"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranPendingSalesOrders")) Then obj.ARRRTranPendingSalesOrders = CType(rdr.Item("blnARRRTranPendingSalesOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranClosedSalesOrders")) Then obj.ARRRTranClosedSalesOrders = CType(rdr.Item("blnARRRTranClosedSalesOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranCredits")) Then obj.ARRRTranCredits = CType(rdr.Item("blnARRRTranCredits"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranCustTran")) Then obj.ARRRTranCustTran = CType(rdr.Item("blnARRRTranCustTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranOpenQuotes")) Then obj.ARRRTranOpenQuotes = CType(rdr.Item("blnARRRTranOpenQuotes"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRLists")) Then obj.ARRRLists = CType(rdr.Item("blnARRRLists"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRListsPricelist")) Then obj.ARRRListsPricelist = CType(rdr.Item("blnARRRListsPricelist"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRListsCustomers")) Then obj.ARRRListsCustomers = CType(rdr.Item("blnARRRListsCustomers"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRListsSalesPersons")) Then obj.ARRRListsSalesPersons = CType(rdr.Item("blnARRRListsSalesPersons"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRListsContactsList")) Then obj.ARRRListsContactsList = CType(rdr.Item("blnARRRListsContactsList"), Boolean)
               ' The IR report flags are read independently of one another, like the other report
               ' families.
               If Not IsDBNull(rdr.Item("blnIR")) Then obj.IR = CType(rdr.Item("blnIR"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFin")) Then obj.IRFin = CType(rdr.Item("blnIRFin"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinInvAged")) Then obj.IRFinInvAged = CType(rdr.Item("blnIRFinInvAged"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinInvValuation")) Then obj.IRFinInvValuation = CType(rdr.Item("blnIRFinInvValuation"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinLocSum")) Then obj.IRFinLocSum = CType(rdr.Item("blnIRFinLocSum"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinInvLoc")) Then obj.IRFinInvLoc = CType(rdr.Item("blnIRFinInvLoc"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinQuantity")) Then obj.IRFinQuantity = CType(rdr.Item("blnIRFinQuantity"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinQuantityLoc")) Then obj.IRFinQuantityLoc = CType(rdr.Item("blnIRFinQuantityLoc"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinInvSalesTargets")) Then obj.IRFinInvSalesTargets = CType(rdr.Item("blnIRFinInvSalesTargets"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTran")) Then obj.IRTran = CType(rdr.Item("blnIRTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranInvSales")) Then obj.IRTranInvSales = CType(rdr.Item("blnIRTranInvSales"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranInvTran")) Then obj.IRTranInvTran = CType(rdr.Item("blnIRTranInvTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranInvLedger")) Then obj.IRTranInvLedger = CType(rdr.Item("blnIRTranInvLedger"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranInvLedgerLoc")) Then obj.IRTranInvLedgerLoc = CType(rdr.Item("blnIRTranInvLedgerLoc"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranNegInvCorrections")) Then obj.IRTranNegInvCorrections = CType(rdr.Item("blnIRTranNegInvCorrections"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranPricelistChangeLog")) Then obj.IRTranPricelistChangeLog = CType(rdr.Item("blnIRTranPricelistChangeLog"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranSegInvMovement")) Then obj.IRTranSegInvMovement = CType(rdr.Item("blnIRTranSegInvMovement"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranSegInvSales")) Then obj.IRTranSegInvSales = CType(rdr.Item("blnIRTranSegInvSales"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranSerializedItemTracking")) Then obj.IRTranSerializedItemTracking = CType(rdr.Item("blnIRTranSerializedItemTracking"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRLists")) Then obj.IRLists = CType(rdr.Item("blnIRLists"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRListsPricing")) Then obj.IRListsPricing = CType(rdr.Item("blnIRListsPricing"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRListsInventory")) Then obj.IRListsInventory = CType(rdr.Item("blnIRListsInventory"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRListsStockCountSheets")) Then obj.IRListsStockCountSheets = CType(rdr.Item("blnIRListsStockCountSheets"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRListsAdjustments")) Then obj.IRListsAdjustments = CType(rdr.Item("blnIRListsAdjustments"), Boolean)
               ' The WR flags and the two pending-order flags under WROrders are read
               ' independently of one another. WRShipmentReport, from blnWRShipment near the end
               ' of the row, belongs to the same area but is loaded apart from this group.
               If Not IsDBNull(rdr.Item("blnWR")) Then obj.WR = CType(rdr.Item("blnWR"), Boolean)
               If Not IsDBNull(rdr.Item("blnWROrders")) Then obj.WROrders = CType(rdr.Item("blnWROrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnWROrdersPendingPurchaseOrders")) Then obj.WROrdersPendingPurchaseOrders = CType(rdr.Item("blnWROrdersPendingPurchaseOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnWROrdersPendingSalesOrders")) Then obj.WROrdersPendingSalesOrders = CType(rdr.Item("blnWROrdersPendingSalesOrders"), Boolean)
               ' The POSR flags are reporting rights for the point of sale. They are separate from
               ' POSDrawers, POSCashier and POSDrop near the top of the row.
               If Not IsDBNull(rdr.Item("blnPOSR")) Then obj.POSR = CType(rdr.Item("blnPOSR"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSRFin")) Then obj.POSRFin = CType(rdr.Item("blnPOSRFin"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSRFinDrawerClosing")) Then obj.POSRFinDrawerClosing = CType(rdr.Item("blnPOSRFinDrawerClosing"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSRFinCashierVariance")) Then obj.POSRFinCashierVariance = CType(rdr.Item("blnPOSRFinCashierVariance"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSRLists")) Then obj.POSRLists = CType(rdr.Item("blnPOSRLists"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSRListsCashDrawers")) Then obj.POSRListsCashDrawers = CType(rdr.Item("blnPOSRListsCashDrawers"), Boolean)
               ' BR and its project and admin flags load independently. More BRProj flags (the
               ' claim statement, resources, financial info, checklist and cash flow) are read
               ' much later in the row.
               If Not IsDBNull(rdr.Item("blnBR")) Then obj.BR = CType(rdr.Item("blnBR"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProj")) Then obj.BRProj = CType(rdr.Item("blnBRProj"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjTender")) Then obj.BRProjTender = CType(rdr.Item("blnBRProjTender"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjAlloc")) Then obj.BRProjAlloc = CType(rdr.Item("blnBRProjAlloc"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjMissingAllow")) Then obj.BRProjMissingAllow = CType(rdr.Item("blnBRProjMissingAllow"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjSalesMatrix")) Then obj.BRProjSalesMatrix = CType(rdr.Item("blnBRProjSalesMatrix"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjPurchMatrix")) Then obj.BRProjPurchMatrix = CType(rdr.Item("blnBRProjPurchMatrix"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjCombinedMatrix")) Then obj.BRProjCombinedMatrix = CType(rdr.Item("blnBRProjCombinedMatrix"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjActvsBudget")) Then obj.BRProjActvsBudget = CType(rdr.Item("blnBRProjActvsBudget"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRAdmin")) Then obj.BRAdmin = CType(rdr.Item("blnBRAdmin"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRAdminHistory")) Then obj.BRAdminHistory = CType(rdr.Item("blnBRAdminHistory"), Boolean)
               ' blnSMSRLog fills SMSRLog, and blnSMSR a few lines on fills SMSR, its parent
               ' report flag. The child being read before the parent has no effect, because
               ' neither value depends on the other.
               If Not IsDBNull(rdr.Item("blnSMSRLog")) Then obj.SMSRLog = CType(rdr.Item("blnSMSRLog"), Boolean)
               ' The eight report flags from here are single flags per area with no parent or
               ' child structure. Each is copied from the column of the same name after the
               ' prefix.
               If Not IsDBNull(rdr.Item("blnGLJournalReports")) Then obj.GLJournalReports = CType(rdr.Item("blnGLJournalReports"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLTransactionReports")) Then obj.GLTransactionReports = CType(rdr.Item("blnGLTransactionReports"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPaymentsReports")) Then obj.APPaymentsReports = CType(rdr.Item("blnAPPaymentsReports"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPTransactionsReports")) Then obj.APTransactionsReports = CType(rdr.Item("blnAPTransactionsReports"), Boolean)
               If Not IsDBNull(rdr.Item("blnARReceiptsReports")) Then obj.ARReceiptsReports = CType(rdr.Item("blnARReceiptsReports"), Boolean)
               If Not IsDBNull(rdr.Item("blnARTransactionsReports")) Then obj.ARTransactionsReports = CType(rdr.Item("blnARTransactionsReports"), Boolean)
               If Not IsDBNull(rdr.Item("blnISalesReports")) Then obj.ISalesReports = CType(rdr.Item("blnISalesReports"), Boolean)
               If Not IsDBNull(rdr.Item("blnITransactionsReports")) Then obj.ITransactionsReports = CType(rdr.Item("blnITransactionsReports"), Boolean)
               If Not IsDBNull(rdr.Item("blnSMSR")) Then obj.SMSR = CType(rdr.Item("blnSMSR"), Boolean)
               ' The FHQ columns fill AR-prefixed properties, ARFHQCanApprove and
               ' ARFHQCreatePurchaseOrder. The adjustment right blnARFHQAdjAllowed is read later
               ' into ARFHQAdjAllowed.
               If Not IsDBNull(rdr.Item("blnFHQCanApprove")) Then obj.ARFHQCanApprove = CType(rdr.Item("blnFHQCanApprove"), Boolean)
               If Not IsDBNull(rdr.Item("blnFHQCreatePurchaseOrder")) Then obj.ARFHQCreatePurchaseOrder = CType(rdr.Item("blnFHQCreatePurchaseOrder"), Boolean)
               If Not IsDBNull(rdr.Item("blnARViewMarginPercentage")) Then obj.ARViewMarginPercentage = CType(rdr.Item("blnARViewMarginPercentage"), Boolean)
               ' blnAPPendingPayApprovals fills APPRPendingPayments, a property named like an APPR
               ' report flag. The related approval right APPaymentApprovals comes from
               ' blnAPPaymentApprovals above.
               If Not IsDBNull(rdr.Item("blnAPPendingPayApprovals")) Then obj.APPRPendingPayments = CType(rdr.Item("blnAPPendingPayApprovals"), Boolean)
               ' GLLRTranCashBook belongs with the GLLR transaction report flags but is read here,
               ' far from the others, and separately from Cashbook.
               If Not IsDBNull(rdr.Item("blnGLLRTranCashBook")) Then obj.GLLRTranCashBook = CType(rdr.Item("blnGLLRTranCashBook"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRTranVendAccrual")) Then obj.APPRTranVendAccrual = CType(rdr.Item("blnAPPRTranVendAccrual"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRListsItemWhereUsed")) Then obj.IRListsItemWhereUsed = CType(rdr.Item("blnIRListsItemWhereUsed"), Boolean)
               ' IRTranBillOfMaterials is an inventory report flag, separate from
               ' MFRBillOfMaterial and MFBillOfMaterial, which are read in the manufacturing
               ' block.
               If Not IsDBNull(rdr.Item("blnIRTranBillOfMaterials")) Then obj.IRTranBillOfMaterials = CType(rdr.Item("blnIRTranBillOfMaterials"), Boolean)
               ' blnAPBulkRFQ fills APPurchaseBulkRFQ. Its remove right blnAPBulkRFQRemove and its
               ' report flag blnAPPRTranBulkRFQ load separately, and the RFQ document number comes
               ' from strRFQNumber.
               If Not IsDBNull(rdr.Item("blnAPBulkRFQ")) Then obj.APPurchaseBulkRFQ = CType(rdr.Item("blnAPBulkRFQ"), Boolean)
               ' InvProdSchedule, IRListsProductionSchedule and MFProductionSchedule are three
               ' columns and three properties. Loading one sets neither of the others.
               If Not IsDBNull(rdr.Item("blnInvProdSchedule")) Then obj.InvProdSchedule = CType(rdr.Item("blnInvProdSchedule"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRListsProductionSchedule")) Then obj.IRListsProductionSchedule = CType(rdr.Item("blnIRListsProductionSchedule"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRTranBulkRFQ")) Then obj.APPRTranBulkRFQ = CType(rdr.Item("blnAPPRTranBulkRFQ"), Boolean)
               ' blnRecReceiptsReversal fills ARReceiptsReversal. The column follows the blnRec
               ' naming of blnRecReceipts, while the property takes the AR prefix.
               If Not IsDBNull(rdr.Item("blnRecReceiptsReversal")) Then obj.ARReceiptsReversal = CType(rdr.Item("blnRecReceiptsReversal"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranSalesSummary")) Then obj.ARRRTranSalesSummary = CType(rdr.Item("blnARRRTranSalesSummary"), Boolean)

               ' The payables, inventory, warehouse and business dashboards come from later
               ' columns, with blnDashAP filling DashAccountsPayable among them.
               If Not IsDBNull(rdr.Item("blnDashMain")) Then obj.DashMain = CType(rdr.Item("blnDashMain"), Boolean)
               If Not IsDBNull(rdr.Item("blnDashAR")) Then obj.DashAR = CType(rdr.Item("blnDashAR"), Boolean)
               ' Changing the customer is allowed per document type: sales orders and quotes here,
               ' and laybys later through blnARChangeCustOnLB. Each is its own column.
               If Not IsDBNull(rdr.Item("blnARChangeCustOnSO")) Then obj.ARChangeCustOnSO = CType(rdr.Item("blnARChangeCustOnSO"), Boolean)
               If Not IsDBNull(rdr.Item("blnARChangeCustOnSQ")) Then obj.ARChangeCustOnSQ = CType(rdr.Item("blnARChangeCustOnSQ"), Boolean)
               ' The remove rights from here to blnWHContRemove mirror base rights read earlier.
               ' For each one, the column adds Remove to the base column name and the property
               ' adds Remove to the base property name, so blnAPOrdersRemove pairs with
               ' APPurchaseOrdersRemove.
               If Not IsDBNull(rdr.Item("blnAPOrdersRemove")) Then obj.APPurchaseOrdersRemove = CType(rdr.Item("blnAPOrdersRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPReqRemove")) Then obj.APPurchaseRequisitionsRemove = CType(rdr.Item("blnAPReqRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnAROrdersRemove")) Then obj.ARSalesOrdersRemove = CType(rdr.Item("blnAROrdersRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnARQuotesRemove")) Then obj.ARSalesQuotesRemove = CType(rdr.Item("blnARQuotesRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnARCreditRequestsRemove")) Then obj.ARSalesCreditRequestsRemove = CType(rdr.Item("blnARCreditRequestsRemove"), Boolean)
               ' The two tax flags are the last members of the AP and AR block families, whose
               ' description, unit and discount flags are read higher up.
               If Not IsDBNull(rdr.Item("blnAPBlockTax")) Then obj.APBlockTax = CType(rdr.Item("blnAPBlockTax"), Boolean)
               If Not IsDBNull(rdr.Item("blnARBlockTax")) Then obj.ARBlockTax = CType(rdr.Item("blnARBlockTax"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPBulkRFQRemove")) Then obj.APPurchaseBulkRFQRemove = CType(rdr.Item("blnAPBulkRFQRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnARQuSysRemove")) Then obj.ARSalesQuSystemRemove = CType(rdr.Item("blnARQuSysRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHStPickRemove")) Then obj.WHStockPickRemove = CType(rdr.Item("blnWHStPickRemove"), Boolean)
               ' Pairs with the blnWHRec to APReceiving mapping above: WH column name, AP property
               ' name.
               If Not IsDBNull(rdr.Item("blnWHRecRemove")) Then obj.APReceivingRemove = CType(rdr.Item("blnWHRecRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHShpRemove")) Then obj.WHShipmentsRemove = CType(rdr.Item("blnWHShpRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHContRemove")) Then obj.WHContainersRemove = CType(rdr.Item("blnWHContRemove"), Boolean)
               ' ARMatrixType, its edit right and its remove right come from three columns. The
               ' change log report for matrix types is blnARRRTranMatrixTypeChangeLog, a few lines
               ' on.
               If Not IsDBNull(rdr.Item("blnARMatrixType")) Then obj.ARMatrixType = CType(rdr.Item("blnARMatrixType"), Boolean)
               If Not IsDBNull(rdr.Item("blnARMatrixTypeEdit")) Then obj.ARMatrixTypeEdit = CType(rdr.Item("blnARMatrixTypeEdit"), Boolean)
               If Not IsDBNull(rdr.Item("blnARMatrixTypeRemove")) Then obj.ARMatrixTypeRemove = CType(rdr.Item("blnARMatrixTypeRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranInvEfficiency")) Then obj.IRTranInvEfficiency = CType(rdr.Item("blnIRTranInvEfficiency"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvLotNumExpiryDates")) Then obj.InvLotNumExpiryDates = CType(rdr.Item("blnInvLotNumExpiryDates"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranMatrixTypeChangeLog")) Then obj.ARRRTranMatrixTypeChangeLog = CType(rdr.Item("blnARRRTranMatrixTypeChangeLog"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvBulkLabelPrinting")) Then obj.InvBulkLabelPrinting = CType(rdr.Item("blnInvBulkLabelPrinting"), Boolean)
               ' This column uses the bit prefix rather than bln. Column names must be matched
               ' exactly as the table has them.
               If Not IsDBNull(rdr.Item("bitInvVoucher")) Then obj.InvVouchers = CType(rdr.Item("bitInvVoucher"), Boolean)
               ' blnInvShowItemCost sits between two bit-prefixed inventory columns but keeps the
               ' bln prefix, so the prefix alone does not tell which naming a given inventory
               ' column uses.
               If Not IsDBNull(rdr.Item("blnInvShowItemCost")) Then obj.InvShowItemCost = CType(rdr.Item("blnInvShowItemCost"), Boolean)
               ' This column uses the bit prefix rather than bln, so it must be looked up exactly
               ' as written.
               If Not IsDBNull(rdr.Item("bitInvWebstoreSync")) Then obj.InvWebstoreSync = CType(rdr.Item("bitInvWebstoreSync"), Boolean)
               ' NULL gives an empty string rather than cUser's starting value, so "" reliably
               ' means no default sales person.
               If IsDBNull(rdr.Item("strSalesName")) Then obj.ARDefaultSalesPerson = ""
               ' A non-null sales person name is copied as read, with no trimming or case change.
               If Not IsDBNull(rdr.Item("strSalesName")) Then obj.ARDefaultSalesPerson = CType(rdr.Item("strSalesName"), String)
               ' NULL is turned into "" here rather than left at cUser's starting value. The AR
               ' default department is therefore always a string after loading.
               If IsDBNull(rdr.Item("intARDept")) Then obj.ARDefaultDepartment = ""
               ' The department number is read as an integer and kept as text, so 12 becomes "12".
               ' NULL becomes "", which callers can test for as no default department. CInt also
               ' accepts other numeric column types, rounding a fractional value half to even, so
               ' 2.5 becomes "2" and 3.5 becomes "4".
               If Not IsDBNull(rdr.Item("intARDept")) Then obj.ARDefaultDepartment = CStr(CInt(rdr.Item("intARDept")))
               ' NULL is turned into "" so the AP default department is always a string after
               ' loading.
               If IsDBNull(rdr.Item("intAPDept")) Then obj.APDefaultDepartment = ""
               ' Same conversion as the AR department: 7 becomes "7" and NULL becomes "".
               If Not IsDBNull(rdr.Item("intAPDept")) Then obj.APDefaultDepartment = CStr(CInt(rdr.Item("intAPDept")))
               ' The column name is used here exactly as the table spells it, and the property
               ' name differs from it. Renaming either side must keep the string matching the
               ' table.
               If Not IsDBNull(rdr.Item("bitARVoucerReprint")) Then obj.ARVoucherReprint = CType(rdr.Item("bitARVoucerReprint"), Boolean)
               ' Changing document information is loaded separately for AR and AP, and the two
               ' flags do not affect each other.
               If Not IsDBNull(rdr.Item("blnARChangeDocInfo")) Then obj.ARChangeDocInfo = CType(rdr.Item("blnARChangeDocInfo"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPChangeDocInfo")) Then obj.APChangeDocInfo = CType(rdr.Item("blnAPChangeDocInfo"), Boolean)
               ' The FA rights here cover depreciation, assets, asset types, depreciation methods,
               ' cost types and disposal methods. Two more FA rights, disposal and locations, are
               ' read later from blnFAAssetsDisposal and blnFAAssetsLocations.
               If Not IsDBNull(rdr.Item("blnFADepreciateAsset")) Then obj.FADepreciateAsset = CType(rdr.Item("blnFADepreciateAsset"), Boolean)
               If Not IsDBNull(rdr.Item("blnFAAssets")) Then obj.FAAssets = CType(rdr.Item("blnFAAssets"), Boolean)
               If Not IsDBNull(rdr.Item("blnFAAssetTypes")) Then obj.FAAssetTypes = CType(rdr.Item("blnFAAssetTypes"), Boolean)
               If Not IsDBNull(rdr.Item("blnFADepreciationMethods")) Then obj.FADepreciationMethods = CType(rdr.Item("blnFADepreciationMethods"), Boolean)
               If Not IsDBNull(rdr.Item("blnFACostTypes")) Then obj.FACostTypes = CType(rdr.Item("blnFACostTypes"), Boolean)
               If Not IsDBNull(rdr.Item("blnFADisposalMethods")) Then obj.FADisposalMethods = CType(rdr.Item("blnFADisposalMethods"), Boolean)
               ' FAR and its report flags load independently. FARTran and FARLists, a few lines
               ' on, and FARAssetRegister, read later, belong to the same report family.
               If Not IsDBNull(rdr.Item("blnFAR")) Then obj.FAR = CType(rdr.Item("blnFAR"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARSummary")) Then obj.FARSummary = CType(rdr.Item("blnFARSummary"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARAssetListing")) Then obj.FARAssetListing = CType(rdr.Item("blnFARAssetListing"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARDisposals")) Then obj.FARDisposals = CType(rdr.Item("blnFARDisposals"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARDepreciationListing")) Then obj.FARDepreciationListing = CType(rdr.Item("blnFARDepreciationListing"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARAssetPurchases")) Then obj.FARAssetPurchases = CType(rdr.Item("blnFARAssetPurchases"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARAssetEfficiency")) Then obj.FARAssetEfficiency = CType(rdr.Item("blnFARAssetEfficiency"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvDimensions")) Then obj.InvDimensions = CType(rdr.Item("blnInvDimensions"), Boolean)
               ' The value-based price right has edit and remove rights beside it, and each reads
               ' its own column.
               If Not IsDBNull(rdr.Item("blnInvValueBasedPrice")) Then obj.InvValueBasedPrice = CType(rdr.Item("blnInvValueBasedPrice"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvValueBasedPriceEdit")) Then obj.InvValueBasedPriceEdit = CType(rdr.Item("blnInvValueBasedPriceEdit"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvValueBasedPriceRemove")) Then obj.InvValueBasedPriceRemove = CType(rdr.Item("blnInvValueBasedPriceRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARTran")) Then obj.FARTran = CType(rdr.Item("blnFARTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARLists")) Then obj.FARLists = CType(rdr.Item("blnFARLists"), Boolean)
               ' Each adjustment right from here through blnAPPRAdjAllowed covers one document
               ' type: sales orders, quotes, FHQ, credit notes, credit requests, AP invoices,
               ' purchase orders and purchase requisitions. ARInvoiceAdjAllowed is read higher up.
               If Not IsDBNull(rdr.Item("blnARSOAdjAllowed")) Then obj.ARSOAdjAllowed = CType(rdr.Item("blnARSOAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnARSQAdjAllowed")) Then obj.ARSQAdjAllowed = CType(rdr.Item("blnARSQAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnARFHQAdjAllowed")) Then obj.ARFHQAdjAllowed = CType(rdr.Item("blnARFHQAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnARCNAdjAllowed")) Then obj.ARCNAdjAllowed = CType(rdr.Item("blnARCNAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnARCRAdjAllowed")) Then obj.ARCRAdjAllowed = CType(rdr.Item("blnARCRAdjAllowed"), Boolean)
               ' ARCreditNotes is the right to the credit note document itself. ARCNChangesAllowed
               ' and ARCNAdjAllowed are separate columns and can load True while this one is
               ' False.
               If Not IsDBNull(rdr.Item("blnARCreditNotes")) Then obj.ARCreditNotes = CType(rdr.Item("blnARCreditNotes"), Boolean)
               If Not IsDBNull(rdr.Item("blnARChangeDept")) Then obj.ARChangeDept = CType(rdr.Item("blnARChangeDept"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPInvoiceAdjAllowed")) Then obj.APInvoiceAdjAllowed = CType(rdr.Item("blnAPInvoiceAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPOAdjAllowed")) Then obj.APPOAdjAllowed = CType(rdr.Item("blnAPPOAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRAdjAllowed")) Then obj.APPRAdjAllowed = CType(rdr.Item("blnAPPRAdjAllowed"), Boolean)
               ' ARChangeCenter and ARChangeDept are separate rights over center and department on
               ' AR documents. Neither reads or sets the default departments loaded below.
               If Not IsDBNull(rdr.Item("blnARChangeCenter")) Then obj.ARChangeCenter = CType(rdr.Item("blnARChangeCenter"), Boolean)
               ' The column uses the bit prefix, and the property name drops the Enable part, so a
               ' search by one name will not find the other.
               If Not IsDBNull(rdr.Item("bitPOSEnableEditDiscount")) Then obj.POSEditDiscount = CType(rdr.Item("bitPOSEnableEditDiscount"), Boolean)
               ' The POS order and quote columns are plural and the properties singular:
               ' blnPOSOrders fills POSOrder, and blnPOSConvertQuotes fills POSConvertQuote.
               If Not IsDBNull(rdr.Item("blnPOSOrders")) Then obj.POSOrder = CType(rdr.Item("blnPOSOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSQuotes")) Then obj.POSQuote = CType(rdr.Item("blnPOSQuotes"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSConvertOrders")) Then obj.POSConvertOrder = CType(rdr.Item("blnPOSConvertOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSConvertQuotes")) Then obj.POSConvertQuote = CType(rdr.Item("blnPOSConvertQuotes"), Boolean)
               ' These two keep the column name after the prefix. The spelling Authorise must stay
               ' as written for the lookup to find the column.
               If Not IsDBNull(rdr.Item("blnPOSAuthPayByAccount")) Then obj.POSAuthPayByAccount = CType(rdr.Item("blnPOSAuthPayByAccount"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSAuthoriseRefunds")) Then obj.POSAuthoriseRefunds = CType(rdr.Item("blnPOSAuthoriseRefunds"), Boolean)
               ' Credit blocks are per document type: sales invoices and sales orders here, and
               ' laybys later through blnARCreditBlockLB.
               If Not IsDBNull(rdr.Item("blnARCreditBlockSI")) Then obj.ARCreditBlockSI = CType(rdr.Item("blnARCreditBlockSI"), Boolean)
               If Not IsDBNull(rdr.Item("blnARCreditBlockSO")) Then obj.ARCreditBlockSO = CType(rdr.Item("blnARCreditBlockSO"), Boolean)
               If Not IsDBNull(rdr.Item("blnARDeliveryAdvice")) Then obj.ARDeliveryAdvice = CType(rdr.Item("blnARDeliveryAdvice"), Boolean)
               If Not IsDBNull(rdr.Item("blnARDeliveryAdviceRemove")) Then obj.ARDeliveryAdviceRemove = CType(rdr.Item("blnARDeliveryAdviceRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvCanChangeSellingPrice")) Then obj.InvCanChangeSellingPrice = CType(rdr.Item("blnInvCanChangeSellingPrice"), Boolean)
               If Not IsDBNull(rdr.Item("blnARSalesPersonChangeApproval")) Then obj.ARSalesPersonChangeApproval = CType(rdr.Item("blnARSalesPersonChangeApproval"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinInvCostAnalysis")) Then obj.IRFinInvCostAnalysis = CType(rdr.Item("blnIRFinInvCostAnalysis"), Boolean)
               ' The MF rights from here load one per column. The approval rights for job and bill
               ' of material adjustments are columns of their own and are not implied by MFJobs or
               ' MFBillOfMaterial.
               If Not IsDBNull(rdr.Item("blnMFWorkOrders")) Then obj.MFWorkOrders = CType(rdr.Item("blnMFWorkOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFJobs")) Then obj.MFJobs = CType(rdr.Item("blnMFJobs"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFJobAdjustApproval")) Then obj.MFJobAdjustApproval = CType(rdr.Item("blnMFJobAdjustApproval"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFProductionSchedule")) Then obj.MFProductionSchedule = CType(rdr.Item("blnMFProductionSchedule"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFPostWIP")) Then obj.MFPostWIP = CType(rdr.Item("blnMFPostWIP"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFBillOfMaterial")) Then obj.MFBillOfMaterial = CType(rdr.Item("blnMFBillOfMaterial"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFBOMAdjustApproval")) Then obj.MFBOMAdjustApproval = CType(rdr.Item("blnMFBOMAdjustApproval"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFBlockDesc")) Then obj.MFBlockDescriptions = CType(rdr.Item("blnMFBlockDesc"), Boolean)
               ' blnMFBOMItemCostsOnReport fills MFBOMProformaPickList, and the two names share
               ' little. Any search or rename must treat them as one pair.
               If Not IsDBNull(rdr.Item("blnMFBOMItemCostsOnReport")) Then obj.MFBOMProformaPickList = CType(rdr.Item("blnMFBOMItemCostsOnReport"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFWorkCentres")) Then obj.MFWorkCentres = CType(rdr.Item("blnMFWorkCentres"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFLabour")) Then obj.MFLabour = CType(rdr.Item("blnMFLabour"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFMachinery")) Then obj.MFMachinery = CType(rdr.Item("blnMFMachinery"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFTransferJobs")) Then obj.MFTransferJobs = CType(rdr.Item("blnMFTransferJobs"), Boolean)
               ' The MFR report flags are read independently of one another, like the other report
               ' families.
               If Not IsDBNull(rdr.Item("blnMFR")) Then obj.MFR = CType(rdr.Item("blnMFR"), Boolean)
               ' MFRJobStatus and MFRWCTransfer belong to this report family too but are read
               ' further down the row.
               If Not IsDBNull(rdr.Item("blnMFRTran")) Then obj.MFRTran = CType(rdr.Item("blnMFRTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRWorkInProgress")) Then obj.MFRWorkInProgress = CType(rdr.Item("blnMFRWorkInProgress"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRProdVariance")) Then obj.MFRProdVariance = CType(rdr.Item("blnMFRProdVariance"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRManVariance")) Then obj.MFRManVariance = CType(rdr.Item("blnMFRManVariance"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRLists")) Then obj.MFRLists = CType(rdr.Item("blnMFRLists"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRBillOfMaterial")) Then obj.MFRBillOfMaterial = CType(rdr.Item("blnMFRBillOfMaterial"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRResource")) Then obj.MFRResource = CType(rdr.Item("blnMFRResource"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRItemWhereUsed")) Then obj.MFRItemWhereUsed = CType(rdr.Item("blnMFRItemWhereUsed"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRSerialLotOutOfSeq")) Then obj.MFRSerialLotOutOfSeq = CType(rdr.Item("blnMFRSerialLotOutOfSeq"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRMRP")) Then obj.MFRMRP = CType(rdr.Item("blnMFRMRP"), Boolean)
               ' InvWorkOrder, InvIntReq and InvIssReq are inventory rights. The internal
               ' requisition list report is blnIRListsInvIntReq, a few lines on.
               If Not IsDBNull(rdr.Item("blnInvWorkOrder")) Then obj.InvWorkOrder = CType(rdr.Item("blnInvWorkOrder"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvIntReq")) Then obj.InvIntReq = CType(rdr.Item("blnInvIntReq"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvIssReq")) Then obj.InvIssReq = CType(rdr.Item("blnInvIssReq"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranCustAccrual")) Then obj.ARRRTranCustAccrual = CType(rdr.Item("blnARRRTranCustAccrual"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRFinOrderStatement")) Then obj.ARRRFinOrderStatement = CType(rdr.Item("blnARRRFinOrderStatement"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRListsInvIntReq")) Then obj.IRListsInvIntReq = CType(rdr.Item("blnIRListsInvIntReq"), Boolean)
               ' MFCloseJobs reads its own column. Reversing jobs comes from blnMFReverseJobs and
               ' blnMFReverseJobEditQty further down.
               If Not IsDBNull(rdr.Item("blnMFCloseJobs")) Then obj.MFCloseJobs = CType(rdr.Item("blnMFCloseJobs"), Boolean)
               ' blnFAAssetsDisposal fills FAAssetDisposal, in the singular. blnFAAssetsLocations
               ' fills FAAssetsBuilding, and that pair differs in more than its prefix, so a
               ' search for one name will not find the other.
               If Not IsDBNull(rdr.Item("blnFAAssetsDisposal")) Then obj.FAAssetDisposal = CType(rdr.Item("blnFAAssetsDisposal"), Boolean)
               If Not IsDBNull(rdr.Item("blnFAAssetsLocations")) Then obj.FAAssetsBuilding = CType(rdr.Item("blnFAAssetsLocations"), Boolean)
               If Not IsDBNull(rdr.Item("blnFARAssetRegister")) Then obj.FARAssetRegister = CType(rdr.Item("blnFARAssetRegister"), Boolean)
               ' blnDashAP fills DashAccountsPayable, which spells out what the column
               ' abbreviates. blnDashInventory and blnDashWarehouse keep their names.
               If Not IsDBNull(rdr.Item("blnDashAP")) Then obj.DashAccountsPayable = CType(rdr.Item("blnDashAP"), Boolean)
               If Not IsDBNull(rdr.Item("blnDashInventory")) Then obj.DashInventory = CType(rdr.Item("blnDashInventory"), Boolean)
               If Not IsDBNull(rdr.Item("blnDashWarehouse")) Then obj.DashWarehouse = CType(rdr.Item("blnDashWarehouse"), Boolean)
               ' The column and property names differ here, so a search for blnAPSetupPOApprovers
               ' will not find POApprovalsSetup.
               If Not IsDBNull(rdr.Item("blnAPSetupPOApprovers")) Then obj.POApprovalsSetup = CType(rdr.Item("blnAPSetupPOApprovers"), Boolean)
               ' ApprovePurchaseOrders is read from its own column and does not depend on
               ' POApprovalsSetup.
               If Not IsDBNull(rdr.Item("blnApprovePurchaseOrders")) Then obj.ApprovePurchaseOrders = CType(rdr.Item("blnApprovePurchaseOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRWCTransfer")) Then obj.MFRWCTransfer = CType(rdr.Item("blnMFRWCTransfer"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvCatMarginApproval")) Then obj.InvCatMarginApproval = CType(rdr.Item("blnInvCatMarginApproval"), Boolean)
               ' For these mobile flags the property names keep the bln prefix of their columns,
               ' unlike most properties above.
               If Not IsDBNull(rdr.Item("blnMobSa")) Then obj.blnMobSa = CType(rdr.Item("blnMobSa"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobSaOrdProcess")) Then obj.blnMobSaOrdProcess = CType(rdr.Item("blnMobSaOrdProcess"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobSaGeoTrack")) Then obj.blnMobSaGeoTrack = CType(rdr.Item("blnMobSaGeoTrack"), Boolean)
               ' The mobile dashboard flags, blnMobPhDash and its children, are copied one by one.
               ' The parent does not gate the children.
               If Not IsDBNull(rdr.Item("blnMobPhDash")) Then obj.blnMobPhDash = CType(rdr.Item("blnMobPhDash"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhDashBankBal")) Then obj.blnMobPhDashBankBal = CType(rdr.Item("blnMobPhDashBankBal"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhDashSalesItemComp")) Then obj.blnMobPhDashSalesItemComp = CType(rdr.Item("blnMobPhDashSalesItemComp"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhDashSalesCustCat")) Then obj.blnMobPhDashSalesCustCat = CType(rdr.Item("blnMobPhDashSalesCustCat"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhDashOutCustCat")) Then obj.blnMobPhDashOutCustCat = CType(rdr.Item("blnMobPhDashOutCustCat"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhDashCustVendBal")) Then obj.blnMobPhDashCustVendBal = CType(rdr.Item("blnMobPhDashCustVendBal"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhDashInvQty")) Then obj.blnMobPhDashInvQty = CType(rdr.Item("blnMobPhDashInvQty"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhDashSalesPerf")) Then obj.blnMobPhDashSalesPerf = CType(rdr.Item("blnMobPhDashSalesPerf"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhPOApproval")) Then obj.blnMobPhPOApproval = CType(rdr.Item("blnMobPhPOApproval"), Boolean)
               If Not IsDBNull(rdr.Item("blnMobPhDashTimesheet")) Then obj.blnMobPhDashTimesheet = CType(rdr.Item("blnMobPhDashTimesheet"), Boolean)
               ' blnBRProjClaimStatement fills BRProjClaimStmnt, whose name abbreviates what the
               ' column spells out.
               If Not IsDBNull(rdr.Item("blnBRProjClaimStatement")) Then obj.BRProjClaimStmnt = CType(rdr.Item("blnBRProjClaimStatement"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRRTranCancelSalesDocs")) Then obj.ARRRTranCancelSalesDocs = CType(rdr.Item("blnARRRTranCancelSalesDocs"), Boolean)
               If Not IsDBNull(rdr.Item("blnAREditDeliveryMethod")) Then obj.AREditDeliveryMethod = CType(rdr.Item("blnAREditDeliveryMethod"), Boolean)
               ' InvIsRepackaging is an inventory right and IRRepackaging an inventory report
               ' flag, each from its own column.
               If Not IsDBNull(rdr.Item("blnInvIsRepackaging")) Then obj.InvIsRepackaging = CType(rdr.Item("blnInvIsRepackaging"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRRepackaging")) Then obj.IRRepackaging = CType(rdr.Item("blnIRRepackaging"), Boolean)
               ' The contract billing columns have no AR prefix but fill AR properties:
               ' blnContractBilling fills ARContractBilling, blnContractBillingType fills
               ' ARContractTypes, and blnProcessContractBilling fills ARProcessContractBilling.
               If Not IsDBNull(rdr.Item("blnContractBilling")) Then obj.ARContractBilling = CType(rdr.Item("blnContractBilling"), Boolean)
               If Not IsDBNull(rdr.Item("blnContractBillingType")) Then obj.ARContractTypes = CType(rdr.Item("blnContractBillingType"), Boolean)
               If Not IsDBNull(rdr.Item("blnProcessContractBilling")) Then obj.ARProcessContractBilling = CType(rdr.Item("blnProcessContractBilling"), Boolean)
               ' These three contract report columns use the ARR prefix but fill ARRRTran
               ' properties, for example blnARRContractExpiry into ARRRTranContractExpiry.
               ' Searching the table for ARRRTran will not find them.
               If Not IsDBNull(rdr.Item("blnARRRecurringInvoice")) Then obj.ARRRTranRecurringInvoice = CType(rdr.Item("blnARRRecurringInvoice"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRContractExpiry")) Then obj.ARRRTranContractExpiry = CType(rdr.Item("blnARRContractExpiry"), Boolean)
               If Not IsDBNull(rdr.Item("blnARRContractReconciliation")) Then obj.ARRRTranContractReconciliation = CType(rdr.Item("blnARRContractReconciliation"), Boolean)
               ' blnAPReOrders fills APPurchaseReOrders, independently of APPurchaseOrders.
               If Not IsDBNull(rdr.Item("blnAPReOrders")) Then obj.APPurchaseReOrders = CType(rdr.Item("blnAPReOrders"), Boolean)
               If Not IsDBNull(rdr.Item("blnARShipmentsAuditTrail")) Then obj.ARShipmentsAuditTrail = CType(rdr.Item("blnARShipmentsAuditTrail"), Boolean)
               If Not IsDBNull(rdr.Item("blnWHDelMethod")) Then obj.WHDelMethod = CType(rdr.Item("blnWHDelMethod"), Boolean)
               If Not IsDBNull(rdr.Item("blnDashBusiness")) Then obj.DashBusiness = CType(rdr.Item("blnDashBusiness"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRTranLotNumMovement")) Then obj.IRTranLotNumMovement = CType(rdr.Item("blnIRTranLotNumMovement"), Boolean)
               If Not IsDBNull(rdr.Item("blnBankManager")) Then obj.BankManager = CType(rdr.Item("blnBankManager"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRTranInvoiceDocs")) Then obj.APPRTranInvoiceDocs = CType(rdr.Item("blnAPPRTranInvoiceDocs"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFRJobStatus")) Then obj.MFRJobStatus = CType(rdr.Item("blnMFRJobStatus"), Boolean)
               If Not IsDBNull(rdr.Item("blnARSalesOrderEDI")) Then obj.ARSalesOrderEDI = CType(rdr.Item("blnARSalesOrderEDI"), Boolean)
               If Not IsDBNull(rdr.Item("blnInvWorkCentres")) Then obj.InvWorkCentres = CType(rdr.Item("blnInvWorkCentres"), Boolean)
               ' The GRV, return and delivery advice adjustment approval rights each come from one
               ' column. ARDAAdjustmentApproval is separate from ARDeliveryAdvice and
               ' ARDeliveryAdviceRemove, which are read higher up.
               If Not IsDBNull(rdr.Item("blnAPGRVAdjustmentApproval")) Then obj.APGRVAdjustmentApproval = CType(rdr.Item("blnAPGRVAdjustmentApproval"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPReturnSelection")) Then obj.APReturnSelection = CType(rdr.Item("blnAPReturnSelection"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPReturnAdjustmentApproval")) Then obj.APReturnAdjustmentApproval = CType(rdr.Item("blnAPReturnAdjustmentApproval"), Boolean)
               If Not IsDBNull(rdr.Item("blnARDAAdjustmentApproval")) Then obj.ARDAAdjustmentApproval = CType(rdr.Item("blnARDAAdjustmentApproval"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFReverseJobs")) Then obj.MFReverseJobs = CType(rdr.Item("blnMFReverseJobs"), Boolean)
               If Not IsDBNull(rdr.Item("blnMFReverseJobEditQty")) Then obj.MFReverseJobEditQty = CType(rdr.Item("blnMFReverseJobEditQty"), Boolean)
               If Not IsDBNull(rdr.Item("blnIRFinInvBin")) Then obj.IRFinInvBin = CType(rdr.Item("blnIRFinInvBin"), Boolean)
               ' APPriceChangeAllowed pairs with ARPriceChangeAllowed, read higher up. The two are
               ' separate columns.
               If Not IsDBNull(rdr.Item("blnAPPriceChangeAllowed")) Then obj.APPriceChangeAllowed = CType(rdr.Item("blnAPPriceChangeAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLMergeAccounts")) Then obj.GLMergeAccounts = CType(rdr.Item("blnGLMergeAccounts"), Boolean)
               ' NULL is forced to False here instead of relying on cUser's starting value, so a
               ' user with no setting cannot confirm deliveries.
               If IsDBNull(rdr.Item("blnARConfirmDeliveryAllowed")) Then obj.ARConfirmDeliveryAllowed = False
               ' This line handles the non-NULL case after the line above has set False for NULL,
               ' so between the two every user ends with an explicit value whatever cUser starts
               ' with. The two conditions are exact opposites, so only one of them assigns on any
               ' row.
               If Not IsDBNull(rdr.Item("blnARConfirmDeliveryAllowed")) Then obj.ARConfirmDeliveryAllowed = CType(rdr.Item("blnARConfirmDeliveryAllowed"), Boolean)
               ' NULL is forced to False here instead of relying on cUser's starting value.
               If IsDBNull(rdr.Item("blnARSoftBOMConfiguration")) Then obj.ARSoftBOMConfiguration = False
               ' Together with the line above, exactly one of the two assigns on any row. The same
               ' column is read once more further down.
               If Not IsDBNull(rdr.Item("blnARSoftBOMConfiguration")) Then obj.ARSoftBOMConfiguration = CType(rdr.Item("blnARSoftBOMConfiguration"), Boolean)
               ' GLContracts is the right. The three GLLRContracts flags that follow are report
               ' flags of the GLLR family read higher up.
               If Not IsDBNull(rdr.Item("blnGLContracts")) Then obj.GLContracts = CType(rdr.Item("blnGLContracts"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRContracts")) Then obj.GLLRContracts = CType(rdr.Item("blnGLLRContracts"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRContractsMonthly")) Then obj.GLLRContractsMonthly = CType(rdr.Item("blnGLLRContractsMonthly"), Boolean)
               If Not IsDBNull(rdr.Item("blnGLLRContractsIncomeStatement")) Then obj.GLLRContractsIncomeStatement = CType(rdr.Item("blnGLLRContractsIncomeStatement"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPBuyers")) Then obj.APBuyers = CType(rdr.Item("blnAPBuyers"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjResources")) Then obj.BRProjResources = CType(rdr.Item("blnBRProjResources"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjFinInfo")) Then obj.BRProjFinInfo = CType(rdr.Item("blnBRProjFinInfo"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjChecklist")) Then obj.BRProjChecklist = CType(rdr.Item("blnBRProjChecklist"), Boolean)
               If Not IsDBNull(rdr.Item("blnBRProjCashFlow")) Then obj.BRProjCashFlow = CType(rdr.Item("blnBRProjCashFlow"), Boolean)
               ' BinTransfer is separate from IRFinInvBin, the bin report flag above, and neither
               ' affects the other.
               If Not IsDBNull(rdr.Item("blnBinTransfer")) Then obj.BinTransfer = CType(rdr.Item("blnBinTransfer"), Boolean)
               ' The vendor reconciliation columns shorten Vendor to Ven while the properties
               ' spell it out, so blnAPVenRecon fills APVendorReconciliation.
               If Not IsDBNull(rdr.Item("blnAPVenReconTypes")) Then obj.APVendorReconTypes = CType(rdr.Item("blnAPVenReconTypes"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPVenRecon")) Then obj.APVendorReconciliation = CType(rdr.Item("blnAPVenRecon"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPVenReconWorksheet")) Then obj.APVendorReconWorksheet = CType(rdr.Item("blnAPVenReconWorksheet"), Boolean)
               If Not IsDBNull(rdr.Item("blnARPODManagement")) Then obj.ARPODManagement = CType(rdr.Item("blnARPODManagement"), Boolean)
               ' blnInvEmployee fills InvEmployees: the column name is singular and the property
               ' plural.
               If Not IsDBNull(rdr.Item("blnInvEmployee")) Then obj.InvEmployees = CType(rdr.Item("blnInvEmployee"), Boolean)
               ' The column uses the AP prefix, but the property is IRApprovalsSetup. A search by
               ' either name alone will not find the other.
               If Not IsDBNull(rdr.Item("blnAPSetupIRApprovers")) Then obj.IRApprovalsSetup = CType(rdr.Item("blnAPSetupIRApprovers"), Boolean)
               ' The column and the property both spell Requistion as shown. The column string
               ' must match the table exactly for the lookup to succeed.
               If Not IsDBNull(rdr.Item("blnApproveInventoryRequistion")) Then obj.ApproveInventoryRequistions = CType(rdr.Item("blnApproveInventoryRequistion"), Boolean)
               ' The IBT columns shorten Transfer to Trans and Goods to Good, while the properties
               ' spell them out, for example blnIBTGoodInTransitRpt into IBTGoodsInTransitReport.
               If Not IsDBNull(rdr.Item("blnIBTBranchTransOrder")) Then obj.IBTBranchTransferOrder = CType(rdr.Item("blnIBTBranchTransOrder"), Boolean)
               If Not IsDBNull(rdr.Item("blnIBTBranchTrans")) Then obj.IBTBranchTransfer = CType(rdr.Item("blnIBTBranchTrans"), Boolean)
               If Not IsDBNull(rdr.Item("blnIBTBranchTransReceipt")) Then obj.IBTBranchTransferReceipt = CType(rdr.Item("blnIBTBranchTransReceipt"), Boolean)
               If Not IsDBNull(rdr.Item("blnIBTGoodInTransitRpt")) Then obj.IBTGoodsInTransitReport = CType(rdr.Item("blnIBTGoodInTransitRpt"), Boolean)
               ' This reads blnARSoftBOMConfiguration again after the pair above has already set
               ' ARSoftBOMConfiguration from the same column, so it assigns the same value and the
               ' property ends as set above.
               If Not IsDBNull(rdr.Item("blnARSoftBOMConfiguration")) Then obj.ARSoftBOMConfiguration = CType(rdr.Item("blnARSoftBOMConfiguration"), Boolean)
               ' blnIRFinInvPurchaseTargets fills APPRTranPurchaseTargets, so the column carries
               ' the inventory report prefix while the property carries the AP report prefix. Any
               ' rename must keep this pairing, because neither name leads to the other.
               If Not IsDBNull(rdr.Item("blnIRFinInvPurchaseTargets")) Then obj.APPRTranPurchaseTargets = CType(rdr.Item("blnIRFinInvPurchaseTargets"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPBudgetAnalysis")) Then obj.APBudgetAnalysis = CType(rdr.Item("blnAPBudgetAnalysis"), Boolean)
               If Not IsDBNull(rdr.Item("blnAPPRBudOnPRApproval")) Then obj.APPRBudOnPRApproval = CType(rdr.Item("blnAPPRBudOnPRApproval"), Boolean)
               ' blnOverBudgetReq and blnNonBudgetReq have no prefix in the column but fill
               ' IR-prefixed properties.
               If Not IsDBNull(rdr.Item("blnOverBudgetReq")) Then obj.IROverBudgetReq = CType(rdr.Item("blnOverBudgetReq"), Boolean)
               If Not IsDBNull(rdr.Item("blnNonBudgetReq")) Then obj.IRNonBudgetReq = CType(rdr.Item("blnNonBudgetReq"), Boolean)
               ' The document numbers below come from tblUsersDocs. For a user with no row there,
               ' every one of them is NULL and each property keeps its starting value. The numbers
               ' are copied as text, so leading zeros or prefixes stored in the table are kept.
               If Not IsDBNull(rdr.Item("strInvNumber")) Then obj.InvNumber = CType(rdr.Item("strInvNumber"), String)
               ' For example, a user with one tblUsersDocs row holding an invoice prefix in
               ' strInvNumber gets that text in InvNumber and every other document number from the
               ' same row. A user with two differing rows appears twice in the collection, once
               ' with each set of numbers.
               If Not IsDBNull(rdr.Item("strSONumber")) Then obj.SONumber = CType(rdr.Item("strSONumber"), String)
               If Not IsDBNull(rdr.Item("strQuoteNumber")) Then obj.QuoteNumber = CType(rdr.Item("strQuoteNumber"), String)
               If Not IsDBNull(rdr.Item("strPINumber")) Then obj.PINumber = CType(rdr.Item("strPINumber"), String)
               If Not IsDBNull(rdr.Item("strPONumber")) Then obj.PONumber = CType(rdr.Item("strPONumber"), String)
               If Not IsDBNull(rdr.Item("strRCNumber")) Then obj.RCNumber = CType(rdr.Item("strRCNumber"), String)
               If Not IsDBNull(rdr.Item("strDPNumber")) Then obj.DPNumber = CType(rdr.Item("strDPNumber"), String)
               If Not IsDBNull(rdr.Item("strJENumber")) Then obj.JENumber = CType(rdr.Item("strJENumber"), String)
               If Not IsDBNull(rdr.Item("strCNNumber")) Then obj.CNNumber = CType(rdr.Item("strCNNumber"), String)
               If Not IsDBNull(rdr.Item("strDNNumber")) Then obj.DNNumber = CType(rdr.Item("strDNNumber"), String)
               If Not IsDBNull(rdr.Item("strRQNumber")) Then obj.RQNumber = CType(rdr.Item("strRQNumber"), String)
               If Not IsDBNull(rdr.Item("strQuSysNumber")) Then obj.QuSysNumber = CType(rdr.Item("strQuSysNumber"), String)
               If Not IsDBNull(rdr.Item("strGRVNumber")) Then obj.GRVNumber = CType(rdr.Item("strGRVNumber"), String)
               If Not IsDBNull(rdr.Item("strTKNumber")) Then obj.TKNumber = CType(rdr.Item("strTKNumber"), String)
               If Not IsDBNull(rdr.Item("strSHNumber")) Then obj.SHNumber = CType(rdr.Item("strSHNumber"), String)
               If Not IsDBNull(rdr.Item("strMSNumber")) Then obj.MSNumber = CType(rdr.Item("strMSNumber"), String)
               If Not IsDBNull(rdr.Item("strCRNumber")) Then obj.CRNumber = CType(rdr.Item("strCRNumber"), String)
               If Not IsDBNull(rdr.Item("strRFQNumber")) Then obj.RFQNumber = CType(rdr.Item("strRFQNumber"), String)
               If Not IsDBNull(rdr.Item("strPSNumber")) Then obj.PSNumber = CType(rdr.Item("strPSNumber"), String)
               If Not IsDBNull(rdr.Item("strDANumber")) Then obj.DANumber = CType(rdr.Item("strDANumber"), String)
               If Not IsDBNull(rdr.Item("strWONumber")) Then obj.WONumber = CType(rdr.Item("strWONumber"), String)
               If Not IsDBNull(rdr.Item("strJBNumber")) Then obj.JBNumber = CType(rdr.Item("strJBNumber"), String)
               If Not IsDBNull(rdr.Item("strWPNumber")) Then obj.WPNumber = CType(rdr.Item("strWPNumber"), String)
               If Not IsDBNull(rdr.Item("strIWONumber")) Then obj.IWONumber = CType(rdr.Item("strIWONumber"), String)
               If Not IsDBNull(rdr.Item("strPYNumber")) Then obj.PYNumber = CType(rdr.Item("strPYNumber"), String)
               If Not IsDBNull(rdr.Item("strCBNumber")) Then obj.CBNumber = CType(rdr.Item("strCBNumber"), String)
               If Not IsDBNull(rdr.Item("strPRONumber")) Then obj.PRONumber = CType(rdr.Item("strPRONumber"), String)
               ' After the last document number the row goes on with workshop flags. Every lookup
               ' is by name, so the order of these lines does not depend on which table a column
               ' comes from.
               If Not IsDBNull(rdr.Item("strBMNumber")) Then obj.BMNumber = CType(rdr.Item("strBMNumber"), String)
               ' The WS flags below are read independently of one another. A user may hold, for
               ' example, WSQuoteRemove without WSQuote.
               If Not IsDBNull(rdr.Item("blnWSWorkshop")) Then obj.WSWorkshop = CType(rdr.Item("blnWSWorkshop"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSBrowser")) Then obj.WSBrowser = CType(rdr.Item("blnWSBrowser"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSInvoice")) Then obj.WSInvoice = CType(rdr.Item("blnWSInvoice"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSInvoiceAdjAllowed")) Then obj.WSInvoiceAdjAllowed = CType(rdr.Item("blnWSInvoiceAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSPrintPreview")) Then obj.WSPrintPreview = CType(rdr.Item("blnWSPrintPreview"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSProcessJob")) Then obj.WSProcessJob = CType(rdr.Item("blnWSProcessJob"), Boolean)
               ' The process job, quote, credit note and credit request groups each pair a base
               ' flag with remove and adjust flags, like the AR groups higher up.
               If Not IsDBNull(rdr.Item("blnWSProcessJobRemove")) Then obj.WSProcessJobRemove = CType(rdr.Item("blnWSProcessJobRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSProcessJobAdjAllowed")) Then obj.WSProcessJobAdjAllowed = CType(rdr.Item("blnWSProcessJobAdjAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSQuote")) Then obj.WSQuote = CType(rdr.Item("blnWSQuote"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSQuoteRemove")) Then obj.WSQuoteRemove = CType(rdr.Item("blnWSQuoteRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSQuoteAdjAllowed")) Then obj.WSQuoteAdjAllowed = CType(rdr.Item("blnWSQuoteAdjAllowed"), Boolean)

               If Not IsDBNull(rdr.Item("blnWSCreditNote")) Then obj.WSCreditNote = CType(rdr.Item("blnWSCreditNote"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSCNChangesAllowed")) Then obj.WSCNChangesAllowed = CType(rdr.Item("blnWSCNChangesAllowed"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSCNAdjAllowed")) Then obj.WSCNAdjAllowed = CType(rdr.Item("blnWSCNAdjAllowed"), Boolean)

               If Not IsDBNull(rdr.Item("blnWSCreditRequest")) Then obj.WSCreditRequest = CType(rdr.Item("blnWSCreditRequest"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSCreditRequestsRemove")) Then obj.WSCreditRequestsRemove = CType(rdr.Item("blnWSCreditRequestsRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSCRAdjAllowed")) Then obj.WSCRAdjAllowed = CType(rdr.Item("blnWSCRAdjAllowed"), Boolean)

               If Not IsDBNull(rdr.Item("blnWSAllowCreditNotesAndRequestItems")) Then obj.WSAllowCreditNotesAndRequestItems = CType(rdr.Item("blnWSAllowCreditNotesAndRequestItems"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSReceipts")) Then obj.WSReceipts = CType(rdr.Item("blnWSReceipts"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSReceiptsReversal")) Then obj.WSReceiptsReversal = CType(rdr.Item("blnWSReceiptsReversal"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSServiceableItem")) Then obj.WSServiceableItem = CType(rdr.Item("blnWSServiceableItem"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSServiceableItemType")) Then obj.WSServiceableItemType = CType(rdr.Item("blnWSServiceableItemType"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSJobTemplate")) Then obj.WSJobTemplate = CType(rdr.Item("blnWSJobTemplate"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSSetupTechnician")) Then obj.WSSetupTechnician = CType(rdr.Item("blnWSSetupTechnician"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSSchedule")) Then obj.WSSchedule = CType(rdr.Item("blnWSSchedule"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSInventoryIssue")) Then obj.WSInventoryIssue = CType(rdr.Item("blnWSInventoryIssue"), Boolean)
               ' The column is lower case after bln, and the property keeps that form as
               ' workshop0. The string must stay as written.
               If Not IsDBNull(rdr.Item("blnworkshop0")) Then obj.workshop0 = CType(rdr.Item("blnworkshop0"), Boolean)

               ' WSTran and the workshop report flags that follow are read independently of
               ' WSWorkshop and the other workshop rights above.
               If Not IsDBNull(rdr.Item("blnWSTran")) Then obj.WSTran = CType(rdr.Item("blnWSTran"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSWorkInProgress")) Then obj.WSWorkInProgress = CType(rdr.Item("blnWSWorkInProgress"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSJobProfitability")) Then obj.WSJobProfitability = CType(rdr.Item("blnWSJobProfitability"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSResourceUsage")) Then obj.WSResourceUsage = CType(rdr.Item("blnWSResourceUsage"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSJobCostVariance")) Then obj.WSJobCostVariance = CType(rdr.Item("blnWSJobCostVariance"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSLists")) Then obj.WSLists = CType(rdr.Item("blnWSLists"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSJobTemplateList")) Then obj.WSJobTemplateList = CType(rdr.Item("blnWSJobTemplateList"), Boolean)
               If Not IsDBNull(rdr.Item("blnWSServiceHistory")) Then obj.WSServiceHistory = CType(rdr.Item("blnWSServiceHistory"), Boolean)


               ' POS setup flags are read independently of the POS drawer and cashier flags above.
               If Not IsDBNull(rdr.Item("blnPOSTerminalSetup")) Then obj.POSTerminalSetup = CType(rdr.Item("blnPOSTerminalSetup"), Boolean)
               ' blnPOSProfileMenu fills POSProfile, which drops the Menu part of the column name.
               If Not IsDBNull(rdr.Item("blnPOSProfileMenu")) Then obj.POSProfile = CType(rdr.Item("blnPOSProfileMenu"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSTerminalSetupList")) Then obj.POSTerminalSetupList = CType(rdr.Item("blnPOSTerminalSetupList"), Boolean)

               ' The layby flags are read independently, so a user may hold the remove or adjust
               ' flag without ARSalesLayby itself.
               If Not IsDBNull(rdr.Item("blnARLayby")) Then obj.ARSalesLayby = CType(rdr.Item("blnARLayby"), Boolean)
               If Not IsDBNull(rdr.Item("blnARChangeCustOnLB")) Then obj.ARChangeCustOnLB = CType(rdr.Item("blnARChangeCustOnLB"), Boolean)
               If Not IsDBNull(rdr.Item("blnARLaybyRemove")) Then obj.ARLaybyRemove = CType(rdr.Item("blnARLaybyRemove"), Boolean)
               If Not IsDBNull(rdr.Item("blnARLBAdjAllowed")) Then obj.ARLBAdjAllowed = CType(rdr.Item("blnARLBAdjAllowed"), Boolean)
               ' ARCreditBlockLB completes the credit block flags, together with the SI and SO
               ' flags read higher up.
               If Not IsDBNull(rdr.Item("blnARCreditBlockLB")) Then obj.ARCreditBlockLB = CType(rdr.Item("blnARCreditBlockLB"), Boolean)

               ' POS forms setup, sync and reinstalling stored procedures come from three columns,
               ' and none of them is tied to POSTerminalSetup above.
               If Not IsDBNull(rdr.Item("blnPOSFormsSetup")) Then obj.POSFormsSetup = CType(rdr.Item("blnPOSFormsSetup"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSSync")) Then obj.POSSync = CType(rdr.Item("blnPOSSync"), Boolean)
               If Not IsDBNull(rdr.Item("blnPOSReinstallStoredProcedures")) Then obj.POSReinstallStoredProcedures = CType(rdr.Item("blnPOSReinstallStoredProcedures"), Boolean)


               If Not IsDBNull(rdr.Item("blnESDSetupRegistration")) Then obj.ESDSetupRegistration = CType(rdr.Item("blnESDSetupRegistration"), Boolean)


               ' blnWRShipment fills WRShipmentReport, a warehouse report flag read here, away
               ' from WR and WROrders higher up.
               If Not IsDBNull(rdr.Item("blnWRShipment")) Then obj.WRShipmentReport = CType(rdr.Item("blnWRShipment"), Boolean)

               ' The column uses the bit prefix rather than bln. It must stay spelled as the table
               ' has it.
               If Not IsDBNull(rdr.Item("bitIsEditComponentCost")) Then obj.IsEditComponentCost = CType(rdr.Item("bitIsEditComponentCost"), Boolean)

               ' POSDrawerGroups is the last column copied for the row. A column added after it is
               ' still copied before m_IsInDatabase is set, because that flag is set only after
               ' all the copying.
               If Not IsDBNull(rdr.Item("blnPOSDrawerGroups")) Then obj.POSDrawerGroups = CType(rdr.Item("blnPOSDrawerGroups"), Boolean)

               ' Set only after every field of the row has been copied. A cUser that fails partway
               ' through a row is never flagged or added.
               obj.m_IsInDatabase = True
               ' InnerList.Add bypasses the CollectionBase OnInsert and OnValidate hooks. Any
               ' checks placed in those overrides do not run for entries loaded here.
               Me.InnerList.Add(obj)
            Loop
            ' On the normal path the reader is closed here, after the last row, and End Using then
            ' disposes the already closed reader. When a line in the loop throws, this Close is
            ' skipped and only the Using disposal runs, still before the Finally closes the
            ' connection.
            rdr.Close()
         End Using

      Catch ex As Exception
         ' The exception is thrown on to the caller, so the Catch adds no handling of its own. The
         ' Finally still runs after the throw.
         Throw ex
      Finally
         ' Errors from closing are swallowed. They neither replace an exception already leaving
         ' the Try nor turn a completed load into a failure.
         Try
            ' The test is against Closed, so a connection left in any other state, including one
            ' that was already open before this constructor ran, is closed here.
            If mSystemVariables.cn.State <> ConnectionState.Closed Then
               mSystemVariables.cn.Close()
            End If
         Catch
         End Try
      End Try
   End Sub
End Class
End Namespace
