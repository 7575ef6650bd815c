using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Database class for Credit Note Reason Codes operations
    /// </summary>
    public class CreditNoteReasonCodesDB
    {
        /// <summary>
        /// Every method falls back to this service when the API is unavailable. None of the methods
        /// here catch exceptions, so failures reach callers unchanged.
        /// </summary>
        private readonly CreditNoteReasonCodesService _creditNoteReasonCodeService;

        /// <summary>
        /// Default constructor
        /// </summary>
        public CreditNoteReasonCodesDB()
        {
            _creditNoteReasonCodeService = new CreditNoteReasonCodesService();
        }

        #region Private Methods

        /// <summary>
        /// This method wiull get all Credit Note Reason Code records.
        /// </summary>
        /// <returns>List of Credit Note Reason Codes</returns>
        public async Task<IEnumerable<CreditNoteReasonCodesEntity>> GetCreditNoteReasonCodeList()
        {
            IEnumerable<CreditNoteReasonCodesEntity> lstCreditNoteReasonCodess;
            if (SharedConstants.IsApiAvail)
            {
                lstCreditNoteReasonCodess = await ServiceManager<CreditNoteReasonCodesEntity>.GetResponseAsync("CreditNoteReason/GetAllCreditNoteReasonCodes");
            }
            else
            {
                lstCreditNoteReasonCodess = _creditNoteReasonCodeService.GetAllCreditNoteReasonCodes().ToList();
            }

            return lstCreditNoteReasonCodess;
        }

        #endregion

        #region Public methods

        /// <summary>
        /// The method will add new Credit Note Reason Code and return the result (success or error message) as string value
        /// </summary>
        /// <param name="CreditNoteReasonCodesEntity">CreditNoteReasonCodesEntity creditNoteReasonCodesEntity</param>
        /// <returns>string result</returns>
        public async Task<string> AddCreditNoteReasonCode(CreditNoteReasonCodesEntity creditNoteReasonCodesEntity)
        {
            string result;
            if (SharedConstants.IsApiAvail)
            {
                result = await ServiceManager<CreditNoteReasonCodesEntity>.PostResponseAsync("CreditNoteReason/AddCreditNoteReasonCode", creditNoteReasonCodesEntity);
            }
            else
            {
                result = _creditNoteReasonCodeService.AddCreditNoteReasonCode(creditNoteReasonCodesEntity);
            }

            return result;
        }

        /// <summary>
        /// The method will edit Credit Note Reason Code and return the result (success or error message) as string value
        /// </summary>
        /// <param name="CreditNoteReasonCodesEntity">CreditNoteReasonCodesEntity creditNoteReasonCodesEntity</param>
        /// <returns>string result</returns>
        public async Task<string> EditCreditNoteReasonCode(CreditNoteReasonCodesEntity creditNoteReasonCodesEntity)
        {
            string result;
            if (SharedConstants.IsApiAvail)
            {
                result = await ServiceManager<CreditNoteReasonCodesEntity>.PostResponseAsync("CreditNoteReason/EditCreditNoteReasonCode", creditNoteReasonCodesEntity);
            }
            else
            {
                result = _creditNoteReasonCodeService.EditCreditNoteReasonCode(creditNoteReasonCodesEntity);
            }

            return result;
        }

        /// <summary>
        /// The method will delete the Credit Note Reason Code and return the result (success or error message) as string value
        /// </summary>
        /// <param name="string">creditNoteReasonCode</param>
        /// <returns>string result</returns>
        public async Task<string> DeleteCreditNoteReasonCode(string creditNoteReasonCode)
        {
            string result;
            if (SharedConstants.IsApiAvail)
            {
                // The code is appended to the route unescaped, so a code containing "/" or "?"
                // changes the URL that is requested.
                result = await ServiceManager<CreditNoteReasonCodesEntity>.DeleteResponseAsync("CreditNoteReason/DeleteCreditNoteReasonCode/" + creditNoteReasonCode);
            }
            else
            {
                // ToString turns the local delete result into a string, so both paths return the
                // same type.
                result = _creditNoteReasonCodeService.DeleteCreditNoteReasonCode(creditNoteReasonCode).ToString();
            }

            return result;
        }

        #endregion
    }
}
