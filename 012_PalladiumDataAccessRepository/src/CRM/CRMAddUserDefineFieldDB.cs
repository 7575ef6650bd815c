/*
 * Supplies the list of field types offered when adding a user-defined CRM field. It reads the list
 * from a ServiceableItemTypes web API route when SharedConstants.IsApiAvail is set, and from an
 * in-process CRMAddUserDefineFieldService otherwise.
 */
using Palladium.BusinessService.CRM;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CRM
{
    public class CRMAddUserDefineFieldDB
    {
        private CRMAddUserDefineFieldService _cRMAddUserDefineFieldService;

        public CRMAddUserDefineFieldDB()
        {
            _cRMAddUserDefineFieldService = new CRMAddUserDefineFieldService();
        }

        #region Get Field Type List
        /// <summary>
        /// For Add User Defined Field
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<FieldTypeMasterEntity>> GetFieldTypeList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    var _response = await ServiceManager<FieldTypeMasterEntity>.GetResponseAsync("ServiceableItemTypes/GetFieldTypeList");
                    return _response;
                }
                else
                {
                    // ToList materializes the local result. The service is created once per
                    // instance in the constructor and reused on every call.
                    return _cRMAddUserDefineFieldService.GetFieldTypeList().ToList();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        #endregion Get Field Type List
    }
}
