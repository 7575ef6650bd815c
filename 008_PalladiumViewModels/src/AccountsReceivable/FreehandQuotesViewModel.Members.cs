using System.Threading.Tasks;

namespace Palladium.ViewModels.AccountsReceivable
{
    // The forms the other pieces and the view call the free-hand quote's grid work in: the
    // edit of a line is GridAfterEditColumnsAsync, the look-up of a cell GridCellValidation.
    public partial class FreehandQuotesViewModel
    {
        /// <summary>Recomputes the line after the cell named by fieldName was edited.</summary>
        public Task GridAfterEdit(string fieldName, int row, bool isIgnoreManualTax = false)
        {
            return GridAfterEditColumnsAsync(row, fieldName, isIgnoreManualTax);
        }

        /// <summary>Opens the look-up of the cell (the inventory picker for the part number) starting from searchText.</summary>
        public void PickInventoryItem(int row, string fieldName, string searchText = "")
        {
            AutoSearch = searchText;
            GridCellValidation(fieldName, row);
        }
    }
}
