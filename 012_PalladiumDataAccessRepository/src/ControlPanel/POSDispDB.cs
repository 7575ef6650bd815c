/*
 * POS display settings are read, added and deleted per machine. Each call goes through either a
 * "POSDisp/..." route or a local POSDispService, chosen per call by SharedConstants.IsApiAvail.
 * The service instance is built once in the constructor. Exceptions are caught and thrown on to
 * the caller.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class POSDispDB
    {
        #region Private Variable
        private readonly POSDispService _pOSDispService;
        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        public POSDispDB()
        {
            _pOSDispService = new POSDispService();
        }

        /// <summary>
        /// Reads one POSDispEntity for a machine. The API branch POSTs the machine name inside an
        /// ArrayList instead of putting it in the route.
        /// </summary>
        public async Task<POSDispEntity> GetPOSDisp(string Machiene)
        {
            try
            {
                ArrayList lstParamList = new ArrayList();
                lstParamList.Add(Machiene);

                POSDispEntity taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = "POSDisp/GetPOSDisp";
                    // PostResponseAsyncSingle is used because one entity comes back, not a list or
                    // a string.
                    taskResult = await ServiceManager<POSDispEntity>.PostResponseAsyncSingle(route, lstParamList);
                }
                else
                {
                    taskResult = _pOSDispService.GetPOSDisp(Machiene);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddPOSDisp(POSDispEntity posDispEntity)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"POSDisp/AddPOSDisp";
                    taskResult = await ServiceManager<POSDispEntity>.PostResponseAsync(route, posDispEntity);
                }
                else
                {
                    taskResult = _pOSDispService.AddPOSDisp(posDispEntity);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Unlike GetPOSDisp, the delete puts the machine name in the route; for example "TILL1"
        /// gives "POSDisp/DeletePOSDisp/TILL1".
        /// </summary>
        public async Task<string> DeletePOSDisp(string Machiene)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"POSDisp/DeletePOSDisp/{Machiene}";
                    taskResult = await ServiceManager<POSDispEntity>.DeleteResponseAsync(route);
                }
                else
                {
                    // ToString makes the local delete result a string, matching the API branch.
                    taskResult = _pOSDispService.DeletePOSDisp(Machiene).ToString();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
