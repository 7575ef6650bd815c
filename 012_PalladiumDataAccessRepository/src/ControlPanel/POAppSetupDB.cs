/*
 * Backs purchase-order approval setup: default notifications, approver document limits, vendor and
 * employee limits, approver user lists and vendor currency symbols. Each method reads
 * SharedConstants.IsApiAvail per call. It then either awaits a ServiceManager route under
 * POAppSetup or calls the POAppSetupService instance the constructor creates. Reads return
 * sequences and writes return a response string. Both delete methods convert the local service's
 * result to a string, so either branch yields the same return type.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class POAppSetupDB
    {
        /// <summary>
        /// Built once per repository and shared by all its methods; nothing here disposes it.
        /// </summary>
        private readonly POAppSetupService _pOAppSetupService;
        public POAppSetupDB()
        {
            _pOAppSetupService = new POAppSetupService();
        }
        public async Task<IEnumerable<ApprovalsNotificationsEntity>> GetDefNotification()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ApprovalsNotificationsEntity>.GetResponseAsync("POAppSetup/GetDefNotification");
                else
                    return _pOAppSetupService.GetDefNotification().ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<POApprovalsDocLimitEntity>> GetAllApproversforGridBind()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<POApprovalsDocLimitEntity>.GetResponseAsync("POAppSetup/GetAllApproversforGridBind");
                else
                    return _pOAppSetupService.GetAllApproversforGridBind().ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<UserEntity>> GetAllApproversUsers(int approverType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<UserEntity>.GetResponseAsync("POAppSetup/GetAllApproversUsers/" + approverType);
                else
                    return _pOAppSetupService.GetAllApproversUsers(approverType).ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<vw_PO_Vendor_MonthlyEntity>> GetAllVendorsView()
        {
            try
            {
                // The vendors view and the plain vendor list use separate routes and service
                // methods but share the same entity type, vw_PO_Vendor_MonthlyEntity.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<vw_PO_Vendor_MonthlyEntity>.GetResponseAsync("POAppSetup/GetAllVendorsView");
                else
                    return _pOAppSetupService.GetAllVendorsView().ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<vw_PO_Vendor_MonthlyEntity>> GetAllVendors()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<vw_PO_Vendor_MonthlyEntity>.GetResponseAsync("POAppSetup/GetAllVendors");
                else
                    return _pOAppSetupService.GetAllVendors().ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<vw_PO_Vendor_MonthlyEntity>> GetAllEmployeesView()
        {
            try
            {
                // The employee lists reuse vw_PO_Vendor_MonthlyEntity too, so vendor rows and
                // employee rows come back in one shape.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<vw_PO_Vendor_MonthlyEntity>.GetResponseAsync("POAppSetup/GetAllEmployeesView");
                else
                    return _pOAppSetupService.GetAllEmployeesView().ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<vw_PO_Vendor_MonthlyEntity>> GetAllEmployees()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<vw_PO_Vendor_MonthlyEntity>.GetResponseAsync("POAppSetup/GetAllEmployees");
                else
                    return _pOAppSetupService.GetAllEmployees().ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<string> InsertUpdateApprovalsDocLimit(POApprovalsDocLimitEntity pOApprovalsDocLimitEntity)
        {
            try
            {
                // Posts the single entity as the body through PostResponseAsyncSingle and returns
                // the response string unchanged.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsyncSingle("POAppSetup/InsertUpdateApprovalsDocLimit", pOApprovalsDocLimitEntity);
                else
                    return _pOAppSetupService.InsertUpdateApprovalsDocLimit(pOApprovalsDocLimitEntity);
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<string> InsertUpdateApproversVendEmpLimits(vw_PO_Vendor_MonthlyEntity vw_PO_Vendor_MonthlyEntity)
        {
            try
            {
                // The parameter has the same name as its type; inside this method that name refers
                // to the argument.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsyncSingle("POAppSetup/InsertUpdateApproversVendEmpLimits", vw_PO_Vendor_MonthlyEntity);
                else
                    return _pOAppSetupService.InsertUpdateApproversVendEmpLimits(vw_PO_Vendor_MonthlyEntity);
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<string> DeleteApprovalsDocLimit(string userName, int approverType)
        {
            try
            {
                // userName and approverType form two route segments; for example, name A and type
                // 1 give "POAppSetup/DeleteApprovalsDocLimit/A/1", and the name is not escaped.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<POApprovalsDocLimitEntity>.DeleteResponseAsync("POAppSetup/DeleteApprovalsDocLimit/" + userName + "/" + approverType);
                else
                    return _pOAppSetupService.DeleteApprovalsDocLimit(userName, approverType).ToString();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<string> DeleteApproversVendEmpLimits(string VendorEmpName, int approverType)
        {
            try
            {
                // Same two-segment route shape as the limit delete, keyed by vendor or employee
                // name instead of user name.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<POApprovalsDocLimitEntity>.DeleteResponseAsync("POAppSetup/DeleteApproversVendEmpLimits/" + VendorEmpName + "/" + approverType);
                else
                    return _pOAppSetupService.DeleteApproversVendEmpLimits(VendorEmpName, approverType).ToString();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<CurrencyEntity>> GetCurrencySymbolVend(string vendorName)
        {
            try
            {
                // vendorName goes into the route unescaped, and the call returns a sequence of
                // CurrencyEntity rows for that vendor.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CurrencyEntity>.GetResponseAsync("POAppSetup/GetCurrencySymbolVend/" + vendorName);
                else
                    return _pOAppSetupService.GetCurrencySymbolVend(vendorName).ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<string> UpdateDefNotifications(ApprovalsNotificationsEntity approvalsNotificationsEntity)
        {
            try
            {
                // Posts the notification entity as a single body; this is the same type that
                // GetDefNotification returns.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsyncSingle("POAppSetup/UpdateDefNotifications", approvalsNotificationsEntity);
                else
                    return _pOAppSetupService.UpdateDefNotifications(approvalsNotificationsEntity);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
