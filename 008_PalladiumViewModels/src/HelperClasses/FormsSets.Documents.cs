/*
 * Maps each document-type key to its column in tblForms (layouts) and tblFormsP (printers),
 * exposes every type's layout and printer as properties over the _forms and _printers
 * dictionaries, and writes edits back. SaveSet first checks whether the target rows exist. Then,
 * in one transaction, it updates or inserts the tblForms row, which is either the global row or
 * this machine's row. For a local set it does the same for the machine's tblFormsP row. Changed
 * compares current values with _fetchedForms/_fetchedPrinters so that only edited, column-mapped
 * keys are written, and UpdateRow/InsertRow/Execute turn those into parameterised SQL.
 */
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// The rest of the document types the form setup screen edits, and the saving and clearing of
    /// the sets (clFormsSets.SaveSet/Delete* in the main program: the same rows of tblForms/tblFormsP).
    /// </summary>
    public partial class FormsSets
    {
        /// <summary>
        /// Fills the key-to-column maps once per process. A key can map to different columns in the
        /// two tables: RQ is col17 in tblForms but col15 in tblFormsP, and STBBF is col20 against
        /// col17. Always look up the map for the table being written.
        /// </summary>
        static FormsSets()
        {
            FormColumns["PO"] = "strPO";
            FormColumns["PI"] = "strPI";
            FormColumns["DN"] = "strDN";
            FormColumns["ST"] = "strST";
            FormColumns["RC"] = "strRC";
            FormColumns["RM"] = "strRM";
            // Some types are stored under generic colNN columns rather than str-prefixed names.
            FormColumns["RQ"] = "col17";
            FormColumns["STBBF"] = "col20";
            FormColumns["STSLS"] = "col22";
            FormColumns["GR"] = "strGR";
            FormColumns["LBL"] = "strLBL";
            FormColumns["Collection1"] = "strColFrm1";
            FormColumns["Collection2"] = "strColFrm2";
            FormColumns["Collection3"] = "strColFrm3";
            FormColumns["InvPL"] = "strInvPL";
            FormColumns["RMApproved"] = "strRMApproved";
            FormColumns["RFQ"] = "strRFQ";
            FormColumns["InvADJ"] = "strInvADJ";
            FormColumns["InvTRF"] = "strInvTRF";
            FormColumns["Voucher"] = "strVoucher";
            FormColumns["ManJob"] = "strManJob";
            FormColumns["ManWIP"] = "strManWIP";
            FormColumns["InvWO"] = "strInvWO";
            FormColumns["InvIntReq"] = "strInvIntReq";
            FormColumns["InvIssReq"] = "strInvIssReq";
            FormColumns["HP"] = "strHP";
            FormColumns["OSOS"] = "strOSOS";
            FormColumns["HPCS"] = "strHPCS";
            FormColumns["InvBT"] = "strInvBT";
            FormColumns["InvBTO"] = "strInvBTO";
            FormColumns["IN"] = "strIN";
            FormColumns["SO"] = "strSO";
            FormColumns["QU"] = "strQu";
            // The receivables e-mail texts share tblForms with the layouts, so the same
            // Changed/UpdateRow path saves them.
            FormColumns["ReceivablesEmailSI"] = "col10";
            FormColumns["ReceivablesEmailSO"] = "col41";
            FormColumns["ReceivablesEmailSQ"] = "col42";
            FormColumns["ReceivablesEmailCL"] = "col47";
            FormColumns["ReceivablesEmailPL"] = "col48";
            FormColumns["ReceivablesEmailOverdueInvoices"] = "col68";
            // The printer map has entries with no layout column (POS, SP, STORD) and lacks some
            // layout keys (OSOS, IN, SO, QU and the e-mail texts). Changed skips any key missing
            // from the map passed to it.
            PrinterColumns["PO"] = "strPO";
            PrinterColumns["PI"] = "strPI";
            PrinterColumns["DN"] = "strDN";
            PrinterColumns["ST"] = "strST";
            PrinterColumns["RC"] = "strRC";
            PrinterColumns["RM"] = "strRM";
            PrinterColumns["POS"] = "col14";
            PrinterColumns["RQ"] = "col15";
            PrinterColumns["STBBF"] = "col17";
            PrinterColumns["STSLS"] = "col19";
            PrinterColumns["GR"] = "strGR";
            PrinterColumns["LBL"] = "strLBL";
            PrinterColumns["SP"] = "strSP";
            PrinterColumns["Collection1"] = "strColFrm1";
            PrinterColumns["Collection2"] = "strColFrm2";
            PrinterColumns["Collection3"] = "strColFrm3";
            PrinterColumns["InvPL"] = "strInvPL";
            PrinterColumns["RMApproved"] = "strRMApproved";
            PrinterColumns["RFQ"] = "strRFQ";
            PrinterColumns["InvADJ"] = "strInvADJ";
            PrinterColumns["InvTRF"] = "strInvTRF";
            PrinterColumns["Voucher"] = "strVoucher";
            PrinterColumns["ManJob"] = "strManJob";
            PrinterColumns["ManWIP"] = "strManWIP";
            PrinterColumns["InvWO"] = "strInvWO";
            PrinterColumns["InvIntReq"] = "strInvIntReq";
            PrinterColumns["InvIssReq"] = "strInvIssReq";
            PrinterColumns["HP"] = "strHP";
            PrinterColumns["STORD"] = "col49";
            PrinterColumns["HPCS"] = "col50";
            PrinterColumns["InvBT"] = "strInvBT";
            PrinterColumns["InvBTO"] = "strInvBTO";
        }

        // Layout (raw: no built-in fallback) of each document type as the screen edits it. The
        // bank reconciliation and workshop types (InvBRC, WS*) have no column in tblForms/tblFormsP:
        // they are kept for the session only.
        public string PO { get { return Form("PO"); } set { _forms["PO"] = value; } }
        public string PI { get { return Form("PI"); } set { _forms["PI"] = value; } }
        public string DN { get { return Form("DN"); } set { _forms["DN"] = value; } }
        public string ST { get { return Form("ST"); } set { _forms["ST"] = value; } }
        public string RC { get { return Form("RC"); } set { _forms["RC"] = value; } }
        public string RM { get { return Form("RM"); } set { _forms["RM"] = value; } }
        public string RQ { get { return Form("RQ"); } set { _forms["RQ"] = value; } }
        public string STBBF { get { return Form("STBBF"); } set { _forms["STBBF"] = value; } }
        public string STSLS { get { return Form("STSLS"); } set { _forms["STSLS"] = value; } }
        public string GR { get { return Form("GR"); } set { _forms["GR"] = value; } }
        public string LBL { get { return Form("LBL"); } set { _forms["LBL"] = value; } }
        public string Collection1 { get { return Form("Collection1"); } set { _forms["Collection1"] = value; } }
        public string Collection2 { get { return Form("Collection2"); } set { _forms["Collection2"] = value; } }
        public string Collection3 { get { return Form("Collection3"); } set { _forms["Collection3"] = value; } }
        public string InvPL { get { return Form("InvPL"); } set { _forms["InvPL"] = value; } }
        public string RMApproved { get { return Form("RMApproved"); } set { _forms["RMApproved"] = value; } }
        public string RFQ { get { return Form("RFQ"); } set { _forms["RFQ"] = value; } }
        public string InvADJ { get { return Form("InvADJ"); } set { _forms["InvADJ"] = value; } }
        public string InvTRF { get { return Form("InvTRF"); } set { _forms["InvTRF"] = value; } }
        public string Voucher { get { return Form("Voucher"); } set { _forms["Voucher"] = value; } }
        public string ManJob { get { return Form("ManJob"); } set { _forms["ManJob"] = value; } }
        public string ManWIP { get { return Form("ManWIP"); } set { _forms["ManWIP"] = value; } }
        public string InvWO { get { return Form("InvWO"); } set { _forms["InvWO"] = value; } }
        public string InvIntReq { get { return Form("InvIntReq"); } set { _forms["InvIntReq"] = value; } }
        public string InvIssReq { get { return Form("InvIssReq"); } set { _forms["InvIssReq"] = value; } }
        public string HP { get { return Form("HP"); } set { _forms["HP"] = value; } }
        public string OSOS { get { return Form("OSOS"); } set { _forms["OSOS"] = value; } }
        public string HPCS { get { return Form("HPCS"); } set { _forms["HPCS"] = value; } }
        public string InvBT { get { return Form("InvBT"); } set { _forms["InvBT"] = value; } }
        public string InvBTO { get { return Form("InvBTO"); } set { _forms["InvBTO"] = value; } }
        /// <summary>
        /// This constructor maps no tblForms column for DA, TK, SH, MS, SP, SHLBL or MSLBL, so
        /// Changed drops these keys when SaveSet runs.
        /// </summary>
        public string DA { get { return Form("DA"); } set { _forms["DA"] = value; } }
        public string TK { get { return Form("TK"); } set { _forms["TK"] = value; } }
        public string SH { get { return Form("SH"); } set { _forms["SH"] = value; } }
        public string MS { get { return Form("MS"); } set { _forms["MS"] = value; } }
        public string SP { get { return Form("SP"); } set { _forms["SP"] = value; } }
        public string SHLBL { get { return Form("SHLBL"); } set { _forms["SHLBL"] = value; } }
        public string MSLBL { get { return Form("MSLBL"); } set { _forms["MSLBL"] = value; } }
        public string InvBRC { get { return Form("InvBRC"); } set { _forms["InvBRC"] = value; } }
        public string WSIJB { get { return Form("WSIJB"); } set { _forms["WSIJB"] = value; } }
        public string WSPJB { get { return Form("WSPJB"); } set { _forms["WSPJB"] = value; } }
        public string WSQU { get { return Form("WSQU"); } set { _forms["WSQU"] = value; } }
        public string WSSI { get { return Form("WSSI"); } set { _forms["WSSI"] = value; } }
        public string WSWIP { get { return Form("WSWIP"); } set { _forms["WSWIP"] = value; } }

        /// <summary>
        /// Setters write straight into _printers. Only keys present in PrinterColumns reach
        /// tblFormsP on save.
        /// </summary>
        public string PrinterPO { get { return Printer("PO"); } set { _printers["PO"] = value; } }
        public string PrinterPI { get { return Printer("PI"); } set { _printers["PI"] = value; } }
        public string PrinterST { get { return Printer("ST"); } set { _printers["ST"] = value; } }
        public string PrinterRC { get { return Printer("RC"); } set { _printers["RC"] = value; } }
        public string PrinterRM { get { return Printer("RM"); } set { _printers["RM"] = value; } }
        public string PrinterRQ { get { return Printer("RQ"); } set { _printers["RQ"] = value; } }
        public string PrinterSTBBF { get { return Printer("STBBF"); } set { _printers["STBBF"] = value; } }
        public string PrinterSTSLS { get { return Printer("STSLS"); } set { _printers["STSLS"] = value; } }
        public string PrinterGR { get { return Printer("GR"); } set { _printers["GR"] = value; } }
        public string PrinterLBL { get { return Printer("LBL"); } set { _printers["LBL"] = value; } }
        public string PrinterSP { get { return Printer("SP"); } set { _printers["SP"] = value; } }
        public string PrinterCollection1 { get { return Printer("Collection1"); } set { _printers["Collection1"] = value; } }
        public string PrinterCollection2 { get { return Printer("Collection2"); } set { _printers["Collection2"] = value; } }
        public string PrinterCollection3 { get { return Printer("Collection3"); } set { _printers["Collection3"] = value; } }
        public string PrinterInvPL { get { return Printer("InvPL"); } set { _printers["InvPL"] = value; } }
        public string PrinterRMApproved { get { return Printer("RMApproved"); } set { _printers["RMApproved"] = value; } }
        public string PrinterRFQ { get { return Printer("RFQ"); } set { _printers["RFQ"] = value; } }
        public string PrinterInvADJ { get { return Printer("InvADJ"); } set { _printers["InvADJ"] = value; } }
        public string PrinterInvTRF { get { return Printer("InvTRF"); } set { _printers["InvTRF"] = value; } }
        public string PrinterVoucher { get { return Printer("Voucher"); } set { _printers["Voucher"] = value; } }
        public string PrinterManJob { get { return Printer("ManJob"); } set { _printers["ManJob"] = value; } }
        public string PrinterManWIP { get { return Printer("ManWIP"); } set { _printers["ManWIP"] = value; } }
        public string PrinterInvWO { get { return Printer("InvWO"); } set { _printers["InvWO"] = value; } }
        public string PrinterInvIntReq { get { return Printer("InvIntReq"); } set { _printers["InvIntReq"] = value; } }
        public string PrinterInvIssReq { get { return Printer("InvIssReq"); } set { _printers["InvIssReq"] = value; } }
        public string PrinterHP { get { return Printer("HP"); } set { _printers["HP"] = value; } }
        public string PrinterSTORD { get { return Printer("STORD"); } set { _printers["STORD"] = value; } }
        public string PrinterHPCS { get { return Printer("HPCS"); } set { _printers["HPCS"] = value; } }
        public string PrinterInvBT { get { return Printer("InvBT"); } set { _printers["InvBT"] = value; } }
        public string PrinterInvBTO { get { return Printer("InvBTO"); } set { _printers["InvBTO"] = value; } }
        public string PrinterInvBRC { get { return Printer("InvBRC"); } set { _printers["InvBRC"] = value; } }
        public string PrinterWSIJB { get { return Printer("WSIJB"); } set { _printers["WSIJB"] = value; } }
        public string PrinterWSPJB { get { return Printer("WSPJB"); } set { _printers["WSPJB"] = value; } }
        public string PrinterWSQU { get { return Printer("WSQU"); } set { _printers["WSQU"] = value; } }
        public string PrinterWSSI { get { return Printer("WSSI"); } set { _printers["WSSI"] = value; } }
        public string PrinterWSWIP { get { return Printer("WSWIP"); } set { _printers["WSWIP"] = value; } }

        // The values as read: saving writes only what the screen changed, so a value this machine
        // takes over from the global set stays unset here (it keeps following the global one) and
        // the columns the screen does not edit keep their stored values.
        private readonly Dictionary<string, string> _fetchedForms = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private readonly Dictionary<string, string> _fetchedPrinters = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// Writes the set back: the global row (bitGlobal = 1) or this machine's row and its printers,
        /// in one transaction.
        /// </summary>
        public async Task SaveSet()
        {
            // An empty or null _connectionString falls back to the connection string from
            // BaseViewModelDB.
            string connectionString = string.IsNullOrEmpty(_connectionString) ? new BaseViewModelDB().GetConnectionString() : _connectionString;
            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                connection.Open();
                // The same filter text serves both the existence check and the UPDATE's WHERE
                // clause. In the UPDATE, Execute binds @SQMachName to Environment.MachineName, so
                // a local set always targets the row of the machine running the code.
                string rowFilter = _globalSet ? "bitGlobal = 1" : "bitGlobal = 0 AND strMachine = @SQMachName";
                // Both existence checks run on the open connection before the transaction begins.
                // Their results only decide between UPDATE and INSERT.
                bool formRowExists = ReadRow(connection, "SELECT * FROM tblForms WHERE " + rowFilter) != null;
                // tblFormsP is looked up by machine alone, with no bitGlobal filter. Its result is
                // used only when the set is local.
                bool printerRowExists = ReadRow(connection, "SELECT * FROM tblFormsP WHERE strMachine = @SQMachName") != null;
                // Everything written below commits together. If any command throws, disposing the
                // uncommitted SqlTransaction rolls back both tables.
                using (SqlTransaction transaction = connection.BeginTransaction())
                {
                    // For example, if PO was fetched as "Inv1" and the screen now holds "Inv2",
                    // formValues is {"strPO": "Inv2"}. If nothing changed, it is empty and
                    // UpdateRow issues no statement.
                    Dictionary<string, object> formValues = Changed(_forms, _fetchedForms, FormColumns);
                    if (formRowExists)
                        UpdateRow(connection, transaction, "tblForms", rowFilter, formValues);
                    else
                    {
                        // The identifying columns are added only on insert. A new row therefore
                        // gets bitGlobal and strMachine even when no layout changed, which still
                        // creates the row.
                        formValues["bitGlobal"] = _globalSet;
                        // The global row stores NULL in strMachine. The cast to object lets both
                        // branches of the conditional share a type.
                        formValues["strMachine"] = _globalSet ? (object)DBNull.Value : Environment.MachineName;
                        InsertRow(connection, transaction, "tblForms", formValues);
                    }
                    // A global save never touches tblFormsP; printers are saved only for this
                    // machine.
                    if (!_globalSet)
                    {
                        Dictionary<string, object> printerValues = Changed(_printers, _fetchedPrinters, PrinterColumns);
                        if (printerRowExists)
                            UpdateRow(connection, transaction, "tblFormsP", "strMachine = @SQMachName", printerValues);
                        else
                        {
                            // tblFormsP rows are identified by machine name only, so that is the
                            // one identifying column added on insert.
                            printerValues["strMachine"] = Environment.MachineName;
                            InsertRow(connection, transaction, "tblFormsP", printerValues);
                        }
                    }
                    // The commit is the only point where changes become visible. An exception
                    // before it leaves both tables as they were.
                    transaction.Commit();
                }
            }
        }

        // Column -> new value of each entry the screen changed since it was read.
        private static Dictionary<string, object> Changed(Dictionary<string, string> pValues, Dictionary<string, string> pFetched, Dictionary<string, string> pColumns)
        {
            // The result is keyed by column name, case-insensitively. Two keys mapped to the same
            // column would collapse into one entry, and the later key in iteration order wins.
            Dictionary<string, object> changed = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            foreach (KeyValuePair<string, string> entry in pValues)
            {
                string column, fetched;
                // A key is written only if it has a column and its value differs from the fetched
                // one, with null counted as "". A null value fetched as "" is unchanged and
                // skipped. A key never fetched counts as changed, even when its value is "".
                if (pColumns.TryGetValue(entry.Key, out column) && !(pFetched.TryGetValue(entry.Key, out fetched) && fetched == (entry.Value ?? "")))
                    changed[column] = entry.Value ?? "";
            }
            return changed;
        }

        /// <summary>
        /// Used for both tables. pFilter is pasted into the SQL as it stands, and only the values
        /// travel as parameters.
        /// </summary>
        private static void UpdateRow(SqlConnection pConnection, SqlTransaction pTransaction, string pTable, string pFilter, Dictionary<string, object> pValues)
        {
            // With no changed columns the row is left untouched and no command reaches the server.
            if (pValues.Count == 0)
                return;
            // Columns are copied into a list once, so the @pN index in the SQL and the value order
            // in Execute come from the same sequence.
            List<string> columns = pValues.Keys.ToList();
            // For example, {strPO, col17} with the global filter gives "UPDATE tblForms SET
            // [strPO] = @p0,[col17] = @p1 WHERE bitGlobal = 1". Column names are bracketed, and
            // values are never inlined.
            string sql = "UPDATE " + pTable + " SET " + string.Join(",", columns.Select((column, i) => "[" + column + "] = @p" + i)) + " WHERE " + pFilter;
            // Values here always come from Changed, which replaces null with "", so no DBNull
            // handling is needed on this path.
            Execute(pConnection, pTransaction, sql, columns.Select(column => pValues[column]).ToList());
        }

        /// <summary>Removes this machine's forms, printers and document lists.</summary>
        public async Task DeleteCurrentLocalSet()
        {
            // The delete runs through FormsSetsDB, outside SaveSet's connection and transaction.
            // The values held in this object's dictionaries are left as they are.
            await new FormsSetsDB().DeleteCurrentLocalSet();
        }

        /// <summary>Removes every machine's sets; the global ones stay.</summary>
        public async Task DeleteAllLocalSets()
        {
            // Like DeleteCurrentLocalSet, this goes through FormsSetsDB, and this object's
            // dictionaries are not cleared.
            await new FormsSetsDB().DeleteAllLocalSet();
        }

        /// <summary>Removes every set, global and local, and the customers' own document forms.</summary>
        public async Task DeleteAllSets()
        {
            // Like the other deletes, this goes through FormsSetsDB, and this object's
            // dictionaries are not cleared.
            await new FormsSetsDB().DeleteAllSet();
        }

        /// <summary>
        /// Inserts exactly the columns in pRow. Any column not listed gets the table's default or
        /// NULL.
        /// </summary>
        private static void InsertRow(SqlConnection pConnection, SqlTransaction pTransaction, string pTable, Dictionary<string, object> pRow)
        {
            List<string> columns = pRow.Keys.ToList();
            // For example, {strPO, strMachine} on tblFormsP gives "INSERT INTO tblFormsP
            // ([strPO],[strMachine]) VALUES (@p0,@p1)".
            string sql = "INSERT INTO " + pTable + " (" + string.Join(",", columns.Select(column => "[" + column + "]")) + ") VALUES ("
                + string.Join(",", columns.Select((column, i) => "@p" + i)) + ")";
            // Null entries become DBNull.Value, because a parameter holding a null reference would
            // not send a SQL NULL.
            Execute(pConnection, pTransaction, sql, columns.Select(column => pRow[column] ?? DBNull.Value).ToList());
        }

        /// <summary>
        /// Runs one statement enlisted in the caller's transaction. A command on a connection with
        /// an open transaction must carry that transaction, or ExecuteNonQuery throws.
        /// </summary>
        private static void Execute(SqlConnection pConnection, SqlTransaction pTransaction, string pSql, List<object> pValues)
        {
            using (SqlCommand command = new SqlCommand(pSql, pConnection, pTransaction))
            {
                // @SQMachName is added to every command whether or not the SQL names it. This lets
                // the local-set filters bind, while INSERT statements simply leave it unused.
                command.Parameters.AddWithValue("@SQMachName", Environment.MachineName);
                // A null list means only the machine-name parameter is bound.
                if (pValues != null)
                    for (int i = 0; i < pValues.Count; i++)
                        command.Parameters.AddWithValue("@p" + i, pValues[i]);
                // The affected-row count is discarded, so an UPDATE that matches no row does not
                // raise an error.
                command.ExecuteNonQuery();
            }
        }
    }
}
