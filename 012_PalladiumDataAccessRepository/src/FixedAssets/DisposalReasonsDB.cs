/*
 * Returns disposal-reason data and applies add and delete changes. Each call goes either to the
 * remote API through ServiceManager or to a local DisposalReasonService, depending on
 * SharedConstants.IsApiAvail when the method runs. GetDisposalMethodData is the one query that
 * takes input: it posts a DisposalReasonsEntity to the API, or hands the same entity to the local
 * service, and returns the resulting list. Errors on either path are caught and rethrown to the
 * caller.
 */
using System.Threading.Tasks;
using Palladium.BusinessService.FixedAssets;
using Palladium.Common.Services;
using Palladium.Entities;
using System.Linq;
using System;
using System.Collections.Generic;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.FixedAssets
{
    public class DisposalReasonsDB
    {
        readonly DisposalReasonService _disposalTypeService;

        public DisposalReasonsDB()
        {
            _disposalTypeService = new DisposalReasonService();
        }

        public async Task<IEnumerable<DisposalReasonsEntity>> GetDisposalReasonList()
        {
            try
            {
                IEnumerable<DisposalReasonsEntity> disposalReasonsEntity;
                if (SharedConstants.IsApiAvail)
                {
                    disposalReasonsEntity = await ServiceManager<DisposalReasonsEntity>.GetResponseAsync(@"DisposalReasons/GetAllDisposalReasons");
                }
                else
                {
                    // ToList enumerates the service result immediately, so the caller gets a ready
                    // list and any failure surfaces inside this try.
                    disposalReasonsEntity = _disposalTypeService.GetAllDisposalReasons().ToList();
                }
                return disposalReasonsEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddDisposalReasons(DisposalReasonsEntity disposalReasonsEntity)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // Unlike most posts in these classes, no explicit request type is given here;
                    // ServiceManager is typed by the entity, and the call still yields a status
                    // string.
                    status = await ServiceManager<DisposalReasonsEntity>.PostResponseAsync(@"DisposalReasons/AddDisposalReasons", disposalReasonsEntity);
                }
                else
                {
                    status = _disposalTypeService.AddDisposalReasons(disposalReasonsEntity);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteDisposalReasons(string code)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // The reason code is appended as the last route segment.
                    status = await ServiceManager<string>.DeleteResponseAsync(@"DisposalReasons/DeleteDisposalReasons/" + code);
                }
                else
                {
                    status = _disposalTypeService.DeleteDisposalReasons(code);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DisposalReasonsEntity>> GetDisposalMethodData(DisposalReasonsEntity disposalReasonsEntity)
        {
            try
            {
                IEnumerable<DisposalReasonsEntity> status;
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the entity and gets back a sequence of DisposalReasonsEntity, not a
                    // status string, so the query criteria travel in the posted object rather than
                    // in the route.
                    status = await ServiceManager<DisposalReasonsEntity>.PostResponseAsyncEntity<DisposalReasonsEntity>(@"DisposalReasons/GetDisposalMethodData", disposalReasonsEntity);
                }
                else
                {
                    // The same entity goes to the local service; ToList makes both paths return a
                    // ready list.
                    status = _disposalTypeService.GetDisposalMethodData(disposalReasonsEntity).ToList();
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
