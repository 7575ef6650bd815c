using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Database class for Company Setup operations
    /// </summary>
    public class CompanySetupDB
    {
        /// <summary>
        /// Every method falls back to this service when SharedConstants.IsApiAvail is false, so it
        /// must expose the same operations as the CompanySetup API routes.
        /// </summary>
        private readonly CompanySetupService _companySetupService;

        /// <summary>
        /// Default constructor
        /// </summary>
        public CompanySetupDB()
        {
            _companySetupService = new CompanySetupService();
        }

        /// <summary>
        /// This method wiull get all company setup records.
        /// </summary>
        /// <returns>List of Companies</returns>
        public async Task<IEnumerable<CompanyEntity>> GetCompanyList()
        {
            try
            {
                IEnumerable<CompanyEntity> lstCompanies;
                // IsApiAvail is read on every call, so the source can change between calls and one
                // caller may see results from both the API and the local service.
                if (SharedConstants.IsApiAvail)
                {
                    lstCompanies = await ServiceManager<CompanyEntity>.GetResponseAsync("CompanySetup/GetAllCompanies");
                }
                else
                {
                    // ToList copies the local results into a list, so later enumeration does not
                    // run the service query again.
                    lstCompanies = _companySetupService.GetAllCompanies().ToList();
                }

                return lstCompanies;
            }
            catch (Exception ex)
            {
                // Rethrowing with "throw ex" resets the stack trace to this line, so the original
                // failure point is lost to callers.
                throw ex;
            }
        }

        /// <summary>
        /// The method will save or update the CompanyEntity and return the result (success or error message) as string value
        /// </summary>
        /// <param name="CompanyEntity">CompanyEntity objCompanyEntity</param>
        /// <returns>string result</returns>
        public async Task<string> SaveCompany(CompanyEntity companyEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CompanyEntity>.PostResponseAsync("CompanySetup/SaveCompany", companyEntity);
                }
                else
                {
                    result = _companySetupService.SaveCompany(companyEntity);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to update the Logo options set by the user
        /// </summary>
        /// <returns></returns>
        public async Task<string> SaveCompanyDisplayLogo(bool[] LogoOptions)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The logo flags go to the API as a bare bool array, so the order of the flags
                    // is part of the contract with the endpoint.
                    result = await ServiceManager<CompanyDisplayLogoEntity>.PostResponseAsync<bool[]>("CompanySetup/SaveCompanyDisplayLogo", LogoOptions);
                }
                else
                {
                    result = _companySetupService.SaveLogoSettings(LogoOptions);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to update the trade discount matrix types for the current year
        /// </summary>
        /// <returns></returns>
        public async Task<string> UpdateTradeDiscMatrixTypes(DateTime CurrentYearBegin, DateTime CurrentYearEnds)
        {
            try
            {
                ArrayList paraList = new ArrayList();
                // Both dates are sent in universal format only on the API path; the local service
                // receives the DateTime values unchanged.
                paraList.Add(CommonFunctions.ConvertToUniversalDateFormat(CurrentYearBegin));
                paraList.Add(CommonFunctions.ConvertToUniversalDateFormat(CurrentYearEnds));
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The endpoint reads the ArrayList by position: begin date at index 0, end
                    // date at index 1.
                    result = await ServiceManager<CompanyDisplayLogoEntity>.PostResponseAsync<ArrayList>("CompanySetup/UpdateTradeDiscMatrixTypes", paraList);
                }
                else
                {
                    result = _companySetupService.UpdateTradeDiscMatrixTypes(CurrentYearBegin, CurrentYearEnds);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method wiull get all company locations.
        /// </summary>
        /// <returns>List of Companies Location</returns>
        public async Task<IEnumerable<CompanyLocEntity>> GetCompanyLocList()
        {
            try
            {
                IEnumerable<CompanyLocEntity> lstCompaniesLoc;
                if (SharedConstants.IsApiAvail)
                {
                    lstCompaniesLoc = await ServiceManager<CompanyLocEntity>.GetResponseAsync("CompanySetup/GetAllCompaniesLoc");
                }
                else
                {
                    lstCompaniesLoc = _companySetupService.GetAllCompaniesLoc().ToList();
                }

                return lstCompaniesLoc;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The method will add new company location as string value
        /// </summary>
        /// <param name="CompanyEntity">CompanyLocEntity companyLocEntity</param>
        /// <returns>string result</returns>
        public async Task<string> AddCompanyLoc(CompanyLocEntity companyLocEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CompanyLocEntity>.PostResponseAsync("CompanySetup/AddCompanyLoc", companyLocEntity);
                }
                else
                {
                    result = _companySetupService.AddCompanyLoc(companyLocEntity);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The method will edit company locations as string value
        /// </summary>
        /// <param name="CompanyEntity">CompanyLocEntity companyLocEntity,  string oldLocName</param>
        /// <returns>string result</returns>
        public async Task<string> EditCompanyLoc(CompanyLocEntity companyLocEntity, string oldLocName)
        {
            try
            {
                // The API expects the entity at index 0 and the old name at index 1. The old name
                // lets the location be found when its name itself is being changed.
                ArrayList paraList = new ArrayList();
                paraList.Add(companyLocEntity);
                paraList.Add(oldLocName);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CompanyLocEntity>.PostResponseAsync<ArrayList>("CompanySetup/EditCompanyLoc", paraList);
                }
                else
                {
                    result = _companySetupService.EditCompanyLoc(companyLocEntity, oldLocName);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The method will delete the Company Location and return the result (success or error message) as string value
        /// </summary>
        /// <param name="string">LocName</param>
        /// <returns>string result</returns>
        public async Task<string> DeleteCompanyLoc(string LocName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The location name is escaped before it is appended to the route, so a name
                    // with "/", "?" or "#" does not change the URL that is requested.
                    result = await ServiceManager<CompanyLocEntity>.DeleteResponseAsync("CompanySetup/DeleteCompanyLoc/" + Uri.EscapeDataString(LocName));
                }
                else
                {
                    // The local delete result is turned into a string with ToString, so callers
                    // get the same string type from both paths.
                    result = _companySetupService.DeleteCompanyLoc(LocName).ToString();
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
