/*
 * Builds a field-mapping dialog for importing a file. The constructor fills a new view model with
 * the source path, header flag and destination fields, then loads the file. The dialog closes with
 * the result the view model raises through eventCloseAddForm.
 */
using DevExpress.Xpf.Core;
using Palladium.Entities;
using Palladium.ViewModels;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for ImportExportFieldMapping.xaml
    /// </summary>
    public partial class ImportExportFieldMapping : Palladium.Views.ViewBase
    {
        public ImportExportFieldMappingViewModel importExportFieldMappingViewModel;
        /// <summary>
        /// A null field list becomes an empty collection, and the items are copied into a new
        /// collection, so adding or removing items later does not change the caller's list.
        /// </summary>
        public ImportExportFieldMapping(string ImportFilePath = "", bool isFirstRowHeader = false, List<ImportExportSystemFieldEntity> importExportSystemFieldEntities = null)
        {
            InitializeComponent();
            importExportFieldMappingViewModel = new ImportExportFieldMappingViewModel();
            importExportFieldMappingViewModel.SourceFilePath = ImportFilePath;
            importExportFieldMappingViewModel.IsFirstRowHeader = isFirstRowHeader;
            importExportFieldMappingViewModel.DestinationFieldList = new System.Collections.ObjectModel.ObservableCollection<ImportExportSystemFieldEntity>(importExportSystemFieldEntities ?? new List<ImportExportSystemFieldEntity>());

            foreach (ImportExportSystemFieldEntity field in importExportFieldMappingViewModel.DestinationFieldList)
            {
                // Each destination field is given its own name as its starting value before the
                // file is loaded.
                field.SetFieldValue(field.FieldName);
            }

            // Called only after the path, header flag and destination list have been assigned on
            // the view model.
            importExportFieldMappingViewModel.LoadFile();
            DataContext = importExportFieldMappingViewModel;
            importExportFieldMappingViewModel.eventCloseAddForm += ImportExportFieldMappingViewModel_eventCloseAddForm;
            Loaded += WindowLoaded;
        }

        private void ImportExportFieldMappingViewModel_eventCloseAddForm(bool IsOk = false)
        {
            // Setting DialogResult closes the window, but only for a window opened with
            // ShowDialog; otherwise WPF throws.
            DialogResult = IsOk;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching the handler keeps the view model from calling back into this window after
            // it has closed.
            importExportFieldMappingViewModel.eventCloseAddForm -= ImportExportFieldMappingViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }

    }
}
