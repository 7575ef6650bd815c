/*
 * Manages inventory dimension profiles and their line rows. It lists profiles, lists the lines of
 * one profile, inserts or updates a profile together with its lines, deletes a profile, and pushes
 * a profile's rounding setting into the inventory table. Each call reads
 * SharedConstants.IsApiAvail and goes either to the web API through ServiceManager or to the local
 * InvDimensionService. API calls that need several values pack them into an ArrayList whose
 * element order mirrors the local method's arguments. A profile is identified throughout by its
 * dimProCode string.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.Inventory;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.Inventory
{
    public class InvDimensionDB
    {
        /// <summary>
        /// Not declared readonly, but within the shown code it is assigned only in the constructor.
        /// </summary>
        private InvDimensionService _invDimensionService;
        public InvDimensionDB()
        {
            _invDimensionService = new InvDimensionService();
        }

        //Display Inventory Dimension profiles
        public async Task<IEnumerable<InvDimensionEntity>> GetInvDimensionsList()
        {
            try
            {
                IEnumerable<InvDimensionEntity> data;
                if (SharedConstants.IsApiAvail)
                {
                    data = await ServiceManager<InvDimensionEntity>.GetResponseAsync(@"InvDimension/GetAllInvDimensions");
                }
                else
                {
                    data = _invDimensionService.GetAllInvDimensions().ToList();
                }
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Display Inventory Dimension profiles - Lines
        public async Task<IEnumerable<InvDimensionLineEntity>> GetInvDimensionProLinesList(string dimProCode)
        {
            try
            {
                IEnumerable<InvDimensionLineEntity> data;
                if (SharedConstants.IsApiAvail)
                {
                    // The profile code is the last route segment, so only that profile's lines
                    // come back.
                    data = await ServiceManager<InvDimensionLineEntity>.GetResponseAsync(@"InvDimension/GetAllInvDimensionsProLines/" + dimProCode);
                }
                else
                {
                    // ToList copies the lines for the given profile into a list before returning.
                    data = _invDimensionService.GetAllInvDimensionsProLines(dimProCode).ToList();
                }
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Pairs a profile code with a rounding count, for example two decimals, and asks the
        /// chosen path to update the inventory table from that profile.
        /// </summary>
        public async Task<string> UpdateINVTableData(string dimProCode, int roundingDecimals)
        {
            try
            {
                // Element 0 is the code and element 1 is the boxed int, the same order as the
                // arguments of the local call.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(dimProCode);
                arrayList.Add(roundingDecimals);

                string status;
                if (SharedConstants.IsApiAvail)
                {
                    status = await ServiceManager<string>.PostResponseAsync<ArrayList>(@"InvDimension/UpdateINVTableFromInvDimension", arrayList);
                }
                else
                {
                    status = _invDimensionService.UpdateINVTableFromInvDimension(dimProCode, roundingDecimals);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Update To Inventory dimension profiles
        public async Task<string> UpdateInvDimensionData(InvDimensionEntity invDimensionEntity, IEnumerable<InvDimensionLineEntity> invDimensionLineEntityList)
        {
            try
            {
                // The header goes first, then the whole line collection as a single element, so
                // the list always has exactly two entries.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(invDimensionEntity);
                arrayList.Add(invDimensionLineEntityList);
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // Update and insert build the same two-element list; they differ only in route
                    // and local method.
                    status = await ServiceManager<string>.PostResponseAsync<ArrayList>(@"InvDimension/UpdateToInvDimension", arrayList);
                }
                else
                {
                    status = _invDimensionService.UpdateToInvDimension(invDimensionEntity, invDimensionLineEntityList);

                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Insert To inventory dimension profiles
        public async Task<string> InsertInvDimensionData(InvDimensionEntity invDimensionEntity, IEnumerable<InvDimensionLineEntity> invDimensionLineEntityList)
        {
            try
            {
                ArrayList arrayList = new ArrayList();
                arrayList.Add(invDimensionEntity);
                arrayList.Add(invDimensionLineEntityList);
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    status = await ServiceManager<string>.PostResponseAsync<ArrayList>(@"InvDimension/InsertToInvDimension", arrayList);
                }
                else
                {
                    status = _invDimensionService.InsertToInvDimension(invDimensionEntity, invDimensionLineEntityList);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Delete Inventory Dimension profile
        public async Task<string> DeleteInvDimension(string dimProCode)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // The profile code is the last segment of the delete route.
                    status = await ServiceManager<InvDimensionEntity>.DeleteResponseAsync(@"InvDimension/DeleteInvDimension/" + dimProCode);
                }
                else
                {
                    // ToString turns the local service result into text, so both paths return a
                    // string.
                    status = _invDimensionService.DeleteInvDimension(dimProCode).ToString();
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
