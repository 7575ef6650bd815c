/*
 * Loads, saves, re-statuses and deletes to-do tasks for the home tab. Each method checks
 * SharedConstants.IsApiAvail and calls either a TaskList route through ServiceManager or the
 * TaskListService owned by this instance. The offline calls are synchronous, so on that path the
 * returned task is already complete.
 */
using Palladium.BusinessService.Home;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;


namespace Palladium.DataAccess.Repository.Home.TabPages
{
    public class TaskListDB
    {

        #region DECLARATION
        private readonly TaskListService _taskListService;
        #endregion

        #region CONSTRUCTOR  
        public TaskListDB()
        {
            this._taskListService = new TaskListService();
        }
        #endregion

        #region PUBLIC METHODS 

        /// <summary>
        /// Builds the route from the admin flag, the user and the numeric status. For example,
        /// true, owner1 and 2 give TaskList/GetTaskList/True/owner1/2.
        /// </summary>
        public async Task<IEnumerable<ToDoEntity>> GetTaskList(bool isAdmin, string currentUserName, int status)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ToDoEntity>.GetResponseAsync("TaskList/GetTaskList/"+isAdmin.ToString()+"/"+currentUserName+"/"+status);
                else
                    return _taskListService.GetTaskList(isAdmin, currentUserName, status);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SaveUpdateTask(ToDoEntity toDoEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("TaskList/SaveUpdateTask", toDoEntity);
                else
                    return _taskListService.SaveUpdateTask(toDoEntity);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The id and the status travel as two route segments, so task 15 set to status 3 becomes
        /// TaskList/UpdateTaskStatus/15/3.
        /// </summary>
        public async Task<string> UpdateTaskStatus(long taskId, int taskStatus)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseString("TaskList/UpdateTaskStatus/" + taskId + "/" + taskStatus);
                else
                    return _taskListService.UpdateTaskStatus(taskId, taskStatus);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// The only method in this class that uses DeleteResponseAsync. The other API calls go
        /// through GetResponseAsync, PostResponseAsync or GetResponseString.
        /// </summary>
        public async Task<string> DeleteTask(long taskId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.DeleteResponseAsync("TaskList/DeleteTask/" + taskId);
                else
                    return _taskListService.DeleteTask(taskId);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
