/*
 * Provides async list, lookup, insert, update and delete operations for action types. Each call
 * goes to an ActionType route through ServiceManager when SharedConstants.IsApiAvail is true, and
 * to a local ActionsTypeService otherwise. Entities are sent whole rather than split into separate
 * values. The string results of the write operations are passed back unchanged.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.CRM;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.CRM
{
    public class ActionsTypeDB
    {
        /// <summary>
        /// Public, so code outside the class can reach the instance the local path uses; each
        /// ActionsTypeDB creates its own.
        /// </summary>
        public ActionsTypeService _actionsTypeService;
        public ActionsTypeDB()
        {
            _actionsTypeService = new ActionsTypeService();
        }

        /// <summary>
        /// The local branch calls ToList, so the service's sequence is fully enumerated inside the
        /// try block. Any error raised while reading it surfaces here rather than later at the
        /// caller.
        /// </summary>
        public async Task<IEnumerable<ActionsTypeEntity>> GetActionTypeList()
        {
            try
            {
                IEnumerable<ActionsTypeEntity> actionsTypeEntities;
                // Any value other than true selects the local service.
                if (SharedConstants.IsApiAvail == true)
                {
                    actionsTypeEntities = await ServiceManager<ActionsTypeEntity>.GetResponseAsync("ActionType/GetActionTypeList");
                }
                else
                {
                    actionsTypeEntities = _actionsTypeService.GetActionTypeList().ToList();
                }
                return actionsTypeEntities;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Posts the whole entity and expects a single entity back through the Single variant of
        /// the post call. On the local path the same entity object is handed to the service.
        /// </summary>
        public async Task<ActionsTypeEntity> GetActionTypeListByName(ActionsTypeEntity actionsTypeEntity)
        {
            try
            {
                ActionsTypeEntity actionsTypeEntities;
                if (SharedConstants.IsApiAvail == true)
                {
                    actionsTypeEntities = await ServiceManager<ActionsTypeEntity>.PostResponseAsyncSingle<ActionsTypeEntity>("ActionType/GetActionTypeListByName", actionsTypeEntity);
                }
                else
                {
                    actionsTypeEntities = _actionsTypeService.GetActionTypeListByName(actionsTypeEntity);
                }
                return actionsTypeEntities;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Returns the message produced by either backend without inspecting it, so an error text
        /// is not turned into an exception.
        /// </summary>
        public async Task<String> InsertActionType(ActionsTypeEntity actionsTypeEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActionsTypeEntity>("ActionType/InsertActionType", actionsTypeEntity);
                }
                else
                {
                    message = _actionsTypeService.InsertActionType(actionsTypeEntity);
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Routes exactly like InsertActionType; only the route name and the service method differ.
        /// </summary>
        public async Task<String> UpdateActionType(ActionsTypeEntity actionsTypeEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActionsTypeEntity>("ActionType/UpdateActionType", actionsTypeEntity);
                }
                else
                {
                    message = _actionsTypeService.UpdateActionType(actionsTypeEntity);
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// The whole entity is sent for deletion on both paths, not just a key.
        /// </summary>
        public async Task<String> DeleteActionType(ActionsTypeEntity actionsTypeEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActionsTypeEntity>("ActionType/DeleteActionType", actionsTypeEntity);
                }
                else
                {
                    message = _actionsTypeService.DeleteActionType(actionsTypeEntity);
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

    }
}
