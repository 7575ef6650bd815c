/*
 * Modal dialog around a caller-supplied import template view model. The constructor seeds each
 * destination field, loads the file, binds the view model and subscribes to its close event. The
 * close handler is detached again when the window closes, so the view model keeps no reference to
 * this window.
 */
using System.Windows;
using Palladium.ViewModels;
using System.ComponentModel;
using Palladium.Entities;
using Palladium.ViewModels.ViewModels.Business.BankManager;
using Palladium.Views;

namespace Palladium.Business.BankManager
{
    /// <summary>
    /// Interaction logic for ImportTemplate.xaml
    /// </summary>
    public partial class ImportTemplate : ViewBase
    {
        public ImportTemplateViewModel _importTemplateViewModel;
        public ImportTemplate(ImportTemplateViewModel importTemplateViewModel)
        {
            InitializeComponent();
            _importTemplateViewModel = importTemplateViewModel;

            foreach (ImportExportSystemFieldEntity srcFieldEntity in _importTemplateViewModel.DestinationFieldList)
            {
                // Sets every destination field's value to its own field name, and this happens
                // before LoadFile runs.
                srcFieldEntity.SetFieldValue(srcFieldEntity.FieldName);
            }

            _importTemplateViewModel.LoadFile();
            DataContext = _importTemplateViewModel;
            _importTemplateViewModel.eventCloseAddForm += new ImportTemplateViewModel.dlgtCloseAddForm(ImportTemplateViewModel_eventCloseAddForm);
            Loaded += new System.Windows.RoutedEventHandler(WindowLoaded);
        }

        private void ImportTemplateViewModel_eventCloseAddForm(bool IsOk = false)
        {
            // Assigning DialogResult closes a window opened with ShowDialog, so this alone ends
            // the dialog. IsOk defaults to false when no value is passed.
            DialogResult = IsOk;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _importTemplateViewModel.eventCloseAddForm -= new ImportTemplateViewModel.dlgtCloseAddForm(ImportTemplateViewModel_eventCloseAddForm);
            base.OnClosing(e);
        }


    }
}
