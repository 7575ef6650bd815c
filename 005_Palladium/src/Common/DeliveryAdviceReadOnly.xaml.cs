using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.Views;
using System.Windows;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for DeliveryAdviceReadOnly.xaml
    /// </summary>
    public partial class DeliveryAdviceReadOnly : ViewBase
    {
        /// <summary>
        /// Member Field For DeliveryAdviceReadOnly view model
        /// </summary>
        DeliveryAdviceReadOnlyViewModel _deliveryAdviceReadOnlyViewModel;
        /// <summary>
        /// Default Constructor
        /// </summary>
        /// <param name="deliveryAdviceReadOnlyViewModel"></param>
        public DeliveryAdviceReadOnly(DeliveryAdviceReadOnlyViewModel deliveryAdviceReadOnlyViewModel)
        {
            // The close and user-entered handlers added here are removed in OnClosing.
            InitializeComponent();
            //set member field with DeliveryAdviceReadOnly view model
            this._deliveryAdviceReadOnlyViewModel = deliveryAdviceReadOnlyViewModel;
            //register with dg close inv window
            this._deliveryAdviceReadOnlyViewModel.EventCloseDAReadOnlyForm += new DeliveryAdviceReadOnlyViewModel.DlgtCloseDAReadOnlyForm(_deliveryAdviceReadOnlyViewModel_EventCloseDAReadOnlyForm);
            //register with view model's user entered event
            this._deliveryAdviceReadOnlyViewModel.EventOpenUserEnteredForm += new DeliveryAdviceReadOnlyViewModel.DlgtOpenUserEnteredForm(_deliveryAdviceReadOnlyViewModel_EventOpenUserEnteredForm);
            //set data context;
            this.DataContext = this._deliveryAdviceReadOnlyViewModel;
        }

        /// <summary>
        /// Framework event handler for closing delivery advice read only window
        /// </summary>
        private void _deliveryAdviceReadOnlyViewModel_EventCloseDAReadOnlyForm()
        {
            //close delivery advice read only window
            this.Close();
        }
        /// <summary>
        /// User Entered Form
        /// </summary>
        void _deliveryAdviceReadOnlyViewModel_EventOpenUserEnteredForm()
        {
            // Only the first entry of AllInvRevDataUserEnter is shown, and the list must hold at
            // least one entry or indexing throws.
            UserEntered userEntered;
            userEntered = new UserEntered(this._deliveryAdviceReadOnlyViewModel.AllInvRevDataUserEnter[0].UserName, this._deliveryAdviceReadOnlyViewModel.AllInvRevDataUserEnter[0].SystemDate);
            userEntered.ShowDialog();
        }
        #region WindowClosingEvent
        /// <summary>
        /// Window override close event
        /// </summary> 
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            //deregister with dg close inv window
            this._deliveryAdviceReadOnlyViewModel.EventCloseDAReadOnlyForm -= new DeliveryAdviceReadOnlyViewModel.DlgtCloseDAReadOnlyForm(_deliveryAdviceReadOnlyViewModel_EventCloseDAReadOnlyForm);
            //deregister view model's user entered event
            this._deliveryAdviceReadOnlyViewModel.EventOpenUserEnteredForm -= new DeliveryAdviceReadOnlyViewModel.DlgtOpenUserEnteredForm(_deliveryAdviceReadOnlyViewModel_EventOpenUserEnteredForm);
        }
        #endregion
    }
}
