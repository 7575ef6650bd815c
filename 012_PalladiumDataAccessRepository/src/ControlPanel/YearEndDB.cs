/*
 * Runs two control panel year-end steps: updating account history for a fiscal year and performing
 * the year end itself. For the API, each method packs its arguments into an ArrayList, turns dates
 * into universal format with CommonFunctions, and posts the list to a "YearEnd/..." route. The
 * local YearEndService receives the original DateTime values instead. The branch is chosen per
 * call by SharedConstants.IsApiAvail.
 */
namespace Palladium.DataAccess.Repository.ControlPanel
{
    using Palladium.BusinessService.ControlPanel;
    using Palladium.Common;
    using Palladium.Common.Helpers;
    using Palladium.Common.Services;
    using System;
    using System.Collections;
    using System.Threading.Tasks;


    /// <summary>
    /// Implements the YearEndRepositary DB layer
    /// </summary>
    public class YearEndDB
    {
        /// <summary>
        /// Created in the constructor and called only when the API is not available.
        /// </summary>
        readonly YearEndService _yearEndService;

        /// <summary>
        /// Constructor for YearEndDB
        /// </summary>
        public YearEndDB()
        {
            _yearEndService = new YearEndService();
        }
        /// <summary>
        /// This method is responsible for updating the Account History.
        /// </summary>
        public async Task<string> YearEndAcctHistUpdate(string fiscalYear, DateTime lyStarted, DateTime lyEnded)
        {
            try
            {
                // The list is positional: fiscal year, start date, end date. An ArrayList carries
                // no names, so the receiver can tell the values apart only by their order.
                ArrayList AcctHistUpdateValues = new ArrayList();
                AcctHistUpdateValues.Add(fiscalYear);
                AcctHistUpdateValues.Add(CommonFunctions.ConvertToUniversalDateFormat(lyStarted));
                AcctHistUpdateValues.Add(CommonFunctions.ConvertToUniversalDateFormat(lyEnded));
                // Only the API branch uses the converted dates. The list is still built first,
                // inside the try, so a conversion failure is caught and rethrown whichever branch
                // runs.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<ArrayList>.PostResponseAsync("YearEnd/YearEndAcctHistUpdate", AcctHistUpdateValues)
                    : _yearEndService.YearEndAcctHistUpdate(fiscalYear, lyStarted, lyEnded);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        /// <summary>
        /// This method is responsible for performing the yearend.
        /// </summary>
        /// <param name="currentYearEnds">current year ends</param>
        /// <param name="currentYearBegan">current year began</param>
        /// <param name="earlyTrans">early transaction</param>
        /// <param name="earliestAllowed">earliest available date</param>
        public async Task<System.Collections.Generic.IEnumerable<Entities.YearEndReturnDataEntity>> PerformYearEnd(DateTime currentYearEnds, DateTime currentYearBegan, bool earlyTrans, DateTime earliestAllowed)
        {
            try
            {
                // Four positional values: year end, year start, the early-transaction flag, and
                // the earliest allowed date. The flag is added as a bool, without conversion.
                ArrayList yearEndValues = new ArrayList();
                yearEndValues.Add(CommonFunctions.ConvertToUniversalDateFormat(currentYearEnds));
                yearEndValues.Add(CommonFunctions.ConvertToUniversalDateFormat(currentYearBegan));
                yearEndValues.Add(earlyTrans);
                yearEndValues.Add(CommonFunctions.ConvertToUniversalDateFormat(earliestAllowed));
                // PostResponseAsyncEntity yields a sequence of YearEndReturnDataEntity from the
                // posted list. The local service receives the raw dates and flag and returns the
                // same result type directly.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<Entities.YearEndReturnDataEntity>.PostResponseAsyncEntity<ArrayList>("YearEnd/PerformYearEnd", yearEndValues)
                    : _yearEndService.PerformYearEnd(currentYearEnds, currentYearBegan, earlyTrans, earliestAllowed);

            }
            catch (Exception ex)
            {

                throw ex;
            }

        }
    }
}
