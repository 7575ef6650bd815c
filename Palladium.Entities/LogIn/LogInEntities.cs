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

namespace Palladium.Entities.LogIn
{
    public partial class KenyaUserBranchRequestEntity : BaseEntity
    {
        private int _userId;
        public int userId { get { return _userId; } set { _userId = value; OnPropertyChanged(nameof(userId)); } }
        private string _userNm;
        public string userNm { get { return _userNm; } set { _userNm = value; OnPropertyChanged(nameof(userNm)); } }
        private string _pwd;
        public string pwd { get { return _pwd; } set { _pwd = value; OnPropertyChanged(nameof(pwd)); } }
        private string _adrs;
        public string adrs { get { return _adrs; } set { _adrs = value; OnPropertyChanged(nameof(adrs)); } }
        private string _cntc;
        public string cntc { get { return _cntc; } set { _cntc = value; OnPropertyChanged(nameof(cntc)); } }
        private string _authCd;
        public string authCd { get { return _authCd; } set { _authCd = value; OnPropertyChanged(nameof(authCd)); } }
        private string _remark;
        public string remark { get { return _remark; } set { _remark = value; OnPropertyChanged(nameof(remark)); } }
        private string _useYn;
        public string useYn { get { return _useYn; } set { _useYn = value; OnPropertyChanged(nameof(useYn)); } }
        private string _regrNm;
        public string regrNm { get { return _regrNm; } set { _regrNm = value; OnPropertyChanged(nameof(regrNm)); } }
        private string _regrId;
        public string regrId { get { return _regrId; } set { _regrId = value; OnPropertyChanged(nameof(regrId)); } }
        private string _modrNm;
        public string modrNm { get { return _modrNm; } set { _modrNm = value; OnPropertyChanged(nameof(modrNm)); } }
        private string _modrId;
        public string modrId { get { return _modrId; } set { _modrId = value; OnPropertyChanged(nameof(modrId)); } }
    }

    public partial class PasswordPolicyEntity : BaseEntity
    {
        private int _maxLength;
        public int MaxLength { get { return _maxLength; } set { _maxLength = value; OnPropertyChanged(nameof(MaxLength)); } }
        private int _minLength;
        public int MinLength { get { return _minLength; } set { _minLength = value; OnPropertyChanged(nameof(MinLength)); } }
        private int _noOfUppercaseLetters;
        public int NoOfUppercaseLetters { get { return _noOfUppercaseLetters; } set { _noOfUppercaseLetters = value; OnPropertyChanged(nameof(NoOfUppercaseLetters)); } }
        private int _noOfDigits;
        public int NoOfDigits { get { return _noOfDigits; } set { _noOfDigits = value; OnPropertyChanged(nameof(NoOfDigits)); } }
        private int _noOfSpecialLetters;
        public int NoOfSpecialLetters { get { return _noOfSpecialLetters; } set { _noOfSpecialLetters = value; OnPropertyChanged(nameof(NoOfSpecialLetters)); } }
        private bool _isApplied;
        public bool IsApplied { get { return _isApplied; } set { _isApplied = value; OnPropertyChanged(nameof(IsApplied)); } }
        private int _passwordAgeInterval;
        public int PasswordAgeInterval { get { return _passwordAgeInterval; } set { _passwordAgeInterval = value; OnPropertyChanged(nameof(PasswordAgeInterval)); } }
        private int _sessionTimeOutInterval;
        public int SessionTimeOutInterval { get { return _sessionTimeOutInterval; } set { _sessionTimeOutInterval = value; OnPropertyChanged(nameof(SessionTimeOutInterval)); } }
        private bool _isSendEmailOnLogin;
        public bool IsSendEmailOnLogin { get { return _isSendEmailOnLogin; } set { _isSendEmailOnLogin = value; OnPropertyChanged(nameof(IsSendEmailOnLogin)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _policyName;
        public string PolicyName { get { return _policyName; } set { _policyName = value; OnPropertyChanged(nameof(PolicyName)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private string _modifiedBy;
        public string ModifiedBy { get { return _modifiedBy; } set { _modifiedBy = value; OnPropertyChanged(nameof(ModifiedBy)); } }
    }

    public partial class StatasticsDisplayEntity : BaseEntity
    {
        private ObservableCollection<UserStatasticsEntity> _allUserCount;
        public ObservableCollection<UserStatasticsEntity> AllUserCount { get { return _allUserCount; } set { _allUserCount = value; OnPropertyChanged(nameof(AllUserCount)); } }
        private ObservableCollection<UserStatasticsEntity> _userCount;
        public ObservableCollection<UserStatasticsEntity> UserCount { get { return _userCount; } set { _userCount = value; OnPropertyChanged(nameof(UserCount)); } }
        private string _itemText;
        public string ItemText { get { return _itemText; } set { _itemText = value; OnPropertyChanged(nameof(ItemText)); } }
        private decimal _percent;
        public decimal Percent { get { return _percent; } set { _percent = value; OnPropertyChanged(nameof(Percent)); } }
    }
}
