using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.PointOfSale;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.PointOfSale
{
    /// <summary>
    /// The members of the POS sale screen that its other parts call:
    /// the load steps of a new sale and the item lookup.
    /// </summary>
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>Grid columns as GridAfterEdit numbers them (price 6, discount 7).</summary>
        private enum DocLinesColums
        {
            colPrice = EditActions.Price
        }

        private enum GridColumn
        {
            DiscountPercentage = POSDashboardGrid.CellDiscperc
        }

        /// <summary>How the sale screen was last loaded; only a load that is not the offline one manages the user's session.</summary>
        private enum StaticDataType
        {
            POSDashboardViewModel_LoadPOSSalesForm,
            POSDashboardViewModel_LoadPOSSalesForm_OFFLINE
        }

        private StaticDataType UsageLogin;

        public delegate void DlgtSetActiveControl(string controlName);
        /// <summary>Asks the view to put the focus on the named control.</summary>
        public event DlgtSetActiveControl EventSetActiveControl;

        /// <summary>The items the grid's item lookup lists.</summary>
        public ObservableCollection<ItemMasterPOSModel> GridItemLookup { get; } = new ObservableCollection<ItemMasterPOSModel>();

        /// <summary>A terminal reads its setup (TerminalSetup.xml) for its terminal id; false when it cannot.</summary>
        private bool ReadXmlSettings()
        {
            try
            {
                return GetTerminalId() > 0;
            }
            catch (Exception)
            {
                return false;
            }
        }

        private void SetActiveControl(string controlName)
        {
            if (EventSetActiveControl != null)
            {
                EventSetActiveControl(controlName);
            }
        }

        /// <summary>
        /// The sale screen may only be used by a cashier with a drawer assigned (to this terminal on
        /// a terminal); then the transaction settings are loaded. Without a drawer the screen closes.
        /// </summary>
        private bool Sales_ValidSessionForm(Action populateTransaction)
        {
            if (!IsCashDrawerAssigned())
            {
                CloseForm();
                return false;
            }

            populateTransaction();
            return true;
        }

        /// <summary>Loads the drawer session, options, numbers and lists of the sale (as 001's frmPOSSales does on load).</summary>
        private void PopulateTransaction()
        {
            SetupCashoutMode(string.Empty);
        }

        /// <summary>Closes the sale screen when the user's login session was ended (the licence's user count).</summary>
        private void ManageSessions()
        {
            if (CommonFunction.UserIsTerminated())
            {
                CloseForm();
            }
        }
    }

    /// <summary>An item as the POS item lookup lists it.</summary>
    public class ItemMasterPOSModel
    {
        public string Number { get; set; }
        public string Description { get; set; }
    }

    /// <summary>The POS item lookup's items.</summary>
    public class ItemMasterPOSList
    {
        public List<ItemMasterPOSModel> Data { get; set; }
    }

    internal static class POSDashboardDBItemMasters
    {
        /// <summary>The active items with their descriptions (the repository holds no call for them).</summary>
        public static Task<ItemMasterPOSList> GetAllItemMasters(this POSDashboardDB posDashboardDB)
        {
            return Task.Run(() => new ItemMasterPOSList
            {
                Data = new POSDashboardService().GetAllItemMasters().Select(i => new ItemMasterPOSModel { Number = i.PartNumber, Description = i.Desc }).ToList()
            });
        }
    }
}
