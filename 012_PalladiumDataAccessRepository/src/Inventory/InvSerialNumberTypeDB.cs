/*
 * Reads dimension-profile names and single serial-number-type records, going either to the web API
 * through ServiceManager or to a local InvSerialNumberTypeService according to
 * SharedConstants.IsApiAvail at call time.
 */
using System;
using System.Collections;
using System.Threading.Tasks;
using Palladium.BusinessService.Inventory;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Entities;
using System.Collections.Generic;


namespace Palladium.DataAccess.Repository.Inventory
{
    public class InvSerialNumberTypeDB
    {
        readonly InvSerialNumberTypeService _invSerialNumberTypeService;
        
        public InvSerialNumberTypeDB() //Constructor
        {
            _invSerialNumberTypeService = new InvSerialNumberTypeService();
        }
        
        //Display Dimension profiles
        public async Task<IEnumerable<string>> GetDimensionProfiles()
        {
            try
            {
                IEnumerable<string> dataTable;
                if (SharedConstants.IsApiAvail)
                {
                    dataTable = await ServiceManager<string>.GetResponseAsync(@"InvSerialNumberType/GetDimensionProfiles");
                }
                else
                {
                    // The local path returns the service's sequence directly, without copying it.
                    dataTable = _invSerialNumberTypeService.GetDimensionProfiles();
                }

                return dataTable;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

         /// <summary>
         /// Has no try/catch, so any exception from either path reaches the caller directly. Both
         /// paths produce a single entity, not a list.
         /// </summary>
         public async Task<InvSerialNumberTypeEntity> GetSingleInvSerialNumberType(String number)
        {
            InvSerialNumberTypeEntity invSerialNumberTypeEntity;
            if (SharedConstants.IsApiAvail)
            {
                // Appends number as the last route segment and expects one
                // InvSerialNumberTypeEntity back.
                invSerialNumberTypeEntity = await ServiceManager<InvSerialNumberTypeEntity>.GetSingleResponseAsync(@"InvItems/GetInventoryLocationDetails/" + number);
            }
            else
            {
                invSerialNumberTypeEntity = _invSerialNumberTypeService.GetSingleInvSerialNumberType(number);
            }
            return invSerialNumberTypeEntity;
            
        }
        
    }
}
