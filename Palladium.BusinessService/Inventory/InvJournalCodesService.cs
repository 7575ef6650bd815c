/*
 * Manages journal codes, which are tblInv rows with intType 5 that each post to an expense
 * account, together with the taxes each code is exempt from in tblInvEx. Add and edit write the
 * tblInv row, then rebuild its exemptions through SaveExempts on the same connection, and commit
 * once at the end. The builder pair works in two steps: it first lists active accounts that no
 * journal code posts to yet, then creates one code for each account the caller passes back. The
 * remaining methods are single queries through the ServiceBase helpers.
 */
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>
    /// Journal codes: inventory items of type 5 that post to an expense account (tblInv.intExpAcct),
    /// with the taxes they are exempt from (tblInvEx).
    /// </summary>
    public class InvJournalCodesService : ServiceBase
    {
        /// <summary>
        /// The intType value that marks a journal code. The tblInv queries here filter or insert
        /// with it, so other item types are left alone; the one exception is the commission update.
        /// </summary>
        private const int JournalCode = 5;

        public IEnumerable<InvJournalCodesEntity> GetAllInvJournalCodes()
        {
            // Returns inactive codes as well as active ones. strDesc is aliased to Description to
            // fill the entity.
            return Query<InvJournalCodesEntity>("SELECT strPartNumber, strDesc AS Description, bitExclCommission, bitInactive FROM tblInv WHERE intType = @SQType ORDER BY strPartNumber", new { SQType = JournalCode });
        }

        public string AddInvJournal(InvEntity inventoryEntity, string glNumber, string inventoryExempts)
        {
            using (var db = Open(true))
            {
                // Desc is used when it is set; when it is null, Description is written instead.
                db.Execute("INSERT INTO tblInv (strPartNumber, strDesc, intType, intExpAcct, bitInactive) VALUES (@SQPartNumber, @SQDesc, @SQType, @SQGLNumber, @SQInactive)",
                    new { SQPartNumber = inventoryEntity.PartNumber, SQDesc = inventoryEntity.Desc ?? inventoryEntity.Description, SQType = JournalCode, SQGLNumber = glNumber, SQInactive = inventoryEntity.IsInactive });
                SaveExempts(db, inventoryEntity.PartNumber, inventoryExempts);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Updates the code (renaming it from the old number) and replaces its exemptions.</summary>
        public string EditInvJournal(InvEntity inventoryEntity, string oldPartNumber, string glNumber, string inventoryExempts)
        {
            using (var db = Open(true))
            {
                db.Execute("UPDATE tblInv SET strPartNumber = @SQPartNumber, strDesc = @SQDesc, intExpAcct = @SQGLNumber, bitInactive = @SQInactive WHERE strPartNumber = @SQOld AND intType = @SQType",
                    new { SQPartNumber = inventoryEntity.PartNumber, SQDesc = inventoryEntity.Desc ?? inventoryEntity.Description, SQGLNumber = glNumber, SQInactive = inventoryEntity.IsInactive, SQOld = oldPartNumber, SQType = JournalCode });
                // SaveExempts clears exemptions only under the new number. On a rename, the rows
                // under the old number would otherwise stay behind, so they are removed here
                // first.
                db.Execute("DELETE FROM tblInvEx WHERE strPartNumber = @SQPart", new { SQPart = oldPartNumber });
                SaveExempts(db, inventoryEntity.PartNumber, inventoryExempts);
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Clears the part's exemptions, then inserts each distinct, trimmed, non-blank name from
        /// the comma list. For example, " GST, PST,,GST" gives GST and PST. A null or empty list
        /// leaves the part with no exemptions.
        /// </summary>
        private static void SaveExempts(Db db, string partNumber, string inventoryExempts)
        {
            db.Execute("DELETE FROM tblInvEx WHERE strPartNumber = @SQPart", new { SQPart = partNumber });
            foreach (string tax in (inventoryExempts ?? string.Empty).Split(',').Select(t => t.Trim()).Where(t => t.Length > 0).Distinct())
                db.Execute("INSERT INTO tblInvEx (strPartNumber, strTaxName) VALUES (@SQPart, @SQTaxName)", new { SQPart = partNumber, SQTaxName = tax });
        }

        public bool DeleteInvJournal(string partNumber)
        {
            using (var db = Open(true))
            {
                // Exemptions are removed first and without a type filter. The result is true only
                // when a type-5 row was actually deleted.
                db.Execute("DELETE FROM tblInvEx WHERE strPartNumber = @SQPart", new { SQPart = partNumber });
                int rows = db.Execute("DELETE FROM tblInv WHERE strPartNumber = @SQPart AND intType = @SQType", new { SQPart = partNumber, SQType = JournalCode });
                db.Commit();
                return rows > 0;
            }
        }

        public IEnumerable<string> GetAllTaxDefNames() => Values<string>("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName");

        public IEnumerable<string> GetInvExempts(string partNumber) => Values<string>("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart ORDER BY strTaxName", new { SQPart = partNumber });

        public InvEntity GetJournalCodeData(string partNumber)
        {
            // The last argument maps the strDesc column onto the entity's Desc property.
            return Single<InvEntity>("SELECT * FROM tblInv WHERE strPartNumber = @SQPart AND intType = @SQType", new { SQPart = partNumber, SQType = JournalCode }, "strDesc=Desc");
        }

        /// <summary>
        /// Returns an empty string when no account has that number.
        /// </summary>
        public string GetAccountDescription(string account) => Scalar<string>("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQGLNumber", new { SQGLNumber = account }) ?? string.Empty;

        /// <summary>The active accounts no journal code posts to yet.</summary>
        public IEnumerable<AccountEntity> GetInvJournalCodeBuilderData()
        {
            // The subquery drops null intExpAcct values. A NULL inside a NOT IN list would make
            // the test unknown for every account, and the query would return nothing.
            return Query<AccountEntity>("SELECT intGLNumber AS GLNumber, strDesc AS Description, intAccType, intAccClass FROM tblAccounts WHERE ISNULL(bitInactive, 0) = 0 AND intGLNumber NOT IN (SELECT intExpAcct FROM tblInv WHERE intType = @SQType AND intExpAcct IS NOT NULL) ORDER BY intGLNumber",
                new { SQType = JournalCode });
        }

        /// <summary>Makes a journal code of each account: numbered and named as the account, posting to it.</summary>
        public string SaveInvJournalCodeBuilderData(List<AccountEntity> accountData)
        {
            using (var db = Open(true))
            {
                // Each account's GL number serves as both the new code's part number and its
                // expense account, and the code is created active (inactive flag 0).
                foreach (var account in accountData)
                    db.Execute("INSERT INTO tblInv (strPartNumber, strDesc, intType, intExpAcct, bitInactive) VALUES (@SQPartNumber, @SQDesc, @SQType, @SQPartNumber, 0)", new { SQPartNumber = account.GLNumber, SQDesc = account.Description, SQType = JournalCode });
                db.Commit();
            }
            return Success;
        }

        public string ExcludeJournalFromCommission(string partNumber, bool isExcludeFromCommission)
        {
            // Unlike the other writes, this update has no intType filter, so it changes any tblInv
            // row with this part number.
            Execute("UPDATE tblInv SET bitExclCommission = @SQExcl WHERE strPartNumber = @SQPart", new { SQExcl = isExcludeFromCommission, SQPart = partNumber });
            return Success;
        }
    }
}
