using System.Windows.Media;
using DevExpress.Xpf.Grid;

// Declared in NorreLio.Palladium.Controls, as the purchase reorder's XAML names it: 001's generated
// code names the type from inside NorreLio.PalladiumEnterprise, where "Palladium." means NorreLio.Palladium.
namespace NorreLio.Palladium.Controls
{
    /// <summary>
    /// The grid table view of the Palladium windows (the purchase reorder's item grid): a TableView
    /// whose column sorting can be switched off and whose dragged record shows in a colour of its own.
    /// </summary>
    public class PalladiumGridTableView : TableView
    {
        public bool CanColumnSort
        {
            get => AllowSorting;
            set => AllowSorting = value;
        }

        public Brush DragRecordCursor { get; set; }
    }
}
