/*
 * Code-behind for the delivery advice window, which answers requests raised by its
 * DeliveryAdviceViewModel. The constructor subscribes a handler to each view-model event. Most
 * handlers build a modal dialog from a view model that is passed in or created here, show it, and
 * then either copy results back into the view model or return whether the user accepted. The
 * remaining handlers drive the DeliveryAdviceGrid: they decide which cells may be edited, format
 * decimal columns, record keystrokes, and read or set the focused cell. Closing first runs
 * CloseForm, which can ask before discarding unposted lines and then calls
 * DocumentSearchAndDelete; the handlers are detached only after that.
 */
#region Using Directives

using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Windows;
using System.Windows.Forms;
using ViewModels = Palladium.ViewModels;
using MessageBox = System.Windows.Forms.MessageBox;
#endregion

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for DeliveryAdvice.xaml
    /// </summary>
    public partial class DeliveryAdvice : ViewBase
    {
        #region Variables

        public PageDocument aReport;
        /// <summary>
        /// The only view model of this window. It is also the DataContext, so XAML bindings and the
        /// event handlers below work on the same instance.
        /// </summary>
        private DeliveryAdviceViewModel _deliveryAdviceViewModel;
        #endregion

        #region Constructor

        public DeliveryAdvice(DeliveryAdviceViewModel deliveryAdviceViewModel)
        {
            // InitializeComponent must run first because it creates txtNotes and the grid controls
            // that the later lines and handlers use.
            this.InitializeComponent();
            _deliveryAdviceViewModel = deliveryAdviceViewModel;
            base.DataContext = _deliveryAdviceViewModel;
            // Each subscription lets the view model ask this window to show a dialog or act on the
            // grid. Handlers typed to return bool pass the dialog outcome back to the code that
            // raised the event.
            this._deliveryAdviceViewModel.EventOpenSalesDocPickerForm += new DeliveryAdviceViewModel.DlgtOpenSalesDocPickerForm(_deliveryAdviceViewModel_EventOpenSalesDocPickerForm);
            this._deliveryAdviceViewModel.EventOpenPriceCheck += new DeliveryAdviceViewModel.DlgtOpenPriceCheck(this._deliveryAdviceViewModel_EventOpenPriceCheck);
            this._deliveryAdviceViewModel.EventOpenFormsSetupForm += new DeliveryAdviceViewModel.DlgtOpenFormsSetupForm(this._deliveryAdviceViewModel_EventOpenFormsSetupForm);
            this._deliveryAdviceViewModel.EventOpenFileBrowserForm += new DeliveryAdviceViewModel.DlgtOpenFileBrowserForm(this._deliveryAdviceViewModel_EventOpenFileBrowserForm);
            this._deliveryAdviceViewModel.EventOpenPickTicketsForm += new DeliveryAdviceViewModel.DlgtOpenPickTicketsForm(this._deliveryAdviceViewModel_EventOpenPickTicketsForm);
            this._deliveryAdviceViewModel.EventOpenSerialNumbers += new DeliveryAdviceViewModel.DlgtOpenSerialNumbers(this._deliveryAdviceViewModel_EventOpenSerialNumbers);
            this._deliveryAdviceViewModel.EventGetIndexOfCell += new DeliveryAdviceViewModel.DlgtGetIndexOfCell(this._deliveryAdviceViewModel_EventGetIndexOfCell);
            this._deliveryAdviceViewModel.EventOpenInventoryLocationPicker += new DeliveryAdviceViewModel.DlgtOpenInventoryLocationPicker(this._deliveryAdviceViewModel_EventOpenInventoryLocationPicker);
            this._deliveryAdviceViewModel.EventOpenExtendedDescription += new DeliveryAdviceViewModel.DlgtOpenExtendedDescription(this._deliveryAdviceViewModel_EventOpenExtendedDescription);
            this._deliveryAdviceViewModel.EventOpenUserEnteredForm += new DeliveryAdviceViewModel.DlgtOpenUserEnteredForm(this._deliveryAdviceViewModel_EventOpenUserEnteredForm);
            this._deliveryAdviceViewModel.EventOpenProjectAllocationForm += new DeliveryAdviceViewModel.DlgtOpenProjectAllocationForm(this._deliveryAdviceViewModel_EventOpenProjectAllocationForm);
            this._deliveryAdviceViewModel.EventOpenOptDocLines += new DeliveryAdviceViewModel.DlgtOpenOptDocLines(this._deliveryAdviceViewModel_EventOpenOptDocLines);
            this._deliveryAdviceViewModel.EventOpenSalesOrderReasonCodeForm += new DeliveryAdviceViewModel.DlgtOpenSalesOrderReasonCodeForm(this._deliveryAdviceViewModel_EventOpenSalesOrderReasonCodeForm);
            this._deliveryAdviceViewModel.EventOpenMandatoryFieldsForm += new DeliveryAdviceViewModel.DlgtOpenMandatoryFieldsForm(this._deliveryAdviceViewModel_EventOpenMandatoryFieldsForm);
            this._deliveryAdviceViewModel.EventOpenItemWeightForm += new DeliveryAdviceViewModel.DlgtOpenItemWeightForm(this._deliveryAdviceViewModel_EventOpenItemWeightForm);
            this._deliveryAdviceViewModel.EventOpenAuthorization += new DeliveryAdviceViewModel.DlgtOpenAuthorization(this._deliveryAdviceViewModel_EventOpenAuthorization);
            this._deliveryAdviceViewModel.EventOpenDAReadOnlyForm += new DeliveryAdviceViewModel.DlgtOpenDAReadOnlyForm(this._deliveryAdviceViewModel_EventOpenDAReadOnlyForm);
            this._deliveryAdviceViewModel.EventFocussedGridCell += new DeliveryAdviceViewModel.DlgtFocusedGridCell(this.DeliveryAdviceViewModel_EventFocussedGridCell);
            this._deliveryAdviceViewModel.EventOpenActiveReportViewer += new DeliveryAdviceViewModel.DlgtOpenActiveReportViewer(DeliveryAdviceViewModel_EventOpenActiveReportViewer);
            this._deliveryAdviceViewModel.EventOpenInvLocBinForm += new DeliveryAdviceViewModel.DlgtOpenInvLocBinForm(DeliveryAdviceViewModel_EventOpenInvLocBinForm);
            this._deliveryAdviceViewModel.EventOpenWHCompareForm += new DeliveryAdviceViewModel.DlgtOpenWHCompareForm(DeliveryAdviceViewModel_EventOpenWHCompareForm);
            this._deliveryAdviceViewModel.EventCloseForm += new DeliveryAdviceViewModel.DlgtCloseForm(DeliveryAdviceViewModel_EventCloseForm);
            this._deliveryAdviceViewModel.EventGridLastrowFocus += new DeliveryAdviceViewModel.DlgtGridLastRowFocus(DeliveryAdviceViewModel_EventGridLastrowFocus);
            this._deliveryAdviceViewModel.EventOpenActiveReportView += _deliveryAdviceViewModel_EventOpenActiveReportView;
            this._deliveryAdviceViewModel.EventOpenAttachementForm += new DeliveryAdviceViewModel.DlgtOpenAttachementForm(this._deliveryAdviceViewModel_EventOpenAttachementForm);
            this._deliveryAdviceViewModel.EventOpenSalesDimensionsForm += new DeliveryAdviceViewModel.DlgtOpenSalesDimensionsForm(this._deliveryAdviceViewModel_EventOpenSalesDimensionsForm);
            // Spell checking is set up here for the header notes box; notes cells in the grid get
            // it later, in DeliveryAdviceData_ShownEditor, when their editor opens.
            CommonFunctions.SetupSpellChecker(this.txtNotes);
        }

        /// <summary>
        /// Shows the e-mail attachment chooser. On OK, it writes each selected file out of
        /// SearchedFiles onto disk and records its path in Paths. It returns true whenever the
        /// dialog is accepted, even if nothing was selected or no file matched, and false
        /// otherwise.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenAttachementForm()
        {
            EmailDocumentAttachments emailDocumentAttachments
               = new EmailDocumentAttachments(this._deliveryAdviceViewModel.emailDocumentAttachmentsViewModel);
            if (emailDocumentAttachments.ShowDialog() == true)
            {
                if (this._deliveryAdviceViewModel.emailDocumentAttachmentsViewModel.SelectedAttachments != null &&
                    this._deliveryAdviceViewModel.emailDocumentAttachmentsViewModel.SelectedAttachments.Count > 0)
                {
                    foreach (System.Windows.Forms.ListViewItem item in
                       this._deliveryAdviceViewModel.emailDocumentAttachmentsViewModel.SelectedAttachments)
                    {
                        // The list item shows only the file name, so the full path is rebuilt
                        // under the user's InternetCache folder. For example, an item "Quote.pdf"
                        // becomes "<InternetCache>\Quote.pdf".
                        var fileName = Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) + @"\" + item.Text;
                        // The match is an exact string comparison, so an entry in SearchedFiles is
                        // found only if its FileName already holds that same cache path. Items
                        // with no match are skipped.
                        DocumentEntity documentEntity = (this._deliveryAdviceViewModel.SearchedFiles.Where(x => x.FileName == fileName).FirstOrDefault());
                        if (documentEntity != null)
                        {
                            // The stored bytes are written to that path, overwriting any existing
                            // file, so the path added to Paths points to a real file.
                            File.WriteAllBytes(documentEntity.FileName, documentEntity.File);
                            if (this._deliveryAdviceViewModel.Paths != null)
                            {
                                this._deliveryAdviceViewModel.Paths.Add(documentEntity.FileName);
                            }
                        }
                    }
                }
                return true;
            }
            return false;
        }
        #endregion
        #region Methods

        /// <summary>
        /// Opens the report viewer on the view model's report. When isRevision is true, it then
        /// loads the document of arOrigIn into the same viewer, which requires arOrigIn to be a
        /// SectionReport or the cast throws.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision)
        {
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer viewer = new ActiveReportViewer(_deliveryAdviceViewModel.report, false, activeReportViewerViewModel, _deliveryAdviceViewModel);
            if (isRevision == true)
            {
                viewer.LoadReport(((SectionReport)_deliveryAdviceViewModel.arOrigIn).Document, false, activeReportViewerViewModel, _deliveryAdviceViewModel);
            }
            viewer.ShowDialog();
        }

        /// <summary>
        /// Close raises OnClosing, so a close requested by the view model still goes through
        /// CloseForm and can be cancelled by the discard prompt.
        /// </summary>
        private void DeliveryAdviceViewModel_EventCloseForm()
        {
            this.Close();
        }

        /// <summary>
        /// Shows the sales document picker at the width the view model asks for. It returns true
        /// only when the picker's DialogResult is true; a cancelled or unset result gives false.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            SalesDocPicker salesDocPicker = new SalesDocPicker(salesDocPickerViewModel);
            salesDocPicker.Width = salesDocPickerViewModel.WindowWidth;
            var result = salesDocPicker.ShowDialog();
            // The date range is copied back whatever the outcome, so the view model keeps the
            // dates last set in the picker even when it was cancelled.
            _deliveryAdviceViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _deliveryAdviceViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;
            if (result == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Shows the file browser and copies its attachment count back afterwards, whatever the
        /// dialog result.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenFileBrowserForm(FileBrowserViewModel fileBrowserViewModel)
        {
            FileBrowser fileBrowser = new FileBrowser(fileBrowserViewModel);
            fileBrowser.ShowDialog();
            // An empty Type means the general attachments, whose count goes to FileCount; any
            // other Type updates PODFileCount.
            if (string.IsNullOrEmpty(fileBrowserViewModel.Type))
            {
                _deliveryAdviceViewModel.FileCount = fileBrowserViewModel.AttachmentCount;
            }
            else
            {
                _deliveryAdviceViewModel.PODFileCount = fileBrowserViewModel.AttachmentCount;
            }
        }

        /// <summary>
        /// Opens the price check window with three empty strings and false as its arguments;
        /// nothing is read back from it.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenPriceCheck()
        {
            PriceCheckViewModel priceCheckViewModel = new PriceCheckViewModel("", "", "", false);
            PriceCheck priceCheck = new PriceCheck(priceCheckViewModel);
            priceCheck.ShowDialog();
        }

        /// <summary>
        /// The FormsSetup constructor can leave the window already closed, so ShowDialog is called
        /// only when IsWindowClosed is still false.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenFormsSetupForm()
        {
            Palladium.Views.ControlPanel.FormsSetup formsSetup = new ControlPanel.FormsSetup();
            if (formsSetup.IsWindowClosed == false)
                formsSetup.ShowDialog();
        }

        /// <summary>
        /// Shows the pick tickets dialog and returns true only for a DialogResult of true; both
        /// false and null give false.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenPickTicketsForm(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            SalesPickTickets salesPickTickets = new SalesPickTickets(salesPickTicketsViewModel);
            salesPickTickets.ShowDialog();
            if (salesPickTickets.DialogResult == true)
            {
                return true;
            }
            else
            {
                return false;
            }

        }

        /// <summary>
        /// Shows the serial number picker and reports whether it was accepted.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel)
        {
            SerialNumbersPicker serialNumbersPickers = new SerialNumbersPicker(serialNumberViewModel);
            // The picker gets the view model's current serial number list after it is constructed
            // but before it is shown, so the dialog opens with that list.
            serialNumberViewModel.serialNumberList = _deliveryAdviceViewModel.SerialNumList;
            if (serialNumbersPickers.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Shows the sales dimensions picker. AfterSalesDimensionsOpen runs only when the picker
        /// closes with DialogResult true, so a cancel changes nothing on the view model's side.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel)
        {
            SalesDimensionsPicker salesDimensionsPicker = new SalesDimensionsPicker(salesDimensionsPickerViewModel);
            salesDimensionsPicker.ShowDialog();
            if (salesDimensionsPicker.DialogResult == true)
            {
                _deliveryAdviceViewModel.AfterSalesDimensionsOpen();
            }
        }

        /// <summary>
        /// Copies the grid's focused row handle, the focused column's visible index and its field
        /// name into the view model, so it can work out which cell the user is in.
        /// </summary>
        void _deliveryAdviceViewModel_EventGetIndexOfCell()
        {
            try
            {
                // If no column is focused, the next line throws. The empty catch swallows that, so
                // SelectedRowIndex may be updated while the column index and field name keep their
                // previous values.
                _deliveryAdviceViewModel.SelectedRowIndex = DeliveryAdviceData.FocusedRowHandle;
                _deliveryAdviceViewModel.SelectedColumnIndex = DeliveryAdviceData.FocusedColumn.VisibleIndex;
                _deliveryAdviceViewModel.FieldName = DeliveryAdviceData.FocusedColumn.FieldName;
            }
            catch
            {
            }
        }

        /// <summary>
        /// Shows the inventory location picker for one line and returns true when a location was
        /// accepted.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenInventoryLocationPicker
            (int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType)
        {
            // The part number, the warehouses-only flag and the item type are passed straight into
            // the picker's view model, which filters the locations it lists.
            InvLocationPickerViewModel invLocationPickerViewModel = new InvLocationPickerViewModel(partNumber, isShowWarehousesOnly, itemServJourType);
            InvLocationPicker invLocationPicker = new InvLocationPicker(invLocationPickerViewModel);
            if (invLocationPicker.ShowDialog() == true)
            {
                // row is used as a position in OrderDocDADTData, so it must lie within the
                // collection or ElementAt throws. The chosen location is written to that line and
                // also becomes the default for later lines.
                _deliveryAdviceViewModel.OrderDocDADTData.ElementAt(row).Location
                    = invLocationPickerViewModel.SelectedLocationEntity.Location; //location is binded to Location field.
                _deliveryAdviceViewModel.DefaultInvLocation = invLocationPickerViewModel.SelectedLocationEntity.Location;
                // The grid's current column is cleared only on success; a cancelled picker leaves
                // the grid as it was.
                this.DeliveryAdviceGrid.CurrentColumn = null;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Edits the extended description of the line at position row in OrderDocDADTData.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenExtendedDescription(int row)
        {
            ExtendedDescriptionViewModel extendedDescriptionViewModel = new ExtendedDescriptionViewModel();
            // The current text is copied into the dialog's view model and written back only when
            // the dialog returns true, so cancelling keeps the old description.
            extendedDescriptionViewModel.Description = _deliveryAdviceViewModel.OrderDocDADTData.ElementAt(row).PartExtendedDescription;
            ExtendedDescription extendedDescription = new ExtendedDescription(extendedDescriptionViewModel);
            if (extendedDescription.ShowDialog() == true)
            {
                _deliveryAdviceViewModel.OrderDocDADTData.ElementAt(row).PartExtendedDescription = extendedDescriptionViewModel.Description;
            }
            // Unlike the location picker, the current column is cleared whether the dialog was
            // accepted or cancelled.
            this.DeliveryAdviceGrid.CurrentColumn = null;
        }

        /// <summary>
        /// Shows, read-only, the user name and optional entry date passed in by the view model.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenUserEnteredForm(string user, DateTime? entryDate)
        {
            UserEntered userEntered = new UserEntered(user, entryDate);
            userEntered.ShowDialog();

        }

        /// <summary>
        /// Opens project allocations for the current DocNumber with the allocation type requested.
        /// Any changes are made by that dialog; this handler reads nothing back.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenProjectAllocationForm(ProjectAllocationType allocationtype)
        {
            ProjectsAllocationsViewModel projectsAllocationsViewModel = new ProjectsAllocationsViewModel(this._deliveryAdviceViewModel.DocNumber, allocationtype);

            ProjectsAllocations projectsAllocations = new ProjectsAllocations(projectsAllocationsViewModel);
            projectsAllocations.ShowDialog();
        }

        /// <summary>
        /// Shows the optional document lines dialog with the grid rows the view model supplies, and
        /// returns true only when the dialog is accepted.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenOptDocLines
            (OptDocLinesViewModel optDocLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
        {
            OptDocLines optDocLinesModal = new OptDocLines(optDocLinesViewModel, optDocLinesGridDataFillEntity);
            if (optDocLinesModal.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Shows the reason code picker and copies the chosen code into the view model's
        /// ReasonCode.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel salesOrderReasonCodeViewModel)
        {
            SalesOrderReasonCodePicker salesOrderReasonCodeWindow = new SalesOrderReasonCodePicker(salesOrderReasonCodeViewModel, false);
            salesOrderReasonCodeWindow.ShowDialog();
            // Only an explicit false cancels. A null DialogResult is not false, so closing the
            // picker without a result still reaches the lines below and returns true.
            if (salesOrderReasonCodeWindow.DialogResult == false)
            {
                return false;
            }
            // With no selected reason entity, ReasonCode is left unchanged, but the method still
            // returns true.
            if (salesOrderReasonCodeViewModel.SelectedSalesOrderReasonEntity != null)
            {
                _deliveryAdviceViewModel.ReasonCode = salesOrderReasonCodeViewModel.SelectedSalesOrderReasonEntity.SOReasonCode;
            }
            return true;
        }

        /// <summary>
        /// Lists the mandatory fields passed in and returns true only when that window closes with
        /// DialogResult true.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFields mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();
            if (mandatoryFields.DialogResult == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Displays the item weight list; the outcome is not read.
        /// </summary>
        private void _deliveryAdviceViewModel_EventOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList)
        {
            ItemWeight itemWeight = new ItemWeight(itemWeightList);
            itemWeight.ShowDialog();
        }

        /// <summary>
        /// Shows the authorization dialog and returns its acceptance as a bool, with null counted
        /// as false.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            Authorization authorization = new Authorization(authorizationViewModel);
            if (authorization.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Shows the read-only delivery advice view built from the view model's
        /// DeliveryAdviceReadOnlyViewModelObj, and returns true only when it is accepted.
        /// </summary>
        private bool _deliveryAdviceViewModel_EventOpenDAReadOnlyForm()
        {
            DeliveryAdviceReadOnly deliveryAdviceReadOnly = new DeliveryAdviceReadOnly(this._deliveryAdviceViewModel.DeliveryAdviceReadOnlyViewModelObj);
            if (deliveryAdviceReadOnly.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Moves grid focus to the given row handle and to the column whose FieldName matches.
        /// </summary>
        private void DeliveryAdviceViewModel_EventFocussedGridCell(int row, String fieldName)
        {
            DeliveryAdviceData.FocusedRowHandle = row;
            // If no column has that field name, FirstOrDefault gives null and the grid is left
            // with no focused column.
            DeliveryAdviceData.FocusedColumn = DeliveryAdviceGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        /// <summary>
        /// CloseForm is asked first; the view-model handlers are detached only when the close goes
        /// ahead, so a cancelled close leaves them attached.
        /// EventOpenActiveReportView, EventOpenAttachementForm and EventOpenSalesDimensionsForm are
        /// attached in the constructor; of these, only EventOpenSalesDimensionsForm is removed
        /// here.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            // Cancel is the inverse of CloseForm's result: false from CloseForm keeps the window
            // open.
            e.Cancel = !CloseForm();
            if (e.Cancel)
            {
                return;
            }
            this._deliveryAdviceViewModel.EventOpenSalesDocPickerForm -= new DeliveryAdviceViewModel.DlgtOpenSalesDocPickerForm(_deliveryAdviceViewModel_EventOpenSalesDocPickerForm);
            this._deliveryAdviceViewModel.EventOpenPriceCheck -= new DeliveryAdviceViewModel.DlgtOpenPriceCheck(this._deliveryAdviceViewModel_EventOpenPriceCheck);
            this._deliveryAdviceViewModel.EventOpenFormsSetupForm -= new DeliveryAdviceViewModel.DlgtOpenFormsSetupForm(this._deliveryAdviceViewModel_EventOpenFormsSetupForm);
            this._deliveryAdviceViewModel.EventOpenFileBrowserForm -= new DeliveryAdviceViewModel.DlgtOpenFileBrowserForm(this._deliveryAdviceViewModel_EventOpenFileBrowserForm);
            this._deliveryAdviceViewModel.EventOpenPickTicketsForm -= new DeliveryAdviceViewModel.DlgtOpenPickTicketsForm(this._deliveryAdviceViewModel_EventOpenPickTicketsForm);
            this._deliveryAdviceViewModel.EventOpenSerialNumbers -= new DeliveryAdviceViewModel.DlgtOpenSerialNumbers(this._deliveryAdviceViewModel_EventOpenSerialNumbers);
            this._deliveryAdviceViewModel.EventGetIndexOfCell -= new DeliveryAdviceViewModel.DlgtGetIndexOfCell(this._deliveryAdviceViewModel_EventGetIndexOfCell);
            this._deliveryAdviceViewModel.EventOpenInventoryLocationPicker -= new DeliveryAdviceViewModel.DlgtOpenInventoryLocationPicker(_deliveryAdviceViewModel_EventOpenInventoryLocationPicker);
            this._deliveryAdviceViewModel.EventOpenExtendedDescription -= new DeliveryAdviceViewModel.DlgtOpenExtendedDescription(_deliveryAdviceViewModel_EventOpenExtendedDescription);
            this._deliveryAdviceViewModel.EventOpenUserEnteredForm -= new DeliveryAdviceViewModel.DlgtOpenUserEnteredForm(_deliveryAdviceViewModel_EventOpenUserEnteredForm);
            this._deliveryAdviceViewModel.EventOpenProjectAllocationForm -= new DeliveryAdviceViewModel.DlgtOpenProjectAllocationForm(_deliveryAdviceViewModel_EventOpenProjectAllocationForm);
            this._deliveryAdviceViewModel.EventOpenOptDocLines -= new DeliveryAdviceViewModel.DlgtOpenOptDocLines(_deliveryAdviceViewModel_EventOpenOptDocLines);
            this._deliveryAdviceViewModel.EventOpenSalesOrderReasonCodeForm -= new DeliveryAdviceViewModel.DlgtOpenSalesOrderReasonCodeForm(_deliveryAdviceViewModel_EventOpenSalesOrderReasonCodeForm);
            this._deliveryAdviceViewModel.EventOpenMandatoryFieldsForm -= new DeliveryAdviceViewModel.DlgtOpenMandatoryFieldsForm(_deliveryAdviceViewModel_EventOpenMandatoryFieldsForm);
            this._deliveryAdviceViewModel.EventOpenItemWeightForm -= new DeliveryAdviceViewModel.DlgtOpenItemWeightForm(_deliveryAdviceViewModel_EventOpenItemWeightForm);
            this._deliveryAdviceViewModel.EventOpenAuthorization -= new DeliveryAdviceViewModel.DlgtOpenAuthorization(this._deliveryAdviceViewModel_EventOpenAuthorization);
            this._deliveryAdviceViewModel.EventOpenDAReadOnlyForm -= new DeliveryAdviceViewModel.DlgtOpenDAReadOnlyForm(this._deliveryAdviceViewModel_EventOpenDAReadOnlyForm);
            this._deliveryAdviceViewModel.EventFocussedGridCell -= new DeliveryAdviceViewModel.DlgtFocusedGridCell(this.DeliveryAdviceViewModel_EventFocussedGridCell);
            this._deliveryAdviceViewModel.EventOpenActiveReportViewer -= new DeliveryAdviceViewModel.DlgtOpenActiveReportViewer(DeliveryAdviceViewModel_EventOpenActiveReportViewer);
            this._deliveryAdviceViewModel.EventOpenInvLocBinForm -= new DeliveryAdviceViewModel.DlgtOpenInvLocBinForm(DeliveryAdviceViewModel_EventOpenInvLocBinForm);
            this._deliveryAdviceViewModel.EventOpenWHCompareForm -= new DeliveryAdviceViewModel.DlgtOpenWHCompareForm(DeliveryAdviceViewModel_EventOpenWHCompareForm);
            this._deliveryAdviceViewModel.EventCloseForm -= new DeliveryAdviceViewModel.DlgtCloseForm(DeliveryAdviceViewModel_EventCloseForm);
            this._deliveryAdviceViewModel.EventOpenSalesDimensionsForm -= new DeliveryAdviceViewModel.DlgtOpenSalesDimensionsForm(_deliveryAdviceViewModel_EventOpenSalesDimensionsForm);
            this._deliveryAdviceViewModel.EventGridLastrowFocus -= new DeliveryAdviceViewModel.DlgtGridLastRowFocus(DeliveryAdviceViewModel_EventGridLastrowFocus);
        }

        /// <summary>
        /// Decides whether the window may close and, when it may, calls DocumentSearchAndDelete
        /// before returning true.
        /// </summary>
        private bool CloseForm()
        {
            #region
            // The prompt is considered only for an unposted document that has at least one line; a
            // posted document, or one with no lines, closes without asking.
            if (!_deliveryAdviceViewModel.Posted && _deliveryAdviceViewModel.OrderDocDADTData != null && _deliveryAdviceViewModel.OrderDocDADTData.Count > 0)
            {
                // Lines without a part number, such as the empty entry row, are ignored. The first
                // line that has one triggers the prompt, which is shown at most once.
                foreach (OrderDocDADTEntity orderDocDADTEntity in _deliveryAdviceViewModel.OrderDocDADTData)
                {
                    if (!string.IsNullOrEmpty(orderDocDADTEntity.PartNumber))
                    {
                        // The default button is the second one, No, so pressing Enter keeps the
                        // window open. Any answer other than No counts as agreeing to discard.
                        if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation,
                                            SystemVariables.ApplicationProductName,
                                            MessageBoxButtons.YesNo,
                                            System.Windows.Forms.MessageBoxIcon.Question,
                                            MessageBoxDefaultButton.Button2) != System.Windows.Forms.DialogResult.No)
                        {
                            // Yes leaves the loop, so later lines are not checked again and the
                            // close goes ahead.
                            break;
                        }
                        else
                        {
                            // No stops the close without calling DocumentSearchAndDelete.
                            return false;
                        }
                    }
                }
            }

            // This runs on every close that goes ahead, including one with no prompt.
            _deliveryAdviceViewModel.DocumentSearchAndDelete();
            return true;
            #endregion
        }

        /// <summary>
        /// This handler and the one below both send the window back to the home view through
        /// CommonFunctions.SetToHome.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void btnHomeclick_ItemClick_1(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        /// <summary>
        /// Decides, before a grid cell editor opens, whether it may open. The checks run in order
        /// and each returns as soon as it applies.
        /// </summary>
        private void DeliveryAdviceData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // The document number, notes and item columns are marked read-only and return at once.
            // Because they return before the customer check, they are never cancelled by it.
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(DeliveryAdviceViewModel.DAFieldName.DOCNUMBER, true))
            {
                e.Column.ReadOnly = true;
                return;
            }
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute
                (DeliveryAdviceViewModel.DAFieldName.NOTES, true))
            {
                e.Column.ReadOnly = true;
                return;
            }
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute
                (DeliveryAdviceViewModel.DAFieldName.ITEM, true))
            {
                e.Column.ReadOnly = true;
                return;
            }
            // Until a customer number is entered, every other column refuses to open an editor.
            // CustNumber must not be null here, since its Length is read.
            if (_deliveryAdviceViewModel.CustNumber.Length == 0)
            {
                e.Cancel = true;
                return;
            }
            // The bin column has two more conditions: bins must be allowed by the PL_BinAllow
            // setting, and the row must be an OrderDocDADTEntity whose Type is 1.
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute
                (DeliveryAdviceViewModel.DAFieldName.BIN, true))
            {
                if (!SystemVariables.PL_BinAllow)
                {
                    e.Cancel = true;
                    return;
                }
                else if (_deliveryAdviceViewModel.OrderDocDADTData != null && _deliveryAdviceViewModel.OrderDocDADTData.Count > 0 &&
                    DeliveryAdviceGrid.GetRow(e.RowHandle) is OrderDocDADTEntity &&
                    ((OrderDocDADTEntity)DeliveryAdviceGrid.GetRow(e.RowHandle)).Type != 1)
                {
                    // For example, a line with Type 2 cannot have a bin edited even when bins are
                    // allowed. Rows of another class, or an empty line collection, skip this check
                    // and are allowed.
                    e.Cancel = true;
                    return;
                }
            }
        }

        /// <summary>
        /// Spell checking is attached to each notes editor when it opens, because the grid creates
        /// its active editor only at that point.
        /// </summary>
        private void DeliveryAdviceData_ShownEditor(object sender, EditorEventArgs e)
        {
            try
            {
                if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute
                    (DeliveryAdviceViewModel.DAFieldName.NOTES, true))
                {
                    CommonFunctions.SetupSpellChecker(DeliveryAdviceData.ActiveEditor);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Shows the journal entry report when the view model has one and does nothing otherwise.
        /// </summary>
        private void DeliveryAdviceViewModel_EventOpenActiveReportViewer()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            if (_deliveryAdviceViewModel._arJEReports != null)
            {
                // The report's Period value becomes the viewer title, and the filter name is set
                // to "JEReport".
                activeReportViewerViewModel.ActiveReportViewerTitle = _deliveryAdviceViewModel._arJEReports.Period.Value;
                activeReportViewerViewModel.ReportFilterName = "JEReport";
                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_deliveryAdviceViewModel._arJEReports);
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                // The report is loaded into the viewer model's GrapeCity viewer and also given to
                // the ActiveReportViewer window as a document, and that window is shown modally.
                ActiveReportViewer activeReportViewer = new ActiveReportViewer(_deliveryAdviceViewModel._arJEReports.Document, false, activeReportViewerViewModel, _deliveryAdviceViewModel);
                activeReportViewer.ShowDialog();
            }
        }

        /// <summary>
        /// Shows the location bin picker and returns true only when it is accepted.
        /// </summary>
        private bool DeliveryAdviceViewModel_EventOpenInvLocBinForm(InvLocBinPickerViewModel invLocBinPickerViewModel)
        {
            InvLocBinPicker invLocBinPicker = new InvLocBinPicker(invLocBinPickerViewModel);
            if (invLocBinPicker.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }

        }

        /// <summary>
        /// Records the last key for the view model. The WPF Key value is converted to a Windows
        /// Forms Keys value through its virtual-key code. Shift+Tab is
        /// stored as the Keys.JunjaMode value so the view model can tell it apart from Tab.
        /// </summary>
        private void DeliveryAdviceData_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            _deliveryAdviceViewModel.Lastkeys = (Keys)System.Windows.Input.KeyInterop.VirtualKeyFromKey(e.Key);
            if (System.Windows.Input.Keyboard.Modifiers == System.Windows.Input.ModifierKeys.Shift && e.Key == System.Windows.Input.Key.Tab)
            {
                _deliveryAdviceViewModel.Lastkeys = Keys.JunjaMode;
            }
        }

        /// <summary>
        /// Shows the warehouse comparison window for the given view model; nothing is read back.
        /// </summary>
        private void DeliveryAdviceViewModel_EventOpenWHCompareForm(WHCompareViewModel whCompareViewModel)
        {
            WHCompare whCompare = new WHCompare(whCompareViewModel);
            whCompare.ShowDialog();
        }

        /// <summary>
        /// Changes how decimal cells are displayed.
        /// </summary>
        private void DeliveryAdviceGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Only columns whose field type is Decimal are handled; every other column keeps its
            // default text.
            if (e.Column.FieldType.Name == "Decimal")
            {
                if (e.Row != null)
                {
                    // Rows without a part number, such as the empty entry row, show blanks in
                    // every decimal column instead of zeros.
                    if (string.IsNullOrEmpty(((OrderDocDADTEntity)e.Row).PartNumber))
                    {
                        e.DisplayText = string.Empty;
                    }
                    else
                    {
                        if (e.Column.FieldName == "Qty")
                        {
                            // Qty is parsed back from the grid's text and shown with thousands
                            // separators and up to four decimals, with no trailing zeros. For
                            // example, 1234.5 shows as "1,234.5" and 2 shows as "2".
                            decimal d = decimal.Parse(e.DisplayText);
                            e.DisplayText = d.ToString("#,##0.####");
                        }
                        else if (e.Column.FieldName == "Price")
                        {
                            // Price always shows at least two decimals and at most four. For
                            // example, 1234.5 shows as "1,234.50" and 3.14159 rounds to "3.1416".
                            // Other decimal columns keep the grid's own text.
                            decimal d = decimal.Parse(e.DisplayText);
                            e.DisplayText = d.ToString("#,0.00##");
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Moves the grid's focus to its last row and always reports true to the view model.
        /// </summary>
        private bool DeliveryAdviceViewModel_EventGridLastrowFocus()
        {
            DeliveryAdviceGrid.View.MoveLastRow();
            return true;
        }
        #endregion
    }
}
