/*
 * Form-set settings are read, saved and deleted through either a "FormsSet/..." API route or a
 * local FormsSetsService, chosen per call by SharedConstants.IsApiAvail. The service is built once
 * in a constructor and then used by every local branch. Reads without arguments use GET routes.
 * Reads that take a value wrap it in an ArrayList and POST it. The delete methods call
 * DeleteResponseAsync with no argument. Each method catches exceptions and throws them on to the
 * caller.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;


namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class FormsSetsDB
    {
        /// <summary>
        /// Set once by whichever constructor runs and then used by every method's local branch.
        /// </summary>
        private readonly FormsSetsService _FormsSetsService;
        public FormsSetsDB()
        {
            _FormsSetsService = new FormsSetsService();
        }
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="connectionString">Connection String used to connect to the database</param>
        public FormsSetsDB(string connectionString)
        {
            // A null or empty connection string falls back to the parameterless FormsSetsService,
            // so an empty configuration value still yields a usable instance.
            if (!String.IsNullOrEmpty(connectionString))
            {
                _FormsSetsService = new FormsSetsService(connectionString);
            }
            else
            {
                _FormsSetsService = new FormsSetsService();
            }
        }
        /// <summary>
        /// Returns one FormsEntity, not a list, so the API branch uses GetSingleResponseAsync.
        /// </summary>
        public async Task<FormsEntity> GetGlobalFormsSets()
        {
            try
            {
                FormsEntity taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/GetGlobalFormsSets";
                    taskResult = await ServiceManager<FormsEntity>.GetSingleResponseAsync(route);
                }
                else
                {
                    taskResult = _FormsSetsService.GetGlobalFormsSets();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<FormsEntity> GetLocalFormsSets()
        {
            try
            {
                FormsEntity taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/GetLocalFormsSets";
                    taskResult = await ServiceManager<FormsEntity>.GetSingleResponseAsync(route);
                }
                else
                {
                    taskResult = _FormsSetsService.GetLocalFormsSets();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same pattern as GetLocalFormsSets, but returns the separate FormsPEntity type from its
        /// own route.
        /// </summary>
        public async Task<FormsPEntity> GetLocalFormsPSets()
        {
            try
            {
                FormsPEntity taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/GetLocalFormsPSets";
                    taskResult = await ServiceManager<FormsPEntity>.GetSingleResponseAsync(route);
                }
                else
                {
                    taskResult = _FormsSetsService.GetLocalFormsPSets();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Produces a plain bool. On the API branch GetResponseResultBoolAsync is used, with
        /// FormsEntity only as the generic type argument.
        /// </summary>
        public async Task<bool> GetAPToMDaPValue()
        {
            try
            {
                bool taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/GetAPToMDaPValue";
                    taskResult = await ServiceManager<FormsEntity>.GetResponseResultBoolAsync(route);
                }
                else
                {
                    taskResult = _FormsSetsService.GetAPToMDaPValue();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// A read that still POSTs: pUserData is sent as the only element of an ArrayList. The
        /// local branch gets the string directly.
        /// </summary>
        public async Task<IEnumerable<FormsPTBLEntity>> GetFormPTBLData(string pUserData)
        {
            try
            {
                ArrayList lstParamList = new ArrayList();
                lstParamList.Add(pUserData);
                IEnumerable<FormsPTBLEntity> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/GetFormPTBLData";
                    // PostResponseAsyncEntity is used because the reply is a collection of
                    // FormsPTBLEntity rather than a status string.
                    taskResult = await ServiceManager<FormsPTBLEntity>.PostResponseAsyncEntity(route, lstParamList);
                }
                else
                {
                    taskResult =  _FormsSetsService.GetFormPTBLData(pUserData);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the whole list in one call and returns a bool from either branch. The meaning of
        /// false comes from the API or the service.
        /// </summary>
        public async Task<bool> UpdatePTBLSettings(List<FormsPTBLEntity> pDataList)
        {
            try
            {
                bool taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/UpdatePTBLSettings";
                    taskResult = await ServiceManager<FormsPTBLEntity>.PostResponseResultBoolAsync(route, pDataList);
                }
                else
                {
                    taskResult = _FormsSetsService.UpdatePTBLSettings(pDataList);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// DeleteCurrentLocalSet, DeleteAllLocalSet and DeleteAllSet each take no argument. The
        /// scope of each delete is set only by which route or service method is called.
        /// </summary>
        public async Task<string> DeleteCurrentLocalSet()
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/DeleteCurrentLocalSet";
                    taskResult = await ServiceManager<string>.DeleteResponseAsync(route);
                }
                else
                {
                    taskResult = _FormsSetsService.DeleteCurrentLocalSet();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> DeleteAllLocalSet()
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/DeleteAllLocalSet";
                    taskResult = await ServiceManager<string>.DeleteResponseAsync(route);
                }
                else
                {
                    taskResult = _FormsSetsService.DeleteAllLocalSet();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> DeleteAllSet()
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/DeleteAllSet";
                    taskResult = await ServiceManager<string>.DeleteResponseAsync(route);
                }
                else
                {
                    taskResult = _FormsSetsService.DeleteAllSet();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The whole save request is posted as one entity, and the string result is handed back
        /// unchanged.
        /// </summary>
        public async Task<string> SaveFormsSet(FormSetsSaveRequestEntity pRequestEntity)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/SaveFormsSet";
                    taskResult = await ServiceManager<string>.PostResponseAsync(route, pRequestEntity);
                }
                else
                {
                    taskResult = _FormsSetsService.SaveFormsSet(pRequestEntity);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Wraps the current invoice form document name in an ArrayList for the API. The result is
        /// a list of document-name strings.
        /// </summary>
        public async Task<IEnumerable<string>> GetCustomerInvDocList(string pCurrentInvFormDocName)
        {
            try
            {
                ArrayList lstParamList = new ArrayList();
                lstParamList.Add(pCurrentInvFormDocName);
                IEnumerable<string> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/GetCustomerInvDocList";
                    taskResult = await ServiceManager<string>.PostResponseAsyncEntity(route, lstParamList);
                }
                else
                {
                    taskResult = _FormsSetsService.GetCustomerInvDocList(pCurrentInvFormDocName);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same shape as GetCustomerInvDocList but for the sales-order form document name and
        /// route.
        /// </summary>
        public async Task<IEnumerable<string>> GetCustomerSODocList(string pCurrentSOFormDocName)
        {
            try
            {
                ArrayList lstParamList = new ArrayList();
                lstParamList.Add(pCurrentSOFormDocName);
                IEnumerable<string> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"FormsSet/GetCustomerSODocList";
                    taskResult = await ServiceManager<string>.PostResponseAsyncEntity(route, lstParamList);
                }
                else
                {
                    taskResult = _FormsSetsService.GetCustomerSODocList(pCurrentSOFormDocName);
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
