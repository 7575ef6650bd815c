/*
 * Declares parts of five BaseEntity classes for the workshop module: a one-name item list entry,
 * an owner with contact and address fields, and three report rows for job cost variance, job
 * history and job profitability. Every property follows one pattern: a private field read directly
 * and written through the inherited Set method. The report rows repeat the owner, customer, job
 * and part columns, but no class refers to another. Nothing computes a derived figure such as a
 * variance or a profit, so those come from whoever reads the rows.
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

namespace Palladium.Entities.Workshop
{

    public partial class ItemListEntity : BaseEntity
    {
        /// <summary>
        /// ItemName is the only member declared here, and an ItemListEntity left unset reads it as
        /// null.
        /// </summary>
        private string _itemName;
        public string ItemName { get => _itemName; set => Set(ref _itemName, value); }
    }

    public partial class OwnerEntity : BaseEntity
    {
        /// <summary>
        /// OwnerName and OwnerDesc are kept as two separate strings. Each report row below carries
        /// its own copy of the same pair.
        /// </summary>
        private string _ownerName;
        public string OwnerName { get => _ownerName; set => Set(ref _ownerName, value); }
        private string _ownerDesc;
        public string OwnerDesc { get => _ownerDesc; set => Set(ref _ownerDesc, value); }
        private string _country;
        public string Country { get => _country; set => Set(ref _country, value); }
        /// <summary>
        /// Contact strings such as Email, Phone, Mobile and Fax are stored as given, with no format
        /// check in this class.
        /// </summary>
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
        private string _phone;
        public string Phone { get => _phone; set => Set(ref _phone, value); }
        /// <summary>
        /// The address is split over Street1, Street2, Suburb, City, Province and Postal, each a
        /// separate string that may be null.
        /// </summary>
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _suburb;
        public string Suburb { get => _suburb; set => Set(ref _suburb, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        /// <summary>
        /// Inactive defaults to false, so a newly constructed owner counts as active until it is
        /// set.
        /// </summary>
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private string _mobile;
        public string Mobile { get => _mobile; set => Set(ref _mobile, value); }
        private string _fax;
        public string Fax { get => _fax; set => Set(ref _fax, value); }
        /// <summary>
        /// VatRegNo is a string, so it keeps any leading zeros or letters.
        /// </summary>
        private string _vatRegNo;
        public string VatRegNo { get => _vatRegNo; set => Set(ref _vatRegNo, value); }
        /// <summary>
        /// DateUpdated is a non-nullable DateTime, so an unset value reads DateTime.MinValue rather
        /// than null.
        /// </summary>
        private DateTime _dateUpdated;
        public DateTime DateUpdated { get => _dateUpdated; set => Set(ref _dateUpdated, value); }
    }

    public partial class WSJobCostVarianceReportEntity : BaseEntity
    {
        private string _ownerName;
        public string OwnerName { get => _ownerName; set => Set(ref _ownerName, value); }
        /// <summary>
        /// EstimatedCostF and ActualCostF sit beside EstimatedCost and ActualCost. This class does
        /// no conversion between the F columns and the plain ones, so each must be filled on its
        /// own.
        /// </summary>
        private decimal _estimatedCostF;
        public decimal EstimatedCostF { get => _estimatedCostF; set => Set(ref _estimatedCostF, value); }
        private decimal _actualCostF;
        public decimal ActualCostF { get => _actualCostF; set => Set(ref _actualCostF, value); }
        private decimal _estimatedCost;
        public decimal EstimatedCost { get => _estimatedCost; set => Set(ref _estimatedCost, value); }
        /// <summary>
        /// No variance column is stored, so a consumer takes the difference itself. For example,
        /// ActualCost 150 against EstimatedCost 120 gives 30.
        /// </summary>
        private decimal _actualCost;
        public decimal ActualCost { get => _actualCost; set => Set(ref _actualCost, value); }
        /// <summary>
        /// JournalDate is non-nullable, so a row without a date shows DateTime.MinValue.
        /// </summary>
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _jobNumber;
        public string JobNumber { get => _jobNumber; set => Set(ref _jobNumber, value); }
        private string _serviceableItem;
        public string ServiceableItem { get => _serviceableItem; set => Set(ref _serviceableItem, value); }
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
        private string _customerDescription;
        public string CustomerDescription { get => _customerDescription; set => Set(ref _customerDescription, value); }
        private string _ownerDesc;
        public string OwnerDesc { get => _ownerDesc; set => Set(ref _ownerDesc, value); }
        /// <summary>
        /// EstimatedQty and ActualQty are decimals, which allows fractional quantities such as 2.5.
        /// </summary>
        private decimal _estimatedQty;
        public decimal EstimatedQty { get => _estimatedQty; set => Set(ref _estimatedQty, value); }
        private decimal _actualQty;
        public decimal ActualQty { get => _actualQty; set => Set(ref _actualQty, value); }
        private string _serviceableItemDescription;
        public string ServiceableItemDescription { get => _serviceableItemDescription; set => Set(ref _serviceableItemDescription, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDescription;
        public string PartDescription { get => _partDescription; set => Set(ref _partDescription, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        /// <summary>
        /// IsForeign is only a flag; it does not change which cost properties return values.
        /// </summary>
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
    }

    public partial class WSJobHistoryReportEntity : BaseEntity
    {
        private string _serviceableItemDescription;
        public string ServiceableItemDescription { get => _serviceableItemDescription; set => Set(ref _serviceableItemDescription, value); }
        private string _ownerName;
        public string OwnerName { get => _ownerName; set => Set(ref _ownerName, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _jobNumber;
        public string JobNumber { get => _jobNumber; set => Set(ref _jobNumber, value); }
        /// <summary>
        /// This row names the item ServiceableItemName, while the profitability row uses
        /// ServiceableItemCode. The classes share nothing but BaseEntity, so renaming a column in
        /// one leaves the others unchanged.
        /// </summary>
        private string _serviceableItemName;
        public string ServiceableItemName { get => _serviceableItemName; set => Set(ref _serviceableItemName, value); }
        private string _jobTemplateCode;
        public string JobTemplateCode { get => _jobTemplateCode; set => Set(ref _jobTemplateCode, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
        private string _ownerDesc;
        public string OwnerDesc { get => _ownerDesc; set => Set(ref _ownerDesc, value); }
        /// <summary>
        /// Total is stored on its own and is not summed from AmountExcl, Tax or AmountIncl.
        /// </summary>
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        /// <summary>
        /// AmountExcl, Tax and AmountIncl are three independent decimals. Values such as 100, 15
        /// and 115 agree only if whoever fills the row sets them that way.
        /// </summary>
        private decimal _amountExcl;
        public decimal AmountExcl { get => _amountExcl; set => Set(ref _amountExcl, value); }
        private decimal _tax;
        public decimal Tax { get => _tax; set => Set(ref _tax, value); }
        private decimal _amountIncl;
        public decimal AmountIncl { get => _amountIncl; set => Set(ref _amountIncl, value); }
    }

    public partial class WSJobProfitabilityReportEntity : BaseEntity
    {
        /// <summary>
        /// No profit column is stored; a reader takes the difference. For example, Revenue 500 and
        /// Cost 320 give 180.
        /// </summary>
        private decimal _revenue;
        public decimal Revenue { get => _revenue; set => Set(ref _revenue, value); }
        private decimal _cost;
        public decimal Cost { get => _cost; set => Set(ref _cost, value); }
        /// <summary>
        /// Qty is a decimal, and nothing in this class uses it to work out per-unit figures.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _ownerName;
        public string OwnerName { get => _ownerName; set => Set(ref _ownerName, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _jobNumber;
        public string JobNumber { get => _jobNumber; set => Set(ref _jobNumber, value); }
        private string _serviceableItemCode;
        public string ServiceableItemCode { get => _serviceableItemCode; set => Set(ref _serviceableItemCode, value); }
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
        private string _ownerDesc;
        public string OwnerDesc { get => _ownerDesc; set => Set(ref _ownerDesc, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
    }
}
