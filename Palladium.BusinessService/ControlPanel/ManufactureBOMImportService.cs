/*
 * Flattens every bill of materials and its five kinds of lines into one sheet-shaped row set, and
 * writes such rows back. The export is a UNION ALL of six SELECTs built by Branch. Each is tagged
 * with an intType from 0 to 5 and pads the columns it lacks with blanks or zeros, so all share one
 * column list. Import walks the rows in order inside one transaction. A type 0 row updates or adds
 * the BOM header; a line row looks that header up by part number, location and revision date, so a
 * header must be there before its lines. Overhead centers travel as a backslash-joined path of
 * level names and are matched back to a center ID.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Exporting and importing the manufacturing bills of materials as 001's
    /// frmManufactureBOMImportExport does: one sheet row per BOM (tblManBOM), operation
    /// (tblManBOMOp), component or by-product item (tblManBOMCompInv), labour (tblManBOMCompLab),
    /// machine (tblManBOMCompMach) and overhead (tblManBOMCompOverhead), a BOM found by part
    /// number, location and revision date.
    /// </summary>
    public class ManufactureBOMImportService : ServiceBase
    {
        /// <summary>
        /// Joins strLvl1 with each non-blank lower level, separated by a backslash; for example,
        /// levels Sales and North with the rest blank give Sales\North. A NULL or empty lower level
        /// adds nothing, so a gap leaves no double backslash.
        /// </summary>
        private const string CenterPath = "C.strLvl1 + CASE WHEN ISNULL(C.strLvl2,'') = '' THEN '' ELSE '\\' + C.strLvl2 END + CASE WHEN ISNULL(C.strLvl3,'') = '' THEN '' ELSE '\\' + C.strLvl3 END + CASE WHEN ISNULL(C.strLvl4,'') = '' THEN '' ELSE '\\' + C.strLvl4 END + CASE WHEN ISNULL(C.strLvl5,'') = '' THEN '' ELSE '\\' + C.strLvl5 END";
        /// <summary>
        /// Turns a path back into a center ID by comparing it with the same expression. TOP 1 takes
        /// one center if several match, and no match yields NULL for uidCenterID.
        /// </summary>
        private const string CenterId = "(SELECT TOP 1 C.uidCenterID FROM tblCenters C WHERE " + CenterPath + " = @SQCenter)";

        /// <summary>
        /// Every branch starts with the same BOM columns. header supplies the description and
        /// quantity, rest the branch's own columns, and from its join. The column order must stay
        /// the same across branches for UNION ALL.
        /// </summary>
        private static string Branch(int type, string header, string rest, string from) =>
            "SELECT " + type + " AS intType, B.strPartNumber AS strBOMPartNumber, " + header + ", B.strLocation AS strBOMLocation, B.dteRevDate AS dteBOMRevDate, B.bitInactive AS bitBOMInactive, B.bitPrintInv AS bitBOMPrintInv, B.bitPrintSO AS bitBOMPrintSO, B.bitPrintDN AS bitBOMPrintDN, " + rest + " FROM tblManBOM B" + from;

        /// <summary>
        /// NoRates and NoOverhead pad the columns a branch does not have, so the six SELECTs keep
        /// one shape. Rates reads the labour or machine table's six rate columns through alias X.
        /// </summary>
        private const string NoRates = "0 AS decVariableHours, 0 AS decVariableRate, 0 AS decSetupHours, 0 AS decSetupRate, 0 AS decBreakdownHours, 0 AS decBreakdownRate";
        private const string Rates = "X.decVariableHours, X.decVariableRate, X.decSetupHours, X.decSetupRate, X.decBreakdownHours, X.decBreakdownRate";
        private const string NoOverhead = "'' AS intGLNumber, 0 AS intDept, '' AS strCenter, 0 AS decAmount";
        /// <summary>
        /// Line rows leave the BOM description and quantity blank; only the type 0 row carries
        /// them.
        /// </summary>
        private const string Line = "'' AS strBOMPartDesc, 0 AS decBOMQty";

        /// <summary>
        /// Types: 0 header, 1 operation, 2 component or by-product item, 3 labour, 4 machine, 5
        /// overhead. ORDER BY intType puts every header before any line, which is the order Import
        /// needs to find a line's BOM. The string is built once, when the class is first used.
        /// </summary>
        private static readonly string Export = string.Join(" UNION ALL ",
            Branch(0, "B.strDesc AS strBOMPartDesc, B.decQty AS decBOMQty", "0 AS intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, '' AS strWCCode, '' AS strNotes, '' AS strLabMachCode, " + NoRates + ", " + NoOverhead, ""),
            Branch(1, Line, "0 AS intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, X.strWCCode, X.strNotes, '' AS strLabMachCode, " + NoRates + ", " + NoOverhead, " INNER JOIN tblManBOMOp X ON X.lngManBOMID = B.lngManBOMID"),
            Branch(2, Line, "X.intLineNo, X.strPartNumber AS strByProdCompInvPartNumber, X.strLocation AS strByProdCompInvLocation, X.decQty AS decByProdCompInvQty, X.strWCCode, '' AS strNotes, '' AS strLabMachCode, " + NoRates + ", " + NoOverhead, " INNER JOIN tblManBOMCompInv X ON X.lngManBOMID = B.lngManBOMID"),
            Branch(3, Line, "X.intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, X.strWCCode, '' AS strNotes, X.strLabCode AS strLabMachCode, " + Rates + ", " + NoOverhead, " INNER JOIN tblManBOMCompLab X ON X.lngManBOMID = B.lngManBOMID"),
            Branch(4, Line, "X.intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, X.strWCCode, '' AS strNotes, X.strMachCode AS strLabMachCode, " + Rates + ", " + NoOverhead, " INNER JOIN tblManBOMCompMach X ON X.lngManBOMID = B.lngManBOMID"),
            Branch(5, Line, "X.intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, X.strWCCode, '' AS strNotes, '' AS strLabMachCode, " + NoRates + ", X.intGLNumber, ISNULL(X.intDept, 0) AS intDept, ISNULL(" + CenterPath + ", '') AS strCenter, X.decAmount",
                " INNER JOIN tblManBOMCompOverhead X ON X.lngManBOMID = B.lngManBOMID LEFT JOIN tblCenters C ON C.uidCenterID = X.uidCenterID"))
            + " ORDER BY intType, strBOMPartNumber, dteBOMRevDate, strBOMLocation, strByProdCompInvPartNumber, strWCCode, intLineNo";

        public IEnumerable<ManufactureBOMEntity> GetManufactureBOM() => Query<ManufactureBOMEntity>(Export);

        /// <summary>The rows in one transaction: "Success: updated, added", or the first refused row's "Error n: message" with nothing kept.</summary>
        public string ImportManufactureBOM(ObservableCollection<ManufactureBOMEntity> manufactureBOMEntities, string userName)
        {
            // Passed by ref to Import for each row; a row Import skips changes neither count.
            int updated = 0, added = 0;
            try
            {
                using (var db = Open(true))
                {
                    // Rows are imported in the given order within one transaction. A header
                    // inserted earlier in the batch is therefore found by later lines, but a line
                    // placed before its new header is skipped.
                    foreach (ManufactureBOMEntity row in manufactureBOMEntities)
                        Import(db, row, userName, ref updated, ref added);
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                // Only SqlException is caught; the counts gathered so far are dropped, and other
                // exception types reach the caller.
                return "Error " + ex.Number + ": " + ex.Message;
            }
            // For example, two header rows (one existing, one new) plus three new lines give
            // "Success: 1, 4".
            return "Success: " + updated + ", " + added;
        }

        /// <summary>One row: "Success: 1, 0" updated, "Success: 0, 1" added, "Success: 0, 0" a line of a BOM that does not exist; "Error n: message" refused.</summary>
        public string ImportManufactureBOM(ManufactureBOMEntity manufactureBOMEntity, string userName) =>
            ImportManufactureBOM(new ObservableCollection<ManufactureBOMEntity> { manufactureBOMEntity }, userName);

        private static void Import(Db db, ManufactureBOMEntity row, string userName, ref int updated, ref int added)
        {
            // A row with no BOM part number is skipped without being counted.
            if (string.IsNullOrEmpty(row.BOMPartNumber)) return;
            // A part number longer than 50 characters is cut to its first 50, and a null location
            // becomes empty. These three keys identify the BOM for both header and line rows.
            var bom = new Dictionary<string, object>
            {
                ["SQPartNumber"] = row.BOMPartNumber.Length > 50 ? row.BOMPartNumber.Substring(0, 50) : row.BOMPartNumber, ["SQLocation"] = row.BOMLocation ?? string.Empty, ["SQRevDate"] = row.BOMRevDate,
            };
            // Header rows are updated by the three keys first, and inserted only when no row
            // matched.
            if (row.Type == 0)
            {
                // Copies the key entries and adds the header fields. The system date is today's
                // date and the user is the importing user, on both update and insert.
                var fields = new Dictionary<string, object>(bom)
                {
                    ["SQDesc"] = row.BOMPartDesc ?? string.Empty, ["SQQty"] = row.BOMQty, ["SQInactive"] = row.BOMInactive, ["SQdteSystemDate"] = DateTime.Today, ["SQstrUserName"] = userName,
                    ["SQPrintInv"] = row.BOMPrintInv, ["SQPrintSO"] = row.BOMPrintSO, ["SQPrintDN"] = row.BOMPrintDN,
                };
                if (db.Execute("UPDATE tblManBOM SET strDesc = @SQDesc, decQty = @SQQty, bitInactive = @SQInactive, dteSystemDate = @SQdteSystemDate, strUserName = @SQstrUserName, bitPrintInv = @SQPrintInv, bitPrintSO = @SQPrintSO, bitPrintDN = @SQPrintDN " +
                    "WHERE strPartNumber = @SQPartNumber AND strLocation = @SQLocation AND dteRevDate = @SQRevDate", fields) > 0)
                    updated++;
                else
                {
                    // The new lngManBOMID is one more than the highest existing ID, or 1 for an
                    // empty table; for example, a maximum of 41 gives 42. bitRevision is always 0
                    // on insert.
                    db.Execute("INSERT INTO tblManBOM (lngManBOMID, strPartNumber, strDesc, strLocation, dteRevDate, decQty, bitInactive, dteSystemDate, strUserName, bitRevision, bitPrintInv, bitPrintSO, bitPrintDN) " +
                        "VALUES (ISNULL((SELECT MAX(lngManBOMID) FROM tblManBOM), 0) + 1, @SQPartNumber, @SQDesc, @SQLocation, @SQRevDate, @SQQty, @SQInactive, @SQdteSystemDate, @SQstrUserName, 0, @SQPrintInv, @SQPrintSO, @SQPrintDN)", fields);
                    added++;
                }
                return;
            }
            // The lookup uses the truncated key, so a line whose part number has 60 characters
            // finds the header saved under its first 50.
            long id = db.Scalar<long>("SELECT lngManBOMID FROM tblManBOM WHERE strPartNumber = @SQPartNumber AND strLocation = @SQLocation AND dteRevDate = @SQRevDate", bom);
            // When the lookup yields no positive ID the line is skipped uncounted, which gives the
            // "Success: 0, 0" case.
            if (id <= 0) return;
            // One parameter set serves all five line types, and each statement uses only the
            // entries it names. SQPartNumber and SQLocation now hold the component's part and
            // location, not the BOM's, and a Dept of 0 is sent as NULL.
            var line = new Dictionary<string, object>
            {
                ["SQManBOMID"] = id, ["SQWCCode"] = row.WCCode ?? string.Empty, ["SQNotes"] = row.Notes ?? string.Empty, ["SQPartNumber"] = row.ByProdCompInvPartNumber ?? string.Empty, ["SQLocation"] = row.ByProdCompInvLocation ?? string.Empty,
                ["SQQty"] = row.ByProdCompInvQty, ["SQCode"] = row.LabMachCode ?? string.Empty, ["SQVariableHours"] = row.VariableHours, ["SQVariableRate"] = row.VariableRate, ["SQSetupHours"] = row.SetupHours,
                ["SQSetupRate"] = row.SetupRate, ["SQBreakdownHours"] = row.BreakdownHours, ["SQBreakdownRate"] = row.BreakdownRate, ["SQGLNumber"] = row.GLNumber ?? string.Empty,
                ["SQDept"] = row.Dept == 0 ? null : (object)row.Dept, ["SQCenter"] = row.Center ?? string.Empty, ["SQAmount"] = row.Amount,
            };
            // The labour and machine statements set and insert these six rate columns in this
            // order.
            const string rates = "decVariableHours = @SQVariableHours, decVariableRate = @SQVariableRate, decSetupHours = @SQSetupHours, decSetupRate = @SQSetupRate, decBreakdownHours = @SQBreakdownHours, decBreakdownRate = @SQBreakdownRate";
            const string rateValues = "@SQVariableHours, @SQVariableRate, @SQSetupHours, @SQSetupRate, @SQBreakdownHours, @SQBreakdownRate";
            string update, insert;
            switch (row.Type)
            {
                case 1:
                    // An operation is matched by BOM and work centre, and only its notes change on
                    // update.
                    update = "UPDATE tblManBOMOp SET strNotes = @SQNotes WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode";
                    insert = "INSERT INTO tblManBOMOp (lngManBOMID, strWCCode, strNotes) VALUES (@SQManBOMID, @SQWCCode, @SQNotes)";
                    break;
                case 2:
                    // Components match on BOM, work centre and part. An insert numbers the line
                    // one past the highest in that BOM and work centre, and copies the description
                    // from tblInv, or '' when the part is not there.
                    update = "UPDATE tblManBOMCompInv SET strLocation = @SQLocation, decQty = @SQQty WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode AND strPartNumber = @SQPartNumber";
                    insert = "INSERT INTO tblManBOMCompInv (lngManBOMID, strWCCode, intLineNo, strPartNumber, strLocation, decQty, strDesc) VALUES (@SQManBOMID, @SQWCCode, ISNULL((SELECT MAX(intLineNo) FROM tblManBOMCompInv WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode), 0) + 1, " +
                        "@SQPartNumber, @SQLocation, @SQQty, ISNULL((SELECT INV.strDesc FROM tblInv INV WHERE INV.strPartNumber = @SQPartNumber), ''))";
                    break;
                case 3:
                    update = "UPDATE tblManBOMCompLab SET " + rates + " WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode AND strLabCode = @SQCode";
                    insert = "INSERT INTO tblManBOMCompLab (lngManBOMID, strWCCode, intLineNo, strLabCode, decVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate) VALUES (@SQManBOMID, @SQWCCode, ISNULL((SELECT MAX(intLineNo) FROM tblManBOMCompLab WHERE lngManBOMID = @SQManBOMID), 0) + 1, @SQCode, " + rateValues + ")";
                    break;
                case 4:
                    update = "UPDATE tblManBOMCompMach SET " + rates + " WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode AND strMachCode = @SQCode";
                    insert = "INSERT INTO tblManBOMCompMach (lngManBOMID, strWCCode, intLineNo, strMachCode, decVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate) VALUES (@SQManBOMID, @SQWCCode, ISNULL((SELECT MAX(intLineNo) FROM tblManBOMCompMach WHERE lngManBOMID = @SQManBOMID), 0) + 1, @SQCode, " + rateValues + ")";
                    break;
                case 5:
                    // Overhead lines match on GL number within the work centre. The row's center
                    // path is turned back into uidCenterID through CenterId, so a path with no
                    // matching center stores NULL.
                    update = "UPDATE tblManBOMCompOverhead SET intDept = @SQDept, uidCenterID = " + CenterId + ", decAmount = @SQAmount WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode AND intGLNumber = @SQGLNumber";
                    insert = "INSERT INTO tblManBOMCompOverhead (lngManBOMID, strWCCode, intLineNo, intGLNumber, intDept, uidCenterID, decAmount) VALUES (@SQManBOMID, @SQWCCode, ISNULL((SELECT MAX(intLineNo) FROM tblManBOMCompOverhead WHERE lngManBOMID = @SQManBOMID), 0) + 1, @SQGLNumber, @SQDept, " + CenterId + ", @SQAmount)";
                    break;
                default:
                    // Any other type is ignored and counted nowhere.
                    return;
            }
            // Same pattern as the header: a line whose update matched nothing is inserted and
            // counted as added.
            if (db.Execute(update, line) > 0)
                updated++;
            else
            {
                db.Execute(insert, line);
                added++;
            }
        }
    }
}
