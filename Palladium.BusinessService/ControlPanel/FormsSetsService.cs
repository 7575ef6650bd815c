/*
 * Reads and replaces the print form settings: one global row and one row per machine in tblForms,
 * one printer row per machine in tblFormsP, and per-user location printers in tblFormsPTBL. Every
 * read of tblForms and tblFormsP, and the insert in SaveFormsSet, passes the matching map string,
 * so columns pair with properties the same way in both directions. The save and delete methods run
 * their statements on one handle opened with true and finish with Commit. Old rows are deleted
 * before new ones are inserted, so each scope keeps a single row for the Single reads. The local
 * scope comes from Environment.MachineName, so only the delete-all methods reach other machines'
 * rows.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The form sets (tblForms global or per machine, tblFormsP a machine's printers, tblFormsPTBL
    /// the pick-ticket printer of each location per user), as 001's clFormsSets keeps them.
    /// </summary>
    public class FormsSetsService : ServiceBase
    {
        /// <summary>
        /// Pairs in column=property form for tblForms. The same string goes to both reads and to
        /// the insert in SaveFormsSet, so a change here changes how the row is read and how it is
        /// written.
        /// </summary>
        private const string FormsMap = "col10=RMsgSI,col11=PMsgPI,col12=Copy,col13=Dup,col14=Carbon,col15=Other,col16=POS,col17=RQ,col20=STBBF,col21=Qs,col22=STSLS,col41=RMsgSO,col42=RMsgSQ,col43=RMsgFQ,col44=RMsgCN,col45=RMsgCR,col46=RMsgRC,col47=RMsgCL,col48=RMsgPL,col49=RMsgST,col50=PMsgPO,col51=PMsgPQ,col52=PMsgDN,col53=PMsgPY,col54=PMsgPYA,col55=WHMsgGRV,col56=WHMsgSP,col57=WHMsgPS,col58=WHMsgMF,col59=WHMsgBL,col67=RMsgDA";
        /// <summary>
        /// tblFormsP reuses the colNN names for other properties. For example, col10 is Copy here
        /// but RMsgSI in FormsMap, so the two maps are not interchangeable.
        /// </summary>
        private const string FormsPMap = "col10=Copy,col11=Dup,col12=Carbon,col13=Other,col14=POS,col15=RQ,col17=STBBF,col18=Qs,col19=STSLS,col49=STORD,col50=HPCS";

        /// <summary>
        /// Passes no connection string and leaves the choice of connection to ServiceBase.
        /// </summary>
        public FormsSetsService()
        {
        }

        /// <summary>
        /// Hands the given connection string straight to ServiceBase.
        /// </summary>
        public FormsSetsService(string connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Filters only on bitGlobal, so the machine column plays no part in finding the global
        /// row.
        /// </summary>
        public FormsEntity GetGlobalFormsSets() => Single<FormsEntity>("SELECT * FROM tblForms WHERE bitGlobal = 1", null, FormsMap);

        /// <summary>
        /// Keyed by this process's machine name, the same value that SaveFormsSet stamps on local
        /// rows.
        /// </summary>
        public FormsEntity GetLocalFormsSets() => Single<FormsEntity>("SELECT * FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachName", new { SQMachName = Environment.MachineName }, FormsMap);

        /// <summary>
        /// tblFormsP has no global rows to exclude, so the machine name alone picks the row.
        /// </summary>
        public FormsPEntity GetLocalFormsPSets() => Single<FormsPEntity>("SELECT * FROM tblFormsP WHERE strMachine = @SQMachName", new { SQMachName = Environment.MachineName }, FormsPMap);

        /// <summary>Whether pick tickets go by location (company option), which the pick-ticket printers depend on.</summary>
        public bool GetAPToMDaPValue() => Scalar<bool?>("SELECT TOP 1 bitAPToMDaP FROM tblCoOpts") ?? false;

        /// <summary>Every location with the user's pick-ticket printer for it (none yet: the default printer).</summary>
        public IEnumerable<FormsPTBLEntity> GetFormPTBLData(string pUserData)
        {
            // The LEFT JOIN returns every location, even those the user has never set. Such a
            // location comes back with a null PrinterName and UseDefault true through ISNULL.
            // UserName is echoed from the parameter rather than read from tblFormsPTBL, so every
            // row carries the user that UpdatePTBLSettings later groups on.
            return Query<FormsPTBLEntity>("SELECT l.strLocName AS Location, l.strDesc AS Description, p.strMachine AS PrinterName, ISNULL(p.bitUseDefault, 1) AS UseDefault, @SQUserName AS UserName " +
                "FROM tblInvLoc l LEFT JOIN tblFormsPTBL p ON p.strLocation = l.strLocName AND p.strUser = @SQUserName ORDER BY l.strLocName", new { SQUserName = pUserData });
        }

        /// <summary>Replaces the users' pick-ticket printers with the rows given, in one transaction.</summary>
        public bool UpdatePTBLSettings(List<FormsPTBLEntity> pDataList)
        {
            // The deletes and inserts share this handle and become final together at Commit.
            using (var db = Open(true))
            {
                // The HashSet makes each distinct user's rows be deleted once. It also drops that
                // user's locations that are absent from the list. For example, three rows for one
                // user cause one DELETE and three INSERTs. An empty list deletes nothing.
                foreach (string user in new HashSet<string>(pDataList.ConvertAll(r => r.UserName)))
                    db.Execute("DELETE FROM tblFormsPTBL WHERE strUser = @SQUserName", new { SQUserName = user });
                // PrinterName null, the value GetFormPTBLData gives for an unset location, is
                // stored as an empty string.
                foreach (FormsPTBLEntity row in pDataList)
                    db.Execute("INSERT INTO tblFormsPTBL (strMachine, strUser, strLocation, bitUseDefault) VALUES (@SQPrinter, @SQUserName, @SQLocation, @SQUseDefault)",
                        new { SQPrinter = row.PrinterName ?? string.Empty, SQUserName = row.UserName, SQLocation = row.Location, SQUseDefault = row.UseDefault });
                // Without this Commit, none of the deletes or inserts above take effect.
                db.Commit();
            }
            // The return is true whenever the method gets this far; it does not depend on how many
            // rows changed.
            return true;
        }

        /// <summary>This machine's local set, its printers and its documents.</summary>
        public string DeleteCurrentLocalSet()
        {
            // The four deletes for this machine share one handle and one Commit.
            using (var db = Open(true))
            {
                // One parameter object serves all four statements, so every table is filtered by
                // the same machine name.
                var machine = new { SQMachine = Environment.MachineName };
                db.Execute("DELETE FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachine", machine);
                // tblFormsP is not filtered on bitGlobal: all of its rows belong to a machine.
                db.Execute("DELETE FROM tblFormsP WHERE strMachine = @SQMachine", machine);
                // The document and label tables keep their global rows, so only this machine's
                // local documents go.
                db.Execute("DELETE FROM tblFormsDocs WHERE bitGlobal = 0 AND strMachine = @SQMachine", machine);
                db.Execute("DELETE FROM tblFormsLabelDocs WHERE bitGlobal = 0 AND strMachine = @SQMachine", machine);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Every machine's local sets, printers and documents.</summary>
        public string DeleteAllLocalSet()
        {
            // The same four tables as DeleteCurrentLocalSet are cleared here, but for every
            // machine.
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblForms WHERE bitGlobal = 0");
                // With no filter, every machine's printer row goes. This matches the per-machine
                // nature of tblFormsP.
                db.Execute("DELETE FROM tblFormsP");
                db.Execute("DELETE FROM tblFormsDocs WHERE bitGlobal = 0");
                db.Execute("DELETE FROM tblFormsLabelDocs WHERE bitGlobal = 0");
                db.Commit();
            }
            return Success;
        }

        /// <summary>Every set, and the customers' own invoice/order layouts that named their documents.</summary>
        public string DeleteAllSet()
        {
            using (var db = Open(true))
            {
                // tblForms is cleared without a filter here, so the global row goes as well.
                db.Execute("DELETE FROM tblForms");
                db.Execute("DELETE FROM tblFormsP");
                db.Execute("DELETE FROM tblFormsDocs");
                db.Execute("DELETE FROM tblFormsLabelDocs");
                // The customers' layout names are cleared because the documents they named were
                // just deleted. The WHERE touches only customers with at least one non-empty name.
                db.Execute("UPDATE tblCustomers SET strINVFormDocName = NULL, strORDFormDocName = NULL WHERE ISNULL(strINVFormDocName,'') <> '' OR ISNULL(strORDFormDocName,'') <> ''");
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Replaces the global set, or this machine's local set and its printers, in one transaction.
        /// </summary>
        public string SaveFormsSet(FormSetsSaveRequestEntity pRequestEntity)
        {
            // The delete and inserts run on one handle. The old row stays until Commit makes the
            // replacement final.
            using (var db = Open(true))
            {
                // With no Forms given, a default entity is written, so the scope still ends with
                // exactly one row.
                FormsEntity forms = pRequestEntity.Forms ?? new FormsEntity();
                forms.IsGlobal = pRequestEntity.IsGlobal;
                // A global row carries no machine. A local row takes this machine's name, which
                // also picks the rows to delete below.
                forms.Machine = pRequestEntity.IsGlobal ? null : Environment.MachineName;
                // The delete runs before the insert, so the scope holds one row afterwards and the
                // Single reads find just that row.
                if (pRequestEntity.IsGlobal)
                    db.Execute("DELETE FROM tblForms WHERE bitGlobal = 1");
                else
                    db.Execute("DELETE FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachine", new { SQMachine = forms.Machine });
                db.Insert("tblForms", forms, FormsMap);
                // Printers are per machine, so a global save leaves tblFormsP untouched.
                if (!pRequestEntity.IsGlobal)
                {
                    // A missing FormsP falls back to a default entity, so the machine still gets a
                    // printer row.
                    FormsPEntity printers = pRequestEntity.FormsP ?? new FormsPEntity();
                    // The printer row is tied to the same machine as the local forms row written
                    // above.
                    printers.Machine = forms.Machine;
                    db.Execute("DELETE FROM tblFormsP WHERE strMachine = @SQMachine", new { SQMachine = forms.Machine });
                    db.Insert("tblFormsP", printers, FormsPMap);
                }
                db.Commit();
            }
            return Success;
        }

        /// <summary>The customers whose own invoice layout is the named document.</summary>
        public IEnumerable<string> GetCustomerInvDocList(string pCurrentInvFormDocName) =>
            Values<string>("SELECT strCustDesc FROM tblCustomers WHERE strINVFormDocName = @SQName ORDER BY strCustDesc", new { SQName = pCurrentInvFormDocName });

        /// <summary>The customers whose own order layout is the named document.</summary>
        public IEnumerable<string> GetCustomerSODocList(string pCurrentSOFormDocName) =>
            Values<string>("SELECT strCustDesc FROM tblCustomers WHERE strORDFormDocName = @SQName ORDER BY strCustDesc", new { SQName = pCurrentSOFormDocName });
    }
}
