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
    public partial class PurchasesData : BaseEntity
    {
        private string _saleList;
        public string saleList { get { return _saleList; } set { _saleList = value; OnPropertyChanged(nameof(saleList)); } }
    }

    public partial class RptETIMSPurchasesSummaryEntity : BaseEntity
    {
        private string _pmtType;
        public string pmtType { get { return _pmtType; } set { _pmtType = value; OnPropertyChanged(nameof(pmtType)); } }
        private string _tPIN;
        public string TPIN { get { return _tPIN; } set { _tPIN = value; OnPropertyChanged(nameof(TPIN)); } }
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
        private string _spplrTpin;
        public string spplrTpin { get { return _spplrTpin; } set { _spplrTpin = value; OnPropertyChanged(nameof(spplrTpin)); } }
        private string _spplrNm;
        public string spplrNm { get { return _spplrNm; } set { _spplrNm = value; OnPropertyChanged(nameof(spplrNm)); } }
        private long _spplrInvcNo;
        public long spplrInvcNo { get { return _spplrInvcNo; } set { _spplrInvcNo = value; OnPropertyChanged(nameof(spplrInvcNo)); } }
        private string _spplrBhfId;
        public string spplrBhfId { get { return _spplrBhfId; } set { _spplrBhfId = value; OnPropertyChanged(nameof(spplrBhfId)); } }
        private string _rcptTyCd;
        public string rcptTyCd { get { return _rcptTyCd; } set { _rcptTyCd = value; OnPropertyChanged(nameof(rcptTyCd)); } }
        private string _pmtTyCd;
        public string pmtTyCd { get { return _pmtTyCd; } set { _pmtTyCd = value; OnPropertyChanged(nameof(pmtTyCd)); } }
        private string _cfmDt;
        public string cfmDt { get { return _cfmDt; } set { _cfmDt = value; OnPropertyChanged(nameof(cfmDt)); } }
        private string _salesDt;
        public string salesDt { get { return _salesDt; } set { _salesDt = value; OnPropertyChanged(nameof(salesDt)); } }
        private string _stockRlsDt;
        public string stockRlsDt { get { return _stockRlsDt; } set { _stockRlsDt = value; OnPropertyChanged(nameof(stockRlsDt)); } }
        private int _totItemCnt;
        public int totItemCnt { get { return _totItemCnt; } set { _totItemCnt = value; OnPropertyChanged(nameof(totItemCnt)); } }
        private decimal _totTaxblAmt;
        public decimal totTaxblAmt { get { return _totTaxblAmt; } set { _totTaxblAmt = value; OnPropertyChanged(nameof(totTaxblAmt)); } }
        private decimal _totTaxAmt;
        public decimal totTaxAmt { get { return _totTaxAmt; } set { _totTaxAmt = value; OnPropertyChanged(nameof(totTaxAmt)); } }
        private decimal _totAmt;
        public decimal totAmt { get { return _totAmt; } set { _totAmt = value; OnPropertyChanged(nameof(totAmt)); } }
        private string _remark;
        public string remark { get { return _remark; } set { _remark = value; OnPropertyChanged(nameof(remark)); } }
    }
}
