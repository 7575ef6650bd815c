using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The linked (control) accounts, as 001's clLinkedAccounts: the tblAccounts link flags of this
    /// year (tblAccounts) or last (tblAccountsLY), and the journals that move a control account's
    /// balance to the account that replaces it.
    /// </summary>
    public class LinkedAccountService : ServiceBase
    {
        private const string AccountColumns = "intGLNumber, strDesc AS Description, intAccType, intAccClass, decBalance, bitLinkREarnings, bitLinkCEarnings, bitLinkAP, bitLinkPurDisc, bitLinkAR, bitLinkSalesDisc, bitLinkAssCosts, bitLinkAdjWriteOff, bitDefBank, bitLinkPrePay, bitLinkDeposit, bitLinkExc, bitLinkGRV, bitLinkAddCost, bitLinkDelAdvice, bitLinkWIP, bitLinkManStandardCost, bitLinkWorkshopWIP AS IsLinkWorkshopWIP, bitLinkGoodsInTransit AS IsGoodsInTransit";
        private const string AccountMap = "intGLNumber=GLNumber,intAccType=AccType,intAccClass=AccClass,bitLinkREarnings=LinkREarnings,bitLinkCEarnings=LinkCEarnings,bitLinkAP=LinkAP,bitLinkAR=LinkAR,bitLinkPrePay=LinkPrePay,bitLinkDeposit=LinkDeposit,bitDefBank=DefBank,bitLinkExc=LinkExc";

        public IEnumerable<AccountEntity> GetAllAccounts() => Query<AccountEntity>("SELECT " + AccountColumns + " FROM tblAccounts ORDER BY intGLNumber", null, AccountMap);

        public IEnumerable<AccountEntity> GetAllAccountsLY() => Query<AccountEntity>("SELECT " + AccountColumns + " FROM tblAccountsLY ORDER BY intGLNumber", null, AccountMap);

        /// <summary>The account classes' own captions (tblAccountClass.strCustomLabel) of the retained and current earnings, default bank, AP and AR accounts.</summary>
        public IEnumerable<LinkedAccLabelDynamicEntity> GetLinkAccountsDynamicLabels() =>
            Query<LinkedAccLabelDynamicEntity>("SELECT C.strCustomLabel AS CustomLabel, A.bitLinkREarnings AS LinkREarnings, A.bitLinkCEarnings AS LinkCEarnings, A.bitDefBank AS DefBank, A.bitLinkAP AS LinkAP, A.bitLinkAR AS LinkAR " +
                "FROM tblAccounts A INNER JOIN tblAccountClass C ON C.intAcctClassID = A.intAccClass WHERE A.bitLinkREarnings = 1 OR A.bitLinkCEarnings = 1 OR A.bitDefBank = 1 OR A.bitLinkAP = 1 OR A.bitLinkAR = 1");

        /// <summary>
        /// Links the accounts of the request (each link to one account, all others cleared). When a
        /// journal code (tblInv.intExpAcct) uses one of the control accounts nothing is saved and
        /// those items come back.
        /// </summary>
        public IEnumerable<LinkedAccountsSaveResultEntity> SaveLinkedAccount(LinkedAccountSaveRequestEntity request)
        {
            string table = request.IsCurrentYearTable ? "tblAccounts" : "tblAccountsLY";
            using (var db = Open(true))
            {
                var used = db.Query<LinkedAccountsSaveResultEntity>("SELECT tblInv.strPartNumber AS PartNumber, tblAccounts.intGLNumber AS GLNumber FROM tblInv INNER JOIN tblAccounts ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ','))",
                    new { SQGLNumber = request.SQGLNumber ?? "" });
                if (used.Count > 0) return used;
                db.Execute("UPDATE " + table + " SET bitLinkREarnings = 0, bitLinkAP = 0, bitLinkCEarnings = 0, bitLinkPurDisc = 0, bitLinkAR = 0, bitLinkSalesDisc = 0, bitLinkAssCosts = 0, bitLinkAdjWriteOff = 0, bitDefBank = 0, bitLinkPrePay = 0, bitLinkDeposit = 0, bitLinkExc = 0, bitLinkGRV = 0, bitLinkAddCost = 0, bitLinkDelAdvice = 0, bitLinkWIP = 0, bitLinkManStandardCost = 0, bitLinkWorkshopWIP = 0, bitLinkGoodsInTransit = 0, bitIsLinkedAccount = 0");
                var links = new[]
                {
                    ("bitLinkREarnings", request.LinkREarnings), ("bitLinkCEarnings", request.LinkCEarnings), ("bitLinkAP", request.LinkAP), ("bitLinkPurDisc", request.LinkPurDisc),
                    ("bitLinkAR", request.LinkAR), ("bitLinkSalesDisc", request.LinkSalesDisc), ("bitLinkAssCosts", request.LinkAssCosts), ("bitLinkAdjWriteOff", request.LinkAdjWriteOff),
                    ("bitDefBank", request.DefBank), ("bitLinkPrePay", request.LinkPrePay), ("bitLinkDeposit", request.LinkDeposit), ("bitLinkExc", request.LinkExchange),
                    ("bitLinkGRV", request.LinkGRV), ("bitLinkAddCost", request.LinkAddCost), ("bitLinkDelAdvice", request.LinkDelAdvice), ("bitLinkWIP", request.LinkWIP),
                    ("bitLinkManStandardCost", request.LinkManStandardCost), ("bitLinkWorkshopWIP", request.WorkshopLinkWIP), ("bitLinkGoodsInTransit", request.GoodsInTransit),
                };
                foreach (var (column, glNumber) in links)
                    db.Execute("UPDATE " + table + " SET " + column + " = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", new { SQGLNumber = glNumber ?? "" });
                db.Commit();
                return used;
            }
        }

        /// <summary>The account's debit balance (debits less credits); the picker type is not needed for it.</summary>
        public decimal GetBalanceDueByAccountType(string strAccount, int intAccountType) =>
            Scalar<decimal>("SELECT CASE WHEN intAccType IN (1, 5) THEN ISNULL(decBalance, 0) ELSE -ISNULL(decBalance, 0) END FROM tblAccounts WHERE intGLNumber = @SQAccount", new { SQAccount = strAccount });

        /// <summary>The date of the account's latest journal, or none.</summary>
        public DateTime? GetJournalDate(string strAccount) =>
            Scalar<DateTime?>("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE tblJournalEnt.intGLNumber = @SQAccount", new { SQAccount = strAccount });

        /// <summary>
        /// For each control account the user replaced (AR, deposits, AP, prepayments) with a balance,
        /// one journal on its date: debit the new account, credit the old one, by the old account's
        /// debit balance (a credit balance goes the other way).
        /// </summary>
        public void CreateJournalEntriesToBalanceAccounts(LinkedAccountSaveRequestEntity request)
        {
            using (var db = Open(true))
            {
                Move(db, request.LinkAR, request.OldARAccount, request.ARBalance, request.ARJournalDate);
                Move(db, request.LinkDeposit, request.OldDepositAccount, request.DepositBalance, request.DepositJournalDate);
                Move(db, request.LinkAP, request.OldAPAccount, request.APBalance, request.APJournalDate);
                Move(db, request.LinkPrePay, request.OldPrepayAccount, request.PrepayBalance, request.PrepayJournalDate);
                db.Commit();
            }
        }

        private static void Move(Db db, string newAccount, string oldAccount, decimal balance, DateTime date)
        {
            if (balance == 0) return;
            var journal = new JournalPosting(db, date, JournalPosting.ModuleGeneral, 0, "Linked Accounts", "Balance moved from " + oldAccount + " to " + newAccount);
            journal.Add(newAccount, Math.Abs(balance), balance < 0);
            journal.Add(oldAccount, Math.Abs(balance), balance > 0);
            journal.Post();
        }
    }
}
