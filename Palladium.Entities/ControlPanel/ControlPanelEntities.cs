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
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private string _budgetName;
        public string BudgetName { get { return _budgetName; } set { _budgetName = value; OnPropertyChanged(nameof(BudgetName)); } }
        private string _budgetDesc;
        public string BudgetDesc { get { return _budgetDesc; } set { _budgetDesc = value; OnPropertyChanged(nameof(BudgetDesc)); } }
        private string _loadSuccess;
        public string LoadSuccess { get { return _loadSuccess; } set { _loadSuccess = value; OnPropertyChanged(nameof(LoadSuccess)); } }
        private decimal _period1;
        public decimal Period1 { get { return _period1; } set { _period1 = value; OnPropertyChanged(nameof(Period1)); } }
        private string _period2;
        public string Period2 { get { return _period2; } set { _period2 = value; OnPropertyChanged(nameof(Period2)); } }
        private string _period3;
        public string Period3 { get { return _period3; } set { _period3 = value; OnPropertyChanged(nameof(Period3)); } }
        private string _period4;
        public string Period4 { get { return _period4; } set { _period4 = value; OnPropertyChanged(nameof(Period4)); } }
        private string _period5;
        public string Period5 { get { return _period5; } set { _period5 = value; OnPropertyChanged(nameof(Period5)); } }
        private decimal _period6;
        public decimal Period6 { get { return _period6; } set { _period6 = value; OnPropertyChanged(nameof(Period6)); } }
        private decimal _period7;
        public decimal Period7 { get { return _period7; } set { _period7 = value; OnPropertyChanged(nameof(Period7)); } }
        private decimal _period8;
        public decimal Period8 { get { return _period8; } set { _period8 = value; OnPropertyChanged(nameof(Period8)); } }
        private decimal _period9;
        public decimal Period9 { get { return _period9; } set { _period9 = value; OnPropertyChanged(nameof(Period9)); } }
        private decimal _period10;
        public decimal Period10 { get { return _period10; } set { _period10 = value; OnPropertyChanged(nameof(Period10)); } }
        private decimal _period11;
        public decimal Period11 { get { return _period11; } set { _period11 = value; OnPropertyChanged(nameof(Period11)); } }
        private decimal _period12;
        public decimal Period12 { get { return _period12; } set { _period12 = value; OnPropertyChanged(nameof(Period12)); } }
    }

    public partial class CashGuardSettingEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private int _configType;
        public int ConfigType { get { return _configType; } set { _configType = value; OnPropertyChanged(nameof(ConfigType)); } }
        private string _iPAddress;
        public string IPAddress { get { return _iPAddress; } set { _iPAddress = value; OnPropertyChanged(nameof(IPAddress)); } }
        private int _portNumber;
        public int PortNumber { get { return _portNumber; } set { _portNumber = value; OnPropertyChanged(nameof(PortNumber)); } }
        private string _cOMPort;
        public string COMPort { get { return _cOMPort; } set { _cOMPort = value; OnPropertyChanged(nameof(COMPort)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _updatedBy;
        public string UpdatedBy { get { return _updatedBy; } set { _updatedBy = value; OnPropertyChanged(nameof(UpdatedBy)); } }
        private string _createdBy;
        public string CreatedBy { get { return _createdBy; } set { _createdBy = value; OnPropertyChanged(nameof(CreatedBy)); } }
        private int _aPIType;
        public int APIType { get { return _aPIType; } set { _aPIType = value; OnPropertyChanged(nameof(APIType)); } }
    }

    public partial class DeptMultiBudgetImportExportEntity : BaseEntity
    {
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _budgetName;
        public string BudgetName { get { return _budgetName; } set { _budgetName = value; OnPropertyChanged(nameof(BudgetName)); } }
        private string _budgetDesc;
        public string BudgetDesc { get { return _budgetDesc; } set { _budgetDesc = value; OnPropertyChanged(nameof(BudgetDesc)); } }
        private string _loadSuccess;
        public string LoadSuccess { get { return _loadSuccess; } set { _loadSuccess = value; OnPropertyChanged(nameof(LoadSuccess)); } }
        private decimal _period1;
        public decimal Period1 { get { return _period1; } set { _period1 = value; OnPropertyChanged(nameof(Period1)); } }
        private string _period2;
        public string Period2 { get { return _period2; } set { _period2 = value; OnPropertyChanged(nameof(Period2)); } }
        private string _period3;
        public string Period3 { get { return _period3; } set { _period3 = value; OnPropertyChanged(nameof(Period3)); } }
        private string _period4;
        public string Period4 { get { return _period4; } set { _period4 = value; OnPropertyChanged(nameof(Period4)); } }
        private string _period5;
        public string Period5 { get { return _period5; } set { _period5 = value; OnPropertyChanged(nameof(Period5)); } }
        private decimal _period6;
        public decimal Period6 { get { return _period6; } set { _period6 = value; OnPropertyChanged(nameof(Period6)); } }
        private decimal _period7;
        public decimal Period7 { get { return _period7; } set { _period7 = value; OnPropertyChanged(nameof(Period7)); } }
        private decimal _period8;
        public decimal Period8 { get { return _period8; } set { _period8 = value; OnPropertyChanged(nameof(Period8)); } }
        private decimal _period9;
        public decimal Period9 { get { return _period9; } set { _period9 = value; OnPropertyChanged(nameof(Period9)); } }
        private decimal _period10;
        public decimal Period10 { get { return _period10; } set { _period10 = value; OnPropertyChanged(nameof(Period10)); } }
        private decimal _period11;
        public decimal Period11 { get { return _period11; } set { _period11 = value; OnPropertyChanged(nameof(Period11)); } }
        private decimal _period12;
        public decimal Period12 { get { return _period12; } set { _period12 = value; OnPropertyChanged(nameof(Period12)); } }
    }

    public partial class FinancialYearCheckEntity : BaseEntity
    {
        private bool _isDateInBetween;
        public bool IsDateInBetween { get { return _isDateInBetween; } set { _isDateInBetween = value; OnPropertyChanged(nameof(IsDateInBetween)); } }
        private DateTime _yearStarts;
        public DateTime YearStarts { get { return _yearStarts; } set { _yearStarts = value; OnPropertyChanged(nameof(YearStarts)); } }
        private DateTime? _perStartThis01;
        public DateTime? PerStartThis01 { get { return _perStartThis01; } set { _perStartThis01 = value; OnPropertyChanged(nameof(PerStartThis01)); } }
        private DateTime _yearEnds;
        public DateTime YearEnds { get { return _yearEnds; } set { _yearEnds = value; OnPropertyChanged(nameof(YearEnds)); } }
        private DateTime? _perEndThis12;
        public DateTime? PerEndThis12 { get { return _perEndThis12; } set { _perEndThis12 = value; OnPropertyChanged(nameof(PerEndThis12)); } }
    }

    public partial class PastelConvDataImportEntity : BaseEntity
    {
        private string _transferNotDoneVisibility;
        public string TransferNotDoneVisibility { get { return _transferNotDoneVisibility; } set { _transferNotDoneVisibility = value; OnPropertyChanged(nameof(TransferNotDoneVisibility)); } }
        private string _totalLineCount;
        public string TotalLineCount { get { return _totalLineCount; } set { _totalLineCount = value; OnPropertyChanged(nameof(TotalLineCount)); } }
    }

    public partial class PastelConvOpenItemsEntity : BaseEntity
    {
        private bool _openItemCust;
        public bool OpenItemCust { get { return _openItemCust; } set { _openItemCust = value; OnPropertyChanged(nameof(OpenItemCust)); } }
        private bool _openItemVend;
        public bool OpenItemVend { get { return _openItemVend; } set { _openItemVend = value; OnPropertyChanged(nameof(OpenItemVend)); } }
        private bool _invValues;
        public bool InvValues { get { return _invValues; } set { _invValues = value; OnPropertyChanged(nameof(InvValues)); } }
        private bool _openSO;
        public bool OpenSO { get { return _openSO; } set { _openSO = value; OnPropertyChanged(nameof(OpenSO)); } }
        private bool _openPO;
        public bool OpenPO { get { return _openPO; } set { _openPO = value; OnPropertyChanged(nameof(OpenPO)); } }
    }

    public partial class PastelConvStepsEntity : BaseEntity
    {
        private bool _vendorInvoices;
        public bool VendorInvoices { get { return _vendorInvoices; } set { _vendorInvoices = value; OnPropertyChanged(nameof(VendorInvoices)); } }
        private bool _customerInvoices;
        public bool CustomerInvoices { get { return _customerInvoices; } set { _customerInvoices = value; OnPropertyChanged(nameof(CustomerInvoices)); } }
        private bool _customers;
        public bool Customers { get { return _customers; } set { _customers = value; OnPropertyChanged(nameof(Customers)); } }
        private bool _gLAccounts;
        public bool GLAccounts { get { return _gLAccounts; } set { _gLAccounts = value; OnPropertyChanged(nameof(GLAccounts)); } }
        private bool _vendors;
        public bool Vendors { get { return _vendors; } set { _vendors = value; OnPropertyChanged(nameof(Vendors)); } }
        private bool _inventory;
        public bool Inventory { get { return _inventory; } set { _inventory = value; OnPropertyChanged(nameof(Inventory)); } }
        private bool _masterfiles;
        public bool Masterfiles { get { return _masterfiles; } set { _masterfiles = value; OnPropertyChanged(nameof(Masterfiles)); } }
        private bool _salesPersons;
        public bool SalesPersons { get { return _salesPersons; } set { _salesPersons = value; OnPropertyChanged(nameof(SalesPersons)); } }
        private bool _openItems;
        public bool OpenItems { get { return _openItems; } set { _openItems = value; OnPropertyChanged(nameof(OpenItems)); } }
        private bool _gLTransactions;
        public bool GLTransactions { get { return _gLTransactions; } set { _gLTransactions = value; OnPropertyChanged(nameof(GLTransactions)); } }
    }

    public partial class UnallocatedAccListEntity : BaseEntity
    {
        private string _accNumber;
        public string AccNumber { get { return _accNumber; } set { _accNumber = value; OnPropertyChanged(nameof(AccNumber)); } }
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
    }

    public partial class UtilityPervCostCodesEntity : BaseEntity
    {
        private string _jobCode;
        public string JobCode { get { return _jobCode; } set { _jobCode = value; OnPropertyChanged(nameof(JobCode)); } }
        private string _jobDesc;
        public string JobDesc { get { return _jobDesc; } set { _jobDesc = value; OnPropertyChanged(nameof(JobDesc)); } }
        private string _blocked;
        public string Blocked { get { return _blocked; } set { _blocked = value; OnPropertyChanged(nameof(Blocked)); } }
    }

    public partial class UtilityPervCustomerMasterEntity : BaseEntity
    {
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
        private string _customerDesc;
        public string CustomerDesc { get { return _customerDesc; } set { _customerDesc = value; OnPropertyChanged(nameof(CustomerDesc)); } }
    }

    public partial class UtilityPervLedgerTransactionsEntity : BaseEntity
    {
    }

    public partial class UtilityProjectsEntity : BaseEntity
    {
        private string _center;
        public string Center { get { return _center; } set { _center = value; OnPropertyChanged(nameof(Center)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
        private string _projName;
        public string ProjName { get { return _projName; } set { _projName = value; OnPropertyChanged(nameof(ProjName)); } }
        private string _projNumber;
        public string ProjNumber { get { return _projNumber; } set { _projNumber = value; OnPropertyChanged(nameof(ProjNumber)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
    }
}
