/*
 * Reads and saves dimension profiles and their lines, mostly through stored procedures, with plain
 * SQL for reading lines, renaming codes and deleting. Each save opens one transaction, writes the
 * profile row, rewrites the lines through AddLines (numbered from 1 in the order given) and
 * commits once. Saving a profile's rounding leaves items alone; UpdateINVTableFromInvDimension is
 * the separate call that copies it to the items whose serial type uses the profile.
 */
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// The dimension profiles (tblDimensionProfiles) and their lines (tblDimProLines, numbered from 1
    /// in the screen's order), through the procedures 007's RennoLia classes use.
    /// </summary>
    public class InvDimensionService : ServiceBase
    {
        public IEnumerable<InvDimensionEntity> GetAllInvDimensions() => Query<InvDimensionEntity>("GetAlltblDimensionProfiles");

        /// <summary>
        /// The default is cast to int, which truncates: a stored 2.75 comes back as 2.
        /// </summary>
        public IEnumerable<InvDimensionLineEntity> GetAllInvDimensionsProLines(string dimProCode) =>
            Query<InvDimensionLineEntity>("SELECT strLineDesc, CAST(decDefaultValue AS int) AS DefaultValue, bitVisible FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode ORDER BY intLineNo", new { SQstrDimProCode = dimProCode });

        /// <summary>The items whose serial type measures by the profile take its rounding as their quantity decimals.</summary>
        public string UpdateINVTableFromInvDimension(string dimProCode, int roundingDecimals)
        {
            // Only items whose serial type is linked to this profile change; items of any other
            // serial type keep their quantity decimals.
            Execute("UPDATE tblInv SET intDecimalQuantity = @SQDecimals WHERE strInvSerialType IN (SELECT strInvSerialType FROM tblInvSerialTypes WHERE strDimProCode = @SQstrDimProCode)",
                new { SQDecimals = roundingDecimals, SQstrDimProCode = dimProCode });
            return Success;
        }

        public string InsertToInvDimension(InvDimensionEntity dimension, IEnumerable<InvDimensionLineEntity> lines)
        {
            using (var db = Open(true))
            {
                // The profile row is written before its lines.
                db.Execute("AddtblDimensionProfiles", Profile(dimension));
                AddLines(db, dimension.DimProCode, lines);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Saves the profile (under its new code when the code changed) and replaces its lines.</summary>
        public string UpdateToInvDimension(InvDimensionEntity dimension, IEnumerable<InvDimensionLineEntity> lines)
        {
            using (var db = Open(true))
            {
                // When the code changes, the profile row is renamed and the lines under the old
                // code are deleted, because the lines are rewritten under the new code below.
                if (!string.IsNullOrEmpty(dimension.OldDimProCode) && dimension.OldDimProCode != dimension.DimProCode)
                {
                    db.Execute("UPDATE tblDimensionProfiles SET strDimProCode = @SQNew WHERE strDimProCode = @SQOld", new { SQNew = dimension.DimProCode, SQOld = dimension.OldDimProCode });
                    db.Execute("DELETE FROM tblDimProLines WHERE strDimProCode = @SQOld", new { SQOld = dimension.OldDimProCode });
                }
                // The procedure then saves the other fields under the current code.
                db.Execute("UpdatetblDimensionProfiles", Profile(dimension));
                // Lines are replaced wholesale rather than matched, so their numbers follow the
                // order given in this call.
                db.Execute("DELETE FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode", new { SQstrDimProCode = dimension.DimProCode });
                AddLines(db, dimension.DimProCode, lines);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Deletes the profile and its lines; the number of profiles deleted.</summary>
        public int DeleteInvDimension(string dimProCode)
        {
            using (var db = Open(true))
            {
                // Lines are deleted before the profile. The count returned covers profile rows
                // only, so an unknown code gives 0.
                db.Execute("DELETE FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode", new { SQstrDimProCode = dimProCode });
                int deleted = db.Execute("DELETE FROM tblDimensionProfiles WHERE strDimProCode = @SQstrDimProCode", new { SQstrDimProCode = dimProCode });
                db.Commit();
                return deleted;
            }
        }

        private static object Profile(InvDimensionEntity d) => new { strDimProCode = d.DimProCode, strDescription = d.Description, bitAutoInvoke = d.IsAutoInvoke, intRoundingDecimals = d.RoundingDecimals, bitInactive = d.IsInactive };

        private static void AddLines(Db db, string dimProCode, IEnumerable<InvDimensionLineEntity> lines)
        {
            // A null list adds no lines. Each default is converted back to decimal for the
            // procedure, and every line is written as not read-only.
            int number = 0;
            foreach (InvDimensionLineEntity line in lines ?? Enumerable.Empty<InvDimensionLineEntity>())
                db.Execute("AddtblDimProLines", new { strDimProCode = dimProCode, intLineNo = ++number, strLineDesc = line.LineDesc, decDefaultValue = (decimal)line.DefaultValue, bitReadOnly = false, bitVisible = line.IsVisible });
        }
    }
}
