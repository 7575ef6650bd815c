/*
 * Gives drivers, routes, vehicles and delivery methods one implementation: each subclass names its
 * list through List and One, and the base builds every table and column name from them. For
 * example, "Routes" and "Route" give the table tblDeliveryRoutes, the key strDelRouteCode, the
 * files table tblDeliveryRoutesF and the field columns strDelRoute1 to 6. Reads go through the
 * ServiceBase Query helper. Writes open a Db with Open(true), run every statement on it and commit
 * once at the end. Save writes the row, replaces its files and runs an optional subclass callback,
 * all before that one commit.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>
    /// A delivery list (drivers, routes or vehicles): its rows in tblDeliveryX (code, description,
    /// inactive flag, optional fields), the files kept for each in tblDeliveryXF and the labels of
    /// its optional fields in tblOptFields. An update may rename the code.
    /// </summary>
    public abstract class DeliveryListService : ServiceBase
    {
        /// <summary>"Drivers", "Routes" or "Vehicles".</summary>
        protected abstract string List { get; }
        /// <summary>"Driver", "Route" or "Vehicle".</summary>
        protected abstract string One { get; }

        /// <summary>Columns named otherwise than the entity's properties ("column=Property,…").</summary>
        protected virtual string Map => null;

        /// <summary>
        /// Both names are spliced into every statement below, so List and One must give exact table
        /// and column fragments.
        /// </summary>
        private string Table => "tblDelivery" + List;
        private string Code => "strDel" + One + "Code";

        /// <summary>
        /// Map is passed so that renamed columns reach their properties; rows come back ordered by
        /// code.
        /// </summary>
        protected IEnumerable<T> Rows<T>() where T : new() => Query<T>("SELECT * FROM " + Table + " ORDER BY " + Code, null, Map);

        protected IEnumerable<OptFieldsEntity> OptFields()
        {
            var columns = new List<string>();
            // Six pairs of label and flag, for example strDelDriver1 and bitDelDriver1 up to
            // strDelDriver6 and bitDelDriver6 for drivers.
            for (int i = 1; i <= 6; i++)
                columns.Add("strDel" + One + i + ", bitDel" + One + i);
            return Query<OptFieldsEntity>("SELECT " + string.Join(", ", columns) + " FROM tblOptFields");
        }

        protected IEnumerable<T> Files<T>(string code) where T : new()
        {
            // Only DateModified and IsEncrypted are aliased; the other columns map by name. The
            // file content (imgFile) is read for every file of the code.
            return Query<T>("SELECT " + Code + ", strFileName, dteModified AS DateModified, strType, intSize, strUserName, bitEnc AS IsEncrypted, imgFile FROM " + Table + "F WHERE " + Code + " = @SQCode ORDER BY strFileName", new { SQCode = code });
        }

        /// <summary>Writes the row (added, or updated from the old code) and replaces its files; then what more the list keeps with it.</summary>
        protected string Save(object row, string code, IEnumerable<FileRow> files, string oldCode, Action<Db> more = null)
        {
            // Commit is called only at the end, so an exception thrown earlier skips it.
            using (var db = Open(true))
            {
                // A null old code means an add; any other value, even one equal to the new code,
                // means an update.
                if (oldCode == null)
                    db.Insert(Table, row, Map);
                else
                {
                    // The code is renamed first so that Upsert, given the key column Code, finds
                    // the row under the new code; when the codes are equal, the rename changes
                    // nothing.
                    db.Execute("UPDATE " + Table + " SET " + Code + " = @SQCode WHERE " + Code + " = @SQOld", new { SQCode = code, SQOld = oldCode });
                    db.Upsert(Table, Code, row, Map);
                }
                // The file set is replaced whole under the new code: all existing rows are deleted
                // and the given ones inserted, so an empty set leaves none.
                db.Execute("DELETE FROM " + Table + "F WHERE " + Code + " = @SQCode", new { SQCode = code });
                foreach (var file in files)
                {
                    db.Execute("INSERT INTO " + Table + "F (" + Code + ", strFileName, dteModified, strType, intSize, strUserName, bitEnc, imgFile) VALUES (@SQCode, @strFileName, @dteModified, @strType, @intSize, @strUserName, @bitEnc, @imgFile)",
                        new { SQCode = code, strFileName = file.FileName, dteModified = file.Modified, strType = file.Type, intSize = file.Size, strUserName = file.UserName, bitEnc = file.Encrypted, imgFile = file.Image });
                }
                // The callback runs after the files and before the commit, so its writes are
                // committed with the row.
                more?.Invoke(db);
                db.Commit();
            }
            // Success is returned only once the commit has run; exceptions reach the caller.
            return Success;
        }

        /// <summary>A file of a list row as the screens hand it over (the content as base64 text).</summary>
        protected sealed class FileRow
        {
            /// <summary>
            /// Each field is copied into the column of the same meaning in the files table by Save.
            /// </summary>
            public string FileName, UserName, Type;
            public DateTime Modified;
            public byte[] Image;
            public long Size;
            public bool Encrypted;
        }

        /// <summary>
        /// A null list gives an empty array. ToList runs the mapping once, before Save opens its
        /// db.
        /// </summary>
        protected static IEnumerable<FileRow> FileRows<T>(IEnumerable<T> files, Func<T, FileRow> row) => files == null ? new FileRow[0] : files.Select(row).ToList();

        protected bool Remove(string code)
        {
            using (var db = Open(true))
            {
                // Files go first, then the row. The result is true only when a row was deleted,
                // though the files are deleted either way.
                db.Execute("DELETE FROM " + Table + "F WHERE " + Code + " = @SQCode", new { SQCode = code });
                int rows = db.Execute("DELETE FROM " + Table + " WHERE " + Code + " = @SQCode", new { SQCode = code });
                db.Commit();
                return rows > 0;
            }
        }

        /// <summary>
        /// Service types do not depend on List, so every subclass returns the same list.
        /// </summary>
        public IEnumerable<ServiceTypesEntity> GetServiceTypeList() => Query<ServiceTypesEntity>("SELECT * FROM tblServiceTypes ORDER BY strServiceTypeCode");
    }

    /// <summary>
    /// A driver's update passes its old code. If that code is null, Save adds a new row rather than
    /// renaming.
    /// </summary>
    public class DeliveryService : DeliveryListService
    {
        protected override string List => "Drivers";
        protected override string One => "Driver";
        public IEnumerable<DeliveryDriversEntity> GetDeliveryDrivers() => Rows<DeliveryDriversEntity>();
        public IEnumerable<OptFieldsEntity> GetDeliveryDriversOptFields() => OptFields();
        public IEnumerable<DeliveryDriversFEntity> GetFilesDeliveryDrivers(string selectedDelDriver) => Files<DeliveryDriversFEntity>(selectedDelDriver);
        public string AddDeliveryDrivers(DeliveryDriversEntity deliveryDriversEntity, List<DeliveryDriversFEntity> deliveryDriversFilesEntity) => Save(deliveryDriversEntity, deliveryDriversEntity.DelDriverCode, FileRows(deliveryDriversFilesEntity, f => new FileRow { FileName = f.FileName, UserName = f.UserName, Image = f.ImgFile, Modified = f.DateModified, Type = f.Type, Size = f.Size, Encrypted = f.IsEncrypted }), null);
        public string UpdateDeliveryDrivers(DeliveryDriversEntity deliveryDriversEntity, List<DeliveryDriversFEntity> deliveryDriversFilesEntity, string oldDeliveryDriverCode) => Save(deliveryDriversEntity, deliveryDriversEntity.DelDriverCode, FileRows(deliveryDriversFilesEntity, f => new FileRow { FileName = f.FileName, UserName = f.UserName, Image = f.ImgFile, Modified = f.DateModified, Type = f.Type, Size = f.Size, Encrypted = f.IsEncrypted }), oldDeliveryDriverCode);
        public bool DeleteDeliveryDriver(string driverCode) => Remove(driverCode);
    }

    /// <summary>
    /// Routes work like drivers, keyed by strDelRouteCode.
    /// </summary>
    public class DeliveryRoutesService : DeliveryListService
    {
        protected override string List => "Routes";
        protected override string One => "Route";
        public IEnumerable<DeliveryRoutesEntity> GetDeliveryRoutes() => Rows<DeliveryRoutesEntity>();
        public IEnumerable<OptFieldsEntity> GetDeliveryRoutesOptFields() => OptFields();
        public IEnumerable<DeliveryRoutesFEntity> GetFilesDeliveryRoutes(string selectedDelRoute) => Files<DeliveryRoutesFEntity>(selectedDelRoute);
        public string AddDeliveryRoutes(DeliveryRoutesEntity deliveryRoutesEntity, List<DeliveryRoutesFEntity> deliveryRoutesFilesEntity) => Save(deliveryRoutesEntity, deliveryRoutesEntity.DelRouteCode, FileRows(deliveryRoutesFilesEntity, f => new FileRow { FileName = f.FileName, UserName = f.UserName, Image = f.ImgFile, Modified = f.DateModified, Type = f.Type, Size = f.Size, Encrypted = f.IsEncrypted }), null);
        public string UpdateDeliverRoutes(DeliveryRoutesEntity deliveryRoutesEntity, List<DeliveryRoutesFEntity> deliveryRoutesFilesEntity, string oldDeliveryRouteCode) => Save(deliveryRoutesEntity, deliveryRoutesEntity.DelRouteCode, FileRows(deliveryRoutesFilesEntity, f => new FileRow { FileName = f.FileName, UserName = f.UserName, Image = f.ImgFile, Modified = f.DateModified, Type = f.Type, Size = f.Size, Encrypted = f.IsEncrypted }), oldDeliveryRouteCode);
        public bool DeleteDeliveryRoute(string routeCode) => Remove(routeCode);
    }

    /// <summary>
    /// Vehicles work like drivers, keyed by strDelVehicleCode.
    /// </summary>
    public class DeliveryVehiclesService : DeliveryListService
    {
        protected override string List => "Vehicles";
        protected override string One => "Vehicle";
        public IEnumerable<DeliveryVehiclesEntity> GetDeliveryVehicles() => Rows<DeliveryVehiclesEntity>();
        public IEnumerable<OptFieldsEntity> GetDeliveryVehiclesOptFields() => OptFields();
        public IEnumerable<DeliveryVehiclesFEntity> GetFilesDeliveryVehicles(string selectedDelVehicle) => Files<DeliveryVehiclesFEntity>(selectedDelVehicle);
        public string AddDeliveryVehicles(DeliveryVehiclesEntity deliveryVehiclesEntity, List<DeliveryVehiclesFEntity> deliveryVehiclesFilesEntity) => Save(deliveryVehiclesEntity, deliveryVehiclesEntity.DelVehicleCode, FileRows(deliveryVehiclesFilesEntity, f => new FileRow { FileName = f.FileName, UserName = f.UserName, Image = f.ImgFile, Modified = f.DateModified, Type = f.Type, Size = f.Size, Encrypted = f.IsEncrypted }), null);
        public string UpdateDeliverVehicles(DeliveryVehiclesEntity deliveryVehiclesEntity, List<DeliveryVehiclesFEntity> deliveryVehiclesFilesEntity, string oldDeliveryVehicleCode) => Save(deliveryVehiclesEntity, deliveryVehiclesEntity.DelVehicleCode, FileRows(deliveryVehiclesFilesEntity, f => new FileRow { FileName = f.FileName, UserName = f.UserName, Image = f.ImgFile, Modified = f.DateModified, Type = f.Type, Size = f.Size, Encrypted = f.IsEncrypted }), oldDeliveryVehicleCode);
        public bool DeleteDeliveryVehicle(string vehicleCode) => Remove(vehicleCode);
    }
}
