/*
 * Gives callers one async entry point for center allocation work on journal entries, choosing on
 * each call between a remote API and an in-process service. Every method reads
 * SharedConstants.IsApiAvail when it runs. When the flag is true it builds a route under
 * "CenterAllocation/" and awaits a ServiceManager helper; otherwise it calls the matching method
 * on the CenterAllocationService held by the instance. Read calls put their arguments in the URL
 * path, while the two write calls post an ArrayList of their arguments. Because the flag is read
 * per call, one instance can take different paths if the flag changes between calls.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository
{
    public class CenterAllocationDB
    {
        /// <summary>
        /// Local service used only when the API path is off; it is created once in the constructor
        /// and shared by every call on this instance.
        /// </summary>
        CenterAllocationService _centersAllocService;

        public CenterAllocationDB()
        {
            // Created even when every later call will go through the API path.
            _centersAllocService = new CenterAllocationService();
        }

        public async Task<bool> CheckForCenterAllocatedTransaction(long journalEntry, bool isLastYear)
        {
            try
            {
                bool _resultBool;
                // Callers get the same return type from both branches and no sign of which branch
                // ran.
                if (SharedConstants.IsApiAvail)
                {
                    // Both arguments become path segments, and bool.ToString() yields "True" or
                    // "False", so journalEntry 1024 with isLastYear true gives
                    // "CenterAllocation/CheckForCenterAllocatedTransaction/1024/True".
                    _resultBool = await ServiceManager<TaxCodeEntity>.GetResponseResultBoolAsync("CenterAllocation/CheckForCenterAllocatedTransaction/" + journalEntry + "/" + isLastYear.ToString());
                }
                else
                {
                    _resultBool = _centersAllocService.CheckForCenterAllocatedTransaction(journalEntry, isLastYear);
                }
                return _resultBool;
            }
            catch (Exception ex)
            {
                // Any exception from either path goes on to the caller; nothing is logged or
                // turned into a default result here.
                throw ex;
            }
        }

        public async Task<int> CheckForCenterAllocationAmount(long journalEntry, bool isLastYear)
        {
            try
            {
                int _resultInt;
                if (SharedConstants.IsApiAvail)
                {
                    // Same route shape as the check above, but the reply is read as an integer;
                    // journalEntry 7 with isLastYear false gives
                    // ".../CheckForCenterAllocationAmount/7/False".
                    _resultInt = await ServiceManager<TaxCodeEntity>.GetResponseResultIntAsync("CenterAllocation/CheckForCenterAllocationAmount/" + journalEntry + "/" + isLastYear.ToString());
                }
                else
                {
                    _resultInt = _centersAllocService.CheckForCenterAllocationAmount(journalEntry, isLastYear);
                }
                return _resultInt;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<IEnumerable<string>> GetActiveCentersTemplates()
        {
            try
            {
                IEnumerable<string> _centersTemp;
                if (SharedConstants.IsApiAvail)
                {
                    // Takes no arguments, so the route is fixed.
                    _centersTemp = await ServiceManager<string>.GetResponseAsync("CenterAllocation/GetActiveCentersTemplates");
                }
                else
                {
                    // ToList runs the service query at once, so its errors are raised inside this
                    // try and the caller gets a finished list rather than a deferred sequence.
                    _centersTemp = _centersAllocService.GetActiveCentersTemplates().ToList();
                }
                return _centersTemp;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CenterLinesEntity>> GetCenterLinesForJournal(long journalEntry, bool isLastYear)
        {
            try
            {
                IEnumerable<CenterLinesEntity> _centerLines;
                if (SharedConstants.IsApiAvail)
                {
                    _centerLines = await ServiceManager<CenterLinesEntity>.GetResponseAsync("CenterAllocation/GetCenterLinesForJournal/" + journalEntry + "/" + isLastYear.ToString());
                }
                else
                {
                    // Unlike GetActiveCentersTemplates, the local result is returned as the
                    // service gives it, without ToList, so if it is a lazy sequence its work runs
                    // when the caller enumerates it, outside this try.
                    _centerLines = _centersAllocService.GetCenterLinesForJournal(journalEntry, isLastYear);
                }
                return _centerLines;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CenterLineEntity>> GetCentersTemplatesDetails(string template)
        {
            try
            {
                IEnumerable<CenterLineEntity> _centerline;
                if (SharedConstants.IsApiAvail)
                {
                    // The template is appended to the route as given, with no encoding, so its
                    // text becomes part of the URL path.
                    _centerline = await ServiceManager<CenterLineEntity>.GetResponseAsync("CenterAllocation/GetCentersTemplatesDetails/" + template);
                }
                else
                {
                    _centerline = _centersAllocService.GetCentersTemplatesDetails(template);
                }
                return _centerline;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> CentersEntInsert(List<CenterEntEntity> centerData, bool isLastYear)
        {
            // Built before the try and read only by the API branch; the posted list holds
            // centerData first and isLastYear second.
            ArrayList _values = new ArrayList() { centerData, isLastYear };
            try
            {
                string _msg;
                if (SharedConstants.IsApiAvail)
                {
                    // Writes go by POST with the argument list as the body, while the reads in
                    // this class put their arguments in the URL.
                    _msg = await ServiceManager<string>.PostResponseAsync("CenterAllocation/CentersEntInsert", _values);
                }
                else
                {
                    _msg = _centersAllocService.CentersEntInsert(centerData, isLastYear);
                }
                return _msg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CenterLinesEntity>> GetCentersJournalData(long journalEntry, bool isLastYear)
        {
            try
            {
                IEnumerable<CenterLinesEntity> _josrnalEntries;
                if (SharedConstants.IsApiAvail)
                {
                    // Uses the same route shape and entity type as GetCenterLinesForJournal but
                    // targets a different API action and service method.
                    _josrnalEntries = await ServiceManager<CenterLinesEntity>.GetResponseAsync("CenterAllocation/GetCentersJournalData/" + journalEntry + "/" + isLastYear.ToString());
                }
                else
                {
                    _josrnalEntries = _centersAllocService.GetCentersJournalData(journalEntry, isLastYear);
                }
                return _josrnalEntries;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CentersPartialEntity>> GetCentersAllocatedTransaction(long journalEntry, bool isLastYear)
        {
            try
            {
                IEnumerable<CentersPartialEntity> _centerList;
                if (SharedConstants.IsApiAvail)
                {
                    // Results are read as CentersPartialEntity items, unlike the CenterLinesEntity
                    // results of the two journal reads above.
                    _centerList = await ServiceManager<CentersPartialEntity>.GetResponseAsync("CenterAllocation/GetCentersAllocatedTransaction/" + journalEntry + "/" + isLastYear.ToString());
                }
                else
                {
                    _centerList = _centersAllocService.GetCentersAllocatedTransaction(journalEntry, isLastYear);
                }
                return _centerList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> RemoveCentersAllocations(long journalEntry, bool isLastYear)
        {
            try
            {
                string _msg;
                if (SharedConstants.IsApiAvail)
                {
                    // Removal is sent as a GET with journalEntry and isLastYear in the path, and
                    // the reply is read as a string message.
                    _msg = await ServiceManager<string>.GetResponseResultStringAsync("CenterAllocation/RemoveCentersAllocations/" + journalEntry + "/" + isLastYear.ToString());
                }
                else
                {

                    _msg = _centersAllocService.RemoveCentersAllocations(journalEntry, isLastYear);
                }
                return _msg;

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<string> RecordCenters(List<CenterEntEntity> centerData, bool isLastYear, bool isAdjusting)
        {
            // Three positional items, in the order centerData, isLastYear, isAdjusting; as in
            // CentersEntInsert, only the POST uses this list.
            ArrayList _values = new ArrayList() { centerData, isLastYear, isAdjusting };
            try
            {
                string _msg;
                if (SharedConstants.IsApiAvail)
                {
                    _msg = await ServiceManager<string>.PostResponseAsync("CenterAllocation/RecordCenters", _values);
                }
                else
                {
                    _msg = _centersAllocService.RecordCenters(centerData, isLastYear, isAdjusting);
                }
                return _msg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CenterLineEntity>> GetLinesCheckSecurity(string uidCenterIds)
        {
            try
            {
                IEnumerable<CenterLineEntity> _centerLine;
                if (SharedConstants.IsApiAvail)
                {
                    // uidCenterIds is placed in the path unchanged, so any separators it contains
                    // become part of the URL.
                    _centerLine = await ServiceManager<CenterLineEntity>.GetResponseAsync("CenterAllocation/GetLinesCheckSecurity/" + uidCenterIds);
                }
                else
                {
                    _centerLine = _centersAllocService.GetLinesCheckSecurity(uidCenterIds);
                }
                return _centerLine;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
