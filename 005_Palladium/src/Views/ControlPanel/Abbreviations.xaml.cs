/*
 * Hosts the abbreviation list window: it creates its own AbbreviationViewModel, binds it as the
 * data context, and answers the view model's open-form request by showing AddAbbreviation as a
 * modal child that shares the same view model.
 */
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for Abbreviations.xaml
    /// </summary>
    public partial class Abbreviations : ViewBase
    {
        #region Variable Declaration

        public AbbreviationViewModel abbreviationViewModel;

        #endregion

        #region Constructors

        public Abbreviations()
        {
            abbreviationViewModel = new AbbreviationViewModel();
            InitializeComponent();
            DataContext = abbreviationViewModel;
            abbreviationViewModel.eventOpenAddForm += AbbreviationViewModel_eventOpenAddForm;
        }

        private void AbbreviationViewModel_eventOpenAddForm(bool isEdit)
        {
            AddAbbreviation _AbbreviationAdd = new AddAbbreviation(this.abbreviationViewModel,isEdit);
            // Setting Owner keeps the dialog above this window while it is open.
            _AbbreviationAdd.Owner = this;
            _AbbreviationAdd.ShowDialog();
        }

        #endregion
    }
}
