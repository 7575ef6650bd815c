/*
 * Lists, saves and deletes inventory work centres. Each call goes to the web API through
 * ServiceManager or to the local InvWorkCentresService, depending on SharedConstants.IsApiAvail
 * when the call runs. A single save call covers both add and edit: alongside the entity, the
 * caller passes isEdit and the code the centre had before. Delete converts the local result to
 * text so that both paths return a string.
 */
using Palladium.BusinessService.Inventory;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Threading.Tasks;
using Palladium.Entities.CommonEntity;
using System.Linq;
using System.Collections.Generic;
using Palladium.Common;
using System.Collections;

namespace Palladium.DataAccess.Repository.Inventory
{
    public class InvWorkCentresDB
    {
        private readonly InvWorkCentresService _InvWorkCentresService;

        public InvWorkCentresDB() //Constructor
        {
            _InvWorkCentresService = new InvWorkCentresService();
        }

        public async Task<IEnumerable<InvWorkCentreEntity>> GetInvWorkCentres()
        {
            try
            {
                 IEnumerable<InvWorkCentreEntity> invWorkCentreEntity;
                if (SharedConstants.IsApiAvail)
                {
                    invWorkCentreEntity = await ServiceManager<InvWorkCentreEntity>.GetResponseAsync(@"InvWorkCentres/GetInvWorkCentres");
                }
                else
                {
                    // ToList enumerates the service result inside the try, so any read failure is
                    // caught and rethrown here.
                    invWorkCentreEntity = _InvWorkCentresService.GetInvWorkCentres().ToList();
                }

                return invWorkCentreEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddUpdateInvWorkCentre(InvWorkCentreEntity invWorkCentreEntity, string oldInvWorkCentreCode, bool isEdit)
        {
            // Built before the try; the order is entity, old code, isEdit, matching the argument
            // order of the local call.
            ArrayList list = new ArrayList();
            list.Add(invWorkCentreEntity);
            list.Add(oldInvWorkCentreCode);
            // isEdit is stored in the list as a boxed bool.
            list.Add(isEdit);

            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    status = await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>(@"InvWorkCentres/AddUpdateInvWorkCentre", list);
                }
                else
                {
                    status = _InvWorkCentresService.AddUpdateInvWorkCentre(invWorkCentreEntity, oldInvWorkCentreCode, isEdit);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteInvWorkCentre(string invWorkCentreCode)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // The work-centre code is appended as the last segment of the delete route.
                    status = await ServiceManager<InvWorkCentreEntity>.DeleteResponseAsync(@"InvWorkCentres/DeleteInvWorkCentre/" + invWorkCentreCode);
                }
                else
                {
                    // ToString converts the local result to text, so both paths return a string.
                    status = _InvWorkCentresService.DeleteInvWorkCentre(invWorkCentreCode).ToString();
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
