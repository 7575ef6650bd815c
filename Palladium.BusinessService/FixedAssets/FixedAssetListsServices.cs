/*
 * Three list services for the fixed-asset setup screens: disposal reasons, expense (cost) types
 * and the buildings where assets stand. Each one passes its calls straight to stored procedures.
 * Reads return rows as entities. Saves send the named entity fields as procedure parameters.
 * Deletes go by code, or by numeric id for locations. Every write returns Success and does not
 * look at how many rows the procedure changed.
 */
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.FixedAssets
{
    /// <summary>Disposal reasons (tblDisposalMethods through prDisposalMethods_*).</summary>
    public class DisposalReasonService : ServiceBase
    {
        public IEnumerable<DisposalReasonsEntity> GetAllDisposalReasons()
        {
            return Query<DisposalReasonsEntity>("prDisposalMethods_SelectAll");
        }

        public string AddDisposalReasons(DisposalReasonsEntity disposalReasonsEntity)
        {
            Execute("prDisposalMethods_Save", Fields(disposalReasonsEntity, "lngID,strCode,strDescription,bitInactive"));
            return Success;
        }

        public string DeleteDisposalReasons(string code)
        {
            Execute("prDisposalMethods_Delete", new { strCode = code });
            return Success;
        }

        public IEnumerable<DisposalReasonsEntity> GetDisposalMethodData(DisposalReasonsEntity disposalReasonsEntity)
        {
            // Only code and description go to the search procedure, so those two fields are all it
            // can filter on.
            return Query<DisposalReasonsEntity>("prDisposalMethods_Search", Fields(disposalReasonsEntity, "strCode,strDescription"));
        }
    }

    /// <summary>Expense (cost) types of assets (tblCostTypes through prCostTypes_*).</summary>
    public class ExpenseTypeService : ServiceBase
    {
        /// <summary>
        /// The stored inactive flag is read into Isactive and the unit of measure into
        /// UnitOfMeasure. The save below passes the same map, so reading and writing use the same
        /// property names.
        /// </summary>
        internal const string Map = "strUOM=UnitOfMeasure,bitInactive=Isactive";

        public IEnumerable<ExpenseTypeEntity> GetExpenseTypes()
        {
            return Query<ExpenseTypeEntity>("prCostTypes_SelectAll", null, Map);
        }

        public string AddExpenseTypes(ExpenseTypeEntity expenseTypeEntity)
        {
            Execute("prCostTypes_Save", Fields(expenseTypeEntity, "lngID,strCode,strDescription,strUOM,bitInactive", Map));
            return Success;
        }

        public string DeleteExpenseTypes(string code)
        {
            Execute("prCostTypes_Delete", new { strCode = code });
            return Success;
        }
    }

    /// <summary>Buildings, floors and rooms assets stand in (tblAssetLocationBuilding).</summary>
    public class BuildingLocationService : ServiceBase
    {
        public IEnumerable<BuildingLocationEntity> GetBuildingLocation()
        {
            return Query<BuildingLocationEntity>("prAssetLocationBuilding_SelectAll");
        }

        public string AddBuildingLocation(BuildingLocationEntity buildingLocationEntity)
        {
            Execute("prAssetLocationBuilding_Save", Fields(buildingLocationEntity, "lngID,strBuildingName,strFloor,strRoom"));
            return Success;
        }

        /// <summary>
        /// Locations are deleted by their numeric id because a location has no code among its saved
        /// fields, only building, floor and room.
        /// </summary>
        public string DeleteBuildingLocation(long id)
        {
            Execute("prAssetLocationBuilding_Delete", new { lngID = id });
            return Success;
        }
    }
}
