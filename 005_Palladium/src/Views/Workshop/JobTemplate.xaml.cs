/*
 * Editing window for job templates that creates its own JobTemplateViewModel and answers that view
 * model's events. Most events ask the view to open a modal picker. Each picker handler builds the
 * picker's view model, shows the dialog, and copies the selection back into the job template view
 * model only when ShowDialog returns true. Other events move or report the grid's focused cell,
 * copy notes to or from the rich-edit control, or close the window. Two grid handlers blank
 * decimal cells on rows without a part number, format quantities, and block editing on such rows
 * except in the description column.
 */
using DevExpress.Xpf.Grid;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.Workshop;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for JobTemplate.xaml
    /// </summary>
    public partial class JobTemplate : ViewBase
    {
        #region MEMBERS
        Palladium.ViewModels.Workshop.JobTemplateViewModel _jobTemplateViewModel;
        #endregion
        #region INIT
        public JobTemplate()
        {
            InitializeComponent();

            // Every handler is attached here and none is detached in the code shown. The
            // bool-returning handlers tell the view model whether a selection was applied.
            _jobTemplateViewModel = new JobTemplateViewModel();
            this.DataContext = _jobTemplateViewModel;
            _jobTemplateViewModel.EventOpenServiceableItemTypePicker += JobTemplateViewModel_EventOpenServiceableItemTypePicker;
            _jobTemplateViewModel.EventOpenWorkshopDocPicker += JobTemplateViewModel_EventOpenWorkshopDocPicker;
            _jobTemplateViewModel.EventOpenImagesForm += JobTemplateViewModel_EventOpenImagesForm;
            _jobTemplateViewModel.EventOpenUserEnteredForm += JobTemplateViewModel_EventOpenUserEnteredForm;
            _jobTemplateViewModel.EventGetJobInstructionDataFromRichEditControl += JobTemplateViewModel_EventGetJobInstructionDataFromRichEditControl;
            _jobTemplateViewModel.EventFocussedGridCell+= JobTemplateViewModel_EventFocussedGridCell;
            _jobTemplateViewModel.EventGetIndexOfCell+= JobTemplateViewModel_EventGetIndexOfCell;
            _jobTemplateViewModel.EventOpenInventoryPickerForm += JobTemplateViewModel_EventOpenInventoryPickerForm;
            _jobTemplateViewModel.EventOpenInventoryLocationPicker += JobTemplateViewModel_EventOpenInventoryLocationPicker;
            _jobTemplateViewModel.EventOpenExtendedDescription+=JobTemplateViewModel_EventOpenExtendedDescription;
            _jobTemplateViewModel.EventCloseForm+=JobTemplateViewModel_EventCloseForm;
        }

        private void JobTemplateViewModel_EventCloseForm()
        {
            this.Close(); 
        }


        #endregion
        #region EVENT HANDLER
        /// <summary>
        /// The code list is reloaded whether the dialog is confirmed or not, and true is returned
        /// only on confirmation. After confirmation the picker's SelectedServiceableItemType is
        /// read without a null check.
        /// </summary>
        private bool JobTemplateViewModel_EventOpenServiceableItemTypePicker()
        {

            var serviceableItemTypeViewModel = new ServiceableItemTypePickerViewModel();
            var frm = new ServiceableItemTypePicker(serviceableItemTypeViewModel);

            if (frm.ShowDialog() == true)
            {
                _jobTemplateViewModel.SelectedServiceableItemType = serviceableItemTypeViewModel.SelectedServiceableItemType.ServiceableItemTypeCode;
                _jobTemplateViewModel.ServiceableItemTypeId = serviceableItemTypeViewModel.SelectedServiceableItemType.ServiceableItemTypeId;
                _jobTemplateViewModel.LoadServiceableItemTypeCodeList();
                return true;
            }
            else
            {
                _jobTemplateViewModel.LoadServiceableItemTypeCodeList();
                return false;
            }

        }
        /// <summary>
        /// On confirmation the header fields are copied from the chosen template before LoadForm
        /// receives the same entity. Any exception is shown through ErrorDialog and the method then
        /// returns false.
        /// </summary>
        private bool JobTemplateViewModel_EventOpenWorkshopDocPicker(DateTime pickStartDate, DateTime pickEndDate)
        {
            WorkshopDocPickerViewModel viewmodel;

            try
            {
                viewmodel = new WorkshopDocPickerViewModel(WSTransactionType.JOBTEMPLATE, pickStartDate, pickEndDate, false, false, false, "");

                var frm = new WorkshopDocPicker(viewmodel);

                if (frm.ShowDialog() == true)
                {
                    _jobTemplateViewModel.SelectedServiceableItemType = viewmodel.SelectedJobTemplateMasterEntity.ServiceableItemTypeCode;
                    _jobTemplateViewModel.JobTemplateCode = viewmodel.SelectedJobTemplateMasterEntity.JobTemplateCode;
                    _jobTemplateViewModel.JobTemplateDescription = viewmodel.SelectedJobTemplateMasterEntity.JobTemplateDescription;
                    _jobTemplateViewModel.FrequencyService = viewmodel.SelectedJobTemplateMasterEntity.FrequencyOfService;

                    _jobTemplateViewModel.IsCheckedInactive = viewmodel.SelectedJobTemplateMasterEntity.IsInactive;

                    _jobTemplateViewModel.JobTemplateID = viewmodel.SelectedJobTemplateMasterEntity.JobTemplateID;

                    _jobTemplateViewModel.LoadForm(viewmodel.SelectedJobTemplateMasterEntity);
                    return true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

            return false;
        }
        /// <summary>
        /// If no column has the given field name, FirstOrDefault yields null and the grid is left
        /// with no focused column.
        /// </summary>
        private void JobTemplateViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            JobTemplateGrid.FocusedRowHandle = row;
            JobTemplateGrid.FocusedColumn = JobTemplateData.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }
        /// <summary>
        /// With no focused column, reading VisibleIndex throws and the empty catch swallows it. In
        /// that case SelectedRowIndex has already been updated, but the column index and field name
        /// keep their old values.
        /// </summary>
        private void JobTemplateViewModel_EventGetIndexOfCell()
        {
            try
            {
                _jobTemplateViewModel.SelectedRowIndex = JobTemplateGrid.FocusedRowHandle;
                _jobTemplateViewModel.SelectedColumnIndex = JobTemplateGrid.FocusedColumn.VisibleIndex;
                _jobTemplateViewModel.FieldName = JobTemplateGrid.FocusedColumn.FieldName;
            }
            catch
            {

            }
        }

        /// <summary>
        /// Opens the inventory picker in multi-select mode, priced as of the document date.
        /// InitializeData runs before the window is built. Confirmed results go to
        /// PopulateResultsToGrid. Every path, including confirmation and a caught exception,
        /// returns false.
        /// </summary>
        private bool JobTemplateViewModel_EventOpenInventoryPickerForm(int row, string fieldName)
        {
            InventoryPickerViewModel viewModel;

            try
            {
                viewModel = new InventoryPickerViewModel(InventoryTypeFind.JOBTEMPLATE, string.Empty, _jobTemplateViewModel.AutoSearch, false, "REGULAR", "", false, false, "", false, false);

                viewModel.CurrentPricelistDate = _jobTemplateViewModel.DocumentDate;
                viewModel.SelectionMode = Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(SelectionType.MULTI, true);

                viewModel.InitializeData(true);

                var frm = new InventoryPicker(viewModel);

                if (frm.ShowDialog() == true)
                {
                    _jobTemplateViewModel.PopulateResultsToGrid(row,fieldName, viewModel);
                }
                else
                {
                    return false;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

            return false;
        }

        /// <summary>
        /// ElementAt treats row as a zero-based position in the collection and throws if it is out
        /// of range; nothing here catches that. On confirmation the chosen location is written to
        /// the row and stored as DefaultInvLocation.
        /// </summary>
        private bool JobTemplateViewModel_EventOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType)
        {
            var viewModel = new InvLocationPickerViewModel(partNumber, isShowWarehousesOnly, itemServJourType);

            var frm = new InvLocationPicker(viewModel);

            if (frm.ShowDialog() == true)
            {
                _jobTemplateViewModel.JobTemplateDTEntities.ElementAt(row).Location = viewModel.SelectedLocationEntity.Location;
                _jobTemplateViewModel.DefaultInvLocation = viewModel.SelectedLocationEntity.Location;
                // Clearing CurrentColumn takes focus off the cell that opened the picker.
                JobTemplateData.CurrentColumn = null;
                return true;
            }
            return false;
        }
        /// <summary>
        /// The dialog starts with the row's current Extended text, which is overwritten only on
        /// confirmation. CurrentColumn is cleared in both cases.
        /// </summary>
        private void JobTemplateViewModel_EventOpenExtendedDescription(int row)
        {
            var viewModel = new ExtendedDescriptionViewModel();
            viewModel.Description = _jobTemplateViewModel.JobTemplateDTEntities.ElementAt(row).Extended;
            var frm = new ExtendedDescription(viewModel);

            if (frm.ShowDialog() == true)
            {
                _jobTemplateViewModel.JobTemplateDTEntities.ElementAt(row).Extended = viewModel.Description;
            }
            JobTemplateData.CurrentColumn = null;
        }

        private bool JobTemplateViewModel_EventOpenSalesPrice(int row)
        {
            return false;
        }

        #endregion
        #region ImagesForm
        /// <summary>
        /// Images for the part number are loaded before the window is built, and the dialog result
        /// is ignored.
        /// </summary>
        private void JobTemplateViewModel_EventOpenImagesForm(string partNumber)
        {
            var viewModel = new InventoryImagesViewModel();
            viewModel.InventoryImagesLoad(partNumber);
            var frm = new InventoryImages(viewModel);
            frm.ShowDialog();
        }
        #endregion
        #region COMMAND EVENT HANDLERS

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        /// <summary>
        /// Cells of decimal-typed columns are blank on rows whose PartNumber is null or empty. On
        /// other rows, Qty text is reparsed and reformatted: for example, 1234.5000 displays as
        /// 1,234.5 and 2.0000 as 2. The row is cast to JobTemplateDTEntity.
        /// </summary>
        private void TemplateGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                if (string.IsNullOrEmpty(((Palladium.Entities.JobTemplateDTEntity)e.Row).PartNumber))
                {
                    e.DisplayText = string.Empty;
                    return;
                }

                if (e.Column.FieldName == "Qty")
                {
                    decimal value = decimal.Parse(e.DisplayText);
                    e.DisplayText = value.ToString("#,##0.####");
                }
            }
        }
        #endregion
        #region UserEntered
        /// <summary>
        /// UserEntered is a window built from the user and entry date and shown modally.
        /// </summary>
        private void JobTemplateViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            var viewModel = new UserEntered(user, entryDate);
            viewModel.ShowDialog();
        }
        #endregion

        /// <summary>
        /// The check uses the view model's selected row rather than e.Row. When that row has no
        /// part number, every editor is cancelled except the one for the column matching the
        /// DESCRIPTION field name.
        /// </summary>
        private void JobTemplateGrid_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            if (string.IsNullOrEmpty(_jobTemplateViewModel.SelectedJobTemplateDTEntity.PartNumber) && e.Column.FieldName != EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.DESCRIPTION, true))
            {
                e.Cancel = true;
                return;
            }
        }

        /// <summary>
        /// When isSet is true, Notes is pushed into the control; otherwise the control's text is
        /// pulled into Notes. The early return keeps the two directions from both running.
        /// </summary>
        private void JobTemplateViewModel_EventGetJobInstructionDataFromRichEditControl(bool isSet)
        {
            if (isSet)
            {
                richEditTextControl1.RichEditText = _jobTemplateViewModel.Notes;
                return;
            }
            _jobTemplateViewModel.Notes = richEditTextControl1.RichEditText;
        }
    }
}
