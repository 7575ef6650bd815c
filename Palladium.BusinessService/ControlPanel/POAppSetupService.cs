using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The purchase (type 0) and inventory requisition (type 1) approvals setup, as 001's
    /// ClPOApprovers keeps it: approvers' document limits (tblApprovalsDocLimit), vendors' and
    /// employees' monthly limits (tblApproversVendEmpLimits) and the default notifications
    /// (tblApprovalsNotifications).
    /// </summary>
    public class POAppSetupService : ServiceBase
    {
        public IEnumerable<ApprovalsNotificationsEntity> GetDefNotification() => Query<ApprovalsNotificationsEntity>("SELECT NotificationSMS, NotificationEMAIL, intApproverType, intNotificationType FROM tblApprovalsNotifications");

        /// <summary>The approvers of both types with their document limits.</summary>
        public IEnumerable<POApprovalsDocLimitEntity> GetAllApproversforGridBind()
        {
            return Query<POApprovalsDocLimitEntity>("Select U.strName, POD.strUserName, POD.DocLimitIncl, POD.PreferredNotification, POD.intApproverType from tblApprovalsDocLimit POD Inner Join tblUsers U on U.strUserName = POD.strUserName WHERE POD.intApproverType IN (0, 1)");
        }

        /// <summary>Users who may become approvers of the type and are not yet: purchase order approvers not locked out, or inventory requisition approvers.</summary>
        public IEnumerable<UserEntity> GetAllApproversUsers(int approverType)
        {
            return Query<UserEntity>(approverType == 0
                ? "Select * from tblUsers where blnAPSetupPOApprovers = 1 AND (strUserName NOT IN (SELECT strUserName FROM tblApprovalsDocLimit WHERE intApproverType = 0)) AND (blnApprovePurchaseOrders = 1) AND blnIsLockedOut=0"
                : "Select * from tblUsers where blnApproveInventoryRequistion = 1 AND strUserName NOT IN (SELECT strUserName FROM tblApprovalsDocLimit WHERE intApproverType = 1)");
        }

        /// <summary>The vendors with a monthly limit, the limit shown in the vendor's currency.</summary>
        public IEnumerable<vw_PO_Vendor_MonthlyEntity> GetAllVendorsView()
        {
            return Query<vw_PO_Vendor_MonthlyEntity>("Select vmon.strVendorEmpName, vmon.strVendDesc, vmon.MonthlyDeptLimitIncl, 0 AS intApproverType from vw_PO_Vendor_Monthly VMON inner join tblVendors V on VMON.strVendorEmpName = V.strVendName inner join tblCurrency C on v.strCurrency = c.strCurrency");
        }

        /// <summary>Active vendors without a monthly limit yet ("name | description" in VendDesc).</summary>
        public IEnumerable<vw_PO_Vendor_MonthlyEntity> GetAllVendors()
        {
            return Query<vw_PO_Vendor_MonthlyEntity>("Select strVendName AS strVendorEmpName, ('' + strvendname + ' | ' + strvenddesc) as strVendDesc from tblVendors where bitinactive=0 and strVendname not in (select strVendorEmpName from tblApproversVendEmpLimits WHERE intApproverType = 0 AND strVendorEmpName IS NOT NULL)");
        }

        public IEnumerable<vw_PO_Vendor_MonthlyEntity> GetAllEmployeesView()
        {
            return Query<vw_PO_Vendor_MonthlyEntity>("Select vmon.strVendorEmpName, vmon.strEmpName AS strVendDesc, vmon.MonthlyDeptLimitIncl, 1 AS intApproverType from vw_IR_Employee_Monthly VMON inner join tblEmployees E on VMON.strVendorEmpName = E.strEmpNumber");
        }

        /// <summary>Active employees without a monthly limit yet ("number | name" in VendDesc).</summary>
        public IEnumerable<vw_PO_Vendor_MonthlyEntity> GetAllEmployees()
        {
            return Query<vw_PO_Vendor_MonthlyEntity>("Select strEmpNumber AS strVendorEmpName, ('' + strEmpNumber + ' | ' + strEmpName) as strVendDesc from tblEmployees where bitinactive=0 and strEmpNumber not in (select strVendorEmpName from tblApproversVendEmpLimits WHERE intApproverType = 1 AND strVendorEmpName IS NOT NULL)");
        }

        /// <summary>Adds (IsInsert) or changes the approver's document limit for the type.</summary>
        public string InsertUpdateApprovalsDocLimit(POApprovalsDocLimitEntity pOApprovalsDocLimitEntity)
        {
            var limit = pOApprovalsDocLimitEntity;
            var values = new { SQUserName = limit.UserName, SQLimit = limit.DocLimitIncl.ToString(System.Globalization.CultureInfo.InvariantCulture), SQNotify = limit.PreferredNotification, SQType = limit.ApproverType };
            if (limit.IsInsert)
                Execute("insert into tblApprovalsDocLimit (strusername, DocLimitIncl, PreferredNotification, intApproverType) values (@SQUserName, @SQLimit, @SQNotify, @SQType)", values);
            else
                Execute("update tblApprovalsDocLimit set DocLimitIncl = @SQLimit, PreferredNotification = @SQNotify where strUserName = @SQUserName and intApproverType = @SQType", values);
            return Success;
        }

        /// <summary>Adds (IsInsert) or changes the vendor's (type 0) or employee's (type 1) monthly limit.</summary>
        public string InsertUpdateApproversVendEmpLimits(vw_PO_Vendor_MonthlyEntity vw_PO_Vendor_MonthlyEntity)
        {
            var limit = vw_PO_Vendor_MonthlyEntity;
            var values = new { SQName = limit.VendorEmpName, SQLimit = limit.MonthlyDeptLimitIncl.ToString(System.Globalization.CultureInfo.InvariantCulture), SQType = limit.ApproverType };
            if (limit.IsInsert)
                Execute("insert into tblApproversVendEmpLimits (strVendorEmpName, MonthlyDeptLimitIncl, intApproverType) values (@SQName, @SQLimit, @SQType)", values);
            else
                Execute("update tblApproversVendEmpLimits set MonthlyDeptLimitIncl = @SQLimit where strVendorEmpName = @SQName and intApproverType = @SQType", values);
            return Success;
        }

        public int DeleteApprovalsDocLimit(string userName, int approverType) => Execute("delete from tblApprovalsDocLimit where strUsername = @UserName and intApproverType = @SQType", new { UserName = userName, SQType = approverType });

        public int DeleteApproversVendEmpLimits(string VendorEmpName, int approverType) => Execute("delete from tblApproversVendEmpLimits where strVendorEmpName = @SQName and intApproverType = @SQType", new { SQName = VendorEmpName, SQType = approverType });

        /// <summary>The currency (with its symbol) the vendor deals in.</summary>
        public IEnumerable<CurrencyEntity> GetCurrencySymbolVend(string vendorName)
        {
            return Query<CurrencyEntity>("SELECT C.strCurrency AS CurrencyCode, C.strCurrSymbol AS CurrencySymbol FROM tblVendors V INNER JOIN tblCurrency C ON C.strCurrency = V.strCurrency WHERE V.strVendName = @SQVend", new { SQVend = vendorName });
        }

        /// <summary>
        /// Keeps the approver type's default notification texts: purchase orders by notification
        /// type, inventory requisitions one set for all.
        /// </summary>
        public string UpdateDefNotifications(ApprovalsNotificationsEntity approvalsNotificationsEntity)
        {
            var n = approvalsNotificationsEntity;
            if (n.ApproverType == 1)
                Execute("IF (SELECT COUNT(*) from tblApprovalsNotifications WHERE intApproverType = 1) > 0 BEGIN UPDATE tblApprovalsNotifications SET NotificationSMS = @SMS, NotificationEMAIL = @Email WHERE intApproverType = 1 END ELSE INSERT INTO tblApprovalsNotifications (NotificationSMS, NotificationEMAIL, intApproverType, intNotificationType) VALUES (@SMS,@Email,1, NULL)",
                    new { SMS = n.NotificationSMS, Email = n.NotificationEMAIL });
            else
                Execute("IF (SELECT COUNT(*) from tblApprovalsNotifications WHERE intApproverType = @SQType and intNotificationType = @SQNotify) > 0 BEGIN UPDATE tblApprovalsNotifications SET NotificationSMS = @SMS, NotificationEMAIL = @Email WHERE intApproverType = @SQType AND intNotificationType = @SQNotify END ELSE INSERT INTO tblApprovalsNotifications (NotificationSMS, NotificationEMAIL, intApproverType, intNotificationType) VALUES (@SMS,@Email,@SQType,@SQNotify)",
                    new { SMS = n.NotificationSMS, Email = n.NotificationEMAIL, SQType = n.ApproverType, SQNotify = n.NotificationType });
            return Success;
        }
    }
}
