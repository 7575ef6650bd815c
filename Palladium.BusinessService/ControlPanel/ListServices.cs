/*
 * Control-panel services that read and write small lookup tables through ServiceBase's Query,
 * Single, Scalar, Execute and Upsert helpers, one class per table. The generic CodeListService
 * holds the shared read, add, edit and delete path. Each reason-code subclass supplies only its
 * table name, key column and column-to-property map, then exposes those four operations under its
 * own method names. The other classes each wrap one table or server view: custom reports, job
 * titles, countries, account security counts, POS displays, payment terms, the database's own
 * connections, and label form sets keyed by this machine's name. Multi-row saves run on one
 * connection opened with Open(true) and call Commit once, after their loop.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// A list of codes with a description and an inactive flag (the reason-code tables): read all,
    /// add, edit by code, delete by code (true when one went).
    /// </summary>
    public abstract class CodeListService<T> : ServiceBase where T : new()
    {
        /// <summary>
        /// Table, CodeColumn and Map are concatenated straight into the SQL text. Table and
        /// CodeColumn must therefore return a real table and column name, and Map lists
        /// column=Property pairs, as in the subclasses' "lngID=ID".
        /// </summary>
        protected abstract string Table { get; }
        protected abstract string CodeColumn { get; }
        protected abstract string Map { get; }

        /// <summary>
        /// Reads every row ordered by the code column, with Map telling which columns fill which
        /// properties of T; null is passed for the parameters because the query takes none.
        /// </summary>
        protected IEnumerable<T> All() => Query<T>("SELECT * FROM " + Table + " ORDER BY " + CodeColumn, null, Map);

        /// <summary>
        /// Runs Upsert on its own connection so that a false result, taken here as the code already
        /// being there, throws before Commit is reached; the caller then gets the exception instead
        /// of Success.
        /// </summary>
        protected string Add(T entity)
        {
            using (var db = Open(true))
            {
                if (!db.Upsert(Table, CodeColumn, entity, Map))
                    throw new InvalidOperationException("The code already exists.");
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Edit ignores Upsert's result and always returns Success.
        /// </summary>
        protected string Edit(T entity)
        {
            Upsert(Table, CodeColumn, entity, Map);
            return Success;
        }

        /// <summary>
        /// The parameter is named SQstrReasonCode for every table and is matched against whichever
        /// CodeColumn the subclass gives. The result is true only when Execute reports at least one
        /// deleted row, so an unknown code gives false rather than an error.
        /// </summary>
        protected bool Delete(string code) => Execute("DELETE FROM " + Table + " WHERE " + CodeColumn + " = @SQstrReasonCode", new { SQstrReasonCode = code }) > 0;
    }

    /// <summary>
    /// Each subclass below only fixes the table, key column and map; its public methods pass
    /// straight through to All, Add, Edit and Delete.
    /// </summary>
    public class AuthorizationReasonService : CodeListService<AuthorizationReasonEntity>
    {
        protected override string Table => "tblAuthorizeReasons";
        protected override string CodeColumn => "strAuthReasonCode";
        protected override string Map => "lngID=ID";
        public IEnumerable<AuthorizationReasonEntity> GetAllAuthorizationReasons() => All();
        public string AddAuthorizationReason(AuthorizationReasonEntity authorizationReasonEntity) => Add(authorizationReasonEntity);
        public string EditAuthorizationReason(AuthorizationReasonEntity authorizationReasonEntity) => Edit(authorizationReasonEntity);
        public bool DeleteAuthorizationReason(string authorizationReasonCode) => Delete(authorizationReasonCode);
    }

    public class CreditNoteReasonCodesService : CodeListService<CreditNoteReasonCodesEntity>
    {
        protected override string Table => "tblCreditNoteReasons";
        protected override string CodeColumn => "strCNReasonCode";
        protected override string Map => "lngID=ID";
        public IEnumerable<CreditNoteReasonCodesEntity> GetAllCreditNoteReasonCodes() => All();
        public string AddCreditNoteReasonCode(CreditNoteReasonCodesEntity creditNoteReasonCodesEntity) => Add(creditNoteReasonCodesEntity);
        public string EditCreditNoteReasonCode(CreditNoteReasonCodesEntity creditNoteReasonCodesEntity) => Edit(creditNoteReasonCodesEntity);
        public bool DeleteCreditNoteReasonCode(string creditNoteReasonCode) => Delete(creditNoteReasonCode);
    }

    public class RepackReasonService : CodeListService<RepackReasonEntity>
    {
        protected override string Table => "tblRepackReasons";
        protected override string CodeColumn => "strRepackagingReasonCode";
        protected override string Map => "lngID=ID";
        public IEnumerable<RepackReasonEntity> GetAllRepackReasonReasons() => All();
        public string AddRepackagingReason(RepackReasonEntity repackReasonEntity) => Add(repackReasonEntity);
        public string EditRepackagingReason(RepackReasonEntity repackReasonEntity) => Edit(repackReasonEntity);
        public bool DeleteRepackReason(string repackReasonCode) => Delete(repackReasonCode);
    }

    public class RequisitionReasonService : CodeListService<RequisitionReasonEntity>
    {
        protected override string Table => "tblRequisitionReasons";
        protected override string CodeColumn => "strIRReasonCode";
        /// <summary>
        /// Unlike the other reason tables, the code and description columns are mapped by name to
        /// RequisitionReasonCode and RequisitionReasonDesc here, not only lngID to ID.
        /// </summary>
        protected override string Map => "lngID=ID,strIRReasonCode=RequisitionReasonCode,strIRReasonDesc=RequisitionReasonDesc";
        public IEnumerable<RequisitionReasonEntity> GetAllRequisitionReasonReasons() => All();
        public string AddRequisitionReason(RequisitionReasonEntity requisitionReasonEntity) => Add(requisitionReasonEntity);
        public string EditRequisitionReason(RequisitionReasonEntity requisitionReasonEntity) => Edit(requisitionReasonEntity);
        public bool DeleteRequisitionReason(string requisitionReasonCode) => Delete(requisitionReasonCode);
    }

    public class SalesOrderReasonService : CodeListService<SalesOrderReasonEntity>
    {
        protected override string Table => "tblSalesOrderReasons";
        protected override string CodeColumn => "strSOReasonCode";
        protected override string Map => "lngID=ID";
        public IEnumerable<SalesOrderReasonEntity> GetAllSalesOrderReasons() => All();
        public string AddSalesOrderReason(SalesOrderReasonEntity salesOrderReasonEntity) => Add(salesOrderReasonEntity);
        public string EditSalesOrderReason(SalesOrderReasonEntity salesOrderReasonEntity) => Edit(salesOrderReasonEntity);
        public bool DeleteSalesOrderReason(string salesOrderReasonCode) => Delete(salesOrderReasonCode);
    }

    public class StatusTypesService : CodeListService<StatusTypesEntity>
    {
        protected override string Table => "tblStatusTypes";
        protected override string CodeColumn => "strStatusTypeCode";
        protected override string Map => "lngID=ID";
        public IEnumerable<StatusTypesEntity> GetAllStatusTypes() => All();
        public string AddStatusTypes(StatusTypesEntity statusTypesEntity) => Add(statusTypesEntity);
        public string EditStatusTypes(StatusTypesEntity statusTypesEntity) => Edit(statusTypesEntity);
        public bool DeleteStatusTypes(string statusTypeCode) => Delete(statusTypeCode);
    }

    /// <summary>Custom reports per module (tblCustRpt); an edit may rename (OldName).</summary>
    public class CustRptService : ServiceBase
    {
        /// <summary>
        /// Orders by module and then name, so each module's reports come back together.
        /// </summary>
        public IEnumerable<CustRptEntity> GetAllCustRpts() => Query<CustRptEntity>("SELECT * FROM tblCustRpt ORDER BY intModule, strName");

        public string AddCustRpt(CustRptEntity custRptEntity)
        {
            // Takes Name, Desc, Module and Path from the entity and runs a single insert with no
            // transaction of its own.
            Execute("INSERT INTO tblCustRpt (strName, strDesc, intModule, strPath) VALUES (@strName, @strDesc, @intModule, @strPath)", new { strName = custRptEntity.Name, strDesc = custRptEntity.Desc, intModule = custRptEntity.Module, strPath = custRptEntity.Path });
            return Success;
        }

        public string EditCustRpt(CustRptEntity custRptEntity)
        {
            // strOldName falls back to Name when OldName is null or empty, so a plain edit finds
            // the row by its current name. For example, Name "Stock" with OldName "Stock list"
            // renames the row "Stock list" to "Stock". Success is returned even when no row
            // matched.
            Execute("UPDATE tblCustRpt SET strName = @strName, strDesc = @strDesc, intModule = @intModule, strPath = @strPath WHERE strName = @strOldName",
                new { strName = custRptEntity.Name, strDesc = custRptEntity.Desc, intModule = custRptEntity.Module, strPath = custRptEntity.Path, strOldName = string.IsNullOrEmpty(custRptEntity.OldName) ? custRptEntity.Name : custRptEntity.OldName });
            return Success;
        }

        /// <summary>
        /// True only when at least one row with that name was removed.
        /// </summary>
        public bool DeleteCustRpt(string Name) => Execute("DELETE FROM tblCustRpt WHERE strName = @strName", new { strName = Name }) > 0;
    }

    /// <summary>Contact job titles (tblJobTitles, numbered by lngID).</summary>
    public class JobTitleService : ServiceBase
    {
        /// <summary>
        /// lngID is aliased to ID so it fills JobTitleEntity.ID, which SaveJobTitles uses to tell
        /// new titles from existing ones.
        /// </summary>
        public IEnumerable<JobTitleEntity> GetAllJobTitles() => Query<JobTitleEntity>("SELECT lngID AS ID, strJobTitle FROM tblJobTitles ORDER BY strJobTitle");

        /// <summary>Adds the new titles (ID 0) and renames the others.</summary>
        public string SaveJobTitles(ObservableCollection<JobTitleEntity> jobTitles)
        {
            using (var db = Open(true))
            {
                foreach (var title in jobTitles)
                {
                    // A zero ID marks a new title. The insert and SCOPE_IDENTITY run in one batch,
                    // and the new identity is written back onto the entity, so the caller's
                    // collection holds real IDs after the save. Any other ID renames the row with
                    // that lngID.
                    if (title.ID == 0)
                        title.ID = db.Scalar<long>("INSERT INTO tblJobTitles (strJobTitle) VALUES (@SQstrJobTitle); SELECT CAST(SCOPE_IDENTITY() AS bigint)", new { SQstrJobTitle = title.JobTitle });
                    else
                        db.Execute("UPDATE tblJobTitles SET strJobTitle = @SQstrJobTitle WHERE lngID = @lngID", new { SQstrJobTitle = title.JobTitle, lngID = title.ID });
                }
                // Commit runs once, after every title. If a statement throws part way, Commit is
                // not reached, but IDs already written back to earlier entities stay on them.
                db.Commit();
            }
            return Success;
        }

        public bool DeleteJobTitle(long ID) => Execute("DELETE FROM tblJobTitles WHERE lngID = @lngID", new { lngID = ID }) > 0;
    }

    /// <summary>Countries (tblCountries).</summary>
    public class CountryService : ServiceBase
    {
        public IEnumerable<CountryEntity> GetAllCountries() => Query<CountryEntity>("SELECT * FROM tblCountries ORDER BY strDisplayName");

        public CountryEntity GetCountry(string countryCode) => Single<CountryEntity>("SELECT * FROM tblCountries WHERE strCountryCode = @SQstrCountry", new { SQstrCountry = countryCode });

        public string SaveCountries(ObservableCollection<CountryEntity> countries)
        {
            using (var db = Open(true))
            {
                // Each country is upserted on strCountryCode with no map passed, unlike the term
                // and reason tables, and all rows share the single Commit below.
                foreach (var country in countries)
                    db.Upsert("tblCountries", "strCountryCode", country);
                db.Commit();
            }
            return Success;
        }
    }

    /// <summary>How many users each GL account is secured to (tblAccountsSec).</summary>
    public class AccountsSecService : ServiceBase
    {
        public int GetTotalCountFromAccountSec() => Scalar<int>("SELECT COUNT(*) FROM tblAccountsSec");

        /// <summary>
        /// glNumber is sent as a string parameter against intGLNumber, leaving the conversion to
        /// SQL Server.
        /// </summary>
        public int GetTotalCountFromAccountSecByGLNUmber(string glNumber) => Scalar<int>("SELECT COUNT(*) FROM tblAccountsSec WHERE intGLNumber = @intGLNumber", new { intGLNumber = glNumber });

        public int GetCountAccountSecByGLNUmberAndUserName(string glNumber, string userName)
        {
            // A count above zero means that user has a security row for that account.
            return Scalar<int>("SELECT COUNT(*) FROM tblAccountsSec WHERE intGLNumber = @intGLNumber AND strUserName = @strUserName", new { intGLNumber = glNumber, strUserName = userName });
        }
    }

    /// <summary>The customer display of a POS machine (tblPOSDisp).</summary>
    public class POSDispService : ServiceBase
    {
        /// <summary>
        /// strMachine is the key: one display row per machine name, the same key AddPOSDisp upserts
        /// on and DeletePOSDisp deletes by.
        /// </summary>
        public POSDispEntity GetPOSDisp(string Machiene) => Single<POSDispEntity>("SELECT * FROM tblPOSDisp WHERE strMachine = @SQMachine", new { SQMachine = Machiene });

        public string AddPOSDisp(POSDispEntity posDispEntity)
        {
            // Add is an upsert on strMachine, so saving a machine that already has a row goes
            // through the same call and still returns Success.
            Upsert("tblPOSDisp", "strMachine", posDispEntity);
            return Success;
        }

        public bool DeletePOSDisp(string Machiene) => Execute("DELETE FROM tblPOSDisp WHERE strMachine = @SQMachine", new { SQMachine = Machiene }) > 0;
    }

    /// <summary>Payment terms (tblTerms) and the company option to take receipts on sales orders.</summary>
    public class TermService : ServiceBase
    {
        /// <summary>
        /// bitIsHP and bitCOD map to IsHP and COD. AddTerm, EditTerm and GetCodTerms pass the same
        /// map, so terms read and written agree.
        /// </summary>
        public IEnumerable<TermEntity> GetAllTerms() => Query<TermEntity>("SELECT * FROM tblTerms ORDER BY strTerm", null, "bitIsHP=IsHP,bitCOD=COD");

        /// <summary>Adds the term; a term of that name already there is an error.</summary>
        public string AddTerm(TermEntity termEntity, bool IsARReciptsOnSalesOrder)
        {
            // IsARReciptsOnSalesOrder is not used by AddTerm or EditTerm. The Upsert runs on its
            // own connection so that a false result throws, naming the term, before Commit.
            using (var db = Open(true))
            {
                if (!db.Upsert("tblTerms", "strTerm", termEntity, "bitIsHP=IsHP,bitCOD=COD"))
                    throw new InvalidOperationException("The term " + termEntity.Term + " already exists.");
                db.Commit();
            }
            return Success;
        }

        public string EditTerm(TermEntity termEntity, bool IsARReciptsOnSalesOrder)
        {
            Upsert("tblTerms", "strTerm", termEntity, "bitIsHP=IsHP,bitCOD=COD");
            return Success;
        }

        /// <summary>
        /// Deletes by term name only; true when a row went.
        /// </summary>
        public bool DeleteTerm(string term) => Execute("DELETE FROM tblTerms WHERE strTerm = @SQTermName", new { SQTermName = term }) > 0;

        /// <summary>
        /// TOP 1 reads the first company options row; a NULL flag reads as false.
        /// </summary>
        public bool GetARReciptsOnSalesOrder() => Scalar<bool>("SELECT TOP 1 ISNULL(bitARReceiptsOnSalesOrder, 0) FROM tblCoOpts");

        /// <summary>The term flagged COD (the customers screen's payment terms COD), or an empty term.</summary>
        public TermEntity GetCodTerms() => Single<TermEntity>("SELECT TOP 1 * FROM tblTerms WHERE bitCOD = 1 ORDER BY strTerm", null, "bitIsHP=IsHP,bitCOD=COD") ?? new TermEntity();
    }

    /// <summary>Who is connected to the company database, and ending their connections or sessions.</summary>
    public class CompanyUserService : ServiceBase
    {
        public IEnumerable<CompanyUserEntity> GetAllCompanyUsers()
        {
            // master..sysprocesses has one row per server connection, and dbid = DB_ID() keeps
            // those on the current database. spid is cast to text so the SPID string can be handed
            // back to KillProcess.
            return Query<CompanyUserEntity>("SELECT DB_NAME(dbid) AS DBName, hostname AS MachineName, status AS Status, CAST(spid AS nvarchar(20)) AS SPID FROM master..sysprocesses WHERE dbid = DB_ID() ORDER BY hostname");
        }

        public string GetDatabaseName() => Scalar<string>("SELECT DB_NAME()");

        public string KillProcess(string spid)
        {
            // int.Parse turns the SPID text into a number before it is put into the KILL
            // statement, so text that is not an integer throws FormatException and no KILL runs.
            Execute("KILL " + int.Parse(spid));
            return Success;
        }

        /// <summary>Ends the sleeping connections to the database other than this one; how many, as text.</summary>
        public string KillAllSleepingProcess(string DatabaseName)
        {
            // DB_ID of the given name picks the database, and spid <> @@SPID leaves out the
            // connection running this query. The SPID list is read once, then each SPID is ended
            // by its own KILL statement.
            var sleeping = Values<int>("SELECT spid FROM master..sysprocesses WHERE dbid = DB_ID(@SQDatabase) AND status = 'sleeping' AND spid <> @@SPID", new { SQDatabase = DatabaseName });
            foreach (int spid in sleeping)
                Execute("KILL " + spid);
            // Returns how many sleeping SPIDs were found, as text, for example "3".
            return sleeping.Count.ToString();
        }

        public string DeleteUserSession(Guid sessionId)
        {
            // Removes the session row with that GUID; Success comes back even when no row had it.
            Execute("DELETE FROM tblUserSession WHERE uidSessionID = @SQSessionID", new { SQSessionID = sessionId });
            return Success;
        }
    }
}

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The label forms and printers of this machine (local sets) and of all machines (global sets),
    /// in tblFormsLabelDocs.
    /// </summary>
    public class FormLabelDocsService : ServiceBase
    {
        /// <summary>The global or this machine's set, or every row the machine sees when all are asked for.</summary>
        public IEnumerable<FormLabelDocsEntity> GetFormDocs(bool pGlobalDoc, bool pIsDisplayAll)
        {
            // Rows with a NULL or empty strMachine are seen by every machine. @SQAll = 1 drops the
            // global/local filter so both sets come back, local rows (bitGlobal 0) first.
            // bitGlobal is also returned as GlobalDoc to fill that property.
            return Query<FormLabelDocsEntity>("SELECT *, bitGlobal AS GlobalDoc FROM tblFormsLabelDocs WHERE (strMachine = @SQMachName OR strMachine IS NULL OR strMachine = '') AND (@SQAll = 1 OR bitGlobal = @SQbitGlobal) ORDER BY bitGlobal, strName",
                new { SQMachName = Environment.MachineName, SQAll = pIsDisplayAll, SQbitGlobal = pGlobalDoc });
        }

        public string AddFormDocSet(FormLabelDocsEntity pRequestEntity)
        {
            // A global set is stored with an empty strMachine, which GetFormDocs treats as seen
            // everywhere. A local one gets this machine's name; for example, GlobalDoc false on a
            // machine named POS1 stores strMachine POS1.
            Execute("INSERT INTO tblFormsLabelDocs (bitGlobal, strMachine, strName, strForm, strPrinter, bitDocDefault) VALUES (@SQbitGlobal, @SQMachName, @SQstrName, @SQstrForm, @SQstrPrinter, @SQbitDocDefault)",
                new { SQbitGlobal = pRequestEntity.GlobalDoc, SQMachName = pRequestEntity.GlobalDoc ? string.Empty : Environment.MachineName, SQstrName = pRequestEntity.Name, SQstrForm = pRequestEntity.Form, SQstrPrinter = pRequestEntity.Printer, SQbitDocDefault = pRequestEntity.DocDefault });
            return Success;
        }

        /// <summary>Clears the global set, or this machine's local set when it was changed, before it is saved again.</summary>
        public string DeleteFormDocsSet(bool pIsDirtyFormDocsSet, bool pIsGlobalDoc)
        {
            // The global set is cleared whenever pIsGlobalDoc is true, whatever the dirty flag. A
            // local set is cleared only when pIsDirtyFormDocsSet is true, and then only this
            // machine's rows go. In any other case nothing is deleted and Success still comes
            // back.
            if (pIsGlobalDoc)
                Execute("DELETE FROM tblFormsLabelDocs WHERE bitGlobal = 1");
            else if (pIsDirtyFormDocsSet)
                Execute("DELETE FROM tblFormsLabelDocs WHERE bitGlobal = 0 AND strMachine = @SQMachine", new { SQMachine = Environment.MachineName });
            return Success;
        }
    }
}
