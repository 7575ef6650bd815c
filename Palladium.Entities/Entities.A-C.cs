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

namespace Palladium.Entities
{
    public partial class AbbreviationEntity : BaseEntity
    {
        private string _abbreviation;
        public string Abbreviation { get { return _abbreviation; } set { _abbreviation = value; OnPropertyChanged(nameof(Abbreviation)); } }
        private string _fullForm;
        public string FullForm { get { return _fullForm; } set { _fullForm = value; OnPropertyChanged(nameof(FullForm)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private DateTime _dateAdded;
        public DateTime DateAdded { get { return _dateAdded; } set { _dateAdded = value; OnPropertyChanged(nameof(DateAdded)); } }
    }

    public partial class AccountClassEntity : BaseEntity
    {
        private int _acctTypeID;
        public int AcctTypeID { get { return _acctTypeID; } set { _acctTypeID = value; OnPropertyChanged(nameof(AcctTypeID)); } }
        private int _acctClassID;
        public int AcctClassID { get { return _acctClassID; } set { _acctClassID = value; OnPropertyChanged(nameof(AcctClassID)); } }
    }

    public partial class AccountClassPickerDisplayEntity : BaseEntity
    {
        private string _accountClass;
        public string AccountClass { get { return _accountClass; } set { _accountClass = value; OnPropertyChanged(nameof(AccountClass)); } }
        private string _accountType;
        public string AccountType { get { return _accountType; } set { _accountType = value; OnPropertyChanged(nameof(AccountType)); } }
    }

    public partial class AccountEntity : BaseEntity
    {
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private int _accType;
        public int AccType { get { return _accType; } set { _accType = value; OnPropertyChanged(nameof(AccType)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _accClass;
        public int AccClass { get { return _accClass; } set { _accClass = value; OnPropertyChanged(nameof(AccClass)); } }
        private decimal _balance;
        public decimal Balance { get { return _balance; } set { _balance = value; OnPropertyChanged(nameof(Balance)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private bool _linkAR;
        public bool LinkAR { get { return _linkAR; } set { _linkAR = value; OnPropertyChanged(nameof(LinkAR)); } }
        private bool _linkAP;
        public bool LinkAP { get { return _linkAP; } set { _linkAP = value; OnPropertyChanged(nameof(LinkAP)); } }
        private decimal _openBalance;
        public decimal OpenBalance { get { return _openBalance; } set { _openBalance = value; OnPropertyChanged(nameof(OpenBalance)); } }
        private decimal _lYEndBalance;
        public decimal LYEndBalance { get { return _lYEndBalance; } set { _lYEndBalance = value; OnPropertyChanged(nameof(LYEndBalance)); } }
        private bool _linkCEarnings;
        public bool LinkCEarnings { get { return _linkCEarnings; } set { _linkCEarnings = value; OnPropertyChanged(nameof(LinkCEarnings)); } }
        private bool _linkDeposit;
        public bool LinkDeposit { get { return _linkDeposit; } set { _linkDeposit = value; OnPropertyChanged(nameof(LinkDeposit)); } }
        private bool _linkPrePay;
        public bool LinkPrePay { get { return _linkPrePay; } set { _linkPrePay = value; OnPropertyChanged(nameof(LinkPrePay)); } }
        private decimal _lYOpenBalance;
        public decimal LYOpenBalance { get { return _lYOpenBalance; } set { _lYOpenBalance = value; OnPropertyChanged(nameof(LYOpenBalance)); } }
        private bool _linkREarnings;
        public bool LinkREarnings { get { return _linkREarnings; } set { _linkREarnings = value; OnPropertyChanged(nameof(LinkREarnings)); } }
        private string _linkPurDisc;
        public string LinkPurDisc { get { return _linkPurDisc; } set { _linkPurDisc = value; OnPropertyChanged(nameof(LinkPurDisc)); } }
        private string _linkSalesDisc;
        public string LinkSalesDisc { get { return _linkSalesDisc; } set { _linkSalesDisc = value; OnPropertyChanged(nameof(LinkSalesDisc)); } }
        private string _linkAssCosts;
        public string LinkAssCosts { get { return _linkAssCosts; } set { _linkAssCosts = value; OnPropertyChanged(nameof(LinkAssCosts)); } }
        private string _linkAdjWriteOff;
        public string LinkAdjWriteOff { get { return _linkAdjWriteOff; } set { _linkAdjWriteOff = value; OnPropertyChanged(nameof(LinkAdjWriteOff)); } }
        private bool _defBank;
        public bool DefBank { get { return _defBank; } set { _defBank = value; OnPropertyChanged(nameof(DefBank)); } }
        private bool _linkExc;
        public bool LinkExc { get { return _linkExc; } set { _linkExc = value; OnPropertyChanged(nameof(LinkExc)); } }
        private string _linkGRV;
        public string LinkGRV { get { return _linkGRV; } set { _linkGRV = value; OnPropertyChanged(nameof(LinkGRV)); } }
        private string _linkAddCost;
        public string LinkAddCost { get { return _linkAddCost; } set { _linkAddCost = value; OnPropertyChanged(nameof(LinkAddCost)); } }
        private string _linkDelAdvice;
        public string LinkDelAdvice { get { return _linkDelAdvice; } set { _linkDelAdvice = value; OnPropertyChanged(nameof(LinkDelAdvice)); } }
        private string _linkWIP;
        public string LinkWIP { get { return _linkWIP; } set { _linkWIP = value; OnPropertyChanged(nameof(LinkWIP)); } }
        private string _linkManStandardCost;
        public string LinkManStandardCost { get { return _linkManStandardCost; } set { _linkManStandardCost = value; OnPropertyChanged(nameof(LinkManStandardCost)); } }
        private bool _isLinkWorkshopWIP;
        public bool IsLinkWorkshopWIP { get { return _isLinkWorkshopWIP; } set { _isLinkWorkshopWIP = value; OnPropertyChanged(nameof(IsLinkWorkshopWIP)); } }
        private bool _isGoodsInTransit;
        public bool IsGoodsInTransit { get { return _isGoodsInTransit; } set { _isGoodsInTransit = value; OnPropertyChanged(nameof(IsGoodsInTransit)); } }
    }

    public partial class AccountImportExportEntity : BaseEntity
    {
        private int _accType;
        public int AccType { get { return _accType; } set { _accType = value; OnPropertyChanged(nameof(AccType)); } }
        private int _accClass;
        public int AccClass { get { return _accClass; } set { _accClass = value; OnPropertyChanged(nameof(AccClass)); } }
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private int _groupCode;
        public int GroupCode { get { return _groupCode; } set { _groupCode = value; OnPropertyChanged(nameof(GroupCode)); } }
        private string _loadSuccess;
        public string LoadSuccess { get { return _loadSuccess; } set { _loadSuccess = value; OnPropertyChanged(nameof(LoadSuccess)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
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
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
    }

    public partial class AccountNamingConCustomEntity : BaseEntity
    {
    }

    public partial class AccountPickerDisplayEntity : BaseEntity
    {
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
    }

    public partial class AccountSetsEntity : BaseEntity
    {
        private string _acctSet;
        public string AcctSet { get { return _acctSet; } set { _acctSet = value; OnPropertyChanged(nameof(AcctSet)); } }
        private string _gLRevenue;
        public string GLRevenue { get { return _gLRevenue; } set { _gLRevenue = value; OnPropertyChanged(nameof(GLRevenue)); } }
        private string _gLExpCOGS;
        public string GLExpCOGS { get { return _gLExpCOGS; } set { _gLExpCOGS = value; OnPropertyChanged(nameof(GLExpCOGS)); } }
        private bool _service;
        public bool Service { get { return _service; } set { _service = value; OnPropertyChanged(nameof(Service)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private string _gLAsset;
        public string GLAsset { get { return _gLAsset; } set { _gLAsset = value; OnPropertyChanged(nameof(GLAsset)); } }
        private string _gLVariance;
        public string GLVariance { get { return _gLVariance; } set { _gLVariance = value; OnPropertyChanged(nameof(GLVariance)); } }
        private bool _buyout;
        public bool Buyout { get { return _buyout; } set { _buyout = value; OnPropertyChanged(nameof(Buyout)); } }
    }

    public partial class AccountWithLY : BaseEntity
    {
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private decimal _openBalance;
        public decimal OpenBalance { get { return _openBalance; } set { _openBalance = value; OnPropertyChanged(nameof(OpenBalance)); } }
        private decimal _lYEndBalance;
        public decimal LYEndBalance { get { return _lYEndBalance; } set { _lYEndBalance = value; OnPropertyChanged(nameof(LYEndBalance)); } }
        private decimal _variance;
        public decimal Variance { get { return _variance; } set { _variance = value; OnPropertyChanged(nameof(Variance)); } }
    }

    public partial class AccountsDeptBEntity : BaseEntity
    {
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
        private string _acctDept;
        public string AcctDept { get { return _acctDept; } set { _acctDept = value; OnPropertyChanged(nameof(AcctDept)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private int _accType;
        public int AccType { get { return _accType; } set { _accType = value; OnPropertyChanged(nameof(AccType)); } }
    }

    public partial class AccountsDeptBLYEntity : BaseEntity
    {
    }

    public partial class AccountsLYEntity : BaseEntity
    {
        private int _accType;
        public int AccType { get { return _accType; } set { _accType = value; OnPropertyChanged(nameof(AccType)); } }
        private int _accClass;
        public int AccClass { get { return _accClass; } set { _accClass = value; OnPropertyChanged(nameof(AccClass)); } }
    }

    public partial class AccountsLegendEntity : BaseEntity
    {
        private int _accType;
        public int AccType { get { return _accType; } set { _accType = value; OnPropertyChanged(nameof(AccType)); } }
        private int _gLNumberFrom;
        public int GLNumberFrom { get { return _gLNumberFrom; } set { _gLNumberFrom = value; OnPropertyChanged(nameof(GLNumberFrom)); } }
        private int _gLNumberTo;
        public int GLNumberTo { get { return _gLNumberTo; } set { _gLNumberTo = value; OnPropertyChanged(nameof(GLNumberTo)); } }
        private string _accTypeDesc;
        public string AccTypeDesc { get { return _accTypeDesc; } set { _accTypeDesc = value; OnPropertyChanged(nameof(AccTypeDesc)); } }
    }

    public partial class AcctBudgetEntity : BaseEntity
    {
        private string _budgetName;
        public string BudgetName { get { return _budgetName; } set { _budgetName = value; OnPropertyChanged(nameof(BudgetName)); } }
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
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private int _accType;
        public int AccType { get { return _accType; } set { _accType = value; OnPropertyChanged(nameof(AccType)); } }
        private string _budgetDesc;
        public string BudgetDesc { get { return _budgetDesc; } set { _budgetDesc = value; OnPropertyChanged(nameof(BudgetDesc)); } }
    }

    public partial class AcctBudgetsLYEntity : BaseEntity
    {
    }

    public partial class AcctHistEntity : BaseEntity
    {
        private bool _isChecked;
        public bool IsChecked { get { return _isChecked; } set { _isChecked = value; OnPropertyChanged(nameof(IsChecked)); } }
        private Guid _yearID;
        public Guid YearID { get { return _yearID; } set { _yearID = value; OnPropertyChanged(nameof(YearID)); } }
    }

    public partial class ActionsTypeEntity : BaseEntity
    {
        private string _actionType;
        public string ActionType { get { return _actionType; } set { _actionType = value; OnPropertyChanged(nameof(ActionType)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private bool _isEmailAction;
        public bool IsEmailAction { get { return _isEmailAction; } set { _isEmailAction = value; OnPropertyChanged(nameof(IsEmailAction)); } }
        private string _actionDescription;
        public string ActionDescription { get { return _actionDescription; } set { _actionDescription = value; OnPropertyChanged(nameof(ActionDescription)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
    }

    public partial class ActivityActionsStatusEntity : BaseEntity
    {
        private string _statusType;
        public string StatusType { get { return _statusType; } set { _statusType = value; OnPropertyChanged(nameof(StatusType)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private int _statusGroup;
        public int StatusGroup { get { return _statusGroup; } set { _statusGroup = value; OnPropertyChanged(nameof(StatusGroup)); } }
        private string _statusDescription;
        public string StatusDescription { get { return _statusDescription; } set { _statusDescription = value; OnPropertyChanged(nameof(StatusDescription)); } }
        private bool _isPredefined;
        public bool IsPredefined { get { return _isPredefined; } set { _isPredefined = value; OnPropertyChanged(nameof(IsPredefined)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
        private string _oldStatusType;
        public string OldStatusType { get { return _oldStatusType; } set { _oldStatusType = value; OnPropertyChanged(nameof(OldStatusType)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
    }

    public partial class ActivityEntity : BaseEntity
    {
        private string _activityName;
        public string ActivityName { get { return _activityName; } set { _activityName = value; OnPropertyChanged(nameof(ActivityName)); } }
        private string _activityGroupName;
        public string ActivityGroupName { get { return _activityGroupName; } set { _activityGroupName = value; OnPropertyChanged(nameof(ActivityGroupName)); } }
        private string _activityDescription;
        public string ActivityDescription { get { return _activityDescription; } set { _activityDescription = value; OnPropertyChanged(nameof(ActivityDescription)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private decimal _salesPipelinePercentage;
        public decimal SalesPipelinePercentage { get { return _salesPipelinePercentage; } set { _salesPipelinePercentage = value; OnPropertyChanged(nameof(SalesPipelinePercentage)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
    }

    public partial class ActivityGroupEntity : BaseEntity
    {
        private string _activityGroupName;
        public string ActivityGroupName { get { return _activityGroupName; } set { _activityGroupName = value; OnPropertyChanged(nameof(ActivityGroupName)); } }
        private string _activityGroupDescription;
        public string ActivityGroupDescription { get { return _activityGroupDescription; } set { _activityGroupDescription = value; OnPropertyChanged(nameof(ActivityGroupDescription)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private bool _isSalesGroup;
        public bool IsSalesGroup { get { return _isSalesGroup; } set { _isSalesGroup = value; OnPropertyChanged(nameof(IsSalesGroup)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private string _oldGroupName;
        public string OldGroupName { get { return _oldGroupName; } set { _oldGroupName = value; OnPropertyChanged(nameof(OldGroupName)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
    }

    public partial class ActivityGroupUserEntity : BaseEntity
    {
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _activityGroupName;
        public string ActivityGroupName { get { return _activityGroupName; } set { _activityGroupName = value; OnPropertyChanged(nameof(ActivityGroupName)); } }
    }

    public partial class ActivityPriorityEntity : BaseEntity
    {
        private string _priorityType;
        public string PriorityType { get { return _priorityType; } set { _priorityType = value; OnPropertyChanged(nameof(PriorityType)); } }
        private int _priorityGroup;
        public int PriorityGroup { get { return _priorityGroup; } set { _priorityGroup = value; OnPropertyChanged(nameof(PriorityGroup)); } }
        private bool _isPredefined;
        public bool IsPredefined { get { return _isPredefined; } set { _isPredefined = value; OnPropertyChanged(nameof(IsPredefined)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _priorityDescription;
        public string PriorityDescription { get { return _priorityDescription; } set { _priorityDescription = value; OnPropertyChanged(nameof(PriorityDescription)); } }
        private string _priorityGroupName;
        public string PriorityGroupName { get { return _priorityGroupName; } set { _priorityGroupName = value; OnPropertyChanged(nameof(PriorityGroupName)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
        private string _oldPriorityType;
        public string OldPriorityType { get { return _oldPriorityType; } set { _oldPriorityType = value; OnPropertyChanged(nameof(OldPriorityType)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
    }

    public partial class ActivityStatusEntity : BaseEntity
    {
        private string _statusType;
        public string StatusType { get { return _statusType; } set { _statusType = value; OnPropertyChanged(nameof(StatusType)); } }
        private string _statusDescription;
        public string StatusDescription { get { return _statusDescription; } set { _statusDescription = value; OnPropertyChanged(nameof(StatusDescription)); } }
        private int _statusGroup;
        public int StatusGroup { get { return _statusGroup; } set { _statusGroup = value; OnPropertyChanged(nameof(StatusGroup)); } }
        private bool _isPredefined;
        public bool IsPredefined { get { return _isPredefined; } set { _isPredefined = value; OnPropertyChanged(nameof(IsPredefined)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
        private string _oldStatusType;
        public string OldStatusType { get { return _oldStatusType; } set { _oldStatusType = value; OnPropertyChanged(nameof(OldStatusType)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
    }

    public partial class AddressEntity : BaseEntity
    {
    }

    public partial class ApprovalsNotificationsEntity : BaseEntity
    {
        private string _notificationEMAIL;
        public string NotificationEMAIL { get { return _notificationEMAIL; } set { _notificationEMAIL = value; OnPropertyChanged(nameof(NotificationEMAIL)); } }
        private string _notificationSMS;
        public string NotificationSMS { get { return _notificationSMS; } set { _notificationSMS = value; OnPropertyChanged(nameof(NotificationSMS)); } }
        private string _approverType;
        public string ApproverType { get { return _approverType; } set { _approverType = value; OnPropertyChanged(nameof(ApproverType)); } }
        private string _notificationType;
        public string NotificationType { get { return _notificationType; } set { _notificationType = value; OnPropertyChanged(nameof(NotificationType)); } }
    }

    public partial class AssetEntity : BaseEntity
    {
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private bool _isRevaluationValueActive;
        public bool IsRevaluationValueActive { get { return _isRevaluationValueActive; } set { _isRevaluationValueActive = value; OnPropertyChanged(nameof(IsRevaluationValueActive)); } }
        private string _assetDesc;
        public string AssetDesc { get { return _assetDesc; } set { _assetDesc = value; OnPropertyChanged(nameof(AssetDesc)); } }
        private decimal _depreciableValue;
        public decimal DepreciableValue { get { return _depreciableValue; } set { _depreciableValue = value; OnPropertyChanged(nameof(DepreciableValue)); } }
        private DateTime _disposalDate;
        public DateTime DisposalDate { get { return _disposalDate; } set { _disposalDate = value; OnPropertyChanged(nameof(DisposalDate)); } }
        private string _disposalCode;
        public string DisposalCode { get { return _disposalCode; } set { _disposalCode = value; OnPropertyChanged(nameof(DisposalCode)); } }
        private decimal _openingAccumulatedDepreciation1;
        public decimal OpeningAccumulatedDepreciation1 { get { return _openingAccumulatedDepreciation1; } set { _openingAccumulatedDepreciation1 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation1)); } }
        private decimal? _profitOrLossOnSale;
        public decimal? ProfitOrLossOnSale { get { return _profitOrLossOnSale; } set { _profitOrLossOnSale = value; OnPropertyChanged(nameof(ProfitOrLossOnSale)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private decimal _openingAccumulatedDepreciation2;
        public decimal OpeningAccumulatedDepreciation2 { get { return _openingAccumulatedDepreciation2; } set { _openingAccumulatedDepreciation2 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation2)); } }
        private decimal _openingAccumulatedDepreciation3;
        public decimal OpeningAccumulatedDepreciation3 { get { return _openingAccumulatedDepreciation3; } set { _openingAccumulatedDepreciation3 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation3)); } }
        private decimal _openingAccumulatedDepreciation4;
        public decimal OpeningAccumulatedDepreciation4 { get { return _openingAccumulatedDepreciation4; } set { _openingAccumulatedDepreciation4 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation4)); } }
        private decimal _openingAccumulatedDepreciation5;
        public decimal OpeningAccumulatedDepreciation5 { get { return _openingAccumulatedDepreciation5; } set { _openingAccumulatedDepreciation5 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation5)); } }
        private decimal _purchasePrice;
        public decimal PurchasePrice { get { return _purchasePrice; } set { _purchasePrice = value; OnPropertyChanged(nameof(PurchasePrice)); } }
        private string _assetTypeCode;
        public string AssetTypeCode { get { return _assetTypeCode; } set { _assetTypeCode = value; OnPropertyChanged(nameof(AssetTypeCode)); } }
        private decimal _revaluationValue;
        public decimal RevaluationValue { get { return _revaluationValue; } set { _revaluationValue = value; OnPropertyChanged(nameof(RevaluationValue)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private string _field7;
        public string Field7 { get { return _field7; } set { _field7 = value; OnPropertyChanged(nameof(Field7)); } }
        private string _field8;
        public string Field8 { get { return _field8; } set { _field8 = value; OnPropertyChanged(nameof(Field8)); } }
        private string _field9;
        public string Field9 { get { return _field9; } set { _field9 = value; OnPropertyChanged(nameof(Field9)); } }
        private string _field10;
        public string Field10 { get { return _field10; } set { _field10 = value; OnPropertyChanged(nameof(Field10)); } }
        private string _field11;
        public string Field11 { get { return _field11; } set { _field11 = value; OnPropertyChanged(nameof(Field11)); } }
        private string _field12;
        public string Field12 { get { return _field12; } set { _field12 = value; OnPropertyChanged(nameof(Field12)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
        private decimal _residualValue;
        public decimal ResidualValue { get { return _residualValue; } set { _residualValue = value; OnPropertyChanged(nameof(ResidualValue)); } }
        private decimal _disposalAmount;
        public decimal DisposalAmount { get { return _disposalAmount; } set { _disposalAmount = value; OnPropertyChanged(nameof(DisposalAmount)); } }
        private DateTime? _depreciateFrom;
        public DateTime? DepreciateFrom { get { return _depreciateFrom; } set { _depreciateFrom = value; OnPropertyChanged(nameof(DepreciateFrom)); } }
        private string _vendNumber;
        public string VendNumber { get { return _vendNumber; } set { _vendNumber = value; OnPropertyChanged(nameof(VendNumber)); } }
        private int _period;
        public int Period { get { return _period; } set { _period = value; OnPropertyChanged(nameof(Period)); } }
        private DateTime? _purchaseDate;
        public DateTime? PurchaseDate { get { return _purchaseDate; } set { _purchaseDate = value; OnPropertyChanged(nameof(PurchaseDate)); } }
        private bool _isSubAsset;
        public bool IsSubAsset { get { return _isSubAsset; } set { _isSubAsset = value; OnPropertyChanged(nameof(IsSubAsset)); } }
        private string _depreciationCode1;
        public string DepreciationCode1 { get { return _depreciationCode1; } set { _depreciationCode1 = value; OnPropertyChanged(nameof(DepreciationCode1)); } }
        private string _depreciationCode2;
        public string DepreciationCode2 { get { return _depreciationCode2; } set { _depreciationCode2 = value; OnPropertyChanged(nameof(DepreciationCode2)); } }
        private string _depreciationCode3;
        public string DepreciationCode3 { get { return _depreciationCode3; } set { _depreciationCode3 = value; OnPropertyChanged(nameof(DepreciationCode3)); } }
        private string _depreciationCode4;
        public string DepreciationCode4 { get { return _depreciationCode4; } set { _depreciationCode4 = value; OnPropertyChanged(nameof(DepreciationCode4)); } }
        private string _depreciationCode5;
        public string DepreciationCode5 { get { return _depreciationCode5; } set { _depreciationCode5 = value; OnPropertyChanged(nameof(DepreciationCode5)); } }
        private string _projNumber;
        public string ProjNumber { get { return _projNumber; } set { _projNumber = value; OnPropertyChanged(nameof(ProjNumber)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private string _tagNumber;
        public string TagNumber { get { return _tagNumber; } set { _tagNumber = value; OnPropertyChanged(nameof(TagNumber)); } }
        private string _financeMethod;
        public string FinanceMethod { get { return _financeMethod; } set { _financeMethod = value; OnPropertyChanged(nameof(FinanceMethod)); } }
        private decimal _intRate;
        public decimal IntRate { get { return _intRate; } set { _intRate = value; OnPropertyChanged(nameof(IntRate)); } }
        private string _accNumber;
        public string AccNumber { get { return _accNumber; } set { _accNumber = value; OnPropertyChanged(nameof(AccNumber)); } }
        private string _capexOrder;
        public string CapexOrder { get { return _capexOrder; } set { _capexOrder = value; OnPropertyChanged(nameof(CapexOrder)); } }
        private decimal _insuredValue;
        public decimal InsuredValue { get { return _insuredValue; } set { _insuredValue = value; OnPropertyChanged(nameof(InsuredValue)); } }
        private decimal _salvageValue;
        public decimal SalvageValue { get { return _salvageValue; } set { _salvageValue = value; OnPropertyChanged(nameof(SalvageValue)); } }
        private decimal _replacementValue;
        public decimal ReplacementValue { get { return _replacementValue; } set { _replacementValue = value; OnPropertyChanged(nameof(ReplacementValue)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _barCode;
        public string BarCode { get { return _barCode; } set { _barCode = value; OnPropertyChanged(nameof(BarCode)); } }
        private string _vendorInvoiceNumber;
        public string VendorInvoiceNumber { get { return _vendorInvoiceNumber; } set { _vendorInvoiceNumber = value; OnPropertyChanged(nameof(VendorInvoiceNumber)); } }
        private DateTime _lastDeprecationDate;
        public DateTime LastDeprecationDate { get { return _lastDeprecationDate; } set { _lastDeprecationDate = value; OnPropertyChanged(nameof(LastDeprecationDate)); } }
        private decimal _remainingValue;
        public decimal RemainingValue { get { return _remainingValue; } set { _remainingValue = value; OnPropertyChanged(nameof(RemainingValue)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
    }

    public partial class AssetFilesEntity : BaseEntity
    {
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private byte[] _files;
        public byte[] Files { get { return _files; } set { _files = value; OnPropertyChanged(nameof(Files)); } }
        private DateTime? _modified;
        public DateTime? Modified { get { return _modified; } set { _modified = value; OnPropertyChanged(nameof(Modified)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private long _size;
        public long Size { get { return _size; } set { _size = value; OnPropertyChanged(nameof(Size)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _enc;
        public bool Enc { get { return _enc; } set { _enc = value; OnPropertyChanged(nameof(Enc)); } }
    }

    public partial class AssetImgEntity : BaseEntity
    {
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private string _imgData;
        public string imgData { get { return _imgData; } set { _imgData = value; OnPropertyChanged(nameof(imgData)); } }
        private long _defaultImage;
        public long DefaultImage { get { return _defaultImage; } set { _defaultImage = value; OnPropertyChanged(nameof(DefaultImage)); } }
        private int _image_ID;
        public int Image_ID { get { return _image_ID; } set { _image_ID = value; OnPropertyChanged(nameof(Image_ID)); } }
    }

    public partial class AssetLocationEntity : BaseEntity
    {
        private DateTime _transferDate;
        public DateTime TransferDate { get { return _transferDate; } set { _transferDate = value; OnPropertyChanged(nameof(TransferDate)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private string _building;
        public string Building { get { return _building; } set { _building = value; OnPropertyChanged(nameof(Building)); } }
        private long _buildingID;
        public long BuildingID { get { return _buildingID; } set { _buildingID = value; OnPropertyChanged(nameof(BuildingID)); } }
        private string _floors;
        public string Floors { get { return _floors; } set { _floors = value; OnPropertyChanged(nameof(Floors)); } }
        private string _room;
        public string Room { get { return _room; } set { _room = value; OnPropertyChanged(nameof(Room)); } }
        private string _custodian;
        public string Custodian { get { return _custodian; } set { _custodian = value; OnPropertyChanged(nameof(Custodian)); } }
        private string _contactNo;
        public string ContactNo { get { return _contactNo; } set { _contactNo = value; OnPropertyChanged(nameof(ContactNo)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
    }

    public partial class AssetRepairEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _vendNumber;
        public string VendNumber { get { return _vendNumber; } set { _vendNumber = value; OnPropertyChanged(nameof(VendNumber)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private DateTime _repairDate;
        public DateTime RepairDate { get { return _repairDate; } set { _repairDate = value; OnPropertyChanged(nameof(RepairDate)); } }
        private string _costCode;
        public string CostCode { get { return _costCode; } set { _costCode = value; OnPropertyChanged(nameof(CostCode)); } }
        private string _invPDocID;
        public string InvPDocID { get { return _invPDocID; } set { _invPDocID = value; OnPropertyChanged(nameof(InvPDocID)); } }
        private decimal _cost;
        public decimal Cost { get { return _cost; } set { _cost = value; OnPropertyChanged(nameof(Cost)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }

    public partial class AssetTypeEntity : BaseEntity
    {
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private bool _nBVDisplay1;
        public bool NBVDisplay1 { get { return _nBVDisplay1; } set { _nBVDisplay1 = value; OnPropertyChanged(nameof(NBVDisplay1)); } }
        private bool _nBVDisplay2;
        public bool NBVDisplay2 { get { return _nBVDisplay2; } set { _nBVDisplay2 = value; OnPropertyChanged(nameof(NBVDisplay2)); } }
        private bool _nBVDisplay3;
        public bool NBVDisplay3 { get { return _nBVDisplay3; } set { _nBVDisplay3 = value; OnPropertyChanged(nameof(NBVDisplay3)); } }
        private bool _nBVDisplay4;
        public bool NBVDisplay4 { get { return _nBVDisplay4; } set { _nBVDisplay4 = value; OnPropertyChanged(nameof(NBVDisplay4)); } }
        private bool _nBVDisplay5;
        public bool NBVDisplay5 { get { return _nBVDisplay5; } set { _nBVDisplay5 = value; OnPropertyChanged(nameof(NBVDisplay5)); } }
        private string _depreciationCode1;
        public string DepreciationCode1 { get { return _depreciationCode1; } set { _depreciationCode1 = value; OnPropertyChanged(nameof(DepreciationCode1)); } }
        private string _depreciationCode2;
        public string DepreciationCode2 { get { return _depreciationCode2; } set { _depreciationCode2 = value; OnPropertyChanged(nameof(DepreciationCode2)); } }
        private string _depreciationCode3;
        public string DepreciationCode3 { get { return _depreciationCode3; } set { _depreciationCode3 = value; OnPropertyChanged(nameof(DepreciationCode3)); } }
        private string _depreciationCode4;
        public string DepreciationCode4 { get { return _depreciationCode4; } set { _depreciationCode4 = value; OnPropertyChanged(nameof(DepreciationCode4)); } }
        private string _depreciationCode5;
        public string DepreciationCode5 { get { return _depreciationCode5; } set { _depreciationCode5 = value; OnPropertyChanged(nameof(DepreciationCode5)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _depAccNo;
        public string DepAccNo { get { return _depAccNo; } set { _depAccNo = value; OnPropertyChanged(nameof(DepAccNo)); } }
        private string _expAccNo;
        public string ExpAccNo { get { return _expAccNo; } set { _expAccNo = value; OnPropertyChanged(nameof(ExpAccNo)); } }
        private string _assetAccNo;
        public string AssetAccNo { get { return _assetAccNo; } set { _assetAccNo = value; OnPropertyChanged(nameof(AssetAccNo)); } }
        private string _repairAccNo;
        public string RepairAccNo { get { return _repairAccNo; } set { _repairAccNo = value; OnPropertyChanged(nameof(RepairAccNo)); } }
        private string _profitLossOnSaleAccNo;
        public string ProfitLossOnSaleAccNo { get { return _profitLossOnSaleAccNo; } set { _profitLossOnSaleAccNo = value; OnPropertyChanged(nameof(ProfitLossOnSaleAccNo)); } }
        private bool _updateGLCode1;
        public bool UpdateGLCode1 { get { return _updateGLCode1; } set { _updateGLCode1 = value; OnPropertyChanged(nameof(UpdateGLCode1)); } }
        private bool _updateGLCode2;
        public bool UpdateGLCode2 { get { return _updateGLCode2; } set { _updateGLCode2 = value; OnPropertyChanged(nameof(UpdateGLCode2)); } }
        private bool _updateGLCode3;
        public bool UpdateGLCode3 { get { return _updateGLCode3; } set { _updateGLCode3 = value; OnPropertyChanged(nameof(UpdateGLCode3)); } }
        private bool _updateGLCode4;
        public bool UpdateGLCode4 { get { return _updateGLCode4; } set { _updateGLCode4 = value; OnPropertyChanged(nameof(UpdateGLCode4)); } }
        private bool _updateGLCode5;
        public bool UpdateGLCode5 { get { return _updateGLCode5; } set { _updateGLCode5 = value; OnPropertyChanged(nameof(UpdateGLCode5)); } }
    }

    public partial class AssetUpdateSetCustomEntity : BaseEntity
    {
        private string _assetCode;
        public string assetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(assetCode)); } }
        private DateTime _lastDepreciationDate;
        public DateTime lastDepreciationDate { get { return _lastDepreciationDate; } set { _lastDepreciationDate = value; OnPropertyChanged(nameof(lastDepreciationDate)); } }
    }

    public partial class AssetUsageEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private decimal _years;
        public decimal Years { get { return _years; } set { _years = value; OnPropertyChanged(nameof(Years)); } }
        private string _months;
        public string Months { get { return _months; } set { _months = value; OnPropertyChanged(nameof(Months)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _fromField;
        public decimal FromField { get { return _fromField; } set { _fromField = value; OnPropertyChanged(nameof(FromField)); } }
        private decimal _toField;
        public decimal ToField { get { return _toField; } set { _toField = value; OnPropertyChanged(nameof(ToField)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
    }

    public partial class AssetsEntity : BaseEntity
    {
        private string _depreciationCode1;
        public string DepreciationCode1 { get { return _depreciationCode1; } set { _depreciationCode1 = value; OnPropertyChanged(nameof(DepreciationCode1)); } }
        private string _depreciationCode2;
        public string DepreciationCode2 { get { return _depreciationCode2; } set { _depreciationCode2 = value; OnPropertyChanged(nameof(DepreciationCode2)); } }
        private string _depreciationCode3;
        public string DepreciationCode3 { get { return _depreciationCode3; } set { _depreciationCode3 = value; OnPropertyChanged(nameof(DepreciationCode3)); } }
        private string _depreciationCode4;
        public string DepreciationCode4 { get { return _depreciationCode4; } set { _depreciationCode4 = value; OnPropertyChanged(nameof(DepreciationCode4)); } }
        private string _depreciationCode5;
        public string DepreciationCode5 { get { return _depreciationCode5; } set { _depreciationCode5 = value; OnPropertyChanged(nameof(DepreciationCode5)); } }
        private DateTime? _depreciateFrom;
        public DateTime? DepreciateFrom { get { return _depreciateFrom; } set { _depreciateFrom = value; OnPropertyChanged(nameof(DepreciateFrom)); } }
        private decimal _disposalAmount;
        public decimal DisposalAmount { get { return _disposalAmount; } set { _disposalAmount = value; OnPropertyChanged(nameof(DisposalAmount)); } }
        private decimal _revaluationValue;
        public decimal RevaluationValue { get { return _revaluationValue; } set { _revaluationValue = value; OnPropertyChanged(nameof(RevaluationValue)); } }
        private decimal? _profitOrLossOnSale;
        public decimal? ProfitOrLossOnSale { get { return _profitOrLossOnSale; } set { _profitOrLossOnSale = value; OnPropertyChanged(nameof(ProfitOrLossOnSale)); } }
        private decimal _openingAccumulatedDepreciation1;
        public decimal OpeningAccumulatedDepreciation1 { get { return _openingAccumulatedDepreciation1; } set { _openingAccumulatedDepreciation1 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation1)); } }
        private decimal _openingAccumulatedDepreciation2;
        public decimal OpeningAccumulatedDepreciation2 { get { return _openingAccumulatedDepreciation2; } set { _openingAccumulatedDepreciation2 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation2)); } }
        private decimal _openingAccumulatedDepreciation3;
        public decimal OpeningAccumulatedDepreciation3 { get { return _openingAccumulatedDepreciation3; } set { _openingAccumulatedDepreciation3 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation3)); } }
        private decimal _openingAccumulatedDepreciation4;
        public decimal OpeningAccumulatedDepreciation4 { get { return _openingAccumulatedDepreciation4; } set { _openingAccumulatedDepreciation4 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation4)); } }
        private decimal _openingAccumulatedDepreciation5;
        public decimal OpeningAccumulatedDepreciation5 { get { return _openingAccumulatedDepreciation5; } set { _openingAccumulatedDepreciation5 = value; OnPropertyChanged(nameof(OpeningAccumulatedDepreciation5)); } }
        private bool _isRevaluationValueActive;
        public bool IsRevaluationValueActive { get { return _isRevaluationValueActive; } set { _isRevaluationValueActive = value; OnPropertyChanged(nameof(IsRevaluationValueActive)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private string _assetTypeCode;
        public string AssetTypeCode { get { return _assetTypeCode; } set { _assetTypeCode = value; OnPropertyChanged(nameof(AssetTypeCode)); } }
    }

    public partial class AuthorizationReasonEntity : BaseEntity
    {
        private string _authReasonCode;
        public string AuthReasonCode { get { return _authReasonCode; } set { _authReasonCode = value; OnPropertyChanged(nameof(AuthReasonCode)); } }
        private string _authReasonDesc;
        public string AuthReasonDesc { get { return _authReasonDesc; } set { _authReasonDesc = value; OnPropertyChanged(nameof(AuthReasonDesc)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class AuthorizeTrackingEntity : BaseEntity
    {
        private int _docType;
        public int DocType { get { return _docType; } set { _docType = value; OnPropertyChanged(nameof(DocType)); } }
        private string _authUserName;
        public string AuthUserName { get { return _authUserName; } set { _authUserName = value; OnPropertyChanged(nameof(AuthUserName)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _reasonCode;
        public string ReasonCode { get { return _reasonCode; } set { _reasonCode = value; OnPropertyChanged(nameof(ReasonCode)); } }
        private int _changeType;
        public int ChangeType { get { return _changeType; } set { _changeType = value; OnPropertyChanged(nameof(ChangeType)); } }
        private bool _isAdjust;
        public bool IsAdjust { get { return _isAdjust; } set { _isAdjust = value; OnPropertyChanged(nameof(IsAdjust)); } }
        private decimal _overdueValue;
        public decimal OverdueValue { get { return _overdueValue; } set { _overdueValue = value; OnPropertyChanged(nameof(OverdueValue)); } }
        private decimal _transactionValue;
        public decimal TransactionValue { get { return _transactionValue; } set { _transactionValue = value; OnPropertyChanged(nameof(TransactionValue)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _createdAt;
        public string CreatedAt { get { return _createdAt; } set { _createdAt = value; OnPropertyChanged(nameof(CreatedAt)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
    }

    public partial class AutoCompleteEntity : BaseEntity
    {
        private string _field;
        public string Field { get { return _field; } set { _field = value; OnPropertyChanged(nameof(Field)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
    }

    public partial class BackOrderEntity : BaseEntity
    {
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private decimal _sOQuantity;
        public decimal SOQuantity { get { return _sOQuantity; } set { _sOQuantity = value; OnPropertyChanged(nameof(SOQuantity)); } }
        private decimal _invQuantity;
        public decimal InvQuantity { get { return _invQuantity; } set { _invQuantity = value; OnPropertyChanged(nameof(InvQuantity)); } }
    }

    public partial class BudgetTargetDisplayEntity : BaseEntity
    {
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
        private decimal _budget;
        public decimal Budget { get { return _budget; } set { _budget = value; OnPropertyChanged(nameof(Budget)); } }
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private int _accType;
        public int AccType { get { return _accType; } set { _accType = value; OnPropertyChanged(nameof(AccType)); } }
    }

    public partial class BuildingLocationEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _buildingName;
        public string BuildingName { get { return _buildingName; } set { _buildingName = value; OnPropertyChanged(nameof(BuildingName)); } }
        private string _floor;
        public string Floor { get { return _floor; } set { _floor = value; OnPropertyChanged(nameof(Floor)); } }
        private string _room;
        public string Room { get { return _room; } set { _room = value; OnPropertyChanged(nameof(Room)); } }
        private string _fullLocationDisplay;
        public string FullLocationDisplay { get { return _fullLocationDisplay; } set { _fullLocationDisplay = value; OnPropertyChanged(nameof(FullLocationDisplay)); } }
    }

    public partial class BusinessIntelligenceCubeEntity : BaseEntity
    {
        private string _cubeName;
        public string CubeName { get { return _cubeName; } set { _cubeName = value; OnPropertyChanged(nameof(CubeName)); } }
        private string _displayCubeName;
        public string DisplayCubeName { get { return _displayCubeName; } set { _displayCubeName = value; OnPropertyChanged(nameof(DisplayCubeName)); } }
        private string _viewName;
        public string ViewName { get { return _viewName; } set { _viewName = value; OnPropertyChanged(nameof(ViewName)); } }
        private string _viewDefinition;
        public string ViewDefinition { get { return _viewDefinition; } set { _viewDefinition = value; OnPropertyChanged(nameof(ViewDefinition)); } }
        private bool _isCustomCube;
        public bool IsCustomCube { get { return _isCustomCube; } set { _isCustomCube = value; OnPropertyChanged(nameof(IsCustomCube)); } }
    }

    public partial class BusinessIntelligenceEntity : BaseEntity
    {
        private string _viewName;
        public string ViewName { get { return _viewName; } set { _viewName = value; OnPropertyChanged(nameof(ViewName)); } }
        private bool _customView;
        public bool CustomView { get { return _customView; } set { _customView = value; OnPropertyChanged(nameof(CustomView)); } }
        private string _sQLViewName;
        public string SQLViewName { get { return _sQLViewName; } set { _sQLViewName = value; OnPropertyChanged(nameof(SQLViewName)); } }
        private string _tag;
        public string Tag { get { return _tag; } set { _tag = value; OnPropertyChanged(nameof(Tag)); } }
        private string _viewDesc;
        public string ViewDesc { get { return _viewDesc; } set { _viewDesc = value; OnPropertyChanged(nameof(ViewDesc)); } }
        private int _imageIndex;
        public int ImageIndex { get { return _imageIndex; } set { _imageIndex = value; OnPropertyChanged(nameof(ImageIndex)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private int _cubeType;
        public int CubeType { get { return _cubeType; } set { _cubeType = value; OnPropertyChanged(nameof(CubeType)); } }
        private int _saveType;
        public int SaveType { get { return _saveType; } set { _saveType = value; OnPropertyChanged(nameof(SaveType)); } }
        private bool _isAvailable;
        public bool IsAvailable { get { return _isAvailable; } set { _isAvailable = value; OnPropertyChanged(nameof(IsAvailable)); } }
        private bool _isMain;
        public bool IsMain { get { return _isMain; } set { _isMain = value; OnPropertyChanged(nameof(IsMain)); } }
        private string _userCubeList;
        public string UserCubeList { get { return _userCubeList; } set { _userCubeList = value; OnPropertyChanged(nameof(UserCubeList)); } }
        private string _oldViewName;
        public string OldViewName { get { return _oldViewName; } set { _oldViewName = value; OnPropertyChanged(nameof(OldViewName)); } }
        private string _srNo;
        public string SrNo { get { return _srNo; } set { _srNo = value; OnPropertyChanged(nameof(SrNo)); } }
    }

    public partial class BuyoutCostEntity : BaseEntity
    {
        private int _index;
        public int Index { get { return _index; } set { _index = value; OnPropertyChanged(nameof(Index)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private decimal _cost;
        public decimal Cost { get { return _cost; } set { _cost = value; OnPropertyChanged(nameof(Cost)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private decimal _extendedCost;
        public decimal ExtendedCost { get { return _extendedCost; } set { _extendedCost = value; OnPropertyChanged(nameof(ExtendedCost)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private bool _isReturnQty;
        public bool IsReturnQty { get { return _isReturnQty; } set { _isReturnQty = value; OnPropertyChanged(nameof(IsReturnQty)); } }
        private decimal _unitPrice;
        public decimal UnitPrice { get { return _unitPrice; } set { _unitPrice = value; OnPropertyChanged(nameof(UnitPrice)); } }
    }

    public partial class CRMActivityActionEntity : BaseEntity
    {
        private string _actionDescription;
        public string ActionDescription { get { return _actionDescription; } set { _actionDescription = value; OnPropertyChanged(nameof(ActionDescription)); } }
        private string _assignTo;
        public string AssignTo { get { return _assignTo; } set { _assignTo = value; OnPropertyChanged(nameof(AssignTo)); } }
        private string _actionType;
        public string ActionType { get { return _actionType; } set { _actionType = value; OnPropertyChanged(nameof(ActionType)); } }
        private ObservableCollection<string> _fileList;
        public ObservableCollection<string> FileList { get { return _fileList; } set { _fileList = value; OnPropertyChanged(nameof(FileList)); } }
        private int _activityActionID;
        public int ActivityActionID { get { return _activityActionID; } set { _activityActionID = value; OnPropertyChanged(nameof(ActivityActionID)); } }
        private long _activityID;
        public long ActivityID { get { return _activityID; } set { _activityID = value; OnPropertyChanged(nameof(ActivityID)); } }
        private string _actionStatus;
        public string ActionStatus { get { return _actionStatus; } set { _actionStatus = value; OnPropertyChanged(nameof(ActionStatus)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private string _emailId;
        public string EmailId { get { return _emailId; } set { _emailId = value; OnPropertyChanged(nameof(EmailId)); } }
        private int _cRMActionUpdateFlag;
        public int CRMActionUpdateFlag { get { return _cRMActionUpdateFlag; } set { _cRMActionUpdateFlag = value; OnPropertyChanged(nameof(CRMActionUpdateFlag)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private string _activityName;
        public string ActivityName { get { return _activityName; } set { _activityName = value; OnPropertyChanged(nameof(ActivityName)); } }
        private string _signText;
        public string SignText { get { return _signText; } set { _signText = value; OnPropertyChanged(nameof(SignText)); } }
        private DateTime _updateDate;
        public DateTime UpdateDate { get { return _updateDate; } set { _updateDate = value; OnPropertyChanged(nameof(UpdateDate)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
        private bool _isOverDue;
        public bool IsOverDue { get { return _isOverDue; } set { _isOverDue = value; OnPropertyChanged(nameof(IsOverDue)); } }
        private string _assignToold;
        public string AssignToold { get { return _assignToold; } set { _assignToold = value; OnPropertyChanged(nameof(AssignToold)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private bool _isActionReopened;
        public bool IsActionReopened { get { return _isActionReopened; } set { _isActionReopened = value; OnPropertyChanged(nameof(IsActionReopened)); } }
        private bool _isNotifyOnSalesDocuments;
        public bool IsNotifyOnSalesDocuments { get { return _isNotifyOnSalesDocuments; } set { _isNotifyOnSalesDocuments = value; OnPropertyChanged(nameof(IsNotifyOnSalesDocuments)); } }
        private string _actionReopenedUserName;
        public string ActionReopenedUserName { get { return _actionReopenedUserName; } set { _actionReopenedUserName = value; OnPropertyChanged(nameof(ActionReopenedUserName)); } }
        private bool _isCalendar;
        public bool IsCalendar { get { return _isCalendar; } set { _isCalendar = value; OnPropertyChanged(nameof(IsCalendar)); } }
        private DateTime _startTime;
        public DateTime StartTime { get { return _startTime; } set { _startTime = value; OnPropertyChanged(nameof(StartTime)); } }
        private DateTime _endTime;
        public DateTime EndTime { get { return _endTime; } set { _endTime = value; OnPropertyChanged(nameof(EndTime)); } }
        private string _activityGroupName;
        public string ActivityGroupName { get { return _activityGroupName; } set { _activityGroupName = value; OnPropertyChanged(nameof(ActivityGroupName)); } }
    }

    public partial class CRMActivityEntity : BaseEntity
    {
        private long _activityID;
        public long ActivityID { get { return _activityID; } set { _activityID = value; OnPropertyChanged(nameof(ActivityID)); } }
        private string _activityName;
        public string ActivityName { get { return _activityName; } set { _activityName = value; OnPropertyChanged(nameof(ActivityName)); } }
        private string _activityGroupName;
        public string ActivityGroupName { get { return _activityGroupName; } set { _activityGroupName = value; OnPropertyChanged(nameof(ActivityGroupName)); } }
        private string _activityCreatedUser;
        public string ActivityCreatedUser { get { return _activityCreatedUser; } set { _activityCreatedUser = value; OnPropertyChanged(nameof(ActivityCreatedUser)); } }
        private string _customerNumber;
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; OnPropertyChanged(nameof(CustomerNumber)); } }
        private string _activityStatus;
        public string ActivityStatus { get { return _activityStatus; } set { _activityStatus = value; OnPropertyChanged(nameof(ActivityStatus)); } }
        private DateTime _activityDueDate;
        public DateTime ActivityDueDate { get { return _activityDueDate; } set { _activityDueDate = value; OnPropertyChanged(nameof(ActivityDueDate)); } }
        private string _vendorNumber;
        public string VendorNumber { get { return _vendorNumber; } set { _vendorNumber = value; OnPropertyChanged(nameof(VendorNumber)); } }
        private string _inventoryItemNumber;
        public string InventoryItemNumber { get { return _inventoryItemNumber; } set { _inventoryItemNumber = value; OnPropertyChanged(nameof(InventoryItemNumber)); } }
        private string _customerContactNo;
        public string CustomerContactNo { get { return _customerContactNo; } set { _customerContactNo = value; OnPropertyChanged(nameof(CustomerContactNo)); } }
        private string _vendorContactNo;
        public string VendorContactNo { get { return _vendorContactNo; } set { _vendorContactNo = value; OnPropertyChanged(nameof(VendorContactNo)); } }
        private bool _isOverDue;
        public bool IsOverDue { get { return _isOverDue; } set { _isOverDue = value; OnPropertyChanged(nameof(IsOverDue)); } }
        private string _activityDescription;
        public string ActivityDescription { get { return _activityDescription; } set { _activityDescription = value; OnPropertyChanged(nameof(ActivityDescription)); } }
        private DateTime _activityCreatedDate;
        public DateTime ActivityCreatedDate { get { return _activityCreatedDate; } set { _activityCreatedDate = value; OnPropertyChanged(nameof(ActivityCreatedDate)); } }
        private double _latitude;
        public double Latitude { get { return _latitude; } set { _latitude = value; OnPropertyChanged(nameof(Latitude)); } }
        private double _longitude;
        public double Longitude { get { return _longitude; } set { _longitude = value; OnPropertyChanged(nameof(Longitude)); } }
        private string _activityPriority;
        public string ActivityPriority { get { return _activityPriority; } set { _activityPriority = value; OnPropertyChanged(nameof(ActivityPriority)); } }
        private bool _isNotifyOwnerofActions;
        public bool IsNotifyOwnerofActions { get { return _isNotifyOwnerofActions; } set { _isNotifyOwnerofActions = value; OnPropertyChanged(nameof(IsNotifyOwnerofActions)); } }
        private byte _transactionType;
        public byte TransactionType { get { return _transactionType; } set { _transactionType = value; OnPropertyChanged(nameof(TransactionType)); } }
        private ObservableCollection<string> _fileList;
        public ObservableCollection<string> FileList { get { return _fileList; } set { _fileList = value; OnPropertyChanged(nameof(FileList)); } }
        private bool _isNotifyGroupofActivity;
        public bool IsNotifyGroupofActivity { get { return _isNotifyGroupofActivity; } set { _isNotifyGroupofActivity = value; OnPropertyChanged(nameof(IsNotifyGroupofActivity)); } }
        private ObservableCollection<CRMActivityActionEntity> _cRMActivityActionEntities;
        public ObservableCollection<CRMActivityActionEntity> CRMActivityActionEntities { get { return _cRMActivityActionEntities; } set { _cRMActivityActionEntities = value; OnPropertyChanged(nameof(CRMActivityActionEntities)); } }
        private string _custPhoneNo;
        public string CustPhoneNo { get { return _custPhoneNo; } set { _custPhoneNo = value; OnPropertyChanged(nameof(CustPhoneNo)); } }
        private string _custMobileNo;
        public string CustMobileNo { get { return _custMobileNo; } set { _custMobileNo = value; OnPropertyChanged(nameof(CustMobileNo)); } }
        private string _custEmailId;
        public string CustEmailId { get { return _custEmailId; } set { _custEmailId = value; OnPropertyChanged(nameof(CustEmailId)); } }
        private string _custAddress;
        public string CustAddress { get { return _custAddress; } set { _custAddress = value; OnPropertyChanged(nameof(CustAddress)); } }
        private decimal _salesPipelinePercentage;
        public decimal SalesPipelinePercentage { get { return _salesPipelinePercentage; } set { _salesPipelinePercentage = value; OnPropertyChanged(nameof(SalesPipelinePercentage)); } }
        private string _salesPipelineText;
        public string SalesPipelineText { get { return _salesPipelineText; } set { _salesPipelineText = value; OnPropertyChanged(nameof(SalesPipelineText)); } }
        private string _projectNumber;
        public string ProjectNumber { get { return _projectNumber; } set { _projectNumber = value; OnPropertyChanged(nameof(ProjectNumber)); } }
        private string _transactionNumber;
        public string TransactionNumber { get { return _transactionNumber; } set { _transactionNumber = value; OnPropertyChanged(nameof(TransactionNumber)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private decimal _valueText;
        public decimal ValueText { get { return _valueText; } set { _valueText = value; OnPropertyChanged(nameof(ValueText)); } }
        private int _customerProspect;
        public int CustomerProspect { get { return _customerProspect; } set { _customerProspect = value; OnPropertyChanged(nameof(CustomerProspect)); } }
        private string _prosName;
        public string ProsName { get { return _prosName; } set { _prosName = value; OnPropertyChanged(nameof(ProsName)); } }
        private string _prosCompanyName;
        public string ProsCompanyName { get { return _prosCompanyName; } set { _prosCompanyName = value; OnPropertyChanged(nameof(ProsCompanyName)); } }
        private string _customerDescription;
        public string CustomerDescription { get { return _customerDescription; } set { _customerDescription = value; OnPropertyChanged(nameof(CustomerDescription)); } }
        private string _vendorDescription;
        public string VendorDescription { get { return _vendorDescription; } set { _vendorDescription = value; OnPropertyChanged(nameof(VendorDescription)); } }
        private string _inventoryItemDescription;
        public string InventoryItemDescription { get { return _inventoryItemDescription; } set { _inventoryItemDescription = value; OnPropertyChanged(nameof(InventoryItemDescription)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private bool _isNotificationRead;
        public bool IsNotificationRead { get { return _isNotificationRead; } set { _isNotificationRead = value; OnPropertyChanged(nameof(IsNotificationRead)); } }
        private bool _isSalesGroup;
        public bool IsSalesGroup { get { return _isSalesGroup; } set { _isSalesGroup = value; OnPropertyChanged(nameof(IsSalesGroup)); } }
        private string _cRMItemTypeOptFieldsEntities;
        public string CRMItemTypeOptFieldsEntities { get { return _cRMItemTypeOptFieldsEntities; } set { _cRMItemTypeOptFieldsEntities = value; OnPropertyChanged(nameof(CRMItemTypeOptFieldsEntities)); } }
        private string _notiificationRead;
        public string NotiificationRead { get { return _notiificationRead; } set { _notiificationRead = value; OnPropertyChanged(nameof(NotiificationRead)); } }
        private string _notificationsType;
        public string NotificationsType { get { return _notificationsType; } set { _notificationsType = value; OnPropertyChanged(nameof(NotificationsType)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private string _unAssignedUserCount;
        public string UnAssignedUserCount { get { return _unAssignedUserCount; } set { _unAssignedUserCount = value; OnPropertyChanged(nameof(UnAssignedUserCount)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private DateTime _notificationReadDate;
        public DateTime NotificationReadDate { get { return _notificationReadDate; } set { _notificationReadDate = value; OnPropertyChanged(nameof(NotificationReadDate)); } }
    }

    public partial class CRMActivityTaskEntity : BaseEntity
    {
    }

    public partial class CRMCalendarEntity : BaseEntity
    {
        private int _resourceId;
        public int ResourceId { get { return _resourceId; } set { _resourceId = value; OnPropertyChanged(nameof(ResourceId)); } }
        private string _assignTo;
        public string AssignTo { get { return _assignTo; } set { _assignTo = value; OnPropertyChanged(nameof(AssignTo)); } }
    }

    public partial class CRMCustomerNoteEntitiy : BaseEntity
    {
        private int _activityActionId;
        public int ActivityActionId { get { return _activityActionId; } set { _activityActionId = value; OnPropertyChanged(nameof(ActivityActionId)); } }
        private long _activityID;
        public long ActivityID { get { return _activityID; } set { _activityID = value; OnPropertyChanged(nameof(ActivityID)); } }
        private string _customerNote;
        public string CustomerNote { get { return _customerNote; } set { _customerNote = value; OnPropertyChanged(nameof(CustomerNote)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _poupModule;
        public string PoupModule { get { return _poupModule; } set { _poupModule = value; OnPropertyChanged(nameof(PoupModule)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private bool _isRead;
        public bool IsRead { get { return _isRead; } set { _isRead = value; OnPropertyChanged(nameof(IsRead)); } }
    }

    public partial class CRMFunnelChartEntity : BaseEntity
    {
    }

    public partial class CRMItemTypeOptFieldsEntity : BaseEntity
    {
        private string _itemList;
        public string ItemList { get { return _itemList; } set { _itemList = value; OnPropertyChanged(nameof(ItemList)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _fieldType;
        public int FieldType { get { return _fieldType; } set { _fieldType = value; OnPropertyChanged(nameof(FieldType)); } }
        private ObservableCollection<ItemListEntity> _itemListForComboEntities;
        public ObservableCollection<ItemListEntity> ItemListForComboEntities { get { return _itemListForComboEntities; } set { _itemListForComboEntities = value; OnPropertyChanged(nameof(ItemListForComboEntities)); } }
        private int _fieldId;
        public int FieldId { get { return _fieldId; } set { _fieldId = value; OnPropertyChanged(nameof(FieldId)); } }
        private ObservableCollection<ItemListEntity> _itemListForComboEntitiesCopy;
        public ObservableCollection<ItemListEntity> ItemListForComboEntitiesCopy { get { return _itemListForComboEntitiesCopy; } set { _itemListForComboEntitiesCopy = value; OnPropertyChanged(nameof(ItemListForComboEntitiesCopy)); } }
        private bool _isEnabledItemList;
        public bool IsEnabledItemList { get { return _isEnabledItemList; } set { _isEnabledItemList = value; OnPropertyChanged(nameof(IsEnabledItemList)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
        private string _controlGUID;
        public string ControlGUID { get { return _controlGUID; } set { _controlGUID = value; OnPropertyChanged(nameof(ControlGUID)); } }
        private bool _isMandatory;
        public bool IsMandatory { get { return _isMandatory; } set { _isMandatory = value; OnPropertyChanged(nameof(IsMandatory)); } }
        private int _selectedFieldType;
        public int SelectedFieldType { get { return _selectedFieldType; } set { _selectedFieldType = value; OnPropertyChanged(nameof(SelectedFieldType)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private string _selectedFieldTypeEntity;
        public string SelectedFieldTypeEntity { get { return _selectedFieldTypeEntity; } set { _selectedFieldTypeEntity = value; OnPropertyChanged(nameof(SelectedFieldTypeEntity)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _fieldName;
        public string FieldName { get { return _fieldName; } set { _fieldName = value; OnPropertyChanged(nameof(FieldName)); } }
        private string _displayOrder;
        public string DisplayOrder { get { return _displayOrder; } set { _displayOrder = value; OnPropertyChanged(nameof(DisplayOrder)); } }
        private bool _isCustomField;
        public bool isCustomField { get { return _isCustomField; } set { _isCustomField = value; OnPropertyChanged(nameof(isCustomField)); } }
        private bool _isVisibleItemListBtn;
        public bool IsVisibleItemListBtn { get { return _isVisibleItemListBtn; } set { _isVisibleItemListBtn = value; OnPropertyChanged(nameof(IsVisibleItemListBtn)); } }
        private string _selectedComboItem;
        public string SelectedComboItem { get { return _selectedComboItem; } set { _selectedComboItem = value; OnPropertyChanged(nameof(SelectedComboItem)); } }
        private string _createdBy;
        public string CreatedBy { get { return _createdBy; } set { _createdBy = value; OnPropertyChanged(nameof(CreatedBy)); } }
        private string _updatedBy;
        public string UpdatedBy { get { return _updatedBy; } set { _updatedBy = value; OnPropertyChanged(nameof(UpdatedBy)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private int _itemTypeId;
        public int ItemTypeId { get { return _itemTypeId; } set { _itemTypeId = value; OnPropertyChanged(nameof(ItemTypeId)); } }
    }

    public partial class CRMNotificationEntiry : BaseEntity
    {
        private bool _isActivateCRMNotification;
        public bool IsActivateCRMNotification { get { return _isActivateCRMNotification; } set { _isActivateCRMNotification = value; OnPropertyChanged(nameof(IsActivateCRMNotification)); } }
        private string _actionNotification;
        public string ActionNotification { get { return _actionNotification; } set { _actionNotification = value; OnPropertyChanged(nameof(ActionNotification)); } }
        private string _activityNotification;
        public string ActivityNotification { get { return _activityNotification; } set { _activityNotification = value; OnPropertyChanged(nameof(ActivityNotification)); } }
        private string _actionAssignedNotification;
        public string ActionAssignedNotification { get { return _actionAssignedNotification; } set { _actionAssignedNotification = value; OnPropertyChanged(nameof(ActionAssignedNotification)); } }
        private string _emailActionNotification;
        public string EmailActionNotification { get { return _emailActionNotification; } set { _emailActionNotification = value; OnPropertyChanged(nameof(EmailActionNotification)); } }
    }

    public partial class CRMUserEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
    }

    public partial class CashData : BaseEntity
    {
        private string _focusedColumn;
        public string FocusedColumn { get { return _focusedColumn; } set { _focusedColumn = value; OnPropertyChanged(nameof(FocusedColumn)); } }
    }

    public partial class CenterEntEntity : BaseEntity
    {
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private int _credits;
        public int Credits { get { return _credits; } set { _credits = value; OnPropertyChanged(nameof(Credits)); } }
        private string _debits;
        public string Debits { get { return _debits; } set { _debits = value; OnPropertyChanged(nameof(Debits)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
    }

    public partial class CenterLineEntity : BaseEntity
    {
        private decimal _percent;
        public decimal Percent { get { return _percent; } set { _percent = value; OnPropertyChanged(nameof(Percent)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _centerDesc;
        public string CenterDesc { get { return _centerDesc; } set { _centerDesc = value; OnPropertyChanged(nameof(CenterDesc)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
        private string _acctNumber;
        public string AcctNumber { get { return _acctNumber; } set { _acctNumber = value; OnPropertyChanged(nameof(AcctNumber)); } }
        private bool _isEnabled;
        public bool IsEnabled { get { return _isEnabled; } set { _isEnabled = value; OnPropertyChanged(nameof(IsEnabled)); } }
    }

    public partial class CenterLinesEntity : BaseEntity
    {
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _acctNumber;
        public string AcctNumber { get { return _acctNumber; } set { _acctNumber = value; OnPropertyChanged(nameof(AcctNumber)); } }
        private string _accountType;
        public string AccountType { get { return _accountType; } set { _accountType = value; OnPropertyChanged(nameof(AccountType)); } }
        private string _journalLineNo;
        public string JournalLineNo { get { return _journalLineNo; } set { _journalLineNo = value; OnPropertyChanged(nameof(JournalLineNo)); } }
        private string _acctDescription;
        public string AcctDescription { get { return _acctDescription; } set { _acctDescription = value; OnPropertyChanged(nameof(AcctDescription)); } }
        private decimal _revenue;
        public decimal Revenue { get { return _revenue; } set { _revenue = value; OnPropertyChanged(nameof(Revenue)); } }
        private decimal _expense;
        public decimal Expense { get { return _expense; } set { _expense = value; OnPropertyChanged(nameof(Expense)); } }
        private decimal _asset;
        public decimal Asset { get { return _asset; } set { _asset = value; OnPropertyChanged(nameof(Asset)); } }
    }

    public partial class CenterPickCustomEntity : BaseEntity
    {
    }

    public partial class CenterPickerTreeViewDataEntity : BaseEntity
    {
        private string _node;
        public string Node { get { return _node; } set { _node = value; OnPropertyChanged(nameof(Node)); } }
        private int _parentID;
        public int ParentID { get { return _parentID; } set { _parentID = value; OnPropertyChanged(nameof(ParentID)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private bool _isTreeForeColor;
        public bool IsTreeForeColor { get { return _isTreeForeColor; } set { _isTreeForeColor = value; OnPropertyChanged(nameof(IsTreeForeColor)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
    }

    public partial class CentersPartialEntity : BaseEntity
    {
        private string _level2;
        public string Level2 { get { return _level2; } set { _level2 = value; OnPropertyChanged(nameof(Level2)); } }
        private string _level3;
        public string Level3 { get { return _level3; } set { _level3 = value; OnPropertyChanged(nameof(Level3)); } }
        private string _level4;
        public string Level4 { get { return _level4; } set { _level4 = value; OnPropertyChanged(nameof(Level4)); } }
        private string _level5;
        public string Level5 { get { return _level5; } set { _level5 = value; OnPropertyChanged(nameof(Level5)); } }
        private string _level1;
        public string Level1 { get { return _level1; } set { _level1 = value; OnPropertyChanged(nameof(Level1)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
    }

    public partial class CityListEntity : BaseEntity
    {
    }

    public partial class ClearDataDisplayEntity : BaseEntity
    {
        private DateTime _clearOnBefore;
        public DateTime ClearOnBefore { get { return _clearOnBefore; } set { _clearOnBefore = value; OnPropertyChanged(nameof(ClearOnBefore)); } }
        private bool _bankRecon;
        public bool BankRecon { get { return _bankRecon; } set { _bankRecon = value; OnPropertyChanged(nameof(BankRecon)); } }
        private bool _inventoryTracking;
        public bool InventoryTracking { get { return _inventoryTracking; } set { _inventoryTracking = value; OnPropertyChanged(nameof(InventoryTracking)); } }
        private bool _vATDetail;
        public bool VATDetail { get { return _vATDetail; } set { _vATDetail = value; OnPropertyChanged(nameof(VATDetail)); } }
        private bool _paidInvandReceipts;
        public bool PaidInvandReceipts { get { return _paidInvandReceipts; } set { _paidInvandReceipts = value; OnPropertyChanged(nameof(PaidInvandReceipts)); } }
        private bool _clearedQUSORO;
        public bool ClearedQUSORO { get { return _clearedQUSORO; } set { _clearedQUSORO = value; OnPropertyChanged(nameof(ClearedQUSORO)); } }
        private bool _paidInvandPayments;
        public bool PaidInvandPayments { get { return _paidInvandPayments; } set { _paidInvandPayments = value; OnPropertyChanged(nameof(PaidInvandPayments)); } }
        private bool _clearedPO;
        public bool ClearedPO { get { return _clearedPO; } set { _clearedPO = value; OnPropertyChanged(nameof(ClearedPO)); } }
        private bool _custWithoutSales;
        public bool CustWithoutSales { get { return _custWithoutSales; } set { _custWithoutSales = value; OnPropertyChanged(nameof(CustWithoutSales)); } }
        private bool _invAdj;
        public bool InvAdj { get { return _invAdj; } set { _invAdj = value; OnPropertyChanged(nameof(InvAdj)); } }
        private bool _invAsm;
        public bool InvAsm { get { return _invAsm; } set { _invAsm = value; OnPropertyChanged(nameof(InvAsm)); } }
        private bool _invTrf;
        public bool InvTrf { get { return _invTrf; } set { _invTrf = value; OnPropertyChanged(nameof(InvTrf)); } }
        private bool _itemsWithoutSales;
        public bool ItemsWithoutSales { get { return _itemsWithoutSales; } set { _itemsWithoutSales = value; OnPropertyChanged(nameof(ItemsWithoutSales)); } }
        private bool _depositSlips;
        public bool DepositSlips { get { return _depositSlips; } set { _depositSlips = value; OnPropertyChanged(nameof(DepositSlips)); } }
        private bool _jEDocuments;
        public bool JEDocuments { get { return _jEDocuments; } set { _jEDocuments = value; OnPropertyChanged(nameof(JEDocuments)); } }
    }

    public partial class CoOptEntity : BaseEntity
    {
        private int _gPCalcInvLevel;
        public int GPCalcInvLevel { get { return _gPCalcInvLevel; } set { _gPCalcInvLevel = value; OnPropertyChanged(nameof(GPCalcInvLevel)); } }
        private bool _isESDEnabled;
        public bool IsESDEnabled { get { return _isESDEnabled; } set { _isESDEnabled = value; OnPropertyChanged(nameof(IsESDEnabled)); } }
        private string _eSDCountry;
        public string ESDCountry { get { return _eSDCountry; } set { _eSDCountry = value; OnPropertyChanged(nameof(ESDCountry)); } }
        private int _gPCalcLPP;
        public int GPCalcLPP { get { return _gPCalcLPP; } set { _gPCalcLPP = value; OnPropertyChanged(nameof(GPCalcLPP)); } }
        private int _depreciationCalculationMethod;
        public int DepreciationCalculationMethod { get { return _depreciationCalculationMethod; } set { _depreciationCalculationMethod = value; OnPropertyChanged(nameof(DepreciationCalculationMethod)); } }
        private bool _activateProcessingDocument;
        public bool ActivateProcessingDocument { get { return _activateProcessingDocument; } set { _activateProcessingDocument = value; OnPropertyChanged(nameof(ActivateProcessingDocument)); } }
        private bool _isCustStockCodes;
        public bool IsCustStockCodes { get { return _isCustStockCodes; } set { _isCustStockCodes = value; OnPropertyChanged(nameof(IsCustStockCodes)); } }
        private bool _aRSalesPersonLevel;
        public bool ARSalesPersonLevel { get { return _aRSalesPersonLevel; } set { _aRSalesPersonLevel = value; OnPropertyChanged(nameof(ARSalesPersonLevel)); } }
        private bool _invRec;
        public bool InvRec { get { return _invRec; } set { _invRec = value; OnPropertyChanged(nameof(InvRec)); } }
        private int _sOUnavailable;
        public int SOUnavailable { get { return _sOUnavailable; } set { _sOUnavailable = value; OnPropertyChanged(nameof(SOUnavailable)); } }
        private string _airUsername;
        public string AirUsername { get { return _airUsername; } set { _airUsername = value; OnPropertyChanged(nameof(AirUsername)); } }
        private int _blockOnOverdueORD;
        public int BlockOnOverdueORD { get { return _blockOnOverdueORD; } set { _blockOnOverdueORD = value; OnPropertyChanged(nameof(BlockOnOverdueORD)); } }
        private int _salesPersonReq;
        public int SalesPersonReq { get { return _salesPersonReq; } set { _salesPersonReq = value; OnPropertyChanged(nameof(SalesPersonReq)); } }
        private string _airURL;
        public string AirURL { get { return _airURL; } set { _airURL = value; OnPropertyChanged(nameof(AirURL)); } }
        private string _airAccNo;
        public string AirAccNo { get { return _airAccNo; } set { _airAccNo = value; OnPropertyChanged(nameof(AirAccNo)); } }
        private int _recCodeConvention;
        public int RecCodeConvention { get { return _recCodeConvention; } set { _recCodeConvention = value; OnPropertyChanged(nameof(RecCodeConvention)); } }
        private bool _invSessOnly;
        public bool InvSessOnly { get { return _invSessOnly; } set { _invSessOnly = value; OnPropertyChanged(nameof(InvSessOnly)); } }
        private int _reqRec;
        public int ReqRec { get { return _reqRec; } set { _reqRec = value; OnPropertyChanged(nameof(ReqRec)); } }
        private decimal _blockOverCreditLimitINV;
        public decimal BlockOverCreditLimitINV { get { return _blockOverCreditLimitINV; } set { _blockOverCreditLimitINV = value; OnPropertyChanged(nameof(BlockOverCreditLimitINV)); } }
        private string _airPassword;
        public string AirPassword { get { return _airPassword; } set { _airPassword = value; OnPropertyChanged(nameof(AirPassword)); } }
        private string _airKey;
        public string AirKey { get { return _airKey; } set { _airKey = value; OnPropertyChanged(nameof(AirKey)); } }
        private int _aRDefDept;
        public int ARDefDept { get { return _aRDefDept; } set { _aRDefDept = value; OnPropertyChanged(nameof(ARDefDept)); } }
        private int _blockOnOverdueINV;
        public int BlockOnOverdueINV { get { return _blockOnOverdueINV; } set { _blockOnOverdueINV = value; OnPropertyChanged(nameof(BlockOnOverdueINV)); } }
        private bool _aRRequestVAT;
        public bool ARRequestVAT { get { return _aRRequestVAT; } set { _aRRequestVAT = value; OnPropertyChanged(nameof(ARRequestVAT)); } }
        private int _rDepartmentReq;
        public int RDepartmentReq { get { return _rDepartmentReq; } set { _rDepartmentReq = value; OnPropertyChanged(nameof(RDepartmentReq)); } }
        private string _aRLaybyPricelist;
        public string ARLaybyPricelist { get { return _aRLaybyPricelist; } set { _aRLaybyPricelist = value; OnPropertyChanged(nameof(ARLaybyPricelist)); } }
        private bool _isAllowReceiptOnSalesOrder;
        public bool IsAllowReceiptOnSalesOrder { get { return _isAllowReceiptOnSalesOrder; } set { _isAllowReceiptOnSalesOrder = value; OnPropertyChanged(nameof(IsAllowReceiptOnSalesOrder)); } }
        private bool _blockOrigInvReprint;
        public bool BlockOrigInvReprint { get { return _blockOrigInvReprint; } set { _blockOrigInvReprint = value; OnPropertyChanged(nameof(BlockOrigInvReprint)); } }
        private bool _isLaybyPriceList;
        public bool IsLaybyPriceList { get { return _isLaybyPriceList; } set { _isLaybyPriceList = value; OnPropertyChanged(nameof(IsLaybyPriceList)); } }
        private bool _pCAllocPerc;
        public bool PCAllocPerc { get { return _pCAllocPerc; } set { _pCAllocPerc = value; OnPropertyChanged(nameof(PCAllocPerc)); } }
        private bool _aRDefSP;
        public bool ARDefSP { get { return _aRDefSP; } set { _aRDefSP = value; OnPropertyChanged(nameof(ARDefSP)); } }
        private decimal _aRIncludeOpenOrdersInCreditLimit;
        public decimal ARIncludeOpenOrdersInCreditLimit { get { return _aRIncludeOpenOrdersInCreditLimit; } set { _aRIncludeOpenOrdersInCreditLimit = value; OnPropertyChanged(nameof(ARIncludeOpenOrdersInCreditLimit)); } }
        private decimal _overCreditLimit;
        public decimal OverCreditLimit { get { return _overCreditLimit; } set { _overCreditLimit = value; OnPropertyChanged(nameof(OverCreditLimit)); } }
        private int _payCodeConvention;
        public int PayCodeConvention { get { return _payCodeConvention; } set { _payCodeConvention = value; OnPropertyChanged(nameof(PayCodeConvention)); } }
        private string _recCodeConSeg1CharType;
        public string RecCodeConSeg1CharType { get { return _recCodeConSeg1CharType; } set { _recCodeConSeg1CharType = value; OnPropertyChanged(nameof(RecCodeConSeg1CharType)); } }
        private string _recCodeConSeg2CharType;
        public string RecCodeConSeg2CharType { get { return _recCodeConSeg2CharType; } set { _recCodeConSeg2CharType = value; OnPropertyChanged(nameof(RecCodeConSeg2CharType)); } }
        private string _sMTPUser;
        public string SMTPUser { get { return _sMTPUser; } set { _sMTPUser = value; OnPropertyChanged(nameof(SMTPUser)); } }
        private string _sMTPPwd;
        public string SMTPPwd { get { return _sMTPPwd; } set { _sMTPPwd = value; OnPropertyChanged(nameof(SMTPPwd)); } }
        private int _refReq;
        public int RefReq { get { return _refReq; } set { _refReq = value; OnPropertyChanged(nameof(RefReq)); } }
        private bool _aRSplitPmtOnCOD;
        public bool ARSplitPmtOnCOD { get { return _aRSplitPmtOnCOD; } set { _aRSplitPmtOnCOD = value; OnPropertyChanged(nameof(ARSplitPmtOnCOD)); } }
        private decimal _creditBlockSOLimit;
        public decimal CreditBlockSOLimit { get { return _creditBlockSOLimit; } set { _creditBlockSOLimit = value; OnPropertyChanged(nameof(CreditBlockSOLimit)); } }
        private int _recCodeConSeg1CharCount;
        public int RecCodeConSeg1CharCount { get { return _recCodeConSeg1CharCount; } set { _recCodeConSeg1CharCount = value; OnPropertyChanged(nameof(RecCodeConSeg1CharCount)); } }
        private int _recCodeConSeg2CharCount;
        public int RecCodeConSeg2CharCount { get { return _recCodeConSeg2CharCount; } set { _recCodeConSeg2CharCount = value; OnPropertyChanged(nameof(RecCodeConSeg2CharCount)); } }
        private decimal _creditBlockSILimit;
        public decimal CreditBlockSILimit { get { return _creditBlockSILimit; } set { _creditBlockSILimit = value; OnPropertyChanged(nameof(CreditBlockSILimit)); } }
        private bool _pCSales;
        public bool PCSales { get { return _pCSales; } set { _pCSales = value; OnPropertyChanged(nameof(PCSales)); } }
        private bool _isCustAttchEmailPassword;
        public bool IsCustAttchEmailPassword { get { return _isCustAttchEmailPassword; } set { _isCustAttchEmailPassword = value; OnPropertyChanged(nameof(IsCustAttchEmailPassword)); } }
        private bool _autoInvokeDA;
        public bool AutoInvokeDA { get { return _autoInvokeDA; } set { _autoInvokeDA = value; OnPropertyChanged(nameof(AutoInvokeDA)); } }
        private string _mobileUserDashandTrackingURL;
        public string MobileUserDashandTrackingURL { get { return _mobileUserDashandTrackingURL; } set { _mobileUserDashandTrackingURL = value; OnPropertyChanged(nameof(MobileUserDashandTrackingURL)); } }
        private bool _blockOnOverdueORDConvert;
        public bool BlockOnOverdueORDConvert { get { return _blockOnOverdueORDConvert; } set { _blockOnOverdueORDConvert = value; OnPropertyChanged(nameof(BlockOnOverdueORDConvert)); } }
        private bool _overCreditLimitConvert;
        public bool OverCreditLimitConvert { get { return _overCreditLimitConvert; } set { _overCreditLimitConvert = value; OnPropertyChanged(nameof(OverCreditLimitConvert)); } }
        private bool _aRClearDocs;
        public bool ARClearDocs { get { return _aRClearDocs; } set { _aRClearDocs = value; OnPropertyChanged(nameof(ARClearDocs)); } }
        private string _autoSMSQu;
        public string AutoSMSQu { get { return _autoSMSQu; } set { _autoSMSQu = value; OnPropertyChanged(nameof(AutoSMSQu)); } }
        private string _autoSMSSO;
        public string AutoSMSSO { get { return _autoSMSSO; } set { _autoSMSSO = value; OnPropertyChanged(nameof(AutoSMSSO)); } }
        private string _autoSMSInv;
        public string AutoSMSInv { get { return _autoSMSInv; } set { _autoSMSInv = value; OnPropertyChanged(nameof(AutoSMSInv)); } }
        private bool _creditRequestActive;
        public bool CreditRequestActive { get { return _creditRequestActive; } set { _creditRequestActive = value; OnPropertyChanged(nameof(CreditRequestActive)); } }
        private string _payCodeConSeg1CharType;
        public string PayCodeConSeg1CharType { get { return _payCodeConSeg1CharType; } set { _payCodeConSeg1CharType = value; OnPropertyChanged(nameof(PayCodeConSeg1CharType)); } }
        private string _payCodeConSeg2CharType;
        public string PayCodeConSeg2CharType { get { return _payCodeConSeg2CharType; } set { _payCodeConSeg2CharType = value; OnPropertyChanged(nameof(PayCodeConSeg2CharType)); } }
        private decimal _aRMinValueForVAT;
        public decimal ARMinValueForVAT { get { return _aRMinValueForVAT; } set { _aRMinValueForVAT = value; OnPropertyChanged(nameof(ARMinValueForVAT)); } }
        private string _eRPassword;
        public string ERPassword { get { return _eRPassword; } set { _eRPassword = value; OnPropertyChanged(nameof(ERPassword)); } }
        private string _eRServerName;
        public string ERServerName { get { return _eRServerName; } set { _eRServerName = value; OnPropertyChanged(nameof(ERServerName)); } }
        private string _eRUsername;
        public string ERUsername { get { return _eRUsername; } set { _eRUsername = value; OnPropertyChanged(nameof(ERUsername)); } }
        private string _manPromtekLoc;
        public string ManPromtekLoc { get { return _manPromtekLoc; } set { _manPromtekLoc = value; OnPropertyChanged(nameof(ManPromtekLoc)); } }
        private bool _aRLaybySO;
        public bool ARLaybySO { get { return _aRLaybySO; } set { _aRLaybySO = value; OnPropertyChanged(nameof(ARLaybySO)); } }
        private bool _aRAllowProcessTotal;
        public bool ARAllowProcessTotal { get { return _aRAllowProcessTotal; } set { _aRAllowProcessTotal = value; OnPropertyChanged(nameof(ARAllowProcessTotal)); } }
        private bool _negInv;
        public bool NegInv { get { return _negInv; } set { _negInv = value; OnPropertyChanged(nameof(NegInv)); } }
        private bool _projSales;
        public bool ProjSales { get { return _projSales; } set { _projSales = value; OnPropertyChanged(nameof(ProjSales)); } }
        private decimal _decBlockOverCreditLimitINV;
        public decimal DecBlockOverCreditLimitINV { get { return _decBlockOverCreditLimitINV; } set { _decBlockOverCreditLimitINV = value; OnPropertyChanged(nameof(DecBlockOverCreditLimitINV)); } }
        private bool _isAutoSMSQu;
        public bool IsAutoSMSQu { get { return _isAutoSMSQu; } set { _isAutoSMSQu = value; OnPropertyChanged(nameof(IsAutoSMSQu)); } }
        private bool _isAutoSMSSO;
        public bool IsAutoSMSSO { get { return _isAutoSMSSO; } set { _isAutoSMSSO = value; OnPropertyChanged(nameof(IsAutoSMSSO)); } }
        private bool _isAutoSMSInv;
        public bool IsAutoSMSInv { get { return _isAutoSMSInv; } set { _isAutoSMSInv = value; OnPropertyChanged(nameof(IsAutoSMSInv)); } }
        private int _recPeriod2;
        public int RecPeriod2 { get { return _recPeriod2; } set { _recPeriod2 = value; OnPropertyChanged(nameof(RecPeriod2)); } }
        private decimal _blockOverCreditLimitSO;
        public decimal BlockOverCreditLimitSO { get { return _blockOverCreditLimitSO; } set { _blockOverCreditLimitSO = value; OnPropertyChanged(nameof(BlockOverCreditLimitSO)); } }
        private bool _aRDelAdvSO;
        public bool ARDelAdvSO { get { return _aRDelAdvSO; } set { _aRDelAdvSO = value; OnPropertyChanged(nameof(ARDelAdvSO)); } }
        private bool _sendOutlook;
        public bool SendOutlook { get { return _sendOutlook; } set { _sendOutlook = value; OnPropertyChanged(nameof(SendOutlook)); } }
        private string _emailFrom;
        public string EmailFrom { get { return _emailFrom; } set { _emailFrom = value; OnPropertyChanged(nameof(EmailFrom)); } }
        private int _cNReasonReq;
        public int CNReasonReq { get { return _cNReasonReq; } set { _cNReasonReq = value; OnPropertyChanged(nameof(CNReasonReq)); } }
        private string _palladiumFTPUserID;
        public string PalladiumFTPUserID { get { return _palladiumFTPUserID; } set { _palladiumFTPUserID = value; OnPropertyChanged(nameof(PalladiumFTPUserID)); } }
        private string _promtekFTPPath;
        public string PromtekFTPPath { get { return _promtekFTPPath; } set { _promtekFTPPath = value; OnPropertyChanged(nameof(PromtekFTPPath)); } }
        private string _promtekFTPUserID;
        public string PromtekFTPUserID { get { return _promtekFTPUserID; } set { _promtekFTPUserID = value; OnPropertyChanged(nameof(PromtekFTPUserID)); } }
        private string _palladiumFTPPath;
        public string PalladiumFTPPath { get { return _palladiumFTPPath; } set { _palladiumFTPPath = value; OnPropertyChanged(nameof(PalladiumFTPPath)); } }
        private string _palladiumFTPPassword;
        public string PalladiumFTPPassword { get { return _palladiumFTPPassword; } set { _palladiumFTPPassword = value; OnPropertyChanged(nameof(PalladiumFTPPassword)); } }
        private string _promtekFTPPassword;
        public string PromtekFTPPassword { get { return _promtekFTPPassword; } set { _promtekFTPPassword = value; OnPropertyChanged(nameof(PromtekFTPPassword)); } }
        private string _vectaFTPPath;
        public string VectaFTPPath { get { return _vectaFTPPath; } set { _vectaFTPPath = value; OnPropertyChanged(nameof(VectaFTPPath)); } }
        private string _vectaFTPUserID;
        public string VectaFTPUserID { get { return _vectaFTPUserID; } set { _vectaFTPUserID = value; OnPropertyChanged(nameof(VectaFTPUserID)); } }
        private string _vectaFTPPassword;
        public string VectaFTPPassword { get { return _vectaFTPPassword; } set { _vectaFTPPassword = value; OnPropertyChanged(nameof(VectaFTPPassword)); } }
        private string _manPromtekBinLoc;
        public string ManPromtekBinLoc { get { return _manPromtekBinLoc; } set { _manPromtekBinLoc = value; OnPropertyChanged(nameof(ManPromtekBinLoc)); } }
        private string _mobisalesActivationPassword;
        public string MobisalesActivationPassword { get { return _mobisalesActivationPassword; } set { _mobisalesActivationPassword = value; OnPropertyChanged(nameof(MobisalesActivationPassword)); } }
        private bool _canActiveValidate;
        public bool CanActiveValidate { get { return _canActiveValidate; } set { _canActiveValidate = value; OnPropertyChanged(nameof(CanActiveValidate)); } }
        private bool _isMobileUserDashandTrackingActive;
        public bool IsMobileUserDashandTrackingActive { get { return _isMobileUserDashandTrackingActive; } set { _isMobileUserDashandTrackingActive = value; OnPropertyChanged(nameof(IsMobileUserDashandTrackingActive)); } }
        private bool _withholdingTaxAR;
        public bool WithholdingTaxAR { get { return _withholdingTaxAR; } set { _withholdingTaxAR = value; OnPropertyChanged(nameof(WithholdingTaxAR)); } }
        private int _recPeriod1;
        public int RecPeriod1 { get { return _recPeriod1; } set { _recPeriod1 = value; OnPropertyChanged(nameof(RecPeriod1)); } }
        private int _recPeriod3;
        public int RecPeriod3 { get { return _recPeriod3; } set { _recPeriod3 = value; OnPropertyChanged(nameof(RecPeriod3)); } }
        private bool _aRAutoPrintInv;
        public bool ARAutoPrintInv { get { return _aRAutoPrintInv; } set { _aRAutoPrintInv = value; OnPropertyChanged(nameof(ARAutoPrintInv)); } }
        private int _payCodeConSeg1CharCount;
        public int PayCodeConSeg1CharCount { get { return _payCodeConSeg1CharCount; } set { _payCodeConSeg1CharCount = value; OnPropertyChanged(nameof(PayCodeConSeg1CharCount)); } }
        private int _payCodeConSeg2CharCount;
        public int PayCodeConSeg2CharCount { get { return _payCodeConSeg2CharCount; } set { _payCodeConSeg2CharCount = value; OnPropertyChanged(nameof(PayCodeConSeg2CharCount)); } }
        private bool _trackBudgetsonPurchaseRequisitions;
        public bool TrackBudgetsonPurchaseRequisitions { get { return _trackBudgetsonPurchaseRequisitions; } set { _trackBudgetsonPurchaseRequisitions = value; OnPropertyChanged(nameof(TrackBudgetsonPurchaseRequisitions)); } }
        private int _sMTPPort;
        public int SMTPPort { get { return _sMTPPort; } set { _sMTPPort = value; OnPropertyChanged(nameof(SMTPPort)); } }
        private bool _isOAuthEnable;
        public bool IsOAuthEnable { get { return _isOAuthEnable; } set { _isOAuthEnable = value; OnPropertyChanged(nameof(IsOAuthEnable)); } }
        private string _sMTP;
        public string SMTP { get { return _sMTP; } set { _sMTP = value; OnPropertyChanged(nameof(SMTP)); } }
        private bool _sMTPAuth;
        public bool SMTPAuth { get { return _sMTPAuth; } set { _sMTPAuth = value; OnPropertyChanged(nameof(SMTPAuth)); } }
        private string _eRDatabase;
        public string ERDatabase { get { return _eRDatabase; } set { _eRDatabase = value; OnPropertyChanged(nameof(ERDatabase)); } }
        private int _intAppPassword;
        public int IntAppPassword { get { return _intAppPassword; } set { _intAppPassword = value; OnPropertyChanged(nameof(IntAppPassword)); } }
        private bool _readReceipt;
        public bool ReadReceipt { get { return _readReceipt; } set { _readReceipt = value; OnPropertyChanged(nameof(ReadReceipt)); } }
        private bool _highPriority;
        public bool HighPriority { get { return _highPriority; } set { _highPriority = value; OnPropertyChanged(nameof(HighPriority)); } }
        private bool _airAllowDocumentCrediting;
        public bool AirAllowDocumentCrediting { get { return _airAllowDocumentCrediting; } set { _airAllowDocumentCrediting = value; OnPropertyChanged(nameof(AirAllowDocumentCrediting)); } }
        private string _pOSOfflinePeriod;
        public string POSOfflinePeriod { get { return _pOSOfflinePeriod; } set { _pOSOfflinePeriod = value; OnPropertyChanged(nameof(POSOfflinePeriod)); } }
        private bool _aRReceiptsOnSalesOrder;
        public bool ARReceiptsOnSalesOrder { get { return _aRReceiptsOnSalesOrder; } set { _aRReceiptsOnSalesOrder = value; OnPropertyChanged(nameof(ARReceiptsOnSalesOrder)); } }
        private bool _projDelAdvice;
        public bool ProjDelAdvice { get { return _projDelAdvice; } set { _projDelAdvice = value; OnPropertyChanged(nameof(ProjDelAdvice)); } }
        private string _manScaleFolder;
        public string ManScaleFolder { get { return _manScaleFolder; } set { _manScaleFolder = value; OnPropertyChanged(nameof(ManScaleFolder)); } }
        private bool _pOApprovalsEnable;
        public bool POApprovalsEnable { get { return _pOApprovalsEnable; } set { _pOApprovalsEnable = value; OnPropertyChanged(nameof(POApprovalsEnable)); } }
        private bool _pOApprovalsDocLimitEnable;
        public bool POApprovalsDocLimitEnable { get { return _pOApprovalsDocLimitEnable; } set { _pOApprovalsDocLimitEnable = value; OnPropertyChanged(nameof(POApprovalsDocLimitEnable)); } }
        private bool _pOApprovalsVenLimitEnable;
        public bool POApprovalsVenLimitEnable { get { return _pOApprovalsVenLimitEnable; } set { _pOApprovalsVenLimitEnable = value; OnPropertyChanged(nameof(POApprovalsVenLimitEnable)); } }
        private decimal _pODefaultDocLimit;
        public decimal PODefaultDocLimit { get { return _pODefaultDocLimit; } set { _pODefaultDocLimit = value; OnPropertyChanged(nameof(PODefaultDocLimit)); } }
        private decimal _pODefaultVenLimit;
        public decimal PODefaultVenLimit { get { return _pODefaultVenLimit; } set { _pODefaultVenLimit = value; OnPropertyChanged(nameof(PODefaultVenLimit)); } }
        private bool _pROApprovalsPO;
        public bool PROApprovalsPO { get { return _pROApprovalsPO; } set { _pROApprovalsPO = value; OnPropertyChanged(nameof(PROApprovalsPO)); } }
        private decimal _warnPurchOverPerc;
        public decimal WarnPurchOverPerc { get { return _warnPurchOverPerc; } set { _warnPurchOverPerc = value; OnPropertyChanged(nameof(WarnPurchOverPerc)); } }
        private string _autoLB;
        public string AutoLB { get { return _autoLB; } set { _autoLB = value; OnPropertyChanged(nameof(AutoLB)); } }
        private string _autoSO;
        public string AutoSO { get { return _autoSO; } set { _autoSO = value; OnPropertyChanged(nameof(AutoSO)); } }
        private string _autoINV;
        public string AutoINV { get { return _autoINV; } set { _autoINV = value; OnPropertyChanged(nameof(AutoINV)); } }
        private string _autoQU;
        public string AutoQU { get { return _autoQU; } set { _autoQU = value; OnPropertyChanged(nameof(AutoQU)); } }
        private bool _iRApprovalsEnable;
        public bool IRApprovalsEnable { get { return _iRApprovalsEnable; } set { _iRApprovalsEnable = value; OnPropertyChanged(nameof(IRApprovalsEnable)); } }
        private string _mobileAPIActivationKey;
        public string MobileAPIActivationKey { get { return _mobileAPIActivationKey; } set { _mobileAPIActivationKey = value; OnPropertyChanged(nameof(MobileAPIActivationKey)); } }
        private bool _nonIntegrated;
        public bool NonIntegrated { get { return _nonIntegrated; } set { _nonIntegrated = value; OnPropertyChanged(nameof(NonIntegrated)); } }
        private bool _isAllowBin;
        public bool IsAllowBin { get { return _isAllowBin; } set { _isAllowBin = value; OnPropertyChanged(nameof(IsAllowBin)); } }
        private bool _isVendAttchEmailPassword;
        public bool IsVendAttchEmailPassword { get { return _isVendAttchEmailPassword; } set { _isVendAttchEmailPassword = value; OnPropertyChanged(nameof(IsVendAttchEmailPassword)); } }
        private int _payPeriod2;
        public int PayPeriod2 { get { return _payPeriod2; } set { _payPeriod2 = value; OnPropertyChanged(nameof(PayPeriod2)); } }
        private bool _eRDatabaseUpdate;
        public bool ERDatabaseUpdate { get { return _eRDatabaseUpdate; } set { _eRDatabaseUpdate = value; OnPropertyChanged(nameof(ERDatabaseUpdate)); } }
        private bool _isCapexBudgetForDept;
        public bool IsCapexBudgetForDept { get { return _isCapexBudgetForDept; } set { _isCapexBudgetForDept = value; OnPropertyChanged(nameof(IsCapexBudgetForDept)); } }
        private bool _isManPromtekRead;
        public bool IsManPromtekRead { get { return _isManPromtekRead; } set { _isManPromtekRead = value; OnPropertyChanged(nameof(IsManPromtekRead)); } }
        private string _compCode;
        public string CompCode { get { return _compCode; } set { _compCode = value; OnPropertyChanged(nameof(CompCode)); } }
        private bool _isVectaRead;
        public bool IsVectaRead { get { return _isVectaRead; } set { _isVectaRead = value; OnPropertyChanged(nameof(IsVectaRead)); } }
        private string _oAuthAppPassword;
        public string OAuthAppPassword { get { return _oAuthAppPassword; } set { _oAuthAppPassword = value; OnPropertyChanged(nameof(OAuthAppPassword)); } }
        private string _oAuthClientID;
        public string OAuthClientID { get { return _oAuthClientID; } set { _oAuthClientID = value; OnPropertyChanged(nameof(OAuthClientID)); } }
        private string _oAuthClientSecret;
        public string OAuthClientSecret { get { return _oAuthClientSecret; } set { _oAuthClientSecret = value; OnPropertyChanged(nameof(OAuthClientSecret)); } }
        private bool _iRApprovalsDocLimitEnable;
        public bool IRApprovalsDocLimitEnable { get { return _iRApprovalsDocLimitEnable; } set { _iRApprovalsDocLimitEnable = value; OnPropertyChanged(nameof(IRApprovalsDocLimitEnable)); } }
        private bool _iRApprovalsEmpLimitEnable;
        public bool IRApprovalsEmpLimitEnable { get { return _iRApprovalsEmpLimitEnable; } set { _iRApprovalsEmpLimitEnable = value; OnPropertyChanged(nameof(IRApprovalsEmpLimitEnable)); } }
        private bool _isDeliveryAdvice;
        public bool IsDeliveryAdvice { get { return _isDeliveryAdvice; } set { _isDeliveryAdvice = value; OnPropertyChanged(nameof(IsDeliveryAdvice)); } }
        private bool _sMTPRequireSSL;
        public bool SMTPRequireSSL { get { return _sMTPRequireSSL; } set { _sMTPRequireSSL = value; OnPropertyChanged(nameof(SMTPRequireSSL)); } }
        private string _userTrackingMobisalesKey;
        public string UserTrackingMobisalesKey { get { return _userTrackingMobisalesKey; } set { _userTrackingMobisalesKey = value; OnPropertyChanged(nameof(UserTrackingMobisalesKey)); } }
        private bool _wHAutoAssignPT;
        public bool WHAutoAssignPT { get { return _wHAutoAssignPT; } set { _wHAutoAssignPT = value; OnPropertyChanged(nameof(WHAutoAssignPT)); } }
        private bool _aPToMDaP;
        public bool APToMDaP { get { return _aPToMDaP; } set { _aPToMDaP = value; OnPropertyChanged(nameof(APToMDaP)); } }
        private string _wHShipmentsFromSO;
        public string WHShipmentsFromSO { get { return _wHShipmentsFromSO; } set { _wHShipmentsFromSO = value; OnPropertyChanged(nameof(WHShipmentsFromSO)); } }
        private bool _requireApprovalCustomerCreation;
        public bool RequireApprovalCustomerCreation { get { return _requireApprovalCustomerCreation; } set { _requireApprovalCustomerCreation = value; OnPropertyChanged(nameof(RequireApprovalCustomerCreation)); } }
        private bool _invLotsOverUnder;
        public bool InvLotsOverUnder { get { return _invLotsOverUnder; } set { _invLotsOverUnder = value; OnPropertyChanged(nameof(InvLotsOverUnder)); } }
        private bool _allowPOSOfflinePeriod;
        public bool AllowPOSOfflinePeriod { get { return _allowPOSOfflinePeriod; } set { _allowPOSOfflinePeriod = value; OnPropertyChanged(nameof(AllowPOSOfflinePeriod)); } }
        private bool _pOSAllowDeposits;
        public bool POSAllowDeposits { get { return _pOSAllowDeposits; } set { _pOSAllowDeposits = value; OnPropertyChanged(nameof(POSAllowDeposits)); } }
        private bool _pOSBlockOrigReceiptReprint;
        public bool POSBlockOrigReceiptReprint { get { return _pOSBlockOrigReceiptReprint; } set { _pOSBlockOrigReceiptReprint = value; OnPropertyChanged(nameof(POSBlockOrigReceiptReprint)); } }
        private bool _useCredit;
        public bool UseCredit { get { return _useCredit; } set { _useCredit = value; OnPropertyChanged(nameof(UseCredit)); } }
        private decimal _creditAmt;
        public decimal CreditAmt { get { return _creditAmt; } set { _creditAmt = value; OnPropertyChanged(nameof(CreditAmt)); } }
        private decimal _recIntRate;
        public decimal RecIntRate { get { return _recIntRate; } set { _recIntRate = value; OnPropertyChanged(nameof(RecIntRate)); } }
        private string _fHQPricelist;
        public string FHQPricelist { get { return _fHQPricelist; } set { _fHQPricelist = value; OnPropertyChanged(nameof(FHQPricelist)); } }
        private string _gLAccountSegment;
        public string GLAccountSegment { get { return _gLAccountSegment; } set { _gLAccountSegment = value; OnPropertyChanged(nameof(GLAccountSegment)); } }
        private decimal _dimensionFactor;
        public decimal DimensionFactor { get { return _dimensionFactor; } set { _dimensionFactor = value; OnPropertyChanged(nameof(DimensionFactor)); } }
        private bool _negInvMovingAvg;
        public bool NegInvMovingAvg { get { return _negInvMovingAvg; } set { _negInvMovingAvg = value; OnPropertyChanged(nameof(NegInvMovingAvg)); } }
        private string _wHAutoPrintPT;
        public string WHAutoPrintPT { get { return _wHAutoPrintPT; } set { _wHAutoPrintPT = value; OnPropertyChanged(nameof(WHAutoPrintPT)); } }
        private string _wHAutoIssuePT;
        public string WHAutoIssuePT { get { return _wHAutoIssuePT; } set { _wHAutoIssuePT = value; OnPropertyChanged(nameof(WHAutoIssuePT)); } }
        private bool _manScaleRead;
        public bool ManScaleRead { get { return _manScaleRead; } set { _manScaleRead = value; OnPropertyChanged(nameof(ManScaleRead)); } }
        private int _pDepartmentReq;
        public int PDepartmentReq { get { return _pDepartmentReq; } set { _pDepartmentReq = value; OnPropertyChanged(nameof(PDepartmentReq)); } }
        private int _aPAuthReq;
        public int APAuthReq { get { return _aPAuthReq; } set { _aPAuthReq = value; OnPropertyChanged(nameof(APAuthReq)); } }
        private int _pOSAuthReq;
        public int POSAuthReq { get { return _pOSAuthReq; } set { _pOSAuthReq = value; OnPropertyChanged(nameof(POSAuthReq)); } }
        private string _pROApprovalsPR;
        public string PROApprovalsPR { get { return _pROApprovalsPR; } set { _pROApprovalsPR = value; OnPropertyChanged(nameof(PROApprovalsPR)); } }
        private bool _warnPurchOver;
        public bool WarnPurchOver { get { return _warnPurchOver; } set { _warnPurchOver = value; OnPropertyChanged(nameof(WarnPurchOver)); } }
        private bool _sMSAuto;
        public bool SMSAuto { get { return _sMSAuto; } set { _sMSAuto = value; OnPropertyChanged(nameof(SMSAuto)); } }
        private decimal _iRDefaultDocLimit;
        public decimal IRDefaultDocLimit { get { return _iRDefaultDocLimit; } set { _iRDefaultDocLimit = value; OnPropertyChanged(nameof(IRDefaultDocLimit)); } }
        private decimal _iRDefaultEmpLimit;
        public decimal IRDefaultEmpLimit { get { return _iRDefaultEmpLimit; } set { _iRDefaultEmpLimit = value; OnPropertyChanged(nameof(IRDefaultEmpLimit)); } }
        private int _intUserTrackingActivate;
        public int intUserTrackingActivate { get { return _intUserTrackingActivate; } set { _intUserTrackingActivate = value; OnPropertyChanged(nameof(intUserTrackingActivate)); } }
        private bool _transFuture;
        public bool TransFuture { get { return _transFuture; } set { _transFuture = value; OnPropertyChanged(nameof(TransFuture)); } }
        private int _gLMode;
        public int GLMode { get { return _gLMode; } set { _gLMode = value; OnPropertyChanged(nameof(GLMode)); } }
        private bool _sortInvDesc;
        public bool SortInvDesc { get { return _sortInvDesc; } set { _sortInvDesc = value; OnPropertyChanged(nameof(SortInvDesc)); } }
        private int _spellMode;
        public int SpellMode { get { return _spellMode; } set { _spellMode = value; OnPropertyChanged(nameof(SpellMode)); } }
        private int _autoApplyCreditNotes;
        public int AutoApplyCreditNotes { get { return _autoApplyCreditNotes; } set { _autoApplyCreditNotes = value; OnPropertyChanged(nameof(AutoApplyCreditNotes)); } }
        private bool _itemNumConvActive;
        public bool ItemNumConvActive { get { return _itemNumConvActive; } set { _itemNumConvActive = value; OnPropertyChanged(nameof(ItemNumConvActive)); } }
        private bool _aRCompoundedInt;
        public bool ARCompoundedInt { get { return _aRCompoundedInt; } set { _aRCompoundedInt = value; OnPropertyChanged(nameof(ARCompoundedInt)); } }
        private int _aRCreateReturn;
        public int ARCreateReturn { get { return _aRCreateReturn; } set { _aRCreateReturn = value; OnPropertyChanged(nameof(ARCreateReturn)); } }
        private int _aPCreateReturn;
        public int APCreateReturn { get { return _aPCreateReturn; } set { _aPCreateReturn = value; OnPropertyChanged(nameof(APCreateReturn)); } }
        private int _reportTimeoutVPN;
        public int ReportTimeoutVPN { get { return _reportTimeoutVPN; } set { _reportTimeoutVPN = value; OnPropertyChanged(nameof(ReportTimeoutVPN)); } }
        private int _reportTimeout;
        public int ReportTimeout { get { return _reportTimeout; } set { _reportTimeout = value; OnPropertyChanged(nameof(ReportTimeout)); } }
        private decimal _manStandardCost;
        public decimal ManStandardCost { get { return _manStandardCost; } set { _manStandardCost = value; OnPropertyChanged(nameof(ManStandardCost)); } }
        private string _invserseDisableAirtime;
        public string InvserseDisableAirtime { get { return _invserseDisableAirtime; } set { _invserseDisableAirtime = value; OnPropertyChanged(nameof(InvserseDisableAirtime)); } }
        private bool _isCreditNoteApprovalsActivated;
        public bool IsCreditNoteApprovalsActivated { get { return _isCreditNoteApprovalsActivated; } set { _isCreditNoteApprovalsActivated = value; OnPropertyChanged(nameof(IsCreditNoteApprovalsActivated)); } }
        private bool _isZeroWorkshopItemInvoiced;
        public bool IsZeroWorkshopItemInvoiced { get { return _isZeroWorkshopItemInvoiced; } set { _isZeroWorkshopItemInvoiced = value; OnPropertyChanged(nameof(IsZeroWorkshopItemInvoiced)); } }
        private bool _isGeneralLedgerJournalApprovalsActivated;
        public bool IsGeneralLedgerJournalApprovalsActivated { get { return _isGeneralLedgerJournalApprovalsActivated; } set { _isGeneralLedgerJournalApprovalsActivated = value; OnPropertyChanged(nameof(IsGeneralLedgerJournalApprovalsActivated)); } }
        private string _wHOverPicking;
        public string WHOverPicking { get { return _wHOverPicking; } set { _wHOverPicking = value; OnPropertyChanged(nameof(WHOverPicking)); } }
        private int _payPeriod1;
        public int PayPeriod1 { get { return _payPeriod1; } set { _payPeriod1 = value; OnPropertyChanged(nameof(PayPeriod1)); } }
        private int _payPeriod3;
        public int PayPeriod3 { get { return _payPeriod3; } set { _payPeriod3 = value; OnPropertyChanged(nameof(PayPeriod3)); } }
        private string _capexBudget;
        public string CapexBudget { get { return _capexBudget; } set { _capexBudget = value; OnPropertyChanged(nameof(CapexBudget)); } }
        private string _capexDeptBudget;
        public string CapexDeptBudget { get { return _capexDeptBudget; } set { _capexDeptBudget = value; OnPropertyChanged(nameof(CapexDeptBudget)); } }
        private string _dAAccrualProcessing;
        public string DAAccrualProcessing { get { return _dAAccrualProcessing; } set { _dAAccrualProcessing = value; OnPropertyChanged(nameof(DAAccrualProcessing)); } }
        private string _aRConfirmDelDtOnSaleDoc;
        public string ARConfirmDelDtOnSaleDoc { get { return _aRConfirmDelDtOnSaleDoc; } set { _aRConfirmDelDtOnSaleDoc = value; OnPropertyChanged(nameof(ARConfirmDelDtOnSaleDoc)); } }
        private bool _isPODRequired;
        public bool IsPODRequired { get { return _isPODRequired; } set { _isPODRequired = value; OnPropertyChanged(nameof(IsPODRequired)); } }
        private int _refChk;
        public int RefChk { get { return _refChk; } set { _refChk = value; OnPropertyChanged(nameof(RefChk)); } }
        private int _processDocs;
        public int ProcessDocs { get { return _processDocs; } set { _processDocs = value; OnPropertyChanged(nameof(ProcessDocs)); } }
        private bool _bSNumbered;
        public bool BSNumbered { get { return _bSNumbered; } set { _bSNumbered = value; OnPropertyChanged(nameof(BSNumbered)); } }
        private bool _sendDirect;
        public bool SendDirect { get { return _sendDirect; } set { _sendDirect = value; OnPropertyChanged(nameof(SendDirect)); } }
        private bool _addSignature;
        public bool AddSignature { get { return _addSignature; } set { _addSignature = value; OnPropertyChanged(nameof(AddSignature)); } }
        private bool _aRShowPricesDAProcess;
        public bool ARShowPricesDAProcess { get { return _aRShowPricesDAProcess; } set { _aRShowPricesDAProcess = value; OnPropertyChanged(nameof(ARShowPricesDAProcess)); } }
        private bool _aRShowPricesDAPrint;
        public bool ARShowPricesDAPrint { get { return _aRShowPricesDAPrint; } set { _aRShowPricesDAPrint = value; OnPropertyChanged(nameof(ARShowPricesDAPrint)); } }
        private string _confirmDeliveryDateOnSaleDocumentRequired;
        public string ConfirmDeliveryDateOnSaleDocumentRequired { get { return _confirmDeliveryDateOnSaleDocumentRequired; } set { _confirmDeliveryDateOnSaleDocumentRequired = value; OnPropertyChanged(nameof(ConfirmDeliveryDateOnSaleDocumentRequired)); } }
        private bool _noPreview;
        public bool NoPreview { get { return _noPreview; } set { _noPreview = value; OnPropertyChanged(nameof(NoPreview)); } }
    }

    public partial class CoOptsNEntity : BaseEntity
    {
        private string _depreciationMethod1;
        public string DepreciationMethod1 { get { return _depreciationMethod1; } set { _depreciationMethod1 = value; OnPropertyChanged(nameof(DepreciationMethod1)); } }
        private string _depreciationMethod2;
        public string DepreciationMethod2 { get { return _depreciationMethod2; } set { _depreciationMethod2 = value; OnPropertyChanged(nameof(DepreciationMethod2)); } }
        private string _depreciationMethod3;
        public string DepreciationMethod3 { get { return _depreciationMethod3; } set { _depreciationMethod3 = value; OnPropertyChanged(nameof(DepreciationMethod3)); } }
        private string _depreciationMethod4;
        public string DepreciationMethod4 { get { return _depreciationMethod4; } set { _depreciationMethod4 = value; OnPropertyChanged(nameof(DepreciationMethod4)); } }
        private string _depreciationMethod5;
        public string DepreciationMethod5 { get { return _depreciationMethod5; } set { _depreciationMethod5 = value; OnPropertyChanged(nameof(DepreciationMethod5)); } }
        private string _cheque;
        public string Cheque { get { return _cheque; } set { _cheque = value; OnPropertyChanged(nameof(Cheque)); } }
        private bool _stateProvMandatory;
        public bool StateProvMandatory { get { return _stateProvMandatory; } set { _stateProvMandatory = value; OnPropertyChanged(nameof(StateProvMandatory)); } }
        private bool _cityProvMandatory;
        public bool CityProvMandatory { get { return _cityProvMandatory; } set { _cityProvMandatory = value; OnPropertyChanged(nameof(CityProvMandatory)); } }
        private bool _postalMandatory;
        public bool PostalMandatory { get { return _postalMandatory; } set { _postalMandatory = value; OnPropertyChanged(nameof(PostalMandatory)); } }
        private bool _businessNoMandatory;
        public bool BusinessNoMandatory { get { return _businessNoMandatory; } set { _businessNoMandatory = value; OnPropertyChanged(nameof(BusinessNoMandatory)); } }
        private bool _customers;
        public bool Customers { get { return _customers; } set { _customers = value; OnPropertyChanged(nameof(Customers)); } }
        private bool _vendors;
        public bool Vendors { get { return _vendors; } set { _vendors = value; OnPropertyChanged(nameof(Vendors)); } }
        private string _stateProv;
        public string StateProv { get { return _stateProv; } set { _stateProv = value; OnPropertyChanged(nameof(StateProv)); } }
        private string _cityProv;
        public string CityProv { get { return _cityProv; } set { _cityProv = value; OnPropertyChanged(nameof(CityProv)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _businessNo;
        public string BusinessNo { get { return _businessNo; } set { _businessNo = value; OnPropertyChanged(nameof(BusinessNo)); } }
        private string _record;
        public string Record { get { return _record; } set { _record = value; OnPropertyChanged(nameof(Record)); } }
        private string _open;
        public string Open { get { return _open; } set { _open = value; OnPropertyChanged(nameof(Open)); } }
        private string _contact;
        public string Contact { get { return _contact; } set { _contact = value; OnPropertyChanged(nameof(Contact)); } }
        private string _contact2;
        public string Contact2 { get { return _contact2; } set { _contact2 = value; OnPropertyChanged(nameof(Contact2)); } }
        private string _buyoutCostEdit;
        public string BuyoutCostEdit { get { return _buyoutCostEdit; } set { _buyoutCostEdit = value; OnPropertyChanged(nameof(BuyoutCostEdit)); } }
        private decimal _unitCost;
        public decimal UnitCost { get { return _unitCost; } set { _unitCost = value; OnPropertyChanged(nameof(UnitCost)); } }
        private string _vendInv;
        public string VendInv { get { return _vendInv; } set { _vendInv = value; OnPropertyChanged(nameof(VendInv)); } }
        private string _voucher;
        public string Voucher { get { return _voucher; } set { _voucher = value; OnPropertyChanged(nameof(Voucher)); } }
        private string _assetLocationLabel1;
        public string AssetLocationLabel1 { get { return _assetLocationLabel1; } set { _assetLocationLabel1 = value; OnPropertyChanged(nameof(AssetLocationLabel1)); } }
        private string _assetLocationLabel2;
        public string AssetLocationLabel2 { get { return _assetLocationLabel2; } set { _assetLocationLabel2 = value; OnPropertyChanged(nameof(AssetLocationLabel2)); } }
        private string _assetLocationLabel3;
        public string AssetLocationLabel3 { get { return _assetLocationLabel3; } set { _assetLocationLabel3 = value; OnPropertyChanged(nameof(AssetLocationLabel3)); } }
        private string _profitLossAfterTaxLabel;
        public string ProfitLossAfterTaxLabel { get { return _profitLossAfterTaxLabel; } set { _profitLossAfterTaxLabel = value; OnPropertyChanged(nameof(ProfitLossAfterTaxLabel)); } }
        private string _profitLossBeforeTaxLabel;
        public string ProfitLossBeforeTaxLabel { get { return _profitLossBeforeTaxLabel; } set { _profitLossBeforeTaxLabel = value; OnPropertyChanged(nameof(ProfitLossBeforeTaxLabel)); } }
        private string _grossProfitLabel;
        public string GrossProfitLabel { get { return _grossProfitLabel; } set { _grossProfitLabel = value; OnPropertyChanged(nameof(GrossProfitLabel)); } }
        private string _operatingProfitLabel;
        public string OperatingProfitLabel { get { return _operatingProfitLabel; } set { _operatingProfitLabel = value; OnPropertyChanged(nameof(OperatingProfitLabel)); } }
        private string _buyer;
        public string Buyer { get { return _buyer; } set { _buyer = value; OnPropertyChanged(nameof(Buyer)); } }
    }

    public partial class CompanyBulletinsEntity : BaseEntity
    {
        private string _cRMGroup;
        public string CRMGroup { get { return _cRMGroup; } set { _cRMGroup = value; OnPropertyChanged(nameof(CRMGroup)); } }
        private int _bulletinId;
        public int BulletinId { get { return _bulletinId; } set { _bulletinId = value; OnPropertyChanged(nameof(BulletinId)); } }
        private string _bulletinNote;
        public string BulletinNote { get { return _bulletinNote; } set { _bulletinNote = value; OnPropertyChanged(nameof(BulletinNote)); } }
        private DateTime _bulletinDate;
        public DateTime BulletinDate { get { return _bulletinDate; } set { _bulletinDate = value; OnPropertyChanged(nameof(BulletinDate)); } }
        private ObservableCollection<CompanyBulletinsUserEntity> _companyBulletinUser;
        public ObservableCollection<CompanyBulletinsUserEntity> CompanyBulletinUser { get { return _companyBulletinUser; } set { _companyBulletinUser = value; OnPropertyChanged(nameof(CompanyBulletinUser)); } }
        private string _ownerName;
        public string OwnerName { get { return _ownerName; } set { _ownerName = value; OnPropertyChanged(nameof(OwnerName)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _updatedUser;
        public string UpdatedUser { get { return _updatedUser; } set { _updatedUser = value; OnPropertyChanged(nameof(UpdatedUser)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _createdUser;
        public string CreatedUser { get { return _createdUser; } set { _createdUser = value; OnPropertyChanged(nameof(CreatedUser)); } }
        private bool _isRead;
        public bool IsRead { get { return _isRead; } set { _isRead = value; OnPropertyChanged(nameof(IsRead)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
    }

    public partial class CompanyBulletinsNotificationsEntity : BaseEntity
    {
        private bool _isRead;
        public bool IsRead { get { return _isRead; } set { _isRead = value; OnPropertyChanged(nameof(IsRead)); } }
    }

    public partial class CompanyBulletinsUserEntity : BaseEntity
    {
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
    }

    public partial class CompanyDataEntity : BaseEntity
    {
    }

    public partial class CompanyDisplayLogoEntity : BaseEntity
    {
    }

    public partial class CompanyEntity : BaseEntity
    {
        private byte[] _logo;
        public byte[] Logo { get { return _logo; } set { _logo = value; OnPropertyChanged(nameof(Logo)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _phone1;
        public string Phone1 { get { return _phone1; } set { _phone1 = value; OnPropertyChanged(nameof(Phone1)); } }
        private string _fax;
        public string Fax { get { return _fax; } set { _fax = value; OnPropertyChanged(nameof(Fax)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
        private string _cK;
        public string CK { get { return _cK; } set { _cK = value; OnPropertyChanged(nameof(CK)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private string _phone2;
        public string Phone2 { get { return _phone2; } set { _phone2 = value; OnPropertyChanged(nameof(Phone2)); } }
        private string _country;
        public string Country { get { return _country; } set { _country = value; OnPropertyChanged(nameof(Country)); } }
        private string _countryCode;
        public string CountryCode { get { return _countryCode; } set { _countryCode = value; OnPropertyChanged(nameof(CountryCode)); } }
        private DateTime _earliestTran;
        public DateTime EarliestTran { get { return _earliestTran; } set { _earliestTran = value; OnPropertyChanged(nameof(EarliestTran)); } }
        private DateTime _periodClose;
        public DateTime PeriodClose { get { return _periodClose; } set { _periodClose = value; OnPropertyChanged(nameof(PeriodClose)); } }
        private DateTime _lYStarted;
        public DateTime LYStarted { get { return _lYStarted; } set { _lYStarted = value; OnPropertyChanged(nameof(LYStarted)); } }
        private DateTime _lYEnded;
        public DateTime LYEnded { get { return _lYEnded; } set { _lYEnded = value; OnPropertyChanged(nameof(LYEnded)); } }
        private DateTime _yearStarts;
        public DateTime YearStarts { get { return _yearStarts; } set { _yearStarts = value; OnPropertyChanged(nameof(YearStarts)); } }
        private DateTime _yearEnds;
        public DateTime YearEnds { get { return _yearEnds; } set { _yearEnds = value; OnPropertyChanged(nameof(YearEnds)); } }
        private string _coSerial;
        public string CoSerial { get { return _coSerial; } set { _coSerial = value; OnPropertyChanged(nameof(CoSerial)); } }
        private string _cloudUserName;
        public string CloudUserName { get { return _cloudUserName; } set { _cloudUserName = value; OnPropertyChanged(nameof(CloudUserName)); } }
        private string _cloudPassword;
        public string CloudPassword { get { return _cloudPassword; } set { _cloudPassword = value; OnPropertyChanged(nameof(CloudPassword)); } }
        private string _facebook;
        public string Facebook { get { return _facebook; } set { _facebook = value; OnPropertyChanged(nameof(Facebook)); } }
        private string _linkedIn;
        public string LinkedIn { get { return _linkedIn; } set { _linkedIn = value; OnPropertyChanged(nameof(LinkedIn)); } }
        private string _companyName;
        public string CompanyName { get { return _companyName; } set { _companyName = value; OnPropertyChanged(nameof(CompanyName)); } }
    }

    public partial class CompanyLocEntity : BaseEntity
    {
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _country;
        public string Country { get { return _country; } set { _country = value; OnPropertyChanged(nameof(Country)); } }
        private string _countryCode;
        public string CountryCode { get { return _countryCode; } set { _countryCode = value; OnPropertyChanged(nameof(CountryCode)); } }
    }

    public partial class CompanyUserEntity : BaseEntity
    {
        private string _dBName;
        public string DBName { get { return _dBName; } set { _dBName = value; OnPropertyChanged(nameof(DBName)); } }
        private string _machineName;
        public string MachineName { get { return _machineName; } set { _machineName = value; OnPropertyChanged(nameof(MachineName)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private string _sPID;
        public string SPID { get { return _sPID; } set { _sPID = value; OnPropertyChanged(nameof(SPID)); } }
    }

    public partial class ConfigurationMenuItemEntity : BaseEntity
    {
    }

    public partial class ContactEntity : BaseEntity
    {
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private string _jobTitle;
        public string JobTitle { get { return _jobTitle; } set { _jobTitle = value; OnPropertyChanged(nameof(JobTitle)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
    }

    public partial class ContactsEntity : BaseEntity
    {
        private string _emailID;
        public string EmailID { get { return _emailID; } set { _emailID = value; OnPropertyChanged(nameof(EmailID)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private string _contactFrom;
        public string ContactFrom { get { return _contactFrom; } set { _contactFrom = value; OnPropertyChanged(nameof(ContactFrom)); } }
    }

    public partial class ContainerEntity : BaseEntity
    {
        private string _cntDocID;
        public string CntDocID { get { return _cntDocID; } set { _cntDocID = value; OnPropertyChanged(nameof(CntDocID)); } }
        private string _shpDocID;
        public string ShpDocID { get { return _shpDocID; } set { _shpDocID = value; OnPropertyChanged(nameof(ShpDocID)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private decimal _cubeVolume;
        public decimal CubeVolume { get { return _cubeVolume; } set { _cubeVolume = value; OnPropertyChanged(nameof(CubeVolume)); } }
        private decimal _weight;
        public decimal Weight { get { return _weight; } set { _weight = value; OnPropertyChanged(nameof(Weight)); } }
        private bool _isCustMultiple;
        public bool IsCustMultiple { get { return _isCustMultiple; } set { _isCustMultiple = value; OnPropertyChanged(nameof(IsCustMultiple)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private decimal _volW;
        public decimal VolW { get { return _volW; } set { _volW = value; OnPropertyChanged(nameof(VolW)); } }
        private decimal _volD;
        public decimal VolD { get { return _volD; } set { _volD = value; OnPropertyChanged(nameof(VolD)); } }
        private decimal _volH;
        public decimal VolH { get { return _volH; } set { _volH = value; OnPropertyChanged(nameof(VolH)); } }
        private string _deliveryVehicleCode;
        public string DeliveryVehicleCode { get { return _deliveryVehicleCode; } set { _deliveryVehicleCode = value; OnPropertyChanged(nameof(DeliveryVehicleCode)); } }
        private string _deliveryDriverCode;
        public string DeliveryDriverCode { get { return _deliveryDriverCode; } set { _deliveryDriverCode = value; OnPropertyChanged(nameof(DeliveryDriverCode)); } }
        private string _deliveryRouteCode;
        public string DeliveryRouteCode { get { return _deliveryRouteCode; } set { _deliveryRouteCode = value; OnPropertyChanged(nameof(DeliveryRouteCode)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _trackingNo;
        public string TrackingNo { get { return _trackingNo; } set { _trackingNo = value; OnPropertyChanged(nameof(TrackingNo)); } }
        private string _wayBillNo;
        public string WayBillNo { get { return _wayBillNo; } set { _wayBillNo = value; OnPropertyChanged(nameof(WayBillNo)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private int _sequenceNo;
        public int SequenceNo { get { return _sequenceNo; } set { _sequenceNo = value; OnPropertyChanged(nameof(SequenceNo)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _deliveryRouteDesc;
        public string DeliveryRouteDesc { get { return _deliveryRouteDesc; } set { _deliveryRouteDesc = value; OnPropertyChanged(nameof(DeliveryRouteDesc)); } }
        private string _deliveryVehicleDesc;
        public string DeliveryVehicleDesc { get { return _deliveryVehicleDesc; } set { _deliveryVehicleDesc = value; OnPropertyChanged(nameof(DeliveryVehicleDesc)); } }
        private string _deliveryDriverDesc;
        public string DeliveryDriverDesc { get { return _deliveryDriverDesc; } set { _deliveryDriverDesc = value; OnPropertyChanged(nameof(DeliveryDriverDesc)); } }
        private int _width;
        public int Width { get { return _width; } set { _width = value; OnPropertyChanged(nameof(Width)); } }
        private int _height;
        public int Height { get { return _height; } set { _height = value; OnPropertyChanged(nameof(Height)); } }
        private string _depth;
        public string Depth { get { return _depth; } set { _depth = value; OnPropertyChanged(nameof(Depth)); } }
        private decimal _totalValue;
        public decimal TotalValue { get { return _totalValue; } set { _totalValue = value; OnPropertyChanged(nameof(TotalValue)); } }
    }

    public partial class ContractBillDTEntity : BaseEntity
    {
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get { return _autoBuildLRC; } set { _autoBuildLRC = value; OnPropertyChanged(nameof(AutoBuildLRC)); } }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get { return _autoBuildMALocDef; } set { _autoBuildMALocDef = value; OnPropertyChanged(nameof(AutoBuildMALocDef)); } }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get { return _autoBuildMALocation; } set { _autoBuildMALocation = value; OnPropertyChanged(nameof(AutoBuildMALocation)); } }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get { return _autoBuildMAMain; } set { _autoBuildMAMain = value; OnPropertyChanged(nameof(AutoBuildMAMain)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
        private decimal _lineTot;
        public decimal LineTot { get { return _lineTot; } set { _lineTot = value; OnPropertyChanged(nameof(LineTot)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private int _billingMethod;
        public int BillingMethod { get { return _billingMethod; } set { _billingMethod = value; OnPropertyChanged(nameof(BillingMethod)); } }
        private decimal _eaIncTaxf;
        public decimal EaIncTaxf { get { return _eaIncTaxf; } set { _eaIncTaxf = value; OnPropertyChanged(nameof(EaIncTaxf)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get { return _autoBuildSC; } set { _autoBuildSC = value; OnPropertyChanged(nameof(AutoBuildSC)); } }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get { return _isAutoBuildSameLoc; } set { _isAutoBuildSameLoc = value; OnPropertyChanged(nameof(IsAutoBuildSameLoc)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _discountTax;
        public bool DiscountTax { get { return _discountTax; } set { _discountTax = value; OnPropertyChanged(nameof(DiscountTax)); } }
        private bool _allowAnnualIncrease;
        public bool AllowAnnualIncrease { get { return _allowAnnualIncrease; } set { _allowAnnualIncrease = value; OnPropertyChanged(nameof(AllowAnnualIncrease)); } }
        private string _contBillType;
        public string ContBillType { get { return _contBillType; } set { _contBillType = value; OnPropertyChanged(nameof(ContBillType)); } }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get { return _lineDiscAmtF; } set { _lineDiscAmtF = value; OnPropertyChanged(nameof(LineDiscAmtF)); } }
        private bool _isDelCost;
        public bool IsDelCost { get { return _isDelCost; } set { _isDelCost = value; OnPropertyChanged(nameof(IsDelCost)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private string _field7;
        public string Field7 { get { return _field7; } set { _field7 = value; OnPropertyChanged(nameof(Field7)); } }
        private string _field8;
        public string Field8 { get { return _field8; } set { _field8 = value; OnPropertyChanged(nameof(Field8)); } }
        private string _field9;
        public string Field9 { get { return _field9; } set { _field9 = value; OnPropertyChanged(nameof(Field9)); } }
        private string _field10;
        public string Field10 { get { return _field10; } set { _field10 = value; OnPropertyChanged(nameof(Field10)); } }
        private string _field11;
        public string Field11 { get { return _field11; } set { _field11 = value; OnPropertyChanged(nameof(Field11)); } }
        private string _field12;
        public string Field12 { get { return _field12; } set { _field12 = value; OnPropertyChanged(nameof(Field12)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get { return _buyoutCost; } set { _buyoutCost = value; OnPropertyChanged(nameof(BuyoutCost)); } }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get { return _isAutoBuild; } set { _isAutoBuild = value; OnPropertyChanged(nameof(IsAutoBuild)); } }
        private decimal _gPCalc;
        public decimal GPCalc { get { return _gPCalc; } set { _gPCalc = value; OnPropertyChanged(nameof(GPCalc)); } }
        private decimal _itemWeight;
        public decimal ItemWeight { get { return _itemWeight; } set { _itemWeight = value; OnPropertyChanged(nameof(ItemWeight)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
    }

    public partial class ContractBillEntity : BaseEntity
    {
        private ContractBillDTEntity _contractBillDTEntity;
        public ContractBillDTEntity ContractBillDTEntity { get { return _contractBillDTEntity; } set { _contractBillDTEntity = value; OnPropertyChanged(nameof(ContractBillDTEntity)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private string _contDocID;
        public string ContDocID { get { return _contDocID; } set { _contDocID = value; OnPropertyChanged(nameof(ContDocID)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _discAmt;
        public decimal DiscAmt { get { return _discAmt; } set { _discAmt = value; OnPropertyChanged(nameof(DiscAmt)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private string _paidBy;
        public string PaidBy { get { return _paidBy; } set { _paidBy = value; OnPropertyChanged(nameof(PaidBy)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private string _contBillType;
        public string ContBillType { get { return _contBillType; } set { _contBillType = value; OnPropertyChanged(nameof(ContBillType)); } }
        private string _contractTo;
        public string ContractTo { get { return _contractTo; } set { _contractTo = value; OnPropertyChanged(nameof(ContractTo)); } }
        private string _custAccount;
        public string CustAccount { get { return _custAccount; } set { _custAccount = value; OnPropertyChanged(nameof(CustAccount)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private string _field7;
        public string Field7 { get { return _field7; } set { _field7 = value; OnPropertyChanged(nameof(Field7)); } }
        private string _field8;
        public string Field8 { get { return _field8; } set { _field8 = value; OnPropertyChanged(nameof(Field8)); } }
        private string _field9;
        public string Field9 { get { return _field9; } set { _field9 = value; OnPropertyChanged(nameof(Field9)); } }
        private string _field10;
        public string Field10 { get { return _field10; } set { _field10 = value; OnPropertyChanged(nameof(Field10)); } }
        private string _field11;
        public string Field11 { get { return _field11; } set { _field11 = value; OnPropertyChanged(nameof(Field11)); } }
        private string _field12;
        public string Field12 { get { return _field12; } set { _field12 = value; OnPropertyChanged(nameof(Field12)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private decimal _discAmtF;
        public decimal DiscAmtF { get { return _discAmtF; } set { _discAmtF = value; OnPropertyChanged(nameof(DiscAmtF)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private int? _contractPriceIncrease;
        public int? ContractPriceIncrease { get { return _contractPriceIncrease; } set { _contractPriceIncrease = value; OnPropertyChanged(nameof(ContractPriceIncrease)); } }
        private DateTime? _increaseStartDate;
        public DateTime? IncreaseStartDate { get { return _increaseStartDate; } set { _increaseStartDate = value; OnPropertyChanged(nameof(IncreaseStartDate)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private DateTime? _field13;
        public DateTime? Field13 { get { return _field13; } set { _field13 = value; OnPropertyChanged(nameof(Field13)); } }
        private DateTime? _field14;
        public DateTime? Field14 { get { return _field14; } set { _field14 = value; OnPropertyChanged(nameof(Field14)); } }
        private bool _allowAnnualIncrease;
        public bool AllowAnnualIncrease { get { return _allowAnnualIncrease; } set { _allowAnnualIncrease = value; OnPropertyChanged(nameof(AllowAnnualIncrease)); } }
        private bool _printed;
        public bool Printed { get { return _printed; } set { _printed = value; OnPropertyChanged(nameof(Printed)); } }
        private bool _emailed;
        public bool Emailed { get { return _emailed; } set { _emailed = value; OnPropertyChanged(nameof(Emailed)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private string _subFormated;
        public string SubFormated { get { return _subFormated; } set { _subFormated = value; OnPropertyChanged(nameof(SubFormated)); } }
        private string _totFormatted;
        public string TotFormatted { get { return _totFormatted; } set { _totFormatted = value; OnPropertyChanged(nameof(TotFormatted)); } }
        private string _discFormatted;
        public string DiscFormatted { get { return _discFormatted; } set { _discFormatted = value; OnPropertyChanged(nameof(DiscFormatted)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _subF;
        public string SubF { get { return _subF; } set { _subF = value; OnPropertyChanged(nameof(SubF)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private decimal _totalWeight;
        public decimal TotalWeight { get { return _totalWeight; } set { _totalWeight = value; OnPropertyChanged(nameof(TotalWeight)); } }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get { return _totalVolWeight; } set { _totalVolWeight = value; OnPropertyChanged(nameof(TotalVolWeight)); } }
    }

    public partial class ContractBillInvoiceEntity : BaseEntity
    {
        private string _contBillType;
        public string ContBillType { get { return _contBillType; } set { _contBillType = value; OnPropertyChanged(nameof(ContBillType)); } }
        private string _contDocID;
        public string ContDocID { get { return _contDocID; } set { _contDocID = value; OnPropertyChanged(nameof(ContDocID)); } }
    }

    public partial class ContractBillingTypesEntity : BaseEntity
    {
        private int _chargeonFreqType;
        public int ChargeonFreqType { get { return _chargeonFreqType; } set { _chargeonFreqType = value; OnPropertyChanged(nameof(ChargeonFreqType)); } }
        private bool _isLimitOccurrence;
        public bool IsLimitOccurrence { get { return _isLimitOccurrence; } set { _isLimitOccurrence = value; OnPropertyChanged(nameof(IsLimitOccurrence)); } }
        private int _limitOccurrenceTimes;
        public int LimitOccurrenceTimes { get { return _limitOccurrenceTimes; } set { _limitOccurrenceTimes = value; OnPropertyChanged(nameof(LimitOccurrenceTimes)); } }
        private string _contBillType;
        public string ContBillType { get { return _contBillType; } set { _contBillType = value; OnPropertyChanged(nameof(ContBillType)); } }
        private int _chargeonDay;
        public int ChargeonDay { get { return _chargeonDay; } set { _chargeonDay = value; OnPropertyChanged(nameof(ChargeonDay)); } }
        private string _contBillTypeDesc;
        public string ContBillTypeDesc { get { return _contBillTypeDesc; } set { _contBillTypeDesc = value; OnPropertyChanged(nameof(ContBillTypeDesc)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private bool _isChargeImmediate;
        public bool IsChargeImmediate { get { return _isChargeImmediate; } set { _isChargeImmediate = value; OnPropertyChanged(nameof(IsChargeImmediate)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private int _chargeonFreq;
        public int ChargeonFreq { get { return _chargeonFreq; } set { _chargeonFreq = value; OnPropertyChanged(nameof(ChargeonFreq)); } }
    }

    public partial class ContractHelperEntity : BaseEntity
    {
    }

    public partial class CountryEntity : BaseEntity
    {
        private string _countryName;
        public string CountryName { get { return _countryName; } set { _countryName = value; OnPropertyChanged(nameof(CountryName)); } }
        private string _displayName;
        public string DisplayName { get { return _displayName; } set { _displayName = value; OnPropertyChanged(nameof(DisplayName)); } }
        private string _countryCode;
        public string CountryCode { get { return _countryCode; } set { _countryCode = value; OnPropertyChanged(nameof(CountryCode)); } }
        private string _telCode;
        public string TelCode { get { return _telCode; } set { _telCode = value; OnPropertyChanged(nameof(TelCode)); } }
    }

    public partial class CreditNoteReasonCodesEntity : BaseEntity
    {
        private string _cNReasonCode;
        public string CNReasonCode { get { return _cNReasonCode; } set { _cNReasonCode = value; OnPropertyChanged(nameof(CNReasonCode)); } }
        private string _cNReasonDesc;
        public string CNReasonDesc { get { return _cNReasonDesc; } set { _cNReasonDesc = value; OnPropertyChanged(nameof(CNReasonDesc)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class CurrencyEntity : BaseEntity
    {
        private string _currencyCode;
        public string CurrencyCode { get { return _currencyCode; } set { _currencyCode = value; OnPropertyChanged(nameof(CurrencyCode)); } }
        private string _currencySymbol;
        public string CurrencySymbol { get { return _currencySymbol; } set { _currencySymbol = value; OnPropertyChanged(nameof(CurrencySymbol)); } }
        private string _currencyName;
        public string CurrencyName { get { return _currencyName; } set { _currencyName = value; OnPropertyChanged(nameof(CurrencyName)); } }
        private bool _isHomeCurrency;
        public bool IsHomeCurrency { get { return _isHomeCurrency; } set { _isHomeCurrency = value; OnPropertyChanged(nameof(IsHomeCurrency)); } }
        private string _thousandSymbol;
        public string ThousandSymbol { get { return _thousandSymbol; } set { _thousandSymbol = value; OnPropertyChanged(nameof(ThousandSymbol)); } }
        private string _decimalSymbol;
        public string DecimalSymbol { get { return _decimalSymbol; } set { _decimalSymbol = value; OnPropertyChanged(nameof(DecimalSymbol)); } }
        private byte _decimalPlaces;
        public byte DecimalPlaces { get { return _decimalPlaces; } set { _decimalPlaces = value; OnPropertyChanged(nameof(DecimalPlaces)); } }
        private bool _isTrailing;
        public bool IsTrailing { get { return _isTrailing; } set { _isTrailing = value; OnPropertyChanged(nameof(IsTrailing)); } }
        private bool _isUpdateMon;
        public bool IsUpdateMon { get { return _isUpdateMon; } set { _isUpdateMon = value; OnPropertyChanged(nameof(IsUpdateMon)); } }
        private bool _isUpdateTue;
        public bool IsUpdateTue { get { return _isUpdateTue; } set { _isUpdateTue = value; OnPropertyChanged(nameof(IsUpdateTue)); } }
        private bool _isUpdateWed;
        public bool IsUpdateWed { get { return _isUpdateWed; } set { _isUpdateWed = value; OnPropertyChanged(nameof(IsUpdateWed)); } }
        private bool _isUpdateThu;
        public bool IsUpdateThu { get { return _isUpdateThu; } set { _isUpdateThu = value; OnPropertyChanged(nameof(IsUpdateThu)); } }
        private bool _isUpdateFri;
        public bool IsUpdateFri { get { return _isUpdateFri; } set { _isUpdateFri = value; OnPropertyChanged(nameof(IsUpdateFri)); } }
        private bool _isUpdateSat;
        public bool IsUpdateSat { get { return _isUpdateSat; } set { _isUpdateSat = value; OnPropertyChanged(nameof(IsUpdateSat)); } }
        private bool _isUpdateSun;
        public bool IsUpdateSun { get { return _isUpdateSun; } set { _isUpdateSun = value; OnPropertyChanged(nameof(IsUpdateSun)); } }
        private DateTime _updateTime;
        public DateTime UpdateTime { get { return _updateTime; } set { _updateTime = value; OnPropertyChanged(nameof(UpdateTime)); } }
        private string _centsName;
        public string CentsName { get { return _centsName; } set { _centsName = value; OnPropertyChanged(nameof(CentsName)); } }
        private bool _isErrorRetry;
        public bool IsErrorRetry { get { return _isErrorRetry; } set { _isErrorRetry = value; OnPropertyChanged(nameof(IsErrorRetry)); } }
        private int _attempts;
        public int Attempts { get { return _attempts; } set { _attempts = value; OnPropertyChanged(nameof(Attempts)); } }
        private string _interval;
        public string Interval { get { return _interval; } set { _interval = value; OnPropertyChanged(nameof(Interval)); } }
        private decimal _exRate;
        public decimal ExRate { get { return _exRate; } set { _exRate = value; OnPropertyChanged(nameof(ExRate)); } }
        private DateTime _exTime;
        public DateTime ExTime { get { return _exTime; } set { _exTime = value; OnPropertyChanged(nameof(ExTime)); } }
    }

    public partial class CurrencyExcEntity : BaseEntity
    {
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private DateTime _exchangeDate;
        public DateTime ExchangeDate { get { return _exchangeDate; } set { _exchangeDate = value; OnPropertyChanged(nameof(ExchangeDate)); } }
        private decimal _rate;
        public decimal Rate { get { return _rate; } set { _rate = value; OnPropertyChanged(nameof(Rate)); } }
        private decimal _minRate;
        public decimal MinRate { get { return _minRate; } set { _minRate = value; OnPropertyChanged(nameof(MinRate)); } }
        private decimal _maxRate;
        public decimal MaxRate { get { return _maxRate; } set { _maxRate = value; OnPropertyChanged(nameof(MaxRate)); } }
    }

    public partial class CustRptEntity : BaseEntity
    {
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private string _path;
        public string Path { get { return _path; } set { _path = value; OnPropertyChanged(nameof(Path)); } }
        private string _oldName;
        public string OldName { get { return _oldName; } set { _oldName = value; OnPropertyChanged(nameof(OldName)); } }
    }

    public partial class CustTransDTEntity : BaseEntity
    {
        private decimal _amountF;
        public decimal AmountF { get { return _amountF; } set { _amountF = value; OnPropertyChanged(nameof(AmountF)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _amtOwingAtTimeF;
        public decimal AmtOwingAtTimeF { get { return _amtOwingAtTimeF; } set { _amtOwingAtTimeF = value; OnPropertyChanged(nameof(AmtOwingAtTimeF)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private long _custTrID;
        public long CustTrID { get { return _custTrID; } set { _custTrID = value; OnPropertyChanged(nameof(CustTrID)); } }
        private decimal _amtOwingAtTime;
        public decimal AmtOwingAtTime { get { return _amtOwingAtTime; } set { _amtOwingAtTime = value; OnPropertyChanged(nameof(AmtOwingAtTime)); } }
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private bool _reversed;
        public bool Reversed { get { return _reversed; } set { _reversed = value; OnPropertyChanged(nameof(Reversed)); } }
    }

    public partial class CustTransEntity : BaseEntity
    {
        private int _salesOrder;
        public int SalesOrder { get { return _salesOrder; } set { _salesOrder = value; OnPropertyChanged(nameof(SalesOrder)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private decimal _invAmount;
        public decimal InvAmount { get { return _invAmount; } set { _invAmount = value; OnPropertyChanged(nameof(InvAmount)); } }
        private decimal _invAmountF;
        public decimal InvAmountF { get { return _invAmountF; } set { _invAmountF = value; OnPropertyChanged(nameof(InvAmountF)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private string _invDepNumber;
        public string InvDepNumber { get { return _invDepNumber; } set { _invDepNumber = value; OnPropertyChanged(nameof(InvDepNumber)); } }
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private int _transTypeDT;
        public int TransTypeDT { get { return _transTypeDT; } set { _transTypeDT = value; OnPropertyChanged(nameof(TransTypeDT)); } }
        private string _transaction;
        public string Transaction { get { return _transaction; } set { _transaction = value; OnPropertyChanged(nameof(Transaction)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private int _current;
        public int Current { get { return _current; } set { _current = value; OnPropertyChanged(nameof(Current)); } }
        private decimal _period2Value;
        public decimal Period2Value { get { return _period2Value; } set { _period2Value = value; OnPropertyChanged(nameof(Period2Value)); } }
        private decimal _period3Value;
        public decimal Period3Value { get { return _period3Value; } set { _period3Value = value; OnPropertyChanged(nameof(Period3Value)); } }
        private decimal _period4Value;
        public decimal Period4Value { get { return _period4Value; } set { _period4Value = value; OnPropertyChanged(nameof(Period4Value)); } }
        private decimal _period5Value;
        public decimal Period5Value { get { return _period5Value; } set { _period5Value = value; OnPropertyChanged(nameof(Period5Value)); } }
        private long _custPayID;
        public long CustPayID { get { return _custPayID; } set { _custPayID = value; OnPropertyChanged(nameof(CustPayID)); } }
        private long _custTrID;
        public long CustTrID { get { return _custTrID; } set { _custTrID = value; OnPropertyChanged(nameof(CustTrID)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime _discExpires;
        public DateTime DiscExpires { get { return _discExpires; } set { _discExpires = value; OnPropertyChanged(nameof(DiscExpires)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _soNumber;
        public string SoNumber { get { return _soNumber; } set { _soNumber = value; OnPropertyChanged(nameof(SoNumber)); } }
        private bool _docReRated;
        public bool DocReRated { get { return _docReRated; } set { _docReRated = value; OnPropertyChanged(nameof(DocReRated)); } }
        private decimal _reRateCumltveValue;
        public decimal ReRateCumltveValue { get { return _reRateCumltveValue; } set { _reRateCumltveValue = value; OnPropertyChanged(nameof(ReRateCumltveValue)); } }
        private bool _settled;
        public bool Settled { get { return _settled; } set { _settled = value; OnPropertyChanged(nameof(Settled)); } }
        private decimal _discAvail;
        public decimal DiscAvail { get { return _discAvail; } set { _discAvail = value; OnPropertyChanged(nameof(DiscAvail)); } }
        private decimal _discAvailF;
        public decimal DiscAvailF { get { return _discAvailF; } set { _discAvailF = value; OnPropertyChanged(nameof(DiscAvailF)); } }
    }

    public partial class CustomSalesPersonFEntity : BaseEntity
    {
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
        private byte[] _imageFile;
        public byte[] ImageFile { get { return _imageFile; } set { _imageFile = value; OnPropertyChanged(nameof(ImageFile)); } }
        private DateTime? _modified;
        public DateTime? Modified { get { return _modified; } set { _modified = value; OnPropertyChanged(nameof(Modified)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private long _size;
        public long Size { get { return _size; } set { _size = value; OnPropertyChanged(nameof(Size)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _enc;
        public bool Enc { get { return _enc; } set { _enc = value; OnPropertyChanged(nameof(Enc)); } }
    }

    public partial class CustomSetDARemoveDocumentEntity : BaseEntity
    {
        private List<CustomDASerialNumberEntity> _serialUserDataEntity;
        public List<CustomDASerialNumberEntity> SerialUserDataEntity { get { return _serialUserDataEntity; } set { _serialUserDataEntity = value; OnPropertyChanged(nameof(SerialUserDataEntity)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private string _sOReasonCode;
        public string SOReasonCode { get { return _sOReasonCode; } set { _sOReasonCode = value; OnPropertyChanged(nameof(SOReasonCode)); } }
        private DateTime _docDate;
        public DateTime DocDate { get { return _docDate; } set { _docDate = value; OnPropertyChanged(nameof(DocDate)); } }
        private ObservableCollection<OrderDocDADTEntity> _gridData;
        public ObservableCollection<OrderDocDADTEntity> GridData { get { return _gridData; } set { _gridData = value; OnPropertyChanged(nameof(GridData)); } }
        private string _custNumber;
        public string CustNumber { get { return _custNumber; } set { _custNumber = value; OnPropertyChanged(nameof(CustNumber)); } }
        private int _documentDepartment;
        public int DocumentDepartment { get { return _documentDepartment; } set { _documentDepartment = value; OnPropertyChanged(nameof(DocumentDepartment)); } }
        private decimal _exchangeRate;
        public decimal ExchangeRate { get { return _exchangeRate; } set { _exchangeRate = value; OnPropertyChanged(nameof(ExchangeRate)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private string _custCurrencyCode;
        public string CustCurrencyCode { get { return _custCurrencyCode; } set { _custCurrencyCode = value; OnPropertyChanged(nameof(CustCurrencyCode)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private int _listInvBinExtRowId;
        public int ListInvBinExtRowId { get { return _listInvBinExtRowId; } set { _listInvBinExtRowId = value; OnPropertyChanged(nameof(ListInvBinExtRowId)); } }
    }

    public partial class CustomerAddLinkedEntity : BaseEntity
    {
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
        private bool _isRowChecked;
        public bool IsRowChecked { get { return _isRowChecked; } set { _isRowChecked = value; OnPropertyChanged(nameof(IsRowChecked)); } }
    }

    public partial class CustomerAdvSearchPickerCustomEntity : BaseEntity
    {
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private string _field7;
        public string Field7 { get { return _field7; } set { _field7 = value; OnPropertyChanged(nameof(Field7)); } }
        private string _field8;
        public string Field8 { get { return _field8; } set { _field8 = value; OnPropertyChanged(nameof(Field8)); } }
        private string _field9;
        public string Field9 { get { return _field9; } set { _field9 = value; OnPropertyChanged(nameof(Field9)); } }
        private string _field10;
        public string Field10 { get { return _field10; } set { _field10 = value; OnPropertyChanged(nameof(Field10)); } }
        private string _field11;
        public string Field11 { get { return _field11; } set { _field11 = value; OnPropertyChanged(nameof(Field11)); } }
        private string _field12;
        public string Field12 { get { return _field12; } set { _field12 = value; OnPropertyChanged(nameof(Field12)); } }
        private DateTime? _field13;
        public DateTime? Field13 { get { return _field13; } set { _field13 = value; OnPropertyChanged(nameof(Field13)); } }
        private DateTime? _field14;
        public DateTime? Field14 { get { return _field14; } set { _field14 = value; OnPropertyChanged(nameof(Field14)); } }
        private bool _field15;
        public bool Field15 { get { return _field15; } set { _field15 = value; OnPropertyChanged(nameof(Field15)); } }
        private bool _field16;
        public bool Field16 { get { return _field16; } set { _field16 = value; OnPropertyChanged(nameof(Field16)); } }
        private bool _field17;
        public bool Field17 { get { return _field17; } set { _field17 = value; OnPropertyChanged(nameof(Field17)); } }
        private bool _field18;
        public bool Field18 { get { return _field18; } set { _field18 = value; OnPropertyChanged(nameof(Field18)); } }
    }

    public partial class CustomerCatSecEntity : BaseEntity
    {
        private string _strUserName;
        public string strUserName { get { return _strUserName; } set { _strUserName = value; OnPropertyChanged(nameof(strUserName)); } }
        private string _strCustCategory;
        public string strCustCategory { get { return _strCustCategory; } set { _strCustCategory = value; OnPropertyChanged(nameof(strCustCategory)); } }
    }

    public partial class CustomerCategoriesEntity : BaseEntity
    {
        private string _custCategory;
        public string CustCategory { get { return _custCategory; } set { _custCategory = value; OnPropertyChanged(nameof(CustCategory)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private bool _isHP;
        public bool IsHP { get { return _isHP; } set { _isHP = value; OnPropertyChanged(nameof(IsHP)); } }
        private decimal _iSDefFinChrge;
        public decimal ISDefFinChrge { get { return _iSDefFinChrge; } set { _iSDefFinChrge = value; OnPropertyChanged(nameof(ISDefFinChrge)); } }
        private decimal _iSDefIns;
        public decimal ISDefIns { get { return _iSDefIns; } set { _iSDefIns = value; OnPropertyChanged(nameof(ISDefIns)); } }
        private decimal _iSDefDep;
        public decimal ISDefDep { get { return _iSDefDep; } set { _iSDefDep = value; OnPropertyChanged(nameof(ISDefDep)); } }
        private string _installSaleFC;
        public string InstallSaleFC { get { return _installSaleFC; } set { _installSaleFC = value; OnPropertyChanged(nameof(InstallSaleFC)); } }
        private decimal _installSaleTaxCode;
        public decimal InstallSaleTaxCode { get { return _installSaleTaxCode; } set { _installSaleTaxCode = value; OnPropertyChanged(nameof(InstallSaleTaxCode)); } }
        private decimal? _arrPenalty;
        public decimal? ArrPenalty { get { return _arrPenalty; } set { _arrPenalty = value; OnPropertyChanged(nameof(ArrPenalty)); } }
        private string _oldName;
        public string OldName { get { return _oldName; } set { _oldName = value; OnPropertyChanged(nameof(OldName)); } }
    }

    public partial class CustomerCenterEntity : BaseEntity
    {
        private string _level2;
        public string Level2 { get { return _level2; } set { _level2 = value; OnPropertyChanged(nameof(Level2)); } }
        private string _level3;
        public string Level3 { get { return _level3; } set { _level3 = value; OnPropertyChanged(nameof(Level3)); } }
        private string _level4;
        public string Level4 { get { return _level4; } set { _level4 = value; OnPropertyChanged(nameof(Level4)); } }
        private string _level5;
        public string Level5 { get { return _level5; } set { _level5 = value; OnPropertyChanged(nameof(Level5)); } }
        private string _level1;
        public string Level1 { get { return _level1; } set { _level1 = value; OnPropertyChanged(nameof(Level1)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
    }

    public partial class CustomerContactsEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _jobTitle;
        public string JobTitle { get { return _jobTitle; } set { _jobTitle = value; OnPropertyChanged(nameof(JobTitle)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
        private string _telephone;
        public string Telephone { get { return _telephone; } set { _telephone = value; OnPropertyChanged(nameof(Telephone)); } }
        private string _fax;
        public string Fax { get { return _fax; } set { _fax = value; OnPropertyChanged(nameof(Fax)); } }
        private string _cellPhone;
        public string CellPhone { get { return _cellPhone; } set { _cellPhone = value; OnPropertyChanged(nameof(CellPhone)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _facebook;
        public string Facebook { get { return _facebook; } set { _facebook = value; OnPropertyChanged(nameof(Facebook)); } }
        private string _linkedIn;
        public string LinkedIn { get { return _linkedIn; } set { _linkedIn = value; OnPropertyChanged(nameof(LinkedIn)); } }
        private string _skype;
        public string Skype { get { return _skype; } set { _skype = value; OnPropertyChanged(nameof(Skype)); } }
        private bool _isEdit;
        public bool IsEdit { get { return _isEdit; } set { _isEdit = value; OnPropertyChanged(nameof(IsEdit)); } }
        private byte[] _picture;
        public byte[] Picture { get { return _picture; } set { _picture = value; OnPropertyChanged(nameof(Picture)); } }
    }

    public partial class CustomerDetailEntity : BaseEntity
    {
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private int _partialBackorders;
        public int PartialBackorders { get { return _partialBackorders; } set { _partialBackorders = value; OnPropertyChanged(nameof(PartialBackorders)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private List<CustomerTransactionEntity> _customerTransactionsList;
        public List<CustomerTransactionEntity> CustomerTransactionsList { get { return _customerTransactionsList; } set { _customerTransactionsList = value; OnPropertyChanged(nameof(CustomerTransactionsList)); } }
        private List<CustomerTransactionDTEntity> _customerTransactionsDTList;
        public List<CustomerTransactionDTEntity> CustomerTransactionsDTList { get { return _customerTransactionsDTList; } set { _customerTransactionsDTList = value; OnPropertyChanged(nameof(CustomerTransactionsDTList)); } }
        private decimal _tradeDiscPerc;
        public decimal TradeDiscPerc { get { return _tradeDiscPerc; } set { _tradeDiscPerc = value; OnPropertyChanged(nameof(TradeDiscPerc)); } }
        private string _matrixType;
        public string MatrixType { get { return _matrixType; } set { _matrixType = value; OnPropertyChanged(nameof(MatrixType)); } }
        private List<CustomerExCustomEntity> _customerExList;
        public List<CustomerExCustomEntity> CustomerExList { get { return _customerExList; } set { _customerExList = value; OnPropertyChanged(nameof(CustomerExList)); } }
        private List<CustomerExCustomEntity> _customerExWTList;
        public List<CustomerExCustomEntity> CustomerExWTList { get { return _customerExWTList; } set { _customerExWTList = value; OnPropertyChanged(nameof(CustomerExWTList)); } }
        private List<CustomerLocEntity> _customerLocList;
        public List<CustomerLocEntity> CustomerLocList { get { return _customerLocList; } set { _customerLocList = value; OnPropertyChanged(nameof(CustomerLocList)); } }
        private List<CustomersTEntity> _customersTList;
        public List<CustomersTEntity> CustomersTList { get { return _customersTList; } set { _customersTList = value; OnPropertyChanged(nameof(CustomersTList)); } }
        private List<CustomSalesPersonFEntity> _filesList;
        public List<CustomSalesPersonFEntity> FilesList { get { return _filesList; } set { _filesList = value; OnPropertyChanged(nameof(FilesList)); } }
        private List<InvoiceDocEntity> _invoiceDocList;
        public List<InvoiceDocEntity> InvoiceDocList { get { return _invoiceDocList; } set { _invoiceDocList = value; OnPropertyChanged(nameof(InvoiceDocList)); } }
        private List<InvCustomerEntity> _customerItemsData;
        public List<InvCustomerEntity> CustomerItemsData { get { return _customerItemsData; } set { _customerItemsData = value; OnPropertyChanged(nameof(CustomerItemsData)); } }
        private List<InvoiceDocEntity> _invoiceDocListCopy;
        public List<InvoiceDocEntity> InvoiceDocListCopy { get { return _invoiceDocListCopy; } set { _invoiceDocListCopy = value; OnPropertyChanged(nameof(InvoiceDocListCopy)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _department;
        public string Department { get { return _department; } set { _department = value; OnPropertyChanged(nameof(Department)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _parentCust;
        public string ParentCust { get { return _parentCust; } set { _parentCust = value; OnPropertyChanged(nameof(ParentCust)); } }
        private bool _isExcludeFromCommission;
        public bool IsExcludeFromCommission { get { return _isExcludeFromCommission; } set { _isExcludeFromCommission = value; OnPropertyChanged(nameof(IsExcludeFromCommission)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _phone;
        public string Phone { get { return _phone; } set { _phone = value; OnPropertyChanged(nameof(Phone)); } }
        private string _cellPhone;
        public string CellPhone { get { return _cellPhone; } set { _cellPhone = value; OnPropertyChanged(nameof(CellPhone)); } }
        private string _fax;
        public string Fax { get { return _fax; } set { _fax = value; OnPropertyChanged(nameof(Fax)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private string _cK;
        public string CK { get { return _cK; } set { _cK = value; OnPropertyChanged(nameof(CK)); } }
        private int _delMethod;
        public int DelMethod { get { return _delMethod; } set { _delMethod = value; OnPropertyChanged(nameof(DelMethod)); } }
        private bool _isCreditCtrl;
        public bool IsCreditCtrl { get { return _isCreditCtrl; } set { _isCreditCtrl = value; OnPropertyChanged(nameof(IsCreditCtrl)); } }
        private decimal _creditLimit;
        public decimal CreditLimit { get { return _creditLimit; } set { _creditLimit = value; OnPropertyChanged(nameof(CreditLimit)); } }
        private bool _isCreditHold;
        public bool IsCreditHold { get { return _isCreditHold; } set { _isCreditHold = value; OnPropertyChanged(nameof(IsCreditHold)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _contact;
        public string Contact { get { return _contact; } set { _contact = value; OnPropertyChanged(nameof(Contact)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private DateTime _since;
        public DateTime Since { get { return _since; } set { _since = value; OnPropertyChanged(nameof(Since)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _pricelist;
        public string Pricelist { get { return _pricelist; } set { _pricelist = value; OnPropertyChanged(nameof(Pricelist)); } }
        private decimal _intRate;
        public decimal IntRate { get { return _intRate; } set { _intRate = value; OnPropertyChanged(nameof(IntRate)); } }
        private string _country;
        public string Country { get { return _country; } set { _country = value; OnPropertyChanged(nameof(Country)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private string _field7;
        public string Field7 { get { return _field7; } set { _field7 = value; OnPropertyChanged(nameof(Field7)); } }
        private string _field8;
        public string Field8 { get { return _field8; } set { _field8 = value; OnPropertyChanged(nameof(Field8)); } }
        private string _field9;
        public string Field9 { get { return _field9; } set { _field9 = value; OnPropertyChanged(nameof(Field9)); } }
        private string _field10;
        public string Field10 { get { return _field10; } set { _field10 = value; OnPropertyChanged(nameof(Field10)); } }
        private string _field11;
        public string Field11 { get { return _field11; } set { _field11 = value; OnPropertyChanged(nameof(Field11)); } }
        private string _field12;
        public string Field12 { get { return _field12; } set { _field12 = value; OnPropertyChanged(nameof(Field12)); } }
        private DateTime? _field13;
        public DateTime? Field13 { get { return _field13; } set { _field13 = value; OnPropertyChanged(nameof(Field13)); } }
        private DateTime? _field14;
        public DateTime? Field14 { get { return _field14; } set { _field14 = value; OnPropertyChanged(nameof(Field14)); } }
        private bool _field15;
        public bool Field15 { get { return _field15; } set { _field15 = value; OnPropertyChanged(nameof(Field15)); } }
        private bool _field16;
        public bool Field16 { get { return _field16; } set { _field16 = value; OnPropertyChanged(nameof(Field16)); } }
        private bool _field17;
        public bool Field17 { get { return _field17; } set { _field17 = value; OnPropertyChanged(nameof(Field17)); } }
        private bool _field18;
        public bool Field18 { get { return _field18; } set { _field18 = value; OnPropertyChanged(nameof(Field18)); } }
        private string _facebook;
        public string Facebook { get { return _facebook; } set { _facebook = value; OnPropertyChanged(nameof(Facebook)); } }
        private string _linkedIn;
        public string LinkedIn { get { return _linkedIn; } set { _linkedIn = value; OnPropertyChanged(nameof(LinkedIn)); } }
        private string _emailInv;
        public string EmailInv { get { return _emailInv; } set { _emailInv = value; OnPropertyChanged(nameof(EmailInv)); } }
        private string _emailStat;
        public string EmailStat { get { return _emailStat; } set { _emailStat = value; OnPropertyChanged(nameof(EmailStat)); } }
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private string _countryCode;
        public string CountryCode { get { return _countryCode; } set { _countryCode = value; OnPropertyChanged(nameof(CountryCode)); } }
        private string _tenderType;
        public string TenderType { get { return _tenderType; } set { _tenderType = value; OnPropertyChanged(nameof(TenderType)); } }
        private decimal _creditLimitOverride;
        public decimal CreditLimitOverride { get { return _creditLimitOverride; } set { _creditLimitOverride = value; OnPropertyChanged(nameof(CreditLimitOverride)); } }
        private DateTime? _creditLimitExpiryDate;
        public DateTime? CreditLimitExpiryDate { get { return _creditLimitExpiryDate; } set { _creditLimitExpiryDate = value; OnPropertyChanged(nameof(CreditLimitExpiryDate)); } }
        private bool _isWithholdTax;
        public bool IsWithholdTax { get { return _isWithholdTax; } set { _isWithholdTax = value; OnPropertyChanged(nameof(IsWithholdTax)); } }
        private string _withholdTaxCode;
        public string WithholdTaxCode { get { return _withholdTaxCode; } set { _withholdTaxCode = value; OnPropertyChanged(nameof(WithholdTaxCode)); } }
        private string _iNVFormDocName;
        public string INVFormDocName { get { return _iNVFormDocName; } set { _iNVFormDocName = value; OnPropertyChanged(nameof(INVFormDocName)); } }
        private string _oRDFormDocName;
        public string ORDFormDocName { get { return _oRDFormDocName; } set { _oRDFormDocName = value; OnPropertyChanged(nameof(ORDFormDocName)); } }
        private bool _isMatrixType;
        public bool IsMatrixType { get { return _isMatrixType; } set { _isMatrixType = value; OnPropertyChanged(nameof(IsMatrixType)); } }
        private string _valueBased;
        public string ValueBased { get { return _valueBased; } set { _valueBased = value; OnPropertyChanged(nameof(ValueBased)); } }
        private bool _isInvWorkflowNew;
        public bool IsInvWorkflowNew { get { return _isInvWorkflowNew; } set { _isInvWorkflowNew = value; OnPropertyChanged(nameof(IsInvWorkflowNew)); } }
        private bool _isInvWorkflowDA;
        public bool IsInvWorkflowDA { get { return _isInvWorkflowDA; } set { _isInvWorkflowDA = value; OnPropertyChanged(nameof(IsInvWorkflowDA)); } }
        private bool _isInvWorkflowSO;
        public bool IsInvWorkflowSO { get { return _isInvWorkflowSO; } set { _isInvWorkflowSO = value; OnPropertyChanged(nameof(IsInvWorkflowSO)); } }
        private string _website;
        public string Website { get { return _website; } set { _website = value; OnPropertyChanged(nameof(Website)); } }
        private string _rSTTerminalSync;
        public string RSTTerminalSync { get { return _rSTTerminalSync; } set { _rSTTerminalSync = value; OnPropertyChanged(nameof(RSTTerminalSync)); } }
        private string _contact2;
        public string Contact2 { get { return _contact2; } set { _contact2 = value; OnPropertyChanged(nameof(Contact2)); } }
        private string _suburb;
        public string Suburb { get { return _suburb; } set { _suburb = value; OnPropertyChanged(nameof(Suburb)); } }
        private string _emailOso;
        public string EmailOso { get { return _emailOso; } set { _emailOso = value; OnPropertyChanged(nameof(EmailOso)); } }
        private int _nAPrintMethod;
        public int NAPrintMethod { get { return _nAPrintMethod; } set { _nAPrintMethod = value; OnPropertyChanged(nameof(NAPrintMethod)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private List<string> _customerChildrens;
        public List<string> CustomerChildrens { get { return _customerChildrens; } set { _customerChildrens = value; OnPropertyChanged(nameof(CustomerChildrens)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
        private string _profitCenters;
        public string ProfitCenters { get { return _profitCenters; } set { _profitCenters = value; OnPropertyChanged(nameof(ProfitCenters)); } }
        private bool _pL_HistoryOn;
        public bool PL_HistoryOn { get { return _pL_HistoryOn; } set { _pL_HistoryOn = value; OnPropertyChanged(nameof(PL_HistoryOn)); } }
        private string _currentYrStarts;
        public string CurrentYrStarts { get { return _currentYrStarts; } set { _currentYrStarts = value; OnPropertyChanged(nameof(CurrentYrStarts)); } }
        private string _customerInvoiceCopy;
        public string CustomerInvoiceCopy { get { return _customerInvoiceCopy; } set { _customerInvoiceCopy = value; OnPropertyChanged(nameof(CustomerInvoiceCopy)); } }
        private string _oldCustomerInvoiceCopy;
        public string OldCustomerInvoiceCopy { get { return _oldCustomerInvoiceCopy; } set { _oldCustomerInvoiceCopy = value; OnPropertyChanged(nameof(OldCustomerInvoiceCopy)); } }
        private byte[] _picture;
        public byte[] Picture { get { return _picture; } set { _picture = value; OnPropertyChanged(nameof(Picture)); } }
        private string _oldName;
        public string OldName { get { return _oldName; } set { _oldName = value; OnPropertyChanged(nameof(OldName)); } }
        private string _newCustNameForCustomerContactTable;
        public string NewCustNameForCustomerContactTable { get { return _newCustNameForCustomerContactTable; } set { _newCustNameForCustomerContactTable = value; OnPropertyChanged(nameof(NewCustNameForCustomerContactTable)); } }
        private string _oldCustNameForCustomerContactTable;
        public string OldCustNameForCustomerContactTable { get { return _oldCustNameForCustomerContactTable; } set { _oldCustNameForCustomerContactTable = value; OnPropertyChanged(nameof(OldCustNameForCustomerContactTable)); } }
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get { return _authorizeTrackingList; } set { _authorizeTrackingList = value; OnPropertyChanged(nameof(AuthorizeTrackingList)); } }
        private string _jSONSerilaize;
        public string JSONSerilaize { get { return _jSONSerilaize; } set { _jSONSerilaize = value; OnPropertyChanged(nameof(JSONSerilaize)); } }
    }

    public partial class CustomerEntity : BaseEntity
    {
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _pricelist;
        public string Pricelist { get { return _pricelist; } set { _pricelist = value; OnPropertyChanged(nameof(Pricelist)); } }
        private string _country;
        public string Country { get { return _country; } set { _country = value; OnPropertyChanged(nameof(Country)); } }
        private string _customerNumber;
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; OnPropertyChanged(nameof(CustomerNumber)); } }
        private decimal _balDue;
        public decimal BalDue { get { return _balDue; } set { _balDue = value; OnPropertyChanged(nameof(BalDue)); } }
        private string _customerDesc;
        public string CustomerDesc { get { return _customerDesc; } set { _customerDesc = value; OnPropertyChanged(nameof(CustomerDesc)); } }
        private DateTime? _creditLimitExpiryDate;
        public DateTime? CreditLimitExpiryDate { get { return _creditLimitExpiryDate; } set { _creditLimitExpiryDate = value; OnPropertyChanged(nameof(CreditLimitExpiryDate)); } }
        private decimal _creditLimitOverride;
        public decimal CreditLimitOverride { get { return _creditLimitOverride; } set { _creditLimitOverride = value; OnPropertyChanged(nameof(CreditLimitOverride)); } }
        private decimal _creditLimit;
        public decimal CreditLimit { get { return _creditLimit; } set { _creditLimit = value; OnPropertyChanged(nameof(CreditLimit)); } }
        private string _department;
        public string Department { get { return _department; } set { _department = value; OnPropertyChanged(nameof(Department)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _balDueF;
        public decimal BalDueF { get { return _balDueF; } set { _balDueF = value; OnPropertyChanged(nameof(BalDueF)); } }
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
        private string _suburb;
        public string Suburb { get { return _suburb; } set { _suburb = value; OnPropertyChanged(nameof(Suburb)); } }
        private string _valueBased;
        public string ValueBased { get { return _valueBased; } set { _valueBased = value; OnPropertyChanged(nameof(ValueBased)); } }
        private decimal _openOrders;
        public decimal OpenOrders { get { return _openOrders; } set { _openOrders = value; OnPropertyChanged(nameof(OpenOrders)); } }
        private decimal _openQuotes;
        public decimal OpenQuotes { get { return _openQuotes; } set { _openQuotes = value; OnPropertyChanged(nameof(OpenQuotes)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private decimal _openOrdersF;
        public decimal OpenOrdersF { get { return _openOrdersF; } set { _openOrdersF = value; OnPropertyChanged(nameof(OpenOrdersF)); } }
        private string _phone;
        public string Phone { get { return _phone; } set { _phone = value; OnPropertyChanged(nameof(Phone)); } }
        private string _aRAccount;
        public string ARAccount { get { return _aRAccount; } set { _aRAccount = value; OnPropertyChanged(nameof(ARAccount)); } }
        private string _depositAccount;
        public string DepositAccount { get { return _depositAccount; } set { _depositAccount = value; OnPropertyChanged(nameof(DepositAccount)); } }
        private bool _isCreditHold;
        public bool IsCreditHold { get { return _isCreditHold; } set { _isCreditHold = value; OnPropertyChanged(nameof(IsCreditHold)); } }
        private string _iNVFormDocName;
        public string INVFormDocName { get { return _iNVFormDocName; } set { _iNVFormDocName = value; OnPropertyChanged(nameof(INVFormDocName)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private bool _isMatrixType;
        public bool IsMatrixType { get { return _isMatrixType; } set { _isMatrixType = value; OnPropertyChanged(nameof(IsMatrixType)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private bool _isCreditCtrl;
        public bool IsCreditCtrl { get { return _isCreditCtrl; } set { _isCreditCtrl = value; OnPropertyChanged(nameof(IsCreditCtrl)); } }
        private string _oRDFormDocName;
        public string ORDFormDocName { get { return _oRDFormDocName; } set { _oRDFormDocName = value; OnPropertyChanged(nameof(ORDFormDocName)); } }
        private decimal _tradeDiscPerc;
        public decimal TradeDiscPerc { get { return _tradeDiscPerc; } set { _tradeDiscPerc = value; OnPropertyChanged(nameof(TradeDiscPerc)); } }
        private string _aRDivNo;
        public string ARDivNo { get { return _aRDivNo; } set { _aRDivNo = value; OnPropertyChanged(nameof(ARDivNo)); } }
        private string _cellPhone;
        public string CellPhone { get { return _cellPhone; } set { _cellPhone = value; OnPropertyChanged(nameof(CellPhone)); } }
        private int _delMethod;
        public int DelMethod { get { return _delMethod; } set { _delMethod = value; OnPropertyChanged(nameof(DelMethod)); } }
        private string _withholdTaxCode;
        public string WithholdTaxCode { get { return _withholdTaxCode; } set { _withholdTaxCode = value; OnPropertyChanged(nameof(WithholdTaxCode)); } }
        private string _kenyaCustPin;
        public string KenyaCustPin { get { return _kenyaCustPin; } set { _kenyaCustPin = value; OnPropertyChanged(nameof(KenyaCustPin)); } }
        private string _matrixType;
        public string MatrixType { get { return _matrixType; } set { _matrixType = value; OnPropertyChanged(nameof(MatrixType)); } }
        private bool _isWithholdTax;
        public bool IsWithholdTax { get { return _isWithholdTax; } set { _isWithholdTax = value; OnPropertyChanged(nameof(IsWithholdTax)); } }
        private int _nAPrintMethod;
        public int NAPrintMethod { get { return _nAPrintMethod; } set { _nAPrintMethod = value; OnPropertyChanged(nameof(NAPrintMethod)); } }
        private string _tenderType;
        public string TenderType { get { return _tenderType; } set { _tenderType = value; OnPropertyChanged(nameof(TenderType)); } }
        private string _docPassword;
        public string DocPassword { get { return _docPassword; } set { _docPassword = value; OnPropertyChanged(nameof(DocPassword)); } }
        private string _eComPassword;
        public string eComPassword { get { return _eComPassword; } set { _eComPassword = value; OnPropertyChanged(nameof(eComPassword)); } }
        private decimal _aRAccountBalance;
        public decimal ARAccountBalance { get { return _aRAccountBalance; } set { _aRAccountBalance = value; OnPropertyChanged(nameof(ARAccountBalance)); } }
        private decimal _depositAccountBalance;
        public decimal DepositAccountBalance { get { return _depositAccountBalance; } set { _depositAccountBalance = value; OnPropertyChanged(nameof(DepositAccountBalance)); } }
        private int _partialBackorders;
        public int PartialBackorders { get { return _partialBackorders; } set { _partialBackorders = value; OnPropertyChanged(nameof(PartialBackorders)); } }
        private string _conditionalYTDPurch;
        public string ConditionalYTDPurch { get { return _conditionalYTDPurch; } set { _conditionalYTDPurch = value; OnPropertyChanged(nameof(ConditionalYTDPurch)); } }
        private bool _select;
        public bool Select { get { return _select; } set { _select = value; OnPropertyChanged(nameof(Select)); } }
        private string _contact;
        public string Contact { get { return _contact; } set { _contact = value; OnPropertyChanged(nameof(Contact)); } }
        private decimal _yTDPurch;
        public decimal YTDPurch { get { return _yTDPurch; } set { _yTDPurch = value; OnPropertyChanged(nameof(YTDPurch)); } }
        private decimal _yTDPurchF;
        public decimal YTDPurchF { get { return _yTDPurchF; } set { _yTDPurchF = value; OnPropertyChanged(nameof(YTDPurchF)); } }
        private string _webstoreEmail;
        public string WebstoreEmail { get { return _webstoreEmail; } set { _webstoreEmail = value; OnPropertyChanged(nameof(WebstoreEmail)); } }
        private string _fax;
        public string Fax { get { return _fax; } set { _fax = value; OnPropertyChanged(nameof(Fax)); } }
        private string _emailStat;
        public string EmailStat { get { return _emailStat; } set { _emailStat = value; OnPropertyChanged(nameof(EmailStat)); } }
        private string _emailInv;
        public string EmailInv { get { return _emailInv; } set { _emailInv = value; OnPropertyChanged(nameof(EmailInv)); } }
        private DateTime _excelPricelistEndDate;
        public DateTime ExcelPricelistEndDate { get { return _excelPricelistEndDate; } set { _excelPricelistEndDate = value; OnPropertyChanged(nameof(ExcelPricelistEndDate)); } }
        private string _emailOso;
        public string EmailOso { get { return _emailOso; } set { _emailOso = value; OnPropertyChanged(nameof(EmailOso)); } }
        private string _contact2;
        public string Contact2 { get { return _contact2; } set { _contact2 = value; OnPropertyChanged(nameof(Contact2)); } }
        private bool _isHP;
        public bool IsHP { get { return _isHP; } set { _isHP = value; OnPropertyChanged(nameof(IsHP)); } }
        private bool _home;
        public bool Home { get { return _home; } set { _home = value; OnPropertyChanged(nameof(Home)); } }
        private string _conditionalOpenOrders;
        public string ConditionalOpenOrders { get { return _conditionalOpenOrders; } set { _conditionalOpenOrders = value; OnPropertyChanged(nameof(ConditionalOpenOrders)); } }
        private string _conditionalBalDue;
        public string ConditionalBalDue { get { return _conditionalBalDue; } set { _conditionalBalDue = value; OnPropertyChanged(nameof(ConditionalBalDue)); } }
        private bool _isExclCommission;
        public bool IsExclCommission { get { return _isExclCommission; } set { _isExclCommission = value; OnPropertyChanged(nameof(IsExclCommission)); } }
        private byte[] _picture;
        public byte[] Picture { get { return _picture; } set { _picture = value; OnPropertyChanged(nameof(Picture)); } }
        private bool _isCustExclCommission;
        public bool IsCustExclCommission { get { return _isCustExclCommission; } set { _isCustExclCommission = value; OnPropertyChanged(nameof(IsCustExclCommission)); } }
        private bool _isInvWorkflowDA;
        public bool IsInvWorkflowDA { get { return _isInvWorkflowDA; } set { _isInvWorkflowDA = value; OnPropertyChanged(nameof(IsInvWorkflowDA)); } }
        private string _formsSetsID;
        public string FormsSetsID { get { return _formsSetsID; } set { _formsSetsID = value; OnPropertyChanged(nameof(FormsSetsID)); } }
        private string _cK;
        public string CK { get { return _cK; } set { _cK = value; OnPropertyChanged(nameof(CK)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private DateTime _updated;
        public DateTime Updated { get { return _updated; } set { _updated = value; OnPropertyChanged(nameof(Updated)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private DateTime _since;
        public DateTime Since { get { return _since; } set { _since = value; OnPropertyChanged(nameof(Since)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private decimal _intRate;
        public decimal IntRate { get { return _intRate; } set { _intRate = value; OnPropertyChanged(nameof(IntRate)); } }
        private string _field7;
        public string Field7 { get { return _field7; } set { _field7 = value; OnPropertyChanged(nameof(Field7)); } }
        private string _field8;
        public string Field8 { get { return _field8; } set { _field8 = value; OnPropertyChanged(nameof(Field8)); } }
        private string _field9;
        public string Field9 { get { return _field9; } set { _field9 = value; OnPropertyChanged(nameof(Field9)); } }
        private string _field10;
        public string Field10 { get { return _field10; } set { _field10 = value; OnPropertyChanged(nameof(Field10)); } }
        private string _field11;
        public string Field11 { get { return _field11; } set { _field11 = value; OnPropertyChanged(nameof(Field11)); } }
        private string _field12;
        public string Field12 { get { return _field12; } set { _field12 = value; OnPropertyChanged(nameof(Field12)); } }
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private string _countryCode;
        public string CountryCode { get { return _countryCode; } set { _countryCode = value; OnPropertyChanged(nameof(CountryCode)); } }
        private string _website;
        public string Website { get { return _website; } set { _website = value; OnPropertyChanged(nameof(Website)); } }
        private string _parentCust;
        public string ParentCust { get { return _parentCust; } set { _parentCust = value; OnPropertyChanged(nameof(ParentCust)); } }
        private DateTime _aRJournalDate;
        public DateTime ARJournalDate { get { return _aRJournalDate; } set { _aRJournalDate = value; OnPropertyChanged(nameof(ARJournalDate)); } }
        private DateTime _depositJournalDate;
        public DateTime DepositJournalDate { get { return _depositJournalDate; } set { _depositJournalDate = value; OnPropertyChanged(nameof(DepositJournalDate)); } }
        private bool _isSynctwebstore;
        public bool IsSynctwebstore { get { return _isSynctwebstore; } set { _isSynctwebstore = value; OnPropertyChanged(nameof(IsSynctwebstore)); } }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get { return _pL_HomeCurrencyCode; } set { _pL_HomeCurrencyCode = value; OnPropertyChanged(nameof(PL_HomeCurrencyCode)); } }
        private string _currentUser;
        public string CurrentUser { get { return _currentUser; } set { _currentUser = value; OnPropertyChanged(nameof(CurrentUser)); } }
        private string _currencySymbol;
        public string CurrencySymbol { get { return _currencySymbol; } set { _currencySymbol = value; OnPropertyChanged(nameof(CurrencySymbol)); } }
        private string _customerNo;
        public string CustomerNo { get { return _customerNo; } set { _customerNo = value; OnPropertyChanged(nameof(CustomerNo)); } }
        private string _address1;
        public string Address1 { get { return _address1; } set { _address1 = value; OnPropertyChanged(nameof(Address1)); } }
        private string _address2;
        public string Address2 { get { return _address2; } set { _address2 = value; OnPropertyChanged(nameof(Address2)); } }
        private string _stateOrProvince;
        public string StateOrProvince { get { return _stateOrProvince; } set { _stateOrProvince = value; OnPropertyChanged(nameof(StateOrProvince)); } }
        private string _zipCode;
        public string ZipCode { get { return _zipCode; } set { _zipCode = value; OnPropertyChanged(nameof(ZipCode)); } }
        private string _phoneNum;
        public string PhoneNum { get { return _phoneNum; } set { _phoneNum = value; OnPropertyChanged(nameof(PhoneNum)); } }
        private string _faxNumber;
        public string FaxNumber { get { return _faxNumber; } set { _faxNumber = value; OnPropertyChanged(nameof(FaxNumber)); } }
        private bool _isInvWorkflowNew;
        public bool IsInvWorkflowNew { get { return _isInvWorkflowNew; } set { _isInvWorkflowNew = value; OnPropertyChanged(nameof(IsInvWorkflowNew)); } }
        private bool _isInvWorkflowSO;
        public bool IsInvWorkflowSO { get { return _isInvWorkflowSO; } set { _isInvWorkflowSO = value; OnPropertyChanged(nameof(IsInvWorkflowSO)); } }
        private string _rSTTerminalSync;
        public string RSTTerminalSync { get { return _rSTTerminalSync; } set { _rSTTerminalSync = value; OnPropertyChanged(nameof(RSTTerminalSync)); } }
        private DateTime? _field13;
        public DateTime? Field13 { get { return _field13; } set { _field13 = value; OnPropertyChanged(nameof(Field13)); } }
        private DateTime? _field14;
        public DateTime? Field14 { get { return _field14; } set { _field14 = value; OnPropertyChanged(nameof(Field14)); } }
        private bool _field15;
        public bool Field15 { get { return _field15; } set { _field15 = value; OnPropertyChanged(nameof(Field15)); } }
        private bool _field16;
        public bool Field16 { get { return _field16; } set { _field16 = value; OnPropertyChanged(nameof(Field16)); } }
        private bool _field17;
        public bool Field17 { get { return _field17; } set { _field17 = value; OnPropertyChanged(nameof(Field17)); } }
        private bool _field18;
        public bool Field18 { get { return _field18; } set { _field18 = value; OnPropertyChanged(nameof(Field18)); } }
        private string _faceBook;
        public string FaceBook { get { return _faceBook; } set { _faceBook = value; OnPropertyChanged(nameof(FaceBook)); } }
        private string _linkedIn;
        public string LinkedIn { get { return _linkedIn; } set { _linkedIn = value; OnPropertyChanged(nameof(LinkedIn)); } }
        private string _documentNo;
        public string DocumentNo { get { return _documentNo; } set { _documentNo = value; OnPropertyChanged(nameof(DocumentNo)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class CustomerExCustomEntity : BaseEntity
    {
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _taxName;
        public string TaxName { get { return _taxName; } set { _taxName = value; OnPropertyChanged(nameof(TaxName)); } }
    }

    public partial class CustomerInvoice : BaseEntity
    {
        private DateTime _invoiceDate;
        public DateTime InvoiceDate { get { return _invoiceDate; } set { _invoiceDate = value; OnPropertyChanged(nameof(InvoiceDate)); } }
        private decimal _amountF;
        public decimal AmountF { get { return _amountF; } set { _amountF = value; OnPropertyChanged(nameof(AmountF)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _invoiceDocNumber;
        public string InvoiceDocNumber { get { return _invoiceDocNumber; } set { _invoiceDocNumber = value; OnPropertyChanged(nameof(InvoiceDocNumber)); } }
    }

    public partial class CustomerItemEntity : BaseEntity
    {
    }

    public partial class CustomerLocEntity : BaseEntity
    {
        private string _locationName;
        public string LocationName { get { return _locationName; } set { _locationName = value; OnPropertyChanged(nameof(LocationName)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _country;
        public string Country { get { return _country; } set { _country = value; OnPropertyChanged(nameof(Country)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private decimal _distance;
        public decimal Distance { get { return _distance; } set { _distance = value; OnPropertyChanged(nameof(Distance)); } }
        private string _delRouteCode;
        public string DelRouteCode { get { return _delRouteCode; } set { _delRouteCode = value; OnPropertyChanged(nameof(DelRouteCode)); } }
        private string _number;
        public string Number { get { return _number; } set { _number = value; OnPropertyChanged(nameof(Number)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _countryCode;
        public string CountryCode { get { return _countryCode; } set { _countryCode = value; OnPropertyChanged(nameof(CountryCode)); } }
    }

    public partial class CustomerMarketingEntity : BaseEntity
    {
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private string _cellNumber;
        public string CellNumber { get { return _cellNumber; } set { _cellNumber = value; OnPropertyChanged(nameof(CellNumber)); } }
    }

    public partial class CustomerMasterEntity : BaseEntity
    {
        private decimal _balance;
        public decimal Balance { get { return _balance; } set { _balance = value; OnPropertyChanged(nameof(Balance)); } }
        private decimal _cBalance;
        public decimal CBalance { get { return _cBalance; } set { _cBalance = value; OnPropertyChanged(nameof(CBalance)); } }
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
    }

    public partial class CustomerOIEntity : BaseEntity
    {
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private bool _cOD;
        public bool COD { get { return _cOD; } set { _cOD = value; OnPropertyChanged(nameof(COD)); } }
    }

    public partial class CustomerPayEntity : BaseEntity
    {
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _bankAcct;
        public string BankAcct { get { return _bankAcct; } set { _bankAcct = value; OnPropertyChanged(nameof(BankAcct)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _source;
        public string Source { get { return _source; } set { _source = value; OnPropertyChanged(nameof(Source)); } }
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private string _payByStr;
        public string PayByStr { get { return _payByStr; } set { _payByStr = value; OnPropertyChanged(nameof(PayByStr)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _amountF;
        public decimal AmountF { get { return _amountF; } set { _amountF = value; OnPropertyChanged(nameof(AmountF)); } }
        private decimal _depositF;
        public decimal DepositF { get { return _depositF; } set { _depositF = value; OnPropertyChanged(nameof(DepositF)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _deposit;
        public decimal Deposit { get { return _deposit; } set { _deposit = value; OnPropertyChanged(nameof(Deposit)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private string _bankCurrency;
        public string BankCurrency { get { return _bankCurrency; } set { _bankCurrency = value; OnPropertyChanged(nameof(BankCurrency)); } }
        private bool _isForeignBank;
        public bool IsForeignBank { get { return _isForeignBank; } set { _isForeignBank = value; OnPropertyChanged(nameof(IsForeignBank)); } }
        private decimal _bankExchange;
        public decimal BankExchange { get { return _bankExchange; } set { _bankExchange = value; OnPropertyChanged(nameof(BankExchange)); } }
        private decimal _bankAmountF;
        public decimal BankAmountF { get { return _bankAmountF; } set { _bankAmountF = value; OnPropertyChanged(nameof(BankAmountF)); } }
        private decimal _bankAmount;
        public decimal BankAmount { get { return _bankAmount; } set { _bankAmount = value; OnPropertyChanged(nameof(BankAmount)); } }
        private string _wHTaxCode;
        public string WHTaxCode { get { return _wHTaxCode; } set { _wHTaxCode = value; OnPropertyChanged(nameof(WHTaxCode)); } }
        private decimal _wHPerc;
        public decimal WHPerc { get { return _wHPerc; } set { _wHPerc = value; OnPropertyChanged(nameof(WHPerc)); } }
        private decimal _wHAmt;
        public decimal WHAmt { get { return _wHAmt; } set { _wHAmt = value; OnPropertyChanged(nameof(WHAmt)); } }
        private decimal _wHAmtF;
        public decimal WHAmtF { get { return _wHAmtF; } set { _wHAmtF = value; OnPropertyChanged(nameof(WHAmtF)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private bool _isPrinted;
        public bool IsPrinted { get { return _isPrinted; } set { _isPrinted = value; OnPropertyChanged(nameof(IsPrinted)); } }
    }

    public partial class CustomerTradingTimesEntity : BaseEntity
    {
        private bool _isEnabled;
        public bool IsEnabled { get { return _isEnabled; } set { _isEnabled = value; OnPropertyChanged(nameof(IsEnabled)); } }
        private string _day;
        public string Day { get { return _day; } set { _day = value; OnPropertyChanged(nameof(Day)); } }
        private DateTime _tfrom;
        public DateTime Tfrom { get { return _tfrom; } set { _tfrom = value; OnPropertyChanged(nameof(Tfrom)); } }
        private DateTime _tto;
        public DateTime Tto { get { return _tto; } set { _tto = value; OnPropertyChanged(nameof(Tto)); } }
        private DateTime _fromTime;
        public DateTime FromTime { get { return _fromTime; } set { _fromTime = value; OnPropertyChanged(nameof(FromTime)); } }
        private DateTime _toTime;
        public DateTime ToTime { get { return _toTime; } set { _toTime = value; OnPropertyChanged(nameof(ToTime)); } }
        private string _enqType;
        public string EnqType { get { return _enqType; } set { _enqType = value; OnPropertyChanged(nameof(EnqType)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
    }

    public partial class CustomerTransactionDTEntity : BaseEntity
    {
        private decimal _amtOwingAtTime;
        public decimal AmtOwingAtTime { get { return _amtOwingAtTime; } set { _amtOwingAtTime = value; OnPropertyChanged(nameof(AmtOwingAtTime)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _amountF;
        public decimal AmountF { get { return _amountF; } set { _amountF = value; OnPropertyChanged(nameof(AmountF)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private long _custPayID;
        public long CustPayID { get { return _custPayID; } set { _custPayID = value; OnPropertyChanged(nameof(CustPayID)); } }
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private bool _reversed;
        public bool Reversed { get { return _reversed; } set { _reversed = value; OnPropertyChanged(nameof(Reversed)); } }
    }

    public partial class CustomerTransactionEntity : BaseEntity
    {
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private string _number;
        public string Number { get { return _number; } set { _number = value; OnPropertyChanged(nameof(Number)); } }
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private int _imageIndex;
        public int ImageIndex { get { return _imageIndex; } set { _imageIndex = value; OnPropertyChanged(nameof(ImageIndex)); } }
        private decimal _invAmountF;
        public decimal InvAmountF { get { return _invAmountF; } set { _invAmountF = value; OnPropertyChanged(nameof(InvAmountF)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private decimal _discAvail;
        public decimal DiscAvail { get { return _discAvail; } set { _discAvail = value; OnPropertyChanged(nameof(DiscAvail)); } }
        private decimal _discAvailF;
        public decimal DiscAvailF { get { return _discAvailF; } set { _discAvailF = value; OnPropertyChanged(nameof(DiscAvailF)); } }
        private DateTime _discExpires;
        public DateTime DiscExpires { get { return _discExpires; } set { _discExpires = value; OnPropertyChanged(nameof(DiscExpires)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private string _custID;
        public string CustID { get { return _custID; } set { _custID = value; OnPropertyChanged(nameof(CustID)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private string _invDepNumber;
        public string InvDepNumber { get { return _invDepNumber; } set { _invDepNumber = value; OnPropertyChanged(nameof(InvDepNumber)); } }
        private string _soNumber;
        public string SoNumber { get { return _soNumber; } set { _soNumber = value; OnPropertyChanged(nameof(SoNumber)); } }
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private decimal _invAmount;
        public decimal InvAmount { get { return _invAmount; } set { _invAmount = value; OnPropertyChanged(nameof(InvAmount)); } }
        private bool _isDocReRated;
        public bool IsDocReRated { get { return _isDocReRated; } set { _isDocReRated = value; OnPropertyChanged(nameof(IsDocReRated)); } }
        private string _reRated;
        public string ReRated { get { return _reRated; } set { _reRated = value; OnPropertyChanged(nameof(ReRated)); } }
        private decimal _reRateCumltveValue;
        public decimal ReRateCumltveValue { get { return _reRateCumltveValue; } set { _reRateCumltveValue = value; OnPropertyChanged(nameof(ReRateCumltveValue)); } }
        private bool _isSettled;
        public bool IsSettled { get { return _isSettled; } set { _isSettled = value; OnPropertyChanged(nameof(IsSettled)); } }
        private string _jEDocID;
        public string JEDocID { get { return _jEDocID; } set { _jEDocID = value; OnPropertyChanged(nameof(JEDocID)); } }
        private string _ordDocID;
        public string OrdDocID { get { return _ordDocID; } set { _ordDocID = value; OnPropertyChanged(nameof(OrdDocID)); } }
        private decimal _customInvAmount;
        public decimal CustomInvAmount { get { return _customInvAmount; } set { _customInvAmount = value; OnPropertyChanged(nameof(CustomInvAmount)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private DateTime _intDate;
        public DateTime IntDate { get { return _intDate; } set { _intDate = value; OnPropertyChanged(nameof(IntDate)); } }
    }

    public partial class CustomersTEntity : BaseEntity
    {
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
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
    }
}
