/*
 * Builds a CustVendInvDocumentsViewModel from the Top20Enums value passed to the constructor and
 * sets it as the view's data context, so the markup's bindings resolve against that view model.
 */
using System.Windows.Controls;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using System.Windows;
using Palladium.Common.Enums;

namespace Palladium.Views
{
    public partial class CustVendInvDocuments : ViewBase
    {
        private CustVendInvDocumentsViewModel _custVendInvDocumentsViewModel;
        public CustVendInvDocuments(Top20Enums top20Type)
        {
            InitializeComponent();
            _custVendInvDocumentsViewModel = new CustVendInvDocumentsViewModel(top20Type);
            this.DataContext = _custVendInvDocumentsViewModel;
        }
    }
}
