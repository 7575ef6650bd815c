/*
 * Adds each per-line column of an order import row as a bindable property that writes through Set
 * with its backing field by reference. Quantity, unit, type and tax code are followed by amounts
 * stored twice, once plain and once with an F suffix, for each-price, line total, tax and
 * discount. Every amount is a stored decimal, and none is computed from another here, so whatever
 * fills the row must keep them consistent. Six inventory fields and twelve line fields are free
 * text.
 */
namespace Palladium.Entities
{
    /// <summary>
    /// The line columns of a sheet row of the sales order / lay-by import (the sales import screen's
    /// standard order sheet: one row per line, the order's columns repeated), named for the sheet's
    /// headings without their spaces.
    /// </summary>
    public partial class OrderDocEntity
    {
        /// <summary>
        /// LineNumber is a plain int that defaults to 0; nothing here keeps it unique within an
        /// order, so two rows sharing a number are both kept.
        /// </summary>
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private string _inventoryNumber;
        public string InventoryNumber { get => _inventoryNumber; set => Set(ref _inventoryNumber, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        /// <summary>
        /// Quantity is a decimal with no sign or range rule applied here, so fractional and
        /// negative values are stored as given.
        /// </summary>
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        /// <summary>
        /// Type is a bare int with no values listed in this class; a row that never sets it reads
        /// 0.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        /// <summary>
        /// The excluding and including amounts are independent decimals: for Quantity 1, PriceEaExc
        /// 10 and LineTaxAmt 1.5, PriceEaInc stays 0 until something writes a value to it.
        /// </summary>
        private decimal _priceEaExc;
        public decimal PriceEaExc { get => _priceEaExc; set => Set(ref _priceEaExc, value); }
        private decimal _lineTotExc;
        public decimal LineTotExc { get => _lineTotExc; set => Set(ref _lineTotExc, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        /// <summary>
        /// The F-suffixed twins mirror the plain amounts, but the tax-inclusive ones are named
        /// EaIncTaxF and TotIncTaxF rather than PriceEaIncF and LineTotIncF, so code that builds
        /// names by adding F to the plain names misses those two.
        /// </summary>
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get => _priceEaExcF; set => Set(ref _priceEaExcF, value); }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get => _lineTotExcF; set => Set(ref _lineTotExcF, value); }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get => _lineTaxAmtF; set => Set(ref _lineTaxAmtF, value); }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get => _eaIncTaxF; set => Set(ref _eaIncTaxF, value); }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get => _totIncTaxF; set => Set(ref _totIncTaxF, value); }
        /// <summary>
        /// LineDiscPerc and LineDiscAmt have no link between them; a 10 percent discount on a line
        /// of 50 does not fill in 5 here.
        /// </summary>
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
        /// <summary>
        /// InventoryField1 to InventoryField6 are six free-text values, the same count as the
        /// Inv1–Inv6 captions on OptionFieldsEntity; this class holds only the values, not their
        /// captions.
        /// </summary>
        private string _inventoryField1;
        public string InventoryField1 { get => _inventoryField1; set => Set(ref _inventoryField1, value); }
        private string _inventoryField2;
        public string InventoryField2 { get => _inventoryField2; set => Set(ref _inventoryField2, value); }
        private string _inventoryField3;
        public string InventoryField3 { get => _inventoryField3; set => Set(ref _inventoryField3, value); }
        private string _inventoryField4;
        public string InventoryField4 { get => _inventoryField4; set => Set(ref _inventoryField4, value); }
        private string _inventoryField5;
        public string InventoryField5 { get => _inventoryField5; set => Set(ref _inventoryField5, value); }
        private string _inventoryField6;
        public string InventoryField6 { get => _inventoryField6; set => Set(ref _inventoryField6, value); }
        /// <summary>
        /// LineField1 to LineField12 are twelve free-text columns; any that are not set read null
        /// rather than an empty string.
        /// </summary>
        private string _lineField1;
        public string LineField1 { get => _lineField1; set => Set(ref _lineField1, value); }
        private string _lineField2;
        public string LineField2 { get => _lineField2; set => Set(ref _lineField2, value); }
        private string _lineField3;
        public string LineField3 { get => _lineField3; set => Set(ref _lineField3, value); }
        private string _lineField4;
        public string LineField4 { get => _lineField4; set => Set(ref _lineField4, value); }
        private string _lineField5;
        public string LineField5 { get => _lineField5; set => Set(ref _lineField5, value); }
        private string _lineField6;
        public string LineField6 { get => _lineField6; set => Set(ref _lineField6, value); }
        private string _lineField7;
        public string LineField7 { get => _lineField7; set => Set(ref _lineField7, value); }
        private string _lineField8;
        public string LineField8 { get => _lineField8; set => Set(ref _lineField8, value); }
        private string _lineField9;
        public string LineField9 { get => _lineField9; set => Set(ref _lineField9, value); }
        private string _lineField10;
        public string LineField10 { get => _lineField10; set => Set(ref _lineField10, value); }
        private string _lineField11;
        public string LineField11 { get => _lineField11; set => Set(ref _lineField11, value); }
        private string _lineField12;
        public string LineField12 { get => _lineField12; set => Set(ref _lineField12, value); }
    }
}
