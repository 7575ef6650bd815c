/*
 * Stores trade discount matrices, their dated periods and each period's lines. Each table is read
 * with a column-to-property map. AddTradeDiscountMatrix, which EditTradeDiscountMatrix also calls,
 * renames a matrix across its tables, upserts it, replaces one period's lines and appends
 * change-tracking rows. Deletion removes lines, periods and tracking rows before the matrix
 * itself, and detaches the matrix from its customers. Copying duplicates a matrix and its periods
 * under a free name, giving each period a new id. Each writing method works on one db opened with
 * true and ends with a single Commit.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Trade discount matrices (tblTradeDiscMatrix), their dated periods (tblTradeDiscMatrixTypes)
    /// and each period's lines (tblTradeDiscMatrixTypesDT: type 0 a value band with its discount,
    /// 1 an item included, 2 an item excluded), with the changes tracked (tblTradeDiscTracking).
    /// </summary>
    public class TradeDiscountMatrixService : ServiceBase
    {
        /// <summary>
        /// Column-to-property pairs for tblTradeDiscMatrix rows, used for reading here and for
        /// writing with Upsert and Insert, so both directions use the same names.
        /// </summary>
        private const string Map = "strDesc=Description,bitInactive=Inactive,bitApplyDisc=ApplyDisc";
        private const string TypesMap = "uidMatrixID=MatrixID,bitInactive=Inactive";
        /// <summary>
        /// decValueFROM is spelled with this casing in every statement and map in this class.
        /// </summary>
        private const string LineMap = "uidMatrixID=MatrixID,decValueFROM=ValueFrom,decValueTo=ValueTo,intLineNo=LineNo";

        public IEnumerable<TradeDiscountMatrixEntity> GetAllTradeDiscMatrix() => Query<TradeDiscountMatrixEntity>("SELECT * FROM tblTradeDiscMatrix ORDER BY strMatrixType", null, Map);

        /// <summary>
        /// Returns the same rows as GetAllTradeDiscMatrix, ordered by matrix type.
        /// </summary>
        public IEnumerable<TradeDiscountMatrixEntity> GetTradeDiscountMatrixes() => GetAllTradeDiscMatrix();

        public IEnumerable<TradeDiscountMatrixTypesEntity> GetTradeDiscountMatrixTypes() => Query<TradeDiscountMatrixTypesEntity>("SELECT * FROM tblTradeDiscMatrixTypes ORDER BY strMatrixType, dteStartDate", null, TypesMap);

        public IEnumerable<TradeDiscountMatrixTypeDTEntity> GetTradeDiscountMatrixTypeDT() => Query<TradeDiscountMatrixTypeDTEntity>("SELECT * FROM tblTradeDiscMatrixTypesDT ORDER BY intLineNo", null, LineMap);

        /// <summary>The periods' lines with the items' descriptions; the old values are those stored (the screen tracks changes against them).</summary>
        public IEnumerable<TradeDiscountInv> GetTradeDiscountInv()
        {
            // Old* columns read the same stored values as the current ones, so a fresh read starts
            // with old equal to new. The LEFT JOIN keeps a line whose part number matches no item,
            // with Desc and Category null.
            return Query<TradeDiscountInv>("SELECT D.uidMatrixID AS MatrixID, D.intLineNo AS [LineNo], D.strPartNumber, D.intType AS [Type], D.decDiscPerc AS DiscPerc, D.decValueFROM AS ValueFrom, D.decValueTo AS ValueTo, " +
                "D.decValueFROM AS OldValueFrom, D.decValueTo AS OldValueTo, D.decDiscPerc AS OldDiscPerc, I.strDesc AS [Desc], I.strCategory AS Category " +
                "FROM tblTradeDiscMatrixTypesDT D LEFT JOIN tblInv I ON I.strPartNumber = D.strPartNumber ORDER BY D.intLineNo");
        }

        /// <summary>The items a new period includes (active) or excludes (inactive) at first.</summary>
        public IEnumerable<TradeDiscountInv> GetTradeDiscountInventroy()
        {
            // ISNULL turns a missing inactive flag into 0, so such an item counts as active.
            return Query<TradeDiscountInv>("SELECT strPartNumber, strDesc AS [Desc], strCategory AS Category, ISNULL(bitInactive, 0) AS Inactive FROM tblInv ORDER BY strPartNumber");
        }

        /// <summary>
        /// Saves the matrix (renamed from OldMatrixType, also on its periods and customers); with a
        /// period attached (a MatrixID), the period and its lines too, and the tracked changes.
        /// </summary>
        public string AddTradeDiscountMatrix(TradeDiscountMatrixEntity tradeDiscountMatrixEntity, bool IsFromCopy)
        {
            var matrix = tradeDiscountMatrixEntity;
            using (var db = Open(true))
            {
                // Renames only when an old name is given and differs. For example, with old "A"
                // and new "B", every row holding "A" in the four tables becomes "B" before the
                // upsert. The upsert, keyed on strMatrixType, then finds the renamed row.
                if (!string.IsNullOrEmpty(matrix.OldMatrixType) && matrix.OldMatrixType != matrix.MatrixType)
                {
                    // tblCustomers is included so customers keep pointing at the matrix after a
                    // rename.
                    foreach (string table in new[] { "tblTradeDiscMatrix", "tblTradeDiscMatrixTypes", "tblTradeDiscTracking", "tblCustomers" })
                        db.Execute("UPDATE " + table + " SET strMatrixType = @SQNew WHERE strMatrixType = @SQOld", new { SQNew = matrix.MatrixType, SQOld = matrix.OldMatrixType });
                }
                db.Upsert("tblTradeDiscMatrix", "strMatrixType", matrix, Map);
                var period = matrix.TradeDiscountMatrixTypes;
                // A period whose MatrixID is Guid.Empty counts as absent, so only the matrix and
                // the tracking rows are saved.
                if (period != null && period.MatrixID != Guid.Empty)
                {
                    // The period takes the matrix's current name, which may be the new name from
                    // the rename above.
                    period.MatrixType = matrix.MatrixType;
                    db.Upsert("tblTradeDiscMatrixTypes", "uidMatrixID", period, TypesMap);
                    // The period's lines are deleted, then re-inserted from MatrixTypesDT under
                    // period.MatrixID. A null or empty list leaves the period with no lines.
                    db.Execute("DELETE FROM tblTradeDiscMatrixTypesDT WHERE uidMatrixID = @SQID", new { SQID = period.MatrixID });
                    foreach (var line in matrix.MatrixTypesDT ?? new List<TradeDiscountMatrixTypeDTEntity>())
                        db.Execute("INSERT INTO tblTradeDiscMatrixTypesDT (decValueFROM, decValueTo, decDiscPerc, uidMatrixID, strPartNumber, intType, intLineNo) VALUES (@decValueFROM, @decValueTo, @decDiscPerc, @uidMatrixID, @strPartNumber, @intType, @intLineNo)",
                            new { decValueFROM = line.ValueFrom, decValueTo = line.ValueTo, decDiscPerc = line.DiscPerc, uidMatrixID = period.MatrixID, strPartNumber = line.PartNumber, intType = line.Type, intLineNo = line.LineNo });
                }
                // Each tracking row takes lngTrackID as the table's current maximum plus 1,
                // computed inside the insert. For example, an empty table gives 1, then 2 for the
                // next change. The matrix type comes from the matrix, the MatrixID from the
                // change.
                foreach (var change in matrix.Tracking ?? new List<TradeDiscTrackingEntity>())
                    db.Execute("INSERT INTO tblTradeDiscTracking (lngTrackID, strMatrixType, dteUpdatedDate, strUserName, intType, decDiscValueFrom, decDiscValueTo, decValueFrom, decValueTo, uidMatrixID) " +
                        "SELECT ISNULL(MAX(lngTrackID), 0) + 1, @strMatrixType, @dteUpdatedDate, @strUserName, @intType, @decDiscValueFrom, @decDiscValueTo, @decValueFrom, @decValueTo, @uidMatrixID FROM tblTradeDiscTracking",
                        new { strMatrixType = matrix.MatrixType, dteUpdatedDate = change.UpdatedDate, strUserName = change.UserName, intType = change.Type, decDiscValueFrom = change.DiscValueFrom, decDiscValueTo = change.DiscValueTo, decValueFrom = change.ValueFrom, decValueTo = change.ValueTo, uidMatrixID = change.MatrixID });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Uses the same save path, so a rename or a period replacement works the same way here.
        /// </summary>
        public string EditTradeDiscountMatrix(TradeDiscountMatrixEntity tradeDiscountMatrixEntity) => AddTradeDiscountMatrix(tradeDiscountMatrixEntity, false);


        /// <summary>Removes the matrix with its periods, their lines and its tracked changes; its customers keep no matrix.</summary>
        public string DeleteTradeDiscountMatrix(string MatrixType)
        {
            using (var db = Open(true))
            {
                var key = new { SQType = MatrixType };
                // Lines are found through their periods, so they must be deleted before the
                // periods. Once the periods are gone, this subquery would match nothing.
                db.Execute("DELETE FROM tblTradeDiscMatrixTypesDT WHERE uidMatrixID IN (SELECT uidMatrixID FROM tblTradeDiscMatrixTypes WHERE strMatrixType = @SQType)", key);
                db.Execute("DELETE FROM tblTradeDiscMatrixTypes WHERE strMatrixType = @SQType", key);
                db.Execute("DELETE FROM tblTradeDiscTracking WHERE strMatrixType = @SQType", key);
                // Customers are detached before the matrix row is deleted, leaving their
                // strMatrixType NULL.
                db.Execute("UPDATE tblCustomers SET strMatrixType = NULL WHERE strMatrixType = @SQType", key);
                db.Execute("DELETE FROM tblTradeDiscMatrix WHERE strMatrixType = @SQType", key);
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Removes one period and its lines. The matrix and its tracking rows stay.
        /// </summary>
        public string DeleteTradeDiscountMatrixType(Guid uidMatrixID)
        {
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblTradeDiscMatrixTypesDT WHERE uidMatrixID = @SQID", new { SQID = uidMatrixID });
                db.Execute("DELETE FROM tblTradeDiscMatrixTypes WHERE uidMatrixID = @SQID", new { SQID = uidMatrixID });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Copies the matrix with its periods (new ids) and their lines under a free name
        /// ("&lt;type&gt; COPY", numbered when taken), which the screen then renames.
        /// </summary>
        public TradeDiscountMatrixEntity CopyTradeDiscountMatrix(string matrixType)
        {
            using (var db = Open(true))
            {
                // Throws when the source matrix does not exist, before anything is written.
                var matrix = db.Query<TradeDiscountMatrixEntity>("SELECT * FROM tblTradeDiscMatrix WHERE strMatrixType = @SQType", new { SQType = matrixType }, Map).FirstOrDefault()
                    ?? throw new InvalidOperationException("The trade discount matrix " + matrixType + " does not exist.");
                string name = matrixType + " COPY";
                // The name is checked before each renumbering. For "RETAIL", "RETAIL COPY" is
                // tried first, then "RETAIL COPY 2", "RETAIL COPY 3" and so on, until one is not
                // taken.
                for (int i = 2; db.Scalar<int>("SELECT COUNT(*) FROM tblTradeDiscMatrix WHERE strMatrixType = @SQType", new { SQType = name }) > 0; i++)
                    name = matrixType + " COPY " + i;
                matrix.MatrixType = name;
                db.Insert("tblTradeDiscMatrix", matrix, Map);
                // Periods are read under the source name, while their copies are inserted under
                // the new name.
                foreach (var period in db.Query<TradeDiscountMatrixTypesEntity>("SELECT * FROM tblTradeDiscMatrixTypes WHERE strMatrixType = @SQType", new { SQType = matrixType }, TypesMap))
                {
                    Guid old = period.MatrixID;
                    // The old id is kept to select the source lines. The new id lets the copied
                    // lines attach to the copied period.
                    period.MatrixID = Guid.NewGuid();
                    period.MatrixType = name;
                    db.Insert("tblTradeDiscMatrixTypes", period, TypesMap);
                    // INSERT … SELECT copies the lines inside the database, swapping in the new
                    // period id.
                    db.Execute("INSERT INTO tblTradeDiscMatrixTypesDT (decValueFROM, decValueTo, decDiscPerc, uidMatrixID, strPartNumber, intType, intLineNo) SELECT decValueFROM, decValueTo, decDiscPerc, @SQNew, strPartNumber, intType, intLineNo FROM tblTradeDiscMatrixTypesDT WHERE uidMatrixID = @SQOld",
                        new { SQNew = period.MatrixID, SQOld = old });
                }
                db.Commit();
                // Returns the copy's matrix entity with the new name and the source row's other
                // values.
                return matrix;
            }
        }
    }
}
