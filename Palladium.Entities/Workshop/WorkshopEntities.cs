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
    public partial class GridColumnHeader : BaseEntity
    {
        private bool _dataContext;
        public bool DataContext { get { return _dataContext; } set { _dataContext = value; OnPropertyChanged(nameof(DataContext)); } }
    }

    public partial class ItemListEntity : BaseEntity
    {
        private string _itemName;
        public string ItemName { get { return _itemName; } set { _itemName = value; OnPropertyChanged(nameof(ItemName)); } }
    }

    public partial class OwnerEntity : BaseEntity
    {
        private string _ownerName;
        public string OwnerName { get { return _ownerName; } set { _ownerName = value; OnPropertyChanged(nameof(OwnerName)); } }
        private string _ownerDesc;
        public string OwnerDesc { get { return _ownerDesc; } set { _ownerDesc = value; OnPropertyChanged(nameof(OwnerDesc)); } }
        private string _country;
        public string Country { get { return _country; } set { _country = value; OnPropertyChanged(nameof(Country)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
        private string _phone;
        public string Phone { get { return _phone; } set { _phone = value; OnPropertyChanged(nameof(Phone)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _suburb;
        public string Suburb { get { return _suburb; } set { _suburb = value; OnPropertyChanged(nameof(Suburb)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _mobile;
        public string Mobile { get { return _mobile; } set { _mobile = value; OnPropertyChanged(nameof(Mobile)); } }
        private string _fax;
        public string Fax { get { return _fax; } set { _fax = value; OnPropertyChanged(nameof(Fax)); } }
        private string _vatRegNo;
        public string VatRegNo { get { return _vatRegNo; } set { _vatRegNo = value; OnPropertyChanged(nameof(VatRegNo)); } }
        private DateTime _dateUpdated;
        public DateTime DateUpdated { get { return _dateUpdated; } set { _dateUpdated = value; OnPropertyChanged(nameof(DateUpdated)); } }
    }

    public partial class WSJobCostVarianceReportEntity : BaseEntity
    {
        private string _ownerName;
        public string OwnerName { get { return _ownerName; } set { _ownerName = value; OnPropertyChanged(nameof(OwnerName)); } }
        private decimal _estimatedCostF;
        public decimal EstimatedCostF { get { return _estimatedCostF; } set { _estimatedCostF = value; OnPropertyChanged(nameof(EstimatedCostF)); } }
        private decimal _actualCostF;
        public decimal ActualCostF { get { return _actualCostF; } set { _actualCostF = value; OnPropertyChanged(nameof(ActualCostF)); } }
        private decimal _estimatedCost;
        public decimal EstimatedCost { get { return _estimatedCost; } set { _estimatedCost = value; OnPropertyChanged(nameof(EstimatedCost)); } }
        private decimal _actualCost;
        public decimal ActualCost { get { return _actualCost; } set { _actualCost = value; OnPropertyChanged(nameof(ActualCost)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _jobNumber;
        public string JobNumber { get { return _jobNumber; } set { _jobNumber = value; OnPropertyChanged(nameof(JobNumber)); } }
        private string _serviceableItem;
        public string ServiceableItem { get { return _serviceableItem; } set { _serviceableItem = value; OnPropertyChanged(nameof(ServiceableItem)); } }
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
        private string _customerDescription;
        public string CustomerDescription { get { return _customerDescription; } set { _customerDescription = value; OnPropertyChanged(nameof(CustomerDescription)); } }
        private string _ownerDesc;
        public string OwnerDesc { get { return _ownerDesc; } set { _ownerDesc = value; OnPropertyChanged(nameof(OwnerDesc)); } }
        private decimal _estimatedQty;
        public decimal EstimatedQty { get { return _estimatedQty; } set { _estimatedQty = value; OnPropertyChanged(nameof(EstimatedQty)); } }
        private decimal _actualQty;
        public decimal ActualQty { get { return _actualQty; } set { _actualQty = value; OnPropertyChanged(nameof(ActualQty)); } }
        private string _serviceableItemDescription;
        public string ServiceableItemDescription { get { return _serviceableItemDescription; } set { _serviceableItemDescription = value; OnPropertyChanged(nameof(ServiceableItemDescription)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partDescription;
        public string PartDescription { get { return _partDescription; } set { _partDescription = value; OnPropertyChanged(nameof(PartDescription)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
    }

    public partial class WSJobHistoryReportEntity : BaseEntity
    {
        private string _serviceableItemDescription;
        public string ServiceableItemDescription { get { return _serviceableItemDescription; } set { _serviceableItemDescription = value; OnPropertyChanged(nameof(ServiceableItemDescription)); } }
        private string _ownerName;
        public string OwnerName { get { return _ownerName; } set { _ownerName = value; OnPropertyChanged(nameof(OwnerName)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _jobNumber;
        public string JobNumber { get { return _jobNumber; } set { _jobNumber = value; OnPropertyChanged(nameof(JobNumber)); } }
        private string _serviceableItemName;
        public string ServiceableItemName { get { return _serviceableItemName; } set { _serviceableItemName = value; OnPropertyChanged(nameof(ServiceableItemName)); } }
        private string _jobTemplateCode;
        public string JobTemplateCode { get { return _jobTemplateCode; } set { _jobTemplateCode = value; OnPropertyChanged(nameof(JobTemplateCode)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
        private string _customerDesc;
        public string CustomerDesc { get { return _customerDesc; } set { _customerDesc = value; OnPropertyChanged(nameof(CustomerDesc)); } }
        private string _ownerDesc;
        public string OwnerDesc { get { return _ownerDesc; } set { _ownerDesc = value; OnPropertyChanged(nameof(OwnerDesc)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private decimal _amountExcl;
        public decimal AmountExcl { get { return _amountExcl; } set { _amountExcl = value; OnPropertyChanged(nameof(AmountExcl)); } }
        private decimal _tax;
        public decimal Tax { get { return _tax; } set { _tax = value; OnPropertyChanged(nameof(Tax)); } }
        private decimal _amountIncl;
        public decimal AmountIncl { get { return _amountIncl; } set { _amountIncl = value; OnPropertyChanged(nameof(AmountIncl)); } }
    }

    public partial class WSJobProfitabilityReportEntity : BaseEntity
    {
        private decimal _revenue;
        public decimal Revenue { get { return _revenue; } set { _revenue = value; OnPropertyChanged(nameof(Revenue)); } }
        private decimal _cost;
        public decimal Cost { get { return _cost; } set { _cost = value; OnPropertyChanged(nameof(Cost)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _ownerName;
        public string OwnerName { get { return _ownerName; } set { _ownerName = value; OnPropertyChanged(nameof(OwnerName)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _jobNumber;
        public string JobNumber { get { return _jobNumber; } set { _jobNumber = value; OnPropertyChanged(nameof(JobNumber)); } }
        private string _serviceableItemCode;
        public string ServiceableItemCode { get { return _serviceableItemCode; } set { _serviceableItemCode = value; OnPropertyChanged(nameof(ServiceableItemCode)); } }
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
        private string _customerDesc;
        public string CustomerDesc { get { return _customerDesc; } set { _customerDesc = value; OnPropertyChanged(nameof(CustomerDesc)); } }
        private string _ownerDesc;
        public string OwnerDesc { get { return _ownerDesc; } set { _ownerDesc = value; OnPropertyChanged(nameof(OwnerDesc)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }
}
