using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// The receivables documents' e-mail texts and the forms the batch, collection-letter,
    /// shipment and workshop screens print with (clFormsSets' ReceivablesEmail*, IN/SO/Qu and
    /// Collection1-3 with their built-in layouts).
    /// </summary>
    public partial class FormsSets
    {
        public string ReceivablesEmailSI { get { Fetch(new[] { "ReceivablesEmailSI" }); return Form("ReceivablesEmailSI"); } }
        public string ReceivablesEmailSO { get { Fetch(new[] { "ReceivablesEmailSO" }); return Form("ReceivablesEmailSO"); } }
        public string ReceivablesEmailSQ { get { Fetch(new[] { "ReceivablesEmailSQ" }); return Form("ReceivablesEmailSQ"); } }
        public string ReceivablesEmailCL { get { Fetch(new[] { "ReceivablesEmailCL" }); return Form("ReceivablesEmailCL"); } }
        public string ReceivablesEmailPL { get { Fetch(new[] { "ReceivablesEmailPL" }); return Form("ReceivablesEmailPL"); } }
        // free-hand quotes go out with the quotes' e-mail text (tblForms keeps no text of their own)
        public string ReceivablesEmailFQ { get { return ReceivablesEmailSQ; } }
        public string ReceivablesEmailOverdueInvoices { get { Fetch(new[] { "ReceivablesEmailOverdueInvoices" }); return Form("ReceivablesEmailOverdueInvoices"); } }

        // The invoice, sales order and quote forms of the set, else their built-in layouts.
        public string INVFromEmailBatch { get { return SalesFormOrDefault("IN", "Ent_Invoice"); } }
        public string SOFromEmailBatch { get { return SalesFormOrDefault("SO", "Ent_SalesOrder"); } }
        public string SQFromEmailBatch { get { return SalesFormOrDefault("QU", "Ent_Quote"); } }

        // The collection letters' built-in layouts (reminder, demand, legal).
        public string Collection1Default { get { return SalesDefaultForm("Ent_CollectionLtrRem"); } }
        public string Collection2Default { get { return SalesDefaultForm("Ent_CollectionLtrDem"); } }
        public string Collection3Default { get { return SalesDefaultForm("Ent_CollectionLtrLgl"); } }

        /// <summary>The shipment's packing slip built-in layout.</summary>
        public string ShipmentDefault { get { return DefaultForm("SH"); } }

        // The workshop documents' built-in layouts (work in progress, serviceable item).
        public string INDefaultWSWIP { get { return SalesDefaultForm("Ent_WSWIP"); } }
        public string INDefaultWSSI { get { return SalesDefaultForm("Ent_WSServiceableItem"); } }
        public string INDefaultWSPJ { get { return SalesDefaultForm("Ent_WSProcessJob"); } }
        /// <summary>The free-hand quote's built-in layout.</summary>
        public string QSDefault { get { return SalesDefaultForm("Ent_FreehandQuote"); } }

        /// <summary>
        /// Reads the forms of a workshop document type (key "WSSI", "WSWIP" ...) and the types named
        /// on from it; the workshop types have no column, so they keep what the session set.
        /// </summary>
        public async Task FetchWSReportsPath(string pTransType)
        {
            await FetchPOSReportsPath(pTransType);
        }

        private string SalesFormOrDefault(string pKey, string pLayout)
        {
            Fetch(new[] { pKey });
            string form = Form(pKey);
            return form.Length > 0 ? form : SalesDefaultForm(pLayout);
        }
    }
}
