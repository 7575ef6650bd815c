/*
 * Holds one set of display strings for a workshop summary: quoted, actual and invoiced totals for
 * inventory, labour, buyout and recovery, plus an overall total and cost and margin totals for
 * each stage. Values are kept as preformatted text, so the caller does all arithmetic and
 * formatting and this class only stores and announces them. Every property pairs a private field
 * with a setter that stores the value and raises a change notification through BaseEntity, letting
 * bound views refresh.
 */
using Palladium.Common.Shared;
using Palladium.Entities;
using System.Linq;

namespace Palladium.ViewModels
{
    public class SummaryOfWorshopEntityNew: BaseEntity
    {
        /// <summary>
        /// Each field starts as the home currency symbol followed by " 0.00", read once when the
        /// instance is built; with a symbol of "$" the initial text is "$ 0.00". A symbol changed
        /// later affects only instances created afterwards.
        /// </summary>
        private string _quotedInventoryTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string QuotedInventoryTotal
        {
            get { return _quotedInventoryTotal; }
            // The setter raises the notification on every assignment, even when the new text
            // equals the old one, and stores null or unformatted text exactly as given.
            set { _quotedInventoryTotal = value; OnPropertyChanged("QuotedInventoryTotal"); }
        }

        private string _actualInventoryTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string ActualInventoryTotal
        {
            get { return _actualInventoryTotal; }
            set { _actualInventoryTotal = value; OnPropertyChanged("ActualInventoryTotal"); }
        }

        private string _invoicedInventoryTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string InvoicedInventoryTotal
        {
            get { return _invoicedInventoryTotal; }
            set { _invoicedInventoryTotal = value; OnPropertyChanged("InvoicedInventoryTotal"); }
        }

        /// <summary>
        /// Labour totals follow the same quoted, actual and invoiced pattern and zero-amount
        /// defaults as the inventory ones.
        /// </summary>
        private string _quotedLabourTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string QuotedLabourTotal
        {
            get { return _quotedLabourTotal; }
            set { _quotedLabourTotal = value; OnPropertyChanged("QuotedLabourTotal"); }
        }

        private string _actualLabourTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string ActualLabourTotal
        {
            get { return _actualLabourTotal; }
            set { _actualLabourTotal = value; OnPropertyChanged("ActualLabourTotal"); }
        }

        private string _invoicedLabourTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string InvoicedLabourTotal
        {
            get { return _invoicedLabourTotal; }
            set { _invoicedLabourTotal = value; OnPropertyChanged("InvoicedLabourTotal"); }
        }


        /// <summary>
        /// Buyout totals repeat the same three-stage pattern.
        /// </summary>
        private string _quotedBuyoutTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string QuotedBuyoutTotal
        {
            get { return _quotedBuyoutTotal; }
            set { _quotedBuyoutTotal = value; OnPropertyChanged("QuotedBuyoutTotal"); }
        }

        private string _actualBuyoutTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string ActualBuyoutTotal
        {
            get { return _actualBuyoutTotal; }
            set { _actualBuyoutTotal = value; OnPropertyChanged("ActualBuyoutTotal"); }
        }

        private string _invoicedBuyoutTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string InvoicedBuyoutTotal
        {
            get { return _invoicedBuyoutTotal; }
            set { _invoicedBuyoutTotal = value; OnPropertyChanged("InvoicedBuyoutTotal"); }
        }

        /// <summary>
        /// Recovery totals complete the four categories, again as quoted, actual and invoiced text.
        /// </summary>
        private string _quotedRecoveryTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string QuotedRecoveryTotal
        {
            get { return _quotedRecoveryTotal; }
            set { _quotedRecoveryTotal = value; OnPropertyChanged("QuotedRecoveryTotal"); }
        }

        private string _actualRecoveryTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string ActualRecoveryTotal
        {
            get { return _actualRecoveryTotal; }
            set { _actualRecoveryTotal = value; OnPropertyChanged("ActualRecoveryTotal"); }
        }

        private string _invoicedRecoveryTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string InvoicedRecoveryTotal
        {
            get { return _invoicedRecoveryTotal; }
            set { _invoicedRecoveryTotal = value; OnPropertyChanged("InvoicedRecoveryTotal"); }
        }


        /// <summary>
        /// The overall totals are independent strings; nothing here adds the category totals into
        /// them. A caller that updates a category must also set the matching overall value itself.
        /// </summary>
        private string _quotedTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string QuotedTotal
        {
            get { return _quotedTotal; }
            set { _quotedTotal = value; OnPropertyChanged("QuotedTotal"); }
        }

        private string _actualTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string ActualTotal
        {
            get { return _actualTotal; }
            set { _actualTotal = value; OnPropertyChanged("ActualTotal"); }
        }

        private string _invoicedTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string InvoicedTotal
        {
            get { return _invoicedTotal; }
            set { _invoicedTotal = value; OnPropertyChanged("InvoicedTotal"); }
        }

        /// <summary>
        /// Cost and margin pairs exist for each stage: quoted here, then actual and invoiced.
        /// Margin is not derived from cost or total inside this class.
        /// </summary>
        private string _quotedCostTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string QuotedCostTotal
        {
            get { return _quotedCostTotal; }
            set { _quotedCostTotal = value; OnPropertyChanged("QuotedCostTotal"); }
        }

        private string _quotedMarginTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string QuotedMarginTotal
        {
            get { return _quotedMarginTotal; }
            set { _quotedMarginTotal = value; OnPropertyChanged("QuotedMarginTotal"); }
        }

        private string _actualCostTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string ActualCostTotal
        {
            get { return _actualCostTotal; }
            set { _actualCostTotal = value; OnPropertyChanged("ActualCostTotal"); }
        }

        private string _actualMarginTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");

        public string ActualMarginTotal
        {
            get { return _actualMarginTotal; }
            set { _actualMarginTotal = value; OnPropertyChanged("ActualMarginTotal"); }
        }

        private string _invoicedCostTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");
        public string InvoicedCostTotal
        {
            get { return _invoicedCostTotal; }
            // The name passed to OnPropertyChanged is a string literal, so renaming a property
            // without changing the string stops bindings on the new name from being notified.
            set { _invoicedCostTotal = value; OnPropertyChanged("InvoicedCostTotal"); }
        }

        private string _invoicedMarginTotal = string.Concat(SystemVariables.PL_HomeCurrencySymbol, " 0.00");
        public string InvoicedMarginTotal
        {
            get { return _invoicedMarginTotal; }
            // Like the others, this property keeps the zero-amount default text until a caller
            // assigns a value.
            set { _invoicedMarginTotal = value; OnPropertyChanged("InvoicedMarginTotal"); }
        }
    }
}
