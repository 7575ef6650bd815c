/*
 * Holds one user's identity strings, document-number strings and a large set of boolean permission
 * flags, each kept in a private field or private auto-property behind a public property. Every
 * public boolean property except IsInDatabase reads the public IsAdmin field on each get and
 * returns true when it is set; otherwise it returns the stored flag. An admin therefore sees every
 * permission, while the stored flags stay untouched and come back if IsAdmin is cleared. String
 * properties turn a null backing value into an empty string, whereas the public string fields
 * return whatever was assigned, null included. UserName can only be written while IsInDatabase is
 * false, so a loader must assign the name before marking the user as stored.
 */
namespace Palladium.ViewModels.HelperClasses
{
    public class User
    {
        /// <summary>
        /// Backing value for UserName; stays null until first assigned, and the UserName getter
        /// reports that null as an empty string.
        /// </summary>
        private string _UserName;
        /// <summary>
        /// Backing value for CellNumber; null is allowed here and is only hidden by the getter.
        /// </summary>
        private string _CellNumber;
        /// <summary>
        /// Backing value for Email; the setter stores null unchanged, so assigning null later reads
        /// back as an empty string.
        /// </summary>
        private string _Email;
        /// <summary>
        /// Backing value for ReadHashedPassword; this class only stores and returns the string and
        /// does no hashing or comparison of its own.
        /// </summary>
        private string _ReadHashedPassword;
        /// <summary>
        /// Gate for the UserName setter: while false, writes go through; once true, every write to
        /// UserName is dropped without notice.
        /// </summary>
        private bool _IsInDatabase;
        /// <summary>
        /// Permission flags from here on default to false unless given an initializer, so a new
        /// non-admin user is denied each one until its setter is called.
        /// </summary>
        private bool _WHShipments;
        private bool _WHShipmentsRemove;
        private bool _WHContainers;
        private bool _WHContainersRemove;
        private bool _wHDelMethod;
        /// <summary>
        /// Backs WHStockPickRemove despite the different prefix; only that property reads or writes
        /// it.
        /// </summary>
        private bool m_WHStockPickRemove;
        /// <summary>
        /// Backs InvItems and uses the same m_ prefix as the field above, unlike its neighbours.
        /// </summary>
        private bool m_InvItems;
        private bool _invBrowser;

        private bool _aRShowStatsOnDocs;
        private bool _aRChangeDocInfo;
        private bool _aRViewMarginPercentage;
        /// <summary>
        /// Starts as true, unlike most flags, so AREditDeliveryMethod is granted to a new non-admin
        /// user unless a caller sets it false.
        /// </summary>
        private bool _aREditDeliveryMethod = true;
        private bool _aRChangeDept;
        /// <summary>
        /// Starts as true, so ARCreditControl reads true for a fresh non-admin user until it is
        /// explicitly cleared.
        /// </summary>
        private bool _aRCreditControl = true;
        /// <summary>
        /// Starts as true; this field and the two initialized above are the only boolean flags in
        /// the class with a true initial value.
        /// </summary>
        private bool _aRCategories = true;
        /// <summary>
        /// Backs ARFHQCreatePurchaseOrder; the field name carries an extra trailing letter, so a
        /// search for the property name will not find this field.
        /// </summary>
        private bool _aRFHQCreatePurchaseOrdert;
        private bool _aRPriceChangeAllowed;
        private bool _aRSalesPersonChangeApproval;
        private bool _aRAllowCreditNotesAndRequestItems;
        private bool _aRDAAdjustmentApproval;
        private bool _aRPrintPreview;
        private bool _aRSalesQuotesRemove;
        private bool _aRSalesOrdersRemove;
        private bool _aRSalesLaybyRemove;
        private bool _aRChangeCenter;
        private bool _wSChangeCenter;
        private bool _aRCreditBlockSI;
        private bool _aRCreditBlockSO;
        private bool _aRSalesCreditRequestsRemove;
        private bool _aRChangeCustOnSO;
        private bool _aRChangeCustOnSQ;
        private bool _aRSalesQuotes;
        private bool _aRSalesInvoices;
        private bool _aRSalesCreditRequests;
        private bool _aRCreditNotes;
        private bool _aRSalesOrders;
        private bool _aRSalesLayby;
        private bool _aRReceipts;
        private bool _gLJourEnt;
        private bool _aRInvoiceAdjAllowed;
        private bool _aRReceiptsReversal;
        private bool _aRCNAdjAllowed;
        private bool _aRCNChangesAllowed;
        private bool _aRSOAdjAllowed;
        private bool _aRCRAdjAllowed;
        private bool _aRSQAdjAllowed;
        private bool _invCanChangeSellingPrice;
        private bool _aRBlockDescriptions;
        private bool _aRBlockUnits;
        private bool _aRBlockDiscounts;
        private bool _aRBlockTax;
        private bool _aRMatrixTypeEdit;
        private bool _aRMatrixTypeRemove;
        private bool _aRCustomers;
        private bool _invShowItemCost;
        private bool _aRFHQCanApprove;
        private bool _aPPurchaseRequisitions;
        private bool _approvePurchaseOrders;
        private bool _approveInventoryRequistions;

        private bool _aPPurchaseOrders;
        private bool _aPPurchaseInvoices;
        private bool _aRSalesQuSystemRemove;
        private bool _aRFHQAdjAllowed;
        private bool _gLLRTranEntryType;
        private bool _CompanySetup;
        /// <summary>
        /// The string fields from here to _vendName start null; their properties return
        /// string.Empty in that case.
        /// </summary>
        private string _aRDefaultDepartment;
        private string _aRDefaultSalesPerson;
        private string _invNumber;
        private string _cNNumber;
        private string _cRNumber;
        private string _dANumber;
        private string _quoteNumber;
        private string _pyNumber;
        private string _quSysNumber;
        private string _vendName;
        private bool _aPVendors;
        private bool _aRBrowser;
        private bool _aRDeliveryAdviceRemove;
        private bool _transactionTabs;
        private bool _POApprovalsSetup;
        private bool _iRApprovalsSetup;
        /// <summary>
        /// Backed by _CompanySetup, default false. Admin users always read true; a value set while
        /// IsAdmin is true is still stored and is returned once IsAdmin becomes false.
        /// </summary>
        public bool CompanySetup
        {
            get
            {
                // The admin check comes before the stored flag is read, and the stored value is
                // left as it is rather than overwritten.
                if (IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._CompanySetup;
                }
            }
            set
            {
                this._CompanySetup = value;
            }
        }

        /// <summary>
        /// Follows the same override rule: with IsAdmin false and nothing assigned,
        /// _transactionTabs is false, so the result is false.
        /// </summary>
        public bool TransactionTabs
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._transactionTabs;
                }
            }
            set
            {
                this._transactionTabs = value;
            }
        }
        /// <summary>
        /// Read by each permission getter at call time rather than copied, so toggling it changes
        /// every result at once. Being a plain field, it has no admin override of its own and
        /// defaults to false.
        /// </summary>
        public bool IsAdmin;

        /// <summary>
        /// Separate storage from UserName: this public field has no null substitution and no
        /// IsInDatabase guard.
        /// </summary>
        public string Name;

        /// <summary>
        /// No getter in this class reads it, so it has no effect on any permission result.
        /// </summary>
        public bool IsDefaultUser;

        /// <summary>
        /// These public number fields return null when never assigned, unlike InvNumber and the
        /// other property-backed numbers, so callers must handle null themselves.
        /// </summary>
        public string SHNumber;

        public string TKNumber;

        public string MSNumber;

        public string PINumber;

        public string SONumber;

        public string LBNumber;

        public string RCNumber;

        public string CBNumber;

        /// <summary>
        /// Plain public field; null until assigned and independent of IsAdmin.
        /// </summary>
        public string DefaultInvLocation;

        /// <summary>
        /// The flags below also default to false, and each is reached only through the property of
        /// matching name.
        /// </summary>
        private bool _aPPayments;

        private bool _top20Items;

        private bool _companyAdmin;

        private bool _coFileHandling;

        private bool _trackUser;

        private bool _mobPerformanceDashboard;

        private bool _hasAnyGL;

        private bool _hasAnyGLLedgerReports;

        private bool _hasAnyGLCenterReports;

        private bool _dashAccountsPayable;

        private bool _hasAnyPayablesReports;

        private bool _hasAnyAP;

        private bool _hasAnyAR;

        private bool _hasAnyWS;

        private bool _hasAnyReceivablesReports;

        private bool _hasAnyWorkshopReports;

        private bool _dashAR;

        private bool _hasAnyInv;

        private bool _hasAnyInventoryReports;

        private bool _dashInventory;

        private bool _hasAnyWarehouse;

        private bool _hasAnyWarehouseReports;

        private bool _dashWarehouse;

        private bool _hasAnyManufacturingReports;

        private bool _hasAnyManufacturing;

        private bool _hasAnyPOS;

        private bool _hasAnyPOSReports;

        private bool _hasAnyBus;

        private bool _hasAnyBusinessReports;

        private bool _dashBusiness;

        private bool _hasAnySMS;

        private bool _hasAnySMSReports;

        private bool _hasAnyFixedAssets;

        private bool _hasAnyFixedAssetsReports;

        private bool _mainSummary;

        private bool _hasAnyDashboards;

        private bool _dashMain;

        private bool _bITab;

        private bool _bICubeAdd;

        private bool _bICubeDelete;

        private bool _bICubeEdit;

        private bool _pOSCashier;

        private bool _dashManage;

        private bool _bIViewAdd;

        private bool _bIViewDelete;

        private bool _bIViewEdit;

        private bool _pOSAuthPayByAccount;

        private bool _pOSAuthoriseRefunds;

        private bool _pOSAuthoriseReturn;

        private bool _pOSAuthPayouts;

        private bool _pOSDashboard;

        private bool _pOSProfile;

        private bool _pOSTerminalSetup;

        private bool _pOSTerminalSetupList;

        private bool _pOSDrawers;

        private bool _pOSDrop;

        private bool _pOSEditDiscount;

        private bool _pOSOrder;

        private bool _pOSQuote;

        private bool _pOSConvertOrder;

        private bool _pOSConvertQuote;

        private bool _pOSRePrintLastInvoice;

        private bool _posEFDRegisterSetup;

        private bool _esdSetupRegistration;

        private bool _userRegDetails;

        private bool _isMobileUser;

        private bool _isMonitorSalespersonsTracking;

        private bool _isMobileSalesQuote;

        private bool _isMobileSalesOrder;

        private bool _isMobileFreehandQuote;

        private bool _isMobileCRMActivities;

        private bool _isMobileCapturePOD;

        private bool _isMobileCustomers;

        private bool _isMobileExpenseClaims;

        private bool _isMobileSalesInvoice;

        private bool _isMobileCreditNoteApproval;

        private bool _isMobileFinance;

        private bool _isMobileDeliveryAdvice;

        private bool _isMobileEnuiriesByItem;

        private bool _isMobileEnuiriesByLocation;

        private bool _isMobileWarehouseTransfer;

        private bool _isMobileBinTransfer;

        private bool _isMobileGoodsReceiving;

        private bool _isMobileStockCount;

        private bool _isMobilePutAway;

        private bool _isMobileStockPick;

        private bool _isMobileJobWorkCentreTransfer;

        private bool _isMobileInventoryIssue;

        private bool _isMobileWSCreateQuotation;

        private bool _isMobileWSProcessJob;

        private bool _isGLApprovalAdjusment;

        private bool _isMobileWSSchedule;

        private bool _isMobileWSInventoryIssue;

        private bool _isMobileProcuPurchaseRequisitions;

        private bool _isMobileProcuPurchaseOrder;

        private bool _isMobileWSServiceableItem;

        private bool _aRChangeCustOnLB;

        private bool _aRLaybyRemove;

        private bool _aRLBAdjAllowed;

        private bool _aRCreditBlockLB;

        private bool _fAAssets;

        private bool _iBTBranchTransferOrder;

        private bool _iBTBranchTransfer;

        private bool _iBTBranchTransferReceipt;

        private bool _iBTGoodsInTransitReport;

        private bool _aRSoftBOMConfiguration;

        private bool _mobileUserLoginHistory;

        private bool _POSReprintInvoiceFromHistory;

        private bool _pOSDrawerGroups;

        private bool _isEditComponentCost;

        private bool _overBudgetReq;

        private bool _nonBudgetReq;

        private bool _materialProfile;

        private bool _pOsOpenCashDrawers;

        private bool _pOSOpenPreviousReceipts;

        private bool _pOSReversePreviousReceipts;

        private bool _isDispensingCashOnCashGuard;

        private bool _mFBOMItemCostsOnReport;

        private bool _mFReverseJobs;

        private bool _mFReverseJobEditQty;

        private bool _wRShipmentReport;

        /// <summary>
        /// These four workshop number strings start null and are exposed through properties that
        /// map null to string.Empty.
        /// </summary>
        private string _wSQuoteNumber;

        private string _wSPJBNumber;

        private string _wSIJBNumber;

        private string _wSWIPNumber;

        private bool _iRFinInvPurchaseTargets;

        private bool _aPPRBudOnPRApproval;

        private bool _aPBudgetAnalysis;

        private bool _posCreateCustomer;

        private bool _mFBOMBlockDesc;

        private bool _dashCRM;

        private bool _cRMMyActivities;

        private bool _cRMMyActions;

        private bool _cRMUnassignedActivities;

        private bool _cRMNotifications;

        private bool _cRMAllActivities;

        private bool _cRMAllActions;

        private bool _cRMDashboard;

        private bool _cRMReports;

        private bool _cRMTaskListing;

        private bool _cRMOverdueTask;

        private bool _cRMStatusGroups;

        private bool _cRMProductivity;

        private bool _hasAnyCRMReport;

        private bool _cashBook;

        private bool _recPayJournal;

        private bool _journal;

        /// <summary>
        /// Reads _top20Items unless IsAdmin is true; the setter ignores IsAdmin, so the assigned
        /// value is always stored.
        /// </summary>
        public bool Top20Items
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._top20Items;
                }
            }
            set
            {
                this._top20Items = value;
            }
        }

        /// <summary>
        /// Storage is independent of IsAdmin: setting CompanyAdmin true does not make IsAdmin true,
        /// so every other getter keeps returning its own flag.
        /// </summary>
        public bool CompanyAdmin
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._companyAdmin;
                }
            }
            set
            {
                this._companyAdmin = value;
            }
        }

        /// <summary>
        /// Example: with IsAdmin false, CoFileHandling = true reads true and CoFileHandling = false
        /// reads false; with IsAdmin true it reads true either way.
        /// </summary>
        public bool CoFileHandling
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._coFileHandling;
                }
            }
            set
            {
                this._coFileHandling = value;
            }
        }

        /// <summary>
        /// Returns _trackUser for a non-admin and true for an admin; nothing else in this class
        /// reads the flag.
        /// </summary>
        public bool TrackUser
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._trackUser;
                }
            }
            set
            {
                this._trackUser = value;
            }
        }

        /// <summary>
        /// Reads only _mobPerformanceDashboard and does not check IsMobileUser, so it can be true
        /// while IsMobileUser is false.
        /// </summary>
        public bool MobPerformanceDashboard
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._mobPerformanceDashboard;
                }
            }
            set
            {
                this._mobPerformanceDashboard = value;
            }
        }

        /// <summary>
        /// A stored flag, not a derived one: it does not inspect GLJourEnt, GLLRTranEntryType or
        /// the GL report flags, so whoever loads the user must keep it consistent.
        /// </summary>
        public bool HasAnyGL
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyGL;
                }
            }
            set
            {
                this._hasAnyGL = value;
            }
        }

        /// <summary>
        /// A separate stored flag; nothing here sets it from HasAnyGL or sets HasAnyGL from it.
        /// </summary>
        public bool HasAnyGLLedgerReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyGLLedgerReports;
                }
            }
            set
            {
                this._hasAnyGLLedgerReports = value;
            }
        }

        /// <summary>
        /// Independent of HasAnyGLLedgerReports; each of the two GL report flags is assigned on its
        /// own.
        /// </summary>
        public bool HasAnyGLCenterReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyGLCenterReports;
                }
            }
            set
            {
                this._hasAnyGLCenterReports = value;
            }
        }

        /// <summary>
        /// Stored rather than computed from APPurchaseOrders, APPurchaseInvoices, APPayments or
        /// APVendors; the caller decides its value.
        /// </summary>
        public bool HasAnyAP
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyAP;
                }
            }
            set
            {
                this._hasAnyAP = value;
            }
        }

        /// <summary>
        /// Reads _hasAnyPayablesReports for a non-admin; a false HasAnyAP does not force this one
        /// to false.
        /// </summary>
        public bool HasAnyPayablesReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyPayablesReports;
                }
            }
            set
            {
                this._hasAnyPayablesReports = value;
            }
        }

        /// <summary>
        /// Backed by _dashAccountsPayable and not linked to HasAnyDashboards, so both must be set
        /// where both should apply.
        /// </summary>
        public bool DashAccountsPayable
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._dashAccountsPayable;
                }
            }
            set
            {
                this._dashAccountsPayable = value;
            }
        }

        /// <summary>
        /// A stored summary flag: setting ARSalesInvoices or any other AR flag true leaves this
        /// false unless it is assigned as well.
        /// </summary>
        public bool HasAnyAR
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyAR;
                }
            }
            set
            {
                this._hasAnyAR = value;
            }
        }

        /// <summary>
        /// Reads its own field only; it is not implied by HasAnyAR and does not imply it.
        /// </summary>
        public bool HasAnyReceivablesReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyReceivablesReports;
                }
            }
            set
            {
                this._hasAnyReceivablesReports = value;
            }
        }

        /// <summary>
        /// Backed by _dashAR, default false; unrelated in code to the ARShowStatsOnDocs flag.
        /// </summary>
        public bool DashAR
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._dashAR;
                }
            }
            set
            {
                this._dashAR = value;
            }
        }

        /// <summary>
        /// A stored flag kept apart from the WS permissions further down, most of which use private
        /// auto-properties as storage.
        /// </summary>
        public bool HasAnyWS
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyWS;
                }
            }
            set
            {
                this._hasAnyWS = value;
            }
        }

        /// <summary>
        /// Separate from HasAnyWS; a non-admin can have one true and the other false.
        /// </summary>
        public bool HasAnyWorkshopReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyWorkshopReports;
                }
            }
            set
            {
                this._hasAnyWorkshopReports = value;
            }
        }

        /// <summary>
        /// Backed by _dashMain, default false; a different flag from MainSummary.
        /// </summary>
        public bool DashMain
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._dashMain;
                }
            }
            set
            {
                this._dashMain = value;
            }
        }

        /// <summary>
        /// Does not check InvItems, InvBrowser or any other Inv flag; it returns only its own
        /// stored value or the admin override.
        /// </summary>
        public bool HasAnyInv
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyInv;
                }
            }
            set
            {
                this._hasAnyInv = value;
            }
        }

        /// <summary>
        /// Reads _hasAnyInventoryReports; unaffected by IBTGoodsInTransitReport or other
        /// report-style flags.
        /// </summary>
        public bool HasAnyInventoryReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyInventoryReports;
                }
            }
            set
            {
                this._hasAnyInventoryReports = value;
            }
        }

        /// <summary>
        /// Backed by _dashInventory; as with the other Dash flags, HasAnyDashboards is not raised
        /// when this one is set.
        /// </summary>
        public bool DashInventory
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._dashInventory;
                }
            }
            set
            {
                this._dashInventory = value;
            }
        }

        /// <summary>
        /// Not computed from the WH flags such as WHShipments or WHContainers; assign it
        /// separately.
        /// </summary>
        public bool HasAnyWarehouse
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyWarehouse;
                }
            }
            set
            {
                this._hasAnyWarehouse = value;
            }
        }

        /// <summary>
        /// Separate from WRShipmentReport; each reads only its own field.
        /// </summary>
        public bool HasAnyWarehouseReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyWarehouseReports;
                }
            }
            set
            {
                this._hasAnyWarehouseReports = value;
            }
        }

        /// <summary>
        /// Backed by _dashWarehouse, default false, with the usual admin override.
        /// </summary>
        public bool DashWarehouse
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._dashWarehouse;
                }
            }
            set
            {
                this._dashWarehouse = value;
            }
        }

        /// <summary>
        /// Independent of the MF flags such as MFReverseJobs; it returns only _hasAnyManufacturing
        /// for a non-admin.
        /// </summary>
        public bool HasAnyManufacturing
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyManufacturing;
                }
            }
            set
            {
                this._hasAnyManufacturing = value;
            }
        }

        /// <summary>
        /// Not tied to MFBOMItemCostsOnReport; each flag is stored on its own.
        /// </summary>
        public bool HasAnyManufacturingReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyManufacturingReports;
                }
            }
            set
            {
                this._hasAnyManufacturingReports = value;
            }
        }

        /// <summary>
        /// Not derived from POSCashier or any other POS flag; a non-admin needs it assigned
        /// directly.
        /// </summary>
        public bool HasAnyPOS
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyPOS;
                }
            }
            set
            {
                this._hasAnyPOS = value;
            }
        }

        /// <summary>
        /// Reads _hasAnyPOSReports; independent of HasAnyPOS.
        /// </summary>
        public bool HasAnyPOSReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyPOSReports;
                }
            }
            set
            {
                this._hasAnyPOSReports = value;
            }
        }

        /// <summary>
        /// Backed by _hasAnyBus, default false.
        /// </summary>
        public bool HasAnyBus
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyBus;
                }
            }
            set
            {
                this._hasAnyBus = value;
            }
        }

        /// <summary>
        /// Separate from HasAnyBus; the getter reads only _hasAnyBusinessReports.
        /// </summary>
        public bool HasAnyBusinessReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyBusinessReports;
                }
            }
            set
            {
                this._hasAnyBusinessReports = value;
            }
        }

        /// <summary>
        /// Backed by _dashBusiness; it follows the same admin rule as the other Dash flags.
        /// </summary>
        public bool DashBusiness
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._dashBusiness;
                }
            }
            set
            {
                this._dashBusiness = value;
            }
        }

        /// <summary>
        /// Reads _hasAnySMS for a non-admin and returns true for an admin.
        /// </summary>
        public bool HasAnySMS
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnySMS;
                }
            }
            set
            {
                this._hasAnySMS = value;
            }
        }

        /// <summary>
        /// Independent of HasAnySMS; each is stored on its own.
        /// </summary>
        public bool HasAnySMSReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnySMSReports;
                }
            }
            set
            {
                this._hasAnySMSReports = value;
            }
        }

        /// <summary>
        /// Not tied to FAAssets; both read separate fields.
        /// </summary>
        public bool HasAnyFixedAssets
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyFixedAssets;
                }
            }
            set
            {
                this._hasAnyFixedAssets = value;
            }
        }

        /// <summary>
        /// Backed by _hasAnyFixedAssetsReports and independent of HasAnyFixedAssets.
        /// </summary>
        public bool HasAnyFixedAssetsReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyFixedAssetsReports;
                }
            }
            set
            {
                this._hasAnyFixedAssetsReports = value;
            }
        }

        /// <summary>
        /// Backed by _mainSummary and distinct from DashMain.
        /// </summary>
        public bool MainSummary
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._mainSummary;
                }
            }
            set
            {
                this._mainSummary = value;
            }
        }

        /// <summary>
        /// A stored flag that is not raised when DashMain, DashAR, DashInventory or any other Dash
        /// flag is true, so a non-admin can have a dashboard flag set while this reads false.
        /// </summary>
        public bool HasAnyDashboards
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyDashboards;
                }
            }
            set
            {
                this._hasAnyDashboards = value;
            }
        }

        /// <summary>
        /// Not a prerequisite in code: BICubeAdd and the other BI flags read their own fields
        /// whether or not BITab is true.
        /// </summary>
        public bool BITab
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._bITab;
                }
            }
            set
            {
                this._bITab = value;
            }
        }

        /// <summary>
        /// Reads _bICubeAdd only; neither BITab nor BICubeEdit is consulted.
        /// </summary>
        public bool BICubeAdd
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._bICubeAdd;
                }
            }
            set
            {
                this._bICubeAdd = value;
            }
        }

        /// <summary>
        /// Independent of BICubeAdd, so edit can be allowed without add.
        /// </summary>
        public bool BICubeEdit
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._bICubeEdit;
                }
            }
            set
            {
                this._bICubeEdit = value;
            }
        }

        /// <summary>
        /// Reads _bICubeDelete; granting edit or add does not grant delete.
        /// </summary>
        public bool BICubeDelete
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._bICubeDelete;
                }
            }
            set
            {
                this._bICubeDelete = value;
            }
        }

        /// <summary>
        /// Backed by _pOSCashier and not linked to HasAnyPOS.
        /// </summary>
        public bool POSCashier
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSCashier;
                }
            }
            set
            {
                this._pOSCashier = value;
            }
        }

        /// <summary>
        /// Backed by _dashManage, default false.
        /// </summary>
        public bool DashManage
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._dashManage;
                }
            }
            set
            {
                this._dashManage = value;
            }
        }

        /// <summary>
        /// The BI view flags mirror the cube flags but use their own fields, so view and cube
        /// permissions are set separately.
        /// </summary>
        public bool BIViewAdd
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._bIViewAdd;
                }
            }
            set
            {
                this._bIViewAdd = value;
            }
        }

        /// <summary>
        /// Reads _bIViewEdit only; independent of BIViewAdd.
        /// </summary>
        public bool BIViewEdit
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._bIViewEdit;
                }
            }
            set
            {
                this._bIViewEdit = value;
            }
        }

        /// <summary>
        /// Reads _bIViewDelete only; independent of the other view flags.
        /// </summary>
        public bool BIViewDelete
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._bIViewDelete;
                }
            }
            set
            {
                this._bIViewDelete = value;
            }
        }

        /// <summary>
        /// Backed by _userRegDetails, with the admin override like the other flags.
        /// </summary>
        public bool UserRegDetails
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._userRegDetails;
                }
            }
            set
            {
                this._userRegDetails = value;
            }
        }

        /// <summary>
        /// Despite the Is prefix this is a permission flag like the others: an admin reads true
        /// even if _isMobileUser was never set. None of the IsMobile flags below check it.
        /// </summary>
        public bool IsMobileUser
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileUser;
                }
            }
            set
            {
                this._isMobileUser = value;
            }
        }

        /// <summary>
        /// Backed by _isMonitorSalespersonsTracking and not linked to TrackUser.
        /// </summary>
        public bool IsMonitorSalespersonsTracking
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMonitorSalespersonsTracking;
                }
            }
            set
            {
                this._isMonitorSalespersonsTracking = value;
            }
        }

        /// <summary>
        /// Separate from ARSalesOrders; the mobile and desktop flags are stored apart.
        /// </summary>
        public bool IsMobileSalesOrder
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileSalesOrder;
                }
            }
            set
            {
                this._isMobileSalesOrder = value;
            }
        }

        /// <summary>
        /// Separate from ARSalesQuotes and IsMobileFreehandQuote.
        /// </summary>
        public bool IsMobileSalesQuote
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileSalesQuote;
                }
            }
            set
            {
                this._isMobileSalesQuote = value;
            }
        }

        /// <summary>
        /// Reads _isMobileFreehandQuote only.
        /// </summary>
        public bool IsMobileFreehandQuote
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileFreehandQuote;
                }
            }
            set
            {
                this._isMobileFreehandQuote = value;
            }
        }

        /// <summary>
        /// Separate from CRMMyActivities and the other CRM flags.
        /// </summary>
        public bool IsMobileCRMActivities
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileCRMActivities;
                }
            }
            set
            {
                this._isMobileCRMActivities = value;
            }
        }

        /// <summary>
        /// Backed by _isMobileCapturePOD, default false.
        /// </summary>
        public bool IsMobileCapturePOD
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileCapturePOD;
                }
            }
            set
            {
                this._isMobileCapturePOD = value;
            }
        }

        /// <summary>
        /// Separate from ARCustomers, so mobile and desktop access to customers are granted
        /// independently.
        /// </summary>
        public bool IsMobileCustomers
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileCustomers;
                }
            }
            set
            {
                this._isMobileCustomers = value;
            }
        }

        /// <summary>
        /// Backed by _isMobileExpenseClaims.
        /// </summary>
        public bool IsMobileExpenseClaims
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileExpenseClaims;
                }
            }
            set
            {
                this._isMobileExpenseClaims = value;
            }
        }

        /// <summary>
        /// Separate from ARSalesInvoices.
        /// </summary>
        public bool IsMobileSalesInvoice
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileSalesInvoice;
                }
            }
            set
            {
                this._isMobileSalesInvoice = value;
            }
        }

        /// <summary>
        /// Reads _isMobileCreditNoteApproval; not derived from ARCreditNotes.
        /// </summary>
        public bool IsMobileCreditNoteApproval
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileCreditNoteApproval;
                }
            }
            set
            {
                this._isMobileCreditNoteApproval = value;
            }
        }

        /// <summary>
        /// Backed by _isMobileFinance, default false.
        /// </summary>
        public bool IsMobileFinance
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileFinance;
                }
            }
            set
            {
                this._isMobileFinance = value;
            }
        }

        /// <summary>
        /// Separate from ARDeliveryAdviceRemove.
        /// </summary>
        public bool IsMobileDeliveryAdvice
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileDeliveryAdvice;
                }
            }
            set
            {
                this._isMobileDeliveryAdvice = value;
            }
        }

        /// <summary>
        /// The property and its field share this exact spelling, so a rename must change both
        /// together.
        /// </summary>
        public bool IsMobileEnuiriesByItem
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileEnuiriesByItem;
                }
            }
            set
            {
                this._isMobileEnuiriesByItem = value;
            }
        }

        /// <summary>
        /// Same spelling rule as IsMobileEnuiriesByItem; the two flags are independent.
        /// </summary>
        public bool IsMobileEnuiriesByLocation
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileEnuiriesByLocation;
                }
            }
            set
            {
                this._isMobileEnuiriesByLocation = value;
            }
        }

        /// <summary>
        /// Backed by _isMobileWarehouseTransfer and separate from IsMobileBinTransfer.
        /// </summary>
        public bool IsMobileWarehouseTransfer
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileWarehouseTransfer;
                }
            }
            set
            {
                this._isMobileWarehouseTransfer = value;
            }
        }

        /// <summary>
        /// Reads _isMobileBinTransfer only.
        /// </summary>
        public bool IsMobileBinTransfer
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileBinTransfer;
                }
            }
            set
            {
                this._isMobileBinTransfer = value;
            }
        }

        /// <summary>
        /// Backed by _isMobileGoodsReceiving, default false.
        /// </summary>
        public bool IsMobileGoodsReceiving
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileGoodsReceiving;
                }
            }
            set
            {
                this._isMobileGoodsReceiving = value;
            }
        }

        /// <summary>
        /// Backed by _isMobileStockCount.
        /// </summary>
        public bool IsMobileStockCount
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileStockCount;
                }
            }
            set
            {
                this._isMobileStockCount = value;
            }
        }

        /// <summary>
        /// Backed by _isMobilePutAway.
        /// </summary>
        public bool IsMobilePutAway
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobilePutAway;
                }
            }
            set
            {
                this._isMobilePutAway = value;
            }
        }

        /// <summary>
        /// Unrelated in code to WHStockPickRemove, which uses its own m_ field.
        /// </summary>
        public bool IsMobileStockPick
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileStockPick;
                }
            }
            set
            {
                this._isMobileStockPick = value;
            }
        }

        /// <summary>
        /// Backed by _isMobileJobWorkCentreTransfer.
        /// </summary>
        public bool IsMobileJobWorkCentreTransfer
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileJobWorkCentreTransfer;
                }
            }
            set
            {
                this._isMobileJobWorkCentreTransfer = value;
            }
        }

        /// <summary>
        /// Separate from both IsMobileWSInventoryIssue and WSInventoryIssue; all three are stored
        /// apart.
        /// </summary>
        public bool IsMobileInventoryIssue
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileInventoryIssue;
                }
            }
            set
            {
                this._isMobileInventoryIssue = value;
            }
        }

        /// <summary>
        /// Separate from WSQuote and WSQuoteAdjAllowed.
        /// </summary>
        public bool IsMobileWSCreateQuotation
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileWSCreateQuotation;
                }
            }
            set
            {
                this._isMobileWSCreateQuotation = value;
            }
        }

        /// <summary>
        /// Separate from WSProcessJob; the mobile flag does not grant the desktop one.
        /// </summary>
        public bool IsMobileWSProcessJob
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileWSProcessJob;
                }
            }
            set
            {
                this._isMobileWSProcessJob = value;
            }
        }

        /// <summary>
        /// Sits among the mobile flags but has no IsMobile prefix; it follows the same admin rule
        /// and reads _isGLApprovalAdjusment.
        /// </summary>
        public bool IsGLApprovalAdjusment
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isGLApprovalAdjusment;
                }
            }
            set
            {
                this._isGLApprovalAdjusment = value;
            }
        }

        /// <summary>
        /// Separate from WSSchedule.
        /// </summary>
        public bool IsMobileWSSchedule
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileWSSchedule;
                }
            }
            set
            {
                this._isMobileWSSchedule = value;
            }
        }

        /// <summary>
        /// Reads _isMobileWSInventoryIssue only.
        /// </summary>
        public bool IsMobileWSInventoryIssue
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileWSInventoryIssue;
                }
            }
            set
            {
                this._isMobileWSInventoryIssue = value;
            }
        }

        /// <summary>
        /// Separate from APPurchaseRequisitions.
        /// </summary>
        public bool IsMobileProcuPurchaseRequisitions
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileProcuPurchaseRequisitions;
                }
            }
            set
            {
                this._isMobileProcuPurchaseRequisitions = value;
            }
        }

        /// <summary>
        /// Separate from APPurchaseOrders and ApprovePurchaseOrders.
        /// </summary>
        public bool IsMobileProcuPurchaseOrder
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileProcuPurchaseOrder;
                }
            }
            set
            {
                this._isMobileProcuPurchaseOrder = value;
            }
        }

        /// <summary>
        /// Separate from WSServiceableItem.
        /// </summary>
        public bool IsMobileWSServiceableItem
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isMobileWSServiceableItem;
                }
            }
            set
            {
                this._isMobileWSServiceableItem = value;
            }
        }

        /// <summary>
        /// Unlike the permission properties, neither the getter nor the setter consults IsAdmin.
        /// </summary>
        public string UserName
        {
            get
            {
                // Null becomes an empty string, so callers can compare without a null check but
                // cannot tell an unset name from an empty one.
                if (_UserName == null)
                {
                    return "";
                }
                return this._UserName;
            }
            set
            {
                // A blocked write is dropped with no exception or signal, so UserName must be set
                // before IsInDatabase. Example: UserName = "a", IsInDatabase = true, UserName =
                // "b" leaves "a".
                if (this._IsInDatabase == false)
                {
                    this._UserName = value;
                }
            }
        }

        /// <summary>
        /// No guard here: CellNumber can change after IsInDatabase is true, unlike UserName.
        /// </summary>
        public string CellNumber
        {
            get
            {
                if (_CellNumber == null)
                {
                    return "";
                }
                return this._CellNumber;
            }
            set
            {
                this._CellNumber = value;
            }
        }

        /// <summary>
        /// Writable at any time, like CellNumber; reading an unassigned or null Email yields an
        /// empty string.
        /// </summary>
        public string Email
        {
            get
            {
                if (_Email == null)
                {
                    return "";
                }
                return this._Email;
            }
            set
            {
                this._Email = value;
            }
        }

        /// <summary>
        /// The getter returns an empty string for null, so an empty result alone does not show
        /// whether a value was ever loaded.
        /// </summary>
        public string ReadHashedPassword
        {
            get
            {
                if (_ReadHashedPassword == null)
                {
                    return "";
                }
                return this._ReadHashedPassword;
            }
            set
            {
                this._ReadHashedPassword = value;
            }
        }

        /// <summary>
        /// The only public boolean property without the IsAdmin override; it returns the stored
        /// flag even for admins. Setting it true freezes UserName, and setting it false again
        /// reopens it.
        /// </summary>
        public bool IsInDatabase
        {
            get
            {
                return this._IsInDatabase;
            }
            set
            {
                this._IsInDatabase = value;
            }
        }

        /// <summary>
        /// Backed by _WHShipments, default false, with the admin override.
        /// </summary>
        public bool WHShipments
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._WHShipments;
                }
            }
            set
            {
                this._WHShipments = value;
            }
        }

        /// <summary>
        /// Reads its own field and does not require WHShipments, so a non-admin may hold remove
        /// without the base flag.
        /// </summary>
        public bool WHShipmentsRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._WHShipmentsRemove;
                }
            }
            set
            {
                this._WHShipmentsRemove = value;
            }
        }

        /// <summary>
        /// Backed by _WHContainers.
        /// </summary>
        public bool WHContainers
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._WHContainers;
                }
            }
            set
            {
                this._WHContainers = value;
            }
        }

        /// <summary>
        /// Backed by m_WHStockPickRemove; it follows the same admin rule as its WH neighbours.
        /// </summary>
        public bool WHStockPickRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this.m_WHStockPickRemove;
                }
            }
            set
            {
                this.m_WHStockPickRemove = value;
            }
        }

        /// <summary>
        /// Independent of WHContainers; each reads its own field.
        /// </summary>
        public bool WHContainersRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._WHContainersRemove;
                }
            }
            set
            {
                this._WHContainersRemove = value;
            }
        }

        /// <summary>
        /// Defaults to false, unlike AREditDeliveryMethod whose field starts true; the two are not
        /// linked.
        /// </summary>
        public bool WHDelMethod
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wHDelMethod;
                }
            }
            set
            {
                this._wHDelMethod = value;
            }
        }

        /// <summary>
        /// Backed by _aRShowStatsOnDocs, default false.
        /// </summary>
        public bool ARShowStatsOnDocs
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRShowStatsOnDocs;
                }
            }
            set
            {
                this._aRShowStatsOnDocs = value;
            }
        }

        /// <summary>
        /// Reads _aRChangeDocInfo only.
        /// </summary>
        public bool ARChangeDocInfo
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRChangeDocInfo;
                }
            }
            set
            {
                this._aRChangeDocInfo = value;
            }
        }

        /// <summary>
        /// Separate from WSViewMarginPercentage; the AR and WS margin flags are set independently.
        /// </summary>
        public bool ARViewMarginPercentage
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRViewMarginPercentage;
                }
            }
            set
            {
                this._aRViewMarginPercentage = value;
            }
        }

        /// <summary>
        /// Because its field starts true, this returns true for a new user whether or not IsAdmin
        /// is set; only an explicit false assignment denies it.
        /// </summary>
        public bool AREditDeliveryMethod
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aREditDeliveryMethod;
                }
            }
            set
            {
                this._aREditDeliveryMethod = value;
            }
        }

        /// <summary>
        /// Example: for a new non-admin it reads true; after ARCreditControl = false it reads
        /// false; after IsAdmin = true it reads true again.
        /// </summary>
        public bool ARCreditControl
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCreditControl;
                }
            }
            set
            {
                this._aRCreditControl = value;
            }
        }

        /// <summary>
        /// Also starts true through its field initializer, so a caller must set it false to
        /// withhold it.
        /// </summary>
        public bool ARCategories
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCategories;
                }
            }
            set
            {
                this._aRCategories = value;
            }
        }

        /// <summary>
        /// Backed by _aRChangeDept, default false.
        /// </summary>
        public bool ARChangeDept
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRChangeDept;
                }
            }
            set
            {
                this._aRChangeDept = value;
            }
        }

        /// <summary>
        /// Reads the oddly spelled _aRFHQCreatePurchaseOrdert field; getter and setter both use it,
        /// so values round-trip correctly.
        /// </summary>
        public bool ARFHQCreatePurchaseOrder
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRFHQCreatePurchaseOrdert;
                }
            }
            set
            {
                this._aRFHQCreatePurchaseOrdert = value;
            }
        }

        /// <summary>
        /// Separate from InvCanChangeSellingPrice; each reads its own field.
        /// </summary>
        public bool ARPriceChangeAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRPriceChangeAllowed;
                }
            }
            set
            {
                this._aRPriceChangeAllowed = value;
            }
        }

        /// <summary>
        /// Backed by _aRSalesPersonChangeApproval.
        /// </summary>
        public bool ARSalesPersonChangeApproval
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesPersonChangeApproval;
                }
            }
            set
            {
                this._aRSalesPersonChangeApproval = value;
            }
        }

        /// <summary>
        /// Separate from WSAllowCreditNotesAndRequestItems.
        /// </summary>
        public bool ARAllowCreditNotesAndRequestItems
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRAllowCreditNotesAndRequestItems;
                }
            }
            set
            {
                this._aRAllowCreditNotesAndRequestItems = value;
            }
        }

        /// <summary>
        /// Backed by _aRDAAdjustmentApproval, default false.
        /// </summary>
        public bool ARDAAdjustmentApproval
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRDAAdjustmentApproval;
                }
            }
            set
            {
                this._aRDAAdjustmentApproval = value;
            }
        }

        /// <summary>
        /// Backed by _aRSoftBOMConfiguration.
        /// </summary>
        public bool ARSoftBOMConfiguration
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSoftBOMConfiguration;
                }
            }
            set
            {
                this._aRSoftBOMConfiguration = value;
            }
        }

        /// <summary>
        /// Separate from WSPrintPreview.
        /// </summary>
        public bool ARPrintPreview
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRPrintPreview;
                }
            }
            set
            {
                this._aRPrintPreview = value;
            }
        }

        /// <summary>
        /// Independent of ARSalesQuotes, so remove can be held without view.
        /// </summary>
        public bool ARSalesQuotesRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesQuotesRemove;
                }
            }
            set
            {
                this._aRSalesQuotesRemove = value;
            }
        }

        /// <summary>
        /// Independent of ARSalesOrders.
        /// </summary>
        public bool ARSalesOrdersRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesOrdersRemove;
                }
            }
            set
            {
                this._aRSalesOrdersRemove = value;
            }
        }

        /// <summary>
        /// Backed by _aRSalesLaybyRemove, a different field from the _aRLaybyRemove behind
        /// ARLaybyRemove, so the two can disagree.
        /// </summary>
        public bool ARSalesLaybyRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesLaybyRemove;
                }
            }
            set
            {
                this._aRSalesLaybyRemove = value;
            }
        }

        /// <summary>
        /// Separate from WSChangeCenter.
        /// </summary>
        public bool ARChangeCenter
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRChangeCenter;
                }
            }
            set
            {
                this._aRChangeCenter = value;
            }
        }

        /// <summary>
        /// Uses an ordinary private field, unlike most WS flags, which are stored in private
        /// auto-properties.
        /// </summary>
        public bool WSChangeCenter
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSChangeCenter;
                }
            }
            set
            {
                this._wSChangeCenter = value;
            }
        }

        /// <summary>
        /// Backed by _aRCreditBlockSI; independent of ARCreditBlockSO and ARCreditBlockLB.
        /// </summary>
        public bool ARCreditBlockSI
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCreditBlockSI;
                }
            }
            set
            {
                this._aRCreditBlockSI = value;
            }
        }

        /// <summary>
        /// Reads _aRCreditBlockSO only.
        /// </summary>
        public bool ARCreditBlockSO
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCreditBlockSO;
                }
            }
            set
            {
                this._aRCreditBlockSO = value;
            }
        }

        /// <summary>
        /// Independent of ARSalesCreditRequests.
        /// </summary>
        public bool ARSalesCreditRequestsRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesCreditRequestsRemove;
                }
            }
            set
            {
                this._aRSalesCreditRequestsRemove = value;
            }
        }

        /// <summary>
        /// Separate from ARChangeCustOnSQ and ARChangeCustOnLB.
        /// </summary>
        public bool ARChangeCustOnSO
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRChangeCustOnSO;
                }
            }
            set
            {
                this._aRChangeCustOnSO = value;
            }
        }

        /// <summary>
        /// Reads _aRChangeCustOnSQ only.
        /// </summary>
        public bool ARChangeCustOnSQ
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRChangeCustOnSQ;
                }
            }
            set
            {
                this._aRChangeCustOnSQ = value;
            }
        }

        /// <summary>
        /// Backed by _aRSalesQuotes, default false.
        /// </summary>
        public bool ARSalesQuotes
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesQuotes;
                }
            }
            set
            {
                this._aRSalesQuotes = value;
            }
        }

        /// <summary>
        /// Backed by _aRSalesInvoices.
        /// </summary>
        public bool ARSalesInvoices
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesInvoices;
                }
            }
            set
            {
                this._aRSalesInvoices = value;
            }
        }

        /// <summary>
        /// Separate from ARCNAdjAllowed and ARCNChangesAllowed.
        /// </summary>
        public bool ARCreditNotes
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCreditNotes;
                }
            }
            set
            {
                this._aRCreditNotes = value;
            }
        }

        /// <summary>
        /// Backed by _aRSalesOrders.
        /// </summary>
        public bool ARSalesOrders
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesOrders;
                }
            }
            set
            {
                this._aRSalesOrders = value;
            }
        }

        /// <summary>
        /// Backed by _aRSalesLayby and not linked to the layby remove flags.
        /// </summary>
        public bool ARSalesLayby
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesLayby;
                }
            }
            set
            {
                this._aRSalesLayby = value;
            }
        }

        /// <summary>
        /// Separate from ARReceiptsReversal.
        /// </summary>
        public bool ARReceipts
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRReceipts;
                }
            }
            set
            {
                this._aRReceipts = value;
            }
        }

        /// <summary>
        /// Separate from Journal and RecPayJournal; each has its own field.
        /// </summary>
        public bool GLJourEnt
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._gLJourEnt;
                }
            }
            set
            {
                this._gLJourEnt = value;
            }
        }

        /// <summary>
        /// Backed by _aRSalesCreditRequests.
        /// </summary>
        public bool ARSalesCreditRequests
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesCreditRequests;
                }
            }
            set
            {
                this._aRSalesCreditRequests = value;
            }
        }

        /// <summary>
        /// Separate from IsMobileCustomers.
        /// </summary>
        public bool ARCustomers
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCustomers;
                }
            }
            set
            {
                this._aRCustomers = value;
            }
        }

        /// <summary>
        /// Backed by _aPPurchaseInvoices, default false.
        /// </summary>
        public bool APPurchaseInvoices
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aPPurchaseInvoices;
                }
            }
            set
            {
                this._aPPurchaseInvoices = value;
            }
        }

        /// <summary>
        /// Separate from ApprovePurchaseOrders and POApprovalsSetup.
        /// </summary>
        public bool APPurchaseOrders
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aPPurchaseOrders;
                }
            }
            set
            {
                this._aPPurchaseOrders = value;
            }
        }

        /// <summary>
        /// Separate from IsMobileProcuPurchaseRequisitions.
        /// </summary>
        public bool APPurchaseRequisitions
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aPPurchaseRequisitions;
                }
            }
            set
            {
                this._aPPurchaseRequisitions = value;
            }
        }

        /// <summary>
        /// Does not require APPurchaseOrders; it reads only _approvePurchaseOrders.
        /// </summary>
        public bool ApprovePurchaseOrders
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._approvePurchaseOrders;
                }
            }
            set
            {
                this._approvePurchaseOrders = value;
            }
        }

        /// <summary>
        /// The property and field share this spelling; independent of IRApprovalsSetup.
        /// </summary>
        public bool ApproveInventoryRequistions
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._approveInventoryRequistions;
                }
            }
            set
            {
                this._approveInventoryRequistions = value;
            }
        }

        /// <summary>
        /// Backed by _aPPayments.
        /// </summary>
        public bool APPayments
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aPPayments;
                }
            }
            set
            {
                this._aPPayments = value;
            }
        }

        /// <summary>
        /// Backed by m_InvItems, with the same admin override as the other flags.
        /// </summary>
        public bool InvItems
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this.m_InvItems;
                }
            }
            set
            {
                this.m_InvItems = value;
            }
        }
        /// <summary>
        /// Backed by _invBrowser, independent of InvItems.
        /// </summary>
        public bool InvBrowser
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._invBrowser;
                }
            }
            set
            {
                this._invBrowser = value;
            }
        }

        /// <summary>
        /// Backed by _iBTBranchTransferOrder, default false.
        /// </summary>
        public bool IBTBranchTransferOrder
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._iBTBranchTransferOrder;
                }
            }
            set
            {
                this._iBTBranchTransferOrder = value;
            }
        }

        /// <summary>
        /// Independent of IBTBranchTransferOrder.
        /// </summary>
        public bool IBTBranchTransfer
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._iBTBranchTransfer;
                }
            }
            set
            {
                this._iBTBranchTransfer = value;
            }
        }

        /// <summary>
        /// Reads _iBTBranchTransferReceipt only.
        /// </summary>
        public bool IBTBranchTransferReceipt
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._iBTBranchTransferReceipt;
                }
            }
            set
            {
                this._iBTBranchTransferReceipt = value;
            }
        }

        /// <summary>
        /// Backed by _iBTGoodsInTransitReport and not tied to HasAnyInventoryReports.
        /// </summary>
        public bool IBTGoodsInTransitReport
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._iBTGoodsInTransitReport;
                }
            }
            set
            {
                this._iBTGoodsInTransitReport = value;
            }
        }

        /// <summary>
        /// Backed by _overBudgetReq.
        /// </summary>
        public bool OverBudgetReq
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._overBudgetReq;
                }
            }
            set
            {
                this._overBudgetReq = value;
            }
        }

        /// <summary>
        /// Independent of OverBudgetReq; each is stored on its own.
        /// </summary>
        public bool NonBudgetReq
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._nonBudgetReq;
                }
            }
            set
            {
                this._nonBudgetReq = value;
            }
        }

        /// <summary>
        /// Backed by _materialProfile, default false.
        /// </summary>
        public bool MaterialProfile
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._materialProfile;
                }
            }
            set
            {
                this._materialProfile = value;
            }
        }

        /// <summary>
        /// Separate from HasAnyFixedAssets.
        /// </summary>
        public bool FAAssets
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._fAAssets;
                }
            }
            set
            {
                this._fAAssets = value;
            }
        }

        /// <summary>
        /// No IsAdmin override applies to strings: an admin gets the stored department, or
        /// string.Empty if none is stored.
        /// </summary>
        public string ARDefaultDepartment
        {
            get
            {
                if (this._aRDefaultDepartment == null)
                {
                    return string.Empty;
                }
                return this._aRDefaultDepartment;
            }
            set
            {
                this._aRDefaultDepartment = value;
            }
        }

        /// <summary>
        /// Null becomes string.Empty, so a caller cannot tell "no default set" from "set to empty".
        /// </summary>
        public string ARDefaultSalesPerson
        {
            get
            {
                if (this._aRDefaultSalesPerson == null)
                {
                    return string.Empty;
                }
                return this._aRDefaultSalesPerson;
            }
            set
            {
                this._aRDefaultSalesPerson = value;
            }
        }

        /// <summary>
        /// Example: never assigned reads ""; assigned null reads ""; assigned "X" reads "X".
        /// </summary>
        public string InvNumber
        {
            get
            {
                if (this._invNumber == null)
                {
                    return string.Empty;
                }
                return this._invNumber;
            }
            set
            {
                this._invNumber = value;
            }
        }

        /// <summary>
        /// Same null-to-empty rule as InvNumber; backed by _cNNumber.
        /// </summary>
        public string CNNumber
        {
            get
            {
                if (this._cNNumber == null)
                {
                    return string.Empty;
                }
                return this._cNNumber;
            }
            set
            {
                this._cNNumber = value;
            }
        }

        /// <summary>
        /// Backed by _cRNumber; null reads as string.Empty.
        /// </summary>
        public string CRNumber
        {
            get
            {
                if (this._cRNumber == null)
                {
                    return string.Empty;
                }
                return this._cRNumber;
            }
            set
            {
                this._cRNumber = value;
            }
        }

        /// <summary>
        /// Backed by _dANumber; null reads as string.Empty.
        /// </summary>
        public string DANumber
        {
            get
            {
                if (this._dANumber == null)
                {
                    return string.Empty;
                }
                return this._dANumber;
            }
            set
            {
                this._dANumber = value;
            }
        }

        /// <summary>
        /// Separate from QuSysNumber and WSQuoteNumber.
        /// </summary>
        public string QuoteNumber
        {
            get
            {
                if (this._quoteNumber == null)
                {
                    return string.Empty;
                }
                return this._quoteNumber;
            }
            set
            {
                this._quoteNumber = value;
            }
        }

        /// <summary>
        /// Backed by _pyNumber; null reads as string.Empty.
        /// </summary>
        public string PYNumber
        {
            get
            {
                if (this._pyNumber == null)
                {
                    return string.Empty;
                }
                return this._pyNumber;
            }
            set
            {
                this._pyNumber = value;
            }
        }

        /// <summary>
        /// Backed by _aPVendors and not linked to HasAnyAP.
        /// </summary>
        public bool APVendors
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aPVendors;
                }
            }
            set
            {
                this._aPVendors = value;
            }
        }

        /// <summary>
        /// The backing field uses a capitalised prefix, _POApprovalsSetup, unlike most of its
        /// neighbours.
        /// </summary>
        public bool POApprovalsSetup
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._POApprovalsSetup;
                }
            }
            set
            {
                this._POApprovalsSetup = value;
            }
        }

        /// <summary>
        /// Backed by _iRApprovalsSetup.
        /// </summary>
        public bool IRApprovalsSetup
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._iRApprovalsSetup;
                }
            }
            set
            {
                this._iRApprovalsSetup = value;
            }
        }
        /// <summary>
        /// Backed by _aRBrowser, default false.
        /// </summary>
        public bool ARBrowser
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRBrowser;
                }
            }
            set
            {
                this._aRBrowser = value;
            }
        }

        /// <summary>
        /// Backed by _aRDeliveryAdviceRemove.
        /// </summary>
        public bool ARDeliveryAdviceRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRDeliveryAdviceRemove;
                }
            }
            set
            {
                this._aRDeliveryAdviceRemove = value;
            }
        }

        /// <summary>
        /// Backed by _aRInvoiceAdjAllowed.
        /// </summary>
        public bool ARInvoiceAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRInvoiceAdjAllowed;
                }
            }
            set
            {
                this._aRInvoiceAdjAllowed = value;
            }
        }

        /// <summary>
        /// Does not require ARReceipts; it reads its own field.
        /// </summary>
        public bool ARReceiptsReversal
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRReceiptsReversal;
                }
            }
            set
            {
                this._aRReceiptsReversal = value;
            }
        }

        /// <summary>
        /// Separate from ARCNChangesAllowed.
        /// </summary>
        public bool ARCNAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCNAdjAllowed;
                }
            }
            set
            {
                this._aRCNAdjAllowed = value;
            }
        }

        /// <summary>
        /// Reads _aRCNChangesAllowed only.
        /// </summary>
        public bool ARCNChangesAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCNChangesAllowed;
                }
            }
            set
            {
                this._aRCNChangesAllowed = value;
            }
        }

        /// <summary>
        /// Backed by _aRSOAdjAllowed.
        /// </summary>
        public bool ARSOAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSOAdjAllowed;
                }
            }
            set
            {
                this._aRSOAdjAllowed = value;
            }
        }

        /// <summary>
        /// Backed by _aRCRAdjAllowed.
        /// </summary>
        public bool ARCRAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRCRAdjAllowed;
                }
            }
            set
            {
                this._aRCRAdjAllowed = value;
            }
        }

        /// <summary>
        /// Backed by _aRSQAdjAllowed.
        /// </summary>
        public bool ARSQAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSQAdjAllowed;
                }
            }
            set
            {
                this._aRSQAdjAllowed = value;
            }
        }

        /// <summary>
        /// Backed by _invCanChangeSellingPrice, default false.
        /// </summary>
        public bool InvCanChangeSellingPrice
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._invCanChangeSellingPrice;
                }
            }
            set
            {
                this._invCanChangeSellingPrice = value;
            }
        }

        /// <summary>
        /// The admin override returns true here as it does for the granting flags, so for an admin
        /// this reads true whatever is stored.
        /// </summary>
        public bool ARBlockDescriptions
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRBlockDescriptions;
                }
            }
            set
            {
                this._aRBlockDescriptions = value;
            }
        }

        /// <summary>
        /// Same override rule as ARBlockDescriptions: true for any admin.
        /// </summary>
        public bool ARBlockUnits
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRBlockUnits;
                }
            }
            set
            {
                this._aRBlockUnits = value;
            }
        }

        /// <summary>
        /// Reads _aRBlockDiscounts for a non-admin and true for an admin.
        /// </summary>
        public bool ARBlockDiscounts
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRBlockDiscounts;
                }
            }
            set
            {
                this._aRBlockDiscounts = value;
            }
        }

        /// <summary>
        /// Reads _aRBlockTax for a non-admin and true for an admin.
        /// </summary>
        public bool ARBlockTax
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRBlockTax;
                }
            }
            set
            {
                this._aRBlockTax = value;
            }
        }

        /// <summary>
        /// Backed by _invShowItemCost.
        /// </summary>
        public bool InvShowItemCost
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._invShowItemCost;
                }
            }
            set
            {
                this._invShowItemCost = value;
            }
        }

        /// <summary>
        /// Separate from ARFHQAdjAllowed and ARFHQCreatePurchaseOrder.
        /// </summary>
        public bool ARFHQCanApprove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRFHQCanApprove;
                }
            }
            set
            {
                this._aRFHQCanApprove = value;
            }
        }

        /// <summary>
        /// Backed by _aRSalesQuSystemRemove.
        /// </summary>
        public bool ARSalesQuSystemRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRSalesQuSystemRemove;
                }
            }
            set
            {
                this._aRSalesQuSystemRemove = value;
            }
        }

        /// <summary>
        /// Backed by _aRFHQAdjAllowed.
        /// </summary>
        public bool ARFHQAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRFHQAdjAllowed;
                }
            }
            set
            {
                this._aRFHQAdjAllowed = value;
            }
        }

        /// <summary>
        /// Backed by _gLLRTranEntryType, default false.
        /// </summary>
        public bool GLLRTranEntryType
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._gLLRTranEntryType;
                }
            }
            set
            {
                this._gLLRTranEntryType = value;
            }
        }

        /// <summary>
        /// Backed by _quSysNumber; null reads as string.Empty.
        /// </summary>
        public string QuSysNumber
        {
            get
            {
                if (this._quSysNumber == null)
                {
                    return string.Empty;
                }
                return this._quSysNumber;
            }
            set
            {
                this._quSysNumber = value;
            }
        }

        /// <summary>
        /// Backed by _vendName; null reads as string.Empty.
        /// </summary>
        public string VendName
        {
            get
            {
                if (this._vendName == null)
                {
                    return string.Empty;
                }
                return this._vendName;
            }
            set
            {
                this._vendName = value;
            }
        }

        /// <summary>
        /// Backed by _aRMatrixTypeEdit.
        /// </summary>
        public bool ARMatrixTypeEdit
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRMatrixTypeEdit;
                }
            }
            set
            {
                this._aRMatrixTypeEdit = value;
            }
        }

        /// <summary>
        /// Independent of ARMatrixTypeEdit.
        /// </summary>
        public bool ARMatrixTypeRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aRMatrixTypeRemove;
                }
            }
            set
            {
                this._aRMatrixTypeRemove = value;
            }
        }

        /// <summary>
        /// Not tied to IsMobileUser; it reads only _mobileUserLoginHistory.
        /// </summary>
        public bool MobileUserLoginHistory
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._mobileUserLoginHistory;
                }
            }
            set
            {
                this._mobileUserLoginHistory = value;
            }
        }

        /// <summary>
        /// Separate from POSRePrintLastInvoice; the backing field has a capitalised prefix.
        /// </summary>
        public bool POSReprintInvoiceFromHistory
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._POSReprintInvoiceFromHistory;
                }
            }
            set
            {
                this._POSReprintInvoiceFromHistory = value;
            }
        }

        /// <summary>
        /// Backed by _isEditComponentCost.
        /// </summary>
        public bool IsEditComponentCost
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._isEditComponentCost;
                }
            }
            set
            {
                this._isEditComponentCost = value;
            }
        }

        /// <summary>
        /// Private auto-property used as backing store; it behaves like a field and defaults to
        /// false.
        /// </summary>
        private bool _wsWorkshop { get; set; }
        /// <summary>
        /// Reads through the private auto-property _wsWorkshop, which adds no checks, so behaviour
        /// matches the field-backed flags.
        /// </summary>
        public bool WSWorkshop
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsWorkshop;
                }
            }
            set
            {
                this._wsWorkshop = value;
            }
        }

        private bool _wsBrowser { get; set; }
        /// <summary>
        /// Backed by _wsBrowser and unrelated to ARBrowser or InvBrowser.
        /// </summary>
        public bool WSBrowser
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsBrowser;
                }
            }
            set
            {
                this._wsBrowser = value;
            }
        }

        private bool _wsInvoice { get; set; }
        /// <summary>
        /// Separate from ARSalesInvoices.
        /// </summary>
        public bool WSInvoice
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsInvoice;
                }
            }
            set
            {
                this._wsInvoice = value;
            }
        }

        private bool _wsInvoiceAdjAllowed { get; set; }
        /// <summary>
        /// Independent of WSInvoice.
        /// </summary>
        public bool WSInvoiceAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsInvoiceAdjAllowed;
                }
            }
            set
            {
                this._wsInvoiceAdjAllowed = value;
            }
        }

        private bool _wsPrintPreview { get; set; }
        /// <summary>
        /// Separate from ARPrintPreview.
        /// </summary>
        public bool WSPrintPreview
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsPrintPreview;
                }
            }
            set
            {
                this._wsPrintPreview = value;
            }
        }

        private bool _wsProcessJob { get; set; }
        /// <summary>
        /// Separate from IsMobileWSProcessJob.
        /// </summary>
        public bool WSProcessJob
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsProcessJob;
                }
            }
            set
            {
                this._wsProcessJob = value;
            }
        }

        private bool _wsProcessJobRemove { get; set; }
        /// <summary>
        /// Independent of WSProcessJob, so remove can be held without the base flag.
        /// </summary>
        public bool WSProcessJobRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsProcessJobRemove;
                }
            }
            set
            {
                this._wsProcessJobRemove = value;
            }
        }

        private bool _wsProcessJobAdjAllowed { get; set; }
        /// <summary>
        /// Reads _wsProcessJobAdjAllowed only.
        /// </summary>
        public bool WSProcessJobAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsProcessJobAdjAllowed;
                }
            }
            set
            {
                this._wsProcessJobAdjAllowed = value;
            }
        }

        private bool _wsQuote { get; set; }
        /// <summary>
        /// Separate from IsMobileWSCreateQuotation.
        /// </summary>
        public bool WSQuote
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsQuote;
                }
            }
            set
            {
                this._wsQuote = value;
            }
        }

        private bool _wsQuoteRemove { get; set; }
        /// <summary>
        /// Independent of WSQuote.
        /// </summary>
        public bool WSQuoteRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsQuoteRemove;
                }
            }
            set
            {
                this._wsQuoteRemove = value;
            }
        }

        private bool _wsQuoteAdjAllowed { get; set; }
        /// <summary>
        /// Reads _wsQuoteAdjAllowed only.
        /// </summary>
        public bool WSQuoteAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsQuoteAdjAllowed;
                }
            }
            set
            {
                this._wsQuoteAdjAllowed = value;
            }
        }

        private bool _wsCreditNote { get; set; }
        /// <summary>
        /// Separate from ARCreditNotes.
        /// </summary>
        public bool WSCreditNote
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsCreditNote;
                }
            }
            set
            {
                this._wsCreditNote = value;
            }
        }

        private bool _wsCNChangesAllowed { get; set; }
        /// <summary>
        /// Separate from WSCNAdjAllowed.
        /// </summary>
        public bool WSCNChangesAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsCNChangesAllowed;
                }
            }
            set
            {
                this._wsCNChangesAllowed = value;
            }
        }

        private bool _wsCNAdjAllowed { get; set; }
        /// <summary>
        /// Reads _wsCNAdjAllowed only.
        /// </summary>
        public bool WSCNAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsCNAdjAllowed;
                }
            }
            set
            {
                this._wsCNAdjAllowed = value;
            }
        }

        private bool _wsCreditRequest { get; set; }
        /// <summary>
        /// Separate from ARSalesCreditRequests.
        /// </summary>
        public bool WSCreditRequest
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsCreditRequest;
                }
            }
            set
            {
                this._wsCreditRequest = value;
            }
        }

        private bool _wsCreditRequestsRemove { get; set; }
        /// <summary>
        /// Independent of WSCreditRequest.
        /// </summary>
        public bool WSCreditRequestsRemove
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsCreditRequestsRemove;
                }
            }
            set
            {
                this._wsCreditRequestsRemove = value;
            }
        }

        private bool _wsCRAdjAllowed { get; set; }
        /// <summary>
        /// Backed by _wsCRAdjAllowed.
        /// </summary>
        public bool WSCRAdjAllowed
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsCRAdjAllowed;
                }
            }
            set
            {
                this._wsCRAdjAllowed = value;
            }
        }

        private bool _wsAllowCreditNotesAndRequestItems { get; set; }
        /// <summary>
        /// Separate from ARAllowCreditNotesAndRequestItems.
        /// </summary>
        public bool WSAllowCreditNotesAndRequestItems
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsAllowCreditNotesAndRequestItems;
                }
            }
            set
            {
                this._wsAllowCreditNotesAndRequestItems = value;
            }
        }

        private bool _wsReceipts { get; set; }
        /// <summary>
        /// Separate from ARReceipts.
        /// </summary>
        public bool WSReceipts
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsReceipts;
                }
            }
            set
            {
                this._wsReceipts = value;
            }
        }

        private bool _wsReceiptsReversal { get; set; }
        /// <summary>
        /// Independent of WSReceipts.
        /// </summary>
        public bool WSReceiptsReversal
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsReceiptsReversal;
                }
            }
            set
            {
                this._wsReceiptsReversal = value;
            }
        }

        private bool _wsServiceableItem { get; set; }
        /// <summary>
        /// Separate from IsMobileWSServiceableItem.
        /// </summary>
        public bool WSServiceableItem
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsServiceableItem;
                }
            }
            set
            {
                this._wsServiceableItem = value;
            }
        }

        private bool _wsServiceableItemType { get; set; }
        /// <summary>
        /// Independent of WSServiceableItem.
        /// </summary>
        public bool WSServiceableItemType
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsServiceableItemType;
                }
            }
            set
            {
                this._wsServiceableItemType = value;
            }
        }

        /// <summary>
        /// Backing store for WSJobTemplate; its name differs from the property name, so a search
        /// for one will not find the other.
        /// </summary>
        private bool _wsobTemplate { get; set; }
        /// <summary>
        /// Backed by _wsobTemplate and separate from WSJobTemplateList.
        /// </summary>
        public bool WSJobTemplate
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsobTemplate;
                }
            }
            set
            {
                this._wsobTemplate = value;
            }
        }

        private bool _wsSetupTechnician { get; set; }
        /// <summary>
        /// Backed by _wsSetupTechnician.
        /// </summary>
        public bool WSSetupTechnician
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsSetupTechnician;
                }
            }
            set
            {
                this._wsSetupTechnician = value;
            }
        }

        private bool _wsSchedule { get; set; }
        /// <summary>
        /// Separate from IsMobileWSSchedule.
        /// </summary>
        public bool WSSchedule
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsSchedule;
                }
            }
            set
            {
                this._wsSchedule = value;
            }
        }

        private bool _wsInventoryIssue { get; set; }
        /// <summary>
        /// Separate from IsMobileWSInventoryIssue and IsMobileInventoryIssue.
        /// </summary>
        public bool WSInventoryIssue
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsInventoryIssue;
                }
            }
            set
            {
                this._wsInventoryIssue = value;
            }
        }

        private bool _workshop0 { get; set; }
        /// <summary>
        /// Public name starts with a lowercase letter, unlike every other property; it follows the
        /// same admin rule.
        /// </summary>
        public bool workshop0
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._workshop0;
                }
            }
            set
            {
                this._workshop0 = value;
            }
        }

        private bool _wSTran { get; set; }
        /// <summary>
        /// Backed by _wSTran, default false.
        /// </summary>
        public bool WSTran
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSTran;
                }
            }
            set
            {
                this._wSTran = value;
            }
        }

        private bool _wSWorkInProgress { get; set; }
        /// <summary>
        /// Separate from WSWIPNumber; one is a flag, the other a number string.
        /// </summary>
        public bool WSWorkInProgress
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSWorkInProgress;
                }
            }
            set
            {
                this._wSWorkInProgress = value;
            }
        }

        private bool _wSJobProfitability { get; set; }
        /// <summary>
        /// Backed by _wSJobProfitability.
        /// </summary>
        public bool WSJobProfitability
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSJobProfitability;
                }
            }
            set
            {
                this._wSJobProfitability = value;
            }
        }

        private bool _wSServiceHistory { get; set; }
        /// <summary>
        /// Backed by _wSServiceHistory.
        /// </summary>
        public bool WSServiceHistory
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSServiceHistory;
                }
            }
            set
            {
                this._wSServiceHistory = value;
            }
        }

        private bool _wSResourceUsage { get; set; }
        /// <summary>
        /// Backed by _wSResourceUsage.
        /// </summary>
        public bool WSResourceUsage
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSResourceUsage;
                }
            }
            set
            {
                this._wSResourceUsage = value;
            }
        }

        private bool _wSJobCostVariance { get; set; }
        /// <summary>
        /// Backed by _wSJobCostVariance.
        /// </summary>
        public bool WSJobCostVariance
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSJobCostVariance;
                }
            }
            set
            {
                this._wSJobCostVariance = value;
            }
        }

        private bool _wSLists { get; set; }
        /// <summary>
        /// Backed by _wSLists.
        /// </summary>
        public bool WSLists
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSLists;
                }
            }
            set
            {
                this._wSLists = value;
            }
        }

        private bool _wSJobTemplateList { get; set; }
        /// <summary>
        /// Separate from WSJobTemplate.
        /// </summary>
        public bool WSJobTemplateList
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wSJobTemplateList;
                }
            }
            set
            {
                this._wSJobTemplateList = value;
            }
        }

        private bool _wsProcDocuments { get; set; }
        /// <summary>
        /// Backed by _wsProcDocuments.
        /// </summary>
        public bool WSProcDocuments
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsProcDocuments;
                }
            }
            set
            {
                this._wsProcDocuments = value;
            }
        }

        private bool _wsViewMarginPercentage { get; set; }
        /// <summary>
        /// Separate from ARViewMarginPercentage.
        /// </summary>
        public bool WSViewMarginPercentage
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsViewMarginPercentage;
                }
            }
            set
            {
                this._wsViewMarginPercentage = value;
            }
        }

        private bool _wsCreditBlockIJB { get; set; }
        /// <summary>
        /// Independent of WSCreditBlockPJB and of the AR credit-block flags.
        /// </summary>
        public bool WSCreditBlockIJB
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsCreditBlockIJB;
                }
            }
            set
            {
                this._wsCreditBlockIJB = value;
            }
        }

        private bool _wsCreditBlockPJB { get; set; }
        /// <summary>
        /// Reads _wsCreditBlockPJB only.
        /// </summary>
        public bool WSCreditBlockPJB
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wsCreditBlockPJB;
                }
            }
            set
            {
                this._wsCreditBlockPJB = value;
            }
        }

        /// <summary>
        /// Backed by _wSQuoteNumber; null reads as string.Empty, and IsAdmin has no effect.
        /// </summary>
        public string WSQuoteNumber
        {
            get
            {
                if (this._wSQuoteNumber == null)
                {
                    return string.Empty;
                }
                return this._wSQuoteNumber;
            }
            set
            {
                this._wSQuoteNumber = value;
            }
        }

        /// <summary>
        /// Backed by _wSPJBNumber; null reads as string.Empty.
        /// </summary>
        public string WSPJBNumber
        {
            get
            {
                if (this._wSPJBNumber == null)
                {
                    return string.Empty;
                }
                return this._wSPJBNumber;
            }
            set
            {
                this._wSPJBNumber = value;
            }
        }

        /// <summary>
        /// Backed by _wSIJBNumber; null reads as string.Empty.
        /// </summary>
        public string WSIJBNumber
        {
            get
            {
                if (this._wSIJBNumber == null)
                {
                    return string.Empty;
                }
                return this._wSIJBNumber;
            }
            set
            {
                this._wSIJBNumber = value;
            }
        }

        /// <summary>
        /// Backed by _wSWIPNumber; null reads as string.Empty.
        /// </summary>
        public string WSWIPNumber
        {
            get
            {
                if (this._wSWIPNumber == null)
                {
                    return string.Empty;
                }
                return this._wSWIPNumber;
            }
            set
            {
                this._wSWIPNumber = value;
            }
        }

        /// <summary>
        /// Backed by _pOSAuthPayByAccount, default false.
        /// </summary>
        public bool POSAuthPayByAccount
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSAuthPayByAccount;
                }
            }
            set
            {
                this._pOSAuthPayByAccount = value;
            }
        }

        /// <summary>
        /// Separate from POSAuthoriseReturn.
        /// </summary>
        public bool POSAuthoriseRefunds
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSAuthoriseRefunds;
                }
            }
            set
            {
                this._pOSAuthoriseRefunds = value;
            }
        }

        /// <summary>
        /// Reads _pOSAuthoriseReturn only.
        /// </summary>
        public bool POSAuthoriseReturn
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSAuthoriseReturn;
                }
            }
            set
            {
                this._pOSAuthoriseReturn = value;
            }
        }

        /// <summary>
        /// Backed by _pOsOpenCashDrawers, whose lowercase s differs from the property name.
        /// </summary>
        public bool POSOpenCashDrawers
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOsOpenCashDrawers;
                }
            }
            set
            {
                this._pOsOpenCashDrawers = value;
            }
        }

        /// <summary>
        /// Backed by _pOSAuthPayouts.
        /// </summary>
        public bool POSAuthPayouts
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSAuthPayouts;
                }
            }
            set
            {
                this._pOSAuthPayouts = value;
            }
        }

        /// <summary>
        /// Separate from HasAnyDashboards and the Dash flags.
        /// </summary>
        public bool POSDashboard
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSDashboard;
                }
            }
            set
            {
                this._pOSDashboard = value;
            }
        }

        /// <summary>
        /// Backed by _pOSProfile.
        /// </summary>
        public bool POSProfile
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSProfile;
                }
            }
            set
            {
                this._pOSProfile = value;
            }
        }

        /// <summary>
        /// Separate from POSTerminalSetupList.
        /// </summary>
        public bool POSTerminalSetup
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSTerminalSetup;
                }
            }
            set
            {
                this._pOSTerminalSetup = value;
            }
        }

        /// <summary>
        /// Reads _pOSTerminalSetupList only.
        /// </summary>
        public bool POSTerminalSetupList
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSTerminalSetupList;
                }
            }
            set
            {
                this._pOSTerminalSetupList = value;
            }
        }

        /// <summary>
        /// Separate from POSDrawerGroups and POSOpenCashDrawers.
        /// </summary>
        public bool POSDrawers
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSDrawers;
                }
            }
            set
            {
                this._pOSDrawers = value;
            }
        }

        /// <summary>
        /// Backed by _pOSDrop.
        /// </summary>
        public bool POSDrop
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSDrop;
                }
            }
            set
            {
                this._pOSDrop = value;
            }
        }

        /// <summary>
        /// Backed by _pOSEditDiscount.
        /// </summary>
        public bool POSEditDiscount
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSEditDiscount;
                }
            }
            set
            {
                this._pOSEditDiscount = value;
            }
        }

        /// <summary>
        /// Separate from POSConvertOrder.
        /// </summary>
        public bool POSOrder
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSOrder;
                }
            }
            set
            {
                this._pOSOrder = value;
            }
        }

        /// <summary>
        /// Separate from POSConvertQuote.
        /// </summary>
        public bool POSQuote
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSQuote;
                }
            }
            set
            {
                this._pOSQuote = value;
            }
        }
        /// <summary>
        /// Does not require POSOrder; it reads its own field.
        /// </summary>
        public bool POSConvertOrder
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSConvertOrder;
                }
            }
            set
            {
                this._pOSConvertOrder = value;
            }
        }
        /// <summary>
        /// Does not require POSQuote; it reads its own field.
        /// </summary>
        public bool POSConvertQuote
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._pOSConvertQuote;
                }
            }
            set
            {
                this._pOSConvertQuote = value;
            }
        }

        /// <summary>
        /// Separate from POSReprintInvoiceFromHistory.
        /// </summary>
        public bool POSRePrintLastInvoice
        {
            get
            {

                if (this.IsAdmin == true)
                {

                    return true;

                }
                else
                {

                    return this._pOSRePrintLastInvoice;

                }
            }
            set
            {
                this._pOSRePrintLastInvoice = value;
            }
        }

        /// <summary>
        /// Backed by _posEFDRegisterSetup.
        /// </summary>
        public bool POSEFDRegisterSetup
        {
            get
            {

                if (this.IsAdmin == true)
                {

                    return true;

                }
                else
                {

                    return this._posEFDRegisterSetup;

                }
            }
            set
            {
                this._posEFDRegisterSetup = value;
            }
        }

        /// <summary>
        /// Backed by _esdSetupRegistration.
        /// </summary>
        public bool ESDSetupRegistration
        {
            get
            {

                if (this.IsAdmin == true)
                {

                    return true;

                }
                else
                {

                    return this._esdSetupRegistration;

                }
            }
            set
            {
                this._esdSetupRegistration = value;
            }
        }

        /// <summary>
        /// Separate from POSReversePreviousReceipts.
        /// </summary>
        public bool POSOpenPreviousReceipts
        {
            get
            {

                if (this.IsAdmin == true)
                {

                    return true;

                }
                else
                {

                    return this._pOSOpenPreviousReceipts;

                }
            }
            set
            {
                this._pOSOpenPreviousReceipts = value;
            }
        }

        /// <summary>
        /// Independent of POSOpenPreviousReceipts.
        /// </summary>
        public bool POSReversePreviousReceipts
        {
            get
            {

                if (this.IsAdmin == true)
                {

                    return true;

                }
                else
                {

                    return this._pOSReversePreviousReceipts;

                }
            }
            set
            {
                this._pOSReversePreviousReceipts = value;
            }
        }

        /// <summary>
        /// Despite the Is prefix this is a permission flag with the admin override, backed by
        /// _isDispensingCashOnCashGuard.
        /// </summary>
        public bool IsDispensingCashOnCashGuard
        {
            get
            {

                if (this.IsAdmin == true)
                {

                    return true;

                }
                else
                {

                    return this._isDispensingCashOnCashGuard;

                }
            }
            set
            {
                this._isDispensingCashOnCashGuard = value;
            }
        }

        /// <summary>
        /// Not tied to HasAnyManufacturingReports.
        /// </summary>
        public bool MFBOMItemCostsOnReport
        {
            get
            {

                if (this.IsAdmin == true)
                {

                    return true;

                }
                else
                {

                    return this._mFBOMItemCostsOnReport;

                }
            }
            set
            {
                this._mFBOMItemCostsOnReport = value;
            }
        }

        /// <summary>
        /// Separate from POSDrawers.
        /// </summary>
        public bool POSDrawerGroups
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {

                    return this._pOSDrawerGroups;

                }
            }
            set
            {
                this._pOSDrawerGroups = value;
            }
        }

        /// <summary>
        /// Separate from ARChangeCustOnSO and ARChangeCustOnSQ.
        /// </summary>
        public bool ARChangeCustOnLB
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {

                    return this._aRChangeCustOnLB;

                }
            }
            set
            {
                this._aRChangeCustOnLB = value;
            }
        }

        /// <summary>
        /// Backed by _aRLaybyRemove, not the field behind ARSalesLaybyRemove.
        /// </summary>
        public bool ARLaybyRemove
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {

                    return this._aRLaybyRemove;

                }
            }
            set
            {
                this._aRLaybyRemove = value;
            }
        }

        /// <summary>
        /// Backed by _aRLBAdjAllowed.
        /// </summary>
        public bool ARLBAdjAllowed
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {

                    return this._aRLBAdjAllowed;

                }
            }
            set
            {
                this._aRLBAdjAllowed = value;
            }
        }

        /// <summary>
        /// Independent of ARCreditBlockSI and ARCreditBlockSO.
        /// </summary>
        public bool ARCreditBlockLB
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {

                    return this._aRCreditBlockLB;

                }
            }
            set
            {
                this._aRCreditBlockLB = value;
            }
        }

        /// <summary>
        /// Backed by _mFReverseJobs.
        /// </summary>
        public bool MFReverseJobs
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {

                    return this._mFReverseJobs;

                }
            }
            set
            {
                this._mFReverseJobs = value;
            }
        }

        /// <summary>
        /// Does not require MFReverseJobs; it reads its own field.
        /// </summary>
        public bool MFReverseJobEditQty
        {
            get
            {

                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {

                    return this._mFReverseJobEditQty;

                }
            }
            set
            {
                this._mFReverseJobEditQty = value;
            }
        }

        /// <summary>
        /// Separate from HasAnyWarehouseReports.
        /// </summary>
        public bool WRShipmentReport
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._wRShipmentReport;

                }
            }
            set
            {
                this._wRShipmentReport = value;
            }
        }

        /// <summary>
        /// Backed by _iRFinInvPurchaseTargets.
        /// </summary>
        public bool IRFinInvPurchaseTargets
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._iRFinInvPurchaseTargets;

                }
            }
            set
            {
                this._iRFinInvPurchaseTargets = value;
            }
        }

        /// <summary>
        /// Backed by _aPPRBudOnPRApproval.
        /// </summary>
        public bool APPRBudOnPRApproval
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aPPRBudOnPRApproval;

                }
            }
            set
            {
                this._aPPRBudOnPRApproval = value;
            }
        }

        /// <summary>
        /// Backed by _aPBudgetAnalysis.
        /// </summary>
        public bool APBudgetAnalysis
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._aPBudgetAnalysis;

                }
            }
            set
            {
                this._aPBudgetAnalysis = value;
            }
        }

        /// <summary>
        /// Separate from ARCustomers.
        /// </summary>
        public bool POSCreateCustomer
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._posCreateCustomer;

                }
            }
            set
            {
                this._posCreateCustomer = value;
            }
        }

        /// <summary>
        /// Backed by _mFBOMBlockDesc; like the AR block flags, it reads true for any admin.
        /// </summary>
        public bool MFBOMBlockDesc
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._mFBOMBlockDesc;

                }
            }
            set
            {
                this._mFBOMBlockDesc = value;
            }
        }

        /// <summary>
        /// Separate from CRMDashboard and HasAnyDashboards.
        /// </summary>
        public bool DashCRM
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._dashCRM;

                }
            }
            set
            {
                this._dashCRM = value;
            }
        }

        /// <summary>
        /// Separate from CRMAllActivities and IsMobileCRMActivities.
        /// </summary>
        public bool CRMMyActivities
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMMyActivities;

                }
            }
            set
            {
                this._cRMMyActivities = value;
            }
        }

        /// <summary>
        /// Separate from CRMAllActions.
        /// </summary>
        public bool CRMMyActions
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMMyActions;

                }
            }
            set
            {
                this._cRMMyActions = value;
            }
        }

        /// <summary>
        /// Backed by _cRMUnassignedActivities.
        /// </summary>
        public bool CRMUnassignedActivities
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMUnassignedActivities;

                }
            }
            set
            {
                this._cRMUnassignedActivities = value;
            }
        }

        /// <summary>
        /// Backed by _cRMNotifications.
        /// </summary>
        public bool CRMNotifications
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMNotifications;

                }
            }
            set
            {
                this._cRMNotifications = value;
            }
        }

        /// <summary>
        /// Independent of CRMMyActivities, so all-activities access can be held without
        /// my-activities access.
        /// </summary>
        public bool CRMAllActivities
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMAllActivities;

                }
            }
            set
            {
                this._cRMAllActivities = value;
            }
        }

        /// <summary>
        /// Independent of CRMMyActions.
        /// </summary>
        public bool CRMAllActions
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMAllActions;

                }
            }
            set
            {
                this._cRMAllActions = value;
            }
        }

        /// <summary>
        /// Separate from DashCRM.
        /// </summary>
        public bool CRMDashboard
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMDashboard;

                }
            }
            set
            {
                this._cRMDashboard = value;
            }
        }

        /// <summary>
        /// Not tied to HasAnyCRMReport.
        /// </summary>
        public bool CRMReports
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMReports;

                }
            }
            set
            {
                this._cRMReports = value;
            }
        }

        /// <summary>
        /// Backed by _cRMTaskListing.
        /// </summary>
        public bool CRMTaskListing
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMTaskListing;

                }
            }
            set
            {
                this._cRMTaskListing = value;
            }
        }

        /// <summary>
        /// Backed by _cRMOverdueTask.
        /// </summary>
        public bool CRMOverdueTask
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMOverdueTask;

                }
            }
            set
            {
                this._cRMOverdueTask = value;
            }
        }

        /// <summary>
        /// Backed by _cRMStatusGroups.
        /// </summary>
        public bool CRMStatusGroups
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMStatusGroups;

                }
            }
            set
            {
                this._cRMStatusGroups = value;
            }
        }

        /// <summary>
        /// Backed by _cRMProductivity.
        /// </summary>
        public bool CRMProductivity
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cRMProductivity;

                }
            }
            set
            {
                this._cRMProductivity = value;
            }
        }

        /// <summary>
        /// A stored flag, not computed from CRMReports or the other CRM flags.
        /// </summary>
        public bool HasAnyCRMReport
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._hasAnyCRMReport;

                }
            }
            set
            {
                this._hasAnyCRMReport = value;
            }
        }

        /// <summary>
        /// Backed by _cashBook, default false.
        /// </summary>
        public bool CashBook
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._cashBook;

                }
            }
            set
            {
                this._cashBook = value;
            }
        }

        /// <summary>
        /// Separate from Journal and GLJourEnt.
        /// </summary>
        public bool RecPayJournal
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._recPayJournal;

                }
            }
            set
            {
                this._recPayJournal = value;
            }
        }

        /// <summary>
        /// Backed by _journal and independent of RecPayJournal and GLJourEnt.
        /// </summary>
        public bool Journal
        {
            get
            {
                if (this.IsAdmin == true)
                {
                    return true;
                }
                else
                {
                    return this._journal;

                }
            }
            set
            {
                this._journal = value;
            }
        }
    }
}
