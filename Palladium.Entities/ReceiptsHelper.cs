using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.Entities
{
    /// <summary>
    /// One customer receipt as the receipt screens (and a POS lay-by) hand it to the save: the
    /// customer and bank side, the lines paid, withholding tax, the totals worked out on screen and
    /// the settings the posting needs. The save returns it with the receipt's number and payment ID.
    /// </summary>
    public class ReceiptsHelper
    {
        public string CustNumber { get; set; }
        public string CustName { get; set; }
        public string CustNameList { get; set; }
        public string CustomerNamePOS { get; set; }
        public ObservableCollection<string> CustomerDataList { get; set; }
        public DateTime DocumentDate { get; set; }
        public string SourceDoc { get; set; }
        public long NextRCNumber { get; set; }
        public string RCNumber { get; set; }
        public long PayID { get; set; }
        public long CustPayID { get; set; }
        public string Comment { get; set; }

        public string CustomerCurrencyCode { get; set; }
        public decimal CustExchangeRate { get; set; }
        public decimal CustExchangeLocal { get; set; }
        public bool IsForeign { get; set; }

        public string Account { get; set; }
        public string DeptAccount { get; set; }
        public string SelectedDocDepartment { get; set; }
        public bool BankIsForiegn { get; set; }
        public decimal BankExchange { get; set; }
        public string BankCurrency { get; set; }
        public decimal BankAmount { get; set; }
        public int PaidByIndex { get; set; }

        public decimal Total { get; set; }
        public decimal Deposit { get; set; }
        public decimal DiscMatched { get; set; }
        public decimal TotalDeposits { get; set; }
        public decimal TotalDepositsF { get; set; }
        public decimal TotalARAmount { get; set; }
        public decimal TotalARAmountF { get; set; }
        public decimal TotalVariance { get; set; }
        public decimal TotalBankAmount { get; set; }
        public decimal TotalBankAmountF { get; set; }
        public decimal TotalBankVariance { get; set; }

        /// <summary>Withholding tax: the code chosen, its place in the list, the codes offered, the rate and amount.</summary>
        public string SelectedWTTaxCode { get; set; }
        public int WTTaxCodeIndex { get; set; }
        public ObservableCollection<string> WTTaxCodeHiddenItems { get; set; }
        public decimal WithholdTax { get; set; }
        public decimal WithholdTaxAmt { get; set; }
        public string DefCodeByCustomer { get; set; }
        public clTaxCodes oTaxCodes { get; set; }
        public clTaxLine clTaxLine { get; set; }
        public clTaxLine taxline { get; set; }

        /// <summary>The customer's open documents on screen, and the ones this receipt pays.</summary>
        public ObservableCollection<ReceiptsCustomerEntity> CustomersListBinding { get; set; }
        public ObservableCollection<ReceiptsCustomerEntity> ReceiptGridData { get; set; }

        public string PL_oCurrentUser { get; set; }
        public string PL_HomeCurrencyCode { get; set; }
        public int PL_CustTransDTType { get; set; }
        public string PL_CustTransType { get; set; }
        public int PL_TaxModule { get; set; }
        public int PL_TaxType { get; set; }
        public bool PL_DepartmentsEnabled { get; set; }
        public DateTime CurrentYearBegan { get; set; }

        /// <summary>Point of sale: the drawer session, the tender and its currency, card (FEFT) payments, offline copy.</summary>
        public bool FromPOS { get; set; }
        public bool IsPOSSync { get; set; }
        public string POSDrawerSessionID { get; set; }
        public Guid SessionId { get; set; }
        public string TempGuid { get; set; }
        public string SelectedTenderType { get; set; }
        public bool IsForeignTenderType { get; set; }
        public decimal SelectedTenderTotalF { get; set; }
        public string SelectedTenderCurrency { get; set; }
        public decimal SelectedTenderExchangeValue { get; set; }
        public List<FEFTPaymentEntity> FEFTPaymentList { get; set; }
        public string KeepOfflineConnectionString { get; set; }
    }
}
