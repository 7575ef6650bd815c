/*
 * Manages bank statement import layouts and their field mappings by passing each call straight to
 * a CustomLayoutService created in the constructor. There is no remote API path here, and all
 * methods run synchronously in-process.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities.Project;
using Palladium.BusinessService.Business.BankManager;
using Palladium.Entities.Business;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Common.Enums;

namespace Palladium.DataAccess.Repository.Business.BankManager
{
    public class CustomLayoutDB
    {
        /// <summary>
        /// Assigned in the constructor; every method relies on it being set.
        /// </summary>
        private CustomLayoutService _customLayoutService;

        public CustomLayoutDB()
        {
            _customLayoutService = new CustomLayoutService();
        }

        public IEnumerable<ImportLayoutEntity> GetImportLayouts()
        {
            try
            {
                return _customLayoutService.GetImportLayouts();
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public IEnumerable<ImportLayoutMapping> GetImportLayoutMappings(string LayoutName)
        {
            try
            {
                return _customLayoutService.GetImportLayoutMappings(LayoutName);
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Returns nothing, so the only sign of failure the caller gets is an exception from the
        /// service.
        /// </summary>
        public void AddCustomLayout(ImportLayoutEntity importLayoutEntity)
        {
            try
            {
                _customLayoutService.AddCustomLayout(importLayoutEntity);
            }
            catch (Exception e)
            {
                throw e;
            }
            

        }

        public void DeleteImportLayout(string LayoutName)
        {
            try
            {
                _customLayoutService.DeleteImportLayout(LayoutName);
            }
            catch (Exception e)
            {
                throw e;
            }
        }

    }
}
