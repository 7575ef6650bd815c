/*
 * Changes a server account password. When SharedConstants.IsApiAvail is set, it posts the user
 * name and new password through ServiceManager; otherwise it calls the ServerPasswordService made
 * in the constructor.
 */
using System;
using System.Collections;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class ServerPasswordDB
    {
        private readonly ServerPasswordService _serverPasswordService;

        public ServerPasswordDB()
        {
            _serverPasswordService = new ServerPasswordService();
        }

        public async Task<string> ChangeServerPassword(string username, string password)
        {
            try
            {
                // Slot 0 is the user name and slot 1 the password. The local call receives the
                // same two values directly.
                var newPassDetailes = new ArrayList();

                newPassDetailes.Add(username);
                newPassDetailes.Add(password);

                string result;
                if (SharedConstants.IsApiAvail)
                    result = await ServiceManager<ArrayList>.PostResponseAsync("ServerPassword/ChangeServerPassword", newPassDetailes);
                else
                    result = _serverPasswordService.ChangeServerPassword(username, password);
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }
}
