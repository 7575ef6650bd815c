/*
 * Declares the InvAlternate window with an empty constructor, so it gets only ViewBase's theming
 * and Escape handling.
 */
using Palladium.Common;
using Palladium.Common.Constants;
using Palladium.ViewModels.Inventory;
using Palladium.Common.Helpers;
using System.Windows;

namespace Palladium.Views
{
    public partial class InvAlternate : ViewBase
    {
        public InvAlternate()
        {
        }
    }
}
