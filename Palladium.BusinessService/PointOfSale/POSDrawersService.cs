/*
 * Manages drawer definitions, the life of their sessions, and a queue of drawer actions kept at
 * the terminal. OpenSession finds a drawer's open session: the newest one whose status is not 3,
 * with a null status counting as open. Assigning, unassigning, deleting and closing each check it
 * inside their own transaction. Expected amounts per tender come from the shared takings query in
 * POSDrawerDropService and the balance in POSPayoutService. CloseDrawer compares these with the
 * counted amounts, posts the differences through JournalPosting and marks the session closed.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>
    /// POS drawers (tblPOSDr, with the tender types each takes in tblPOSDrTenderTypes) and their
    /// sessions (tblPOSDrs): a session is assigned to a user with its opening cash (status
    /// Assigned), taken into use at a terminal, cashed out at day end and closed when counted
    /// (status 3), its variance per tender posted against the drawer's over/short account through
    /// JournalPosting. A terminal keeps its drawer actions (tblOfflineDrawersDT) until they are
    /// sent on.
    /// </summary>
    public class POSDrawersService : ServiceBase
    {
        /// <summary>
        /// This is the same status value that the queries below write as the literal 3 in their
        /// not-closed filters. Changing one means changing the others.
        /// </summary>
        private const int Closed = 3;
        /// <summary>
        /// AccReceipt is read back as text. WriteDrawer parses it to an int, so a value that does
        /// not parse is stored as null.
        /// </summary>
        private const string DrawerColumns = "D.strDrawerName AS DrawerName, D.uidCenterID AS CenterID, D.intDept AS Dept, CAST(D.intAccReceipt AS nvarchar(50)) AS AccReceipt, D.strPEDId AS PEDID, D.strDrawerGroup AS DrawerGroup, " +
            "D.strCustName AS CustName, D.strLocName AS LocName, D.intPettyCashAcct AS PettyCash, D.intOverShortAcct AS OverShort, D.intOfflineTerminalId AS OfflineTerminalId";

        public POSDrawersService()
        {
        }

        public POSDrawersService(string connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// It takes the db so that callers can check inside the transaction they are writing in. If
        /// a drawer has several not-closed sessions, the one with the latest session date wins. It
        /// returns null when there is none.
        /// </summary>
        private static Guid? OpenSession(Db db, string drawerName) => db.Scalar<Guid?>("SELECT TOP 1 uidSessionID FROM tblPOSDrs WHERE strDrawerName = @SQDrawer AND ISNULL(intStatus, 0) <> 3 ORDER BY dteSessionDate DESC", new { SQDrawer = drawerName });

        public IEnumerable<POSDrawersEntity> GetPOSDrawers()
        {
            // This reuses the drop service's session columns and adds the drawer's group through a
            // TOP 1 subquery on tblPOSDr. The group is null when no drawer row has that name.
            return Query<POSDrawersEntity>("SELECT " + POSDrawerDropService.DrawerColumns + ", strCashTender AS CashTender, ISNULL(bitAllowChangeUsers, 0) AS IsAllowChangeUsers, (SELECT TOP 1 strDrawerGroup FROM tblPOSDr D WHERE D.strDrawerName = tblPOSDrs.strDrawerName) AS DrawerGroup " +
                "FROM tblPOSDrs WHERE ISNULL(intStatus, 0) <> 3 ORDER BY strDrawerName");
        }

        public IEnumerable<POSDrawerEntity> GetAllPOSDrawerData() => Query<POSDrawerEntity>("SELECT " + DrawerColumns + " FROM tblPOSDr D ORDER BY D.strDrawerName");

        public POSDrawerEntity GetPOSDrByDrName(string drawerName)
        {
            var drawer = Single<POSDrawerEntity>("SELECT " + DrawerColumns + " FROM tblPOSDr D WHERE D.strDrawerName = @SQDrawer", new { SQDrawer = drawerName });
            // An unknown name gives null. The tender list is attached only to a found drawer, and
            // it includes tender types marked unused.
            if (drawer != null)
                drawer.pOSDrTenderTypesEntityList = GetPOSDrTenderTypesByDrawerName(drawerName).ToList();
            return drawer;
        }

        /// <summary>
        /// Only active tender types are listed, in display order and then by name.
        /// </summary>
        public IEnumerable<string> GetAllTenderTypesName() => Values<string>("SELECT strName FROM tblTenderTypes WHERE ISNULL(bitInActive, 0) = 0 ORDER BY intDisplayOrder, strName");

        public IEnumerable<TenderTypesEntity> GetTenderTypes() => new CommonService().GetTenderTypes();

        public IEnumerable<string> GetAllDepartments() => new CommonService().GetAllDepartments();

        public IEnumerable<POSDrawerGroupEntity> GetAllDrawerGroups(string userName) => new POSDrawerGroupsService().GetAllDrawerGroups(userName);

        public CoOptEntity GetSalesPersonDepartment() => Single<CoOptEntity>("SELECT TOP 1 * FROM tblCoOpts");

        /// <summary>The locations the user may sell from (those not barred to the user), the default one marked.</summary>
        public IEnumerable<GetPOSDrsLocationsEntity> GetPOSDrsLocations(string userName)
        {
            // A row in tblInvLocSec bars the user from that location, so any location without one
            // is offered. LocCount counts every location, barred ones included. Example: three
            // locations with one barred give two rows, each with LocCount 3.
            return Query<GetPOSDrsLocationsEntity>("SELECT L.strLocName AS LocName, ISNULL(L.bitDefault, 0) AS IsDefault, (SELECT COUNT(*) FROM tblInvLoc) AS LocCount FROM tblInvLoc L " +
                "WHERE NOT EXISTS (SELECT 1 FROM tblInvLocSec S WHERE S.strLocName = L.strLocName AND S.strUserName = @SQUser) ORDER BY L.strLocName", new { SQUser = userName });
        }

        public IEnumerable<POSDrTenderTypesEntity> GetPOSDrTenderTypesByDrawerName(string drawerName)
        {
            // Unused tender rows come back too, with IsUsed false when the flag is null.
            return Query<POSDrTenderTypesEntity>("SELECT strDrawerName AS DrawerName, strTenderTypeName AS TenderTypeName, ISNULL(bitUsed, 0) AS IsUsed FROM tblPOSDrTenderTypes WHERE strDrawerName = @SQDrawer ORDER BY strTenderTypeName", new { SQDrawer = drawerName });
        }

        private static void WriteDrawer(Db db, POSDrawerEntity drawer)
        {
            // A CenterID of Guid.Empty is written as null, and an AccReceipt that is not a whole
            // number becomes null. For example, "4100" is stored as 4100 and "" as null.
            db.Execute("UPDATE tblPOSDr SET uidCenterID = @SQCenter, intDept = @SQDept, intAccReceipt = @SQReceipt, strPEDId = @SQPED, strDrawerGroup = @SQGroup, strCustName = @SQCust, strLocName = @SQLoc, intPettyCashAcct = @SQPetty, intOverShortAcct = @SQOverShort, intOfflineTerminalId = @SQTerminal WHERE strDrawerName = @SQDrawer",
                new { SQCenter = drawer.CenterID == Guid.Empty ? (Guid?)null : drawer.CenterID, SQDept = drawer.Dept, SQReceipt = int.TryParse(drawer.AccReceipt, out int r) ? r : (int?)null, SQPED = drawer.PEDID, SQGroup = drawer.DrawerGroup, SQCust = drawer.CustName, SQLoc = drawer.LocName,
                    SQPetty = drawer.PettyCash, SQOverShort = drawer.OverShort, SQTerminal = drawer.OfflineTerminalId, SQDrawer = drawer.DrawerName });
            // Tender types are replaced wholesale: every stored row for the drawer is deleted and
            // the given list is written back. A null list leaves the drawer with no tender types.
            db.Execute("DELETE FROM tblPOSDrTenderTypes WHERE strDrawerName = @SQDrawer", new { SQDrawer = drawer.DrawerName });
            foreach (var tender in drawer.pOSDrTenderTypesEntityList ?? new List<POSDrTenderTypesEntity>())
                db.Execute("INSERT INTO tblPOSDrTenderTypes (strDrawerName, strTenderTypeName, bitUsed) VALUES (@SQDrawer, @SQTender, @SQUsed)", new { SQDrawer = drawer.DrawerName, SQTender = tender.TenderTypeName, SQUsed = tender.IsUsed });
        }

        /// <summary>Adds the drawer with the tender types it takes; a drawer of the same name is refused.</summary>
        public string SavePOSDrawerData(POSDrawerEntity pOSDrEntity)
        {
            using (var db = Open(true))
            {
                // The existence check and the insert share the transaction, so the refusal comes
                // before anything is written.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblPOSDr WHERE strDrawerName = @SQDrawer", new { SQDrawer = pOSDrEntity.DrawerName }) > 0)
                    throw new InvalidUserOperationException("The drawer " + pOSDrEntity.DrawerName + " already exists.");
                // Only the name is inserted here. WriteDrawer then fills every other column
                // through its UPDATE, which needs this row to exist.
                db.Execute("INSERT INTO tblPOSDr (strDrawerName) VALUES (@SQDrawer)", new { SQDrawer = pOSDrEntity.DrawerName });
                WriteDrawer(db, pOSDrEntity);
                db.Commit();
            }
            return Success;
        }

        public string UpdatePOSDrawerData(POSDrawerEntity pOSDrEntity)
        {
            using (var db = Open(true))
            {
                // This goes through the same WriteDrawer, so the tender list given replaces the
                // stored one.
                WriteDrawer(db, pOSDrEntity);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Deletes the drawer; refused while it has a session that is not closed.</summary>
        public string DeletePOSDrawer(string drawerName)
        {
            using (var db = Open(true))
            {
                // Only a session whose status is not 3 blocks the delete. Closed sessions stay in
                // tblPOSDrs after the drawer row is gone.
                if (OpenSession(db, drawerName).HasValue)
                    throw new InvalidUserOperationException("The drawer " + drawerName + " is in use; close it first.");
                db.Execute("DELETE FROM tblPOSDrTenderTypes WHERE strDrawerName = @SQDrawer", new { SQDrawer = drawerName });
                db.Execute("DELETE FROM tblPOSDr WHERE strDrawerName = @SQDrawer", new { SQDrawer = drawerName });
                db.Commit();
            }
            return Success;
        }

        public CustomerCenterEntity GetProfitCentersByCenterId(Guid centerID)
        {
            return Single<CustomerCenterEntity>("SELECT uidCenterID AS CenterID, strLvl1 AS Level1, strLvl2 AS Level2, strLvl3 AS Level3, strLvl4 AS Level4, strLvl5 AS Level5 FROM tblCenters WHERE uidCenterID = @SQCenter", new { SQCenter = centerID });
        }

        public string GetPEDIdByTenderType(string tenderType) => Scalar<string>("SELECT strPEDId FROM tblTenderTypes WHERE strName = @SQName", new { SQName = tenderType });

        public string GetAccountDesc(string accountNumber) => Scalar<string>("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQGL", new { SQGL = accountNumber });

        /// <summary>The POS users without a drawer session that is not closed.</summary>
        public IEnumerable<string> GetPOSAssignUsers(string drawerName)
        {
            // Returns users whose POS flag is set and who are not the assigned user of any
            // not-closed session on any drawer.
            return Values<string>("SELECT strUserName FROM tblUsers WHERE ISNULL(blnPOS, 0) = 1 AND strUserName NOT IN (SELECT strAssignedUser FROM tblPOSDrs WHERE ISNULL(intStatus, 0) <> 3 AND strAssignedUser IS NOT NULL) ORDER BY strUserName");
        }

        /// <summary>The drawer's cash tender types, the tender its opening cash is counted in.</summary>
        public IEnumerable<TenderTypesEntity> GetPOSDrsAssignAllocation(string drawerName)
        {
            // The inner join to tblAccounts with group code 1 keeps only used tender types with a
            // cash account, which is why IsCash is fixed to true.
            return Query<TenderTypesEntity>("SELECT T.strName AS Name, T.strDescription AS Description, T.intGLNumber AS GLNumber, CAST(1 AS bit) AS IsCash FROM tblPOSDrTenderTypes DT JOIN tblTenderTypes T ON T.strName = DT.strTenderTypeName JOIN tblAccounts A ON A.intGLNumber = T.intGLNumber " +
                "WHERE DT.strDrawerName = @SQDrawer AND ISNULL(DT.bitUsed, 0) = 1 AND A.intGroupCode = 1 ORDER BY T.intDisplayOrder, T.strName", new { SQDrawer = drawerName });
        }

        public IEnumerable<TerminalSetupEntity> GetTerminalIds() => new TerminalSetupService().GetTerminalSetups();

        /// <summary>The terminals that hold drawer sessions.</summary>
        public IEnumerable<TerminalSetupEntity> GetPOSDrsTerminalIds() => GetTerminalIds().Where(t => Values<int>("SELECT DISTINCT intOfflineTerminalId FROM tblPOSDrs WHERE intOfflineTerminalId IS NOT NULL").Contains(t.TerminalId)).ToList();

        public IEnumerable<ProfileEntity> GetPOSDrsProfileItems() => new ProfileService().GetProfiles();

        /// <summary>Opens a session of the drawer for the user with the opening cash; refused while the drawer has one not closed.</summary>
        public string SavePOSDrawerAssign(POSDrawerAssignHelper pOSDrawerAssignHelper)
        {
            var assign = pOSDrawerAssignHelper;
            using (var db = Open(true))
            {
                // The check runs inside the transaction, before the insert, so this path never
                // gives a drawer a second not-closed session.
                if (OpenSession(db, assign.DrawerName).HasValue)
                    throw new InvalidUserOperationException("The drawer " + assign.DrawerName + " already has a session; cash it out and close it first.");
                // The opening cash seeds both decOpenVal and decCurrentVal, while the closing
                // value and variance start at 0. Later drops and payouts lower decCurrentVal from
                // there. An empty session id gets a new Guid, and a SessionDate of
                // DateTime.MinValue becomes today.
                db.Execute("INSERT INTO tblPOSDrs (strDrawerName, intStatus, uidSessionID, dteSessionDate, strAssignedUser, decOpenVal, decCurrentVal, decCloseVal, decOvSht, strCashTender, bitAllowChangeUsers, strCreateUser, intOfflineTerminalId, intProfileMenuId, intShortcutbarId) " +
                    "VALUES (@SQDrawer, @SQStatus, @SQSession, @SQDate, @SQUser, @SQOpen, @SQOpen, 0, 0, @SQTender, @SQChange, @SQCreate, @SQTerminal, @SQMenu, @SQShortcuts)",
                    new { SQDrawer = assign.DrawerName, SQStatus = (int)POSDrawerStatus.Assigned, SQSession = assign.DrawerSessionId == Guid.Empty ? Guid.NewGuid() : assign.DrawerSessionId, SQDate = assign.SessionDate == DateTime.MinValue ? DateTime.Today : assign.SessionDate,
                        SQUser = assign.AssignedUser, SQOpen = assign.OpenCash, SQTender = assign.CashTender, SQChange = assign.IsAllowChangeUsers, SQCreate = assign.CreateUser, SQTerminal = assign.OfflineTerminalId, SQMenu = assign.ProfileMenuId, SQShortcuts = assign.ShortcutbarId });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Takes an assigned session back from its user; refused once documents went into it.</summary>
        public string UnassignDrawer(string drawerName, string userName)
        {
            using (var db = Open(true))
            {
                Guid? session = OpenSession(db, drawerName);
                // With no open session there is nothing to take back, and Success is returned with
                // no change.
                if (!session.HasValue) return Success;
                // Any row in tblPOSDrsDT blocks the removal, whether it is a sale or a payout
                // document.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblPOSDrsDT WHERE uidSessionID = @SQSession", new { SQSession = session }) > 0)
                    throw new InvalidUserOperationException("The drawer " + drawerName + " has taken documents; cash it out instead.");
                // The session row is deleted rather than marked, so no trace of the assignment
                // stays in tblPOSDrs.
                db.Execute("DELETE FROM tblPOSDrs WHERE uidSessionID = @SQSession", new { SQSession = session });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Cashes out the drawer's session at day end: what it holds becomes its closing value.</summary>
        public string CashOutDrawer(string drawerName)
        {
            // Only this drawer's sessions with status 0, 1 or null move to CashedOut. decCloseVal
            // takes the running decCurrentVal: a session opened with 200, with a drop of 100 and a
            // payout of 30, closes at 70. When nothing matches, no row changes and Success is
            // still returned.
            Execute("UPDATE tblPOSDrs SET intStatus = @SQStatus, dteCashedOut = GETDATE(), decCloseVal = decCurrentVal WHERE strDrawerName = @SQDrawer AND ISNULL(intStatus, 0) IN (0, 1)", new { SQStatus = (int)POSDrawerStatus.CashedOut, SQDrawer = drawerName });
            return Success;
        }

        public string UpdatePOSDrsStatusAndTerminal(POSDrsStatusHelperEnity pOSDrsStatusHelperEnity)
        {
            var status = pOSDrsStatusHelperEnity;
            // The session id arrives as text. One that does not parse becomes null, which matches
            // no row in SQL, so nothing is updated.
            Execute("UPDATE tblPOSDrs SET intStatus = @SQStatus, strTerminal = @SQTerminal WHERE uidSessionID = @SQSession", new { SQStatus = status.POSDrawerStatus, SQTerminal = status.Terminal, SQSession = POSDrawerDropService.Session(status.POSDrawerSessionID) });
            return Success;
        }

        /// <summary>The session's totals: takings over all tenders, drops, cash held.</summary>
        public POSDrawersEntity GetPOSDrawersForStats(string drawerName)
        {
            // Only not-closed sessions are listed. A drawer that has none, or whose sessions are
            // all closed, gives null.
            var drawer = GetPOSDrawers().FirstOrDefault(d => d.DrawerName == drawerName);
            if (drawer == null) return null;
            var tenders = GetPOSDrsSplitPmtData(drawerName).ToList();
            // TotalSales adds the takings of every used tender, and TotalDrops covers drops of all
            // tenders in the session. CashBal adds DrawerAmount for cash tenders only. Example:
            // cash holding 400 and card holding 150 give CashBal 400.
            drawer.TotalSales = tenders.Sum(t => t.decTotal);
            drawer.TotalDrops = Scalar<decimal>("SELECT ISNULL(SUM(decAmount), 0) FROM tblPOSDrsDrop WHERE uidSessionID = @SQSession", new { SQSession = drawer.SessionID });
            drawer.CashBal = tenders.Where(t => t.IsCash).Sum(t => t.DrawerAmount);
            return drawer;
        }

        /// <summary>
        /// Per tender type of the drawer's open session: what it took (decTotal) and what the drawer
        /// should hold in it (DrawerAmount: for cash also the opening cash, less drops and payouts).
        /// </summary>
        public IEnumerable<POSDrsSplitPmtEntity> GetPOSDrsSplitPmtData(string drawerName)
        {
            Guid? session;
            List<POSDrsSplitPmtEntity> tenders;
            using (var db = Open())
            {
                session = OpenSession(db, drawerName);
                // Without an open session, an empty list comes back instead of null.
                if (!session.HasValue) return new List<POSDrsSplitPmtEntity>();
                // Only tender types marked used for the drawer are included, in display order.
                // IsCash is true when the tender's account has group code 1, and false when the
                // account has another code or there is no account.
                tenders = db.Query<POSDrsSplitPmtEntity>("SELECT T.strName AS strPaymentTypeName, CAST(CASE WHEN A.intGroupCode = 1 THEN 1 ELSE 0 END AS bit) AS IsCash FROM tblPOSDrTenderTypes DT JOIN tblTenderTypes T ON T.strName = DT.strTenderTypeName " +
                    "LEFT JOIN tblAccounts A ON A.intGLNumber = T.intGLNumber WHERE DT.strDrawerName = @SQDrawer AND ISNULL(DT.bitUsed, 0) = 1 ORDER BY T.intDisplayOrder, T.strName", new { SQDrawer = drawerName });
                foreach (var tender in tenders)
                {
                    // Takings use the same query that POSDrawerDropService exposes, run on this
                    // connection. The exchange rate is fixed at 1.
                    tender.decTotal = db.Scalar<decimal>(POSDrawerDropService.TakingsSql, new { SQSession = session, SQTender = tender.strPaymentTypeName });
                    tender.decExchange = 1;
                }
            }
            // DrawerAmount is worked out after this connection closes, with one call per tender,
            // each on its own connection. The session Guid goes through ToString and is parsed
            // back by POSDrawerDropService.Session.
            var payout = new POSPayoutService();
            foreach (var tender in tenders)
                tender.DrawerAmount = payout.GetPOSDrsAvailBalByuidSessionID(session.ToString(), tender.strPaymentTypeName);
            return tenders;
        }

        public decimal GetCashDropForTenderType(string cashTenderName, string drawerName)
        {
            // Adds up the drops for that tender name across every not-closed session of the
            // drawer.
            return Scalar<decimal>("SELECT ISNULL(SUM(P.decAmount), 0) FROM tblPOSDrsDrop P JOIN tblPOSDrs S ON S.uidSessionID = P.uidSessionID WHERE S.strDrawerName = @SQDrawer AND ISNULL(S.intStatus, 0) <> 3 AND P.strTenderTypeName = @SQTender",
                new { SQDrawer = drawerName, SQTender = cashTenderName });
        }

        /// <summary>
        /// Denominations come largest first.
        /// </summary>
        public IEnumerable<DepositSlipsDEntity> GetAllDepositSlipsD() => Query<DepositSlipsDEntity>("SELECT decDemon AS Demon, txtDenomName AS DenomName FROM tblDepositSlipsD ORDER BY decDemon DESC");

        /// <summary>
        /// Closes the drawer's session as counted: each tender's variance (counted less expected)
        /// is posted between the tender's account and the drawer's over/short account, and the
        /// session keeps its closing value and total variance.
        /// </summary>
        public string CloseDrawer(POSCloseDrawerHelperEntity pOSCloseDrawerHelperEntity)
        {
            var close = pOSCloseDrawerHelperEntity;
            using (var db = Open(true))
            {
                // The lookup runs inside the close transaction. With no open session the close is
                // refused before anything is posted.
                Guid session = OpenSession(db, close.DrawerName) ?? throw new InvalidUserOperationException("The drawer " + close.DrawerName + " has no session to close.");
                // The over/short account is read as text, the form in which accounts are passed to
                // JournalPosting.Add here.
                string overShort = db.Scalar<string>("SELECT intOverShortAcct FROM tblPOSDr WHERE strDrawerName = @SQDrawer", new { SQDrawer = close.DrawerName });
                var journal = new JournalPosting(db, DateTime.Today, JournalPosting.ModuleCustomers, JournalPosting.EntryReceipt, close.DrawerName, "Drawer close " + close.DrawerName + (string.IsNullOrEmpty(close.ReasonNotesText) ? "" : " - " + close.ReasonNotesText));
                decimal variance = 0, counted = 0;
                foreach (var tender in close.TenderTypesEntities ?? new System.Collections.ObjectModel.ObservableCollection<POSDrsSplitPmtEntity>())
                {
                    // The difference is the counted amount less the expected one. Example: cash
                    // expected 400 and counted 390 gives -10; card expected 150 and counted 155
                    // gives +5. The variance ends at -5 and counted at 545.
                    decimal difference = tender.Actual - tender.DrawerAmount;
                    variance += difference;
                    counted += tender.Actual;
                    // A tender with no difference still adds to counted and variance, but posts no
                    // lines.
                    if (difference == 0) continue;
                    string account = db.Scalar<string>("SELECT intGLNumber FROM tblTenderTypes WHERE strName = @SQName", new { SQName = tender.strPaymentTypeName });
                    // Each nonzero difference posts two lines of the same absolute amount with
                    // opposite flags. For a shortage of -10, the tender account gets true and
                    // over/short gets false. For an overage of +5 the flags swap.
                    journal.Add(account, Math.Abs(difference), difference < 0, close.DrawerName);
                    journal.Add(overShort, Math.Abs(difference), difference > 0, close.DrawerName);
                }
                // Posting comes before the session is marked closed, so a throw here ends the
                // method before Commit.
                journal.Post();
                // decCloseVal becomes the sum of counted amounts, replacing the value set at
                // cash-out. decOvSht gets the signed total variance.
                db.Execute("UPDATE tblPOSDrs SET intStatus = @SQStatus, dteClosed = GETDATE(), decCloseVal = @SQCounted, decOvSht = @SQVariance WHERE uidSessionID = @SQSession", new { SQStatus = Closed, SQCounted = counted, SQVariance = variance, SQSession = session });
                // tblPOSDrsCLSP gets one row per close, carrying the same variance.
                db.Execute("INSERT INTO tblPOSDrsCLSP (decVariance, uidSessionID) VALUES (@SQVariance, @SQSession)", new { SQVariance = variance, SQSession = session });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Keeps a terminal's drawer action (as JSON) until it is sent on to the head office.</summary>
        public string SaveOfflineDrawerData(string drawerHelper, int drawerActionType)
        {
            // The action type is stored as the text of its number, and dteCreated comes from the
            // database clock.
            Execute("INSERT INTO tblOfflineDrawersDT (strDrawerData, strDrawerActionType, dteCreated) VALUES (@SQData, @SQType, GETDATE())", new { SQData = drawerHelper, SQType = drawerActionType.ToString() });
            return Success;
        }

        public IEnumerable<OfflineDrawersDTEntity> GetOfflineDrawersData()
        {
            // Pending means any sync status other than 1, null included. Ordering by lngID returns
            // actions in the order they were saved.
            return Query<OfflineDrawersDTEntity>("SELECT lngID AS Id, strDrawerData AS DrawerData, strDrawerActionType AS DrawerActionType FROM tblOfflineDrawersDT WHERE ISNULL(intSyncStatus, 0) <> 1 ORDER BY lngID");
        }

        public string UpdateOfflineDrawersDTSyncStatus(int status, int id, string errorMessage)
        {
            // Setting status 1 takes the row off the pending list, and any other value keeps it
            // there. The error message is overwritten each time, with null too.
            Execute("UPDATE tblOfflineDrawersDT SET intSyncStatus = @SQStatus, strErrorMessage = @SQError WHERE lngID = @SQID", new { SQStatus = status, SQError = errorMessage, SQID = id });
            return Success;
        }

        public string UpdateOfflineDrawersDTSyncError(int id, string syncError, int syncErrorCode, string syncDrawerName, int syncErrorType, bool requiredAdminAction, string displayErrorMessage)
        {
            // The sync status is not changed here, so the row stays pending until
            // UpdateOfflineDrawersDTSyncStatus sets it.
            Execute("UPDATE tblOfflineDrawersDT SET strErrorMessage = @SQError, intSyncErrorCode = @SQCode, strSyncDrawerName = @SQDrawer, intSyncErrorType = @SQType, bitRequiredAdminAction = @SQAdmin, strDisplayErrorMessage = @SQDisplay WHERE lngID = @SQID",
                new { SQError = syncError, SQCode = syncErrorCode, SQDrawer = syncDrawerName, SQType = syncErrorType, SQAdmin = requiredAdminAction, SQDisplay = displayErrorMessage, SQID = id });
            return Success;
        }
    }
}
