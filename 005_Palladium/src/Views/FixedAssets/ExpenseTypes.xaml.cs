/*
 * Shows expense types bound to an ExpenseTypeViewModel that the window creates in its constructor.
 * When that view model raises eventOpenAddForm, the window opens an ExpenseTypesAdd dialog modally
 * over itself, with the same view model and the add/edit flag.
 */
using System.Windows;

namespace Palladium.Views.FixedAssets
{
    /// <summary>
    /// Interaction logic for ExpenseTypes.xaml
    /// </summary>
    public partial class ExpenseTypes : ViewBase
    {
        Palladium.ViewModels.FixedAssets.ExpenseTypeViewModel _expenseTypeViewModel;

        /// <summary>
        /// Initializes a new instance of the <see cref="ExpenseTypes"/> class.
        /// </summary>
        public ExpenseTypes()
        {
            InitializeComponent();

            _expenseTypeViewModel = new Palladium.ViewModels.FixedAssets.ExpenseTypeViewModel();
            this.DataContext = _expenseTypeViewModel;

            _expenseTypeViewModel.eventOpenAddForm += ExpenseTypeViewModel_eventOpenAddForm;

        }

        void ExpenseTypeViewModel_eventOpenAddForm(bool isEditForm)
        {
            // The dialog binds to this window's view model instance, and isEditForm picks add or
            // edit mode.
            ExpenseTypesAdd objExpenseTypesAdd = new ExpenseTypesAdd(_expenseTypeViewModel, isEditForm);
            objExpenseTypesAdd.Owner = this;
            objExpenseTypesAdd.ShowDialog();            
        }
    }
}
