/*
 * Routes period close operations to the remote API or to an in-process PeriodCloseService, chosen
 * on each call by SharedConstants.IsApiAvail. The SqlConnection passed to the constructor is
 * handed to that service, so it serves only the local branch. UpdateCompanyOnClosePeriod sends two
 * dates and returns a string, and GetCompanyList reads the companies.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using Palladium.BusinessService.ControlPanel;
using System.Data.SqlClient;
using Palladium.Common.Helpers;
using System.Collections;
using Palladium.Common;
using System.Threading.Tasks;
using Palladium.Common.Services;

#endregion

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class PeriodCloseDB
    {
        #region Fields

        readonly PeriodCloseService _periodCloseService;

        #endregion
        #region Constructors

        /// <summary>
        /// The caller supplies conn; this class only passes it on and neither opens nor disposes
        /// it.
        /// </summary>
        public PeriodCloseDB(SqlConnection conn)
        {
            this._periodCloseService = new PeriodCloseService(conn);
        }


        #endregion

        #region Method

        #region Public Methods


        public async Task<string> UpdateCompanyOnClosePeriod(DateTime earliestTran, DateTime periodClose)
        {
            try
            {
                // On the API branch the dates are sent after
                // CommonFunctions.ConvertToUniversalDateFormat, earliestTran at index 0 and
                // periodClose at index 1. The local branch gets the original DateTime values, yet
                // the list is built on both branches.
                var objs = new ArrayList
                {
                    CommonFunctions.ConvertToUniversalDateFormat(earliestTran),
                    CommonFunctions.ConvertToUniversalDateFormat(periodClose)
                };

                string val;
                if (SharedConstants.IsApiAvail)
                {
                    val = await
                    ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("PeriodClose/UpdateCompanyOnClosePeriod", objs);
                }
                else
                {
                    val = _periodCloseService.UpdateCompanyOnClosePeriod(earliestTran, periodClose);
                }

                return val;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }


        public async Task<IEnumerable<Entities.CompanyEntity>> GetCompanyList()
        {
            try
            {
                IEnumerable<Entities.CompanyEntity> acctEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // Companies come from the CompanySetup/GetAllCompanies route rather than one
                    // under PeriodClose/. Locally the service's result is returned without ToList.
                    acctEntity = await
                        ServiceManager<Entities.CompanyEntity>.GetResponseAsync("CompanySetup/GetAllCompanies");
                }
                else
                {
                    acctEntity = _periodCloseService.GetAllCompanies();
                }
                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }


        #endregion

        #endregion

    }
}
