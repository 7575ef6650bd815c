/*
 * Shows a dialog bound to a caller-supplied CRMAddUserDefineFieldViewModel that reports the user's
 * choice only through DialogResult: the OK handler sets true, the other button sets false, and
 * both then close the window.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.CRM;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMAddUserDefineField.xaml
    /// </summary>
    public partial class CRMAddUserDefineField : ViewBase
    {
        private CRMAddUserDefineFieldViewModel _cRMAddUserDefineFieldViewModel;
        public CRMAddUserDefineField(CRMAddUserDefineFieldViewModel cRMAddUserDefineFieldViewModel)
        {
            // DataContext is set before InitializeComponent, so bindings created while the XAML
            // loads already see the view model.
            _cRMAddUserDefineFieldViewModel = cRMAddUserDefineFieldViewModel;
            this.DataContext = _cRMAddUserDefineFieldViewModel;
            InitializeComponent();
        }

        private void TableView_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            
        }

        private void btnOk_Click(object sender, RoutedEventArgs e)
        {
            this.DialogResult = true;
            this.Close();
        }

        private void Button_Click(object sender, RoutedEventArgs e)
        {
            this.DialogResult = false;
            this.Close();
        }
    }
}
