/*
 * Small services behind the landing and home pages, each using inline SQL against its own tables.
 * They cover company options, the SQL Server machine name, BI views and the users who may open
 * them, stored files, and the to-do task list. Writes with several statements (view changes, file
 * saves) open with Open(true) and end with Commit, so their statements succeed or fail together.
 * Other calls run a single statement. Writes return Success.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.Home
{
    /// <summary>What the landing page asks of the server and the company options.</summary>
    public class LandingPageService : ServiceBase
    {
        /// <summary>Whether the company lets the session date be set in the future (tblCoOpts.bitSessionFuture).</summary>
        public bool CheckSessionDateInFutureADO() => Scalar<bool>("SELECT TOP 1 ISNULL(bitSessionFuture, 0) FROM tblCoOpts");

        /// <summary>The name of the machine the SQL Server runs on.</summary>
        public string GetMachineName() => Scalar<string>("SELECT SERVERPROPERTY('MachineName')");
    }

    /// <summary>The BI views (tblCubeViews) and which users have them (tblUsersCubes).</summary>
    public class BusinessIntelligenceService : ServiceBase
    {
        public IEnumerable<BusinessIntelligenceEntity> GetBIList(string currentUserName)
        {
            // The LEFT JOIN keeps every view even when the user has no tblUsersCubes row for it.
            // ISNULL turns that missing row into IsAvailable false.
            return Query<BusinessIntelligenceEntity>("SELECT tblCubeViews.strViewName, tblCubeViews.strSQLViewName, tblCubeViews.strDesc AS ViewDesc, tblCubeViews.bitCustomView AS CustomView, ISNULL(tblUsersCubes.blnIsAvailable, 0) AS IsAvailable FROM tblCubeViews LEFT JOIN tblUsersCubes ON tblUsersCubes.strCubeName = tblCubeViews.strViewName AND tblUsersCubes.strUserName = @SQstrUserName ORDER BY tblCubeViews.strViewName",
                new { SQstrUserName = currentUserName });
        }

        public IEnumerable<string> GetViewsList() => Values<string>("SELECT strViewName FROM tblCubeViews ORDER BY strViewName");

        public IEnumerable<string> GetAllUsername() => Values<string>("SELECT strUserName FROM tblUsers ORDER BY strUserName");

        /// <summary>Adds (SaveType 1), edits (2, found by OldViewName) or deletes (3) a view.</summary>
        public string InsertViewCube(BusinessIntelligenceEntity businessIntelligenceEntity)
        {
            // One parameter object serves all three branches. Each statement reads only the names
            // it needs; the delete uses SQstrViewName alone.
            var view = new { SQstrViewName = businessIntelligenceEntity.ViewName, SQstrSQLViewName = businessIntelligenceEntity.SQLViewName, SQstrDesc = businessIntelligenceEntity.ViewDesc, SQbitCustomView = businessIntelligenceEntity.CustomView, SQstrOldViewName = businessIntelligenceEntity.OldViewName, SQstrUserName = businessIntelligenceEntity.UserName };
            using (var db = Open(true))
            {
                // A SaveType other than 1, 2 or 3 runs no statement but still commits and returns
                // Success.
                switch (businessIntelligenceEntity.SaveType)
                {
                    case 1:
                        db.Execute("INSERT INTO tblCubeViews (strViewName, strSQLViewName, strDesc, bitCustomView) VALUES (@SQstrViewName, @SQstrSQLViewName, @SQstrDesc, @SQbitCustomView)", view);
                        // With no user list, only the saving user is linked to the new view,
                        // marked available. With a list, each entry is inserted as given, its
                        // IsActive stored as blnIsAvailable, and the saving user gets a row only
                        // if listed.
                        if (businessIntelligenceEntity.UserCubeList == null)
                            db.Execute("INSERT INTO tblUsersCubes (strUserName, strCubeName, blnIsAvailable) VALUES (@SQstrUserName, @SQstrViewName, 1)", view);
                        else
                            foreach (var userCube in businessIntelligenceEntity.UserCubeList)
                                db.Execute("INSERT INTO tblUsersCubes (strUserName, strCubeName, blnIsAvailable) VALUES (@SQstrUserName, @SQstrCubeName, @SQblnIsAvailable)", new { SQstrUserName = userCube.UserName, SQstrCubeName = userCube.CubeName, SQblnIsAvailable = userCube.IsActive });
                        break;
                    case 2:
                        // ISNULL keeps the stored SQL view name when none is sent. The other
                        // columns are overwritten, nulls included. The second update renames the
                        // user links so they still point at the renamed view.
                        db.Execute("UPDATE tblCubeViews SET strViewName = @SQstrViewName, strSQLViewName = ISNULL(@SQstrSQLViewName, strSQLViewName), strDesc = @SQstrDesc, bitCustomView = @SQbitCustomView WHERE strViewName = @SQstrOldViewName", view);
                        db.Execute("UPDATE tblUsersCubes SET strCubeName = @SQstrViewName WHERE strCubeName = @SQstrOldViewName", view);
                        break;
                    case 3:
                        // User links are removed before the view so no tblUsersCubes row is left
                        // naming a view that no longer exists.
                        db.Execute("DELETE FROM tblUsersCubes WHERE strCubeName = @SQstrViewName", view);
                        db.Execute("DELETE FROM tblCubeViews WHERE strViewName = @SQstrViewName", view);
                        break;
                }
                db.Commit();
            }
            return Success;
        }

        public BusinessIntelligenceEntity GetSelectedView(string viewName)
        {
            return Single<BusinessIntelligenceEntity>("SELECT strViewName, strSQLViewName, strDesc AS ViewDesc, bitCustomView AS CustomView FROM tblCubeViews WHERE strViewName = @SQstrViewName", new { SQstrViewName = viewName });
        }
    }

    /// <summary>The company file cabinet (tblFiles).</summary>
    public class FileCabinetService : ServiceBase
    {
        private const string Map = "imgFile=File";

        public IEnumerable<FileEntity> GetFiles()
        {
            // The list does not select imgFile, so file contents are not read just to show names,
            // dates and sizes.
            return Query<FileEntity>("SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc FROM tblFiles ORDER BY strFileName", null, Map);
        }

        public string SaveFiles(IEnumerable<FileEntity> fileEntity)
        {
            using (var db = Open(true))
            {
                // Rows are upserted on strFileName, so saving a file under an existing name
                // replaces that row. The map carries File into imgFile.
                foreach (var file in fileEntity)
                    db.Upsert("tblFiles", "strFileName", file, Map);
                db.Commit();
            }
            return Success;
        }

        public string DeleteFile(string fileName)
        {
            Execute("DELETE FROM tblFiles WHERE strFileName = @SQFile", new { SQFile = fileName });
            return Success;
        }
    }

    /// <summary>The task list (tblToDo): status 0 open, 1 assigned, 2 in progress, 3 completed.</summary>
    public class TaskListService : ServiceBase
    {
        private const string Map = "lngID=ID,dteDateDue=DueDate,strEntUser=EnteredUser,strAssUser=AssignedUser";

        /// <summary>Tasks in the status; an administrator sees everyone's, others those they entered or were given.</summary>
        public IEnumerable<ToDoEntity> GetTaskList(bool isAdmin, string currentUserName, int status)
        {
            // With @isAdmin = 1 the user test passes for every row. Otherwise a task shows when
            // the user is its assignee or the one who entered it. Earliest due date comes first.
            return Query<ToDoEntity>("SELECT * FROM tblToDo WHERE intStatus = @intStatus AND (@isAdmin = 1 OR strAssUser = @strUserName OR strEntUser = @strUserName) ORDER BY dteDateDue",
                new { intStatus = status, isAdmin, strUserName = currentUserName }, Map);
        }

        /// <summary>Adds the task (ID 0, as open) or updates it.</summary>
        public string SaveUpdateTask(ToDoEntity toDoEntity)
        {
            var task = new { lngID = toDoEntity.ID, dteDateDue = toDoEntity.DueDate, strEntUser = toDoEntity.EnteredUser, strAssUser = toDoEntity.AssignedUser, intModule = toDoEntity.Module, strTitle = toDoEntity.Title, strBody = toDoEntity.Body };
            // ID 0 marks a new task, inserted with status 0 (open). The update leaves strEntUser
            // and intStatus as stored, so status changes only through UpdateTaskStatus.
            if (toDoEntity.ID == 0)
                Execute("INSERT INTO tblToDo (dteDateDue, strEntUser, strAssUser, intModule, strTitle, strBody, intStatus) VALUES (@dteDateDue, @strEntUser, @strAssUser, @intModule, @strTitle, @strBody, 0)", task);
            else
                Execute("UPDATE tblToDo SET dteDateDue = @dteDateDue, strAssUser = @strAssUser, intModule = @intModule, strTitle = @strTitle, strBody = @strBody WHERE lngID = @lngID", task);
            return Success;
        }

        public string UpdateTaskStatus(long taskId, int taskStatus)
        {
            // The status is stored exactly as given. No check keeps it inside 0 to 3.
            Execute("UPDATE tblToDo SET intStatus = @intStatus WHERE lngID = @lngID", new { intStatus = taskStatus, lngID = taskId });
            return Success;
        }

        public string DeleteTask(long taskId)
        {
            Execute("DELETE FROM tblToDo WHERE lngID = @lngID", new { lngID = taskId });
            return Success;
        }
    }
}
