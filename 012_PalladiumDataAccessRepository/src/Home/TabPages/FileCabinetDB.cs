/*
 * Lists, saves and deletes file-cabinet entries. On each call it chooses between FileCabinet API
 * routes and a local FileCabinetService, depending on SharedConstants.IsApiAvail.
 */
using Palladium.BusinessService.Home;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;


namespace Palladium.DataAccess.Repository.Home.TabPages
{
    public class FileCabinetDB
    {
        #region DECLARATIONS
        private FileCabinetService _fileCabinetService;

        #endregion

        #region CONSTRUCTOR
        public FileCabinetDB()
        {
            _fileCabinetService = new FileCabinetService();
        }
        #endregion

        #region PUBLIC METHODS
        /// <summary>
        /// Reads the file entries with no filter and returns the sequence from whichever source is
        /// active.
        /// </summary>
        public async Task<IEnumerable<FileEntity>> GetFiles()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<FileEntity>.GetResponseAsync("FileCabinet/GetFiles");
                else
                    return _fileCabinetService.GetFiles();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Has no try/catch, unlike its neighbours, but since those only rethrow, exceptions reach
        /// the caller the same way.
        /// </summary>
        public async Task<string> SaveFiles(IEnumerable<FileEntity> fileEntity)
        {
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<FileEntity>.GetResponseString("FileCabinet/SaveFiles");
            else
                return _fileCabinetService.SaveFiles(fileEntity);
        }

        /// <summary>
        /// Calls through ServiceManager&lt;FileEntity&gt;, yet GetResponseString yields text,
        /// matching the Task&lt;string&gt; return type.
        /// </summary>
        public async Task<string> DeleteFile(string fileName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<FileEntity>.GetResponseString("FileCabinet/DeleteFile");
                else
                    return _fileCabinetService.DeleteFile(fileName);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
