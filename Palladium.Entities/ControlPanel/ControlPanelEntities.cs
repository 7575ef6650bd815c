/*
 * Declares the bindable rows behind several control-panel screens: account-level and
 * department-level budget import/export lines with twelve period amounts, CashGuard connection
 * settings, a financial-year date check, Pastel conversion step and open-item flags, and lookup
 * rows for unallocated accounts, cost codes, customers and projects. Each property pairs a private
 * backing field with a setter that hands the field by reference to BaseEntity's Set helper. The
 * classes hold values only; any check, import or conversion happens in code that fills or reads
 * them, and the flags and counts here are stored rather than computed. The classes are partial, so
 * more members can be declared for them in other files.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.Entities.AccountsPayable;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.AutoComplete;
using Palladium.Entities.Business;
using Palladium.Entities.Commands;
using Palladium.Entities.CommonAccessTools;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.Entities.ControlPanel;
using Palladium.Entities.DataFields;
using Palladium.Entities.File;
using Palladium.Entities.HelperEntities;
using Palladium.Entities.Inventory;
using Palladium.Entities.LogIn;
using Palladium.Entities.PartialEntities;
using Palladium.Entities.PointOfSale;
using Palladium.Entities.Project;
using Palladium.Entities.Sales;
using Palladium.Entities.VisualAid;
using Palladium.Entities.Workshop;
using Palladium.Entities.Yodlee;
using Palladium.Entities.YodleeEntities;

namespace Palladium.Entities.ControlPanel
{
    public partial class AcctMultiBudgetImportExportEntity : BaseEntity
    {
        /// <summary>
        /// Key fields are strings, so an account number such as 0100 keeps its leading zero, which
        /// an int would drop, and no format check is made here.
        /// </summary>
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private string _budgetName;
        public string BudgetName { get => _budgetName; set => Set(ref _budgetName, value); }
        private string _budgetDesc;
        public string BudgetDesc { get => _budgetDesc; set => Set(ref _budgetDesc, value); }
        /// <summary>
        /// LoadSuccess is a string rather than a bool, so it carries whatever status text a caller
        /// assigns and is null until set.
        /// </summary>
        private string _loadSuccess;
        public string LoadSuccess { get => _loadSuccess; set => Set(ref _loadSuccess, value); }
        /// <summary>
        /// Period1 to Period12 are twelve separate decimal amounts, one per period, each 0 on a new
        /// row; a year total is their sum, for example twelve periods of 1,000 give 12,000, and
        /// nothing here computes it.
        /// </summary>
        private decimal _period1;
        public decimal Period1 { get => _period1; set => Set(ref _period1, value); }
        private decimal _period2;
        public decimal Period2 { get => _period2; set => Set(ref _period2, value); }
        private decimal _period3;
        public decimal Period3 { get => _period3; set => Set(ref _period3, value); }
        private decimal _period4;
        public decimal Period4 { get => _period4; set => Set(ref _period4, value); }
        private decimal _period5;
        public decimal Period5 { get => _period5; set => Set(ref _period5, value); }
        private decimal _period6;
        public decimal Period6 { get => _period6; set => Set(ref _period6, value); }
        private decimal _period7;
        public decimal Period7 { get => _period7; set => Set(ref _period7, value); }
        private decimal _period8;
        public decimal Period8 { get => _period8; set => Set(ref _period8, value); }
        private decimal _period9;
        public decimal Period9 { get => _period9; set => Set(ref _period9, value); }
        private decimal _period10;
        public decimal Period10 { get => _period10; set => Set(ref _period10, value); }
        private decimal _period11;
        public decimal Period11 { get => _period11; set => Set(ref _period11, value); }
        private decimal _period12;
        public decimal Period12 { get => _period12; set => Set(ref _period12, value); }
    }

    public partial class CashGuardSettingEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long, so it can hold key values beyond the int limit of about 2.1 billion.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        /// <summary>
        /// ConfigType is a plain int, so nothing here limits it to CashGuardConfigType's COM (0) or
        /// API (1); a new instance starts at 0, which matches COM.
        /// </summary>
        private int _configType;
        public int ConfigType { get => _configType; set => Set(ref _configType, value); }
        /// <summary>
        /// IPAddress is a string and PortNumber an int defaulting to 0; neither is parsed or
        /// range-checked here, so a port outside 0 to 65535 is kept as set.
        /// </summary>
        private string _iPAddress;
        public string IPAddress { get => _iPAddress; set => Set(ref _iPAddress, value); }
        private int _portNumber;
        public int PortNumber { get => _portNumber; set => Set(ref _portNumber, value); }
        /// <summary>
        /// COMPort is text, not a number, so the value is stored in whatever form the caller writes
        /// it.
        /// </summary>
        private string _cOMPort;
        public string COMPort { get => _cOMPort; set => Set(ref _cOMPort, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// UpdatedBy and CreatedBy are plain strings filled by the caller; no timestamps are kept
        /// beside them.
        /// </summary>
        private string _updatedBy;
        public string UpdatedBy { get => _updatedBy; set => Set(ref _updatedBy, value); }
        private string _createdBy;
        public string CreatedBy { get => _createdBy; set => Set(ref _createdBy, value); }
        /// <summary>
        /// APIType is a separate int from ConfigType and also defaults to 0.
        /// </summary>
        private int _aPIType;
        public int APIType { get => _aPIType; set => Set(ref _aPIType, value); }
    }

    public partial class DeptMultiBudgetImportExportEntity : BaseEntity
    {
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        /// <summary>
        /// Dept is nullable, so a row with no department (null) stays distinct from department 0.
        /// </summary>
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _budgetName;
        public string BudgetName { get => _budgetName; set => Set(ref _budgetName, value); }
        private string _budgetDesc;
        public string BudgetDesc { get => _budgetDesc; set => Set(ref _budgetDesc, value); }
        private string _loadSuccess;
        public string LoadSuccess { get => _loadSuccess; set => Set(ref _loadSuccess, value); }
        /// <summary>
        /// Periods mirror AcctMultiBudgetImportExportEntity: twelve decimals defaulting to 0, with
        /// no total held on the row.
        /// </summary>
        private decimal _period1;
        public decimal Period1 { get => _period1; set => Set(ref _period1, value); }
        private decimal _period2;
        public decimal Period2 { get => _period2; set => Set(ref _period2, value); }
        private decimal _period3;
        public decimal Period3 { get => _period3; set => Set(ref _period3, value); }
        private decimal _period4;
        public decimal Period4 { get => _period4; set => Set(ref _period4, value); }
        private decimal _period5;
        public decimal Period5 { get => _period5; set => Set(ref _period5, value); }
        private decimal _period6;
        public decimal Period6 { get => _period6; set => Set(ref _period6, value); }
        private decimal _period7;
        public decimal Period7 { get => _period7; set => Set(ref _period7, value); }
        private decimal _period8;
        public decimal Period8 { get => _period8; set => Set(ref _period8, value); }
        private decimal _period9;
        public decimal Period9 { get => _period9; set => Set(ref _period9, value); }
        private decimal _period10;
        public decimal Period10 { get => _period10; set => Set(ref _period10, value); }
        private decimal _period11;
        public decimal Period11 { get => _period11; set => Set(ref _period11, value); }
        private decimal _period12;
        public decimal Period12 { get => _period12; set => Set(ref _period12, value); }
    }

    public partial class FinancialYearCheckEntity : BaseEntity
    {
        /// <summary>
        /// IsDateInBetween is stored, not worked out from the dates below, so it reflects only what
        /// a caller last assigned.
        /// </summary>
        private bool _isDateInBetween;
        public bool IsDateInBetween { get => _isDateInBetween; set => Set(ref _isDateInBetween, value); }
        /// <summary>
        /// YearStarts and YearEnds are non-nullable and read as DateTime.MinValue until set, while
        /// PerStartThis01 and PerEndThis12 are nullable, so a missing period date shows as null
        /// rather than as a date.
        /// </summary>
        private DateTime _yearStarts;
        public DateTime YearStarts { get => _yearStarts; set => Set(ref _yearStarts, value); }
        private DateTime? _perStartThis01;
        public DateTime? PerStartThis01 { get => _perStartThis01; set => Set(ref _perStartThis01, value); }
        private DateTime _yearEnds;
        public DateTime YearEnds { get => _yearEnds; set => Set(ref _yearEnds, value); }
        private DateTime? _perEndThis12;
        public DateTime? PerEndThis12 { get => _perEndThis12; set => Set(ref _perEndThis12, value); }
    }

    public partial class PastelConvDataImportEntity : BaseEntity
    {
        /// <summary>
        /// TransferNotDoneVisibility is a string, not a bool, so it holds whatever text the caller
        /// assigns.
        /// </summary>
        private string _transferNotDoneVisibility;
        public string TransferNotDoneVisibility { get => _transferNotDoneVisibility; set => Set(ref _transferNotDoneVisibility, value); }
        /// <summary>
        /// TotalLineCount defaults to 0 and is not updated by this class.
        /// </summary>
        private int _totalLineCount;
        public int TotalLineCount { get => _totalLineCount; set => Set(ref _totalLineCount, value); }
    }

    public partial class PastelConvOpenItemsEntity : BaseEntity
    {
        /// <summary>
        /// The open-item flags all start false, so every open-item kind reads as off until a caller
        /// sets it.
        /// </summary>
        private bool _openItemCust;
        public bool OpenItemCust { get => _openItemCust; set => Set(ref _openItemCust, value); }
        private bool _openItemVend;
        public bool OpenItemVend { get => _openItemVend; set => Set(ref _openItemVend, value); }
        private bool _invValues;
        public bool InvValues { get => _invValues; set => Set(ref _invValues, value); }
        private bool _openSO;
        public bool OpenSO { get => _openSO; set => Set(ref _openSO, value); }
        private bool _openPO;
        public bool OpenPO { get => _openPO; set => Set(ref _openPO, value); }
    }

    public partial class PastelConvStepsEntity : BaseEntity
    {
        /// <summary>
        /// One bool per conversion step, each false on a new instance; no order between the steps
        /// is enforced here.
        /// </summary>
        private bool _vendorInvoices;
        public bool VendorInvoices { get => _vendorInvoices; set => Set(ref _vendorInvoices, value); }
        private bool _customerInvoices;
        public bool CustomerInvoices { get => _customerInvoices; set => Set(ref _customerInvoices, value); }
        private bool _customers;
        public bool Customers { get => _customers; set => Set(ref _customers, value); }
        private bool _gLAccounts;
        public bool GLAccounts { get => _gLAccounts; set => Set(ref _gLAccounts, value); }
        private bool _vendors;
        public bool Vendors { get => _vendors; set => Set(ref _vendors, value); }
        private bool _inventory;
        public bool Inventory { get => _inventory; set => Set(ref _inventory, value); }
        private bool _masterfiles;
        public bool Masterfiles { get => _masterfiles; set => Set(ref _masterfiles, value); }
        private bool _salesPersons;
        public bool SalesPersons { get => _salesPersons; set => Set(ref _salesPersons, value); }
        private bool _openItems;
        public bool OpenItems { get => _openItems; set => Set(ref _openItems, value); }
        private bool _gLTransactions;
        public bool GLTransactions { get => _gLTransactions; set => Set(ref _gLTransactions, value); }
    }

    public partial class UnallocatedAccListEntity : BaseEntity
    {
        /// <summary>
        /// Account number and comment are plain strings with no checks.
        /// </summary>
        private string _accNumber;
        public string AccNumber { get => _accNumber; set => Set(ref _accNumber, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
    }

    public partial class UtilityPervCostCodesEntity : BaseEntity
    {
        /// <summary>
        /// Blocked is a string, not a bool, so any text can be stored in it.
        /// </summary>
        private string _jobCode;
        public string JobCode { get => _jobCode; set => Set(ref _jobCode, value); }
        private string _jobDesc;
        public string JobDesc { get => _jobDesc; set => Set(ref _jobDesc, value); }
        private string _blocked;
        public string Blocked { get => _blocked; set => Set(ref _blocked, value); }
    }

    public partial class UtilityPervCustomerMasterEntity : BaseEntity
    {
        /// <summary>
        /// Customer code and description are kept as two independent strings.
        /// </summary>
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
    }

    public partial class UtilityPervLedgerTransactionsEntity : BaseEntity
    {
    }

    public partial class UtilityProjectsEntity : BaseEntity
    {
        /// <summary>
        /// CenterID is a Guid and is Guid.Empty until assigned, while Center holds a separate
        /// string; nothing here keeps the two in step.
        /// </summary>
        private string _center;
        public string Center { get => _center; set => Set(ref _center, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private Guid _centerID;
        public Guid CenterID { get => _centerID; set => Set(ref _centerID, value); }
        private string _projName;
        public string ProjName { get => _projName; set => Set(ref _projName, value); }
        private string _projNumber;
        public string ProjNumber { get => _projNumber; set => Set(ref _projNumber, value); }
        /// <summary>
        /// Inactive starts false, so a new project row reads as active until set.
        /// </summary>
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
    }
}
