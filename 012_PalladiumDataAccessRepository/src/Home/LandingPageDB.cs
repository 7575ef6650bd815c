/*
 * Answers two landing-page questions, whether a session date lies in the future and what the
 * machine name is, from the API when SharedConstants.IsApiAvail is true and from a
 * LandingPageService otherwise.
 */
using Palladium.BusinessService.Home;
using Palladium.Common;
using Palladium.Common.Services;
using System;
using System.Threading.Tasks;



namespace Palladium.DataAccess.Repository.Home
{
    public class LandingPageDB
    {
        #region DECLARATION
        private readonly LandingPageService _landingPageService;
        #endregion

        #region CONSTRUCTOR  
        public LandingPageDB()
        {
            this._landingPageService = new LandingPageService();
        }
        #endregion

        #region PUBLIC METHODS  

        /// <summary>
        /// The API path converts the reply to a bool through GetResponseResultBoolAsync. The local
        /// path calls CheckSessionDateInFutureADO, which runs synchronously on the caller's thread.
        /// </summary>
        public async Task<bool> CheckSessionDateInFuture()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultBoolAsync("LandingPage/CheckSessionDateInFuture");
                else
                    return _landingPageService.CheckSessionDateInFutureADO();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the machine name as text from whichever source the flag selects.
        /// </summary>
        public async Task<string> GetMachineName()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultStringAsync("LandingPage/GetMachineName");
                else
                    return _landingPageService.GetMachineName();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
