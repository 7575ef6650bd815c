/*
 * Groups the enums of the fixed-asset and purchase screens inside one static class, so each can
 * share a name such as PurchaseType or ModuleType with nothing at namespace level. Every member
 * has an explicit number, and every enum starts at 0, which is the value an unset field of that
 * type holds.
 */
using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>Enums of the fixed-asset and purchase screens, used as AssetEnums.X.</summary>
    public static class AssetEnums
    {
        /// <summary>
        /// The members ending in Desc take 0 to 4 and the account members take 5 to 9.
        /// </summary>
        public enum AccNoDesc
        {
            DepAccDesc = 0,
            ExpAccDesc = 1,
            AssetAccDesc = 2,
            RepairAccDesc = 3,
            PLSaleAccDesc = 4,
            DepreciationAccount = 5,
            DepreciationExpenseAccount = 6,
            AssetCostAccount = 7,
            RepairAccount = 8,
            ProfitLossAccount = 9,
        }

        /// <summary>
        /// NotDisposed (0), not All (1), is the value an unset field holds. Only NotDisposed has a
        /// Description, so GetDescriptionAttribute gives "Not Disposed" for it and the bare member
        /// name for All and Disposed.
        /// </summary>
        public enum AssetDisposalFilter
        {
            [Description("Not Disposed")]
            NotDisposed = 0,
            All = 1,
            Disposed = 2,
        }

        /// <summary>
        /// Inactive is 0 and Active is 1, so an unset value reads as Inactive.
        /// </summary>
        public enum AssetDisposalStatus
        {
            Inactive = 0,
            Active = 1,
        }

        public enum DepHistTrack
        {
            DepreciationHistory = 0,
            DepreciationGrid = 1,
        }

        public enum DepreciationCalcMethodEnum
        {
            StraightLine = 0,
            EqualAllowance = 1,
            ReducingBalance = 2,
            ImmediateWriteOff = 3,
            Variable = 4,
            Depreciation = 5,
        }

        public enum DocumentShowQuotes
        {
            AllDocuments = 0,
            InvoicedDocuments = 1,
            OutstandingOrdersToBeInvoiced = 2,
            OutstandingOrdersBalance = 3,
            OutstandingInvoicesToBeReturned = 4,
            OutstandingInvoicesBalance = 5,
        }

        /// <summary>
        /// Undefined is 5, not 0, so an unset field holds Sales.
        /// </summary>
        public enum ModuleType
        {
            Sales = 0,
            AR = 1,
            AP = 2,
            Purchase = 3,
            SalesInvoice = 4,
            Undefined = 5,
        }

        public enum PurchaseDocumentShorts
        {
            Name = 0,
            Vendor = 1,
            Date = 2,
            DocumentNo = 3,
            VendorDocumentNo = 4,
            Total = 5,
        }

        /// <summary>
        /// Order (1), RQ (2), Requisition (3) and PurchaseOrder (4) are four separate values that
        /// never compare equal.
        /// </summary>
        public enum PurchaseType
        {
            Invoice = 0,
            Order = 1,
            RQ = 2,
            Requisition = 3,
            PurchaseOrder = 4,
            PurchaseInvoice = 5,
            PurchaseReturns = 6,
        }

        public enum TypePOPIToFind
        {
            RepairApprovalDoc = 0,
            FinalApprovalDoc = 1,
            RepairOrder = 2,
            RepairRawMaterialOrder = 3,
            RepairApprovalPicPanel = 4,
            FinalApprovalPicPanel = 5,
            Order = 6,
            Quote = 7,
        }

        public enum VendorFilter
        {
            All = 0,
            Orders = 1,
            Balance = 2,
        }

    }
}
