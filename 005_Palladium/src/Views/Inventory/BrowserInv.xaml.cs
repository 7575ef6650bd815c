/*
 * Code-behind for an inventory browser view. It takes its view model as data context and handles
 * two requests from it: showing a modal inventory picker, and loading an extended description into
 * a rich edit control as HTML. It also computes custom total summaries for a sales order grid and
 * a stock aging grid. The grid raises Start, then Calculate for rows, then Finalize, and the
 * handlers keep running sums in instance fields between those phases. Both grid handlers share
 * TotalAmount, so a summary pass of one grid resets it for the other.
 */
using DevExpress.Data;
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using Palladium.ViewModels.Inventory;
using System.ComponentModel;

namespace Palladium.Views.Inventory
{
    public partial class BrowserInv : ViewBase
    {
        #region Private Member
        /// <summary>
        /// Set once in the constructor. It supplies the data context, the picker's view model and
        /// the extended description.
        /// </summary>
        private BrowserInvViewModel _browserInvViewModel = null;
        /// <summary>
        /// A new picker is created on each picker request and shown modally, and the field keeps
        /// the last one after its dialog closes.
        /// </summary>
        private InventoryPicker _inventoryPicker = null;
        /// <summary>
        /// Running sum for the custom total summary of the sales order grid and the TotalValue item
        /// of the stock aging grid. Each Start resets it and each Finalize reads it.
        /// </summary>
        public decimal TotalAmount;
        /// <summary>
        /// Running sums of the other stock aging summary items, one per aging bucket.
        /// </summary>
        private decimal _currentAmount, _thirtyOnetoSixtyAmount, _sixtyOnetoNinetyAmount, _ninetyPlusAmount;
        #endregion

        #region Constructor

        public BrowserInv(BrowserInvViewModel browserInvViewModel)
        {
            this.InitializeComponent();
            _browserInvViewModel = browserInvViewModel;
            this.DataContext = _browserInvViewModel;
            // The view model raises these events to ask the view for UI work, and each handler's
            // bool result reports the outcome back to it.
            _browserInvViewModel.EventOpenInvPickerForm += new BrowserInvViewModel.DlgtOpenInvPickerForm(_browserInvViewModel_EventOpenInvPickerForm);
            _browserInvViewModel.EventSetExtDesc += new BrowserInvViewModel.DlgtSetExtDesc(_browserInvViewModel_EventSetExtDesc);

            // Totals come from these handlers rather than built-in summary types. Each handler
            // acts only on total summaries and ignores group summaries.
            this.SalesOrdersGrid.CustomSummary += SalesOrdersGrid_CustomSummary;
            this.StockAgingGrid.CustomSummary += StockAgingGrid_CustomSummary;
            
        }

        private bool _browserInvViewModel_EventOpenInvPickerForm()
        {
            // The dialog is built on the view model's picker view model object, so it works on
            // state the browser view model supplies.
            this._inventoryPicker = new InventoryPicker(this._browserInvViewModel.InventoryPickerViewModelObj);
            // ShowDialog blocks until the dialog closes. Only a result of true returns true; false
            // or null returns false.
            bool? ret = _inventoryPicker.ShowDialog();
            if (ret == true)
            {
                return true;
            }
            return false;
        }

        private bool _browserInvViewModel_EventSetExtDesc()
        {
            // A missing info entity sets the control to an empty string instead of failing, and
            // the handler returns true in both cases.
            this.richEditControl1.HtmlText = _browserInvViewModel.InvInfoCustomEntityObj != null ? _browserInvViewModel.InvInfoCustomEntityObj.ExtendedDesc : string.Empty;
            return true;
        }

        private void SalesOrdersGrid_CustomSummary(object sender, DevExpress.Data.CustomSummaryEventArgs e)
        {
            if (e.IsTotalSummary)
            {
                if (e.SummaryProcess == CustomSummaryProcess.Start)
                {
                    // Resetting at Start keeps a previous summary pass from adding into this one.
                    TotalAmount = 0;
                }

                if (e.SummaryProcess == CustomSummaryProcess.Calculate)
                {
                    GridSummaryItem galleryItem = e.Item as GridSummaryItem;
                    InvSalesQuoteTabCustomEntity entity = e.Row as InvSalesQuoteTabCustomEntity;
                    // Only the TotalInclVat item is summed. Its value is converted to decimal with
                    // invariant culture, and a row of another type adds zero. For example, rows of
                    // 100.50 and 20 give 120.50.
                    if (galleryItem.FieldName == "TotalInclVat")
                        TotalAmount = TotalAmount + (entity == null ? 0 : System.Convert.ToDecimal(entity.TotalInclVat, System.Globalization.CultureInfo.InvariantCulture));
                }

                if (e.SummaryProcess == CustomSummaryProcess.Finalize)
                {
                    GridSummaryItem dataItem = e.Item as GridSummaryItem;
                    if (dataItem.FieldName == "TotalInclVat")
                        e.TotalValue = TotalAmount;

                }
            }

        }



        private void StockAgingGrid_CustomSummary(object sender, DevExpress.Data.CustomSummaryEventArgs e)
        {
            if (e.IsTotalSummary)
            {
                if (e.SummaryProcess == CustomSummaryProcess.Start)
                {
                    // All five sums are cleared together, including TotalAmount, which the sales
                    // order handler also uses.
                    TotalAmount = 0;
                    _currentAmount = 0;
                    _thirtyOnetoSixtyAmount = 0;
                    _sixtyOnetoNinetyAmount = 0;
                    _ninetyPlusAmount = 0;
                }

                if (e.SummaryProcess == CustomSummaryProcess.Calculate)
                {
                    GridSummaryItem galleryItem = e.Item as GridSummaryItem;
                    InvStockAgeTabCustomEntity entity = e.Row as InvStockAgeTabCustomEntity;
                    // The item's field name selects which aged-value bucket of the row is added to
                    // that item's own sum. A row of another type adds zero. For example, rows with CurrentValue 10 and 15
                    // give a CurrentValue total of 25.
                    if (galleryItem.FieldName == "TotalValue")
                        TotalAmount = TotalAmount + (entity == null ? 0 : entity.TotalValue);
                    else if(galleryItem.FieldName == "CurrentValue")
                        _currentAmount = _currentAmount + (entity == null ? 0 : entity.CurrentValue);
                    else if(galleryItem.FieldName == "ThirtyOnetoSixtyValue")
                        _thirtyOnetoSixtyAmount = _thirtyOnetoSixtyAmount + (entity == null ? 0 : entity.ThirtyOnetoSixtyValue);
                    else if(galleryItem.FieldName == "SixtyOnetoNinetyValue")
                        _sixtyOnetoNinetyAmount = _sixtyOnetoNinetyAmount + (entity == null ? 0 : entity.SixtyOnetoNinetyValue);
                    else if(galleryItem.FieldName == "NinetyPlusValue")
                        _ninetyPlusAmount = _ninetyPlusAmount + (entity == null ? 0 : entity.NinetyPlusValue);
                }

                if (e.SummaryProcess == CustomSummaryProcess.Finalize)
                {
                    GridSummaryItem dataItem = e.Item as GridSummaryItem;
                    // Each of the five aging summary items receives its own accumulated sum as its
                    // displayed total.
                    if (dataItem.FieldName == "TotalValue")
                        e.TotalValue = TotalAmount;
                    else if(dataItem.FieldName == "CurrentValue")
                        e.TotalValue = _currentAmount;
                    else if(dataItem.FieldName == "ThirtyOnetoSixtyValue")
                        e.TotalValue = _thirtyOnetoSixtyAmount;
                    else if(dataItem.FieldName == "SixtyOnetoNinetyValue")
                        e.TotalValue = _sixtyOnetoNinetyAmount;
                    else if(dataItem.FieldName == "NinetyPlusValue")
                        e.TotalValue = _ninetyPlusAmount;

                }
            }
        }
        #endregion

        #region Methods

        protected override void OnClosing(CancelEventArgs e)
        {
            // Removing a new delegate instance works because delegates compare equal by target and
            // method. Only the picker event is detached here, before the base closing logic runs.
            this._browserInvViewModel.EventOpenInvPickerForm -= new BrowserInvViewModel.DlgtOpenInvPickerForm(_browserInvViewModel_EventOpenInvPickerForm);
            base.OnClosing(e);
        }
        #endregion
    }
}
