/*
 * Resolves which report layout, printer and e-mail text each document type uses on this
 * workstation. It reads them from tblForms and tblFormsP into two case-insensitive caches. The
 * Fetch methods (LoadData, FetchPOSReportsPath, LoadDataDocuments and several self-fetching
 * getters) open a connection and read the global row, the machine row and the machine's printer
 * row. They then fill _forms and _printers for the keys asked for, preferring a non-empty machine
 * value over the global one. The plain getters only read the caches and return "" for any key not
 * yet fetched or set, so callers must load before reading. The warehouse getters fall back to the
 * built-in .rdlx layouts under the application's Forms folder.
 */
using Palladium.DataAccess.Repository;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// The forms (report layouts), printers and e-mail texts set up per document type: tblForms holds
    /// the global row (bitGlobal = 1) and one row per machine, tblFormsP the printers of each machine
    /// (clFormsSets in the main program reads the same rows). For a machine its own value wins over
    /// the global one; an empty value means none is set and the caller takes its built-in form.
    /// </summary>
    public partial class FormsSets
    {
        // Document key -> column in tblForms (the unnamed colNN columns sit where clFormsSets reads them).
        private static readonly Dictionary<string, string> FormColumns = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "POS", "col16" }, { "POSSO", "strPOSSO" }, { "POSSQ", "strPOSSQ" }, { "POSLB", "strPOSLB" },
            { "POSDE", "strPOSDE" }, { "POSMR", "strPOSMR" }, { "POSCD", "strPOSCD" }, { "POSVP", "strPOSVP" },
            { "POSRC", "strPOSRC" }, { "POSRCCopy", "strPOSRCCopy" },
            { "ReceivablesEmailCN", "col44" }, { "ReceivablesEmailRC", "col46" }, { "ReceivablesEmailST", "col49" },
            { "DA", "strDA" }, { "ReceivablesEmailDA", "col67" },
            { "TK", "strTK" }, { "SH", "strSH" }, { "MS", "strMS" }, { "SHLBL", "strSHLBL" }, { "MSLBL", "strMSLBL" },
            { "WarehouseEmailPS", "col57" }, { "WarehouseEmailMF", "col58" }, { "SP", "strSP" }, { "WarehouseEmailSP", "col56" },
            { "CRMOverDueTaskListing", "strCRMOverDueTaskListing" }, { "CRMProductivityReport", "strCRMProductivityReport" }, { "CRMStatusGroupReport", "strCRMStatusGroupReport" }
        };

        // Document key -> printer column in tblFormsP.
        private static readonly Dictionary<string, string> PrinterColumns = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "POS", "col14" }, { "POSSO", "strPOSSO" }, { "POSSQ", "strPOSSQ" }, { "POSLB", "strPOSLB" },
            { "POSDE", "strPOSDE" }, { "POSMR", "strPOSMR" }, { "POSCD", "strPOSCD" }, { "POSVP", "strPOSVP" },
            { "POSRC", "strPOSRC" }, { "POSRCCopy", "strPOSRCCopy" },
            { "TK", "strTK" }, { "SH", "strSH" }, { "MS", "strMS" }, { "SHLBL", "strSHLBL" }, { "MSLBL", "strMSLBL" },
            { "DA", "strDA" }
        };

        // The warehouse documents (pick ticket, packing slip, manifest and their labels) and their built-in layouts.
        private static readonly Dictionary<string, string> WarehouseDefaults = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "TK", "Ent_PickTicket" }, { "SH", "Ent_PackSlip" }, { "MS", "Ent_Manifest" }, { "SP", "Ent_StockPick" },
            { "SHLBL", "Ent_ShipLabel" }, { "MSLBL", "Ent_ContainerLabel" }
        };

        /// <summary>
        /// Set only by LoadDataDocuments, so TKShowTotalsOnDocNew stays false until that has run.
        /// </summary>
        private bool _showTotalsOnDocTK;

        /// <summary>
        /// When true, Fetch and ShowTotalsOnDoc skip the machine rows, leaving the global values
        /// and empty printers.
        /// </summary>
        private readonly bool _globalSet;
        private readonly string _connectionString;
        /// <summary>
        /// Case-insensitive like the column maps, so a key such as "posso" finds the entry that
        /// "POSSO" stored.
        /// </summary>
        private readonly Dictionary<string, string> _forms = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private readonly Dictionary<string, string> _printers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// Reads this machine's values over the global ones, from the company database.
        /// </summary>
        public FormsSets() : this(false, "")
        {
        }

        public FormsSets(bool pGlobalSet) : this(pGlobalSet, "")
        {
        }

        /// <summary>
        /// pGlobalSet reads the global row only (no printers: they belong to a machine); else this
        /// machine's values over the global ones. An empty connection string means the company database.
        /// </summary>
        public FormsSets(bool pGlobalSet, string pConnectionString)
        {
            _globalSet = pGlobalSet;
            _connectionString = pConnectionString;
        }

        /// <summary>
        /// Like the other plain getters, this returns "" until a fetch or the setter has stored the
        /// key; a setter value lasts only until the next fetch of that key overwrites it.
        /// </summary>
        public string POS { get { return Form("POS"); } set { _forms["POS"] = value; } }
        public string POSSO { get { return Form("POSSO"); } set { _forms["POSSO"] = value; } }
        public string POSSQ { get { return Form("POSSQ"); } set { _forms["POSSQ"] = value; } }
        public string POSLB { get { return Form("POSLB"); } set { _forms["POSLB"] = value; } }
        public string POSDE { get { return Form("POSDE"); } set { _forms["POSDE"] = value; } }
        public string POSMR { get { return Form("POSMR"); } set { _forms["POSMR"] = value; } }
        public string POSCD { get { return Form("POSCD"); } set { _forms["POSCD"] = value; } }
        public string POSVP { get { return Form("POSVP"); } set { _forms["POSVP"] = value; } }
        public string POSRC { get { return Form("POSRC"); } set { _forms["POSRC"] = value; } }
        public string POSRCCopy { get { return Form("POSRCCopy"); } set { _forms["POSRCCopy"] = value; } }
        public string ReceivablesEmailCN { get { return Form("ReceivablesEmailCN"); } set { _forms["ReceivablesEmailCN"] = value; } }
        public string ReceivablesEmailRC { get { return Form("ReceivablesEmailRC"); } set { _forms["ReceivablesEmailRC"] = value; } }
        public string ReceivablesEmailST { get { return Form("ReceivablesEmailST"); } set { _forms["ReceivablesEmailST"] = value; } }

        // A warehouse form: this machine's, else the global one, else the built-in layout.
        public string TKNew { get { return FormOrDefault("TK"); } }
        /// <summary>
        /// An empty strSH, both local and global, yields the built-in Ent_PackSlip layout path.
        /// </summary>
        public string SHNew { get { return FormOrDefault("SH"); } }
        public string MSNew { get { return FormOrDefault("MS"); } }
        public string SHLBLReport { get { return FormOrDefault("SHLBL"); } }
        public string MSLBLReport { get { return FormOrDefault("MSLBL"); } }
        /// <summary>
        /// Returns the built-in manifest path even when a form is set, because it bypasses the
        /// cache.
        /// </summary>
        public string MSDefault { get { return DefaultForm("MS"); } }
        public string SPDefault { get { return DefaultForm("SP"); } }
        /// <summary>
        /// Opens a connection and queries on every read rather than using a cached flag.
        /// </summary>
        public bool SPShowTotalsOnDoc { get { return ShowTotalsOnDoc("SP"); } }
        /// <summary>
        /// Getters of this kind fetch on every read, so a value stored through the setter is
        /// replaced by the database value as soon as the getter is called.
        /// </summary>
        public string WarehouseEmailSP { get { Fetch(new[] { "WarehouseEmailSP" }); return Form("WarehouseEmailSP"); } set { _forms["WarehouseEmailSP"] = value; } }
        public bool TKShowTotalsOnDocNew { get { return _showTotalsOnDocTK; } }
        public string WarehouseEmailPS { get { return Form("WarehouseEmailPS"); } set { _forms["WarehouseEmailPS"] = value; } }
        // The CRM reports' layouts: this machine's, else the global one.
        public string CRMOverDueTaskListing { get { Fetch(new[] { "CRMOverDueTaskListing" }); return Form("CRMOverDueTaskListing"); } set { _forms["CRMOverDueTaskListing"] = value; } }
        public string CRMProductivityReport { get { Fetch(new[] { "CRMProductivityReport" }); return Form("CRMProductivityReport"); } set { _forms["CRMProductivityReport"] = value; } }
        public string CRMStatusGroupReport { get { Fetch(new[] { "CRMStatusGroupReport" }); return Form("CRMStatusGroupReport"); } set { _forms["CRMStatusGroupReport"] = value; } }
        public string WarehouseEmailMF { get { return Form("WarehouseEmailMF"); } set { _forms["WarehouseEmailMF"] = value; } }
        // The sales documents' built-in layouts, used when no form is set for the document.
        public string INDefault { get { return SalesDefaultForm("Ent_Invoice"); } }
        public string INCopyDefault { get { return SalesDefaultForm("Ent_InvoiceCopy"); } }
        public string INDefaultWSIN { get { return SalesDefaultForm("Ent_WSInvoice"); } }
        public string SODefault { get { return SalesDefaultForm("Ent_SalesOrder"); } }
        public string QUDefault { get { return SalesDefaultForm("Ent_Quote"); } }
        public string CRDefault { get { return SalesDefaultForm("Ent_CreditRequest"); } }
        /// <summary>
        /// "DN" has no entry in PrinterColumns, so Fetch never fills it: the getter returns only
        /// what the setter stored, else "".
        /// </summary>
        public string PrinterDN { get { return Printer("DN"); } set { _printers["DN"] = value; } }
        public string DADefault { get { return SalesDefaultForm("Ent_DeliveryAdvice"); } }
        /// <summary>
        /// "DA" is in both column maps, so this fetch also refreshes the DA form in _forms.
        /// </summary>
        public string PrinterDA { get { Fetch(new[] { "DA" }); return Printer("DA"); } set { _printers["DA"] = value; } }
        public string ReceivablesEmailDA { get { Fetch(new[] { "ReceivablesEmailDA" }); return Form("ReceivablesEmailDA"); } set { _forms["ReceivablesEmailDA"] = value; } }

        private static string SalesDefaultForm(string pLayout)
        {
            // For example, "Ent_Invoice" becomes BaseDirectory\Forms\Ent_Invoice.rdlx; whether the
            // file exists is not checked.
            return System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Forms", pLayout + ".rdlx");
        }

        public string PrinterTK { get { return Printer("TK"); } set { _printers["TK"] = value; } }
        public string PrinterSH { get { return Printer("SH"); } set { _printers["SH"] = value; } }
        public string PrinterMS { get { return Printer("MS"); } set { _printers["MS"] = value; } }
        public string PrinterSHLBL { get { return Printer("SHLBL"); } set { _printers["SHLBL"] = value; } }
        public string PrinterMSLBL { get { return Printer("MSLBL"); } set { _printers["MSLBL"] = value; } }

        public string PrinterPOS { get { return Printer("POS"); } set { _printers["POS"] = value; } }
        public string PrinterPOSSO { get { return Printer("POSSO"); } set { _printers["POSSO"] = value; } }
        public string PrinterPOSSQ { get { return Printer("POSSQ"); } set { _printers["POSSQ"] = value; } }
        public string PrinterPOSLB { get { return Printer("POSLB"); } set { _printers["POSLB"] = value; } }
        public string PrinterPOSDE { get { return Printer("POSDE"); } set { _printers["POSDE"] = value; } }
        public string PrinterPOSMR { get { return Printer("POSMR"); } set { _printers["POSMR"] = value; } }
        public string PrinterPOSCD { get { return Printer("POSCD"); } set { _printers["POSCD"] = value; } }
        public string PrinterPOSVP { get { return Printer("POSVP"); } set { _printers["POSVP"] = value; } }
        public string PrinterPOSRC { get { return Printer("POSRC"); } set { _printers["POSRC"] = value; } }
        public string PrinterPOSRCCopy { get { return Printer("POSRCCopy"); } set { _printers["POSRCCopy"] = value; } }

        /// <summary>Reads every form, e-mail text and printer of the set.</summary>
        public async Task LoadData()
        {
            // Union with a case-insensitive comparer lists keys found in both maps (such as "POS"
            // or "TK") once; Fetch fills both the form and the printer of each such key. The query
            // runs before the returned task completes.
            Fetch(FormColumns.Keys.Union(PrinterColumns.Keys, StringComparer.OrdinalIgnoreCase).ToList());
        }

        /// <summary>
        /// Reads the forms and printers of a POS document type: the key names the property ("POSLB"),
        /// and the types named on from it come along ("POSRC" brings POSRCCopy, "POS" every POS type).
        /// </summary>
        public async Task FetchPOSReportsPath(string pTransType)
        {
            // Prefix match over the form keys: "POSRC" selects POSRC and POSRCCopy, "POS" selects
            // every POS key. Printers come along because Fetch also looks each key up in
            // PrinterColumns.
            Fetch(FormColumns.Keys.Where(key => key.StartsWith(pTransType, StringComparison.OrdinalIgnoreCase)).ToList());
        }

        /// <summary>Reads the warehouse documents' forms, printers and e-mail texts.</summary>
        public async Task LoadDataDocuments()
        {
            // All eight keys are form columns; TK, SH, MS, SHLBL and MSLBL also pick up their
            // printers, and SP has no printer column.
            Fetch(WarehouseDefaults.Keys.Concat(new[] { "WarehouseEmailPS", "WarehouseEmailMF" }).ToList());
            // Runs a second connection and set of queries after the fetch, because the flag
            // columns are not part of FormColumns.
            _showTotalsOnDocTK = ShowTotalsOnDoc("TK");
        }

        // The stock pick and pick ticket forms show totals as the tier that supplies the form says;
        // with no form set either tier's flag will do.
        private bool ShowTotalsOnDoc(string pForm)
        {
            // An empty or null connection string falls back to the company database, as in Fetch.
            string connectionString = string.IsNullOrEmpty(_connectionString) ? new BaseViewModelDB().GetConnectionString() : _connectionString;
            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                connection.Open();
                Dictionary<string, object> globalRow = ReadRow(connection, "SELECT * FROM tblForms WHERE bitGlobal = 1");
                Dictionary<string, object> localRow = _globalSet ? null : ReadRow(connection, "SELECT * FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachName");
                // A bit column arrives as a bool, and Convert.ToString gives "True" for it, so
                // this compares against bool.TrueString; a missing row or NULL gives "" and
                // therefore false.
                bool localTotals = Value(localRow, "bitShowTotalsOnDoc" + pForm) == bool.TrueString;
                bool globalTotals = Value(globalRow, "bitShowTotalsOnDoc" + pForm) == bool.TrueString;
                // The tier that supplies the form decides. For example, with the local strTK
                // empty, the global strTK set and the global flag false, the result is false even
                // if the local flag is true.
                if (Value(localRow, "str" + pForm).Length > 0)
                    return localTotals;
                if (Value(globalRow, "str" + pForm).Length > 0)
                    return globalTotals;
                // Neither tier sets the form, so a true flag on either tier is enough.
                return localTotals || globalTotals;
            }
        }

        private string FormOrDefault(string pKey)
        {
            string form = Form(pKey);
            // An empty string, whether unfetched or unset, counts as no form and gives the
            // built-in layout.
            return form.Length > 0 ? form : DefaultForm(pKey);
        }

        /// <summary>
        /// pKey must be a WarehouseDefaults key; any other key throws KeyNotFoundException from the
        /// indexer.
        /// </summary>
        private static string DefaultForm(string pKey)
        {
            return System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Forms", WarehouseDefaults[pKey] + ".rdlx");
        }

        private string Form(string pKey)
        {
            string value;
            // A key never fetched or set reads as "", the same as an empty column.
            return _forms.TryGetValue(pKey, out value) ? value : "";
        }

        private string Printer(string pKey)
        {
            string value;
            return _printers.TryGetValue(pKey, out value) ? value : "";
        }

        /// <summary>
        /// Each call opens its own connection and runs up to three single-row queries, whatever the
        /// number of keys.
        /// </summary>
        private void Fetch(IEnumerable<string> pKeys)
        {
            string connectionString = string.IsNullOrEmpty(_connectionString) ? new BaseViewModelDB().GetConnectionString() : _connectionString;
            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                connection.Open();
                Dictionary<string, object> globalRow = ReadRow(connection, "SELECT * FROM tblForms WHERE bitGlobal = 1");
                // Without a machine row the read yields null, and Value then turns every local
                // column into "", so the global values apply.
                Dictionary<string, object> localRow = _globalSet ? null : ReadRow(connection, "SELECT * FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachName");
                // Printers have no global tier: with _globalSet or no tblFormsP row for this
                // machine, every printer fetched becomes "".
                Dictionary<string, object> printerRow = _globalSet ? null : ReadRow(connection, "SELECT * FROM tblFormsP WHERE strMachine = @SQMachName");
                foreach (string key in pKeys)
                {
                    string column;
                    // Keys found in neither map are ignored; a key found in both fills both
                    // caches.
                    if (FormColumns.TryGetValue(key, out column))
                    {
                        string value = Value(localRow, column);
                        // A non-empty machine value wins; otherwise the global value is used,
                        // which may itself be "".
                        _forms[key] = value.Length > 0 ? value : Value(globalRow, column);
                        // The same value is also recorded in _fetchedForms under the same key.
                        _fetchedForms[key] = _forms[key];
                    }
                    if (PrinterColumns.TryGetValue(key, out column))
                    {
                        _printers[key] = Value(printerRow, column);
                        _fetchedPrinters[key] = _printers[key];
                    }
                }
            }
        }

        private static Dictionary<string, object> ReadRow(SqlConnection pConnection, string pSql)
        {
            using (SqlCommand command = new SqlCommand(pSql, pConnection))
            {
                // Environment.MachineName is bound to @SQMachName, so each workstation reads only
                // the rows carrying its own name.
                command.Parameters.AddWithValue("@SQMachName", Environment.MachineName);
                using (SqlDataReader reader = command.ExecuteReader())
                {
                    // No matching row returns null rather than an empty dictionary, and Value
                    // treats that as all columns empty.
                    if (!reader.Read())
                        return null;
                    // Keeps only the first row the query returns, keyed by column name without
                    // regard to case, so "STRTK" and "strTK" find the same value.
                    Dictionary<string, object> row = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                    for (int i = 0; i < reader.FieldCount; i++)
                        row[reader.GetName(i)] = reader.GetValue(i);
                    return row;
                }
            }
        }

        private static string Value(Dictionary<string, object> pRow, string pColumn)
        {
            object value;
            // A null row, an absent column, a null or a DBNull all read as "", which callers test
            // with Length > 0.
            if (pRow == null || !pRow.TryGetValue(pColumn, out value) || value == null || value == DBNull.Value)
                return "";
            return Convert.ToString(value);
        }
    }
}
