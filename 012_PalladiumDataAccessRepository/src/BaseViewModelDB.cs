/*
 * Builds a new ManageConnectionString on every call and returns its connection string, throwing
 * again any failure.
 */
using Palladium.BusinessService;
using System;

namespace Palladium.DataAccess.Repository
{
    public class BaseViewModelDB
    {
        public string  GetConnectionString()
        {
            try
            {
                return new ManageConnectionString().GetConnection("");
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
