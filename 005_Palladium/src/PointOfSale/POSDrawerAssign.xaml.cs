using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.ViewModels.PointOfSale;
using System.Windows;
using Palladium.ViewModels.HelperClasses;


namespace Palladium.PointOfSale
{
    /// <summary>
    /// This class represents the POSDrawerAssign.
    /// </summary>
    public partial class POSDrawerAssign : Palladium.Views.ViewBase
    {
        #region Fields

        private POSDrawerAssignViewModel _posDrawerAssignViewModel;

        #endregion Fields

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="POSDrawerAssign"/> class.
        /// </summary>
        /// <param name="posDrawerAssignViewModel"></param>
        public POSDrawerAssign(POSDrawerAssignViewModel posDrawerAssignViewModel)
        {
            this.InitializeComponent();
            this._posDrawerAssignViewModel = posDrawerAssignViewModel;
            // The view model closes the dialog through this event. The isOk argument is not used,
            // and the subscription is never removed.
            this._posDrawerAssignViewModel.EventCloseForm += new POSDrawerAssignViewModel.DlgtEventCloseForm(this._posDrawerAssignViewModel_EventCloseForm);
            this.DataContext = this._posDrawerAssignViewModel;
        }

        #endregion Constructor

        #region Events

        private void _posDrawerAssignViewModel_EventCloseForm(bool isOk)
        {
            // Closes without setting DialogResult, whatever value isOk carries.
            this.Close();
        }

        /// <summary>
        /// btnCancel_Click Event
        /// </summary>
        /// <param name="sender">Event sent object</param>
        /// <param name="e">Event Arguments</param>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        #endregion Events
    }
}
