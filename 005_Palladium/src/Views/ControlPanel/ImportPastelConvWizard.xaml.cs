/*
 * Code-behind for a wizard window whose view model drives four DevExpress grids and three modal
 * pickers by raising events. The constructor creates the view model, binds it as DataContext and
 * subscribes the handlers. The view model then raises events asking this view to report the
 * focused grid cell, move focus to a cell, open a picker, or close. Every focus report writes into
 * the same SelectedRowIndex, SelectedColumnIndex and FieldName properties, so those values
 * describe only the grid most recently asked. Values chosen in pickers or typed into cells are
 * written to the selected row and copied into matching rows.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Input;
using Palladium.ViewModels.ControlPanel;
using DevExpress.Xpf.Grid;
using System.Windows.Threading;
using Palladium.ViewModels;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for ImportPastelConvWizard.xaml
    /// </summary>
    public partial class ImportPastelConvWizard : ViewBase
    {

        #region "PRIVATE MEMBER VARIABLES"

        /// <summary>
        /// Created once in the constructor; every handler reads and writes the wizard state through
        /// this one instance.
        /// </summary>
        public ImportPastelConvWizardViewModel importPastelConvWizaedViewModel;
        /// <summary>
        /// Holds the most recently opened account picker; each open replaces it with a new
        /// instance.
        /// </summary>
        private AccountClassPicker _accountPicker;
        #endregion

        #region "CONSTUCTOR"

        public ImportPastelConvWizard()
        {
            InitializeComponent();

            // Create ViewModel instance and set data context
            importPastelConvWizaedViewModel = new ImportPastelConvWizardViewModel();
            DataContext = importPastelConvWizaedViewModel;

            // AllowInfiniteGridSize is set on the DataControlBase type rather than on one grid, so
            // the setting is not limited to this window's grids.
            DataControlBase.AllowInfiniteGridSize = true;

            //Subscribe to events
            importPastelConvWizaedViewModel.eventCloseImportPastelConv += new ImportPastelConvWizardViewModel.dlgtImportPastelConv(ImportPastelConvWizaedViewModel_eventCloseImportPastelConv);
            importPastelConvWizaedViewModel.eventOpenAccountPicker += new ImportPastelConvWizardViewModel.dlgtOpenAccountPickerForm(ImportPastelConvWizaedViewModel_eventOpenAccountPicker);
            // The account, tax-code, project and terms grids each have their own get-index
            // handler, but all four write to the same three view model properties.
            importPastelConvWizaedViewModel.EventGetIndexOfCell += new ImportPastelConvWizardViewModel.dlgtGetIndexOfCell(ImportPastelConvWizaedViewModel_EventGetIndexOfCell);
            importPastelConvWizaedViewModel.EventFocussedGridCell += new ImportPastelConvWizardViewModel.dlgtFocussedGridCell(ImportPastelConvWizaedViewModel_EventFocussedGridCell);

            importPastelConvWizaedViewModel.EventGetIndexOfCellMapTaxCode += new ImportPastelConvWizardViewModel.dlgtGetIndexOfCell(ImportPastelConvWizaedViewModel_EventGetIndexOfCellMapTaxCode);

            importPastelConvWizaedViewModel.EventOpenCenterPickerForm += new ImportPastelConvWizardViewModel.dlgtOpenCenterPickerForm(ImportPastelConvWizaedViewModel_EventOpenCenterPickerForm);
            importPastelConvWizaedViewModel.EventGetProjectIndexOfCell += new ImportPastelConvWizardViewModel.dlgtGetProjectIndexOfCell(ImportPastelConvWizaedViewModel_EventGetProjectIndexOfCell);
            importPastelConvWizaedViewModel.EventFocussedProjectGridCell += new ImportPastelConvWizardViewModel.dlgtFocussedProjectGridCell(ImportPastelConvWizaedViewModel_EventFocussedProjectGridCell);

            importPastelConvWizaedViewModel.EventOpenTermsPickerForm += new ImportPastelConvWizardViewModel.dlgtOpenTermsPickerForm(ImportPastelConvWizaedViewModel_EventOpenTermsPickerForm);
            importPastelConvWizaedViewModel.EventGetTermsIndexOfCell += new ImportPastelConvWizardViewModel.dlgtGetTermstIndexOfCell(ImportPastelConvWizaedViewModel_EventGetTermsIndexOfCell);
            importPastelConvWizaedViewModel.EventFocussedTermsGridCell += new ImportPastelConvWizardViewModel.dlgtFocussedTermsGridCell(ImportPastelConvWizaedViewModel_EventFocussedTermsGridCell);
        }

        /// <summary>
        /// Focuses the given row handle and the column whose FieldName matches; when no column
        /// matches, FirstOrDefault yields null and the grid is left with no focused column.
        /// </summary>
        private void ImportPastelConvWizaedViewModel_EventFocussedTermsGridCell(int row, string fieldName)
        {
            try
            {
                UtilityTermsEntitiesGridTable.FocusedRowHandle = row;
                UtilityTermsEntitiesGridTable.FocusedColumn = GrdTerms.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void ImportPastelConvWizaedViewModel_EventGetTermsIndexOfCell()
        {
            try
            {
                // The values are reset first so that a null FocusedColumn, which makes the reads
                // below throw into the empty catch, leaves -1 and null rather than values left
                // over from another grid. For example, row handle 3 with no focused column ends
                // with SelectedRowIndex 3, SelectedColumnIndex -1 and FieldName null.
                importPastelConvWizaedViewModel.SelectedRowIndex = -1;
                importPastelConvWizaedViewModel.SelectedColumnIndex = -1;
                importPastelConvWizaedViewModel.FieldName = null;

                importPastelConvWizaedViewModel.SelectedRowIndex = UtilityTermsEntitiesGridTable.FocusedRowHandle;
                importPastelConvWizaedViewModel.SelectedColumnIndex = UtilityTermsEntitiesGridTable.FocusedColumn.VisibleIndex;
                importPastelConvWizaedViewModel.FieldName = UtilityTermsEntitiesGridTable.FocusedColumn.FieldName;

            }
            catch
            {

            }
        }

        private void ImportPastelConvWizaedViewModel_EventOpenTermsPickerForm()
        {
            // The picker is built on the wizard's own termPickerViewModel, so its selection is
            // read back from there once the modal dialog returns.
            TermsPicker _termPicker = new TermsPicker(importPastelConvWizaedViewModel.termPickerViewModel);
            try
            {
                bool? dialogResult = _termPicker.ShowDialog();

                // Only an OK result that also has a chosen entity changes the row; Cancel or an
                // empty selection leaves Term as it was.
                if (dialogResult == true && importPastelConvWizaedViewModel.termPickerViewModel.SelectedTermEntity != null)
                {
                    importPastelConvWizaedViewModel.SelectedUtilityTermsEntity.Term = importPastelConvWizaedViewModel.termPickerViewModel.SelectedTermEntity.Term;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Project-grid counterpart of the terms focus handler; a field name with no matching
        /// column leaves no focused column.
        /// </summary>
        private void ImportPastelConvWizaedViewModel_EventFocussedProjectGridCell(int row, string fieldName)
        {
            UtilityProjectsEntitiesGridTable.FocusedRowHandle = row;
            UtilityProjectsEntitiesGridTable.FocusedColumn = GrgProjectes.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        private void ImportPastelConvWizaedViewModel_EventGetProjectIndexOfCell()
        {
            try
            {
                // Same reset-then-read pattern: an exception leaves -1 and null in place, never
                // stale values.
                importPastelConvWizaedViewModel.SelectedRowIndex = -1;
                importPastelConvWizaedViewModel.SelectedColumnIndex = -1;
                importPastelConvWizaedViewModel.FieldName = null;

                importPastelConvWizaedViewModel.SelectedRowIndex = UtilityProjectsEntitiesGridTable.FocusedRowHandle;
                importPastelConvWizaedViewModel.SelectedColumnIndex = UtilityProjectsEntitiesGridTable.FocusedColumn.VisibleIndex;
                importPastelConvWizaedViewModel.FieldName = UtilityProjectsEntitiesGridTable.FocusedColumn.FieldName;

            }
            catch
            {

            }
        }

        private void ImportPastelConvWizaedViewModel_EventOpenCenterPickerForm()
        {
            // Modal dialog whose result is read from centerPickerViewModel, an object the wizard's
            // view model owns.
            CenterPicker _centerPicker = new CenterPicker(importPastelConvWizaedViewModel.centerPickerViewModel);
            bool? dialogResult = _centerPicker.ShowDialog();

            if (dialogResult == true && importPastelConvWizaedViewModel.centerPickerViewModel.SelectedCenterPickerTreeData != null)
            {
                importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity.Center = importPastelConvWizaedViewModel.centerPickerViewModel.CenterName;
                // CenterID is nullable, and .Value throws if the picker reports a selected tree
                // item without an ID.
                importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity.CenterID    = importPastelConvWizaedViewModel.centerPickerViewModel.CenterID.Value;

                // A chosen center is copied only into other project rows whose Center is exactly
                // the empty string; rows holding null or another center keep their value. For
                // example, with A selected and set to North, B empty and C South, only B becomes
                // North and takes A's CenterID.
                if (importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity.Center != "")
                {
                    for (int i = 0; i <= importPastelConvWizaedViewModel.UtilityProjectsEntities.Count - 1; i++)
                    {
                        // IndexOf is evaluated on every pass to skip the selected row; if the
                        // selected entity is not in the list, it returns -1 and no row is skipped.
                        if (i != importPastelConvWizaedViewModel.UtilityProjectsEntities.IndexOf(importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity))
                        {
                            if (importPastelConvWizaedViewModel.UtilityProjectsEntities[i].Center == "")
                            {
                                importPastelConvWizaedViewModel.UtilityProjectsEntities[i].Center = importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity.Center;
                                importPastelConvWizaedViewModel.UtilityProjectsEntities[i].CenterID = importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity.CenterID;
                            }
                        }
                    }
                }
            }
        }

        private void ImportPastelConvWizaedViewModel_EventGetIndexOfCellMapTaxCode()
        {
            try
            {
                // Tax-code grid version of the reset-then-read pattern.
                importPastelConvWizaedViewModel.SelectedRowIndex = -1;
                importPastelConvWizaedViewModel.SelectedColumnIndex = -1;
                importPastelConvWizaedViewModel.FieldName = null;

                importPastelConvWizaedViewModel.SelectedRowIndex = MapTaxCodeEntitiesGridTable.FocusedRowHandle;
                importPastelConvWizaedViewModel.SelectedColumnIndex = MapTaxCodeEntitiesGridTable.FocusedColumn.VisibleIndex;
                importPastelConvWizaedViewModel.FieldName = MapTaxCodeEntitiesGridTable.FocusedColumn.FieldName;

            }
            catch
            {

            }
        }

        /// <summary>
        /// Also called directly by the Delete key handler to put focus back on the Desc cell it
        /// just cleared.
        /// </summary>
        private void ImportPastelConvWizaedViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            UtilityAccountGridTable.FocusedRowHandle = row;
            UtilityAccountGridTable.FocusedColumn = UtilityAccountData.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        private void ImportPastelConvWizaedViewModel_EventGetIndexOfCell()
        {
            try
            {
                importPastelConvWizaedViewModel.SelectedRowIndex = -1;
                importPastelConvWizaedViewModel.SelectedColumnIndex = -1;
                importPastelConvWizaedViewModel.FieldName = null;

                importPastelConvWizaedViewModel.SelectedRowIndex = UtilityAccountGridTable.FocusedRowHandle;
                importPastelConvWizaedViewModel.SelectedColumnIndex = UtilityAccountGridTable.FocusedColumn.VisibleIndex;
                importPastelConvWizaedViewModel.FieldName = UtilityAccountGridTable.FocusedColumn.FieldName;

            }
            catch
            {

            }
        }

        private void ImportPastelConvWizaedViewModel_eventOpenAccountPicker()
        {

            // The picker's view model is given the selected row's AccType when it is created.
            AccountClassViewModel accountClassViewModel = new AccountClassViewModel(importPastelConvWizaedViewModel.SelectedUtilityAccountEntity.AccType);
            _accountPicker = new AccountClassPicker(accountClassViewModel);

            bool? dialogResult = _accountPicker.ShowDialog();
            if (dialogResult == true)
            {
                // The chosen AccountClass is stored in the row's Desc column.
                string strGLNumber = accountClassViewModel.SelectedAccountClassEntity.AccountClass;

                importPastelConvWizaedViewModel.SelectedUtilityAccountEntity.Desc = strGLNumber;

                // Bulk fill runs only when ShownEditor set IsGLAccClass, meaning the Desc editor
                // opened on an empty value. It then overwrites Desc, whatever it held, in every
                // other row with the same PPAccClass and AccType. Clearing the flag afterwards
                // means a later pick on an already-filled row changes only that row.
                if (importPastelConvWizaedViewModel.SelectedUtilityAccountEntity.Desc != "" && importPastelConvWizaedViewModel.IsGLAccClass)
                {
                    for (int i = 0; i <= importPastelConvWizaedViewModel.UtilityAccountEntities.Count - 1; i++)
                    {
                        if (i != importPastelConvWizaedViewModel.UtilityAccountEntities.IndexOf(importPastelConvWizaedViewModel.SelectedUtilityAccountEntity) && importPastelConvWizaedViewModel.UtilityAccountEntities[i].PPAccClass == importPastelConvWizaedViewModel.SelectedUtilityAccountEntity.PPAccClass && importPastelConvWizaedViewModel.UtilityAccountEntities[i].AccType == importPastelConvWizaedViewModel.SelectedUtilityAccountEntity.AccType)
                        {
                            importPastelConvWizaedViewModel.UtilityAccountEntities[i].Desc = strGLNumber;
                        }
                    }
                    importPastelConvWizaedViewModel.IsGLAccClass = false;
                }
                // Focus moves to btnBin only after a confirmed pick; a cancelled dialog leaves
                // focus where it was.
                btnBin.Focus();
            }
        }

        private void ImportPastelConvWizaedViewModel_eventCloseImportPastelConv()
        {
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Only the close handler is detached here, before the base closing logic runs; the
            // other view model subscriptions stay attached.
            importPastelConvWizaedViewModel.eventCloseImportPastelConv -= new ImportPastelConvWizardViewModel.dlgtImportPastelConv(ImportPastelConvWizaedViewModel_eventCloseImportPastelConv);
            base.OnClosing(e);
        }

        #endregion

        #region "SPREADSHEETGRID EVENTS"

        private void UtilityAccountGridTable_KeyDown(object sender, KeyEventArgs e)
        {
            // Enter on the GLNumber column moves to the next row only while a cell editor is open;
            // otherwise this handler does nothing.
            if (e.Key == Key.Return)
            {
                if (UtilityAccountGridTable.FocusedColumn.FieldName == "GLNumber")
                {
                    if (UtilityAccountGridTable.IsEditing == true)
                        UtilityAccountGridTable.MoveNextRow();
                }
            }

            if (e.Key == Key.Delete)
            {
                // Delete on the Desc column clears only this row, with no copying to other rows.
                // It then refocuses the same cell by its list index and asks the view model to
                // recheck whether the GL account step is complete.
                if (UtilityAccountGridTable.FocusedColumn.FieldName == "Desc")
                {
                    importPastelConvWizaedViewModel.SelectedUtilityAccountEntity.Desc = "";
                    ImportPastelConvWizaedViewModel_EventFocussedGridCell(importPastelConvWizaedViewModel.UtilityAccountEntities.IndexOf(importPastelConvWizaedViewModel.SelectedUtilityAccountEntity), "Desc");
                    importPastelConvWizaedViewModel.CheckWizardGLAccCompleted();
                }
            }
        }

        private void UtilityAccountGridTable_ShownEditor(object sender, EditorEventArgs e)
        {
            // This is what enables the bulk fill in the account picker handler: the flag is set
            // only when the Desc editor opens on a null or empty value.
            if (UtilityAccountGridTable.FocusedColumn.FieldName == "Desc")
            {
                if (importPastelConvWizaedViewModel.SelectedUtilityAccountEntity.Desc == null || importPastelConvWizaedViewModel.SelectedUtilityAccountEntity.Desc.Length == 0)
                {
                    importPastelConvWizaedViewModel.IsGLAccClass = true;
                }
            }
        }

        private void UtilityProjectsEntitiesGridTable_RowUpdated(object sender, RowEventArgs e)
        {
            // Checks the column focused at the moment the row is committed, so only an edit to
            // CustName is copied.
            if (UtilityProjectsEntitiesGridTable.FocusedColumn.FieldName == "CustName")
            {
                // A non-empty CustName fills every other project row whose CustName is exactly
                // empty; rows holding null or another name keep theirs.
                if (importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity.CustName != "")
                {
                    for (int i = 0; i <= importPastelConvWizaedViewModel.UtilityProjectsEntities.Count - 1; i++)
                    {
                        if (i != importPastelConvWizaedViewModel.UtilityProjectsEntities.IndexOf(importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity))
                        {
                            if (importPastelConvWizaedViewModel.UtilityProjectsEntities[i].CustName == "")
                            {
                              importPastelConvWizaedViewModel.UtilityProjectsEntities[i].CustName = importPastelConvWizaedViewModel.SelectedUtilityProjectsEntity.CustName;
                            }
                        }
                    }
                }
            }
         }
        #endregion
    }
}
