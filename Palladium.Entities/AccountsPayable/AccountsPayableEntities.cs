/*
 * Holds eTIMS purchase data in two shapes. PurchasesData wraps a list of PurchasesSaleEntity
 * invoices, and each invoice carries its PurchasesSaleItemEntity lines.
 * RptETIMSPurchasesSummaryEntity repeats the invoice header fields, plus pmtType, TPIN and
 * VendName, as one row of a summary report. Only saleList and the report row's properties are set
 * through BaseEntity's Set; the invoice and line classes use plain auto-properties that assign
 * directly.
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

namespace Palladium.Entities.AccountsPayable
{
    /// <summary>The purchases eTIMS holds for the company: the sales its suppliers reported to it.</summary>
    public partial class PurchasesData : BaseEntity
    {
        private List<PurchasesSaleEntity> _saleList;
        /// <summary>
        /// Only assigning a whole list goes through Set; adding invoices to the existing list does
        /// not, and the list is null until assigned.
        /// </summary>
        public List<PurchasesSaleEntity> saleList { get => _saleList; set => Set(ref _saleList, value); }
    }

    /// <summary>One supplier invoice as eTIMS reports it (its JSON names).</summary>
    public partial class PurchasesSaleEntity : BaseEntity
    {
        public string spplrTin { get; set; }
        public string spplrNm { get; set; }
        public string spplrBhfId { get; set; }
        /// <summary>
        /// The invoice number is a long here and in the report row, so values beyond the int range
        /// fit in both.
        /// </summary>
        public long spplrInvcNo { get; set; }
        public string rcptTyCd { get; set; }
        public string pmtTyCd { get; set; }
        /// <summary>
        /// The three dates are held as strings; nothing here parses them or checks their format.
        /// </summary>
        public string cfmDt { get; set; }
        public string salesDt { get; set; }
        public string stockRlsDt { get; set; }
        public int totItemCnt { get; set; }
        /// <summary>
        /// The totals are decimal, so the reported amounts keep exact decimal digits without binary
        /// rounding.
        /// </summary>
        public decimal totTaxblAmt { get; set; }
        public decimal totTaxAmt { get; set; }
        public decimal totAmt { get; set; }
        public string remark { get; set; }
        /// <summary>
        /// itemList is not initialised, so it is null until assigned; code that walks the lines has
        /// to allow for that.
        /// </summary>
        public List<PurchasesSaleItemEntity> itemList { get; set; }
    }

    /// <summary>One line of a supplier invoice as eTIMS reports it.</summary>
    public partial class PurchasesSaleItemEntity : BaseEntity
    {
        public int itemSeq { get; set; }
        public string itemCd { get; set; }
        public string itemClsCd { get; set; }
        public string itemNm { get; set; }
        public string bcd { get; set; }
        public string pkgUnitCd { get; set; }
        /// <summary>
        /// pkg and qty are decimal, so fractional package and unit quantities are kept.
        /// </summary>
        public decimal pkg { get; set; }
        public string qtyUnitCd { get; set; }
        public decimal qty { get; set; }
        public decimal prc { get; set; }
        public decimal splyAmt { get; set; }
        public decimal dcRt { get; set; }
        public decimal dcAmt { get; set; }
        public string taxTyCd { get; set; }
        public decimal taxblAmt { get; set; }
        public decimal taxAmt { get; set; }
        public decimal totAmt { get; set; }
    }

    public partial class RptETIMSPurchasesSummaryEntity : BaseEntity
    {
        /// <summary>
        /// pmtType, TPIN and VendName exist only on this row. The invoice fields that follow carry
        /// the same names and types as PurchasesSaleEntity, except spplrTpin, and there is no item
        /// list.
        /// </summary>
        private string _pmtType;
        public string pmtType { get => _pmtType; set => Set(ref _pmtType, value); }
        private string _tPIN;
        public string TPIN { get => _tPIN; set => Set(ref _tPIN, value); }
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        /// <summary>
        /// Named spplrTpin here where the invoice uses spplrTin; code that copies between the two
        /// classes by property name has to pair these two explicitly.
        /// </summary>
        private string _spplrTpin;
        public string spplrTpin { get => _spplrTpin; set => Set(ref _spplrTpin, value); }
        private string _spplrNm;
        public string spplrNm { get => _spplrNm; set => Set(ref _spplrNm, value); }
        private long _spplrInvcNo;
        public long spplrInvcNo { get => _spplrInvcNo; set => Set(ref _spplrInvcNo, value); }
        private string _spplrBhfId;
        public string spplrBhfId { get => _spplrBhfId; set => Set(ref _spplrBhfId, value); }
        private string _rcptTyCd;
        public string rcptTyCd { get => _rcptTyCd; set => Set(ref _rcptTyCd, value); }
        private string _pmtTyCd;
        public string pmtTyCd { get => _pmtTyCd; set => Set(ref _pmtTyCd, value); }
        private string _cfmDt;
        public string cfmDt { get => _cfmDt; set => Set(ref _cfmDt, value); }
        private string _salesDt;
        public string salesDt { get => _salesDt; set => Set(ref _salesDt, value); }
        private string _stockRlsDt;
        public string stockRlsDt { get => _stockRlsDt; set => Set(ref _stockRlsDt, value); }
        private int _totItemCnt;
        public int totItemCnt { get => _totItemCnt; set => Set(ref _totItemCnt, value); }
        private decimal _totTaxblAmt;
        public decimal totTaxblAmt { get => _totTaxblAmt; set => Set(ref _totTaxblAmt, value); }
        private decimal _totTaxAmt;
        public decimal totTaxAmt { get => _totTaxAmt; set => Set(ref _totTaxAmt, value); }
        private decimal _totAmt;
        public decimal totAmt { get => _totAmt; set => Set(ref _totAmt, value); }
        private string _remark;
        public string remark { get => _remark; set => Set(ref _remark, value); }
    }
}
