using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Exporting and importing the vendors (tblVendors, by strVendName). With control accounts
    /// allowed (tblCoOpts.bitAllowControlAccAP) a vendor carries its own AP and prepayment
    /// accounts, and moving one moves its balance by journal.
    /// </summary>
    public class VendorsImportExportService : ServiceBase
    {
        private const string Map = "strVendName=VendorName,intGLNumberAP=APAccount,intGLNumberPrePay=PrepayAccount";
        private const string ImportMap = Map + ",decYTDPurch=,decYTDPurchF=";

        public IEnumerable<VendorEntity> GetVendorsData() => Query<VendorEntity>("SELECT * FROM tblVendors ORDER BY strVendName", null, Map);

        /// <summary>The rows in one transaction: "Success: rows", or the first refused row's "Error n: message" with nothing kept.</summary>
        public string ImportVendors(ObservableCollection<VendorEntity> vendorsEntities, string homeCurrency)
        {
            int row = 0;
            using (var db = Open(true))
            {
                foreach (VendorEntity vendor in vendorsEntities)
                {
                    string result = ImportVendor(db, vendor, homeCurrency, ++row);
                    if (!result.StartsWith(Success)) return result;
                }
                db.Commit();
            }
            return "Success: " + row;
        }

        /// <summary>One row: "Success: 1" added, "Success: 0" updated, "Error n: message" refused (547: an account that does not exist).</summary>
        public string ImportVendors(VendorEntity vendorsEntities, string homeCurrency, int itemIndex)
        {
            using (var db = Open(true))
            {
                string result = ImportVendor(db, vendorsEntities, homeCurrency, itemIndex);
                if (result.StartsWith(Success)) db.Commit();
                return result;
            }
        }

        private static string ImportVendor(Db db, VendorEntity vendor, string homeCurrency, int row)
        {
            if (string.IsNullOrEmpty(vendor.Currency)) vendor.Currency = homeCurrency;
            string missing = ControlAccounts.Missing(db, vendor.APAccount, vendor.PrepayAccount);
            if (missing != null)
                return "Error 547: row " + row + ", " + vendor.VendorName + ": the account " + missing + " does not exist.";
            try
            {
                return "Success: " + (db.Upsert("tblVendors", "strVendName", vendor, ImportMap) ? "1" : "0");
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": row " + row + ", " + ex.Message;
            }
        }

        /// <summary>The linked AP and prepayment accounts (bitLinkAP, bitLinkPrePay).</summary>
        public Tuple<string, string> GetDefaultAccountsForAPPrepay()
        {
            using (var db = Open())
                return Tuple.Create(JournalPosting.LinkedAccount(db, "AP"), JournalPosting.LinkedAccount(db, "PrePay"));
        }

        public bool IsAllowControlAccAP() => Scalar<bool>("SELECT TOP 1 ISNULL(bitAllowControlAccAP, 0) FROM tblCoOpts");

        /// <summary>The vendors' accounts, of the vendors named (all when none are named).</summary>
        public List<VendorEntity> GetVendorssWithAccountNumbers(string[] arrayVendNames = null)
        {
            return Query<VendorEntity>("SELECT strVendName, strVendDesc, intGLNumberAP, intGLNumberPrePay FROM tblVendors WHERE @SQAll = 1 OR strVendName IN (SELECT * FROM fnSplitStringAsTable(@SQNames, ',')) ORDER BY strVendName",
                new { SQAll = arrayVendNames == null, SQNames = string.Join(",", arrayVendNames ?? new string[0]) }, Map);
        }

        /// <summary>The vendor's open amount on its AP account (type 2, Vendor: every transaction but prepayments) or its prepayment account (0: prepayments).</summary>
        public decimal GetVendorDueBalance(string strVendName, int intAccountType)
        {
            return Scalar<decimal>("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID " +
                "WHERE tblVendTransDT.bitReversed = 0 AND ((@SQPrepay = 0 AND tblVendTrans.intTransType <> 2) OR (@SQPrepay = 1 AND tblVendTrans.intTransType = 2)) AND tblVendTrans.strVendName = @SQVendName",
                new { SQVendName = strVendName, SQPrepay = intAccountType == PrepaymentAccount });
        }

        /// <summary>The date of the last journal on the vendor's AP (or prepayment) account.</summary>
        public DateTime? GetVendorJournalDate(string strVendName, int intAccountType)
        {
            string column = intAccountType == PrepaymentAccount ? "intGLNumberPrePay" : "intGLNumberAP";
            return Scalar<DateTime?>("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT " + column + " FROM tblVendors WHERE strVendName = @SQVendName)",
                new { SQVendName = strVendName });
        }

        private const int PrepaymentAccount = 0;

        /// <summary>Per vendor whose account changed, one journal moving its balance from the old account (blank: the linked one) to the new.</summary>
        public void CreateJournalEntriesToBalanceAccounts(List<VendorEntity> updatedVendorEntities, List<VendorEntity> oldVendorEntities)
        {
            using (var db = Open(true))
            {
                string ap = JournalPosting.LinkedAccount(db, "AP"), prepay = JournalPosting.LinkedAccount(db, "PrePay");
                foreach (VendorEntity vendor in updatedVendorEntities.GroupBy(v => v.VendorName).Select(g => g.First()))
                {
                    VendorEntity old = oldVendorEntities.FirstOrDefault(o => o.VendorName == vendor.VendorName);
                    ControlAccounts.Move(db, vendor.VendorName, Or(old?.APAccount, ap), Or(vendor.APAccount, ap), vendor.APAccountBalance, vendor.APJournalDate);
                    ControlAccounts.Move(db, vendor.VendorName, Or(old?.PrepayAccount, prepay), Or(vendor.PrepayAccount, prepay), vendor.PrepayAccountBalance, vendor.PrepayJournalDate);
                }
                db.Commit();
            }
        }

        private static string Or(string account, string fallback) => string.IsNullOrWhiteSpace(account) ? fallback : account;

        /// <summary>Flags the accounts the vendors now use as control accounts, and frees the ones no vendor uses any more.</summary>
        public void UpdateAccountsFlags(List<VendorEntity> vendorEntities, List<VendorEntity> updatedVendorEntities, List<VendorEntity> oldVendorEntities)
        {
            var used = vendorEntities.Concat(updatedVendorEntities).SelectMany(v => new[] { v.APAccount, v.PrepayAccount });
            var old = oldVendorEntities.SelectMany(v => new[] { v.APAccount, v.PrepayAccount });
            using (var db = Open(true))
            {
                ControlAccounts.Flag(db, used, old, "SELECT COUNT(*) FROM tblVendors WHERE intGLNumberAP = @SQAccount OR intGLNumberPrePay = @SQAccount");
                db.Commit();
            }
        }

        /// <summary>The linked AP and prepayment accounts stay flagged as control accounts.</summary>
        public void CheckAPPrepayFlagUpdatedCorrectly(string strDefaultAPAccount, string strDefaultPrepayAccount)
        {
            Execute("UPDATE tblAccounts SET bitIsLinkedAccount = 1 WHERE intGLNumber IN (@SQAP, @SQPrepay)", new { SQAP = strDefaultAPAccount ?? string.Empty, SQPrepay = strDefaultPrepayAccount ?? string.Empty });
        }

        /// <summary>Writes the vendors' accounts back as the entities hold them.</summary>
        public void SetVendorsAccountsToDefaultAccounts(List<VendorEntity> vendorEntities) => UpdateVendorsAccounts(vendorEntities);

        public void UpdateVendorsAccounts(List<VendorEntity> vendorEntities)
        {
            using (var db = Open(true))
            {
                foreach (VendorEntity vendor in vendorEntities)
                    db.Execute("UPDATE tblVendors SET intGLNumberAP = @SQAP, intGLNumberPrePay = @SQPrepay WHERE strVendName = @SQVendName",
                        new { SQAP = vendor.APAccount, SQPrepay = vendor.PrepayAccount, SQVendName = vendor.VendorName });
                db.Commit();
            }
        }
    }
}
