/*
 * Reads, creates, updates, deletes and applies password policies, and checks whether a policy name
 * is free. Every method calls the local service directly with no API-flag check, so this class has
 * only one path. The async methods contain no await, so they run to completion before returning a
 * finished task. Any exception from the service is carried in that task rather than thrown at the
 * call.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.LogIn;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel.CompanySetup
{
    public class PasswordPolicyDB
    {
        private readonly PasswordPolicyService _passwordPolicyService;

        public PasswordPolicyDB()
        {
            _passwordPolicyService = new PasswordPolicyService();
        }

        public async Task<IEnumerable<PasswordPolicyEntity>> GetPasswordPolicyEntities()
        {
            try
            {
                return _passwordPolicyService.GetPasswordPolicyEntities();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task DeletePasswordPolicy(int Id)
        {
            try
            {
                _passwordPolicyService.DeletePasswordPolicy(Id);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task ApplyPasswordPolicy(int Id)
        {
            try
            {
                _passwordPolicyService.ApplyPasswordPolicy(Id);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This is the only synchronous method here, so its exceptions reach the caller directly.
        /// IsEdit is passed through to the service unchanged.
        /// </summary>
        public void AddUpdatePasswordPolicy(PasswordPolicyEntity passwordPolicyEntity, bool IsEdit)
        {
            try
            {
                _passwordPolicyService.AddUpdatePasswordPolicy(passwordPolicyEntity, IsEdit);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Takes an id alongside the name, and both go to the service as given. The service's bool
        /// becomes the task result.
        /// </summary>
        public async Task<bool> CheckPolicyNameAvailable(string PolicyName, int id)
        {
            try
            {
                return _passwordPolicyService.CheckPolicyNameAvailable(PolicyName, id);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
