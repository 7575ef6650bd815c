using System.Windows;

namespace Palladium.Views.FixedAssets
{
    /// <summary>
    /// Interaction logic for ExpenseTypesAdd.xaml
    /// </summary>
    public partial class ExpenseTypesAdd : ViewBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ExpenseTypesAdd"/> class.
        /// </summary>
        public ExpenseTypesAdd()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ExpenseTypesAdd"/> class.
        /// </summary>
        /// <param name="expenseTypeViewModel"></param>
        /// <param name="isEditForm"></param>
        public ExpenseTypesAdd(Palladium.ViewModels.FixedAssets.ExpenseTypeViewModel expenseTypeViewModel, bool isEditForm)
        {
            InitializeComponent();

            // This is the caller's view model, not a new one, so edits land in the list window's
            // state.
            this.DataContext = expenseTypeViewModel;

            // The view model closes this window through this event.
            expenseTypeViewModel.eventCloseAddForm += ExpenseTypeViewModel_eventCloseAddForm;

            this.Loaded += new RoutedEventHandler(WindowLoaded);
        }

        void ExpenseTypeViewModel_eventCloseAddForm()
        {
            this.Close();
        }
    }
}
