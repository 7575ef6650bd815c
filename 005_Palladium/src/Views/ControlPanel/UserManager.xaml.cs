/*
 * User list window that builds a user view model with the given tools-mode flag. It opens the add
 * or edit user form when the view model asks or when a list row is double-clicked. Common
 * variables are read before the window initialises and written back after each modal form closes.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using Palladium.CustomControls;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for UserManager.xaml
    /// </summary>
    public partial class UserManager : ViewBase
    {
        UserViewModel userViewModel;

        public UserManager(bool bpToolsMode)
        {
            SetCommonVariables.GetVariablesValue();
            InitializeComponent();
            userViewModel = new UserViewModel(bpToolsMode);
            DataContext = userViewModel;
            userViewModel.eventOpenAddForm += new UserViewModel.dlgtOpenAddForm(UserViewModel_eventOpenAddForm);
        }

        private void UserViewModel_eventOpenAddForm(bool isEdit)
        {
            UserEditAdmin userEditAdmin = new UserEditAdmin(userViewModel, isEdit);
            userEditAdmin.Owner = this;
            userEditAdmin.ShowDialog();
            // This runs only after ShowDialog returns, that is, once the user form has closed.
            SetCommonVariables.SetVariablesValue();
        }

        private void ListView_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // Walks up from the clicked element to the nearest Control. A double-click on text or
            // a border inside a row therefore resolves to its ListViewItem, while clicks that
            // resolve to other controls are ignored.
            DependencyObject dep = ((DependencyObject)e.OriginalSource);
            // iteratively traverse the visual tree
            while (!(dep is System.Windows.Controls.Control))
            {
                dep = VisualTreeHelper.GetParent(dep);
            }
            // Matching on the exact type name means only a ListViewItem itself, not a subclass,
            // opens the form in edit mode.
            if (dep.GetType().Name.ToString().Equals("ListViewItem"))
            {
                userViewModel.OpenAddForm(true);
            }
        }
    }
}
