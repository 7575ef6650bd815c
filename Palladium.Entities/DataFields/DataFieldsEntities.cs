/*
 * Holds two flat row entities derived from BaseEntity, and every setter stores through Set with
 * its own backing field. SOCustomEntity keeps quantities and prices as decimal. SOZenvafenEntity
 * keeps them as double and adds store, location, date and identifier strings. Neither class
 * computes one value from another, so totals are stored exactly as assigned.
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

namespace Palladium.Entities.DataFields
{
    public partial class SOCustomEntity : BaseEntity
    {
        private string _customerNumber;
        public string CustomerNumber { get => _customerNumber; set => Set(ref _customerNumber, value); }
        private string _customerDescription;
        public string CustomerDescription { get => _customerDescription; set => Set(ref _customerDescription, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private string _remarks;
        public string Remarks { get => _remarks; set => Set(ref _remarks, value); }
        private string _itemNumber;
        public string ItemNumber { get => _itemNumber; set => Set(ref _itemNumber, value); }
        private string _itemDescription;
        public string ItemDescription { get => _itemDescription; set => Set(ref _itemDescription, value); }
        /// <summary>
        /// Quantity, CostPrice and TotalPrice are independent decimals. Setting Quantity or
        /// CostPrice does not update TotalPrice, so a caller that wants 3 × 12.50 = 37.50 must set
        /// TotalPrice itself.
        /// </summary>
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private decimal _costPrice;
        public decimal CostPrice { get => _costPrice; set => Set(ref _costPrice, value); }
        private decimal _totalPrice;
        public decimal TotalPrice { get => _totalPrice; set => Set(ref _totalPrice, value); }
    }

    public partial class SOZenvafenEntity : BaseEntity
    {
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _itemBarcode;
        public string ItemBarcode { get => _itemBarcode; set => Set(ref _itemBarcode, value); }
        /// <summary>
        /// ImportPrice, Quantity and the totals are double, so arithmetic on them carries binary
        /// rounding. For example, 0.1 + 0.2 gives 0.30000000000000004, so comparing ImportTotal
        /// with SystemTotal by == can fail where decimal values would match.
        /// </summary>
        private double _importPrice;
        public double ImportPrice { get => _importPrice; set => Set(ref _importPrice, value); }
        private double _quantity;
        public double Quantity { get => _quantity; set => Set(ref _quantity, value); }
        /// <summary>
        /// PONumber is a long, so a reference with letters or leading zeros cannot be held; parsing
        /// "00123" stores 123.
        /// </summary>
        private long _pONumber;
        public long PONumber { get => _pONumber; set => Set(ref _pONumber, value); }
        private double _systemPrice;
        public double SystemPrice { get => _systemPrice; set => Set(ref _systemPrice, value); }
        private string _itemDescription;
        public string ItemDescription { get => _itemDescription; set => Set(ref _itemDescription, value); }
        /// <summary>
        /// ImportDiscount sits beside ImportTotal with no link between them, so this class does not
        /// decide whether the total is before or after the discount.
        /// </summary>
        private double _importTotal;
        public double ImportTotal { get => _importTotal; set => Set(ref _importTotal, value); }
        private double _importDiscount;
        public double ImportDiscount { get => _importDiscount; set => Set(ref _importDiscount, value); }
        /// <summary>
        /// StoreNumber is a string, so values compare as text: "7" and "07" count as different
        /// stores here.
        /// </summary>
        private string _storeNumber;
        public string StoreNumber { get => _storeNumber; set => Set(ref _storeNumber, value); }
        private string _eDI;
        public string EDI { get => _eDI; set => Set(ref _eDI, value); }
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        /// <summary>
        /// TransactionDate and DeliveryDate are non-nullable, so an absent date reads
        /// DateTime.MinValue and must be tested against that value rather than null.
        /// </summary>
        private DateTime _transactionDate;
        public DateTime TransactionDate { get => _transactionDate; set => Set(ref _transactionDate, value); }
        private DateTime _deliveryDate;
        public DateTime DeliveryDate { get => _deliveryDate; set => Set(ref _deliveryDate, value); }
        private string _storeDescription;
        public string StoreDescription { get => _storeDescription; set => Set(ref _storeDescription, value); }
        private string _customerGLN;
        public string CustomerGLN { get => _customerGLN; set => Set(ref _customerGLN, value); }
        private double _systemTotal;
        public double SystemTotal { get => _systemTotal; set => Set(ref _systemTotal, value); }
    }
}
