/*
 * Stores custom statement layouts with their column mappings. Saving replaces any layout of the
 * same name. The shared Delete helper removes a layout's mappings before its row, inside the
 * caller's transaction, and the caller commits.
 */
using System.Collections.Generic;
using Palladium.Entities.Business;

namespace Palladium.BusinessService.Business.BankManager
{
    /// <summary>
    /// The custom bank statement layouts (tblImportLayout) and which statement column feeds which
    /// bank manager field (tblImportLayoutMapping), as 001's ucBankManager reads them.
    /// </summary>
    public class CustomLayoutService : ServiceBase
    {
        public IEnumerable<ImportLayoutEntity> GetImportLayouts() => Query<ImportLayoutEntity>("SELECT LayoutName, ImportFileType FROM tblImportLayout ORDER BY LayoutName");

        public IEnumerable<ImportLayoutMapping> GetImportLayoutMappings(string LayoutName) => Query<ImportLayoutMapping>("GetImportLayoutMappings", new { layoutName = LayoutName });

        /// <summary>Keeps the layout with its mappings; a layout of the same name is replaced.</summary>
        public void AddCustomLayout(ImportLayoutEntity importLayoutEntity)
        {
            using (var db = Open(true))
            {
                // Deleting first makes a save under an existing name replace that layout's
                // mappings instead of adding to them. A new name deletes nothing.
                Delete(db, importLayoutEntity.LayoutName);
                db.Execute("INSERT INTO tblImportLayout (LayoutName, ImportFileType) VALUES (@SQName, @SQType)", new { SQName = importLayoutEntity.LayoutName, SQType = importLayoutEntity.ImportFileType });
                // A null mapping collection saves the layout with no mappings.
                foreach (ImportLayoutMapping mapping in importLayoutEntity.ImportLayoutMappings ?? new System.Collections.ObjectModel.ObservableCollection<ImportLayoutMapping>())
                    db.Execute("INSERT INTO tblImportLayoutMapping (LayoutName, SourceField, SourceFieldId, DestField, DestFieldId) VALUES (@SQName, @SQSource, @SQSourceId, @SQDest, @SQDestId)",
                        new { SQName = importLayoutEntity.LayoutName, SQSource = mapping.SourceField, SQSourceId = mapping.SourceFieldId, SQDest = mapping.DestField, SQDestId = mapping.DestFieldId });
                db.Commit();
            }
        }

        public void DeleteImportLayout(string LayoutName)
        {
            using (var db = Open(true))
            {
                Delete(db, LayoutName);
                db.Commit();
            }
        }

        /// <summary>
        /// Takes the caller's db so both deletes commit or stay uncommitted with the rest of the
        /// caller's work. Mappings are deleted before the layout row.
        /// </summary>
        private static void Delete(Db db, string layoutName)
        {
            db.Execute("DELETE FROM tblImportLayoutMapping WHERE LayoutName = @SQName", new { SQName = layoutName });
            db.Execute("DELETE FROM tblImportLayout WHERE LayoutName = @SQName", new { SQName = layoutName });
        }
    }
}
