using System;
using System.Linq;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;

namespace Palladium.ViewModels
{
    // Members the other parts of the quotation screen call; the sales
    // screen holds the same jobs for its documents.
    public partial class CreateQuotationViewModel
    {
        /// <summary>Opens the inventory picker for the row; the view fills the row through PopulateResultsToGrid.</summary>
        public void PickInventoryItem(int row, string fieldName, string searchText = "")
        {
            if (this.EventOpenInventoryPickerForm != null)
            {
                AutoSearch = searchText;
                this.EventOpenInventoryPickerForm(row, fieldName);
            }
        }

        /// <summary>Refreshes each loaded line's type, price-change and stock flags from its inventory item.</summary>
        private async void LoadHiddenColumns()
        {
            try
            {
                foreach (SalesEntity line in ProcessDocDTEntities.Where(s => !string.IsNullOrEmpty(s.Number)).ToList())
                {
                    InvEntity invEntity = await _commonAccessDB.GetHiddenColumns(line.Number);
                    if (invEntity == null)
                        throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, line.Number));

                    line.Type = invEntity.Type;
                    line.IsAllowChngPrice = invEntity.AllowPriceChg;
                    line.SellFromStock = invEntity.SellFromStock;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
