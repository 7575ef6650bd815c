/*
 * Keeps the public static fields of SystemVariables in step with same-named fields of a type
 * called mSystemVariables inside an executable in the application's base directory. It also fills
 * the shared current-user object CommonProperties.PL_oCurrentUser at sign-in. GetVariablesValue
 * copies the external fields into SystemVariables and SetVariablesValue copies the other way. Both
 * do nothing unless SystemVariables.IsHybridApplication is true, and values move only when one of
 * them is called, so a change on either side stays local until the matching call. SetUserData
 * looks a user up by name through UserDB and either copies the record's permission flags, numbers
 * and defaults onto PL_oCurrentUser or, when no record exists, turns it into a built-in
 * administrator profile.
 */
using System;
using System.Linq;
using System.Windows;
using System.Reflection;
using System.Data;
using Palladium.Common.Shared;
using Process = System.Diagnostics.Process;
using System.Diagnostics;
using System.ServiceModel;
using Palladium.Common.Helpers;
using Palladium.BusinessService;
using Palladium.DataAccess.Repository.ControlPanel;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Holds no fields of its own; every method works by reading and writing static state:
    /// SystemVariables, CommonProperties.PL_oCurrentUser and the static fields of the loaded
    /// executable's type.
    /// </summary>
    public static class SetCommonVariables
    {
        /// <summary>
        /// Pulls values into SystemVariables. For each public field of SystemVariables it looks for
        /// a field with exactly the same name declared on the external type and, if it finds one,
        /// copies that field's current value across. Fields with no counterpart keep their present
        /// value, and fields that exist only on the external type are ignored. The source is read
        /// with GetValue(null), so the matched fields are treated as static, and no instance of
        /// either type is created.
        /// </summary>
        public static void GetVariablesValue()
        {
            // Outside hybrid mode the method returns without touching anything, so SystemVariables
            // keeps whatever values were set locally.
            if (SystemVariables.IsHybridApplication)
            {
                // The executable is found relative to the application's base directory, not the
                // working directory. Assembly.LoadFrom throws if the file is missing or cannot be
                // loaded, so in hybrid mode the file has to sit next to this application.
                Assembly asm = Assembly.LoadFrom(AppDomain.CurrentDomain.BaseDirectory + "/Palladium Enterprise.exe");
                if (asm != null)
                {
                    // GetTypes loads every type in the assembly. If some type cannot be loaded, it
                    // throws ReflectionTypeLoadException instead of returning a partial list.
                    var dd = asm.GetTypes().ToList();
                    // The match is on the simple type name only, so the namespace is not checked,
                    // and if several types share that name the first one returned wins. When
                    // nothing matches, the method silently does nothing.
                    Type mainType = dd.Where(a => a.Name == "mSystemVariables").FirstOrDefault();
                    if (mainType != null)
                    {
                        Type subType = typeof(SystemVariables);
                        // GetFields with no binding flags returns only public fields, so
                        // non-public fields of SystemVariables are never synchronized, and
                        // properties are not included either.
                        FieldInfo[] propertyInfos = subType.GetFields();
                        foreach (FieldInfo propertyInfo in propertyInfos)
                        {
                            // DeclaredFields lists fields declared directly on the external type,
                            // public or not, but not inherited ones. The name comparison is exact
                            // and case-sensitive: a field named UserName will not pair with one
                            // named Username.
                            FieldInfo mainTypeproperty = ((TypeInfo)mainType).DeclaredFields.Where(a => a.Name == propertyInfo.Name).FirstOrDefault();
                            if (mainTypeproperty != null)
                            {
                                // For a static field, SetValue ignores its target argument, so
                                // passing the Type object works. If the external value cannot be
                                // assigned to the local field's type, SetValue throws and the loop
                                // stops: earlier fields are already overwritten and later ones
                                // stay unchanged.
                                propertyInfo.SetValue(subType, mainTypeproperty.GetValue(null));
                            }

                        }
                    }
                }
            }
        }

        /// <summary>
        /// Mirror of GetVariablesValue: it walks the same public fields of SystemVariables, finds
        /// the same-named declared field on the external type and writes the local value into it.
        /// Call it after changing SystemVariables so the external type sees the new values. Calling
        /// GetVariablesValue first would overwrite those local changes with the external values.
        /// </summary>
        public static void SetVariablesValue()
        {
            // Same hybrid-mode gate as the pull direction; without it nothing is pushed.
            if (SystemVariables.IsHybridApplication)
            {
                // The path is rebuilt on each call; no reference to the loaded assembly is kept
                // between calls.
                Assembly asm = Assembly.LoadFrom(AppDomain.CurrentDomain.BaseDirectory + "/Palladium Enterprise.exe");
                if (asm != null)
                {
                    var dd = asm.GetTypes().ToList();
                    // Same simple-name lookup as in the pull direction; a missing type makes the
                    // push a silent no-op.
                    Type mainType = dd.Where(a => a.Name == "mSystemVariables").FirstOrDefault();
                    if (mainType != null)
                    {

                        Type subType = typeof(SystemVariables);
                        FieldInfo[] propertyInfos = subType.GetFields();
                        foreach (FieldInfo propertyInfo in propertyInfos)
                        {
                            // Matching rules are identical to the pull direction, so a field pairs
                            // up in both directions or in neither.
                            FieldInfo mainTypeproperty = ((TypeInfo)mainType).DeclaredFields.Where(a => a.Name == propertyInfo.Name).FirstOrDefault();
                            if (mainTypeproperty != null)
                            {
                                // GetValue on the local static field ignores the subType argument,
                                // and SetValue with a null target writes the external static
                                // field. If the value does not fit the external field's type, or
                                // the field is a constant, the call throws and later fields are
                                // not pushed.
                                mainTypeproperty.SetValue(null, propertyInfo.GetValue(subType));
                            }

                        }
                    }
                }
            }
        }

        /// <summary>
        /// Fills CommonProperties.PL_oCurrentUser for the given user name. Because it is async
        /// void, the caller cannot await it. Control can return to the caller at the first await,
        /// before any user property has been written. Code that reads the current user right after
        /// calling this may therefore still see the previous values.
        /// </summary>
        public static async void SetUserData(string userName)
        {
            // One UserDB instance serves both the user lookup and, in the fallback branch, the
            // location lookup.
            var Userdb = new UserDB();
            var objuser = await Userdb.GetUserDataByUserName(userName);
            // A null result means no record was found for userName, and the user becomes a
            // built-in administrator. Only the properties assigned below change; every other
            // property of PL_oCurrentUser keeps the value it held before this call, because the
            // object itself is not replaced.
            if (objuser == null)
            {
                CommonProperties.PL_oCurrentUser.IsInDatabase = false;
                // The fixed name Administrator is used for both UserName and Name whatever
                // userName was passed in. For example, a lookup for "clerk1" that finds nothing
                // leaves the current user named Administrator.
                CommonProperties.PL_oCurrentUser.UserName = "Administrator";
                CommonProperties.PL_oCurrentUser.Name = "Administrator";
                CommonProperties.PL_oCurrentUser.IsAdmin = true;
                CommonProperties.PL_oCurrentUser.IsDefaultUser = true;
                CommonProperties.PL_oCurrentUser.ARViewMarginPercentage = true;
                CommonProperties.PL_oCurrentUser.ARChangeDept = true;
                CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs = true;
                CommonProperties.PL_oCurrentUser.ARPrintPreview = true;
                CommonProperties.PL_oCurrentUser.WSPrintPreview = true;
                // SystemVariables.UserName is kept equal to the current user's UserName in both
                // branches. In hybrid mode it reaches the external type only when
                // SetVariablesValue runs.
                SystemVariables.UserName = CommonProperties.PL_oCurrentUser.UserName;
                CommonProperties.PL_oCurrentUser.WSViewMarginPercentage = true;
                // IsDefaultUser was set to true a few lines above, so in this branch the location
                // lookup always runs.
                if (CommonProperties.PL_oCurrentUser.IsDefaultUser)
                {
                    // With no user record to read from, the default inventory location comes from
                    // GetLocationName instead.
                    var LocName = await Userdb.GetLocationName();
                    CommonProperties.PL_oCurrentUser.DefaultInvLocation = LocName;
                    // Null and empty both fail the check.
                    if (string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.DefaultInvLocation))
                    {
                        // The throw comes after the administrator flags and
                        // SystemVariables.UserName have already been written, so a failed location
                        // leaves the current user partly set up. Because the method is async void,
                        // the exception is raised on the captured synchronization context and does
                        // not reach the caller of SetUserData.
                        throw new InvalidUserOperationException(ExceptionMessage.LocationNotSetCorrectly);
                    }
                }
            }
            else if (objuser != null)
            {
                // IsInDatabase starts false here and is set to true further down in this branch.
                // There is no await in between, so code on this thread cannot observe the
                // intermediate value.
                CommonProperties.PL_oCurrentUser.IsInDatabase = false;
                // A found record is never the default user, so IsDefaultUser is cleared here even
                // if an earlier fallback call set it.
                CommonProperties.PL_oCurrentUser.IsDefaultUser = false;
                CommonProperties.PL_oCurrentUser.UserName = objuser.UserName;
                CommonProperties.PL_oCurrentUser.IsAdmin = objuser.IsAdmin;
                SystemVariables.UserName = objuser.UserName;
                CommonProperties.PL_oCurrentUser.Name = objuser.Name;
                CommonProperties.PL_oCurrentUser.CellNumber = objuser.CellNumber;
                CommonProperties.PL_oCurrentUser.Email = objuser.Email;
                // The stored Password value is copied as-is into ReadHashedPassword; no hashing or
                // comparison happens here.
                CommonProperties.PL_oCurrentUser.ReadHashedPassword = objuser.Password;
                CommonProperties.PL_oCurrentUser.ARChangeDocInfo = objuser.ARChangeDocInfo;
                CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs = objuser.ARShowStatsOnDocs;
                // Many target properties have different names from their source. For example,
                // ARFHQCreatePurchaseOrder reads FHQCreatePurchaseOrder and CompanySetup reads
                // Company, so each pair has to be written out by hand. When adding a permission,
                // name both sides explicitly rather than assuming they match.
                CommonProperties.PL_oCurrentUser.ARFHQCreatePurchaseOrder = objuser.FHQCreatePurchaseOrder;
                CommonProperties.PL_oCurrentUser.CompanySetup = objuser.Company;
                CommonProperties.PL_oCurrentUser.WHShipments = objuser.WHShp;
                CommonProperties.PL_oCurrentUser.WHShipmentsRemove = objuser.WHShpRemove;
                CommonProperties.PL_oCurrentUser.WHContainers = objuser.WHCont;
                CommonProperties.PL_oCurrentUser.WHStockPickRemove = objuser.WHStPick;
                CommonProperties.PL_oCurrentUser.WHContainersRemove = objuser.WHContRemove;
                CommonProperties.PL_oCurrentUser.ARViewMarginPercentage = objuser.ARViewMarginPercentage;
                CommonProperties.PL_oCurrentUser.AREditDeliveryMethod = objuser.AREditDeliveryMethod;
                CommonProperties.PL_oCurrentUser.ARCreditControl = objuser.ARCredit;
                CommonProperties.PL_oCurrentUser.ARChangeDept = objuser.ARChangeDept;
                CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed = objuser.ARPriceChangeAllowed;
                CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval = objuser.ARSalesPersonChangeApproval;
                CommonProperties.PL_oCurrentUser.ARAllowCreditNotesAndRequestItems = objuser.ARAllowCreditNotesAndRequestItems;
                CommonProperties.PL_oCurrentUser.ARPrintPreview = objuser.ARPrintPreview;
                CommonProperties.PL_oCurrentUser.InvItems = objuser.Inventory;
                CommonProperties.PL_oCurrentUser.InvBrowser = objuser.InvBrowser;
                // ARDept is nullable: a missing value becomes an empty string, and a value such as
                // 12 becomes "12" through Convert.ToString.
                CommonProperties.PL_oCurrentUser.ARDefaultDepartment = !objuser.ARDept.HasValue ? string.Empty : Convert.ToString(objuser.ARDept);
                CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson = objuser.SalesName;
                // The properties ending in Number are copied straight from the record, with no
                // conversion, formatting or default value.
                CommonProperties.PL_oCurrentUser.InvNumber = objuser.InvNumber;
                CommonProperties.PL_oCurrentUser.CNNumber = objuser.CNNumber;
                CommonProperties.PL_oCurrentUser.CRNumber = objuser.CRNumber;
                CommonProperties.PL_oCurrentUser.QuoteNumber = objuser.QuoteNumber;
                CommonProperties.PL_oCurrentUser.PYNumber = objuser.PYNumber;
                CommonProperties.PL_oCurrentUser.APVendors = objuser.Payables;
                CommonProperties.PL_oCurrentUser.POApprovalsSetup = objuser.APSetupPQApprovers;
                CommonProperties.PL_oCurrentUser.IRApprovalsSetup = objuser.APSetupIRApprovers;
                CommonProperties.PL_oCurrentUser.SHNumber = objuser.SHNumber;
                CommonProperties.PL_oCurrentUser.TKNumber = objuser.TKNumber;
                CommonProperties.PL_oCurrentUser.MSNumber = objuser.MSNumber;
                CommonProperties.PL_oCurrentUser.PINumber = objuser.PINumber;
                CommonProperties.PL_oCurrentUser.SONumber = objuser.SONumber;
                // Unlike the fallback branch, DefaultInvLocation is not checked here. A record
                // with an empty LocName leaves the location empty without raising an error.
                CommonProperties.PL_oCurrentUser.DefaultInvLocation = objuser.LocName;
                CommonProperties.PL_oCurrentUser.ARInvoiceAdjAllowed = objuser.ARInvoiceAdjAllowed;
                CommonProperties.PL_oCurrentUser.ARCNAdjAllowed = objuser.ARCNAdjAllowed;
                CommonProperties.PL_oCurrentUser.ARSOAdjAllowed = objuser.ARSOAdjAllowed;
                CommonProperties.PL_oCurrentUser.ARCRAdjAllowed = objuser.ARCRAdjAllowed;
                CommonProperties.PL_oCurrentUser.ARSQAdjAllowed = objuser.ARSQAdjAllowed;
                CommonProperties.PL_oCurrentUser.ARCreditBlockSI = objuser.ARCreditBlockSI;
                CommonProperties.PL_oCurrentUser.ARCreditBlockSO = objuser.ARCreditBlockSO;
                CommonProperties.PL_oCurrentUser.ARCNChangesAllowed = objuser.ARCNChangesAllowed;
                CommonProperties.PL_oCurrentUser.InvCanChangeSellingPrice = objuser.InvCanChangeSellingPrice;
                CommonProperties.PL_oCurrentUser.ARBlockDescriptions = objuser.ARBlockDesc;
                CommonProperties.PL_oCurrentUser.ARBlockUnits = objuser.ARBlockUnit;
                CommonProperties.PL_oCurrentUser.ARBlockDiscounts = objuser.ARBlockDiscount;
                CommonProperties.PL_oCurrentUser.ARBlockTax = objuser.ARBlockTax;
                CommonProperties.PL_oCurrentUser.RCNumber = objuser.RCNumber;
                CommonProperties.PL_oCurrentUser.CBNumber = objuser.CBNumber;
                CommonProperties.PL_oCurrentUser.LBNumber = objuser.LBNumber;
                CommonProperties.PL_oCurrentUser.ARMatrixTypeEdit = objuser.ARMatrixTypeEdit;
                CommonProperties.PL_oCurrentUser.ARMatrixTypeRemove = objuser.ARMatrixTypeRemove;
                CommonProperties.PL_oCurrentUser.InvShowItemCost = objuser.InvShowItemCost;
                CommonProperties.PL_oCurrentUser.WHDelMethod = objuser.WHDelMethod;
                CommonProperties.PL_oCurrentUser.DANumber = objuser.DANumber;
                CommonProperties.PL_oCurrentUser.QuSysNumber = objuser.QuSysNumber;
                CommonProperties.PL_oCurrentUser.TransactionTabs = objuser.TransTab;
                CommonProperties.PL_oCurrentUser.APPurchaseInvoices = objuser.APPurch;
                CommonProperties.PL_oCurrentUser.APPurchaseOrders = objuser.APOrders;
                CommonProperties.PL_oCurrentUser.APPurchaseRequisitions = objuser.APReq;
                CommonProperties.PL_oCurrentUser.ApprovePurchaseOrders = objuser.ApprovePurchaseQuotes;
                CommonProperties.PL_oCurrentUser.ApproveInventoryRequistions = objuser.ApproveInventoryRequistion;
                CommonProperties.PL_oCurrentUser.APPayments = objuser.PayPayments;
                CommonProperties.PL_oCurrentUser.ARSalesOrders = objuser.AROrders;
                CommonProperties.PL_oCurrentUser.ARSalesLayby = objuser.ARLayby;
                CommonProperties.PL_oCurrentUser.ARSalesInvoices = objuser.ARSales;
                CommonProperties.PL_oCurrentUser.ARSalesQuotes = objuser.ARQuotes;
                CommonProperties.PL_oCurrentUser.ARReceipts = objuser.RecReceipts;
                CommonProperties.PL_oCurrentUser.Top20Items = objuser.Top20;
                CommonProperties.PL_oCurrentUser.APVendors = objuser.Payables;
                CommonProperties.PL_oCurrentUser.ARCustomers = objuser.Receivables;
                CommonProperties.PL_oCurrentUser.ARFHQCanApprove = objuser.FHQCanApprove;
                CommonProperties.PL_oCurrentUser.APPurchaseRequisitions = objuser.APReq;
                CommonProperties.PL_oCurrentUser.APPurchaseOrders = objuser.APOrders;
                CommonProperties.PL_oCurrentUser.APPurchaseInvoices = objuser.APPurch;
                CommonProperties.PL_oCurrentUser.ARSalesQuSystemRemove = objuser.ARQuSysRemove;
                CommonProperties.PL_oCurrentUser.CompanyAdmin = objuser.CoAdmin;
                CommonProperties.PL_oCurrentUser.CoFileHandling = objuser.CoFileHandle;
                CommonProperties.PL_oCurrentUser.TrackUser = objuser.TrackUser;
                CommonProperties.PL_oCurrentUser.MobPerformanceDashboard = objuser.MobPerformanceDashboard;
                CommonProperties.PL_oCurrentUser.HasAnyGL = objuser.HasAnyGL;
                CommonProperties.PL_oCurrentUser.HasAnyGLLedgerReports = objuser.HasAnyGLLedgerReports;
                CommonProperties.PL_oCurrentUser.HasAnyGLCenterReports = objuser.HasAnyGLCenterReports;
                CommonProperties.PL_oCurrentUser.HasAnyAP = objuser.HasAnyAP;
                CommonProperties.PL_oCurrentUser.HasAnyPayablesReports = objuser.HasAnyPayablesReports;
                // The Dash and HasAny flags are copied one to one. Nothing here derives a HasAny
                // value from the individual permissions, so each holds exactly what the record
                // says.
                CommonProperties.PL_oCurrentUser.DashAccountsPayable = objuser.DashAP;
                CommonProperties.PL_oCurrentUser.HasAnyAR = objuser.HasAnyAR;
                CommonProperties.PL_oCurrentUser.HasAnyReceivablesReports = objuser.HasAnyReceivablesReports;
                CommonProperties.PL_oCurrentUser.DashAR = objuser.DashAR;
                CommonProperties.PL_oCurrentUser.HasAnyWS = objuser.HasAnyWS;
                CommonProperties.PL_oCurrentUser.HasAnyWorkshopReports = objuser.HasAnyWorkshopReports;
                CommonProperties.PL_oCurrentUser.HasAnyInv = objuser.HasAnyInv;
                CommonProperties.PL_oCurrentUser.HasAnyInventoryReports = objuser.HasAnyInventoryReports;
                CommonProperties.PL_oCurrentUser.DashInventory = objuser.DashInventory;
                CommonProperties.PL_oCurrentUser.HasAnyWarehouse = objuser.HasAnyWarehouse;
                CommonProperties.PL_oCurrentUser.HasAnyWarehouseReports = objuser.HasAnyWarehouseReports;
                CommonProperties.PL_oCurrentUser.DashWarehouse = objuser.DashWarehouse;
                CommonProperties.PL_oCurrentUser.HasAnyManufacturing = objuser.HasAnyManufacturing;
                CommonProperties.PL_oCurrentUser.HasAnyManufacturingReports = objuser.HasAnyManufacturingReports;
                CommonProperties.PL_oCurrentUser.HasAnyPOS = objuser.HasAnyPOS;
                CommonProperties.PL_oCurrentUser.HasAnyPOSReports = objuser.HasAnyPOSReports;
                CommonProperties.PL_oCurrentUser.HasAnyBus = objuser.HasAnyBus;
                CommonProperties.PL_oCurrentUser.HasAnyBusinessReports = objuser.HasAnyBusinessReports;
                CommonProperties.PL_oCurrentUser.DashBusiness = objuser.DashBusiness;
                CommonProperties.PL_oCurrentUser.DashCRM = objuser.DashCRM;
                CommonProperties.PL_oCurrentUser.CRMMyActivities = objuser.CRMMyActivities;
                CommonProperties.PL_oCurrentUser.CRMMyActions = objuser.CRMMyActions;
                CommonProperties.PL_oCurrentUser.CRMUnassignedActivities = objuser.CRMUnassignedActivities;
                CommonProperties.PL_oCurrentUser.CRMNotifications = objuser.CRMNotifications;
                CommonProperties.PL_oCurrentUser.CRMAllActivities = objuser.CRMAllActivities;
                CommonProperties.PL_oCurrentUser.CRMAllActions = objuser.CRMAllActions;
                CommonProperties.PL_oCurrentUser.CRMReports = objuser.CRMReports;
                CommonProperties.PL_oCurrentUser.CRMDashboard = objuser.CRMDashboard;
                CommonProperties.PL_oCurrentUser.HasAnySMS = objuser.HasAnySMS;
                CommonProperties.PL_oCurrentUser.HasAnySMSReports = objuser.HasAnySMSReports;
                CommonProperties.PL_oCurrentUser.HasAnyFixedAssets = objuser.HasAnyFixedAssets;
                CommonProperties.PL_oCurrentUser.HasAnyFixedAssetsReports = objuser.HasAnyFixedAssetsReports;
                CommonProperties.PL_oCurrentUser.MainSummary = objuser.MainSum;
                CommonProperties.PL_oCurrentUser.HasAnyDashboards = objuser.HasAnyDashboards;
                CommonProperties.PL_oCurrentUser.ARFHQAdjAllowed = objuser.ARFHQAdjAllowed;
                CommonProperties.PL_oCurrentUser.DashMain = objuser.DashMain;
                CommonProperties.PL_oCurrentUser.BITab = objuser.BITab;
                CommonProperties.PL_oCurrentUser.BICubeAdd = objuser.BICubeAdd;
                CommonProperties.PL_oCurrentUser.BICubeEdit = objuser.BICubeEdit;
                CommonProperties.PL_oCurrentUser.BICubeDelete = objuser.BICubeDelete;
                // POSCashier reads POSCash. Several POS properties take a differently named source
                // member, so check the record's member name before adding or changing one.
                CommonProperties.PL_oCurrentUser.POSCashier = objuser.POSCash;
                CommonProperties.PL_oCurrentUser.DashManage = objuser.DashManage;
                CommonProperties.PL_oCurrentUser.BIViewAdd = objuser.BIViewAdd;
                CommonProperties.PL_oCurrentUser.BIViewEdit = objuser.BIViewEdit;
                CommonProperties.PL_oCurrentUser.BIViewDelete = objuser.BIViewDelete;
                CommonProperties.PL_oCurrentUser.ARChangeCustOnSO = objuser.ARChangeCustOnSO;
                CommonProperties.PL_oCurrentUser.ARChangeCustOnSQ = objuser.ARChangeCustOnSQ;
                CommonProperties.PL_oCurrentUser.ARSalesCreditRequestsRemove = objuser.ARCreditRequestsRemove;
                CommonProperties.PL_oCurrentUser.ARSalesOrdersRemove = objuser.AROrdersRemove;
                CommonProperties.PL_oCurrentUser.WSProcessJobRemove = objuser.WSProcessJobRemove;
                CommonProperties.PL_oCurrentUser.ARSalesQuotesRemove = objuser.ARQuotesRemove;
                CommonProperties.PL_oCurrentUser.WSQuoteRemove = objuser.WSQuoteRemove;
                CommonProperties.PL_oCurrentUser.ARChangeCenter = objuser.ARChangeCenter;
                // This is the only place IsInDatabase is set to true. The fallback branch and the
                // start of this branch set it to false, so once the method has finished it tells
                // whether the current user came from a stored record.
                CommonProperties.PL_oCurrentUser.IsInDatabase = true;
                CommonProperties.PL_oCurrentUser.GLLRTranEntryType = objuser.GLLRTranEntryType;
                CommonProperties.PL_oCurrentUser.ARReceiptsReversal = objuser.RecReceiptsReversal;
                CommonProperties.PL_oCurrentUser.WSReceiptsReversal = objuser.WSReceiptsReversal;
                CommonProperties.PL_oCurrentUser.WSQuoteAdjAllowed = objuser.WSQuoteAdjAllowed;
                CommonProperties.PL_oCurrentUser.WSProcessJobAdjAllowed = objuser.WSProcessJobAdjAllowed;
                CommonProperties.PL_oCurrentUser.WSInvoiceAdjAllowed = objuser.WSInvoiceAdjAllowed;
                CommonProperties.PL_oCurrentUser.WSPrintPreview = objuser.WSPrintPreview;
                CommonProperties.PL_oCurrentUser.WSReceiptsReversal = objuser.WSReceiptsReversal;
                CommonProperties.PL_oCurrentUser.WSViewMarginPercentage = objuser.WSViewMarginPercentage;
                CommonProperties.PL_oCurrentUser.WSCreditBlockIJB = objuser.WSCreditBlockIJB;
                CommonProperties.PL_oCurrentUser.WSCreditBlockPJB = objuser.WSCreditBlockPJB;
                CommonProperties.PL_oCurrentUser.WSCNAdjAllowed = objuser.WSCNAdjAllowed;
                CommonProperties.PL_oCurrentUser.WSCNChangesAllowed = objuser.WSCNChangesAllowed;
                CommonProperties.PL_oCurrentUser.WSCNAdjAllowed = objuser.WSCNAdjAllowed;
                CommonProperties.PL_oCurrentUser.WSCreditNote = objuser.WSCreditNote;
                CommonProperties.PL_oCurrentUser.WSCreditRequest = objuser.WSCreditRequest;
                CommonProperties.PL_oCurrentUser.WSCreditRequestsRemove = objuser.WSCreditRequestsRemove;
                CommonProperties.PL_oCurrentUser.WSCRAdjAllowed = objuser.WSCRAdjAllowed;
                CommonProperties.PL_oCurrentUser.WSAllowCreditNotesAndRequestItems = objuser.WSAllowCreditNotesAndRequestItems;
                CommonProperties.PL_oCurrentUser.WSReceipts = objuser.WSReceipts;
                CommonProperties.PL_oCurrentUser.WSReceiptsReversal = objuser.WSReceiptsReversal;
                // POSDrawers takes the record's POS value. Below, POSProfile reads POSProfileMenu
                // and POSEditDiscount reads POSEnableEditDiscount, so these names do not line up
                // either.
                CommonProperties.PL_oCurrentUser.POSDrawers = objuser.POS;
                CommonProperties.PL_oCurrentUser.POSDrop = objuser.POSDrop;
                CommonProperties.PL_oCurrentUser.POSAuthPayByAccount = objuser.POSAuthPayByAccount;
                CommonProperties.PL_oCurrentUser.POSAuthoriseRefunds = objuser.POSAuthoriseRefunds;
                CommonProperties.PL_oCurrentUser.POSAuthPayouts = objuser.POSPayouts;
                CommonProperties.PL_oCurrentUser.POSTerminalSetup = objuser.POSTerminalSetup;
                CommonProperties.PL_oCurrentUser.POSTerminalSetupList = objuser.POSTerminalSetupList;
                CommonProperties.PL_oCurrentUser.POSProfile = objuser.POSProfileMenu;
                CommonProperties.PL_oCurrentUser.POSEditDiscount = objuser.POSEnableEditDiscount;
                CommonProperties.PL_oCurrentUser.POSRePrintLastInvoice = objuser.POSRePrintLastInvoice;
                CommonProperties.PL_oCurrentUser.POSOpenPreviousReceipts = objuser.POSOpenPreviousReceipts;
                CommonProperties.PL_oCurrentUser.POSReversePreviousReceipts = objuser.POSReversePreviousReceipts;
                CommonProperties.PL_oCurrentUser.ARChangeCustOnLB = objuser.ARChangeCustOnLB;
                CommonProperties.PL_oCurrentUser.ARLaybyRemove = objuser.ARLaybyRemove;
                CommonProperties.PL_oCurrentUser.ARLBAdjAllowed = objuser.ARLBAdjAllowed;
                CommonProperties.PL_oCurrentUser.ARCreditBlockLB = objuser.ARCreditBlockLB;
                CommonProperties.PL_oCurrentUser.POSAuthoriseReturn = objuser.POSAuthoriseReturn;
                CommonProperties.PL_oCurrentUser.IBTBranchTransferOrder = objuser.IBTBranchTransferOrder;
                CommonProperties.PL_oCurrentUser.IBTBranchTransfer = objuser.IBTBranchTransfer;
                CommonProperties.PL_oCurrentUser.IBTBranchTransferReceipt = objuser.IBTBranchTransferReceipt;
                CommonProperties.PL_oCurrentUser.IBTGoodsInTransitReport = objuser.IBTGoodsInTransitReport;
                CommonProperties.PL_oCurrentUser.ARSoftBOMConfiguration = objuser.ARSoftBOMConfiguration;
                CommonProperties.PL_oCurrentUser.FAAssets = objuser.FAAssets;
                // The workshop number properties, WSQuoteNumber through WSWIPNumber, are copied
                // unchanged, like the other number properties.
                CommonProperties.PL_oCurrentUser.WSQuoteNumber = objuser.WSQuoteNumber;
                CommonProperties.PL_oCurrentUser.WSPJBNumber = objuser.WSPJBNumber;
                CommonProperties.PL_oCurrentUser.WSIJBNumber = objuser.WSIJBNumber;
                CommonProperties.PL_oCurrentUser.WSWIPNumber = objuser.WSWIPNumber;
                CommonProperties.PL_oCurrentUser.IRFinInvPurchaseTargets = objuser.IRFinInvPurchaseTargets;
                CommonProperties.PL_oCurrentUser.APPRBudOnPRApproval = objuser.APPRBudOnPRApproval;
                CommonProperties.PL_oCurrentUser.APBudgetAnalysis = objuser.APBudgetAnalysis;
                CommonProperties.PL_oCurrentUser.POSCreateCustomer = objuser.POSCreateCustomer;
                CommonProperties.PL_oCurrentUser.POSEFDRegisterSetup = objuser.POSEFDRegisterSetup;
                CommonProperties.PL_oCurrentUser.MFBOMBlockDesc = objuser.MFBOMBlockDesc;
                CommonProperties.PL_oCurrentUser.OverBudgetReq = objuser.OverBudgetReq;
                CommonProperties.PL_oCurrentUser.NonBudgetReq = objuser.NonBudgetReq;
                CommonProperties.PL_oCurrentUser.MaterialProfile = objuser.MaterialProfile;
                CommonProperties.PL_oCurrentUser.DashCRM = objuser.DashCRM;
                CommonProperties.PL_oCurrentUser.CRMTaskListing = objuser.CRMTaskListing;
                CommonProperties.PL_oCurrentUser.CRMOverdueTask = objuser.CRMOverdueTask;
                CommonProperties.PL_oCurrentUser.CRMStatusGroups = objuser.CRMStatusGroups;
                CommonProperties.PL_oCurrentUser.CRMProductivity = objuser.CRMProductivity;
                CommonProperties.PL_oCurrentUser.HasAnyCRMReport = objuser.HasAnyCRMReport;
                CommonProperties.PL_oCurrentUser.CashBook = objuser.CashBook;
                CommonProperties.PL_oCurrentUser.RecPayJournal = objuser.RecPayJournal;
                CommonProperties.PL_oCurrentUser.Journal = objuser.Journal;
                CommonProperties.PL_oCurrentUser.MobileUserLoginHistory = objuser.MobileUserLoginHistory;
                CommonProperties.PL_oCurrentUser.POSReprintInvoiceFromHistory = objuser.POSReprintInvoiceFromHistory;
                CommonProperties.PL_oCurrentUser.POSOpenCashDrawers = objuser.POSOpenCashDrawer;
                CommonProperties.PL_oCurrentUser.ESDSetupRegistration = objuser.ESDSetupRegistration;
                CommonProperties.PL_oCurrentUser.UserRegDetails = objuser.UserRegDetails;
                // The IsMobile flags are plain one-to-one copies, with target and source names
                // matching exactly.
                CommonProperties.PL_oCurrentUser.IsMobileUser = objuser.IsMobileUser;
                CommonProperties.PL_oCurrentUser.IsMonitorSalespersonsTracking = objuser.IsMonitorSalespersonsTracking;
                CommonProperties.PL_oCurrentUser.IsMobileSalesOrder = objuser.IsMobileSalesOrder;
                CommonProperties.PL_oCurrentUser.IsMobileSalesQuote = objuser.IsMobileSalesQuote;
                CommonProperties.PL_oCurrentUser.IsMobileFreehandQuote = objuser.IsMobileFreehandQuote;
                CommonProperties.PL_oCurrentUser.IsMobileCRMActivities = objuser.IsMobileCRMActivities;
                CommonProperties.PL_oCurrentUser.IsMobileCapturePOD = objuser.IsMobileCapturePOD;
                CommonProperties.PL_oCurrentUser.IsMobileCustomers = objuser.IsMobileCustomers;
                CommonProperties.PL_oCurrentUser.IsMobileExpenseClaims = objuser.IsMobileExpenseClaims;
                CommonProperties.PL_oCurrentUser.IsMobileDeliveryAdvice = objuser.IsMobileDeliveryAdvice;
                CommonProperties.PL_oCurrentUser.IsMobileEnuiriesByItem = objuser.IsMobileEnuiriesByItem;
                CommonProperties.PL_oCurrentUser.IsMobileEnuiriesByLocation = objuser.IsMobileEnuiriesByLocation;
                CommonProperties.PL_oCurrentUser.IsMobileWarehouseTransfer = objuser.IsMobileWarehouseTransfer;
                CommonProperties.PL_oCurrentUser.IsMobileBinTransfer = objuser.IsMobileBinTransfer;
                CommonProperties.PL_oCurrentUser.IsMobileGoodsReceiving = objuser.IsMobileGoodsReceiving;
                CommonProperties.PL_oCurrentUser.IsMobileStockCount = objuser.IsMobileStockCount;
                CommonProperties.PL_oCurrentUser.IsMobilePutAway = objuser.IsMobilePutAway;
                CommonProperties.PL_oCurrentUser.IsMobileStockPick = objuser.IsMobileStockPick;
                CommonProperties.PL_oCurrentUser.IsMobileJobWorkCentreTransfer = objuser.IsMobileJobWorkCentreTransfer;
                CommonProperties.PL_oCurrentUser.IsMobileInventoryIssue = objuser.IsMobileInventoryIssue;
                CommonProperties.PL_oCurrentUser.VendName = objuser.VendName;
                CommonProperties.PL_oCurrentUser.IsMobileWSCreateQuotation = objuser.IsMobileWSCreateQuotation;
                CommonProperties.PL_oCurrentUser.IsMobileWSProcessJob = objuser.IsMobileWSProcessJob;
                CommonProperties.PL_oCurrentUser.IsMobileWSSchedule = objuser.IsMobileWSSchedule;
                CommonProperties.PL_oCurrentUser.IsMobileWSInventoryIssue = objuser.IsMobileWSInventoryIssue;
                CommonProperties.PL_oCurrentUser.IsMobileProcuPurchaseRequisitions = objuser.IsMobileProcuPurchaseRequisitions;
                CommonProperties.PL_oCurrentUser.IsMobileProcuPurchaseOrder = objuser.IsMobileProcuPurchaseOrder;
                CommonProperties.PL_oCurrentUser.IsMobileWSServiceableItem = objuser.IsMobileWSServiceableItem;
                CommonProperties.PL_oCurrentUser.WSServiceHistory = objuser.WSServiceHistory;
                CommonProperties.PL_oCurrentUser.MFReverseJobs = objuser.MFReverseJobs;
                CommonProperties.PL_oCurrentUser.MFReverseJobEditQty = objuser.MFReverseJobEditQty;
                CommonProperties.PL_oCurrentUser.WRShipmentReport = objuser.WRShipmentReport;
                CommonProperties.PL_oCurrentUser.IsMobileSalesInvoice = objuser.IsMobileSalesInvoice;
                CommonProperties.PL_oCurrentUser.IsMobileCreditNoteApproval = objuser.IsMobileCreditNoteApproval;
                CommonProperties.PL_oCurrentUser.IsEditComponentCost = objuser.IsEditComponentCost;
                CommonProperties.PL_oCurrentUser.IsMobileFinance = objuser.IsMobileFinance;
                CommonProperties.PL_oCurrentUser.IsDispensingCashOnCashGuard = objuser.IsDispensingCashOnCashGuard;
                CommonProperties.PL_oCurrentUser.MFBOMItemCostsOnReport = objuser.MFBOMItemCostsOnReport;
                CommonProperties.PL_oCurrentUser.IsGLApprovalAdjusment = objuser.IsGLApprovalAdjusment;
                // Last assignment of the branch. No validation follows, so the rest of the
                // application sees whatever the record holds as the current user's rights.
                CommonProperties.PL_oCurrentUser.POSDrawerGroups = objuser.POSDrawerGroups;
            }
        }
    }
}
