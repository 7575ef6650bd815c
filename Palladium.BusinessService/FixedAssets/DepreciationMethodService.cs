using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.FixedAssets
{
    /// <summary>Depreciation methods and their yearly percentages (prDepreciationMethods_*, prDepreciationMethodYears_*).</summary>
    public class DepreciationMethodService : ServiceBase
    {
        // Isactive carries the stored inactive flag: the screens list the rows whose Isactive is false.
        private const string Map = "decIniPercentage=InitialPercentage,bitInactive=Isactive";
        private const string Columns = "strCode,strDescription,intCalculationMethod,decPercentage,intYears,decIniPercentage,bitInactive";

        public IEnumerable<DepreciationMethodEntity> GetDepreciationMethod()
        {
            return Query<DepreciationMethodEntity>("prDepreciationMethods_SelectAll", null, Map);
        }

        /// <summary>Saves the method and replaces its year rows in one transaction.</summary>
        public string SaveDepreciationMethod(DepreciationMethodEntity depreciationMethodEntity, ObservableCollection<DepreciationMethodYearEntity> yearData)
        {
            using (var db = Open(true))
            {
                db.Execute("prDepreciationMethods_Save", Fields(depreciationMethodEntity, Columns, Map));
                db.Execute("DELETE FROM tblDepreciationMethodYears WHERE strCode = @strCode", new { strCode = depreciationMethodEntity.Code });
                if (yearData != null)
                {
                    foreach (var year in yearData)
                        db.Execute("prDepreciationMethodYears_Save", new { strCode = depreciationMethodEntity.Code, intYearNumber = year.YearNumber, decPercentage = year.Percentage });
                }
                db.Commit();
            }
            return Success;
        }

        public string DeleteDepreciationMethod(string code)
        {
            // The procedure removes the method's year rows with it.
            Execute("prDepreciationMethods_Delete", new { strCode = code });
            return Success;
        }

        public IEnumerable<DepreciationMethodYearEntity> GetDepreciationMethodYears(string code)
        {
            return Query<DepreciationMethodYearEntity>("prDepreciationMethodYears_Search", new { strCode = code });
        }
    }
}
