/*
 * Provides the CRM calendar data calls, and each call chooses at call time between a remote HTTP
 * API and a local CRMCalendarService. Every public method checks SharedConstants.IsApiAvail. When
 * it is true, the method builds a relative route under CRMCalendar/ and calls ServiceManager;
 * otherwise it calls the matching method on the service instance created in the constructor. The
 * methods share no state apart from that service instance, so they can be called in any order.
 * Exceptions from either path are caught and rethrown to the caller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.CRM;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;


namespace Palladium.DataAccess.Repository.CRM
{
    public class CRMCalendarDB
    {
        /// <summary>
        /// Created once per repository and used only on the local path; the API path never touches
        /// it.
        /// </summary>
        private CRMCalendarService _cRMCalendarService;
        public CRMCalendarDB()
        {
            _cRMCalendarService = new CRMCalendarService();
        }

        /// <summary>
        /// Returns calendar entries for a user. isAdmin is sent as the last route segment, where
        /// bool.ToString() gives "True" or "False", so user u1 as admin calls
        /// CRMCalendar/GetCRMCalendarDetails/u1/True.
        /// </summary>
        public async Task<IEnumerable<CRMCalendarEntity>> GetCRMCalendarDetails(string userName, Boolean isAdmin)
        {
            try
            {
                IEnumerable<CRMCalendarEntity> _cRMCalenderEntityList;

                if (SharedConstants.IsApiAvail)
                {
                    _cRMCalenderEntityList = await ServiceManager<CRMCalendarEntity>.GetResponseAsync("CRMCalendar/GetCRMCalendarDetails/" + userName + "/" + isAdmin.ToString());
                }
                else
                {
                    // ToList forces the local sequence to be enumerated here, inside the try,
                    // rather than later by the caller.
                    _cRMCalenderEntityList = _cRMCalendarService.GetCRMCalendarDetailsADO(userName, isAdmin).ToList();
                }

                return _cRMCalenderEntityList;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        /// <summary>
        /// The two dates are appended with DateTime's default ToString, which follows the current
        /// culture's format, so the route text depends on that culture. The result is held as
        /// dynamic and converted to DateTime only at return, so a value of another type fails at
        /// run time there rather than at compile time.
        /// </summary>
        public async Task<DateTime> GetFirstYearDate(DateTime currentYearDate, DateTime lYdate)
        {
            try
            {

                dynamic _ret;
                if (SharedConstants.IsApiAvail)
                {
                    _ret = await ServiceManager<dynamic>.GetSingleResponse("CRMCalendar/GetFirstYearDate/" + currentYearDate + "/" + lYdate);
                }
                else
                {
                    _ret = _cRMCalendarService.GetFirstYearDate(currentYearDate, lYdate);
                }
                return _ret;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Uses the same dynamic pattern as GetFirstYearDate, with the value converted to int on
        /// return; no arguments are sent.
        /// </summary>
        public async Task<int> GetLastYearCount()
        {
            try
            {
                dynamic _ret;
                if (SharedConstants.IsApiAvail)
                {
                    _ret = await ServiceManager<dynamic>.GetSingleResponse("CRMCalendar/GetLastYearCount");
                }
                else
                {
                    _ret = _cRMCalendarService.GetLastYearCount();
                }
                return _ret;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<CRMUserEntity>> GetUserListCalendar()
        {
            try
            {
                IEnumerable<CRMUserEntity> crmUserEntity;

                if (SharedConstants.IsApiAvail)
                {
                    crmUserEntity = await ServiceManager<CRMUserEntity>.GetResponseAsync("CRMCalendar/GetUserListCalendar");
                }
                else
                {
                    crmUserEntity = _cRMCalendarService.GetUserListCalendarADO().ToList();
                }

                return crmUserEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }
        public async Task<CRMActivityActionEntity> GetActivityActionsByID(Int64 id)
        {
            try
            {
                CRMActivityActionEntity activityAction;

                if (SharedConstants.IsApiAvail)
                {
                    // Unlike the other lookups, this sends the id as the body of a POST rather
                    // than in the route.
                    activityAction = await ServiceManager<CRMActivityActionEntity>.PostResponseAsyncSingle<Int64>("CRMCalendar/GetActivityActionsByID", id);
                }
                else
                {
                    activityAction = _cRMCalendarService.GetActivityActionsByID(id);
                }

                return activityAction;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }
        public async Task<IEnumerable<CRMActivityActionEntity>> LoadCRMNotifitcationDetails(string userName)
        {
            try
            {
                IEnumerable<CRMActivityActionEntity> cRMActivityActionEntity;

                if (SharedConstants.IsApiAvail)
                {
                    cRMActivityActionEntity = await ServiceManager<CRMActivityActionEntity>.GetResponseAsync("CRMCalendar/LoadCRMNotifitcationDetails/" + userName);
                }
                else
                {
                    cRMActivityActionEntity = _cRMCalendarService.LoadCRMNotifitcationDetails(userName).ToList();
                }

                return cRMActivityActionEntity;

            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

    }
}
