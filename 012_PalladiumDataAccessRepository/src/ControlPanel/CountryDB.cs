using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Database class for Country operations
    /// </summary>
    public class CountryDB
    {
        private readonly CountryService _countryService;

        /// <summary>
        /// Default constructor
        /// </summary>
        public CountryDB()
        {
            _countryService = new CountryService();
        }

        #region Private Methods

        /// <summary>
        /// This method will get all Countries.
        /// </summary>
        /// <returns>List of Countries</returns>
        public async Task<IEnumerable<CountryEntity>> GetCountryList()
        {
            // This method has no try/catch, so exceptions from either source reach the caller with
            // their stack trace intact.
            IEnumerable<CountryEntity> lstCountries;
            if (SharedConstants.IsApiAvail)
            {
                lstCountries = await ServiceManager<CountryEntity>.GetResponseAsync("Country/GetAllCountries");
            }
            else
            {
                lstCountries = _countryService.GetAllCountries().ToList();
            }

            return lstCountries;
        }

        #endregion

        #region Public methods

        /// <summary>
        /// This method will load all the Countries from the database.
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<string>> BindCountries()
        {
            List<string> lstCountries = new List<string>();
            var result = await GetCountryList();

            // DisplayName is used when it has text, otherwise CountryName. For example, a null or
            // empty DisplayName with CountryName "France" gives "France".
            lstCountries = result.Select(a => string.IsNullOrEmpty(a.DisplayName) ? a.CountryName : a.DisplayName).ToList();

            return lstCountries;
        }

        /// <summary>
        /// This method wiull get Country by CountryCode.
        /// </summary>
        /// <returns>Country</returns>
        public CountryEntity GetCountry(string countryCode)
        {
            // This call always uses the local service, even when the API is available.
            return _countryService.GetCountry(countryCode);
        }

        /// <summary>
        /// The method will save or update the Countries Entity and return the result (success or error message) as string value
        /// </summary>
        /// <param name="CountryEntity">CountryEntity objCountryEntity</param>
        /// <returns>string result</returns>
        public async Task<string> SaveCountries(ObservableCollection<CountryEntity> countries)
        {
            string result;
            if (SharedConstants.IsApiAvail)
            {
                // The route is spelled "SaveCountires", and it must match the server route exactly
                // as written.
                result = await ServiceManager<CountryEntity>.PostResponseAsync("Country/SaveCountires", countries);
            }
            else
            {
                result =_countryService.SaveCountries(countries);
            }

            return result;
        }


        #endregion
    }
}
