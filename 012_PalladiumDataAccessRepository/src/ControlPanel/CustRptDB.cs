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
    /// Database class for crystal reports operations
    /// </summary>
    public class CustRptDB
    {
        /// <summary>
        /// This service handles report records only when SharedConstants.IsApiAvail is false.
        /// </summary>
        private readonly CustRptService _custRptService;

        /// <summary>
        /// Default constructor
        /// </summary>
        public CustRptDB()
        {
            _custRptService = new CustRptService();
        }

        /// <summary>
        /// This method wiull get all Crystal Reports records.
        /// </summary>
        /// <returns>List of Crystal Reports</returns>
        public async Task<IEnumerable<CustRptEntity>> GetCustRptsList()
        {
            try
            {
                IEnumerable<CustRptEntity> lstCustRpts;
                if (SharedConstants.IsApiAvail)
                {
                    lstCustRpts = await ServiceManager<CustRptEntity>.GetResponseAsync("CustRpt/GetAllCustRpts");
                }
                else
                {
                    lstCustRpts = _custRptService.GetAllCustRpts().ToList();
                }

                return lstCustRpts;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// The method will add new Crystal Report records and return the result (success or error message) as string value
        /// </summary>
        /// <param name="CompanyEntity">CustRptEntity custRptEntity</param>
        /// <returns>string result</returns>
        public async Task<string> AddCustRpt(CustRptEntity custRptEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The API route is plural (AddCustRpts) while the local method is singular, so
                    // both names must be kept when renaming.
                    result = await ServiceManager<CustRptEntity>.PostResponseAsync("CustRpt/AddCustRpts", custRptEntity);
                }
                else
                {
                    result = _custRptService.AddCustRpt(custRptEntity);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The method will edit Crystal Report records and return the result (success or error message) as string value
        /// </summary>
        /// <param name="CustRptEntity">CustRptEntity custRptEntity</param>
        /// <returns>string result</returns>
        public async Task<string> EditCustRpt(CustRptEntity custRptEntity)
        {

            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CustRptEntity>.PostResponseAsync("CustRpt/EditCustRpts", custRptEntity);
                }
                else
                {
                    result = _custRptService.EditCustRpt(custRptEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The method will delete the Crystal Report records and return the result (success or error message) as string value
        /// </summary>
        /// <param name="string">Name</param>
        /// <returns>string result</returns>
        public async Task<string> DeleteCustRpt(string Name)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The report name is appended to the route unescaped, so names with
                    // URL-reserved characters change the requested path.
                    result = await ServiceManager<CustRptEntity>.DeleteResponseAsync("CustRpt/DeleteCustRpt/" + Name);
                }
                else
                {
                    result = _custRptService.DeleteCustRpt(Name).ToString();
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
