/*
 * Declares the A-to-C entity classes as partial classes over BaseEntity. Each is a plain set of
 * properties, and each setter passes its private backing field by reference, with the new value,
 * to Set. No declaration here computes one property from another, checks ranges or allocates a
 * collection, so derived totals, lookups and list instances come from whoever fills the object.
 * Several classes nest others: CRMActivityEntity holds CRMActivityActionEntity items,
 * CompanyBulletinsEntity holds CompanyBulletinsUserEntity items, ContractBillEntity holds one
 * ContractBillDTEntity, and CustomerDetailEntity gathers customer transactions, locations, period
 * totals and invoice copies. Empty declarations such as CRMActivityTaskEntity only add the
 * BaseEntity base to a class whose properties are declared in ControlPanelColumns.cs.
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

namespace Palladium.Entities
{
    public partial class AbbreviationEntity : BaseEntity
    {
        /// <summary>
        /// Pairs an Abbreviation with its FullForm. Both are strings with no initializer, so a new
        /// instance holds null in each until assigned, and nothing here prevents two rows with the
        /// same Abbreviation.
        /// </summary>
        private string _abbreviation;
        public string Abbreviation { get => _abbreviation; set => Set(ref _abbreviation, value); }
        private string _fullForm;
        public string FullForm { get => _fullForm; set => Set(ref _fullForm, value); }
        /// <summary>
        /// Inactive is a plain bool that defaults to false, so a freshly created abbreviation
        /// counts as active unless a caller sets the flag.
        /// </summary>
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        /// <summary>
        /// ID is an int that stays 0 on a new instance until a value is assigned; the class never
        /// issues numbers itself.
        /// </summary>
        private int _iD;
        public int ID { get => _iD; set => Set(ref _iD, value); }
        /// <summary>
        /// DateAdded is non-nullable, so an instance that was never given a date reads
        /// DateTime.MinValue, and a null test cannot show that it is missing.
        /// </summary>
        private DateTime _dateAdded;
        public DateTime DateAdded { get => _dateAdded; set => Set(ref _dateAdded, value); }
    }

    public partial class AccountClassEntity : BaseEntity
    {
        /// <summary>
        /// Links an account type number to an account class number. Both are ints that default to
        /// 0, and nothing here checks that the pair exists.
        /// </summary>
        private int _acctTypeID;
        public int AcctTypeID { get => _acctTypeID; set => Set(ref _acctTypeID, value); }
        private int _acctClassID;
        public int AcctClassID { get => _acctClassID; set => Set(ref _acctClassID, value); }
    }

    public partial class AccountClassPickerDisplayEntity : BaseEntity
    {
        /// <summary>
        /// AccountClass holds the class as text while AccountType holds the type as an int, unlike
        /// AccountClassEntity where both are ints. Mapping between the two classes therefore needs
        /// a lookup from class text to class number.
        /// </summary>
        private string _accountClass;
        public string AccountClass { get => _accountClass; set => Set(ref _accountClass, value); }
        private int _accountType;
        public int AccountType { get => _accountType; set => Set(ref _accountType, value); }
    }

    public partial class AccountEntity : BaseEntity
    {
        /// <summary>
        /// GLNumber is a string, so account numbers sort and compare as text: "200" sorts after
        /// "1000" in ordinal order, and "0100" differs from "100".
        /// </summary>
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        /// <summary>
        /// AccType and AccClass are int codes. AccountImportExportEntity holds AccType as a string,
        /// so moving rows between the two classes needs a parse in one direction and ToString in
        /// the other.
        /// </summary>
        private int _accType;
        public int AccType { get => _accType; set => Set(ref _accType, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private int _accClass;
        public int AccClass { get => _accClass; set => Set(ref _accClass, value); }
        /// <summary>
        /// Balance, OpenBalance and LYEndBalance are separate decimals with no link in this class,
        /// so changing the opening figure does not recalculate the balance.
        /// </summary>
        private decimal _balance;
        public decimal Balance { get => _balance; set => Set(ref _balance, value); }
        /// <summary>
        /// IsSelected is a flag stored beside the ledger fields; it travels with the object and has
        /// no effect on any amount.
        /// </summary>
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        /// <summary>
        /// The Link… flags are independent bools, each defaulting to false. Nothing here enforces
        /// that only one account carries a given link, so two accounts may both report LinkAR as
        /// true.
        /// </summary>
        private bool _linkAR;
        public bool LinkAR { get => _linkAR; set => Set(ref _linkAR, value); }
        private bool _linkAP;
        public bool LinkAP { get => _linkAP; set => Set(ref _linkAP, value); }
        private decimal _openBalance;
        public decimal OpenBalance { get => _openBalance; set => Set(ref _openBalance, value); }
        private decimal _lYEndBalance;
        public decimal LYEndBalance { get => _lYEndBalance; set => Set(ref _lYEndBalance, value); }
        private bool _linkCEarnings;
        public bool LinkCEarnings { get => _linkCEarnings; set => Set(ref _linkCEarnings, value); }
        private bool _linkDeposit;
        public bool LinkDeposit { get => _linkDeposit; set => Set(ref _linkDeposit, value); }
        private bool _linkPrePay;
        public bool LinkPrePay { get => _linkPrePay; set => Set(ref _linkPrePay, value); }
        /// <summary>
        /// LYOpenBalance is another independent decimal; like OpenBalance and LYEndBalance, it
        /// defaults to 0 and is never derived here.
        /// </summary>
        private decimal _lYOpenBalance;
        public decimal LYOpenBalance { get => _lYOpenBalance; set => Set(ref _lYOpenBalance, value); }
        private bool _linkREarnings;
        public bool LinkREarnings { get => _linkREarnings; set => Set(ref _linkREarnings, value); }
        private bool _linkPurDisc;
        public bool LinkPurDisc { get => _linkPurDisc; set => Set(ref _linkPurDisc, value); }
        private bool _linkSalesDisc;
        public bool LinkSalesDisc { get => _linkSalesDisc; set => Set(ref _linkSalesDisc, value); }
        private bool _linkAssCosts;
        public bool LinkAssCosts { get => _linkAssCosts; set => Set(ref _linkAssCosts, value); }
        private bool _linkAdjWriteOff;
        public bool LinkAdjWriteOff { get => _linkAdjWriteOff; set => Set(ref _linkAdjWriteOff, value); }
        /// <summary>
        /// DefBank is a bool like the Link… flags, and this class sets no rule on how many accounts
        /// carry it.
        /// </summary>
        private bool _defBank;
        public bool DefBank { get => _defBank; set => Set(ref _defBank, value); }
        private bool _linkExc;
        public bool LinkExc { get => _linkExc; set => Set(ref _linkExc, value); }
        private bool _linkGRV;
        public bool LinkGRV { get => _linkGRV; set => Set(ref _linkGRV, value); }
        private bool _linkAddCost;
        public bool LinkAddCost { get => _linkAddCost; set => Set(ref _linkAddCost, value); }
        private bool _linkDelAdvice;
        public bool LinkDelAdvice { get => _linkDelAdvice; set => Set(ref _linkDelAdvice, value); }
        private bool _linkWIP;
        public bool LinkWIP { get => _linkWIP; set => Set(ref _linkWIP, value); }
        private bool _linkManStandardCost;
        public bool LinkManStandardCost { get => _linkManStandardCost; set => Set(ref _linkManStandardCost, value); }
        /// <summary>
        /// IsLinkWorkshopWIP and IsGoodsInTransit use an Is prefix, unlike the other Link… names,
        /// but they are ordinary bool flags of the same kind and also default to false.
        /// </summary>
        private bool _isLinkWorkshopWIP;
        public bool IsLinkWorkshopWIP { get => _isLinkWorkshopWIP; set => Set(ref _isLinkWorkshopWIP, value); }
        private bool _isGoodsInTransit;
        public bool IsGoodsInTransit { get => _isGoodsInTransit; set => Set(ref _isGoodsInTransit, value); }
    }

    public partial class AccountImportExportEntity : BaseEntity
    {
        /// <summary>
        /// AccType is a string here while AccountEntity uses an int, so a type read as text must be
        /// converted before it can be compared with AccountEntity.AccType; text such as "Asset"
        /// does not parse at all.
        /// </summary>
        private string _accType;
        public string AccType { get => _accType; set => Set(ref _accType, value); }
        private int _accClass;
        public int AccClass { get => _accClass; set => Set(ref _accClass, value); }
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        /// <summary>
        /// GroupCode has no property of the same name in AccountEntity, so a mapping by name onto
        /// that class has nowhere to put it.
        /// </summary>
        private int _groupCode;
        public int GroupCode { get => _groupCode; set => Set(ref _groupCode, value); }
        /// <summary>
        /// LoadSuccess is a string rather than a bool, so a per-row outcome can carry a message.
        /// Nothing here limits which strings are used, and an unset row reads null.
        /// </summary>
        private string _loadSuccess;
        public string LoadSuccess { get => _loadSuccess; set => Set(ref _loadSuccess, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// Period1 to Period12 are twelve independent decimals with no total property. A yearly
        /// figure is their sum, computed by the caller; twelve periods of 100 give 1200.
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
        /// <summary>
        /// Field1 to Field6 are free strings that default to null. Several other classes in this
        /// file carry Field1 to Field12, so copying by name from those leaves Field7 onward with
        /// nowhere to go here.
        /// </summary>
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        /// <summary>
        /// Inactive defaults to false, so an imported row that never sets it reads as active.
        /// </summary>
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
    }

    public partial class AccountNamingConCustomEntity : BaseEntity
    {
        /// <summary>
        /// Holds a DefaultLabel and a CustomLabel for one AcctType string. Nothing here falls back
        /// from the custom label to the default, so a reader that wants the default when
        /// CustomLabel is null or empty makes that check itself.
        /// </summary>
        private string _acctType;
        public string AcctType { get => _acctType; set => Set(ref _acctType, value); }
        private string _defaultLabel;
        public string DefaultLabel { get => _defaultLabel; set => Set(ref _defaultLabel, value); }
        private string _customLabel;
        public string CustomLabel { get => _customLabel; set => Set(ref _customLabel, value); }
    }

    public partial class AccountPickerDisplayEntity : BaseEntity
    {
        /// <summary>
        /// A reduced account row holding only GLNumber and Description, with IsRowSelected as the
        /// selection flag. The flag lives on the object and defaults to false, so newly built rows
        /// all start unselected.
        /// </summary>
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
    }

    public partial class AccountSetsEntity : BaseEntity
    {
        /// <summary>
        /// AcctSet names the set, and each GL… property holds an account number as a string.
        /// Nothing here checks that those numbers exist or differ from each other.
        /// </summary>
        private string _acctSet;
        public string AcctSet { get => _acctSet; set => Set(ref _acctSet, value); }
        private string _gLRevenue;
        public string GLRevenue { get => _gLRevenue; set => Set(ref _gLRevenue, value); }
        private string _gLExpCOGS;
        public string GLExpCOGS { get => _gLExpCOGS; set => Set(ref _gLExpCOGS, value); }
        /// <summary>
        /// Service and Buyout are independent bools, and this class does not stop both from being
        /// true at once.
        /// </summary>
        private bool _service;
        public bool Service { get => _service; set => Set(ref _service, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        /// <summary>
        /// GLAsset and GLVariance follow the same rules as GLRevenue and GLExpCOGS: plain strings,
        /// null until assigned, with no format check.
        /// </summary>
        private string _gLAsset;
        public string GLAsset { get => _gLAsset; set => Set(ref _gLAsset, value); }
        private string _gLVariance;
        public string GLVariance { get => _gLVariance; set => Set(ref _gLVariance, value); }
        private bool _buyout;
        public bool Buyout { get => _buyout; set => Set(ref _buyout, value); }
    }

    public partial class AccountWithLY : BaseEntity
    {
        /// <summary>
        /// Variance is stored, not computed. Setting OpenBalance or LYEndBalance leaves it
        /// unchanged, so a caller comparing 500 with 450 must write the difference of 50, with
        /// whatever sign it uses, into Variance itself.
        /// </summary>
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private decimal _openBalance;
        public decimal OpenBalance { get => _openBalance; set => Set(ref _openBalance, value); }
        private decimal _lYEndBalance;
        public decimal LYEndBalance { get => _lYEndBalance; set => Set(ref _lYEndBalance, value); }
        private decimal _variance;
        public decimal Variance { get => _variance; set => Set(ref _variance, value); }
    }

    public partial class AccountsDeptBEntity : BaseEntity
    {
        /// <summary>
        /// Twelve period amounts for one AcctDept key. As in the other Period1 to Period12 classes
        /// here, the periods are stored one by one and are never summed or shifted by this class.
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
        /// <summary>
        /// AcctDept is a string key and AccType an int, which matches the pattern of the string
        /// GLNumber and int AccType in AccountEntity.
        /// </summary>
        private string _acctDept;
        public string AcctDept { get => _acctDept; set => Set(ref _acctDept, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private int _accType;
        public int AccType { get => _accType; set => Set(ref _accType, value); }
    }

    public partial class AccountsDeptBLYEntity : BaseEntity
    {
    }

    public partial class AccountsLYEntity : BaseEntity
    {
        /// <summary>
        /// AccType and AccClass are int codes and Balance is a decimal, all defaulting to 0. A row
        /// that was never filled therefore reads as a zero balance of type 0 and class 0.
        /// </summary>
        private int _accType;
        public int AccType { get => _accType; set => Set(ref _accType, value); }
        private int _accClass;
        public int AccClass { get => _accClass; set => Set(ref _accClass, value); }
        private decimal _balance;
        public decimal Balance { get => _balance; set => Set(ref _balance, value); }
    }

    public partial class AccountsLegendEntity : BaseEntity
    {
        /// <summary>
        /// GLNumberFrom and GLNumberTo are ints while account GLNumber values are strings, so
        /// checking an account against this band means parsing first. "1500" parses to 1500 and
        /// lies within 1000 to 1999, but "1500-01" does not parse as an int.
        /// </summary>
        private int _accType;
        public int AccType { get => _accType; set => Set(ref _accType, value); }
        private int _gLNumberFrom;
        public int GLNumberFrom { get => _gLNumberFrom; set => Set(ref _gLNumberFrom, value); }
        private int _gLNumberTo;
        public int GLNumberTo { get => _gLNumberTo; set => Set(ref _gLNumberTo, value); }
        /// <summary>
        /// AccTypeDesc is stored beside AccType without any lookup, and nothing here checks that
        /// GLNumberFrom is not greater than GLNumberTo.
        /// </summary>
        private string _accTypeDesc;
        public string AccTypeDesc { get => _accTypeDesc; set => Set(ref _accTypeDesc, value); }
    }

    public partial class AcctBudgetEntity : BaseEntity
    {
        /// <summary>
        /// One budget row, holding BudgetName plus twelve period amounts for the GLNumber account.
        /// The periods are independent decimals, and this declaration has no total property.
        /// </summary>
        private string _budgetName;
        public string BudgetName { get => _budgetName; set => Set(ref _budgetName, value); }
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
        /// <summary>
        /// IsInactive is stored on this budget row itself and defaults to false.
        /// </summary>
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private int _accType;
        public int AccType { get => _accType; set => Set(ref _accType, value); }
        /// <summary>
        /// BudgetDesc is a separate string from Desc. Nothing here copies one into the other, so
        /// each needs its own value.
        /// </summary>
        private string _budgetDesc;
        public string BudgetDesc { get => _budgetDesc; set => Set(ref _budgetDesc, value); }
    }

    public partial class AcctBudgetsLYEntity : BaseEntity
    {
    }

    public partial class AcctHistEntity : BaseEntity
    {
        /// <summary>
        /// This part adds IsChecked and YearID to the class whose FiscalYear, YearStart and YearEnd
        /// are declared in ControlPanelColumns.cs. IsChecked defaults to false, so no year is
        /// checked until a caller sets it.
        /// </summary>
        private bool _isChecked;
        public bool IsChecked { get => _isChecked; set => Set(ref _isChecked, value); }
        /// <summary>
        /// YearID is a Guid, so a new instance holds Guid.Empty until a key is assigned.
        /// </summary>
        private Guid _yearID;
        public Guid YearID { get => _yearID; set => Set(ref _yearID, value); }
    }

    public partial class ActionsTypeEntity : BaseEntity
    {
        /// <summary>
        /// ActionType is the string key of the action type. IsEmailAction is an independent bool,
        /// so whether the type counts as an email action comes from the flag, not from the text.
        /// </summary>
        private string _actionType;
        public string ActionType { get => _actionType; set => Set(ref _actionType, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private bool _isEmailAction;
        public bool IsEmailAction { get => _isEmailAction; set => Set(ref _isEmailAction, value); }
        private string _actionDescription;
        public string ActionDescription { get => _actionDescription; set => Set(ref _actionDescription, value); }
        /// <summary>
        /// CreatedUser, CreatedDate, UpdatedUser and UpdatedDate are separate fields that this
        /// class never stamps. Both dates are non-nullable, so a record that was never updated
        /// reads DateTime.MinValue in UpdatedDate rather than null.
        /// </summary>
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
    }

    public partial class ActivityActionsStatusEntity : BaseEntity
    {
        /// <summary>
        /// StatusGroup is an int code whose values are not defined here. IsPredefined and
        /// IsInactive are independent bools, both false on a new instance.
        /// </summary>
        private string _statusType;
        public string StatusType { get => _statusType; set => Set(ref _statusType, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private int _statusGroup;
        public int StatusGroup { get => _statusGroup; set => Set(ref _statusGroup, value); }
        private string _statusDescription;
        public string StatusDescription { get => _statusDescription; set => Set(ref _statusDescription, value); }
        private bool _isPredefined;
        public bool IsPredefined { get => _isPredefined; set => Set(ref _isPredefined, value); }
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
        /// <summary>
        /// OldStatusType is kept in its own field apart from StatusType. Changing StatusType does
        /// not touch it, so code that renames a status sets both.
        /// </summary>
        private string _oldStatusType;
        public string OldStatusType { get => _oldStatusType; set => Set(ref _oldStatusType, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
    }

    public partial class ActivityEntity : BaseEntity
    {
        /// <summary>
        /// ActivityGroupName holds the group's name as a string, not a reference to an
        /// ActivityGroupEntity object, so renaming a group leaves this string unchanged until it is
        /// rewritten.
        /// </summary>
        private string _activityName;
        public string ActivityName { get => _activityName; set => Set(ref _activityName, value); }
        private string _activityGroupName;
        public string ActivityGroupName { get => _activityGroupName; set => Set(ref _activityGroupName, value); }
        private string _activityDescription;
        public string ActivityDescription { get => _activityDescription; set => Set(ref _activityDescription, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        /// <summary>
        /// SalesPipelinePercentage is a decimal with no range check here, so values above 100 or
        /// below 0 are stored as given.
        /// </summary>
        private decimal _salesPipelinePercentage;
        public decimal SalesPipelinePercentage { get => _salesPipelinePercentage; set => Set(ref _salesPipelinePercentage, value); }
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
    }

    public partial class ActivityGroupEntity : BaseEntity
    {
        /// <summary>
        /// IsSalesGroup is an independent flag. CRMActivityEntity carries its own IsSalesGroup,
        /// which this class does not update.
        /// </summary>
        private string _activityGroupName;
        public string ActivityGroupName { get => _activityGroupName; set => Set(ref _activityGroupName, value); }
        private string _activityGroupDescription;
        public string ActivityGroupDescription { get => _activityGroupDescription; set => Set(ref _activityGroupDescription, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private bool _isSalesGroup;
        public bool IsSalesGroup { get => _isSalesGroup; set => Set(ref _isSalesGroup, value); }
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        /// <summary>
        /// OldGroupName is separate from ActivityGroupName and is not set when the name changes, so
        /// both must be written when a group is renamed.
        /// </summary>
        private string _oldGroupName;
        public string OldGroupName { get => _oldGroupName; set => Set(ref _oldGroupName, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
    }

    public partial class ActivityGroupUserEntity : BaseEntity
    {
        /// <summary>
        /// One user-to-group pair, held as two name strings. A user in three groups appears as
        /// three instances, and nothing here prevents a duplicate pair.
        /// </summary>
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _activityGroupName;
        public string ActivityGroupName { get => _activityGroupName; set => Set(ref _activityGroupName, value); }
    }

    public partial class ActivityPriorityEntity : BaseEntity
    {
        /// <summary>
        /// PriorityGroup is an int code and PriorityGroupName is text. The two are independent, so
        /// changing one leaves the other stale until it is also set.
        /// </summary>
        private string _priorityType;
        public string PriorityType { get => _priorityType; set => Set(ref _priorityType, value); }
        private int _priorityGroup;
        public int PriorityGroup { get => _priorityGroup; set => Set(ref _priorityGroup, value); }
        private bool _isPredefined;
        public bool IsPredefined { get => _isPredefined; set => Set(ref _isPredefined, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _priorityDescription;
        public string PriorityDescription { get => _priorityDescription; set => Set(ref _priorityDescription, value); }
        private string _priorityGroupName;
        public string PriorityGroupName { get => _priorityGroupName; set => Set(ref _priorityGroupName, value); }
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
        /// <summary>
        /// OldPriorityType is held apart from PriorityType, as OldStatusType is in the status
        /// classes, and changes only when assigned directly.
        /// </summary>
        private string _oldPriorityType;
        public string OldPriorityType { get => _oldPriorityType; set => Set(ref _oldPriorityType, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
    }

    public partial class ActivityStatusEntity : BaseEntity
    {
        /// <summary>
        /// Declares the same members as ActivityActionsStatusEntity but as its own type. Instances
        /// of one cannot be assigned to the other, so each needs its own mapping.
        /// </summary>
        private string _statusType;
        public string StatusType { get => _statusType; set => Set(ref _statusType, value); }
        private string _statusDescription;
        public string StatusDescription { get => _statusDescription; set => Set(ref _statusDescription, value); }
        private int _statusGroup;
        public int StatusGroup { get => _statusGroup; set => Set(ref _statusGroup, value); }
        private bool _isPredefined;
        public bool IsPredefined { get => _isPredefined; set => Set(ref _isPredefined, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
        /// <summary>
        /// OldStatusType follows the same rule as in ActivityActionsStatusEntity: it changes only
        /// when assigned directly.
        /// </summary>
        private string _oldStatusType;
        public string OldStatusType { get => _oldStatusType; set => Set(ref _oldStatusType, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
    }

    public partial class AddressEntity : BaseEntity
    {
    }

    public partial class ApprovalsNotificationsEntity : BaseEntity
    {
        /// <summary>
        /// NotificationEMAIL and NotificationSMS are free strings. Nothing here splits or validates
        /// them, so several recipients, if stored, sit in one string.
        /// </summary>
        private string _notificationEMAIL;
        public string NotificationEMAIL { get => _notificationEMAIL; set => Set(ref _notificationEMAIL, value); }
        private string _notificationSMS;
        public string NotificationSMS { get => _notificationSMS; set => Set(ref _notificationSMS, value); }
        /// <summary>
        /// ApproverType and NotificationType are int codes that default to 0; their meanings are
        /// not defined in this class.
        /// </summary>
        private int _approverType;
        public int ApproverType { get => _approverType; set => Set(ref _approverType, value); }
        private int _notificationType;
        public int NotificationType { get => _notificationType; set => Set(ref _notificationType, value); }
    }

    public partial class AssetEntity : BaseEntity
    {
        /// <summary>
        /// Most members are nullable (bool?, decimal?, DateTime?, int?), so null marks a value that
        /// was never entered. AssetsEntity declares several of the same names, such as
        /// DisposalAmount and RevaluationValue, as non-nullable decimals.
        /// </summary>
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        /// <summary>
        /// IsRevaluationValueActive is bool?, so it has three states. Copying it into the bool of
        /// the same name in AssetsEntity needs a choice for null; GetValueOrDefault() turns null
        /// into false.
        /// </summary>
        private bool? _isRevaluationValueActive;
        public bool? IsRevaluationValueActive { get => _isRevaluationValueActive; set => Set(ref _isRevaluationValueActive, value); }
        private string _assetDesc;
        public string AssetDesc { get => _assetDesc; set => Set(ref _assetDesc, value); }
        /// <summary>
        /// DepreciableValue, PurchasePrice, ResidualValue and the other decimal? amounts are stored
        /// independently, and nothing here derives one from another. Arithmetic on them is lifted,
        /// so 1000 - null is null rather than 1000.
        /// </summary>
        private decimal? _depreciableValue;
        public decimal? DepreciableValue { get => _depreciableValue; set => Set(ref _depreciableValue, value); }
        private DateTime? _disposalDate;
        public DateTime? DisposalDate { get => _disposalDate; set => Set(ref _disposalDate, value); }
        private string _disposalCode;
        public string DisposalCode { get => _disposalCode; set => Set(ref _disposalCode, value); }
        /// <summary>
        /// OpeningAccumulatedDepreciation1 to 5 are numbered like DepreciationCode1 to 5 and like
        /// the non-nullable versions in AssetsEntity. Reading .Value on a null slot throws
        /// InvalidOperationException, so a copy into AssetsEntity uses ?? 0m or a null check.
        /// </summary>
        private decimal? _openingAccumulatedDepreciation1;
        public decimal? OpeningAccumulatedDepreciation1 { get => _openingAccumulatedDepreciation1; set => Set(ref _openingAccumulatedDepreciation1, value); }
        private decimal? _profitOrLossOnSale;
        public decimal? ProfitOrLossOnSale { get => _profitOrLossOnSale; set => Set(ref _profitOrLossOnSale, value); }
        /// <summary>
        /// Inactive is bool? here, so a condition must state how null counts; Inactive == true
        /// treats null as active.
        /// </summary>
        private bool? _inactive;
        public bool? Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private decimal? _openingAccumulatedDepreciation2;
        public decimal? OpeningAccumulatedDepreciation2 { get => _openingAccumulatedDepreciation2; set => Set(ref _openingAccumulatedDepreciation2, value); }
        private decimal? _openingAccumulatedDepreciation3;
        public decimal? OpeningAccumulatedDepreciation3 { get => _openingAccumulatedDepreciation3; set => Set(ref _openingAccumulatedDepreciation3, value); }
        private decimal? _openingAccumulatedDepreciation4;
        public decimal? OpeningAccumulatedDepreciation4 { get => _openingAccumulatedDepreciation4; set => Set(ref _openingAccumulatedDepreciation4, value); }
        private decimal? _openingAccumulatedDepreciation5;
        public decimal? OpeningAccumulatedDepreciation5 { get => _openingAccumulatedDepreciation5; set => Set(ref _openingAccumulatedDepreciation5, value); }
        private decimal? _purchasePrice;
        public decimal? PurchasePrice { get => _purchasePrice; set => Set(ref _purchasePrice, value); }
        private string _assetTypeCode;
        public string AssetTypeCode { get => _assetTypeCode; set => Set(ref _assetTypeCode, value); }
        private decimal? _revaluationValue;
        public decimal? RevaluationValue { get => _revaluationValue; set => Set(ref _revaluationValue, value); }
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        private string _field7;
        public string Field7 { get => _field7; set => Set(ref _field7, value); }
        private string _field8;
        public string Field8 { get => _field8; set => Set(ref _field8, value); }
        private string _field9;
        public string Field9 { get => _field9; set => Set(ref _field9, value); }
        private string _field10;
        public string Field10 { get => _field10; set => Set(ref _field10, value); }
        private string _field11;
        public string Field11 { get => _field11; set => Set(ref _field11, value); }
        private string _field12;
        public string Field12 { get => _field12; set => Set(ref _field12, value); }
        /// <summary>
        /// CenterID is a nullable Guid, so an asset with no center holds null rather than
        /// Guid.Empty. Comparing it with the non-nullable CenterID of CenterEntEntity must handle
        /// that case.
        /// </summary>
        private Guid? _centerID;
        public Guid? CenterID { get => _centerID; set => Set(ref _centerID, value); }
        private decimal? _residualValue;
        public decimal? ResidualValue { get => _residualValue; set => Set(ref _residualValue, value); }
        private decimal? _disposalAmount;
        public decimal? DisposalAmount { get => _disposalAmount; set => Set(ref _disposalAmount, value); }
        /// <summary>
        /// DepreciateFrom and PurchaseDate are separate nullable dates, and nothing here requires
        /// DepreciateFrom to fall on or after PurchaseDate.
        /// </summary>
        private DateTime? _depreciateFrom;
        public DateTime? DepreciateFrom { get => _depreciateFrom; set => Set(ref _depreciateFrom, value); }
        private string _vendNumber;
        public string VendNumber { get => _vendNumber; set => Set(ref _vendNumber, value); }
        /// <summary>
        /// Period is int?, so an asset without a period holds null rather than 0.
        /// </summary>
        private int? _period;
        public int? Period { get => _period; set => Set(ref _period, value); }
        private DateTime? _purchaseDate;
        public DateTime? PurchaseDate { get => _purchaseDate; set => Set(ref _purchaseDate, value); }
        /// <summary>
        /// IsSubAsset is bool?, and nothing in this class links a sub-asset to another AssetCode.
        /// </summary>
        private bool? _isSubAsset;
        public bool? IsSubAsset { get => _isSubAsset; set => Set(ref _isSubAsset, value); }
        /// <summary>
        /// DepreciationCode1 to 5 are strings numbered like DepreciationCode1 to 5 in
        /// AssetTypeEntity. This class does not copy codes from the asset type, so each is null
        /// until set on the asset.
        /// </summary>
        private string _depreciationCode1;
        public string DepreciationCode1 { get => _depreciationCode1; set => Set(ref _depreciationCode1, value); }
        private string _depreciationCode2;
        public string DepreciationCode2 { get => _depreciationCode2; set => Set(ref _depreciationCode2, value); }
        private string _depreciationCode3;
        public string DepreciationCode3 { get => _depreciationCode3; set => Set(ref _depreciationCode3, value); }
        private string _depreciationCode4;
        public string DepreciationCode4 { get => _depreciationCode4; set => Set(ref _depreciationCode4, value); }
        private string _depreciationCode5;
        public string DepreciationCode5 { get => _depreciationCode5; set => Set(ref _depreciationCode5, value); }
        private string _projNumber;
        public string ProjNumber { get => _projNumber; set => Set(ref _projNumber, value); }
        /// <summary>
        /// Quantity is decimal?, so a null quantity and a zero quantity are distinct states.
        /// </summary>
        private decimal? _quantity;
        public decimal? Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private string _tagNumber;
        public string TagNumber { get => _tagNumber; set => Set(ref _tagNumber, value); }
        private string _financeMethod;
        public string FinanceMethod { get => _financeMethod; set => Set(ref _financeMethod, value); }
        /// <summary>
        /// IntRate is a decimal? with no range rule here, so this class does not fix whether a rate
        /// is written as 7.5 or 0.075.
        /// </summary>
        private decimal? _intRate;
        public decimal? IntRate { get => _intRate; set => Set(ref _intRate, value); }
        private string _accNumber;
        public string AccNumber { get => _accNumber; set => Set(ref _accNumber, value); }
        private string _capexOrder;
        public string CapexOrder { get => _capexOrder; set => Set(ref _capexOrder, value); }
        private decimal? _insuredValue;
        public decimal? InsuredValue { get => _insuredValue; set => Set(ref _insuredValue, value); }
        private decimal? _salvageValue;
        public decimal? SalvageValue { get => _salvageValue; set => Set(ref _salvageValue, value); }
        private decimal? _replacementValue;
        public decimal? ReplacementValue { get => _replacementValue; set => Set(ref _replacementValue, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _barCode;
        public string BarCode { get => _barCode; set => Set(ref _barCode, value); }
        private string _vendorInvoiceNumber;
        public string VendorInvoiceNumber { get => _vendorInvoiceNumber; set => Set(ref _vendorInvoiceNumber, value); }
        /// <summary>
        /// LastDeprecationDate and RemainingValue are non-nullable, unlike most of the class, so
        /// they read DateTime.MinValue and 0 when never set, and a null test cannot show that they
        /// are unset.
        /// </summary>
        private DateTime _lastDeprecationDate;
        public DateTime LastDeprecationDate { get => _lastDeprecationDate; set => Set(ref _lastDeprecationDate, value); }
        private decimal _remainingValue;
        public decimal RemainingValue { get => _remainingValue; set => Set(ref _remainingValue, value); }
        /// <summary>
        /// JourID is a long, like JourID in CenterEntEntity, so the two compare without a cast; it
        /// reads 0 until assigned.
        /// </summary>
        private long _jourID;
        public long JourID { get => _jourID; set => Set(ref _jourID, value); }
    }

    public partial class AssetFilesEntity : BaseEntity
    {
        /// <summary>
        /// Holds one file for an AssetCode, with FileName, Type and the raw bytes in Files. Size is
        /// a separate long that this class never computes from Files.Length.
        /// </summary>
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        /// <summary>
        /// Files is a byte array. Changing bytes inside it does not call the setter, so only
        /// assigning a new array goes through Set.
        /// </summary>
        private byte[] _files;
        public byte[] Files { get => _files; set => Set(ref _files, value); }
        /// <summary>
        /// Modified is nullable, so a file that was never stamped holds null.
        /// </summary>
        private DateTime? _modified;
        public DateTime? Modified { get => _modified; set => Set(ref _modified, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        private long _size;
        public long Size { get => _size; set => Set(ref _size, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// Enc is a bool stored with the file, and nothing in this class changes the bytes
        /// according to it.
        /// </summary>
        private bool _enc;
        public bool Enc { get => _enc; set => Set(ref _enc, value); }
    }

    public partial class AssetImgEntity : BaseEntity
    {
        /// <summary>
        /// Any number of instances may share an AssetCode. DefaultImage is a bool on each instance,
        /// and nothing here stops two images for the same code from both having it set to true.
        /// </summary>
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        /// <summary>
        /// The property is named imgData with a lower-case first letter, unlike the rest of the
        /// class, so bindings and reflection lookups must use that exact spelling.
        /// </summary>
        private byte[] _imgData;
        public byte[] imgData { get => _imgData; set => Set(ref _imgData, value); }
        private bool _defaultImage;
        public bool DefaultImage { get => _defaultImage; set => Set(ref _defaultImage, value); }
        /// <summary>
        /// Image_ID is an int that defaults to 0 until assigned.
        /// </summary>
        private int _image_ID;
        public int Image_ID { get => _image_ID; set => Set(ref _image_ID, value); }
    }

    public partial class AssetLocationEntity : BaseEntity
    {
        /// <summary>
        /// TransferDate is nullable and Dept is int?, so both can tell "not set" from a value; ID
        /// and BuildingID are longs.
        /// </summary>
        private DateTime? _transferDate;
        public DateTime? TransferDate { get => _transferDate; set => Set(ref _transferDate, value); }
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        /// <summary>
        /// Building holds the name as text while BuildingID holds the number. Nothing here keeps
        /// the two consistent, so both are written when the building changes.
        /// </summary>
        private string _building;
        public string Building { get => _building; set => Set(ref _building, value); }
        private long _buildingID;
        public long BuildingID { get => _buildingID; set => Set(ref _buildingID, value); }
        /// <summary>
        /// Floors and Room are strings, so values such as "G" or "2A" are allowed, and they are not
        /// checked against BuildingLocationEntity rows.
        /// </summary>
        private string _floors;
        public string Floors { get => _floors; set => Set(ref _floors, value); }
        private string _room;
        public string Room { get => _room; set => Set(ref _room, value); }
        private string _custodian;
        public string Custodian { get => _custodian; set => Set(ref _custodian, value); }
        private string _contactNo;
        public string ContactNo { get => _contactNo; set => Set(ref _contactNo, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
    }

    public partial class AssetRepairEntity : BaseEntity
    {
        /// <summary>
        /// One repair record. ID is a long, RepairDate is nullable and Cost is a decimal?, so a
        /// repair with unknown cost holds null rather than 0.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _vendNumber;
        public string VendNumber { get => _vendNumber; set => Set(ref _vendNumber, value); }
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        private DateTime? _repairDate;
        public DateTime? RepairDate { get => _repairDate; set => Set(ref _repairDate, value); }
        private string _costCode;
        public string CostCode { get => _costCode; set => Set(ref _costCode, value); }
        /// <summary>
        /// InvPDocID is a string document reference, and this class does not check that the
        /// document exists.
        /// </summary>
        private string _invPDocID;
        public string InvPDocID { get => _invPDocID; set => Set(ref _invPDocID, value); }
        private decimal? _cost;
        public decimal? Cost { get => _cost; set => Set(ref _cost, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        /// <summary>
        /// PartNumber is optional here; nothing requires it, and it stays null unless assigned.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
    }

    public partial class AssetTypeEntity : BaseEntity
    {
        /// <summary>
        /// Code is the type key. AssetEntity and AssetsEntity hold the same kind of string in
        /// AssetTypeCode, but nothing here links them.
        /// </summary>
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private bool? _inactive;
        public bool? Inactive { get => _inactive; set => Set(ref _inactive, value); }
        /// <summary>
        /// NBVDisplay1 to 5 are bool? flags numbered like DepreciationCode1 to 5. Each can be true,
        /// false or null, so a test such as NBVDisplay2 == true treats null as off.
        /// </summary>
        private bool? _nBVDisplay1;
        public bool? NBVDisplay1 { get => _nBVDisplay1; set => Set(ref _nBVDisplay1, value); }
        private bool? _nBVDisplay2;
        public bool? NBVDisplay2 { get => _nBVDisplay2; set => Set(ref _nBVDisplay2, value); }
        private bool? _nBVDisplay3;
        public bool? NBVDisplay3 { get => _nBVDisplay3; set => Set(ref _nBVDisplay3, value); }
        private bool? _nBVDisplay4;
        public bool? NBVDisplay4 { get => _nBVDisplay4; set => Set(ref _nBVDisplay4, value); }
        private bool? _nBVDisplay5;
        public bool? NBVDisplay5 { get => _nBVDisplay5; set => Set(ref _nBVDisplay5, value); }
        private string _depreciationCode1;
        public string DepreciationCode1 { get => _depreciationCode1; set => Set(ref _depreciationCode1, value); }
        private string _depreciationCode2;
        public string DepreciationCode2 { get => _depreciationCode2; set => Set(ref _depreciationCode2, value); }
        private string _depreciationCode3;
        public string DepreciationCode3 { get => _depreciationCode3; set => Set(ref _depreciationCode3, value); }
        private string _depreciationCode4;
        public string DepreciationCode4 { get => _depreciationCode4; set => Set(ref _depreciationCode4, value); }
        private string _depreciationCode5;
        public string DepreciationCode5 { get => _depreciationCode5; set => Set(ref _depreciationCode5, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// DepAccNo, ExpAccNo, AssetAccNo, RepairAccNo and ProfitLossOnSaleAccNo hold account
        /// numbers as strings, which matches the string GLNumber of AccountEntity rather than an
        /// int.
        /// </summary>
        private string _depAccNo;
        public string DepAccNo { get => _depAccNo; set => Set(ref _depAccNo, value); }
        private string _expAccNo;
        public string ExpAccNo { get => _expAccNo; set => Set(ref _expAccNo, value); }
        private string _assetAccNo;
        public string AssetAccNo { get => _assetAccNo; set => Set(ref _assetAccNo, value); }
        private string _repairAccNo;
        public string RepairAccNo { get => _repairAccNo; set => Set(ref _repairAccNo, value); }
        private string _profitLossOnSaleAccNo;
        public string ProfitLossOnSaleAccNo { get => _profitLossOnSaleAccNo; set => Set(ref _profitLossOnSaleAccNo, value); }
        /// <summary>
        /// UpdateGLCode1 to 5 are five more bool? slots in the same numbering, independent of
        /// NBVDisplay and of each other.
        /// </summary>
        private bool? _updateGLCode1;
        public bool? UpdateGLCode1 { get => _updateGLCode1; set => Set(ref _updateGLCode1, value); }
        private bool? _updateGLCode2;
        public bool? UpdateGLCode2 { get => _updateGLCode2; set => Set(ref _updateGLCode2, value); }
        private bool? _updateGLCode3;
        public bool? UpdateGLCode3 { get => _updateGLCode3; set => Set(ref _updateGLCode3, value); }
        private bool? _updateGLCode4;
        public bool? UpdateGLCode4 { get => _updateGLCode4; set => Set(ref _updateGLCode4, value); }
        private bool? _updateGLCode5;
        public bool? UpdateGLCode5 { get => _updateGLCode5; set => Set(ref _updateGLCode5, value); }
    }

    public partial class AssetUpdateSetCustomEntity : BaseEntity
    {
        /// <summary>
        /// The property names here start with lower-case letters (assetCode, lastDepreciationDate),
        /// unlike AssetEntity's AssetCode, so case-sensitive mapping by name will not match them.
        /// </summary>
        private string _assetCode;
        public string assetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        /// <summary>
        /// lastDepreciationDate is non-nullable, so an entry with no date reads DateTime.MinValue.
        /// </summary>
        private DateTime _lastDepreciationDate;
        public DateTime lastDepreciationDate { get => _lastDepreciationDate; set => Set(ref _lastDepreciationDate, value); }
    }

    public partial class AssetUsageEntity : BaseEntity
    {
        /// <summary>
        /// Usage for one AssetCode. Years and Months are int?, Unit is a string, and FromField,
        /// ToField and Total are decimal?; nothing here computes Total.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        private int? _years;
        public int? Years { get => _years; set => Set(ref _years, value); }
        private int? _months;
        public int? Months { get => _months; set => Set(ref _months, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        /// <summary>
        /// FromField and ToField are decimal?, so any difference a caller takes is null if either
        /// side is null. With 1000 and 1200 the difference is 200; with 1000 and null it is null.
        /// </summary>
        private decimal? _fromField;
        public decimal? FromField { get => _fromField; set => Set(ref _fromField, value); }
        private decimal? _toField;
        public decimal? ToField { get => _toField; set => Set(ref _toField, value); }
        private decimal? _total;
        public decimal? Total { get => _total; set => Set(ref _total, value); }
    }

    public partial class AssetsEntity : BaseEntity
    {
        /// <summary>
        /// Declares asset fields that share their names with AssetEntity but are mostly
        /// non-nullable. DisposalAmount, RevaluationValue, the five OpeningAccumulatedDepreciation
        /// values and IsRevaluationValueActive read 0 or false when unset, so null cannot mark a
        /// missing value.
        /// </summary>
        private string _depreciationCode1;
        public string DepreciationCode1 { get => _depreciationCode1; set => Set(ref _depreciationCode1, value); }
        private string _depreciationCode2;
        public string DepreciationCode2 { get => _depreciationCode2; set => Set(ref _depreciationCode2, value); }
        private string _depreciationCode3;
        public string DepreciationCode3 { get => _depreciationCode3; set => Set(ref _depreciationCode3, value); }
        private string _depreciationCode4;
        public string DepreciationCode4 { get => _depreciationCode4; set => Set(ref _depreciationCode4, value); }
        private string _depreciationCode5;
        public string DepreciationCode5 { get => _depreciationCode5; set => Set(ref _depreciationCode5, value); }
        /// <summary>
        /// DepreciateFrom is nullable here, as in AssetEntity, so copying it between the two
        /// classes needs no conversion.
        /// </summary>
        private DateTime? _depreciateFrom;
        public DateTime? DepreciateFrom { get => _depreciateFrom; set => Set(ref _depreciateFrom, value); }
        private decimal _disposalAmount;
        public decimal DisposalAmount { get => _disposalAmount; set => Set(ref _disposalAmount, value); }
        private decimal _revaluationValue;
        public decimal RevaluationValue { get => _revaluationValue; set => Set(ref _revaluationValue, value); }
        /// <summary>
        /// ProfitOrLossOnSale stays a decimal? here, the one amount in this class that can hold
        /// null.
        /// </summary>
        private decimal? _profitOrLossOnSale;
        public decimal? ProfitOrLossOnSale { get => _profitOrLossOnSale; set => Set(ref _profitOrLossOnSale, value); }
        private decimal _openingAccumulatedDepreciation1;
        public decimal OpeningAccumulatedDepreciation1 { get => _openingAccumulatedDepreciation1; set => Set(ref _openingAccumulatedDepreciation1, value); }
        private decimal _openingAccumulatedDepreciation2;
        public decimal OpeningAccumulatedDepreciation2 { get => _openingAccumulatedDepreciation2; set => Set(ref _openingAccumulatedDepreciation2, value); }
        private decimal _openingAccumulatedDepreciation3;
        public decimal OpeningAccumulatedDepreciation3 { get => _openingAccumulatedDepreciation3; set => Set(ref _openingAccumulatedDepreciation3, value); }
        private decimal _openingAccumulatedDepreciation4;
        public decimal OpeningAccumulatedDepreciation4 { get => _openingAccumulatedDepreciation4; set => Set(ref _openingAccumulatedDepreciation4, value); }
        private decimal _openingAccumulatedDepreciation5;
        public decimal OpeningAccumulatedDepreciation5 { get => _openingAccumulatedDepreciation5; set => Set(ref _openingAccumulatedDepreciation5, value); }
        private bool _isRevaluationValueActive;
        public bool IsRevaluationValueActive { get => _isRevaluationValueActive; set => Set(ref _isRevaluationValueActive, value); }
        /// <summary>
        /// AssetCode and AssetTypeCode match by name the keys of AssetEntity and
        /// AssetTypeEntity.Code, but they are not checked against either.
        /// </summary>
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        private string _assetTypeCode;
        public string AssetTypeCode { get => _assetTypeCode; set => Set(ref _assetTypeCode, value); }
    }

    public partial class AuthorizationReasonEntity : BaseEntity
    {
        /// <summary>
        /// AuthReasonCode is the string key and ID is a long. Inactive defaults to false, and
        /// nothing here prevents two rows from sharing a code.
        /// </summary>
        private string _authReasonCode;
        public string AuthReasonCode { get => _authReasonCode; set => Set(ref _authReasonCode, value); }
        private string _authReasonDesc;
        public string AuthReasonDesc { get => _authReasonDesc; set => Set(ref _authReasonDesc, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class AuthorizeTrackingEntity : BaseEntity
    {
        /// <summary>
        /// DocType and ChangeType are int codes with no meanings defined here; both read 0 on a new
        /// instance.
        /// </summary>
        private int _docType;
        public int DocType { get => _docType; set => Set(ref _docType, value); }
        /// <summary>
        /// AuthUserName and UserName are separate strings, and this class does not require them to
        /// differ.
        /// </summary>
        private string _authUserName;
        public string AuthUserName { get => _authUserName; set => Set(ref _authUserName, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _reasonCode;
        public string ReasonCode { get => _reasonCode; set => Set(ref _reasonCode, value); }
        private int _changeType;
        public int ChangeType { get => _changeType; set => Set(ref _changeType, value); }
        /// <summary>
        /// OverdueValue and TransactionValue are independent decimals. IsAdjust is a separate bool
        /// and does not change either amount.
        /// </summary>
        private bool _isAdjust;
        public bool IsAdjust { get => _isAdjust; set => Set(ref _isAdjust, value); }
        private decimal _overdueValue;
        public decimal OverdueValue { get => _overdueValue; set => Set(ref _overdueValue, value); }
        private decimal _transactionValue;
        public decimal TransactionValue { get => _transactionValue; set => Set(ref _transactionValue, value); }
        /// <summary>
        /// PartNumber is optional; nothing here requires it, and it stays null unless assigned.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        /// <summary>
        /// CreatedAt and SystemDate are both nullable, and the class stamps neither, so an entry
        /// can carry null in both.
        /// </summary>
        private DateTime? _createdAt;
        public DateTime? CreatedAt { get => _createdAt; set => Set(ref _createdAt, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
    }

    public partial class AutoCompleteEntity : BaseEntity
    {
        /// <summary>
        /// Field and Module are int codes stored beside the Value string. Nothing here prevents the
        /// same Value from appearing twice for one Field and Module.
        /// </summary>
        private int _field;
        public int Field { get => _field; set => Set(ref _field, value); }
        private string _value;
        public string Value { get => _value; set => Set(ref _value, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
    }

    public partial class BackOrderEntity : BaseEntity
    {
        /// <summary>
        /// SOQuantity and InvQuantity are independent decimals, and the class stores no difference
        /// between them; a reader wanting 10 - 6 = 4 computes it.
        /// </summary>
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private decimal _sOQuantity;
        public decimal SOQuantity { get => _sOQuantity; set => Set(ref _sOQuantity, value); }
        private decimal _invQuantity;
        public decimal InvQuantity { get => _invQuantity; set => Set(ref _invQuantity, value); }
    }

    public partial class BudgetTargetDisplayEntity : BaseEntity
    {
        /// <summary>
        /// Holds twelve period figures plus a single Budget decimal. Budget is not kept equal to
        /// the period sum, so twelve periods of 100 and a Budget of 1000 can exist together.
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
        private decimal _budget;
        public decimal Budget { get => _budget; set => Set(ref _budget, value); }
        /// <summary>
        /// GLNumber, Desc and AccType follow AccountEntity's pattern of a string account number and
        /// an int type.
        /// </summary>
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private int _accType;
        public int AccType { get => _accType; set => Set(ref _accType, value); }
    }

    public partial class BuildingLocationEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long, the same type as AssetLocationEntity.BuildingID, so it can be stored there
        /// without a cast.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _buildingName;
        public string BuildingName { get => _buildingName; set => Set(ref _buildingName, value); }
        private string _floor;
        public string Floor { get => _floor; set => Set(ref _floor, value); }
        private string _room;
        public string Room { get => _room; set => Set(ref _room, value); }
        /// <summary>
        /// FullLocationDisplay is a stored string, not built from BuildingName, Floor and Room, so
        /// changing any of those leaves the display text unchanged.
        /// </summary>
        private string _fullLocationDisplay;
        public string FullLocationDisplay { get => _fullLocationDisplay; set => Set(ref _fullLocationDisplay, value); }
    }

    public partial class BusinessIntelligenceCubeEntity : BaseEntity
    {
        /// <summary>
        /// CubeName and DisplayCubeName are separate strings, so the display name can differ from
        /// the stored name. ViewName and ViewDefinition hold a view's name and text without any
        /// check here.
        /// </summary>
        private string _cubeName;
        public string CubeName { get => _cubeName; set => Set(ref _cubeName, value); }
        private string _displayCubeName;
        public string DisplayCubeName { get => _displayCubeName; set => Set(ref _displayCubeName, value); }
        private string _viewName;
        public string ViewName { get => _viewName; set => Set(ref _viewName, value); }
        private string _viewDefinition;
        public string ViewDefinition { get => _viewDefinition; set => Set(ref _viewDefinition, value); }
        /// <summary>
        /// IsCustomCube defaults to false, so a cube built in code counts as non-custom unless
        /// flagged.
        /// </summary>
        private bool _isCustomCube;
        public bool IsCustomCube { get => _isCustomCube; set => Set(ref _isCustomCube, value); }
    }

    public partial class BusinessIntelligenceEntity : BaseEntity
    {
        /// <summary>
        /// ViewName and SQLViewName are separate strings. CustomView, IsAvailable and IsMain are
        /// independent bools, with no rule here on how many views are main.
        /// </summary>
        private string _viewName;
        public string ViewName { get => _viewName; set => Set(ref _viewName, value); }
        private bool _customView;
        public bool CustomView { get => _customView; set => Set(ref _customView, value); }
        private string _sQLViewName;
        public string SQLViewName { get => _sQLViewName; set => Set(ref _sQLViewName, value); }
        private string _tag;
        public string Tag { get => _tag; set => Set(ref _tag, value); }
        private string _viewDesc;
        public string ViewDesc { get => _viewDesc; set => Set(ref _viewDesc, value); }
        /// <summary>
        /// ImageIndex, CubeType and SaveType are int codes whose values are not defined in this
        /// class.
        /// </summary>
        private int _imageIndex;
        public int ImageIndex { get => _imageIndex; set => Set(ref _imageIndex, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private int _cubeType;
        public int CubeType { get => _cubeType; set => Set(ref _cubeType, value); }
        private int _saveType;
        public int SaveType { get => _saveType; set => Set(ref _saveType, value); }
        private bool _isAvailable;
        public bool IsAvailable { get => _isAvailable; set => Set(ref _isAvailable, value); }
        private bool _isMain;
        public bool IsMain { get => _isMain; set => Set(ref _isMain, value); }
        /// <summary>
        /// UserCubeList is a List&lt;UserCube&gt; with no initializer here, so it is null until
        /// assigned. Adding to the list does not go through the setter, and a List raises no change
        /// notification.
        /// </summary>
        private List<UserCube> _userCubeList;
        public List<UserCube> UserCubeList { get => _userCubeList; set => Set(ref _userCubeList, value); }
        /// <summary>
        /// OldViewName is separate from ViewName and is not filled when ViewName changes.
        /// </summary>
        private string _oldViewName;
        public string OldViewName { get => _oldViewName; set => Set(ref _oldViewName, value); }
        /// <summary>
        /// SrNo is an int that defaults to 0; nothing here numbers instances automatically.
        /// </summary>
        private int _srNo;
        public int SrNo { get => _srNo; set => Set(ref _srNo, value); }
    }

    public partial class BuyoutCostEntity : BaseEntity
    {
        /// <summary>
        /// Index is an int position with no uniqueness check. ExtendedCost is stored separately
        /// from Quantity and Cost, so a caller wanting 4 × 2.50 = 10.00 writes 10.00 itself.
        /// </summary>
        private int _index;
        public int Index { get => _index; set => Set(ref _index, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private decimal _cost;
        public decimal Cost { get => _cost; set => Set(ref _cost, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private decimal _extendedCost;
        public decimal ExtendedCost { get => _extendedCost; set => Set(ref _extendedCost, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        /// <summary>
        /// IsReturnQty is a bool beside Quantity, and nothing here negates Quantity when the flag
        /// is true, so the sign of a returned quantity is set by whoever fills the row.
        /// </summary>
        private bool _isReturnQty;
        public bool IsReturnQty { get => _isReturnQty; set => Set(ref _isReturnQty, value); }
        /// <summary>
        /// UnitPrice is separate from Cost, and the class keeps both without relating them.
        /// </summary>
        private decimal _unitPrice;
        public decimal UnitPrice { get => _unitPrice; set => Set(ref _unitPrice, value); }
    }

    public partial class CRMActivityActionEntity : BaseEntity
    {
        /// <summary>
        /// One action within a CRM activity, tied to it by the long ActivityID;
        /// CRMActivityEntity.CRMActivityActionEntities holds objects of this type.
        /// </summary>
        private string _actionDescription;
        public string ActionDescription { get => _actionDescription; set => Set(ref _actionDescription, value); }
        private string _assignTo;
        public string AssignTo { get => _assignTo; set => Set(ref _assignTo, value); }
        private string _actionType;
        public string ActionType { get => _actionType; set => Set(ref _actionType, value); }
        /// <summary>
        /// FileList is an ObservableCollection&lt;string&gt; with no initializer here. Adding a
        /// file name raises the collection's own change event but does not go through this setter.
        /// </summary>
        private ObservableCollection<string> _fileList;
        public ObservableCollection<string> FileList { get => _fileList; set => Set(ref _fileList, value); }
        /// <summary>
        /// ActivityActionID is an int here, but CRMActivityTaskEntity and CRMCalendarEntity hold it
        /// as a long. Values from those classes need an explicit cast, which cannot represent
        /// numbers above 2147483647.
        /// </summary>
        private int _activityActionID;
        public int ActivityActionID { get => _activityActionID; set => Set(ref _activityActionID, value); }
        private long _activityID;
        public long ActivityID { get => _activityID; set => Set(ref _activityID, value); }
        private string _actionStatus;
        public string ActionStatus { get => _actionStatus; set => Set(ref _actionStatus, value); }
        /// <summary>
        /// DueDate is non-nullable, so an action without a due date reads DateTime.MinValue;
        /// CRMActivityTaskEntity holds the same value as a DateTime?.
        /// </summary>
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        private string _emailId;
        public string EmailId { get => _emailId; set => Set(ref _emailId, value); }
        /// <summary>
        /// CRMActionUpdateFlag is an int code whose values are not defined in this class.
        /// </summary>
        private int _cRMActionUpdateFlag;
        public int CRMActionUpdateFlag { get => _cRMActionUpdateFlag; set => Set(ref _cRMActionUpdateFlag, value); }
        /// <summary>
        /// CreatedDate is nullable here while UpdateDate is not, so an action that was never
        /// updated reads DateTime.MinValue in UpdateDate but null in CreatedDate.
        /// </summary>
        private DateTime? _createdDate;
        public DateTime? CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        private string _activityName;
        public string ActivityName { get => _activityName; set => Set(ref _activityName, value); }
        private string _signText;
        public string SignText { get => _signText; set => Set(ref _signText, value); }
        private DateTime _updateDate;
        public DateTime UpdateDate { get => _updateDate; set => Set(ref _updateDate, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
        /// <summary>
        /// IsOverDue is stored, not computed from DueDate, so it keeps its value even after the due
        /// date passes.
        /// </summary>
        private bool _isOverDue;
        public bool IsOverDue { get => _isOverDue; set => Set(ref _isOverDue, value); }
        /// <summary>
        /// AssignToold keeps its own value apart from AssignTo. Setting AssignTo does not copy the
        /// previous name into it.
        /// </summary>
        private string _assignToold;
        public string AssignToold { get => _assignToold; set => Set(ref _assignToold, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        /// <summary>
        /// IsActionReopened and ActionReopenedUserName are separate, so the flag can be true while
        /// the user name is null.
        /// </summary>
        private bool _isActionReopened;
        public bool IsActionReopened { get => _isActionReopened; set => Set(ref _isActionReopened, value); }
        private bool _isNotifyOnSalesDocuments;
        public bool IsNotifyOnSalesDocuments { get => _isNotifyOnSalesDocuments; set => Set(ref _isNotifyOnSalesDocuments, value); }
        private string _actionReopenedUserName;
        public string ActionReopenedUserName { get => _actionReopenedUserName; set => Set(ref _actionReopenedUserName, value); }
        private bool _isCalendar;
        public bool IsCalendar { get => _isCalendar; set => Set(ref _isCalendar, value); }
        /// <summary>
        /// StartTime and EndTime are non-nullable DateTimes beside IsCalendar. Nothing checks that
        /// EndTime is after StartTime, and an unset pair reads DateTime.MinValue.
        /// </summary>
        private DateTime _startTime;
        public DateTime StartTime { get => _startTime; set => Set(ref _startTime, value); }
        private DateTime _endTime;
        public DateTime EndTime { get => _endTime; set => Set(ref _endTime, value); }
        private string _activityGroupName;
        public string ActivityGroupName { get => _activityGroupName; set => Set(ref _activityGroupName, value); }
    }

    public partial class CRMActivityEntity : BaseEntity
    {
        /// <summary>
        /// ActivityID is a long, the same type as CRMActivityActionEntity.ActivityID, so child
        /// actions can be matched to it without a cast.
        /// </summary>
        private long _activityID;
        public long ActivityID { get => _activityID; set => Set(ref _activityID, value); }
        private string _activityName;
        public string ActivityName { get => _activityName; set => Set(ref _activityName, value); }
        private string _activityGroupName;
        public string ActivityGroupName { get => _activityGroupName; set => Set(ref _activityGroupName, value); }
        private string _activityCreatedUser;
        public string ActivityCreatedUser { get => _activityCreatedUser; set => Set(ref _activityCreatedUser, value); }
        /// <summary>
        /// CustomerNumber, VendorNumber and InventoryItemNumber are independent strings, each with
        /// its own contact or description members, and any of them may be null.
        /// </summary>
        private string _customerNumber;
        public string CustomerNumber { get => _customerNumber; set => Set(ref _customerNumber, value); }
        private string _activityStatus;
        public string ActivityStatus { get => _activityStatus; set => Set(ref _activityStatus, value); }
        /// <summary>
        /// ActivityDueDate is nullable while ActivityCreatedDate is not, so a missing due date is
        /// null but a missing creation date reads DateTime.MinValue.
        /// </summary>
        private DateTime? _activityDueDate;
        public DateTime? ActivityDueDate { get => _activityDueDate; set => Set(ref _activityDueDate, value); }
        private string _vendorNumber;
        public string VendorNumber { get => _vendorNumber; set => Set(ref _vendorNumber, value); }
        private string _inventoryItemNumber;
        public string InventoryItemNumber { get => _inventoryItemNumber; set => Set(ref _inventoryItemNumber, value); }
        private string _customerContactNo;
        public string CustomerContactNo { get => _customerContactNo; set => Set(ref _customerContactNo, value); }
        private string _vendorContactNo;
        public string VendorContactNo { get => _vendorContactNo; set => Set(ref _vendorContactNo, value); }
        /// <summary>
        /// IsOverDue is stored, like the flag on CRMActivityActionEntity, and is not recalculated
        /// from ActivityDueDate.
        /// </summary>
        private bool _isOverDue;
        public bool IsOverDue { get => _isOverDue; set => Set(ref _isOverDue, value); }
        private string _activityDescription;
        public string ActivityDescription { get => _activityDescription; set => Set(ref _activityDescription, value); }
        private DateTime _activityCreatedDate;
        public DateTime ActivityCreatedDate { get => _activityCreatedDate; set => Set(ref _activityCreatedDate, value); }
        /// <summary>
        /// Latitude and Longitude are doubles that default to 0, so an activity with no location
        /// reads 0,0 rather than absent.
        /// </summary>
        private double _latitude;
        public double Latitude { get => _latitude; set => Set(ref _latitude, value); }
        private double _longitude;
        public double Longitude { get => _longitude; set => Set(ref _longitude, value); }
        private string _activityPriority;
        public string ActivityPriority { get => _activityPriority; set => Set(ref _activityPriority, value); }
        private bool _isNotifyOwnerofActions;
        public bool IsNotifyOwnerofActions { get => _isNotifyOwnerofActions; set => Set(ref _isNotifyOwnerofActions, value); }
        private string _transactionType;
        public string TransactionType { get => _transactionType; set => Set(ref _transactionType, value); }
        /// <summary>
        /// FileList, CRMActivityActionEntities and CRMItemTypeOptFieldsEntities are
        /// ObservableCollections with no initializer here. Each is null until assigned, and adding
        /// items raises the collection's event rather than going through this class's setter.
        /// </summary>
        private ObservableCollection<string> _fileList;
        public ObservableCollection<string> FileList { get => _fileList; set => Set(ref _fileList, value); }
        private bool _isNotifyGroupofActivity;
        public bool IsNotifyGroupofActivity { get => _isNotifyGroupofActivity; set => Set(ref _isNotifyGroupofActivity, value); }
        /// <summary>
        /// CRMActivityActionEntities holds the actions as objects, and nothing here checks that
        /// each action's ActivityID equals this ActivityID.
        /// </summary>
        private ObservableCollection<CRMActivityActionEntity> _cRMActivityActionEntities;
        public ObservableCollection<CRMActivityActionEntity> CRMActivityActionEntities { get => _cRMActivityActionEntities; set => Set(ref _cRMActivityActionEntities, value); }
        private string _custPhoneNo;
        public string CustPhoneNo { get => _custPhoneNo; set => Set(ref _custPhoneNo, value); }
        private string _custMobileNo;
        public string CustMobileNo { get => _custMobileNo; set => Set(ref _custMobileNo, value); }
        private string _custEmailId;
        public string CustEmailId { get => _custEmailId; set => Set(ref _custEmailId, value); }
        private string _custAddress;
        public string CustAddress { get => _custAddress; set => Set(ref _custAddress, value); }
        /// <summary>
        /// SalesPipelinePercentage and SalesPipelineText are independent, so the text is not
        /// rebuilt when the number changes.
        /// </summary>
        private decimal _salesPipelinePercentage;
        public decimal SalesPipelinePercentage { get => _salesPipelinePercentage; set => Set(ref _salesPipelinePercentage, value); }
        private string _salesPipelineText;
        public string SalesPipelineText { get => _salesPipelineText; set => Set(ref _salesPipelineText, value); }
        private string _projectNumber;
        public string ProjectNumber { get => _projectNumber; set => Set(ref _projectNumber, value); }
        private string _transactionNumber;
        public string TransactionNumber { get => _transactionNumber; set => Set(ref _transactionNumber, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        /// <summary>
        /// ValueText is a decimal despite its name, so it holds a number, not text, and reads 0
        /// when unset.
        /// </summary>
        private decimal _valueText;
        public decimal ValueText { get => _valueText; set => Set(ref _valueText, value); }
        /// <summary>
        /// CustomerProspect is an int code, and ProsName and ProsCompanyName are plain strings set
        /// beside it.
        /// </summary>
        private int _customerProspect;
        public int CustomerProspect { get => _customerProspect; set => Set(ref _customerProspect, value); }
        private string _prosName;
        public string ProsName { get => _prosName; set => Set(ref _prosName, value); }
        private string _prosCompanyName;
        public string ProsCompanyName { get => _prosCompanyName; set => Set(ref _prosCompanyName, value); }
        private string _customerDescription;
        public string CustomerDescription { get => _customerDescription; set => Set(ref _customerDescription, value); }
        private string _vendorDescription;
        public string VendorDescription { get => _vendorDescription; set => Set(ref _vendorDescription, value); }
        private string _inventoryItemDescription;
        public string InventoryItemDescription { get => _inventoryItemDescription; set => Set(ref _inventoryItemDescription, value); }
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        /// <summary>
        /// IsNotificationRead (a bool) and NotiificationRead (a string) are two independent
        /// members, and setting one does not update the other.
        /// </summary>
        private bool _isNotificationRead;
        public bool IsNotificationRead { get => _isNotificationRead; set => Set(ref _isNotificationRead, value); }
        private bool _isSalesGroup;
        public bool IsSalesGroup { get => _isSalesGroup; set => Set(ref _isSalesGroup, value); }
        private ObservableCollection<CRMItemTypeOptFieldsEntity> _cRMItemTypeOptFieldsEntities;
        public ObservableCollection<CRMItemTypeOptFieldsEntity> CRMItemTypeOptFieldsEntities { get => _cRMItemTypeOptFieldsEntities; set => Set(ref _cRMItemTypeOptFieldsEntities, value); }
        private string _notiificationRead;
        public string NotiificationRead { get => _notiificationRead; set => Set(ref _notiificationRead, value); }
        private string _notificationsType;
        public string NotificationsType { get => _notificationsType; set => Set(ref _notificationsType, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        /// <summary>
        /// UnAssignedUserCount is a stored int, not counted from any collection here.
        /// </summary>
        private int _unAssignedUserCount;
        public int UnAssignedUserCount { get => _unAssignedUserCount; set => Set(ref _unAssignedUserCount, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        /// <summary>
        /// NotificationReadDate is non-nullable, so an unread notification still carries a date,
        /// which is DateTime.MinValue unless assigned.
        /// </summary>
        private DateTime _notificationReadDate;
        public DateTime NotificationReadDate { get => _notificationReadDate; set => Set(ref _notificationReadDate, value); }
    }

    public partial class CRMActivityTaskEntity : BaseEntity
    {
    }

    public partial class CRMCalendarEntity : BaseEntity
    {
        /// <summary>
        /// ResourceId is an int and ActivityActionID a long, which matches CRMActivityTaskEntity
        /// rather than the int ActivityActionID of CRMActivityActionEntity.
        /// </summary>
        private int _resourceId;
        public int ResourceId { get => _resourceId; set => Set(ref _resourceId, value); }
        private string _assignTo;
        public string AssignTo { get => _assignTo; set => Set(ref _assignTo, value); }
        private long _activityActionID;
        public long ActivityActionID { get => _activityActionID; set => Set(ref _activityActionID, value); }
        private string _subject;
        public string Subject { get => _subject; set => Set(ref _subject, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// StartTime and EndTime are non-nullable with no ordering check here; Subject and
        /// Description are separate strings.
        /// </summary>
        private DateTime _startTime;
        public DateTime StartTime { get => _startTime; set => Set(ref _startTime, value); }
        private DateTime _endTime;
        public DateTime EndTime { get => _endTime; set => Set(ref _endTime, value); }
    }

    public partial class CRMCustomerNoteEntitiy : BaseEntity
    {
        /// <summary>
        /// ActivityActionId ends in a lower-case d and is an int, unlike the long ActivityActionID
        /// of CRMActivityTaskEntity, so mapping between them needs both a name match and an
        /// explicit cast.
        /// </summary>
        private int _activityActionId;
        public int ActivityActionId { get => _activityActionId; set => Set(ref _activityActionId, value); }
        private long _activityID;
        public long ActivityID { get => _activityID; set => Set(ref _activityID, value); }
        private string _customerNote;
        public string CustomerNote { get => _customerNote; set => Set(ref _customerNote, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// PoupModule is a string whose values are not defined here.
        /// </summary>
        private string _poupModule;
        public string PoupModule { get => _poupModule; set => Set(ref _poupModule, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        /// <summary>
        /// IsRead defaults to false, so a note is unread until a caller sets the flag.
        /// </summary>
        private bool _isRead;
        public bool IsRead { get => _isRead; set => Set(ref _isRead, value); }
    }

    public partial class CRMFunnelChartEntity : BaseEntity
    {
        /// <summary>
        /// One chart row for each ActivityName. ActivityCount is an int and Value a decimal, both
        /// stored as given and never totalled by this class.
        /// </summary>
        private string _activityName;
        public string ActivityName { get => _activityName; set => Set(ref _activityName, value); }
        private decimal _salesPipelinePercentage;
        public decimal SalesPipelinePercentage { get => _salesPipelinePercentage; set => Set(ref _salesPipelinePercentage, value); }
        private int _activityCount;
        public int ActivityCount { get => _activityCount; set => Set(ref _activityCount, value); }
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
    }

    public partial class CRMItemTypeOptFieldsEntity : BaseEntity
    {
        /// <summary>
        /// ItemList is a single string, while ItemListForComboEntities holds ItemListEntity
        /// objects, and nothing here parses one into the other.
        /// </summary>
        private string _itemList;
        public string ItemList { get => _itemList; set => Set(ref _itemList, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// FieldType, SelectedFieldType and SelectedFieldTypeEntity are three independent members.
        /// Changing SelectedFieldTypeEntity does not update SelectedFieldType or FieldType.
        /// </summary>
        private int _fieldType;
        public int FieldType { get => _fieldType; set => Set(ref _fieldType, value); }
        /// <summary>
        /// ItemListForComboEntities and ItemListForComboEntitiesCopy live in separate fields with
        /// no initializer. This class does not keep them in step, so an edit to one list is seen in
        /// the other only if both refer to the same object.
        /// </summary>
        private ObservableCollection<ItemListEntity> _itemListForComboEntities;
        public ObservableCollection<ItemListEntity> ItemListForComboEntities { get => _itemListForComboEntities; set => Set(ref _itemListForComboEntities, value); }
        private int _fieldId;
        public int FieldId { get => _fieldId; set => Set(ref _fieldId, value); }
        private ObservableCollection<ItemListEntity> _itemListForComboEntitiesCopy;
        public ObservableCollection<ItemListEntity> ItemListForComboEntitiesCopy { get => _itemListForComboEntitiesCopy; set => Set(ref _itemListForComboEntitiesCopy, value); }
        private bool _isEnabledItemList;
        public bool IsEnabledItemList { get => _isEnabledItemList; set => Set(ref _isEnabledItemList, value); }
        private string _value;
        public string Value { get => _value; set => Set(ref _value, value); }
        /// <summary>
        /// ControlGUID is held as a string, not a Guid, so parsing and any format check happen
        /// outside this class.
        /// </summary>
        private string _controlGUID;
        public string ControlGUID { get => _controlGUID; set => Set(ref _controlGUID, value); }
        /// <summary>
        /// IsMandatory is only a flag; this class does not reject an empty Value when it is true.
        /// </summary>
        private bool _isMandatory;
        public bool IsMandatory { get => _isMandatory; set => Set(ref _isMandatory, value); }
        private int _selectedFieldType;
        public int SelectedFieldType { get => _selectedFieldType; set => Set(ref _selectedFieldType, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        private FieldTypeMasterEntity _selectedFieldTypeEntity;
        public FieldTypeMasterEntity SelectedFieldTypeEntity { get => _selectedFieldTypeEntity; set => Set(ref _selectedFieldTypeEntity, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _fieldName;
        public string FieldName { get => _fieldName; set => Set(ref _fieldName, value); }
        /// <summary>
        /// DisplayOrder is an int with no uniqueness rule, so two fields can share a position.
        /// </summary>
        private int _displayOrder;
        public int DisplayOrder { get => _displayOrder; set => Set(ref _displayOrder, value); }
        /// <summary>
        /// The property is named isCustomField with a lower-case i, unlike IsInactive and
        /// IsMandatory, so bindings must use that exact spelling.
        /// </summary>
        private bool _isCustomField;
        public bool isCustomField { get => _isCustomField; set => Set(ref _isCustomField, value); }
        private bool _isVisibleItemListBtn;
        public bool IsVisibleItemListBtn { get => _isVisibleItemListBtn; set => Set(ref _isVisibleItemListBtn, value); }
        /// <summary>
        /// SelectedComboItem does not have to be one of ItemListForComboEntities; the class accepts
        /// any ItemListEntity or null.
        /// </summary>
        private ItemListEntity _selectedComboItem;
        public ItemListEntity SelectedComboItem { get => _selectedComboItem; set => Set(ref _selectedComboItem, value); }
        private string _createdBy;
        public string CreatedBy { get => _createdBy; set => Set(ref _createdBy, value); }
        private string _updatedBy;
        public string UpdatedBy { get => _updatedBy; set => Set(ref _updatedBy, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private int _itemTypeId;
        public int ItemTypeId { get => _itemTypeId; set => Set(ref _itemTypeId, value); }
    }

    public partial class CRMNotificationEntiry : BaseEntity
    {
        /// <summary>
        /// IsActivateCRMNotification is a single switch stored beside four notification strings,
        /// and this class does not clear or ignore the strings when the switch is false.
        /// </summary>
        private bool _isActivateCRMNotification;
        public bool IsActivateCRMNotification { get => _isActivateCRMNotification; set => Set(ref _isActivateCRMNotification, value); }
        private string _actionNotification;
        public string ActionNotification { get => _actionNotification; set => Set(ref _actionNotification, value); }
        private string _activityNotification;
        public string ActivityNotification { get => _activityNotification; set => Set(ref _activityNotification, value); }
        private string _actionAssignedNotification;
        public string ActionAssignedNotification { get => _actionAssignedNotification; set => Set(ref _actionAssignedNotification, value); }
        private string _emailActionNotification;
        public string EmailActionNotification { get => _emailActionNotification; set => Set(ref _emailActionNotification, value); }
    }

    public partial class CRMUserEntity : BaseEntity
    {
        /// <summary>
        /// Holds a long ID and a UserName string, and nothing here prevents two rows with the same
        /// name.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
    }

    public partial class CashData : BaseEntity
    {
        /// <summary>
        /// FocusedColumn is stored as a string name, and nothing checks it against an actual
        /// column.
        /// </summary>
        private string _focusedColumn;
        public string FocusedColumn { get => _focusedColumn; set => Set(ref _focusedColumn, value); }
    }

    public partial class CenterEntEntity : BaseEntity
    {
        /// <summary>
        /// Credits, Debits and Amount are independent decimals. Amount is not kept equal to Debits
        /// minus Credits: with Debits of 100 and Credits of 40, Amount holds whatever was assigned,
        /// not 60.
        /// </summary>
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        private decimal _credits;
        public decimal Credits { get => _credits; set => Set(ref _credits, value); }
        private decimal _debits;
        public decimal Debits { get => _debits; set => Set(ref _debits, value); }
        /// <summary>
        /// CenterID is a non-nullable Guid, so an entry without a center holds Guid.Empty. JourID
        /// (a long) and LineNumber (an int) both read 0 until assigned.
        /// </summary>
        private Guid _centerID;
        public Guid CenterID { get => _centerID; set => Set(ref _centerID, value); }
        private long _jourID;
        public long JourID { get => _jourID; set => Set(ref _jourID, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
    }

    public partial class CenterLineEntity : BaseEntity
    {
        /// <summary>
        /// Percent and Amount are independent. Setting Percent to 25 against a total of 400 does
        /// not put 100 into Amount, which is written separately.
        /// </summary>
        private decimal _percent;
        public decimal Percent { get => _percent; set => Set(ref _percent, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private string _centerDesc;
        public string CenterDesc { get => _centerDesc; set => Set(ref _centerDesc, value); }
        /// <summary>
        /// CenterID is a Guid? here but a Guid in CenterEntEntity and CentersPartialEntity, so
        /// copying into those needs GetValueOrDefault(), which turns null into Guid.Empty.
        /// </summary>
        private Guid? _centerID;
        public Guid? CenterID { get => _centerID; set => Set(ref _centerID, value); }
        private string _acctNumber;
        public string AcctNumber { get => _acctNumber; set => Set(ref _acctNumber, value); }
        /// <summary>
        /// IsEnabled is a bool on each line that defaults to false, so a new line starts disabled
        /// until set.
        /// </summary>
        private bool _isEnabled;
        public bool IsEnabled { get => _isEnabled; set => Set(ref _isEnabled, value); }
    }

    public partial class CenterLinesEntity : BaseEntity
    {
        /// <summary>
        /// Revenue, Expense and Asset are three separate decimals beside Amount, and none is
        /// derived from Amount or AccountType here.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private string _acctNumber;
        public string AcctNumber { get => _acctNumber; set => Set(ref _acctNumber, value); }
        /// <summary>
        /// AccountType is an int code like AccountEntity.AccType, and JournalLineNo is an int with
        /// no uniqueness rule.
        /// </summary>
        private int _accountType;
        public int AccountType { get => _accountType; set => Set(ref _accountType, value); }
        private int _journalLineNo;
        public int JournalLineNo { get => _journalLineNo; set => Set(ref _journalLineNo, value); }
        private string _acctDescription;
        public string AcctDescription { get => _acctDescription; set => Set(ref _acctDescription, value); }
        private decimal _revenue;
        public decimal Revenue { get => _revenue; set => Set(ref _revenue, value); }
        private decimal _expense;
        public decimal Expense { get => _expense; set => Set(ref _expense, value); }
        private decimal _asset;
        public decimal Asset { get => _asset; set => Set(ref _asset, value); }
    }

    public partial class CenterPickCustomEntity : BaseEntity
    {
    }

    public partial class CenterPickerTreeViewDataEntity : BaseEntity
    {
        /// <summary>
        /// Node is the display string. ParentID is an int while ID is a long, so an ID above
        /// 2147483647, such as 3000000000, cannot be stored as another node's ParentID without a
        /// cast that loses the value.
        /// </summary>
        private string _node;
        public string Node { get => _node; set => Set(ref _node, value); }
        private int _parentID;
        public int ParentID { get => _parentID; set => Set(ref _parentID, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        /// <summary>
        /// IsTreeForeColor is a bool flag, and CenterID is a non-nullable Guid, so a node without a
        /// center holds Guid.Empty.
        /// </summary>
        private bool _isTreeForeColor;
        public bool IsTreeForeColor { get => _isTreeForeColor; set => Set(ref _isTreeForeColor, value); }
        private Guid _centerID;
        public Guid CenterID { get => _centerID; set => Set(ref _centerID, value); }
    }

    public partial class CentersPartialEntity : BaseEntity
    {
        /// <summary>
        /// Level1 to Level5 are five independent strings, declared with Level1 last. Nothing builds
        /// CenterID from them, and nothing builds them from CenterID.
        /// </summary>
        private string _level2;
        public string Level2 { get => _level2; set => Set(ref _level2, value); }
        private string _level3;
        public string Level3 { get => _level3; set => Set(ref _level3, value); }
        private string _level4;
        public string Level4 { get => _level4; set => Set(ref _level4, value); }
        private string _level5;
        public string Level5 { get => _level5; set => Set(ref _level5, value); }
        private string _level1;
        public string Level1 { get => _level1; set => Set(ref _level1, value); }
        /// <summary>
        /// Amount is a decimal and LineNumber an int, both 0 until assigned.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private Guid _centerID;
        public Guid CenterID { get => _centerID; set => Set(ref _centerID, value); }
    }

    public partial class CityListEntity : BaseEntity
    {
    }

    public partial class ClearDataDisplayEntity : BaseEntity
    {
        /// <summary>
        /// ClearOnBefore is a non-nullable date, so a new instance holds DateTime.MinValue. The
        /// fourteen bools after it are independent and all start false.
        /// </summary>
        private DateTime _clearOnBefore;
        public DateTime ClearOnBefore { get => _clearOnBefore; set => Set(ref _clearOnBefore, value); }
        private bool _bankRecon;
        public bool BankRecon { get => _bankRecon; set => Set(ref _bankRecon, value); }
        private bool _inventoryTracking;
        public bool InventoryTracking { get => _inventoryTracking; set => Set(ref _inventoryTracking, value); }
        private bool _vATDetail;
        public bool VATDetail { get => _vATDetail; set => Set(ref _vATDetail, value); }
        private bool _paidInvandReceipts;
        public bool PaidInvandReceipts { get => _paidInvandReceipts; set => Set(ref _paidInvandReceipts, value); }
        /// <summary>
        /// ClearedQUSORO and ClearedPO are separate flags, and setting one does not set the other.
        /// </summary>
        private bool _clearedQUSORO;
        public bool ClearedQUSORO { get => _clearedQUSORO; set => Set(ref _clearedQUSORO, value); }
        private bool _paidInvandPayments;
        public bool PaidInvandPayments { get => _paidInvandPayments; set => Set(ref _paidInvandPayments, value); }
        private bool _clearedPO;
        public bool ClearedPO { get => _clearedPO; set => Set(ref _clearedPO, value); }
        private bool _custWithoutSales;
        public bool CustWithoutSales { get => _custWithoutSales; set => Set(ref _custWithoutSales, value); }
        /// <summary>
        /// InvAdj, InvAsm and InvTrf are three independent flags with no grouping in this class.
        /// </summary>
        private bool _invAdj;
        public bool InvAdj { get => _invAdj; set => Set(ref _invAdj, value); }
        private bool _invAsm;
        public bool InvAsm { get => _invAsm; set => Set(ref _invAsm, value); }
        private bool _invTrf;
        public bool InvTrf { get => _invTrf; set => Set(ref _invTrf, value); }
        private bool _itemsWithoutSales;
        public bool ItemsWithoutSales { get => _itemsWithoutSales; set => Set(ref _itemsWithoutSales, value); }
        private bool _depositSlips;
        public bool DepositSlips { get => _depositSlips; set => Set(ref _depositSlips, value); }
        private bool _jEDocuments;
        public bool JEDocuments { get => _jEDocuments; set => Set(ref _jEDocuments, value); }
    }

    public partial class CoOptEntity : BaseEntity
    {
        /// <summary>
        /// A wide settings object that keeps bool switches, int codes, decimal limits and string
        /// values side by side, each in its own field and none derived from another. An unset
        /// instance reads false, 0 and null throughout.
        /// </summary>
        private int _gPCalcInvLevel;
        public int GPCalcInvLevel { get => _gPCalcInvLevel; set => Set(ref _gPCalcInvLevel, value); }
        private bool _isESDEnabled;
        public bool IsESDEnabled { get => _isESDEnabled; set => Set(ref _isESDEnabled, value); }
        /// <summary>
        /// ESDCountry is a string beside the IsESDEnabled switch, and this class does not clear it
        /// when the switch is false.
        /// </summary>
        private string _eSDCountry;
        public string ESDCountry { get => _eSDCountry; set => Set(ref _eSDCountry, value); }
        private int _gPCalcLPP;
        public int GPCalcLPP { get => _gPCalcLPP; set => Set(ref _gPCalcLPP, value); }
        /// <summary>
        /// DepreciationCalculationMethod is an int code. CoOptsNEntity keeps five
        /// DepreciationMethod strings, and nothing links the two.
        /// </summary>
        private int _depreciationCalculationMethod;
        public int DepreciationCalculationMethod { get => _depreciationCalculationMethod; set => Set(ref _depreciationCalculationMethod, value); }
        private bool _activateProcessingDocument;
        public bool ActivateProcessingDocument { get => _activateProcessingDocument; set => Set(ref _activateProcessingDocument, value); }
        private bool _isCustStockCodes;
        public bool IsCustStockCodes { get => _isCustStockCodes; set => Set(ref _isCustStockCodes, value); }
        private bool _aRSalesPersonLevel;
        public bool ARSalesPersonLevel { get => _aRSalesPersonLevel; set => Set(ref _aRSalesPersonLevel, value); }
        private bool _invRec;
        public bool InvRec { get => _invRec; set => Set(ref _invRec, value); }
        /// <summary>
        /// SOUnavailable, BlockOnOverdueORD and SalesPersonReq are ints rather than bools, so they
        /// can hold more than two states; their values are not defined here.
        /// </summary>
        private int _sOUnavailable;
        public int SOUnavailable { get => _sOUnavailable; set => Set(ref _sOUnavailable, value); }
        private string _airUsername;
        public string AirUsername { get => _airUsername; set => Set(ref _airUsername, value); }
        private int _blockOnOverdueORD;
        public int BlockOnOverdueORD { get => _blockOnOverdueORD; set => Set(ref _blockOnOverdueORD, value); }
        private int _salesPersonReq;
        public int SalesPersonReq { get => _salesPersonReq; set => Set(ref _salesPersonReq, value); }
        private string _airURL;
        public string AirURL { get => _airURL; set => Set(ref _airURL, value); }
        private string _airAccNo;
        public string AirAccNo { get => _airAccNo; set => Set(ref _airAccNo, value); }
        /// <summary>
        /// RecCodeConvention and PayCodeConvention are int codes. Each has two segments, and each
        /// segment has a string character type and an int count, such as RecCodeConSeg1CharType
        /// with RecCodeConSeg1CharCount.
        /// </summary>
        private int _recCodeConvention;
        public int RecCodeConvention { get => _recCodeConvention; set => Set(ref _recCodeConvention, value); }
        private bool _invSessOnly;
        public bool InvSessOnly { get => _invSessOnly; set => Set(ref _invSessOnly, value); }
        private int _reqRec;
        public int ReqRec { get => _reqRec; set => Set(ref _reqRec, value); }
        /// <summary>
        /// BlockOverCreditLimitINV and DecBlockOverCreditLimitINV are two separate decimals, and
        /// neither is set from the other.
        /// </summary>
        private decimal _blockOverCreditLimitINV;
        public decimal BlockOverCreditLimitINV { get => _blockOverCreditLimitINV; set => Set(ref _blockOverCreditLimitINV, value); }
        private string _airPassword;
        public string AirPassword { get => _airPassword; set => Set(ref _airPassword, value); }
        private string _airKey;
        public string AirKey { get => _airKey; set => Set(ref _airKey, value); }
        private int _aRDefDept;
        public int ARDefDept { get => _aRDefDept; set => Set(ref _aRDefDept, value); }
        private int _blockOnOverdueINV;
        public int BlockOnOverdueINV { get => _blockOnOverdueINV; set => Set(ref _blockOnOverdueINV, value); }
        private bool _aRRequestVAT;
        public bool ARRequestVAT { get => _aRRequestVAT; set => Set(ref _aRRequestVAT, value); }
        private int _rDepartmentReq;
        public int RDepartmentReq { get => _rDepartmentReq; set => Set(ref _rDepartmentReq, value); }
        private string _aRLaybyPricelist;
        public string ARLaybyPricelist { get => _aRLaybyPricelist; set => Set(ref _aRLaybyPricelist, value); }
        private bool _isAllowReceiptOnSalesOrder;
        public bool IsAllowReceiptOnSalesOrder { get => _isAllowReceiptOnSalesOrder; set => Set(ref _isAllowReceiptOnSalesOrder, value); }
        private bool _blockOrigInvReprint;
        public bool BlockOrigInvReprint { get => _blockOrigInvReprint; set => Set(ref _blockOrigInvReprint, value); }
        private bool _isLaybyPriceList;
        public bool IsLaybyPriceList { get => _isLaybyPriceList; set => Set(ref _isLaybyPriceList, value); }
        private bool _pCAllocPerc;
        public bool PCAllocPerc { get => _pCAllocPerc; set => Set(ref _pCAllocPerc, value); }
        private bool _pCWorkshop;
        public bool PCWorkshop { get => _pCWorkshop; set => Set(ref _pCWorkshop, value); }
        private bool _projWorkshop;
        public bool ProjWorkshop { get => _projWorkshop; set => Set(ref _projWorkshop, value); }
        private bool _aRDefSP;
        public bool ARDefSP { get => _aRDefSP; set => Set(ref _aRDefSP, value); }
        private bool _aRIncludeOpenOrdersInCreditLimit;
        public bool ARIncludeOpenOrdersInCreditLimit { get => _aRIncludeOpenOrdersInCreditLimit; set => Set(ref _aRIncludeOpenOrdersInCreditLimit, value); }
        /// <summary>
        /// OverCreditLimit is a decimal stored on its own. OverCreditLimitConvert is a separate
        /// bool, and CreditBlockSOLimit, CreditBlockSILimit and BlockOverCreditLimitSO are further
        /// independent decimals.
        /// </summary>
        private decimal _overCreditLimit;
        public decimal OverCreditLimit { get => _overCreditLimit; set => Set(ref _overCreditLimit, value); }
        private int _payCodeConvention;
        public int PayCodeConvention { get => _payCodeConvention; set => Set(ref _payCodeConvention, value); }
        private string _recCodeConSeg1CharType;
        public string RecCodeConSeg1CharType { get => _recCodeConSeg1CharType; set => Set(ref _recCodeConSeg1CharType, value); }
        private string _recCodeConSeg2CharType;
        public string RecCodeConSeg2CharType { get => _recCodeConSeg2CharType; set => Set(ref _recCodeConSeg2CharType, value); }
        private string _sMTPUser;
        public string SMTPUser { get => _sMTPUser; set => Set(ref _sMTPUser, value); }
        private string _sMTPPwd;
        public string SMTPPwd { get => _sMTPPwd; set => Set(ref _sMTPPwd, value); }
        private int _refReq;
        public int RefReq { get => _refReq; set => Set(ref _refReq, value); }
        private bool _aRSplitPmtOnCOD;
        public bool ARSplitPmtOnCOD { get => _aRSplitPmtOnCOD; set => Set(ref _aRSplitPmtOnCOD, value); }
        private decimal _creditBlockSOLimit;
        public decimal CreditBlockSOLimit { get => _creditBlockSOLimit; set => Set(ref _creditBlockSOLimit, value); }
        /// <summary>
        /// RecCodeConSeg1CharCount and RecCodeConSeg2CharCount are ints with no range check, so a
        /// negative or zero count is stored as given.
        /// </summary>
        private int _recCodeConSeg1CharCount;
        public int RecCodeConSeg1CharCount { get => _recCodeConSeg1CharCount; set => Set(ref _recCodeConSeg1CharCount, value); }
        private int _recCodeConSeg2CharCount;
        public int RecCodeConSeg2CharCount { get => _recCodeConSeg2CharCount; set => Set(ref _recCodeConSeg2CharCount, value); }
        private decimal _creditBlockSILimit;
        public decimal CreditBlockSILimit { get => _creditBlockSILimit; set => Set(ref _creditBlockSILimit, value); }
        private bool _pCSales;
        public bool PCSales { get => _pCSales; set => Set(ref _pCSales, value); }
        private bool _isCustAttchEmailPassword;
        public bool IsCustAttchEmailPassword { get => _isCustAttchEmailPassword; set => Set(ref _isCustAttchEmailPassword, value); }
        private bool _autoInvokeDA;
        public bool AutoInvokeDA { get => _autoInvokeDA; set => Set(ref _autoInvokeDA, value); }
        private string _mobileUserDashandTrackingURL;
        public string MobileUserDashandTrackingURL { get => _mobileUserDashandTrackingURL; set => Set(ref _mobileUserDashandTrackingURL, value); }
        private bool _blockOnOverdueORDConvert;
        public bool BlockOnOverdueORDConvert { get => _blockOnOverdueORDConvert; set => Set(ref _blockOnOverdueORDConvert, value); }
        private bool _overCreditLimitConvert;
        public bool OverCreditLimitConvert { get => _overCreditLimitConvert; set => Set(ref _overCreditLimitConvert, value); }
        private bool _aRClearDocs;
        public bool ARClearDocs { get => _aRClearDocs; set => Set(ref _aRClearDocs, value); }
        /// <summary>
        /// AutoSMSQu, AutoSMSSO and AutoSMSInv are strings that pair by name with the bools
        /// IsAutoSMSQu, IsAutoSMSSO and IsAutoSMSInv. The strings are kept even when the matching
        /// switch is false.
        /// </summary>
        private string _autoSMSQu;
        public string AutoSMSQu { get => _autoSMSQu; set => Set(ref _autoSMSQu, value); }
        private string _autoSMSSO;
        public string AutoSMSSO { get => _autoSMSSO; set => Set(ref _autoSMSSO, value); }
        private string _autoSMSInv;
        public string AutoSMSInv { get => _autoSMSInv; set => Set(ref _autoSMSInv, value); }
        private bool _creditRequestActive;
        public bool CreditRequestActive { get => _creditRequestActive; set => Set(ref _creditRequestActive, value); }
        private string _payCodeConSeg1CharType;
        public string PayCodeConSeg1CharType { get => _payCodeConSeg1CharType; set => Set(ref _payCodeConSeg1CharType, value); }
        private string _payCodeConSeg2CharType;
        public string PayCodeConSeg2CharType { get => _payCodeConSeg2CharType; set => Set(ref _payCodeConSeg2CharType, value); }
        /// <summary>
        /// ARMinValueForVAT is a decimal beside the ARRequestVAT switch, and this class applies
        /// neither.
        /// </summary>
        private decimal _aRMinValueForVAT;
        public decimal ARMinValueForVAT { get => _aRMinValueForVAT; set => Set(ref _aRMinValueForVAT, value); }
        private string _eRPassword;
        public string ERPassword { get => _eRPassword; set => Set(ref _eRPassword, value); }
        private string _eRServerName;
        public string ERServerName { get => _eRServerName; set => Set(ref _eRServerName, value); }
        private string _eRUsername;
        public string ERUsername { get => _eRUsername; set => Set(ref _eRUsername, value); }
        private string _manPromtekLoc;
        public string ManPromtekLoc { get => _manPromtekLoc; set => Set(ref _manPromtekLoc, value); }
        private bool _aRLaybySO;
        public bool ARLaybySO { get => _aRLaybySO; set => Set(ref _aRLaybySO, value); }
        private bool _aRAllowProcessTotal;
        public bool ARAllowProcessTotal { get => _aRAllowProcessTotal; set => Set(ref _aRAllowProcessTotal, value); }
        private bool _negInv;
        public bool NegInv { get => _negInv; set => Set(ref _negInv, value); }
        private bool _projSales;
        public bool ProjSales { get => _projSales; set => Set(ref _projSales, value); }
        private decimal _decBlockOverCreditLimitINV;
        public decimal DecBlockOverCreditLimitINV { get => _decBlockOverCreditLimitINV; set => Set(ref _decBlockOverCreditLimitINV, value); }
        private bool _isAutoSMSQu;
        public bool IsAutoSMSQu { get => _isAutoSMSQu; set => Set(ref _isAutoSMSQu, value); }
        private bool _isAutoSMSSO;
        public bool IsAutoSMSSO { get => _isAutoSMSSO; set => Set(ref _isAutoSMSSO, value); }
        private bool _isAutoSMSInv;
        public bool IsAutoSMSInv { get => _isAutoSMSInv; set => Set(ref _isAutoSMSInv, value); }
        /// <summary>
        /// RecPeriod1, RecPeriod2 and RecPeriod3 are declared apart from each other but are three
        /// int settings of the same kind. Nothing orders them, so RecPeriod2 may be smaller than
        /// RecPeriod1; PayPeriod1 to 3 follow the same pattern.
        /// </summary>
        private int _recPeriod2;
        public int RecPeriod2 { get => _recPeriod2; set => Set(ref _recPeriod2, value); }
        private decimal _blockOverCreditLimitSO;
        public decimal BlockOverCreditLimitSO { get => _blockOverCreditLimitSO; set => Set(ref _blockOverCreditLimitSO, value); }
        private bool _aRDelAdvSO;
        public bool ARDelAdvSO { get => _aRDelAdvSO; set => Set(ref _aRDelAdvSO, value); }
        private bool _sendOutlook;
        public bool SendOutlook { get => _sendOutlook; set => Set(ref _sendOutlook, value); }
        private string _emailFrom;
        public string EmailFrom { get => _emailFrom; set => Set(ref _emailFrom, value); }
        private int _cNReasonReq;
        public int CNReasonReq { get => _cNReasonReq; set => Set(ref _cNReasonReq, value); }
        private string _palladiumFTPUserID;
        public string PalladiumFTPUserID { get => _palladiumFTPUserID; set => Set(ref _palladiumFTPUserID, value); }
        private string _promtekFTPPath;
        public string PromtekFTPPath { get => _promtekFTPPath; set => Set(ref _promtekFTPPath, value); }
        private string _promtekFTPUserID;
        public string PromtekFTPUserID { get => _promtekFTPUserID; set => Set(ref _promtekFTPUserID, value); }
        private string _palladiumFTPPath;
        public string PalladiumFTPPath { get => _palladiumFTPPath; set => Set(ref _palladiumFTPPath, value); }
        private string _palladiumFTPPassword;
        public string PalladiumFTPPassword { get => _palladiumFTPPassword; set => Set(ref _palladiumFTPPassword, value); }
        private string _promtekFTPPassword;
        public string PromtekFTPPassword { get => _promtekFTPPassword; set => Set(ref _promtekFTPPassword, value); }
        private string _vectaFTPPath;
        public string VectaFTPPath { get => _vectaFTPPath; set => Set(ref _vectaFTPPath, value); }
        private string _vectaFTPUserID;
        public string VectaFTPUserID { get => _vectaFTPUserID; set => Set(ref _vectaFTPUserID, value); }
        private string _vectaFTPPassword;
        public string VectaFTPPassword { get => _vectaFTPPassword; set => Set(ref _vectaFTPPassword, value); }
        private string _manPromtekBinLoc;
        public string ManPromtekBinLoc { get => _manPromtekBinLoc; set => Set(ref _manPromtekBinLoc, value); }
        private string _mobisalesActivationPassword;
        public string MobisalesActivationPassword { get => _mobisalesActivationPassword; set => Set(ref _mobisalesActivationPassword, value); }
        private bool _canActiveValidate;
        public bool CanActiveValidate { get => _canActiveValidate; set => Set(ref _canActiveValidate, value); }
        private bool _isMobileUserDashandTrackingActive;
        public bool IsMobileUserDashandTrackingActive { get => _isMobileUserDashandTrackingActive; set => Set(ref _isMobileUserDashandTrackingActive, value); }
        private bool _withholdingTaxAR;
        public bool WithholdingTaxAR { get => _withholdingTaxAR; set => Set(ref _withholdingTaxAR, value); }
        private int _recPeriod1;
        public int RecPeriod1 { get => _recPeriod1; set => Set(ref _recPeriod1, value); }
        private int _recPeriod3;
        public int RecPeriod3 { get => _recPeriod3; set => Set(ref _recPeriod3, value); }
        private bool _aRAutoPrintInv;
        public bool ARAutoPrintInv { get => _aRAutoPrintInv; set => Set(ref _aRAutoPrintInv, value); }
        private int _payCodeConSeg1CharCount;
        public int PayCodeConSeg1CharCount { get => _payCodeConSeg1CharCount; set => Set(ref _payCodeConSeg1CharCount, value); }
        private int _payCodeConSeg2CharCount;
        public int PayCodeConSeg2CharCount { get => _payCodeConSeg2CharCount; set => Set(ref _payCodeConSeg2CharCount, value); }
        private bool _trackBudgetsonPurchaseRequisitions;
        public bool TrackBudgetsonPurchaseRequisitions { get => _trackBudgetsonPurchaseRequisitions; set => Set(ref _trackBudgetsonPurchaseRequisitions, value); }
        /// <summary>
        /// SMTPPort is an int that reads 0 on an unconfigured instance. SMTP, SMTPAuth and
        /// SMTPRequireSSL are separate members, and none is set from another.
        /// </summary>
        private int _sMTPPort;
        public int SMTPPort { get => _sMTPPort; set => Set(ref _sMTPPort, value); }
        private bool _isOAuthEnable;
        public bool IsOAuthEnable { get => _isOAuthEnable; set => Set(ref _isOAuthEnable, value); }
        private string _sMTP;
        public string SMTP { get => _sMTP; set => Set(ref _sMTP, value); }
        private bool _sMTPAuth;
        public bool SMTPAuth { get => _sMTPAuth; set => Set(ref _sMTPAuth, value); }
        private string _eRDatabase;
        public string ERDatabase { get => _eRDatabase; set => Set(ref _eRDatabase, value); }
        /// <summary>
        /// IntAppPassword is an int, not a string, and its values are not defined here.
        /// </summary>
        private int _intAppPassword;
        public int IntAppPassword { get => _intAppPassword; set => Set(ref _intAppPassword, value); }
        private bool _readReceipt;
        public bool ReadReceipt { get => _readReceipt; set => Set(ref _readReceipt, value); }
        private bool _highPriority;
        public bool HighPriority { get => _highPriority; set => Set(ref _highPriority, value); }
        private bool _airAllowDocumentCrediting;
        public bool AirAllowDocumentCrediting { get => _airAllowDocumentCrediting; set => Set(ref _airAllowDocumentCrediting, value); }
        /// <summary>
        /// POSOfflinePeriod is an int beside the AllowPOSOfflinePeriod switch, which is declared
        /// much later; the number is kept whatever the switch says.
        /// </summary>
        private int _pOSOfflinePeriod;
        public int POSOfflinePeriod { get => _pOSOfflinePeriod; set => Set(ref _pOSOfflinePeriod, value); }
        private bool _aRReceiptsOnSalesOrder;
        public bool ARReceiptsOnSalesOrder { get => _aRReceiptsOnSalesOrder; set => Set(ref _aRReceiptsOnSalesOrder, value); }
        private bool _projDelAdvice;
        public bool ProjDelAdvice { get => _projDelAdvice; set => Set(ref _projDelAdvice, value); }
        private string _manScaleFolder;
        public string ManScaleFolder { get => _manScaleFolder; set => Set(ref _manScaleFolder, value); }
        private bool _pOApprovalsEnable;
        public bool POApprovalsEnable { get => _pOApprovalsEnable; set => Set(ref _pOApprovalsEnable, value); }
        private bool _pOApprovalsDocLimitEnable;
        public bool POApprovalsDocLimitEnable { get => _pOApprovalsDocLimitEnable; set => Set(ref _pOApprovalsDocLimitEnable, value); }
        private bool _pOApprovalsVenLimitEnable;
        public bool POApprovalsVenLimitEnable { get => _pOApprovalsVenLimitEnable; set => Set(ref _pOApprovalsVenLimitEnable, value); }
        /// <summary>
        /// PODefaultDocLimit and PODefaultVenLimit are decimals beside the switches
        /// POApprovalsDocLimitEnable and POApprovalsVenLimitEnable. The IR… approval settings later
        /// in the class repeat this pattern with document and employee limits.
        /// </summary>
        private decimal _pODefaultDocLimit;
        public decimal PODefaultDocLimit { get => _pODefaultDocLimit; set => Set(ref _pODefaultDocLimit, value); }
        private decimal _pODefaultVenLimit;
        public decimal PODefaultVenLimit { get => _pODefaultVenLimit; set => Set(ref _pODefaultVenLimit, value); }
        private bool _pROApprovalsPO;
        public bool PROApprovalsPO { get => _pROApprovalsPO; set => Set(ref _pROApprovalsPO, value); }
        /// <summary>
        /// WarnPurchOverPerc is a decimal with no range check here. WarnPurchOver, the switch of
        /// the same name, sits later in the class and does not clear it.
        /// </summary>
        private decimal _warnPurchOverPerc;
        public decimal WarnPurchOverPerc { get => _warnPurchOverPerc; set => Set(ref _warnPurchOverPerc, value); }
        /// <summary>
        /// AutoLB, AutoSO, AutoINV and AutoQU are strings whose values are not interpreted in this
        /// class.
        /// </summary>
        private string _autoLB;
        public string AutoLB { get => _autoLB; set => Set(ref _autoLB, value); }
        private string _autoSO;
        public string AutoSO { get => _autoSO; set => Set(ref _autoSO, value); }
        private string _autoINV;
        public string AutoINV { get => _autoINV; set => Set(ref _autoINV, value); }
        private string _autoQU;
        public string AutoQU { get => _autoQU; set => Set(ref _autoQU, value); }
        private bool _iRApprovalsEnable;
        public bool IRApprovalsEnable { get => _iRApprovalsEnable; set => Set(ref _iRApprovalsEnable, value); }
        private string _mobileAPIActivationKey;
        public string MobileAPIActivationKey { get => _mobileAPIActivationKey; set => Set(ref _mobileAPIActivationKey, value); }
        private bool _nonIntegrated;
        public bool NonIntegrated { get => _nonIntegrated; set => Set(ref _nonIntegrated, value); }
        private bool _isAllowBin;
        public bool IsAllowBin { get => _isAllowBin; set => Set(ref _isAllowBin, value); }
        private bool _isVendAttchEmailPassword;
        public bool IsVendAttchEmailPassword { get => _isVendAttchEmailPassword; set => Set(ref _isVendAttchEmailPassword, value); }
        private int _payPeriod2;
        public int PayPeriod2 { get => _payPeriod2; set => Set(ref _payPeriod2, value); }
        private bool _eRDatabaseUpdate;
        public bool ERDatabaseUpdate { get => _eRDatabaseUpdate; set => Set(ref _eRDatabaseUpdate, value); }
        /// <summary>
        /// IsCapexBudgetForDept is an int despite its Is prefix, so code reads it as a number, not
        /// as a bool.
        /// </summary>
        private int _isCapexBudgetForDept;
        public int IsCapexBudgetForDept { get => _isCapexBudgetForDept; set => Set(ref _isCapexBudgetForDept, value); }
        private bool _isManPromtekRead;
        public bool IsManPromtekRead { get => _isManPromtekRead; set => Set(ref _isManPromtekRead, value); }
        private string _compCode;
        public string CompCode { get => _compCode; set => Set(ref _compCode, value); }
        private bool _isVectaRead;
        public bool IsVectaRead { get => _isVectaRead; set => Set(ref _isVectaRead, value); }
        private string _oAuthAppPassword;
        public string OAuthAppPassword { get => _oAuthAppPassword; set => Set(ref _oAuthAppPassword, value); }
        private string _oAuthClientID;
        public string OAuthClientID { get => _oAuthClientID; set => Set(ref _oAuthClientID, value); }
        private string _oAuthClientSecret;
        public string OAuthClientSecret { get => _oAuthClientSecret; set => Set(ref _oAuthClientSecret, value); }
        private bool _iRApprovalsDocLimitEnable;
        public bool IRApprovalsDocLimitEnable { get => _iRApprovalsDocLimitEnable; set => Set(ref _iRApprovalsDocLimitEnable, value); }
        private bool _iRApprovalsEmpLimitEnable;
        public bool IRApprovalsEmpLimitEnable { get => _iRApprovalsEmpLimitEnable; set => Set(ref _iRApprovalsEmpLimitEnable, value); }
        private bool _isDeliveryAdvice;
        public bool IsDeliveryAdvice { get => _isDeliveryAdvice; set => Set(ref _isDeliveryAdvice, value); }
        private bool _sMTPRequireSSL;
        public bool SMTPRequireSSL { get => _sMTPRequireSSL; set => Set(ref _sMTPRequireSSL, value); }
        private string _userTrackingMobisalesKey;
        public string UserTrackingMobisalesKey { get => _userTrackingMobisalesKey; set => Set(ref _userTrackingMobisalesKey, value); }
        private bool _wHAutoAssignPT;
        public bool WHAutoAssignPT { get => _wHAutoAssignPT; set => Set(ref _wHAutoAssignPT, value); }
        private bool _aPToMDaP;
        public bool APToMDaP { get => _aPToMDaP; set => Set(ref _aPToMDaP, value); }
        private int _wHShipmentsFromSO;
        public int WHShipmentsFromSO { get => _wHShipmentsFromSO; set => Set(ref _wHShipmentsFromSO, value); }
        private bool _invAdjustWHTransferCost;
        public bool InvAdjustWHTransferCost { get => _invAdjustWHTransferCost; set => Set(ref _invAdjustWHTransferCost, value); }
        private bool _requireApprovalCustomerCreation;
        public bool RequireApprovalCustomerCreation { get => _requireApprovalCustomerCreation; set => Set(ref _requireApprovalCustomerCreation, value); }
        private bool _invLotsOverUnder;
        public bool InvLotsOverUnder { get => _invLotsOverUnder; set => Set(ref _invLotsOverUnder, value); }
        private bool _allowPOSOfflinePeriod;
        public bool AllowPOSOfflinePeriod { get => _allowPOSOfflinePeriod; set => Set(ref _allowPOSOfflinePeriod, value); }
        private bool _pOSAllowDeposits;
        public bool POSAllowDeposits { get => _pOSAllowDeposits; set => Set(ref _pOSAllowDeposits, value); }
        private bool _pOSBlockOrigReceiptReprint;
        public bool POSBlockOrigReceiptReprint { get => _pOSBlockOrigReceiptReprint; set => Set(ref _pOSBlockOrigReceiptReprint, value); }
        private bool _useCredit;
        public bool UseCredit { get => _useCredit; set => Set(ref _useCredit, value); }
        /// <summary>
        /// UseCredit and CreditAmt are separate, so CreditAmt keeps its value when UseCredit is
        /// false.
        /// </summary>
        private decimal _creditAmt;
        public decimal CreditAmt { get => _creditAmt; set => Set(ref _creditAmt, value); }
        private decimal _recIntRate;
        public decimal RecIntRate { get => _recIntRate; set => Set(ref _recIntRate, value); }
        private string _fHQPricelist;
        public string FHQPricelist { get => _fHQPricelist; set => Set(ref _fHQPricelist, value); }
        private string _gLAccountSegment;
        public string GLAccountSegment { get => _gLAccountSegment; set => Set(ref _gLAccountSegment, value); }
        /// <summary>
        /// DimensionFactor is a decimal with no range check, so it is stored as given, 0 included.
        /// </summary>
        private decimal _dimensionFactor;
        public decimal DimensionFactor { get => _dimensionFactor; set => Set(ref _dimensionFactor, value); }
        private bool _negInvMovingAvg;
        public bool NegInvMovingAvg { get => _negInvMovingAvg; set => Set(ref _negInvMovingAvg, value); }
        private bool _wHAutoPrintPT;
        public bool WHAutoPrintPT { get => _wHAutoPrintPT; set => Set(ref _wHAutoPrintPT, value); }
        private bool _wHAutoIssuePT;
        public bool WHAutoIssuePT { get => _wHAutoIssuePT; set => Set(ref _wHAutoIssuePT, value); }
        private bool _manScaleRead;
        public bool ManScaleRead { get => _manScaleRead; set => Set(ref _manScaleRead, value); }
        private int _pDepartmentReq;
        public int PDepartmentReq { get => _pDepartmentReq; set => Set(ref _pDepartmentReq, value); }
        private int _aPAuthReq;
        public int APAuthReq { get => _aPAuthReq; set => Set(ref _aPAuthReq, value); }
        private int _pOSAuthReq;
        public int POSAuthReq { get => _pOSAuthReq; set => Set(ref _pOSAuthReq, value); }
        private bool _pROApprovalsPR;
        public bool PROApprovalsPR { get => _pROApprovalsPR; set => Set(ref _pROApprovalsPR, value); }
        private bool _warnPurchOver;
        public bool WarnPurchOver { get => _warnPurchOver; set => Set(ref _warnPurchOver, value); }
        private bool _sMSAuto;
        public bool SMSAuto { get => _sMSAuto; set => Set(ref _sMSAuto, value); }
        private decimal _iRDefaultDocLimit;
        public decimal IRDefaultDocLimit { get => _iRDefaultDocLimit; set => Set(ref _iRDefaultDocLimit, value); }
        private decimal _iRDefaultEmpLimit;
        public decimal IRDefaultEmpLimit { get => _iRDefaultEmpLimit; set => Set(ref _iRDefaultEmpLimit, value); }
        /// <summary>
        /// intUserTrackingActivate starts with a lower-case prefix and is an int, unlike the bool
        /// IsMobileUserDashandTrackingActive, so the two are not interchangeable.
        /// </summary>
        private int _intUserTrackingActivate;
        public int intUserTrackingActivate { get => _intUserTrackingActivate; set => Set(ref _intUserTrackingActivate, value); }
        private bool _transFuture;
        public bool TransFuture { get => _transFuture; set => Set(ref _transFuture, value); }
        /// <summary>
        /// GLMode and SpellMode are int codes with no meanings defined here.
        /// </summary>
        private int _gLMode;
        public int GLMode { get => _gLMode; set => Set(ref _gLMode, value); }
        private bool _sortInvDesc;
        public bool SortInvDesc { get => _sortInvDesc; set => Set(ref _sortInvDesc, value); }
        private int _spellMode;
        public int SpellMode { get => _spellMode; set => Set(ref _spellMode, value); }
        private bool _autoApplyCreditNotes;
        public bool AutoApplyCreditNotes { get => _autoApplyCreditNotes; set => Set(ref _autoApplyCreditNotes, value); }
        private bool _itemNumConvActive;
        public bool ItemNumConvActive { get => _itemNumConvActive; set => Set(ref _itemNumConvActive, value); }
        private bool _aRCompoundedInt;
        public bool ARCompoundedInt { get => _aRCompoundedInt; set => Set(ref _aRCompoundedInt, value); }
        private int _aRCreateReturn;
        public int ARCreateReturn { get => _aRCreateReturn; set => Set(ref _aRCreateReturn, value); }
        private int _aPCreateReturn;
        public int APCreateReturn { get => _aPCreateReturn; set => Set(ref _aPCreateReturn, value); }
        /// <summary>
        /// ReportTimeoutVPN and ReportTimeout are independent ints whose units this class does not
        /// set, and an unset instance holds 0 in each.
        /// </summary>
        private int _reportTimeoutVPN;
        public int ReportTimeoutVPN { get => _reportTimeoutVPN; set => Set(ref _reportTimeoutVPN, value); }
        private int _reportTimeout;
        public int ReportTimeout { get => _reportTimeout; set => Set(ref _reportTimeout, value); }
        private bool _manStandardCost;
        public bool ManStandardCost { get => _manStandardCost; set => Set(ref _manStandardCost, value); }
        /// <summary>
        /// InvserseDisableAirtime is a bool spelled as declared, so bindings must use that exact
        /// name.
        /// </summary>
        private bool _invserseDisableAirtime;
        public bool InvserseDisableAirtime { get => _invserseDisableAirtime; set => Set(ref _invserseDisableAirtime, value); }
        private bool _isCreditNoteApprovalsActivated;
        public bool IsCreditNoteApprovalsActivated { get => _isCreditNoteApprovalsActivated; set => Set(ref _isCreditNoteApprovalsActivated, value); }
        private bool _isZeroWorkshopItemInvoiced;
        public bool IsZeroWorkshopItemInvoiced { get => _isZeroWorkshopItemInvoiced; set => Set(ref _isZeroWorkshopItemInvoiced, value); }
        private bool _isGeneralLedgerJournalApprovalsActivated;
        public bool IsGeneralLedgerJournalApprovalsActivated { get => _isGeneralLedgerJournalApprovalsActivated; set => Set(ref _isGeneralLedgerJournalApprovalsActivated, value); }
        /// <summary>
        /// WHOverPicking and WHShipmentsFromSO are int codes, while WHAutoAssignPT, WHAutoPrintPT
        /// and WHAutoIssuePT are bools.
        /// </summary>
        private int _wHOverPicking;
        public int WHOverPicking { get => _wHOverPicking; set => Set(ref _wHOverPicking, value); }
        private int _payPeriod1;
        public int PayPeriod1 { get => _payPeriod1; set => Set(ref _payPeriod1, value); }
        private int _payPeriod3;
        public int PayPeriod3 { get => _payPeriod3; set => Set(ref _payPeriod3, value); }
        private string _capexBudget;
        public string CapexBudget { get => _capexBudget; set => Set(ref _capexBudget, value); }
        private string _capexDeptBudget;
        public string CapexDeptBudget { get => _capexDeptBudget; set => Set(ref _capexDeptBudget, value); }
        /// <summary>
        /// DAAccrualProcessing, ARConfirmDelDtOnSaleDoc and
        /// ConfirmDeliveryDateOnSaleDocumentRequired are separate ints, and this class does not tie
        /// the two confirm settings together.
        /// </summary>
        private int _dAAccrualProcessing;
        public int DAAccrualProcessing { get => _dAAccrualProcessing; set => Set(ref _dAAccrualProcessing, value); }
        private int _aRConfirmDelDtOnSaleDoc;
        public int ARConfirmDelDtOnSaleDoc { get => _aRConfirmDelDtOnSaleDoc; set => Set(ref _aRConfirmDelDtOnSaleDoc, value); }
        private bool _isPODRequired;
        public bool IsPODRequired { get => _isPODRequired; set => Set(ref _isPODRequired, value); }
        /// <summary>
        /// RefChk and RefReq are separate int settings, and ProcessDocs is another int code.
        /// </summary>
        private int _refChk;
        public int RefChk { get => _refChk; set => Set(ref _refChk, value); }
        private int _processDocs;
        public int ProcessDocs { get => _processDocs; set => Set(ref _processDocs, value); }
        private bool _bSNumbered;
        public bool BSNumbered { get => _bSNumbered; set => Set(ref _bSNumbered, value); }
        private bool _sendDirect;
        public bool SendDirect { get => _sendDirect; set => Set(ref _sendDirect, value); }
        private bool _addSignature;
        public bool AddSignature { get => _addSignature; set => Set(ref _addSignature, value); }
        private bool _aRShowPricesDAProcess;
        public bool ARShowPricesDAProcess { get => _aRShowPricesDAProcess; set => Set(ref _aRShowPricesDAProcess, value); }
        private bool _aRShowPricesDAPrint;
        public bool ARShowPricesDAPrint { get => _aRShowPricesDAPrint; set => Set(ref _aRShowPricesDAPrint, value); }
        private int _confirmDeliveryDateOnSaleDocumentRequired;
        public int ConfirmDeliveryDateOnSaleDocumentRequired { get => _confirmDeliveryDateOnSaleDocumentRequired; set => Set(ref _confirmDeliveryDateOnSaleDocumentRequired, value); }
        /// <summary>
        /// NoPreview is a bool that, like every switch here, reads false on a new instance.
        /// </summary>
        private bool _noPreview;
        public bool NoPreview { get => _noPreview; set => Set(ref _noPreview, value); }
    }

    public partial class CoOptsNEntity : BaseEntity
    {
        /// <summary>
        /// DepreciationMethod1 to 5 are five strings numbered like the DepreciationCode slots of
        /// AssetEntity and AssetTypeEntity, and this class does not link them.
        /// </summary>
        private string _depreciationMethod1;
        public string DepreciationMethod1 { get => _depreciationMethod1; set => Set(ref _depreciationMethod1, value); }
        private string _depreciationMethod2;
        public string DepreciationMethod2 { get => _depreciationMethod2; set => Set(ref _depreciationMethod2, value); }
        private string _depreciationMethod3;
        public string DepreciationMethod3 { get => _depreciationMethod3; set => Set(ref _depreciationMethod3, value); }
        private string _depreciationMethod4;
        public string DepreciationMethod4 { get => _depreciationMethod4; set => Set(ref _depreciationMethod4, value); }
        private string _depreciationMethod5;
        public string DepreciationMethod5 { get => _depreciationMethod5; set => Set(ref _depreciationMethod5, value); }
        /// <summary>
        /// Cheque and the strings after it, such as Customers, Vendors, Record and Open, are stored
        /// text with no format rule in this class.
        /// </summary>
        private string _cheque;
        public string Cheque { get => _cheque; set => Set(ref _cheque, value); }
        /// <summary>
        /// StateProvMandatory, CityProvMandatory, PostalMandatory and BusinessNoMandatory are bools
        /// that pair by name with the strings StateProv, CityProv, Postal and BusinessNo. This
        /// class does not enforce the mandatory flags itself.
        /// </summary>
        private bool _stateProvMandatory;
        public bool StateProvMandatory { get => _stateProvMandatory; set => Set(ref _stateProvMandatory, value); }
        private bool _cityProvMandatory;
        public bool CityProvMandatory { get => _cityProvMandatory; set => Set(ref _cityProvMandatory, value); }
        private bool _postalMandatory;
        public bool PostalMandatory { get => _postalMandatory; set => Set(ref _postalMandatory, value); }
        private bool _businessNoMandatory;
        public bool BusinessNoMandatory { get => _businessNoMandatory; set => Set(ref _businessNoMandatory, value); }
        private string _customers;
        public string Customers { get => _customers; set => Set(ref _customers, value); }
        private string _vendors;
        public string Vendors { get => _vendors; set => Set(ref _vendors, value); }
        private string _stateProv;
        public string StateProv { get => _stateProv; set => Set(ref _stateProv, value); }
        private string _cityProv;
        public string CityProv { get => _cityProv; set => Set(ref _cityProv, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _businessNo;
        public string BusinessNo { get => _businessNo; set => Set(ref _businessNo, value); }
        private string _record;
        public string Record { get => _record; set => Set(ref _record, value); }
        private string _open;
        public string Open { get => _open; set => Set(ref _open, value); }
        private string _contact;
        public string Contact { get => _contact; set => Set(ref _contact, value); }
        private string _contact2;
        public string Contact2 { get => _contact2; set => Set(ref _contact2, value); }
        private string _buyoutCostEdit;
        public string BuyoutCostEdit { get => _buyoutCostEdit; set => Set(ref _buyoutCostEdit, value); }
        private string _unitCost;
        public string UnitCost { get => _unitCost; set => Set(ref _unitCost, value); }
        private string _vendInv;
        public string VendInv { get => _vendInv; set => Set(ref _vendInv, value); }
        private string _voucher;
        public string Voucher { get => _voucher; set => Set(ref _voucher, value); }
        /// <summary>
        /// AssetLocationLabel1 to 3 are three label strings. AssetLocationEntity has Building,
        /// Floors and Room, but nothing here ties a label to any property.
        /// </summary>
        private string _assetLocationLabel1;
        public string AssetLocationLabel1 { get => _assetLocationLabel1; set => Set(ref _assetLocationLabel1, value); }
        private string _assetLocationLabel2;
        public string AssetLocationLabel2 { get => _assetLocationLabel2; set => Set(ref _assetLocationLabel2, value); }
        private string _assetLocationLabel3;
        public string AssetLocationLabel3 { get => _assetLocationLabel3; set => Set(ref _assetLocationLabel3, value); }
        /// <summary>
        /// ProfitLossAfterTaxLabel, ProfitLossBeforeTaxLabel, GrossProfitLabel and
        /// OperatingProfitLabel are independent strings, any of which may be null.
        /// </summary>
        private string _profitLossAfterTaxLabel;
        public string ProfitLossAfterTaxLabel { get => _profitLossAfterTaxLabel; set => Set(ref _profitLossAfterTaxLabel, value); }
        private string _profitLossBeforeTaxLabel;
        public string ProfitLossBeforeTaxLabel { get => _profitLossBeforeTaxLabel; set => Set(ref _profitLossBeforeTaxLabel, value); }
        private string _grossProfitLabel;
        public string GrossProfitLabel { get => _grossProfitLabel; set => Set(ref _grossProfitLabel, value); }
        private string _operatingProfitLabel;
        public string OperatingProfitLabel { get => _operatingProfitLabel; set => Set(ref _operatingProfitLabel, value); }
        private string _buyer;
        public string Buyer { get => _buyer; set => Set(ref _buyer, value); }
    }

    public partial class CompanyBulletinsEntity : BaseEntity
    {
        /// <summary>
        /// CRMGroup holds a group name as a string, not a link to an ActivityGroupEntity.
        /// </summary>
        private string _cRMGroup;
        public string CRMGroup { get => _cRMGroup; set => Set(ref _cRMGroup, value); }
        /// <summary>
        /// BulletinId is an int here but a long in CompanyBulletinsNotificationsEntity. Comparing
        /// the two widens the int without a cast, but assigning a notification's id here needs an
        /// explicit cast.
        /// </summary>
        private int _bulletinId;
        public int BulletinId { get => _bulletinId; set => Set(ref _bulletinId, value); }
        private string _bulletinNote;
        public string BulletinNote { get => _bulletinNote; set => Set(ref _bulletinNote, value); }
        private DateTime _bulletinDate;
        public DateTime BulletinDate { get => _bulletinDate; set => Set(ref _bulletinDate, value); }
        /// <summary>
        /// CompanyBulletinUser is an ObservableCollection with no initializer, so it is null until
        /// assigned. Its entries hold only a UserName, so duplicates are not prevented.
        /// </summary>
        private ObservableCollection<CompanyBulletinsUserEntity> _companyBulletinUser;
        public ObservableCollection<CompanyBulletinsUserEntity> CompanyBulletinUser { get => _companyBulletinUser; set => Set(ref _companyBulletinUser, value); }
        private string _ownerName;
        public string OwnerName { get => _ownerName; set => Set(ref _ownerName, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _updatedUser;
        public string UpdatedUser { get => _updatedUser; set => Set(ref _updatedUser, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _createdUser;
        public string CreatedUser { get => _createdUser; set => Set(ref _createdUser, value); }
        /// <summary>
        /// IsRead on the bulletin is separate from the per-user IsRead of
        /// CompanyBulletinsNotificationsEntity, and this class updates neither from the other.
        /// </summary>
        private bool _isRead;
        public bool IsRead { get => _isRead; set => Set(ref _isRead, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
    }

    public partial class CompanyBulletinsNotificationsEntity : BaseEntity
    {
        /// <summary>
        /// One read state for each user and bulletin. ReadDate is non-nullable, so an unread entry
        /// still reads DateTime.MinValue.
        /// </summary>
        private bool _isRead;
        public bool IsRead { get => _isRead; set => Set(ref _isRead, value); }
        private long _bulletinId;
        public long BulletinId { get => _bulletinId; set => Set(ref _bulletinId, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private DateTime _readDate;
        public DateTime ReadDate { get => _readDate; set => Set(ref _readDate, value); }
    }

    public partial class CompanyBulletinsUserEntity : BaseEntity
    {
        /// <summary>
        /// Holds only a UserName string, so the bulletin an entry belongs to is known only from the
        /// collection that contains it.
        /// </summary>
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
    }

    public partial class CompanyDataEntity : BaseEntity
    {
    }

    public partial class CompanyDisplayLogoEntity : BaseEntity
    {
    }

    public partial class CompanyEntity : BaseEntity
    {
        /// <summary>
        /// Logo is a byte array, and changing its bytes in place does not go through the setter.
        /// </summary>
        private byte[] _logo;
        public byte[] Logo { get => _logo; set => Set(ref _logo, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _phone1;
        public string Phone1 { get => _phone1; set => Set(ref _phone1, value); }
        private string _fax;
        public string Fax { get => _fax; set => Set(ref _fax, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
        private string _cK;
        public string CK { get => _cK; set => Set(ref _cK, value); }
        private string _vAT;
        public string VAT { get => _vAT; set => Set(ref _vAT, value); }
        private string _phone2;
        public string Phone2 { get => _phone2; set => Set(ref _phone2, value); }
        private string _country;
        public string Country { get => _country; set => Set(ref _country, value); }
        /// <summary>
        /// Country and CountryCode are separate strings, and setting one does not look up the
        /// other; CompanyLocEntity and CustomerEntity behave the same way.
        /// </summary>
        private string _countryCode;
        public string CountryCode { get => _countryCode; set => Set(ref _countryCode, value); }
        /// <summary>
        /// EarliestTran, PeriodClose, LYStarted, LYEnded, YearStarts and YearEnds are all
        /// non-nullable dates, so a company that was never loaded reads DateTime.MinValue in each.
        /// Nothing here checks that YearStarts comes before YearEnds or that LYEnded comes before
        /// YearStarts.
        /// </summary>
        private DateTime _earliestTran;
        public DateTime EarliestTran { get => _earliestTran; set => Set(ref _earliestTran, value); }
        private DateTime _periodClose;
        public DateTime PeriodClose { get => _periodClose; set => Set(ref _periodClose, value); }
        private DateTime _lYStarted;
        public DateTime LYStarted { get => _lYStarted; set => Set(ref _lYStarted, value); }
        private DateTime _lYEnded;
        public DateTime LYEnded { get => _lYEnded; set => Set(ref _lYEnded, value); }
        private DateTime _yearStarts;
        public DateTime YearStarts { get => _yearStarts; set => Set(ref _yearStarts, value); }
        private DateTime _yearEnds;
        public DateTime YearEnds { get => _yearEnds; set => Set(ref _yearEnds, value); }
        private string _coSerial;
        public string CoSerial { get => _coSerial; set => Set(ref _coSerial, value); }
        private string _cloudUserName;
        public string CloudUserName { get => _cloudUserName; set => Set(ref _cloudUserName, value); }
        private string _cloudPassword;
        public string CloudPassword { get => _cloudPassword; set => Set(ref _cloudPassword, value); }
        private string _facebook;
        public string Facebook { get => _facebook; set => Set(ref _facebook, value); }
        private string _linkedIn;
        public string LinkedIn { get => _linkedIn; set => Set(ref _linkedIn, value); }
        /// <summary>
        /// CompanyName is a separate string from Name, and this class keeps both without relating
        /// them.
        /// </summary>
        private string _companyName;
        public string CompanyName { get => _companyName; set => Set(ref _companyName, value); }
    }

    public partial class CompanyLocEntity : BaseEntity
    {
        /// <summary>
        /// A named company address, made of LocName plus street, city, province, postal and country
        /// strings, with CountryCode stored apart from Country.
        /// </summary>
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _country;
        public string Country { get => _country; set => Set(ref _country, value); }
        private string _countryCode;
        public string CountryCode { get => _countryCode; set => Set(ref _countryCode, value); }
    }

    public partial class CompanyUserEntity : BaseEntity
    {
        /// <summary>
        /// DBName, MachineName, Status and SPID are all strings, so an SPID read as a number
        /// elsewhere is converted to text before it is stored here.
        /// </summary>
        private string _dBName;
        public string DBName { get => _dBName; set => Set(ref _dBName, value); }
        private string _machineName;
        public string MachineName { get => _machineName; set => Set(ref _machineName, value); }
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        private string _sPID;
        public string SPID { get => _sPID; set => Set(ref _sPID, value); }
    }

    public partial class ConfigurationMenuItemEntity : BaseEntity
    {
    }

    public partial class ContactEntity : BaseEntity
    {
        /// <summary>
        /// Name, JobTitle, Email and Description are strings. CustomerContactsEntity holds JobTitle
        /// as a long, so the two classes do not map by type.
        /// </summary>
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private string _jobTitle;
        public string JobTitle { get => _jobTitle; set => Set(ref _jobTitle, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
    }

    public partial class ContactsEntity : BaseEntity
    {
        /// <summary>
        /// EmailID, Name and ContactFrom are strings, and nothing here validates the address or
        /// limits the values of ContactFrom.
        /// </summary>
        private string _emailID;
        public string EmailID { get => _emailID; set => Set(ref _emailID, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private string _contactFrom;
        public string ContactFrom { get => _contactFrom; set => Set(ref _contactFrom, value); }
    }

    public partial class ContainerEntity : BaseEntity
    {
        /// <summary>
        /// CntDocID and ShpDocID are separate document references held as strings, and either may
        /// be null.
        /// </summary>
        private string _cntDocID;
        public string CntDocID { get => _cntDocID; set => Set(ref _cntDocID, value); }
        private string _shpDocID;
        public string ShpDocID { get => _shpDocID; set => Set(ref _shpDocID, value); }
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        /// <summary>
        /// CubeVolume and Weight are stored decimals. CubeVolume is not computed from VolW, VolD
        /// and VolH: 2 × 3 × 4 gives 24 only if a caller writes it.
        /// </summary>
        private decimal _cubeVolume;
        public decimal CubeVolume { get => _cubeVolume; set => Set(ref _cubeVolume, value); }
        private decimal _weight;
        public decimal Weight { get => _weight; set => Set(ref _weight, value); }
        /// <summary>
        /// IsCustMultiple is a bool, but CustomerName still holds only one name string.
        /// </summary>
        private bool _isCustMultiple;
        public bool IsCustMultiple { get => _isCustMultiple; set => Set(ref _isCustMultiple, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        /// <summary>
        /// Required and JournalDate are non-nullable, so an unset date reads DateTime.MinValue.
        /// </summary>
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        /// <summary>
        /// VolW, VolD and VolH are separate from Width, Height and Depth, and nothing here copies
        /// one set into the other.
        /// </summary>
        private decimal _volW;
        public decimal VolW { get => _volW; set => Set(ref _volW, value); }
        private decimal _volD;
        public decimal VolD { get => _volD; set => Set(ref _volD, value); }
        private decimal _volH;
        public decimal VolH { get => _volH; set => Set(ref _volH, value); }
        /// <summary>
        /// The delivery vehicle, driver and route each have a code and a separate description, so
        /// changing a code leaves its description unchanged.
        /// </summary>
        private string _deliveryVehicleCode;
        public string DeliveryVehicleCode { get => _deliveryVehicleCode; set => Set(ref _deliveryVehicleCode, value); }
        private string _deliveryDriverCode;
        public string DeliveryDriverCode { get => _deliveryDriverCode; set => Set(ref _deliveryDriverCode, value); }
        private string _deliveryRouteCode;
        public string DeliveryRouteCode { get => _deliveryRouteCode; set => Set(ref _deliveryRouteCode, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _trackingNo;
        public string TrackingNo { get => _trackingNo; set => Set(ref _trackingNo, value); }
        private string _wayBillNo;
        public string WayBillNo { get => _wayBillNo; set => Set(ref _wayBillNo, value); }
        /// <summary>
        /// Type and SequenceNo are ints that default to 0; the class gives no meaning to Type
        /// values and no ordering rule for SequenceNo.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private int _sequenceNo;
        public int SequenceNo { get => _sequenceNo; set => Set(ref _sequenceNo, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _deliveryRouteDesc;
        public string DeliveryRouteDesc { get => _deliveryRouteDesc; set => Set(ref _deliveryRouteDesc, value); }
        private string _deliveryVehicleDesc;
        public string DeliveryVehicleDesc { get => _deliveryVehicleDesc; set => Set(ref _deliveryVehicleDesc, value); }
        private string _deliveryDriverDesc;
        public string DeliveryDriverDesc { get => _deliveryDriverDesc; set => Set(ref _deliveryDriverDesc, value); }
        private decimal _width;
        public decimal Width { get => _width; set => Set(ref _width, value); }
        private decimal _height;
        public decimal Height { get => _height; set => Set(ref _height, value); }
        private decimal _depth;
        public decimal Depth { get => _depth; set => Set(ref _depth, value); }
        /// <summary>
        /// TotalValue is stored, not summed from any lines.
        /// </summary>
        private decimal _totalValue;
        public decimal TotalValue { get => _totalValue; set => Set(ref _totalValue, value); }
    }

    public partial class ContractBillDTEntity : BaseEntity
    {
        /// <summary>
        /// The AutoBuild… amounts are decimals with no link to IsAutoBuild or IsAutoBuildSameLoc,
        /// so they keep their values whatever those flags say.
        /// </summary>
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get => _autoBuildLRC; set => Set(ref _autoBuildLRC, value); }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get => _autoBuildMALocDef; set => Set(ref _autoBuildMALocDef, value); }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get => _autoBuildMALocation; set => Set(ref _autoBuildMALocation, value); }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get => _autoBuildMAMain; set => Set(ref _autoBuildMAMain, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        /// <summary>
        /// Qty, Price, LineTot, LineDiscAmt, LineDiscPerc and LineTaxAmt are independent. A caller
        /// expecting 3 × 10 less 10% = 27 writes 27 into LineTot itself.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        /// <summary>
        /// Type and BillingMethod are int codes with no meanings defined here.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        private decimal _lineTot;
        public decimal LineTot { get => _lineTot; set => Set(ref _lineTot, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private int _billingMethod;
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
        /// <summary>
        /// EaIncTaxf, PriceEaInc and LineTotInc are further stored amounts, not derived from Price,
        /// Qty or LineTaxAmt.
        /// </summary>
        private decimal _eaIncTaxf;
        public decimal EaIncTaxf { get => _eaIncTaxf; set => Set(ref _eaIncTaxf, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get => _autoBuildSC; set => Set(ref _autoBuildSC, value); }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get => _isAutoBuildSameLoc; set => Set(ref _isAutoBuildSameLoc, value); }
        /// <summary>
        /// LineNo is an int with no uniqueness check, so two lines can share a number.
        /// </summary>
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _discountTax;
        public bool DiscountTax { get => _discountTax; set => Set(ref _discountTax, value); }
        private bool _allowAnnualIncrease;
        public bool AllowAnnualIncrease { get => _allowAnnualIncrease; set => Set(ref _allowAnnualIncrease, value); }
        private string _contBillType;
        public string ContBillType { get => _contBillType; set => Set(ref _contBillType, value); }
        /// <summary>
        /// LineDiscAmtF is a separate decimal from LineDiscAmt. IsForeign and Currency do not
        /// convert one into the other here.
        /// </summary>
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
        private bool _isDelCost;
        public bool IsDelCost { get => _isDelCost; set => Set(ref _isDelCost, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        /// <summary>
        /// Field1 to Field12 are twelve free strings, null until assigned.
        /// </summary>
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        private string _field7;
        public string Field7 { get => _field7; set => Set(ref _field7, value); }
        private string _field8;
        public string Field8 { get => _field8; set => Set(ref _field8, value); }
        private string _field9;
        public string Field9 { get => _field9; set => Set(ref _field9, value); }
        private string _field10;
        public string Field10 { get => _field10; set => Set(ref _field10, value); }
        private string _field11;
        public string Field11 { get => _field11; set => Set(ref _field11, value); }
        private string _field12;
        public string Field12 { get => _field12; set => Set(ref _field12, value); }
        /// <summary>
        /// StockQty and StockUnit are stored beside Qty and Unit, and no conversion factor links
        /// them in this class.
        /// </summary>
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get => _buyoutCost; set => Set(ref _buyoutCost, value); }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get => _isAutoBuild; set => Set(ref _isAutoBuild, value); }
        /// <summary>
        /// GPCalc, ItemWeight and VolumetricWeight are stored decimals. The bill-level TotalWeight
        /// and TotalVolWeight on ContractBillEntity are not summed from them here.
        /// </summary>
        private decimal _gPCalc;
        public decimal GPCalc { get => _gPCalc; set => Set(ref _gPCalc, value); }
        private decimal _itemWeight;
        public decimal ItemWeight { get => _itemWeight; set => Set(ref _itemWeight, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
    }

    public partial class ContractBillEntity : BaseEntity
    {
        /// <summary>
        /// Holds a single ContractBillDTEntity rather than a collection, so this object carries one
        /// line at a time, and the reference is null until assigned.
        /// </summary>
        private ContractBillDTEntity _contractBillDTEntity;
        public ContractBillDTEntity ContractBillDTEntity { get => _contractBillDTEntity; set => Set(ref _contractBillDTEntity, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private string _contDocID;
        public string ContDocID { get => _contDocID; set => Set(ref _contDocID, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        /// <summary>
        /// Total, DiscAmt, VAT, SubTotal and the F… amounts are independent decimals, and none is
        /// recalculated from another. A caller expecting 100 - 10 + 13.50 = 103.50 writes Total
        /// itself.
        /// </summary>
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _discAmt;
        public decimal DiscAmt { get => _discAmt; set => Set(ref _discAmt, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private string _paidBy;
        public string PaidBy { get => _paidBy; set => Set(ref _paidBy, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private string _contBillType;
        public string ContBillType { get => _contBillType; set => Set(ref _contBillType, value); }
        private string _contractTo;
        public string ContractTo { get => _contractTo; set => Set(ref _contractTo, value); }
        private string _custAccount;
        public string CustAccount { get => _custAccount; set => Set(ref _custAccount, value); }
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        private string _field7;
        public string Field7 { get => _field7; set => Set(ref _field7, value); }
        private string _field8;
        public string Field8 { get => _field8; set => Set(ref _field8, value); }
        private string _field9;
        public string Field9 { get => _field9; set => Set(ref _field9, value); }
        private string _field10;
        public string Field10 { get => _field10; set => Set(ref _field10, value); }
        private string _field11;
        public string Field11 { get => _field11; set => Set(ref _field11, value); }
        private string _field12;
        public string Field12 { get => _field12; set => Set(ref _field12, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private decimal _discAmtF;
        public decimal DiscAmtF { get => _discAmtF; set => Set(ref _discAmtF, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        /// <summary>
        /// ContractPriceIncrease is an int? and IncreaseStartDate a DateTime?, so both can be
        /// absent. AllowAnnualIncrease is a separate bool that does not clear them.
        /// </summary>
        private int? _contractPriceIncrease;
        public int? ContractPriceIncrease { get => _contractPriceIncrease; set => Set(ref _contractPriceIncrease, value); }
        private DateTime? _increaseStartDate;
        public DateTime? IncreaseStartDate { get => _increaseStartDate; set => Set(ref _increaseStartDate, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        /// <summary>
        /// Field13 and Field14 are DateTime? here but bool in CustomerEntity and
        /// CustomerDetailEntity, so copying them by name between those classes does not compile.
        /// </summary>
        private DateTime? _field13;
        public DateTime? Field13 { get => _field13; set => Set(ref _field13, value); }
        private DateTime? _field14;
        public DateTime? Field14 { get => _field14; set => Set(ref _field14, value); }
        private bool _allowAnnualIncrease;
        public bool AllowAnnualIncrease { get => _allowAnnualIncrease; set => Set(ref _allowAnnualIncrease, value); }
        /// <summary>
        /// Printed and Emailed are independent flags that start false.
        /// </summary>
        private bool _printed;
        public bool Printed { get => _printed; set => Set(ref _printed, value); }
        private bool _emailed;
        public bool Emailed { get => _emailed; set => Set(ref _emailed, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        /// <summary>
        /// SubFormated, TotFormatted and DiscFormatted are stored strings, not formatted from
        /// SubTotal, Total and DiscAmt, so they go stale when the amounts change.
        /// </summary>
        private string _subFormated;
        public string SubFormated { get => _subFormated; set => Set(ref _subFormated, value); }
        private string _totFormatted;
        public string TotFormatted { get => _totFormatted; set => Set(ref _totFormatted, value); }
        private string _discFormatted;
        public string DiscFormatted { get => _discFormatted; set => Set(ref _discFormatted, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private decimal _subF;
        public decimal SubF { get => _subF; set => Set(ref _subF, value); }
        private string _department;
        public string Department { get => _department; set => Set(ref _department, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        /// <summary>
        /// Exchange is a decimal that this class never applies to the amounts, so foreign and home
        /// amounts are both stored as given.
        /// </summary>
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private decimal _totalWeight;
        public decimal TotalWeight { get => _totalWeight; set => Set(ref _totalWeight, value); }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get => _totalVolWeight; set => Set(ref _totalVolWeight, value); }
    }

    public partial class ContractBillInvoiceEntity : BaseEntity
    {
        /// <summary>
        /// Pairs a ContBillType with a ContDocID, both strings, and nothing here checks either
        /// against ContractBillingTypesEntity or ContractBillEntity.
        /// </summary>
        private string _contBillType;
        public string ContBillType { get => _contBillType; set => Set(ref _contBillType, value); }
        private string _contDocID;
        public string ContDocID { get => _contDocID; set => Set(ref _contDocID, value); }
    }

    public partial class ContractBillingTypesEntity : BaseEntity
    {
        /// <summary>
        /// ChargeonFreqType, ChargeonFreq and ChargeonDay are int settings with no range check, so
        /// a ChargeonDay of 31 is stored even though some months are shorter.
        /// </summary>
        private int _chargeonFreqType;
        public int ChargeonFreqType { get => _chargeonFreqType; set => Set(ref _chargeonFreqType, value); }
        /// <summary>
        /// IsLimitOccurrence and LimitOccurrenceTimes are separate, so the count is kept when the
        /// flag is false.
        /// </summary>
        private bool _isLimitOccurrence;
        public bool IsLimitOccurrence { get => _isLimitOccurrence; set => Set(ref _isLimitOccurrence, value); }
        private int _limitOccurrenceTimes;
        public int LimitOccurrenceTimes { get => _limitOccurrenceTimes; set => Set(ref _limitOccurrenceTimes, value); }
        private string _contBillType;
        public string ContBillType { get => _contBillType; set => Set(ref _contBillType, value); }
        private int _chargeonDay;
        public int ChargeonDay { get => _chargeonDay; set => Set(ref _chargeonDay, value); }
        private string _contBillTypeDesc;
        public string ContBillTypeDesc { get => _contBillTypeDesc; set => Set(ref _contBillTypeDesc, value); }
        /// <summary>
        /// IsInactive is bool? here while most inactive flags in this file are bool, so a test must
        /// state how null counts.
        /// </summary>
        private bool? _isInactive;
        public bool? IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        /// <summary>
        /// IsChargeImmediate is a plain bool and SystemDate a nullable date, and the class sets
        /// neither.
        /// </summary>
        private bool _isChargeImmediate;
        public bool IsChargeImmediate { get => _isChargeImmediate; set => Set(ref _isChargeImmediate, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private int _chargeonFreq;
        public int ChargeonFreq { get => _chargeonFreq; set => Set(ref _chargeonFreq, value); }
    }

    public partial class ContractHelperEntity : BaseEntity
    {
    }

    public partial class CountryEntity : BaseEntity
    {
        /// <summary>
        /// CountryName, DisplayName, CountryCode and TelCode are strings. Because TelCode is text,
        /// it keeps a leading + or zeros, as in "+44" or "0044".
        /// </summary>
        private string _countryName;
        public string CountryName { get => _countryName; set => Set(ref _countryName, value); }
        private string _displayName;
        public string DisplayName { get => _displayName; set => Set(ref _displayName, value); }
        private string _countryCode;
        public string CountryCode { get => _countryCode; set => Set(ref _countryCode, value); }
        private string _telCode;
        public string TelCode { get => _telCode; set => Set(ref _telCode, value); }
    }

    public partial class CreditNoteReasonCodesEntity : BaseEntity
    {
        /// <summary>
        /// Has the same shape as AuthorizationReasonEntity (a string code, a description, an
        /// Inactive flag and a long ID) but is a separate type, so one cannot be passed where the
        /// other is expected.
        /// </summary>
        private string _cNReasonCode;
        public string CNReasonCode { get => _cNReasonCode; set => Set(ref _cNReasonCode, value); }
        private string _cNReasonDesc;
        public string CNReasonDesc { get => _cNReasonDesc; set => Set(ref _cNReasonDesc, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class CurrencyEntity : BaseEntity
    {
        /// <summary>
        /// CurrencyCode, CurrencySymbol and CurrencyName are strings. IsHomeCurrency is a bool, and
        /// nothing here limits it to one currency.
        /// </summary>
        private string _currencyCode;
        public string CurrencyCode { get => _currencyCode; set => Set(ref _currencyCode, value); }
        private string _currencySymbol;
        public string CurrencySymbol { get => _currencySymbol; set => Set(ref _currencySymbol, value); }
        private string _currencyName;
        public string CurrencyName { get => _currencyName; set => Set(ref _currencyName, value); }
        private bool _isHomeCurrency;
        public bool IsHomeCurrency { get => _isHomeCurrency; set => Set(ref _isHomeCurrency, value); }
        /// <summary>
        /// ThousandSymbol, DecimalSymbol, DecimalPlaces and IsTrailing are stored settings, and
        /// this class formats nothing with them.
        /// </summary>
        private string _thousandSymbol;
        public string ThousandSymbol { get => _thousandSymbol; set => Set(ref _thousandSymbol, value); }
        private string _decimalSymbol;
        public string DecimalSymbol { get => _decimalSymbol; set => Set(ref _decimalSymbol, value); }
        /// <summary>
        /// DecimalPlaces is a byte, so it ranges from 0 to 255. Math.Round(12.345m, 2) with the
        /// default midpoint rule gives 12.34, because a midpoint value goes to the even digit.
        /// </summary>
        private byte _decimalPlaces;
        public byte DecimalPlaces { get => _decimalPlaces; set => Set(ref _decimalPlaces, value); }
        private bool _isTrailing;
        public bool IsTrailing { get => _isTrailing; set => Set(ref _isTrailing, value); }
        /// <summary>
        /// IsUpdateMon to IsUpdateSun are seven independent day flags, all false on a new instance.
        /// </summary>
        private bool _isUpdateMon;
        public bool IsUpdateMon { get => _isUpdateMon; set => Set(ref _isUpdateMon, value); }
        private bool _isUpdateTue;
        public bool IsUpdateTue { get => _isUpdateTue; set => Set(ref _isUpdateTue, value); }
        private bool _isUpdateWed;
        public bool IsUpdateWed { get => _isUpdateWed; set => Set(ref _isUpdateWed, value); }
        private bool _isUpdateThu;
        public bool IsUpdateThu { get => _isUpdateThu; set => Set(ref _isUpdateThu, value); }
        private bool _isUpdateFri;
        public bool IsUpdateFri { get => _isUpdateFri; set => Set(ref _isUpdateFri, value); }
        private bool _isUpdateSat;
        public bool IsUpdateSat { get => _isUpdateSat; set => Set(ref _isUpdateSat, value); }
        private bool _isUpdateSun;
        public bool IsUpdateSun { get => _isUpdateSun; set => Set(ref _isUpdateSun, value); }
        /// <summary>
        /// UpdateTime and Interval are TimeSpans that read TimeSpan.Zero until set.
        /// </summary>
        private TimeSpan _updateTime;
        public TimeSpan UpdateTime { get => _updateTime; set => Set(ref _updateTime, value); }
        private string _centsName;
        public string CentsName { get => _centsName; set => Set(ref _centsName, value); }
        /// <summary>
        /// IsErrorRetry and Attempts are separate. Attempts keeps its value when the flag is false
        /// and has no bound.
        /// </summary>
        private bool _isErrorRetry;
        public bool IsErrorRetry { get => _isErrorRetry; set => Set(ref _isErrorRetry, value); }
        private int _attempts;
        public int Attempts { get => _attempts; set => Set(ref _attempts, value); }
        private TimeSpan _interval;
        public TimeSpan Interval { get => _interval; set => Set(ref _interval, value); }
        /// <summary>
        /// ExRate and ExTime are stored values, and nothing here refreshes them.
        /// </summary>
        private decimal _exRate;
        public decimal ExRate { get => _exRate; set => Set(ref _exRate, value); }
        private DateTime _exTime;
        public DateTime ExTime { get => _exTime; set => Set(ref _exTime, value); }
    }

    public partial class CurrencyExcEntity : BaseEntity
    {
        /// <summary>
        /// Rate, MinRate and MaxRate are independent decimals, and nothing here keeps Rate between
        /// the bounds, so a Rate of 1.5 with a MaxRate of 1.2 is accepted.
        /// </summary>
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private DateTime _exchangeDate;
        public DateTime ExchangeDate { get => _exchangeDate; set => Set(ref _exchangeDate, value); }
        private decimal _rate;
        public decimal Rate { get => _rate; set => Set(ref _rate, value); }
        private decimal _minRate;
        public decimal MinRate { get => _minRate; set => Set(ref _minRate, value); }
        private decimal _maxRate;
        public decimal MaxRate { get => _maxRate; set => Set(ref _maxRate, value); }
    }

    public partial class CustRptEntity : BaseEntity
    {
        /// <summary>
        /// Name, Desc and Path are strings, and Module is a byte ranging from 0 to 255. OldName is
        /// a separate field that is not filled when Name changes.
        /// </summary>
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private byte _module;
        public byte Module { get => _module; set => Set(ref _module, value); }
        private string _path;
        public string Path { get => _path; set => Set(ref _path, value); }
        private string _oldName;
        public string OldName { get => _oldName; set => Set(ref _oldName, value); }
    }

    public partial class CustTransDTEntity : BaseEntity
    {
        /// <summary>
        /// AmountF and Amount are stored separately, and IsForeign does not convert between them
        /// here.
        /// </summary>
        private decimal _amountF;
        public decimal AmountF { get => _amountF; set => Set(ref _amountF, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _amtOwingAtTimeF;
        public decimal AmtOwingAtTimeF { get => _amtOwingAtTimeF; set => Set(ref _amtOwingAtTimeF, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        /// <summary>
        /// CustTrID is a long, TransType an int code, and Reversed a bool that starts false.
        /// </summary>
        private long _custTrID;
        public long CustTrID { get => _custTrID; set => Set(ref _custTrID, value); }
        private decimal _amtOwingAtTime;
        public decimal AmtOwingAtTime { get => _amtOwingAtTime; set => Set(ref _amtOwingAtTime, value); }
        private int _transType;
        public int TransType { get => _transType; set => Set(ref _transType, value); }
        private bool _reversed;
        public bool Reversed { get => _reversed; set => Set(ref _reversed, value); }
    }

    public partial class CustTransEntity : BaseEntity
    {
        /// <summary>
        /// SalesOrder and SoNumber are two separate strings, and nothing here keeps them equal.
        /// </summary>
        private string _salesOrder;
        public string SalesOrder { get => _salesOrder; set => Set(ref _salesOrder, value); }
        /// <summary>
        /// DueDate and DiscExpires are non-nullable while JournalDate and SystemDate are nullable,
        /// so only the latter two can be null.
        /// </summary>
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private decimal _invAmount;
        public decimal InvAmount { get => _invAmount; set => Set(ref _invAmount, value); }
        private decimal _invAmountF;
        public decimal InvAmountF { get => _invAmountF; set => Set(ref _invAmountF, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private string _invDepNumber;
        public string InvDepNumber { get => _invDepNumber; set => Set(ref _invDepNumber, value); }
        /// <summary>
        /// TransType and TransTypeDT are separate int codes, and setting one leaves the other
        /// unchanged.
        /// </summary>
        private int _transType;
        public int TransType { get => _transType; set => Set(ref _transType, value); }
        private int _transTypeDT;
        public int TransTypeDT { get => _transTypeDT; set => Set(ref _transTypeDT, value); }
        private string _transaction;
        public string Transaction { get => _transaction; set => Set(ref _transaction, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        /// <summary>
        /// Total, Current and Period2Value to Period5Value are independent decimals, and Total is
        /// not their sum here: Current of 50 and Period2Value of 30 make Total 80 only if a caller
        /// assigns it.
        /// </summary>
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _current;
        public decimal Current { get => _current; set => Set(ref _current, value); }
        private decimal _period2Value;
        public decimal Period2Value { get => _period2Value; set => Set(ref _period2Value, value); }
        private decimal _period3Value;
        public decimal Period3Value { get => _period3Value; set => Set(ref _period3Value, value); }
        private decimal _period4Value;
        public decimal Period4Value { get => _period4Value; set => Set(ref _period4Value, value); }
        private decimal _period5Value;
        public decimal Period5Value { get => _period5Value; set => Set(ref _period5Value, value); }
        /// <summary>
        /// CustPayID and CustTrID are longs that default to 0. CustomerTransactionDTEntity holds
        /// CustPayID as a long?, so values taken from there need null handling.
        /// </summary>
        private long _custPayID;
        public long CustPayID { get => _custPayID; set => Set(ref _custPayID, value); }
        private long _custTrID;
        public long CustTrID { get => _custTrID; set => Set(ref _custTrID, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime _discExpires;
        public DateTime DiscExpires { get => _discExpires; set => Set(ref _discExpires, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _soNumber;
        public string SoNumber { get => _soNumber; set => Set(ref _soNumber, value); }
        /// <summary>
        /// DocReRated is a bool and ReRateCumltveValue a decimal, and the value is kept even when
        /// the flag is false.
        /// </summary>
        private bool _docReRated;
        public bool DocReRated { get => _docReRated; set => Set(ref _docReRated, value); }
        private decimal _reRateCumltveValue;
        public decimal ReRateCumltveValue { get => _reRateCumltveValue; set => Set(ref _reRateCumltveValue, value); }
        private bool _settled;
        public bool Settled { get => _settled; set => Set(ref _settled, value); }
        /// <summary>
        /// DiscAvail and DiscAvailF are separate decimals, not derived from each other through
        /// Exchange.
        /// </summary>
        private decimal _discAvail;
        public decimal DiscAvail { get => _discAvail; set => Set(ref _discAvail, value); }
        private decimal _discAvailF;
        public decimal DiscAvailF { get => _discAvailF; set => Set(ref _discAvailF, value); }
    }

    public partial class CustomSalesPersonFEntity : BaseEntity
    {
        /// <summary>
        /// Holds a stored file with FileName, VendName, the ImageFile bytes and a nullable Modified
        /// date. Size is a long that is not computed from ImageFile.Length.
        /// </summary>
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        private byte[] _imageFile;
        public byte[] ImageFile { get => _imageFile; set => Set(ref _imageFile, value); }
        private DateTime? _modified;
        public DateTime? Modified { get => _modified; set => Set(ref _modified, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        private long _size;
        public long Size { get => _size; set => Set(ref _size, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// Enc is a bool stored with the file, and this class does not act on it.
        /// </summary>
        private bool _enc;
        public bool Enc { get => _enc; set => Set(ref _enc, value); }
    }

    public partial class CustomSetDARemoveDocumentEntity : BaseEntity
    {
        /// <summary>
        /// SerialUserDataEntity is a List&lt;CustomDASerialNumberEntity&gt; and GridData an
        /// ObservableCollection&lt;OrderDocDADTEntity&gt;. Both start null, and changes to their
        /// contents do not go through the setters.
        /// </summary>
        private List<CustomDASerialNumberEntity> _serialUserDataEntity;
        public List<CustomDASerialNumberEntity> SerialUserDataEntity { get => _serialUserDataEntity; set => Set(ref _serialUserDataEntity, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private string _sOReasonCode;
        public string SOReasonCode { get => _sOReasonCode; set => Set(ref _sOReasonCode, value); }
        /// <summary>
        /// DocDate is non-nullable, so an unset document date reads DateTime.MinValue.
        /// </summary>
        private DateTime _docDate;
        public DateTime DocDate { get => _docDate; set => Set(ref _docDate, value); }
        private ObservableCollection<OrderDocDADTEntity> _gridData;
        public ObservableCollection<OrderDocDADTEntity> GridData { get => _gridData; set => Set(ref _gridData, value); }
        private string _custNumber;
        public string CustNumber { get => _custNumber; set => Set(ref _custNumber, value); }
        /// <summary>
        /// DocumentDepartment is an int, while CustomerEntity.Department is an int?, so copying
        /// from a customer needs a rule for null.
        /// </summary>
        private int _documentDepartment;
        public int DocumentDepartment { get => _documentDepartment; set => Set(ref _documentDepartment, value); }
        /// <summary>
        /// ExchangeRate and SubTotal are stored decimals, and IsForeign and CustCurrencyCode do not
        /// change them here.
        /// </summary>
        private decimal _exchangeRate;
        public decimal ExchangeRate { get => _exchangeRate; set => Set(ref _exchangeRate, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private string _custCurrencyCode;
        public string CustCurrencyCode { get => _custCurrencyCode; set => Set(ref _custCurrencyCode, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        /// <summary>
        /// ListInvBinExtRowId is a List&lt;InvExtBinEntity&gt; that is null until assigned.
        /// </summary>
        private List<InvExtBinEntity> _listInvBinExtRowId;
        public List<InvExtBinEntity> ListInvBinExtRowId { get => _listInvBinExtRowId; set => Set(ref _listInvBinExtRowId, value); }
    }

    public partial class CustomerAddLinkedEntity : BaseEntity
    {
        /// <summary>
        /// Holds CustName and CustDesc with an IsRowChecked flag. The flag starts false, and
        /// nothing in this class records it anywhere else.
        /// </summary>
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
        private bool _isRowChecked;
        public bool IsRowChecked { get => _isRowChecked; set => Set(ref _isRowChecked, value); }
    }

    public partial class CustomerAdvSearchPickerCustomEntity : BaseEntity
    {
        /// <summary>
        /// Field1 to Field12 are strings, Field13 and Field14 are DateTime?, and Field15 to Field18
        /// are bool. The first fourteen match ContractBillEntity but not CustomerEntity, where
        /// Field13 and Field14 are bool.
        /// </summary>
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        private string _field7;
        public string Field7 { get => _field7; set => Set(ref _field7, value); }
        private string _field8;
        public string Field8 { get => _field8; set => Set(ref _field8, value); }
        private string _field9;
        public string Field9 { get => _field9; set => Set(ref _field9, value); }
        private string _field10;
        public string Field10 { get => _field10; set => Set(ref _field10, value); }
        private string _field11;
        public string Field11 { get => _field11; set => Set(ref _field11, value); }
        private string _field12;
        public string Field12 { get => _field12; set => Set(ref _field12, value); }
        /// <summary>
        /// Field13 and Field14 are nullable, so a row can leave those dates empty, and comparisons
        /// against them must handle null.
        /// </summary>
        private DateTime? _field13;
        public DateTime? Field13 { get => _field13; set => Set(ref _field13, value); }
        private DateTime? _field14;
        public DateTime? Field14 { get => _field14; set => Set(ref _field14, value); }
        private bool _field15;
        public bool Field15 { get => _field15; set => Set(ref _field15, value); }
        private bool _field16;
        public bool Field16 { get => _field16; set => Set(ref _field16, value); }
        private bool _field17;
        public bool Field17 { get => _field17; set => Set(ref _field17, value); }
        private bool _field18;
        public bool Field18 { get => _field18; set => Set(ref _field18, value); }
    }

    public partial class CustomerCatSecEntity : BaseEntity
    {
        /// <summary>
        /// strUserName and strCustCategory start with a lower-case str prefix, so a binding or
        /// mapper must use those exact names.
        /// </summary>
        private string _strUserName;
        public string strUserName { get => _strUserName; set => Set(ref _strUserName, value); }
        private string _strCustCategory;
        public string strCustCategory { get => _strCustCategory; set => Set(ref _strCustCategory, value); }
    }

    public partial class CustomerCategoriesEntity : BaseEntity
    {
        /// <summary>
        /// CustCategory is the key string. OldName is kept apart from it and is not set when
        /// CustCategory changes.
        /// </summary>
        private string _custCategory;
        public string CustCategory { get => _custCategory; set => Set(ref _custCategory, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        /// <summary>
        /// IsHP is a bool beside ISDefFinChrge, ISDefIns and ISDefDep, and those values are stored
        /// whether it is true or not.
        /// </summary>
        private bool _isHP;
        public bool IsHP { get => _isHP; set => Set(ref _isHP, value); }
        /// <summary>
        /// ISDefFinChrge, ISDefIns, ISDefDep and ArrPenalty are decimal?, so an unset value is
        /// null, not 0. A caller using them in sums picks a fallback, such as ISDefDep ?? 0m.
        /// </summary>
        private decimal? _iSDefFinChrge;
        public decimal? ISDefFinChrge { get => _iSDefFinChrge; set => Set(ref _iSDefFinChrge, value); }
        private decimal? _iSDefIns;
        public decimal? ISDefIns { get => _iSDefIns; set => Set(ref _iSDefIns, value); }
        private decimal? _iSDefDep;
        public decimal? ISDefDep { get => _iSDefDep; set => Set(ref _iSDefDep, value); }
        private string _installSaleFC;
        public string InstallSaleFC { get => _installSaleFC; set => Set(ref _installSaleFC, value); }
        private string _installSaleTaxCode;
        public string InstallSaleTaxCode { get => _installSaleTaxCode; set => Set(ref _installSaleTaxCode, value); }
        private decimal? _arrPenalty;
        public decimal? ArrPenalty { get => _arrPenalty; set => Set(ref _arrPenalty, value); }
        private string _oldName;
        public string OldName { get => _oldName; set => Set(ref _oldName, value); }
    }

    public partial class CustomerCenterEntity : BaseEntity
    {
        /// <summary>
        /// Holds the same five level strings and Guid CenterID as CentersPartialEntity, without
        /// Amount and LineNumber; CenterID reads Guid.Empty when unset.
        /// </summary>
        private string _level2;
        public string Level2 { get => _level2; set => Set(ref _level2, value); }
        private string _level3;
        public string Level3 { get => _level3; set => Set(ref _level3, value); }
        private string _level4;
        public string Level4 { get => _level4; set => Set(ref _level4, value); }
        private string _level5;
        public string Level5 { get => _level5; set => Set(ref _level5, value); }
        private string _level1;
        public string Level1 { get => _level1; set => Set(ref _level1, value); }
        private Guid _centerID;
        public Guid CenterID { get => _centerID; set => Set(ref _centerID, value); }
    }

    public partial class CustomerContactsEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long. JobTitle is also a long here, unlike the string JobTitle of ContactEntity,
        /// so a title held as text has to be resolved to a number before it fits.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        /// <summary>
        /// CustomerName ties the contact to a customer by a name string, and nothing here checks
        /// that the customer exists.
        /// </summary>
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private long _jobTitle;
        public long JobTitle { get => _jobTitle; set => Set(ref _jobTitle, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
        private string _telephone;
        public string Telephone { get => _telephone; set => Set(ref _telephone, value); }
        private string _fax;
        public string Fax { get => _fax; set => Set(ref _fax, value); }
        private string _cellPhone;
        public string CellPhone { get => _cellPhone; set => Set(ref _cellPhone, value); }
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _facebook;
        public string Facebook { get => _facebook; set => Set(ref _facebook, value); }
        private string _linkedIn;
        public string LinkedIn { get => _linkedIn; set => Set(ref _linkedIn, value); }
        private string _skype;
        public string Skype { get => _skype; set => Set(ref _skype, value); }
        /// <summary>
        /// IsEdit is a bool stored on the object, false on a new instance.
        /// </summary>
        private bool _isEdit;
        public bool IsEdit { get => _isEdit; set => Set(ref _isEdit, value); }
        /// <summary>
        /// Picture is a byte array, and changing its bytes in place does not go through the setter.
        /// </summary>
        private byte[] _picture;
        public byte[] Picture { get => _picture; set => Set(ref _picture, value); }
    }

    public partial class CustomerDetailEntity : BaseEntity
    {
        /// <summary>
        /// Gathers one customer's details with several related lists. No list property has an
        /// initializer here, so each is null until assigned, and adding to a List&lt;T&gt; raises
        /// no notification.
        /// </summary>
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private int _partialBackorders;
        public int PartialBackorders { get => _partialBackorders; set => Set(ref _partialBackorders, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        /// <summary>
        /// CustomerTransactionsList and CustomerTransactionsDTList hold CustomerTransactionEntity
        /// and CustomerTransactionDTEntity items, and nothing here links a row in one list to a row
        /// in the other.
        /// </summary>
        private List<CustomerTransactionEntity> _customerTransactionsList;
        public List<CustomerTransactionEntity> CustomerTransactionsList { get => _customerTransactionsList; set => Set(ref _customerTransactionsList, value); }
        private List<CustomerTransactionDTEntity> _customerTransactionsDTList;
        public List<CustomerTransactionDTEntity> CustomerTransactionsDTList { get => _customerTransactionsDTList; set => Set(ref _customerTransactionsDTList, value); }
        private decimal _tradeDiscPerc;
        public decimal TradeDiscPerc { get => _tradeDiscPerc; set => Set(ref _tradeDiscPerc, value); }
        private string _matrixType;
        public string MatrixType { get => _matrixType; set => Set(ref _matrixType, value); }
        /// <summary>
        /// CustomerExList and CustomerExWTList share the type CustomerExCustomEntity but live in
        /// separate fields, and neither is filled from the other.
        /// </summary>
        private List<CustomerExCustomEntity> _customerExList;
        public List<CustomerExCustomEntity> CustomerExList { get => _customerExList; set => Set(ref _customerExList, value); }
        private List<CustomerExCustomEntity> _customerExWTList;
        public List<CustomerExCustomEntity> CustomerExWTList { get => _customerExWTList; set => Set(ref _customerExWTList, value); }
        private List<CustomerLocEntity> _customerLocList;
        public List<CustomerLocEntity> CustomerLocList { get => _customerLocList; set => Set(ref _customerLocList, value); }
        private List<CustomersTEntity> _customersTList;
        public List<CustomersTEntity> CustomersTList { get => _customersTList; set => Set(ref _customersTList, value); }
        private List<CustomSalesPersonFEntity> _filesList;
        public List<CustomSalesPersonFEntity> FilesList { get => _filesList; set => Set(ref _filesList, value); }
        /// <summary>
        /// InvoiceDocList and InvoiceDocListCopy are separate fields of the same type, and this
        /// class does not keep them in step.
        /// </summary>
        private List<InvoiceDocEntity> _invoiceDocList;
        public List<InvoiceDocEntity> InvoiceDocList { get => _invoiceDocList; set => Set(ref _invoiceDocList, value); }
        private List<InvCustomerEntity> _customerItemsData;
        public List<InvCustomerEntity> CustomerItemsData { get => _customerItemsData; set => Set(ref _customerItemsData, value); }
        private List<InvoiceDocEntity> _invoiceDocListCopy;
        public List<InvoiceDocEntity> InvoiceDocListCopy { get => _invoiceDocListCopy; set => Set(ref _invoiceDocListCopy, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// Department is an int? here, so a customer with no department holds null.
        /// </summary>
        private int? _department;
        public int? Department { get => _department; set => Set(ref _department, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _parentCust;
        public string ParentCust { get => _parentCust; set => Set(ref _parentCust, value); }
        private bool _isExcludeFromCommission;
        public bool IsExcludeFromCommission { get => _isExcludeFromCommission; set => Set(ref _isExcludeFromCommission, value); }
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _phone;
        public string Phone { get => _phone; set => Set(ref _phone, value); }
        private string _cellPhone;
        public string CellPhone { get => _cellPhone; set => Set(ref _cellPhone, value); }
        private string _fax;
        public string Fax { get => _fax; set => Set(ref _fax, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
        private string _vAT;
        public string VAT { get => _vAT; set => Set(ref _vAT, value); }
        private string _cK;
        public string CK { get => _cK; set => Set(ref _cK, value); }
        /// <summary>
        /// DelMethod is an int and DelMethodCode a string. The two are independent, so both must be
        /// set when the delivery method changes.
        /// </summary>
        private int _delMethod;
        public int DelMethod { get => _delMethod; set => Set(ref _delMethod, value); }
        private bool _isCreditCtrl;
        public bool IsCreditCtrl { get => _isCreditCtrl; set => Set(ref _isCreditCtrl, value); }
        /// <summary>
        /// IsCreditCtrl, CreditLimit, IsCreditHold, CreditLimitOverride and CreditLimitExpiryDate
        /// are stored separately. Nothing here applies the override or ends it at the expiry date.
        /// </summary>
        private decimal _creditLimit;
        public decimal CreditLimit { get => _creditLimit; set => Set(ref _creditLimit, value); }
        private bool _isCreditHold;
        public bool IsCreditHold { get => _isCreditHold; set => Set(ref _isCreditHold, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _contact;
        public string Contact { get => _contact; set => Set(ref _contact, value); }
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        /// <summary>
        /// Since is non-nullable, so an unset date reads DateTime.MinValue.
        /// </summary>
        private DateTime _since;
        public DateTime Since { get => _since; set => Set(ref _since, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _pricelist;
        public string Pricelist { get => _pricelist; set => Set(ref _pricelist, value); }
        private decimal _intRate;
        public decimal IntRate { get => _intRate; set => Set(ref _intRate, value); }
        private string _country;
        public string Country { get => _country; set => Set(ref _country, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private string _field7;
        public string Field7 { get => _field7; set => Set(ref _field7, value); }
        private string _field8;
        public string Field8 { get => _field8; set => Set(ref _field8, value); }
        private string _field9;
        public string Field9 { get => _field9; set => Set(ref _field9, value); }
        private string _field10;
        public string Field10 { get => _field10; set => Set(ref _field10, value); }
        private string _field11;
        public string Field11 { get => _field11; set => Set(ref _field11, value); }
        private string _field12;
        public string Field12 { get => _field12; set => Set(ref _field12, value); }
        /// <summary>
        /// Field13 to Field18 are all bool here, unlike ContractBillEntity and
        /// CustomerAdvSearchPickerCustomEntity, where Field13 and Field14 are DateTime?.
        /// </summary>
        private bool _field13;
        public bool Field13 { get => _field13; set => Set(ref _field13, value); }
        private bool _field14;
        public bool Field14 { get => _field14; set => Set(ref _field14, value); }
        private bool _field15;
        public bool Field15 { get => _field15; set => Set(ref _field15, value); }
        private bool _field16;
        public bool Field16 { get => _field16; set => Set(ref _field16, value); }
        private bool _field17;
        public bool Field17 { get => _field17; set => Set(ref _field17, value); }
        private bool _field18;
        public bool Field18 { get => _field18; set => Set(ref _field18, value); }
        private string _facebook;
        public string Facebook { get => _facebook; set => Set(ref _facebook, value); }
        private string _linkedIn;
        public string LinkedIn { get => _linkedIn; set => Set(ref _linkedIn, value); }
        private string _emailInv;
        public string EmailInv { get => _emailInv; set => Set(ref _emailInv, value); }
        private string _emailStat;
        public string EmailStat { get => _emailStat; set => Set(ref _emailStat, value); }
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private string _countryCode;
        public string CountryCode { get => _countryCode; set => Set(ref _countryCode, value); }
        private string _tenderType;
        public string TenderType { get => _tenderType; set => Set(ref _tenderType, value); }
        private decimal _creditLimitOverride;
        public decimal CreditLimitOverride { get => _creditLimitOverride; set => Set(ref _creditLimitOverride, value); }
        private DateTime? _creditLimitExpiryDate;
        public DateTime? CreditLimitExpiryDate { get => _creditLimitExpiryDate; set => Set(ref _creditLimitExpiryDate, value); }
        /// <summary>
        /// IsWithholdTax and WithholdTaxCode are separate, so the code is kept when the flag is
        /// false.
        /// </summary>
        private bool _isWithholdTax;
        public bool IsWithholdTax { get => _isWithholdTax; set => Set(ref _isWithholdTax, value); }
        private string _withholdTaxCode;
        public string WithholdTaxCode { get => _withholdTaxCode; set => Set(ref _withholdTaxCode, value); }
        private string _iNVFormDocName;
        public string INVFormDocName { get => _iNVFormDocName; set => Set(ref _iNVFormDocName, value); }
        private string _oRDFormDocName;
        public string ORDFormDocName { get => _oRDFormDocName; set => Set(ref _oRDFormDocName, value); }
        /// <summary>
        /// IsMatrixType is a bool and MatrixType a string, and neither is set from the other.
        /// </summary>
        private bool _isMatrixType;
        public bool IsMatrixType { get => _isMatrixType; set => Set(ref _isMatrixType, value); }
        private string _valueBased;
        public string ValueBased { get => _valueBased; set => Set(ref _valueBased, value); }
        /// <summary>
        /// IsInvWorkflowNew, IsInvWorkflowDA and IsInvWorkflowSO are independent, and nothing here
        /// limits how many are true.
        /// </summary>
        private bool _isInvWorkflowNew;
        public bool IsInvWorkflowNew { get => _isInvWorkflowNew; set => Set(ref _isInvWorkflowNew, value); }
        private bool _isInvWorkflowDA;
        public bool IsInvWorkflowDA { get => _isInvWorkflowDA; set => Set(ref _isInvWorkflowDA, value); }
        private bool _isInvWorkflowSO;
        public bool IsInvWorkflowSO { get => _isInvWorkflowSO; set => Set(ref _isInvWorkflowSO, value); }
        private string _website;
        public string Website { get => _website; set => Set(ref _website, value); }
        private string _rSTTerminalSync;
        public string RSTTerminalSync { get => _rSTTerminalSync; set => Set(ref _rSTTerminalSync, value); }
        private string _contact2;
        public string Contact2 { get => _contact2; set => Set(ref _contact2, value); }
        private string _suburb;
        public string Suburb { get => _suburb; set => Set(ref _suburb, value); }
        private string _emailOso;
        public string EmailOso { get => _emailOso; set => Set(ref _emailOso, value); }
        private int _nAPrintMethod;
        public int NAPrintMethod { get => _nAPrintMethod; set => Set(ref _nAPrintMethod, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private string _customerChildrens;
        public string CustomerChildrens { get => _customerChildrens; set => Set(ref _customerChildrens, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        /// <summary>
        /// CenterID is a Guid? and ProfitCenters a separate string, and neither is derived from the
        /// other.
        /// </summary>
        private Guid? _centerID;
        public Guid? CenterID { get => _centerID; set => Set(ref _centerID, value); }
        private string _profitCenters;
        public string ProfitCenters { get => _profitCenters; set => Set(ref _profitCenters, value); }
        /// <summary>
        /// PL_HistoryOn and CurrentYrStarts are stored values. CurrentYrStarts is non-nullable and
        /// reads DateTime.MinValue if not set.
        /// </summary>
        private bool _pL_HistoryOn;
        public bool PL_HistoryOn { get => _pL_HistoryOn; set => Set(ref _pL_HistoryOn, value); }
        private DateTime _currentYrStarts;
        public DateTime CurrentYrStarts { get => _currentYrStarts; set => Set(ref _currentYrStarts, value); }
        /// <summary>
        /// CustomerInvoiceCopy and OldCustomerInvoiceCopy are separate List&lt;CustomerInvoice&gt;
        /// fields, and nothing here moves one into the other when a new list is assigned.
        /// </summary>
        private List<CustomerInvoice> _customerInvoiceCopy;
        public List<CustomerInvoice> CustomerInvoiceCopy { get => _customerInvoiceCopy; set => Set(ref _customerInvoiceCopy, value); }
        private List<CustomerInvoice> _oldCustomerInvoiceCopy;
        public List<CustomerInvoice> OldCustomerInvoiceCopy { get => _oldCustomerInvoiceCopy; set => Set(ref _oldCustomerInvoiceCopy, value); }
        private byte[] _picture;
        public byte[] Picture { get => _picture; set => Set(ref _picture, value); }
        /// <summary>
        /// OldName, NewCustNameForCustomerContactTable and OldCustNameForCustomerContactTable are
        /// three separate strings, and none is set when CustomerName changes.
        /// </summary>
        private string _oldName;
        public string OldName { get => _oldName; set => Set(ref _oldName, value); }
        private string _newCustNameForCustomerContactTable;
        public string NewCustNameForCustomerContactTable { get => _newCustNameForCustomerContactTable; set => Set(ref _newCustNameForCustomerContactTable, value); }
        private string _oldCustNameForCustomerContactTable;
        public string OldCustNameForCustomerContactTable { get => _oldCustNameForCustomerContactTable; set => Set(ref _oldCustNameForCustomerContactTable, value); }
        /// <summary>
        /// AuthorizeTrackingList is a List&lt;AuthorizeTrackingEntity&gt; that is null until
        /// assigned.
        /// </summary>
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get => _authorizeTrackingList; set => Set(ref _authorizeTrackingList, value); }
    }

    public partial class CustomerEntity : BaseEntity
    {
        /// <summary>
        /// CustomerName and CustomerNumber are separate strings, as are CustomerNo and DocumentNo
        /// later in the class, and nothing here keeps them in step.
        /// </summary>
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _pricelist;
        public string Pricelist { get => _pricelist; set => Set(ref _pricelist, value); }
        private string _country;
        public string Country { get => _country; set => Set(ref _country, value); }
        private string _customerNumber;
        public string CustomerNumber { get => _customerNumber; set => Set(ref _customerNumber, value); }
        /// <summary>
        /// BalDue and BalDueF are stored, not computed from transactions, and Currency and
        /// CurrencySymbol do not convert between them.
        /// </summary>
        private decimal _balDue;
        public decimal BalDue { get => _balDue; set => Set(ref _balDue, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
        /// <summary>
        /// CreditLimitExpiryDate is nullable, so a limit without an expiry holds null;
        /// CreditLimitOverride is a separate decimal.
        /// </summary>
        private DateTime? _creditLimitExpiryDate;
        public DateTime? CreditLimitExpiryDate { get => _creditLimitExpiryDate; set => Set(ref _creditLimitExpiryDate, value); }
        private decimal _creditLimitOverride;
        public decimal CreditLimitOverride { get => _creditLimitOverride; set => Set(ref _creditLimitOverride, value); }
        private decimal _creditLimit;
        public decimal CreditLimit { get => _creditLimit; set => Set(ref _creditLimit, value); }
        /// <summary>
        /// Department is an int?, unlike the int DocumentDepartment of
        /// CustomSetDARemoveDocumentEntity.
        /// </summary>
        private int? _department;
        public int? Department { get => _department; set => Set(ref _department, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _balDueF;
        public decimal BalDueF { get => _balDueF; set => Set(ref _balDueF, value); }
        /// <summary>
        /// IsRowSelected and Select are two separate selection bools, and setting one leaves the
        /// other unchanged.
        /// </summary>
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
        private string _suburb;
        public string Suburb { get => _suburb; set => Set(ref _suburb, value); }
        private string _valueBased;
        public string ValueBased { get => _valueBased; set => Set(ref _valueBased, value); }
        /// <summary>
        /// OpenOrders, OpenQuotes and OpenOrdersF are stored figures, not summed here.
        /// </summary>
        private decimal _openOrders;
        public decimal OpenOrders { get => _openOrders; set => Set(ref _openOrders, value); }
        private decimal _openQuotes;
        public decimal OpenQuotes { get => _openQuotes; set => Set(ref _openQuotes, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private decimal _openOrdersF;
        public decimal OpenOrdersF { get => _openOrdersF; set => Set(ref _openOrdersF, value); }
        private string _phone;
        public string Phone { get => _phone; set => Set(ref _phone, value); }
        /// <summary>
        /// ARAccount and DepositAccount hold account numbers as strings. ARAccountBalance and
        /// DepositAccountBalance are stored decimals, each beside its own non-nullable journal
        /// date.
        /// </summary>
        private string _aRAccount;
        public string ARAccount { get => _aRAccount; set => Set(ref _aRAccount, value); }
        private string _depositAccount;
        public string DepositAccount { get => _depositAccount; set => Set(ref _depositAccount, value); }
        private bool _isCreditHold;
        public bool IsCreditHold { get => _isCreditHold; set => Set(ref _isCreditHold, value); }
        private string _iNVFormDocName;
        public string INVFormDocName { get => _iNVFormDocName; set => Set(ref _iNVFormDocName, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private bool _isMatrixType;
        public bool IsMatrixType { get => _isMatrixType; set => Set(ref _isMatrixType, value); }
        private string _vAT;
        public string VAT { get => _vAT; set => Set(ref _vAT, value); }
        private bool _isCreditCtrl;
        public bool IsCreditCtrl { get => _isCreditCtrl; set => Set(ref _isCreditCtrl, value); }
        private string _oRDFormDocName;
        public string ORDFormDocName { get => _oRDFormDocName; set => Set(ref _oRDFormDocName, value); }
        private decimal _tradeDiscPerc;
        public decimal TradeDiscPerc { get => _tradeDiscPerc; set => Set(ref _tradeDiscPerc, value); }
        private string _aRDivNo;
        public string ARDivNo { get => _aRDivNo; set => Set(ref _aRDivNo, value); }
        private string _cellPhone;
        public string CellPhone { get => _cellPhone; set => Set(ref _cellPhone, value); }
        private int _delMethod;
        public int DelMethod { get => _delMethod; set => Set(ref _delMethod, value); }
        private string _withholdTaxCode;
        public string WithholdTaxCode { get => _withholdTaxCode; set => Set(ref _withholdTaxCode, value); }
        private string _kenyaCustPin;
        public string KenyaCustPin { get => _kenyaCustPin; set => Set(ref _kenyaCustPin, value); }
        private string _matrixType;
        public string MatrixType { get => _matrixType; set => Set(ref _matrixType, value); }
        private bool _isWithholdTax;
        public bool IsWithholdTax { get => _isWithholdTax; set => Set(ref _isWithholdTax, value); }
        private int _nAPrintMethod;
        public int NAPrintMethod { get => _nAPrintMethod; set => Set(ref _nAPrintMethod, value); }
        private string _tenderType;
        public string TenderType { get => _tenderType; set => Set(ref _tenderType, value); }
        /// <summary>
        /// DocPassword and eComPassword are strings; eComPassword starts with a lower-case e, so
        /// bindings must use that spelling.
        /// </summary>
        private string _docPassword;
        public string DocPassword { get => _docPassword; set => Set(ref _docPassword, value); }
        private string _eComPassword;
        public string eComPassword { get => _eComPassword; set => Set(ref _eComPassword, value); }
        private decimal _aRAccountBalance;
        public decimal ARAccountBalance { get => _aRAccountBalance; set => Set(ref _aRAccountBalance, value); }
        private decimal _depositAccountBalance;
        public decimal DepositAccountBalance { get => _depositAccountBalance; set => Set(ref _depositAccountBalance, value); }
        private int _partialBackorders;
        public int PartialBackorders { get => _partialBackorders; set => Set(ref _partialBackorders, value); }
        /// <summary>
        /// ConditionalYTDPurch, ConditionalOpenOrders and ConditionalBalDue are strings beside the
        /// decimals YTDPurch, OpenOrders and BalDue, and nothing here builds the strings from the
        /// numbers.
        /// </summary>
        private string _conditionalYTDPurch;
        public string ConditionalYTDPurch { get => _conditionalYTDPurch; set => Set(ref _conditionalYTDPurch, value); }
        private bool _select;
        public bool Select { get => _select; set => Set(ref _select, value); }
        private string _contact;
        public string Contact { get => _contact; set => Set(ref _contact, value); }
        private decimal _yTDPurch;
        public decimal YTDPurch { get => _yTDPurch; set => Set(ref _yTDPurch, value); }
        private decimal _yTDPurchF;
        public decimal YTDPurchF { get => _yTDPurchF; set => Set(ref _yTDPurchF, value); }
        private string _webstoreEmail;
        public string WebstoreEmail { get => _webstoreEmail; set => Set(ref _webstoreEmail, value); }
        private string _fax;
        public string Fax { get => _fax; set => Set(ref _fax, value); }
        private string _emailStat;
        public string EmailStat { get => _emailStat; set => Set(ref _emailStat, value); }
        private string _emailInv;
        public string EmailInv { get => _emailInv; set => Set(ref _emailInv, value); }
        /// <summary>
        /// ExcelPricelistEndDate is non-nullable, so an unset end date reads DateTime.MinValue.
        /// </summary>
        private DateTime _excelPricelistEndDate;
        public DateTime ExcelPricelistEndDate { get => _excelPricelistEndDate; set => Set(ref _excelPricelistEndDate, value); }
        private string _emailOso;
        public string EmailOso { get => _emailOso; set => Set(ref _emailOso, value); }
        private string _contact2;
        public string Contact2 { get => _contact2; set => Set(ref _contact2, value); }
        private bool _isHP;
        public bool IsHP { get => _isHP; set => Set(ref _isHP, value); }
        private bool _home;
        public bool Home { get => _home; set => Set(ref _home, value); }
        private string _conditionalOpenOrders;
        public string ConditionalOpenOrders { get => _conditionalOpenOrders; set => Set(ref _conditionalOpenOrders, value); }
        private string _conditionalBalDue;
        public string ConditionalBalDue { get => _conditionalBalDue; set => Set(ref _conditionalBalDue, value); }
        /// <summary>
        /// IsExclCommission and IsCustExclCommission are two separate flags. CustomerDetailEntity
        /// names its flag IsExcludeFromCommission, so mapping by name finds neither.
        /// </summary>
        private bool _isExclCommission;
        public bool IsExclCommission { get => _isExclCommission; set => Set(ref _isExclCommission, value); }
        private byte[] _picture;
        public byte[] Picture { get => _picture; set => Set(ref _picture, value); }
        private bool _isCustExclCommission;
        public bool IsCustExclCommission { get => _isCustExclCommission; set => Set(ref _isCustExclCommission, value); }
        private bool _isInvWorkflowDA;
        public bool IsInvWorkflowDA { get => _isInvWorkflowDA; set => Set(ref _isInvWorkflowDA, value); }
        private string _formsSetsID;
        public string FormsSetsID { get => _formsSetsID; set => Set(ref _formsSetsID, value); }
        private string _cK;
        public string CK { get => _cK; set => Set(ref _cK, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        /// <summary>
        /// Updated is a non-nullable date, so it reads DateTime.MinValue when unset, like Since.
        /// </summary>
        private DateTime _updated;
        public DateTime Updated { get => _updated; set => Set(ref _updated, value); }
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        private DateTime _since;
        public DateTime Since { get => _since; set => Set(ref _since, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private decimal _intRate;
        public decimal IntRate { get => _intRate; set => Set(ref _intRate, value); }
        private string _field7;
        public string Field7 { get => _field7; set => Set(ref _field7, value); }
        private string _field8;
        public string Field8 { get => _field8; set => Set(ref _field8, value); }
        private string _field9;
        public string Field9 { get => _field9; set => Set(ref _field9, value); }
        private string _field10;
        public string Field10 { get => _field10; set => Set(ref _field10, value); }
        private string _field11;
        public string Field11 { get => _field11; set => Set(ref _field11, value); }
        private string _field12;
        public string Field12 { get => _field12; set => Set(ref _field12, value); }
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private string _countryCode;
        public string CountryCode { get => _countryCode; set => Set(ref _countryCode, value); }
        private string _website;
        public string Website { get => _website; set => Set(ref _website, value); }
        private string _parentCust;
        public string ParentCust { get => _parentCust; set => Set(ref _parentCust, value); }
        private DateTime _aRJournalDate;
        public DateTime ARJournalDate { get => _aRJournalDate; set => Set(ref _aRJournalDate, value); }
        private DateTime _depositJournalDate;
        public DateTime DepositJournalDate { get => _depositJournalDate; set => Set(ref _depositJournalDate, value); }
        private bool _isSynctwebstore;
        public bool IsSynctwebstore { get => _isSynctwebstore; set => Set(ref _isSynctwebstore, value); }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get => _pL_HomeCurrencyCode; set => Set(ref _pL_HomeCurrencyCode, value); }
        private string _currentUser;
        public string CurrentUser { get => _currentUser; set => Set(ref _currentUser, value); }
        private string _currencySymbol;
        public string CurrencySymbol { get => _currencySymbol; set => Set(ref _currencySymbol, value); }
        /// <summary>
        /// CustomerNo, Address1, Address2, StateOrProvince, ZipCode, PhoneNum and FaxNumber sit
        /// beside CustomerNumber, Street1, Street2, Province, Postal, Phone and Fax under different
        /// names. Nothing here copies values between the two sets, so each set is filled on its
        /// own.
        /// </summary>
        private string _customerNo;
        public string CustomerNo { get => _customerNo; set => Set(ref _customerNo, value); }
        private string _address1;
        public string Address1 { get => _address1; set => Set(ref _address1, value); }
        private string _address2;
        public string Address2 { get => _address2; set => Set(ref _address2, value); }
        private string _stateOrProvince;
        public string StateOrProvince { get => _stateOrProvince; set => Set(ref _stateOrProvince, value); }
        private string _zipCode;
        public string ZipCode { get => _zipCode; set => Set(ref _zipCode, value); }
        private string _phoneNum;
        public string PhoneNum { get => _phoneNum; set => Set(ref _phoneNum, value); }
        private string _faxNumber;
        public string FaxNumber { get => _faxNumber; set => Set(ref _faxNumber, value); }
        private bool _isInvWorkflowNew;
        public bool IsInvWorkflowNew { get => _isInvWorkflowNew; set => Set(ref _isInvWorkflowNew, value); }
        private bool _isInvWorkflowSO;
        public bool IsInvWorkflowSO { get => _isInvWorkflowSO; set => Set(ref _isInvWorkflowSO, value); }
        private string _rSTTerminalSync;
        public string RSTTerminalSync { get => _rSTTerminalSync; set => Set(ref _rSTTerminalSync, value); }
        private bool _field13;
        public bool Field13 { get => _field13; set => Set(ref _field13, value); }
        private bool _field14;
        public bool Field14 { get => _field14; set => Set(ref _field14, value); }
        private bool _field15;
        public bool Field15 { get => _field15; set => Set(ref _field15, value); }
        private bool _field16;
        public bool Field16 { get => _field16; set => Set(ref _field16, value); }
        private bool _field17;
        public bool Field17 { get => _field17; set => Set(ref _field17, value); }
        private bool _field18;
        public bool Field18 { get => _field18; set => Set(ref _field18, value); }
        /// <summary>
        /// FaceBook has a capital B here but is spelled Facebook in CustomerDetailEntity and
        /// CompanyEntity, so case-sensitive mapping by name misses it.
        /// </summary>
        private string _faceBook;
        public string FaceBook { get => _faceBook; set => Set(ref _faceBook, value); }
        private string _linkedIn;
        public string LinkedIn { get => _linkedIn; set => Set(ref _linkedIn, value); }
        private string _documentNo;
        public string DocumentNo { get => _documentNo; set => Set(ref _documentNo, value); }
        /// <summary>
        /// ID is a long that defaults to 0.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class CustomerExCustomEntity : BaseEntity
    {
        /// <summary>
        /// Pairs a CustName with a TaxName. CustomerDetailEntity keeps two lists of these, and
        /// nothing in a row shows which list it came from.
        /// </summary>
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _taxName;
        public string TaxName { get => _taxName; set => Set(ref _taxName, value); }
    }

    public partial class CustomerInvoice : BaseEntity
    {
        /// <summary>
        /// InvoiceDate is non-nullable. AmountF and Amount are stored separately, and this class
        /// has no exchange rate to link them.
        /// </summary>
        private DateTime _invoiceDate;
        public DateTime InvoiceDate { get => _invoiceDate; set => Set(ref _invoiceDate, value); }
        private decimal _amountF;
        public decimal AmountF { get => _amountF; set => Set(ref _amountF, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private string _invoiceDocNumber;
        public string InvoiceDocNumber { get => _invoiceDocNumber; set => Set(ref _invoiceDocNumber, value); }
    }

    public partial class CustomerItemEntity : BaseEntity
    {
        /// <summary>
        /// Links PartNumber and CustomerName to an ItemCode and ItemDesc, and nothing here prevents
        /// two codes for the same part and customer.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _itemCode;
        public string ItemCode { get => _itemCode; set => Set(ref _itemCode, value); }
        private string _itemDesc;
        public string ItemDesc { get => _itemDesc; set => Set(ref _itemDesc, value); }
    }

    public partial class CustomerLocEntity : BaseEntity
    {
        /// <summary>
        /// Holds a LocationName with its own address strings, SalesName, DelMethodCode and
        /// DelRouteCode. Distance is a decimal?, so an unknown distance is null rather than 0.
        /// </summary>
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _country;
        public string Country { get => _country; set => Set(ref _country, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private decimal? _distance;
        public decimal? Distance { get => _distance; set => Set(ref _distance, value); }
        private string _delRouteCode;
        public string DelRouteCode { get => _delRouteCode; set => Set(ref _delRouteCode, value); }
        /// <summary>
        /// Number and CustomerName are separate strings, and nothing here checks CustomerName
        /// against a customer record.
        /// </summary>
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        /// <summary>
        /// CountryCode is not looked up from Country; both are set independently.
        /// </summary>
        private string _countryCode;
        public string CountryCode { get => _countryCode; set => Set(ref _countryCode, value); }
    }

    public partial class CustomerMarketingEntity : BaseEntity
    {
        /// <summary>
        /// IsSelected starts false. CellNumber is a string, so leading zeros and a leading + are
        /// kept.
        /// </summary>
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _cellNumber;
        public string CellNumber { get => _cellNumber; set => Set(ref _cellNumber, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        /// <summary>
        /// YTDPurchases is a stored decimal beside Currency, and it is not converted or
        /// recalculated here.
        /// </summary>
        private decimal _yTDPurchases;
        public decimal YTDPurchases { get => _yTDPurchases; set => Set(ref _yTDPurchases, value); }
    }

    public partial class CustomerMasterEntity : BaseEntity
    {
        /// <summary>
        /// Balance and CBalance are two independent decimals for one CustomerCode, and neither is
        /// derived from the other.
        /// </summary>
        private decimal _balance;
        public decimal Balance { get => _balance; set => Set(ref _balance, value); }
        private decimal _cBalance;
        public decimal CBalance { get => _cBalance; set => Set(ref _cBalance, value); }
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
    }

    public partial class CustomerOIEntity : BaseEntity
    {
        /// <summary>
        /// Currency, Term and COD are stored settings; COD is a bool that defaults to false.
        /// </summary>
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private bool _cOD;
        public bool COD { get => _cOD; set => Set(ref _cOD, value); }
    }

    public partial class CustomerPayEntity : BaseEntity
    {
        /// <summary>
        /// CustPayID is a long. JournalDate and SystemDate are non-nullable, so they read
        /// DateTime.MinValue if unset.
        /// </summary>
        private long _custPayID;
        public long CustPayID { get => _custPayID; set => Set(ref _custPayID, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        /// <summary>
        /// Dept is an int?, so a payment without a department holds null.
        /// </summary>
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _bankAcct;
        public string BankAcct { get => _bankAcct; set => Set(ref _bankAcct, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _source;
        public string Source { get => _source; set => Set(ref _source, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        private string _payByStr;
        public string PayByStr { get => _payByStr; set => Set(ref _payByStr, value); }
        /// <summary>
        /// IsForeign, AmountF, Amount, DepositF and Deposit are stored independently. Exchange is
        /// held but not applied, so Amount is not recomputed from AmountF × Exchange.
        /// </summary>
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _amountF;
        public decimal AmountF { get => _amountF; set => Set(ref _amountF, value); }
        private decimal _depositF;
        public decimal DepositF { get => _depositF; set => Set(ref _depositF, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _deposit;
        public decimal Deposit { get => _deposit; set => Set(ref _deposit, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        /// <summary>
        /// BankCurrency, IsForeignBank, BankExchange, BankAmountF and BankAmount are separate from
        /// the customer amounts and are not reconciled with them here.
        /// </summary>
        private string _bankCurrency;
        public string BankCurrency { get => _bankCurrency; set => Set(ref _bankCurrency, value); }
        private bool _isForeignBank;
        public bool IsForeignBank { get => _isForeignBank; set => Set(ref _isForeignBank, value); }
        private decimal _bankExchange;
        public decimal BankExchange { get => _bankExchange; set => Set(ref _bankExchange, value); }
        private decimal _bankAmountF;
        public decimal BankAmountF { get => _bankAmountF; set => Set(ref _bankAmountF, value); }
        private decimal _bankAmount;
        public decimal BankAmount { get => _bankAmount; set => Set(ref _bankAmount, value); }
        /// <summary>
        /// WHTaxCode, WHPerc, WHAmt and WHAmtF are separate, and WHAmt is not computed from WHPerc:
        /// a WHPerc of 5 on an Amount of 200 does not set WHAmt to 10.
        /// </summary>
        private string _wHTaxCode;
        public string WHTaxCode { get => _wHTaxCode; set => Set(ref _wHTaxCode, value); }
        private decimal _wHPerc;
        public decimal WHPerc { get => _wHPerc; set => Set(ref _wHPerc, value); }
        private decimal _wHAmt;
        public decimal WHAmt { get => _wHAmt; set => Set(ref _wHAmt, value); }
        private decimal _wHAmtF;
        public decimal WHAmtF { get => _wHAmtF; set => Set(ref _wHAmtF, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private DateTime _systemDate;
        public DateTime SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        /// <summary>
        /// IsPrinted starts false, and this class does not set it.
        /// </summary>
        private bool _isPrinted;
        public bool IsPrinted { get => _isPrinted; set => Set(ref _isPrinted, value); }
    }

    public partial class CustomerTradingTimesEntity : BaseEntity
    {
        /// <summary>
        /// Day is a string, so nothing limits it to seven values, and IsEnabled starts false.
        /// </summary>
        private bool _isEnabled;
        public bool IsEnabled { get => _isEnabled; set => Set(ref _isEnabled, value); }
        private string _day;
        public string Day { get => _day; set => Set(ref _day, value); }
        /// <summary>
        /// Tfrom and Tto are DateTimes while FromTime and ToTime are TimeSpans. The two pairs are
        /// independent, so a time set in one pair is not reflected in the other.
        /// </summary>
        private DateTime _tfrom;
        public DateTime Tfrom { get => _tfrom; set => Set(ref _tfrom, value); }
        private DateTime _tto;
        public DateTime Tto { get => _tto; set => Set(ref _tto, value); }
        private TimeSpan _fromTime;
        public TimeSpan FromTime { get => _fromTime; set => Set(ref _fromTime, value); }
        private TimeSpan _toTime;
        public TimeSpan ToTime { get => _toTime; set => Set(ref _toTime, value); }
        /// <summary>
        /// EnqType and CustName are strings stored as given.
        /// </summary>
        private string _enqType;
        public string EnqType { get => _enqType; set => Set(ref _enqType, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
    }

    public partial class CustomerTransactionDTEntity : BaseEntity
    {
        /// <summary>
        /// Resembles CustTransDTEntity, but where that class has CustTrID and AmtOwingAtTimeF, this
        /// one has a nullable long CustPayID, so a row may carry no CustPayID at all.
        /// </summary>
        private decimal _amtOwingAtTime;
        public decimal AmtOwingAtTime { get => _amtOwingAtTime; set => Set(ref _amtOwingAtTime, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _amountF;
        public decimal AmountF { get => _amountF; set => Set(ref _amountF, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private long? _custPayID;
        public long? CustPayID { get => _custPayID; set => Set(ref _custPayID, value); }
        private int _transType;
        public int TransType { get => _transType; set => Set(ref _transType, value); }
        /// <summary>
        /// Reversed starts false, and TransType is an int code.
        /// </summary>
        private bool _reversed;
        public bool Reversed { get => _reversed; set => Set(ref _reversed, value); }
    }

    public partial class CustomerTransactionEntity : BaseEntity
    {
        /// <summary>
        /// DueDate, DiscExpires and IntDate are non-nullable while SystemDate and JournalDate are
        /// nullable.
        /// </summary>
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
        /// <summary>
        /// IsRowSelected is a bool and ImageIndex an int code; both are stored on the object and
        /// change only by assignment.
        /// </summary>
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        private int _imageIndex;
        public int ImageIndex { get => _imageIndex; set => Set(ref _imageIndex, value); }
        /// <summary>
        /// InvAmountF, InvAmount, CustomInvAmount and Amount are four separate decimals, and none
        /// is derived from another through Exchange.
        /// </summary>
        private decimal _invAmountF;
        public decimal InvAmountF { get => _invAmountF; set => Set(ref _invAmountF, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private decimal _discAvail;
        public decimal DiscAvail { get => _discAvail; set => Set(ref _discAvail, value); }
        private decimal _discAvailF;
        public decimal DiscAvailF { get => _discAvailF; set => Set(ref _discAvailF, value); }
        private DateTime _discExpires;
        public DateTime DiscExpires { get => _discExpires; set => Set(ref _discExpires, value); }
        /// <summary>
        /// Status and ReRated are strings beside the bools IsSettled and IsDocReRated, and the text
        /// is not built from the flags.
        /// </summary>
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        /// <summary>
        /// CustID and CustName are two separate strings, both stored as given.
        /// </summary>
        private string _custID;
        public string CustID { get => _custID; set => Set(ref _custID, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private string _invDepNumber;
        public string InvDepNumber { get => _invDepNumber; set => Set(ref _invDepNumber, value); }
        private string _soNumber;
        public string SoNumber { get => _soNumber; set => Set(ref _soNumber, value); }
        private int _transType;
        public int TransType { get => _transType; set => Set(ref _transType, value); }
        private decimal _invAmount;
        public decimal InvAmount { get => _invAmount; set => Set(ref _invAmount, value); }
        private bool _isDocReRated;
        public bool IsDocReRated { get => _isDocReRated; set => Set(ref _isDocReRated, value); }
        private string _reRated;
        public string ReRated { get => _reRated; set => Set(ref _reRated, value); }
        private decimal _reRateCumltveValue;
        public decimal ReRateCumltveValue { get => _reRateCumltveValue; set => Set(ref _reRateCumltveValue, value); }
        private bool _isSettled;
        public bool IsSettled { get => _isSettled; set => Set(ref _isSettled, value); }
        /// <summary>
        /// JEDocID, OrdDocID, InvDocID, InvDepNumber and SoNumber are independent document
        /// references, and any of them may be null.
        /// </summary>
        private string _jEDocID;
        public string JEDocID { get => _jEDocID; set => Set(ref _jEDocID, value); }
        private string _ordDocID;
        public string OrdDocID { get => _ordDocID; set => Set(ref _ordDocID, value); }
        private decimal _customInvAmount;
        public decimal CustomInvAmount { get => _customInvAmount; set => Set(ref _customInvAmount, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private DateTime _intDate;
        public DateTime IntDate { get => _intDate; set => Set(ref _intDate, value); }
    }

    public partial class CustomersTEntity : BaseEntity
    {
        /// <summary>
        /// Twelve period amounts for one CustName, with no total, so a figure for several periods
        /// is a sum the caller takes; a Period1 of 100 and a Period2 of 250 give 350.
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
        /// <summary>
        /// CustName and CustDesc identify the row. CustomerDetailEntity.CustomersTList holds these
        /// objects in a List, which is null until assigned.
        /// </summary>
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
    }
}
