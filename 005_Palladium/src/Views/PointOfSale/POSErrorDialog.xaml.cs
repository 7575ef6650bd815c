/*
 * Code-behind for an error dialog that takes its data context from a POSErrorDialogViewModel and
 * closes when that view model raises EventCloseForm.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.CustomControls;
using Palladium.ViewModels.PointOfSale;
using Palladium.Entities;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSErrorDialog.xaml
    /// </summary>

    public partial class POSErrorDialog : ViewBase
    {

        POSErrorDialogViewModel _posErrorDialogViewModel;
      
        public POSErrorDialog(POSErrorDialogViewModel posErrorDialogViewModel)
        {
            _posErrorDialogViewModel = posErrorDialogViewModel;
            // The data context is assigned before InitializeComponent, so bindings created from
            // the XAML find the view model as soon as they exist.
            this.DataContext = _posErrorDialogViewModel;

            InitializeComponent();

            _posErrorDialogViewModel.EventCloseForm += PosErrorDialogViewModel_EventCloseForm;
           
        }

       #region Events

        void PosErrorDialogViewModel_EventCloseForm()
        {
            this.Close();
        }
       
        #endregion


    }
}
