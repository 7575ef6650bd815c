/*
 * Holds one editable line: number, location, quantity, unit, price, discount, tax code, tax and
 * amount, plus an untyped tax object and an inserted flag. Each typed property raises
 * PropertyChanged on every set. The entity computes nothing: Amount and Tax are not derived from
 * Qty, Price or Discount here, so the code that edits a line must update them itself.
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

namespace Palladium.Entities.Commands
{
    public partial class TestObjectEntity : BaseEntity
    {
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
        // A contract billing line (ContractBillingViewModel): Price is each incl., Discount a percentage.
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        /// <summary>
        /// Qty, Price, Discount, Tax and Amount are decimals stored without sign or range checks,
        /// so negative or zero values are kept as given.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        private decimal _discount;
        public decimal Discount { get => _discount; set => Set(ref _discount, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _tax;
        public decimal Tax { get => _tax; set => Set(ref _tax, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        /// <summary>
        /// An auto-property that bypasses Set, so assigning TaxObject raises no PropertyChanged and
        /// bound views are not told of the change. Being typed as object, it accepts any value.
        /// </summary>
        public object TaxObject { get; set; }
        /// <summary>
        /// Clone copies this flag along with every other field, so a cloned line reports the same
        /// inserted state as its source.
        /// </summary>
        private bool _isInserted;
        public bool IsInserted { get => _isInserted; set => Set(ref _isInserted, value); }
    }
}
