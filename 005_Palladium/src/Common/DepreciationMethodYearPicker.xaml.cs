using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using Palladium.Views;
using System.Windows.Media.Animation;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for DepreciationMethodYearPicker.xaml
    /// </summary>
    public partial class DepreciationMethodYearPicker : Palladium.Views.ViewBase
    {
        /// <summary>
        /// Member field for our View Model
        /// </summary>
        private DepreciationMethodYearViewModel _depreciationMethodYearViewModel;
        #region Constructor
        /// <summary>
        /// DepreciationMethodYearPickere Window constructor
        /// </summary>
        /// <param name="depreciationMethodYearViewModel"></param>
        public DepreciationMethodYearPicker(DepreciationMethodYearViewModel depreciationMethodYearViewModel)
        {
            // The pick handler closes the window with the result; OnClosing removes it so a reused
            // view model does not call into a closed window.
            InitializeComponent();
            //set member field with passed view-model
            _depreciationMethodYearViewModel = depreciationMethodYearViewModel;
            //set data context;
            this.DataContext = _depreciationMethodYearViewModel;
            //register with framework event for pick Depreciation Method Year form
            _depreciationMethodYearViewModel.EventPickDepreciationMethodYearForm += new DepreciationMethodYearViewModel.DlgtPickDepreciationMethodYearForm(_depreciationMethodYearViewModel_EventPickDepreciationMethodYearForm);
        }
        #endregion
        #region Framework Events
        /// <summary>
        /// Framework event handler for for pick Depreciation Method Year form
        /// </summary>
        void _depreciationMethodYearViewModel_EventPickDepreciationMethodYearForm(bool isOk)
        {
            // Setting DialogResult already closes a window shown with ShowDialog, and it becomes
            // the value ShowDialog returns to the caller.
            DialogResult = isOk;
            Close();
        }
        #endregion
        #region Window Override Event
        /// <summary>
        /// On Closing Window
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            //deregister with framework event for pick Depreciation Method Year form
            _depreciationMethodYearViewModel.EventPickDepreciationMethodYearForm -= new DepreciationMethodYearViewModel.DlgtPickDepreciationMethodYearForm(_depreciationMethodYearViewModel_EventPickDepreciationMethodYearForm);
            //call base function
            base.OnClosing(e);
        }
        #endregion
    }
}
