/*
 * Three bindable records about users and login: a user/branch request with names, contact, remarks
 * and who registered or last changed it, a password policy with length and character-count
 * settings, and a statistics row pairing user counts with a text percentage. Every property writes
 * through the inherited Set, passing its backing field by reference, so whatever Set does on a
 * write happens for each assignment. None of the three types has logic of its own, and nothing in
 * the code ties them together; each is filled and read on its own.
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

namespace Palladium.Entities.LogIn
{
    public partial class KenyaUserBranchRequestEntity : BaseEntity
    {
        /// <summary>
        /// userId, regrId and modrId are all plain strings; each id sits beside a matching name
        /// field (userNm, regrNm, modrNm), and nothing here keeps an id and its name in step.
        /// </summary>
        private string _userId;
        public string userId { get => _userId; set => Set(ref _userId, value); }
        private string _userNm;
        public string userNm { get => _userNm; set => Set(ref _userNm, value); }
        private string _pwd;
        public string pwd { get => _pwd; set => Set(ref _pwd, value); }
        private string _adrs;
        public string adrs { get => _adrs; set => Set(ref _adrs, value); }
        private string _cntc;
        public string cntc { get => _cntc; set => Set(ref _cntc, value); }
        private string _authCd;
        public string authCd { get => _authCd; set => Set(ref _authCd, value); }
        private string _remark;
        public string remark { get => _remark; set => Set(ref _remark, value); }
        /// <summary>
        /// useYn is a string, not a bool, so code compares it as text, and null or empty is a
        /// further state beside whatever values are written to it.
        /// </summary>
        private string _useYn;
        public string useYn { get => _useYn; set => Set(ref _useYn, value); }
        private string _regrNm;
        public string regrNm { get => _regrNm; set => Set(ref _regrNm, value); }
        private string _regrId;
        public string regrId { get => _regrId; set => Set(ref _regrId, value); }
        private string _modrNm;
        public string modrNm { get => _modrNm; set => Set(ref _modrNm, value); }
        private string _modrId;
        public string modrId { get => _modrId; set => Set(ref _modrId, value); }
    }

    public partial class PasswordPolicyEntity : BaseEntity
    {
        /// <summary>
        /// MaxLength, MinLength and the three NoOf counts are independent ints, and no member
        /// checks them against each other: MinLength 10 with MaxLength 8 is stored exactly as
        /// given.
        /// </summary>
        private int _maxLength;
        public int MaxLength { get => _maxLength; set => Set(ref _maxLength, value); }
        private int _minLength;
        public int MinLength { get => _minLength; set => Set(ref _minLength, value); }
        private int _noOfUppercaseLetters;
        public int NoOfUppercaseLetters { get => _noOfUppercaseLetters; set => Set(ref _noOfUppercaseLetters, value); }
        private int _noOfDigits;
        public int NoOfDigits { get => _noOfDigits; set => Set(ref _noOfDigits, value); }
        private int _noOfSpecialLetters;
        public int NoOfSpecialLetters { get => _noOfSpecialLetters; set => Set(ref _noOfSpecialLetters, value); }
        /// <summary>
        /// IsApplied and IsInactive are separate flags, so a policy can hold both as true at once;
        /// the code that reads them decides which one counts.
        /// </summary>
        private bool _isApplied;
        public bool IsApplied { get => _isApplied; set => Set(ref _isApplied, value); }
        /// <summary>
        /// PasswordAgeInterval and SessionTimeOutInterval are bare ints with no unit attached here;
        /// the unit is whatever the code that fills them uses.
        /// </summary>
        private int _passwordAgeInterval;
        public int PasswordAgeInterval { get => _passwordAgeInterval; set => Set(ref _passwordAgeInterval, value); }
        private int _sessionTimeOutInterval;
        public int SessionTimeOutInterval { get => _sessionTimeOutInterval; set => Set(ref _sessionTimeOutInterval, value); }
        private bool _isSendEmailOnLogin;
        public bool IsSendEmailOnLogin { get => _isSendEmailOnLogin; set => Set(ref _isSendEmailOnLogin, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _policyName;
        public string PolicyName { get => _policyName; set => Set(ref _policyName, value); }
        /// <summary>
        /// Id is an int that reads 0 until it is assigned, so a policy that was never saved and one
        /// whose key is 0 look the same.
        /// </summary>
        private int _id;
        public int Id { get => _id; set => Set(ref _id, value); }
        private string _modifiedBy;
        public string ModifiedBy { get => _modifiedBy; set => Set(ref _modifiedBy, value); }
    }

    public partial class StatasticsDisplayEntity : BaseEntity
    {
        /// <summary>
        /// AllUserCount, UserCount and Percent are stored apart, so setting the counts does not
        /// recompute Percent; for 25 of 200 users, Percent stays null until something writes a text
        /// value to it.
        /// </summary>
        private int _allUserCount;
        public int AllUserCount { get => _allUserCount; set => Set(ref _allUserCount, value); }
        private int _userCount;
        public int UserCount { get => _userCount; set => Set(ref _userCount, value); }
        private string _itemText;
        public string ItemText { get => _itemText; set => Set(ref _itemText, value); }
        private string _percent;
        public string Percent { get => _percent; set => Set(ref _percent, value); }
    }
}
