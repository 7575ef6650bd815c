/*
 * Add/edit dialog for serial number types that binds to the view model handed in by the list
 * window instead of creating one, so both windows read and change the same state.
 */
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.ViewModels;
using System.Windows;

namespace Palladium.Views
{
    public partial class InvSerialNumberTypeAddEdit : ViewBase
    {
        InvSerialNumberTypeViewModel _invSerialNumberTypeViewModel = null;
        public InvSerialNumberTypeAddEdit(InvSerialNumberTypeViewModel invSerialNumberTypeViewModel)
        {
            InitializeComponent();
            _invSerialNumberTypeViewModel = invSerialNumberTypeViewModel;
            this.DataContext = _invSerialNumberTypeViewModel;
        }
    }
}
