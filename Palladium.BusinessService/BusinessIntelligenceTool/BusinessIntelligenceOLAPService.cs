/*
 * Reads a database view for the BI tool, either whole or limited to a date range on one of its
 * columns, and stores the cube layouts saved against each view. A cube's definition lives in
 * tblCubes. Each user may also hold a row for that cube in tblUsersCubeViews; that row's
 * definition takes precedence, and its availability flag decides whether a non-administrator sees
 * the cube at all. Removing a cube clears the per-user rows and the cube row together.
 * CubeTracking only appends to tblCubeTracking and is not read anywhere here.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Palladium.Entities;

namespace Palladium.BusinessService.BusinessIntelligenceTool
{
    /// <summary>
    /// The BI tool's data (a view read whole or between two dates of one of its date columns) and
    /// its saved layouts: cubes in tblCubes, per-user copies in tblUsersCubeViews, their use in
    /// tblCubeTracking. Follows 001's frmBusinessIntelligence.
    /// </summary>
    public class BusinessIntelligenceOLAPService : ServiceBase
    {
        /// <summary>
        /// Sentinel the caller passes as dateFilterName when no date column is chosen. GetBITable
        /// treats it the same as an empty name and reads the whole view.
        /// </summary>
        private const string NoDateColumn = "No Date Column Selected";

        /// <summary>
        /// Wraps a name in square brackets and doubles any closing bracket inside it, so the name
        /// is read as one identifier. For example, "a]b" becomes "[a]]b]".
        /// </summary>
        private static string Quote(string name) => "[" + name.Replace("]", "]]") + "]";

        /// <summary>The view's rows; with a date column and a criteria other than "All", those from the start of fromDate to the end of toDate.</summary>
        public DataSet GetBITable(string spName, string dateFilterName, DateTime fromDate, DateTime toDate, string dateFilterCriteria)
        {
            DataTable table;
            // Any one of three cases skips the date range: an empty column name, the sentinel, or
            // the criteria "All". Otherwise the range runs from 00:00 on fromDate's day to
            // 23:58:59 on toDate's day. A fromDate of 14:30 becomes 00:00 of that same day.
            if (string.IsNullOrEmpty(dateFilterName) || dateFilterName == NoDateColumn || dateFilterCriteria == "All")
                table = Table("SELECT * FROM " + Quote(spName));
            else
                table = Table("SELECT * FROM " + Quote(spName) + " WHERE " + Quote(dateFilterName) + " BETWEEN @SQFrom AND @SQTo",
                    new { SQFrom = fromDate.Date, SQTo = toDate.Date.Add(new TimeSpan(23, 58, 59)) });
            // The single table is wrapped in a new DataSet, so callers always get exactly one
            // table.
            var data = new DataSet();
            data.Tables.Add(table);
            return data;
        }

        /// <summary>The view's cubes; a user who is not an administrator gets those made available to him, with his own layout where he saved one.</summary>
        public IEnumerable<BusinessIntelligenceCubeEntity> GetCubeList(string currentUserName, string viewName, bool isAdmin)
        {
            // Administrators read tblCubes directly and get each cube's stored definition,
            // whatever users have saved.
            if (isAdmin)
                return Query<BusinessIntelligenceCubeEntity>("SELECT T1.strCubeName AS CubeName, T1.strViewName AS ViewName, T1.bitCustomCube AS IsCustomCube, T1.strViewDefinition AS ViewDefinition FROM tblCubes T1 WHERE T1.strViewName = @SQstrViewName",
                    new { SQstrViewName = viewName });
            // The inner join drops any cube that has no row for this user or whose row has
            // blnIsAvailable other than 1. COALESCE takes the user's definition and falls back to
            // the cube's when the user's is null.
            return Query<BusinessIntelligenceCubeEntity>("SELECT T1.strCubeName AS CubeName, T1.strViewName AS ViewName, T1.bitCustomCube AS IsCustomCube, COALESCE(T2.strViewDefinition, T1.strViewDefinition) AS ViewDefinition FROM tblCubes T1 INNER JOIN tblUsersCubeViews T2 ON T1.strCubeName = T2.strCubeName AND T2.strUserName = @SQstrUserName WHERE T1.strViewName = @SQstrViewName AND T2.blnIsAvailable = 1",
                new { SQstrUserName = currentUserName, SQstrViewName = viewName });
        }

        public string InsertNewCube(string strViewDefinition, string newCubeName, string viewName, bool isCustomView)
        {
            // Only the cube row is written here. A non-administrator still sees nothing until
            // InsertUserCubeViews adds an available row for that user.
            Execute("INSERT INTO tblCubes (strCubeName, strViewName, bitCustomCube, strViewDefinition) VALUES (@SQstrCubeName, @SQstrViewName, @SQbitCustomCube, @SQstrViewDefinition)",
                new { SQstrCubeName = newCubeName, SQstrViewName = viewName, SQbitCustomCube = isCustomView, SQstrViewDefinition = strViewDefinition });
            return Success;
        }

        public string UpdateCube(string strViewDefinition, string cubeName, string viewName, bool isCustomCube)
        {
            // Matches on cube name plus view name, so only that view's cube changes. Users' own
            // copies in tblUsersCubeViews keep their definitions.
            Execute("UPDATE tblCubes SET strViewDefinition = @SQstrViewDefinition WHERE strCubeName = @SQstrCubeName AND strViewName = @SQstrViewName",
                new { SQstrViewDefinition = strViewDefinition, SQstrCubeName = cubeName, SQstrViewName = viewName });
            return Success;
        }

        public string UpdateUserCubeView(string strViewDefinition, string cubeName, string viewName, bool isCustomCube, string userName)
        {
            // Matches on cube name and user only. If no row exists for the pair, nothing is
            // updated and nothing is inserted.
            Execute("UPDATE tblUsersCubeViews SET strViewDefinition = @SQstrViewDefinition WHERE strCubeName = @SQstrCubeName AND strUserName = @SQstrUserName",
                new { SQstrViewDefinition = strViewDefinition, SQstrCubeName = cubeName, SQstrUserName = userName });
            return Success;
        }

        public string CubeTracking(string cubeName, string viewName, DateTime now, string userName, int tType)
        {
            Execute("INSERT INTO tblCubeTracking (strViewName, strCubeName, dteSystemDate, strUserName, intType) VALUES (@strViewName, @strCubeName, @dteSystemDate, @strUserName, @intType)",
                new { strViewName = viewName, strCubeName = cubeName, dteSystemDate = now, strUserName = userName, intType = tType });
            return Success;
        }

        public string InsertUserCubeViews(string userName, string newCubeName, string viewName, string strViewDefinition, bool isActive)
        {
            // isActive is stored as blnIsAvailable, the flag GetCubeList requires to be 1 before a
            // non-administrator sees the cube.
            Execute("INSERT INTO tblUsersCubeViews (strUserName, strCubeName, strViewName, blnIsAvailable, strViewDefinition) VALUES (@SQstrUserName, @SQstrCubeName, @SQstrViewName, @SQblnIsActive, @SQstrViewDefinition)",
                new { SQstrUserName = userName, SQstrCubeName = newCubeName, SQstrViewName = viewName, SQblnIsActive = isActive, SQstrViewDefinition = strViewDefinition });
            return Success;
        }

        /// <summary>Deletes the cube and the users' copies of it.</summary>
        public string DeleteCubeViews(string cubeName, string userName)
        {
            using (var db = Open(true))
            {
                // Users' copies go first and the cube row second, matched by cube name alone
                // across every user and view. Both deletes share one connection and a single
                // Commit.
                db.Execute("DELETE FROM tblUsersCubeViews WHERE strCubeName = @SQstrCubeName", new { SQstrCubeName = cubeName });
                db.Execute("DELETE FROM tblCubes WHERE strCubeName = @SQstrCubeName", new { SQstrCubeName = cubeName });
                db.Commit();
            }
            return Success;
        }
    }
}
