namespace Palladium.DataAccess.Repository.ControlPanel
{
    using Palladium.BusinessService.ControlPanel;
    using Palladium.Common;
    using Palladium.Common.Services;
    using Palladium.Entities;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Linq;
    using System.Threading.Tasks;

    /// <summary>
    /// Implements the terms DB layer
    /// </summary>
    public class TermDB
    {
        /// <summary>
        /// Local term service, used only when no web API is available.
        /// </summary>
        readonly TermService _termService;

        /// <summary>
        /// Constructor for term DB
        /// </summary>
        public TermDB()
        {
            _termService = new TermService();
        }

        /// <summary>
        /// Get term list.
        /// </summary>
        public async Task<IEnumerable<TermEntity>> GetTermList()
        {
            // This class has no try/catch, so exceptions from either path go straight to the
            // caller.
            return SharedConstants.IsApiAvail
                ? await ServiceManager<TermEntity>.GetResponseAsync("Term/GetAllTerms")
                : _termService.GetAllTerms().ToList();
        }

        /// <summary>
        /// The COD term; the conditions (" Codterms=1") name the COD flag the lookup selects by.
        /// </summary>
        public async Task<TermEntity> GetTermsCOD(List<string> conditionList)
        {
            return SharedConstants.IsApiAvail
                ? await ServiceManager<TermEntity>.GetSingleResponseAsync("Term/GetTermsCOD/" + string.Join(",", conditionList))
                : _termService.GetCodTerms();
        }

        /// <summary>
        /// The COD term.
        /// </summary>
        public async Task<TermEntity> GetCodTerms()
        {
            return SharedConstants.IsApiAvail
                ? await ServiceManager<TermEntity>.GetSingleResponseAsync("Term/GetCodTerms")
                : _termService.GetCodTerms();
        }

        /// <summary>
        /// Add Term.
        /// </summary>
        public async Task<string> AddTerm(TermEntity termEntity, bool IsARReciptsOnSalesOrder)
        {
            // The API receives the entity and the flag together as one list in this order, so the
            // server has to read them in the same order. The list is built even when the local
            // path is taken.
            ArrayList termValues = new ArrayList { termEntity, IsARReciptsOnSalesOrder };
            return SharedConstants.IsApiAvail
                ? await ServiceManager<TermEntity>.PostResponseAsync("Term/AddTerm", termValues)
                : _termService.AddTerm(termEntity, IsARReciptsOnSalesOrder);
        }

        /// <summary>
        /// Edit Term.
        /// </summary>
        public async Task<string> EditTerm(TermEntity termEntity, bool IsARReciptsOnSalesOrder)
        {
            // Same layout as AddTerm, the entity first and the flag second. The server relies on
            // this order.
            ArrayList termValues = new ArrayList { termEntity, IsARReciptsOnSalesOrder };
            return SharedConstants.IsApiAvail
                ? await ServiceManager<TermEntity>.PostResponseAsync("Term/EditTerm", termValues)
                : _termService.EditTerm(termEntity, IsARReciptsOnSalesOrder);
        }

        /// <summary>
        /// Delete Term.
        /// </summary>
        public async Task<string> DeleteTerm(string term)
        {
            // The term goes into the route URL-escaped. The local result is turned into a string so
            // it matches the API return type.
            return SharedConstants.IsApiAvail
                ? await ServiceManager<TermEntity>.DeleteResponseAsync("Term/DeleteTerm/" + Uri.EscapeDataString(term))
                : _termService.DeleteTerm(term).ToString();
        }

        /// <summary>
        /// Get terms for AR Receipts On Sales Order
        /// </summary>
        public async Task<bool> GetARReciptsOnSalesOrder()
        {
            try
            {
                // A single flag for the AR receipts on sales order setting, read as a bool on both
                // paths.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.GetResponseResultBoolAsync("Term/GetARReciptsOnSalesOrder")
                    : _termService.GetARReciptsOnSalesOrder();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
