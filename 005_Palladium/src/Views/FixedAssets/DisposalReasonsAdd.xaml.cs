using System.Windows;

namespace Palladium.Views.FixedAssets
{
    /// <summary>
    /// Interaction logic for DisposalReasonsAdd.xaml
    /// </summary>
    public partial class DisposalReasonsAdd : ViewBase
    {
        Palladium.ViewModels.FixedAssets.DisposalReasonsViewModel _disposalReasonsViewModel;

        /// <summary>
        /// Initializes a new instance of the <see cref="DisposalReasonsAdd"/> class.
        /// </summary>
        public DisposalReasonsAdd()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DisposalReasonsAdd"/> class.
        /// </summary>
        /// <param name="disposalReasonsViewModel"></param>
        /// <param name="isEdit"></param>
        public DisposalReasonsAdd(Palladium.ViewModels.FixedAssets.DisposalReasonsViewModel disposalReasonsViewModel, bool isEdit)
        {
            InitializeComponent();

            _disposalReasonsViewModel = disposalReasonsViewModel;
            this.DataContext = _disposalReasonsViewModel;

            // The view model closes this form by raising this event, so the save and cancel logic
            // stays in the view model.
            _disposalReasonsViewModel.eventCloseAddForm += _disposalReasonsViewModel_eventCloseAddForm;

            this.Loaded += new RoutedEventHandler(WindowLoaded);
        }

        void _disposalReasonsViewModel_eventCloseAddForm()
        {
            this.Close();
        }

        /// <summary>
        /// called when closing.
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detach before closing because the view model comes from the caller and can outlive
            // this window. A later close event would otherwise reach a closed form.
            _disposalReasonsViewModel.eventCloseAddForm -= _disposalReasonsViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }
    }
}
