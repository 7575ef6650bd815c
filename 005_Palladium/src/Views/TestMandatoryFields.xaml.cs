/*
 * Test window that creates its own TestMandatoryFieldsViewModel. When that view model raises
 * eventOpenMandatoryFieldsForm with a list of details, the window shows a modal MandatoryFields
 * window for that list.
 */
using Palladium.ViewModels;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for TestMandatoryFields.xaml
    /// </summary>
    public partial class TestMandatoryFields : ViewBase
    {
        #region Variables
        #endregion

        #region Props

        /// <summary>
        /// Public field holding the view model built in the constructor.
        /// </summary>
        public TestMandatoryFieldsViewModel _testMandatoryFieldsViewModel;
        #endregion
        #region Constructor
        public TestMandatoryFields()
        {
            InitializeComponent();
            // The window builds its own view model, so no caller state is shared with it.
            _testMandatoryFieldsViewModel = new TestMandatoryFieldsViewModel();
            this.DataContext = _testMandatoryFieldsViewModel;
            _testMandatoryFieldsViewModel.eventOpenMandatoryFieldsForm += TestMandatoryFieldsViewModel_EventOpenMandatoryFieldsForm;
        }

      

        /// <summary>
        /// Blocks until the MandatoryFields window closes; its result is not used.
        /// </summary>
        private void TestMandatoryFieldsViewModel_EventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFields mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();
        }
        #endregion
        #region Events

        #endregion
        #region EventHandlers
        #endregion
        #region Protected Methods
        #endregion
    }
}
