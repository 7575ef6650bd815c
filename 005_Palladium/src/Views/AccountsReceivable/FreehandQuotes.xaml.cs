/*
 * Code-behind for the freehand quote window. The constructor binds the window to its
 * FreehandQuotesViewModel and subscribes to the events the view model raises when it needs a
 * dialog, a grid action or a window change. Each handler builds the requested dialog, shows it
 * modally and passes results back through its return value or by writing properties on the view
 * model, such as customer name, picker dates, line location, price or tax code. Grid handlers
 * decide which cells may be edited, format decimal cells, and turn Enter or Tab on an empty part
 * number into an inventory pick. Closing first asks CloseForm whether unsaved lines may be
 * discarded, and detaches the handlers only once closing goes ahead.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using System.Windows.Input;
using DevExpress.Xpf.Editors.Settings;
using Palladium.ViewModels.CRM;
using Palladium.Views.CRM;
using Palladium.Views.ReportViewer;
using System.IO;

namespace Palladium.Views.AccountsReceivable
{
    public partial class FreehandQuotes
    {
        #region Private Members

        /// <summary>
        /// The view model this window displays and serves. The handlers below read from it and
        /// write results back into it, and it is also the DataContext for the XAML bindings.
        /// </summary>
        private readonly FreehandQuotesViewModel _freehandQuotesViewModel;

        #endregion Private Members

        #region Constructors

        /// <summary>
        /// The view model never opens windows itself: it raises these events and waits for the bool
        /// or void result, so every subscription added here is the path by which one of its dialogs
        /// appears. OnClosing removes them again; a subscription added here also needs a matching
        /// removal there.
        /// </summary>
        public FreehandQuotes(FreehandQuotesViewModel freehandQuotesViewModel)
        {
            InitializeComponent();
            _freehandQuotesViewModel = freehandQuotesViewModel;
            DataContext = _freehandQuotesViewModel;
            _freehandQuotesViewModel.EventOpenSalesDocPickerForm += FreehandQuotesViewModel_EventOpenSalesDocPickerForm;
            _freehandQuotesViewModel.EventOpenFileBrowserForm += FreehandQuotesViewModel_EventOpenFileBrowserForm;
            _freehandQuotesViewModel.EventOpenSalesForm += FreehandQuotesViewModel_EventOpenSalesForm;
            _freehandQuotesViewModel.EventOpenPurchaseForm += FreehandQuotesViewModel_EventOpenPurchaseForm;
            _freehandQuotesViewModel.EventOpenInventoryPickerForm += FreehandQuotesViewModel_EventOpenInventoryPickerForm;
            _freehandQuotesViewModel.EventOpenCustomerPickerForm += FreehandQuotesViewModel_EventOpenCustomerPickerForm;
            _freehandQuotesViewModel.EventOpenInventoryUpsellsForm += FreehandQuotesViewModel_EventOpenInventoryUpsellsForm;
            _freehandQuotesViewModel.EventOpenPriceCheck += FreehandQuotesViewModel_EventOpenPriceCheck;
            _freehandQuotesViewModel.EventOpenFormsSetupForm += FreehandQuotesViewModel_EventOpenFormsSetupForm;
            _freehandQuotesViewModel.EventCloseForm += FreehandQuotesViewModel_EventCloseForm;
            _freehandQuotesViewModel.EventOpenSalesOrderReasonCodeForm += FreehandQuotesViewModel_EventOpenSalesOrderReasonCodeForm;
            _freehandQuotesViewModel.EventOpenOptDocLines += FreehandQuotesViewModel_EventOpenOptDocLines;
            _freehandQuotesViewModel.EventOpenInventoryUpsellForm += FreehandQuotesViewModel_EventOpenInventoryUpsellForm;
            _freehandQuotesViewModel.EventOpenImagesForm += FreehandQuotesViewModel_EventOpenImagesForm;
            _freehandQuotesViewModel.EventFocussedGridCell += FreehandQuotesViewModel_EventFocussedGridCell;
            _freehandQuotesViewModel.EventOpenProjectAllocationForm += FreehandQuotesViewModel_EventOpenProjectAllocationForm;
            _freehandQuotesViewModel.EventOpenUserEnteredForm += FreehandQuotesViewModel_EventOpenUserEnteredForm;
            _freehandQuotesViewModel.EventOpenAuthorization += FreehandQuotesViewModel_EventOpenAuthorization;
            _freehandQuotesViewModel.EventOpenInvItemContainers += FreehandQuotesViewModel_EventOpenInvItemContainers;
            _freehandQuotesViewModel.EventGetIndexOfCell += FreehandQuotesViewModel_EventGetIndexOfCell;
            _freehandQuotesViewModel.EventOpenInventoryLocationPicker += FreehandQuotesViewModel_EventOpenInventoryLocationPicker;
            _freehandQuotesViewModel.EventOpenExtendedDescription += FreehandQuotesViewModel_EventOpenExtendedDescription;
            _freehandQuotesViewModel.EventOpenSalesPrice += FreehandQuotesViewModel_EventOpenSalesPrice;
            _freehandQuotesViewModel.EventOpenTaxCodePicker += FreehandQuotesViewModel_EventOpenTaxCodePicker;
            _freehandQuotesViewModel.EventOpenTaxLinePicker += FreehandQuotesViewModel_EventOpenTaxLinePicker;
            _freehandQuotesViewModel.EventOpenVendorPickerForm += FreehandQuotesViewModel_EventOpenVendorPickerForm;
            _freehandQuotesViewModel.EventOpenInventoryVendorPickerForm += FreehandQuotesViewModel_EventOpenInventoryVendorPickerForm;
            _freehandQuotesViewModel.EventOpenGoogleMapForm += FreehandQuotesViewModel_EventOpenGoogleMapForm;
            _freehandQuotesViewModel.EventOpenItemWeightForm += FreehandQuotesViewModel_EventOpenItemWeightForm;
            _freehandQuotesViewModel.EventOpenDeliveryCostForm += FreehandQuotesViewModel_EventOpenDeliveryCostForm;
            _freehandQuotesViewModel.EventOpenPurchasesCopySO += FreehandQuotesViewModel_EventOpenPurchasesCopySO;
            _freehandQuotesViewModel.EventOpenInvJournalCodes += FreehandQuotesViewModel_EventOpenInvJournalCodes;
            _freehandQuotesViewModel.EventOpenMandatoryFieldsForm += FreehandQuotesViewModel_EventOpenMandatoryFieldsForm;
            _freehandQuotesViewModel.EventHideFreehandGridRow += FreehandQuotesViewModel_EventHideSalesGridRow;
            _freehandQuotesViewModel.EventGridLastrowFocus += FreehandQuotesViewModel_EventGridLastrowFocus;
            _freehandQuotesViewModel.EventOpenActiveReportViewer += _freehandQuotesViewModel_EventOpenActiveReportViewer;
            _freehandQuotesViewModel.EventOpenAttachementForm += _freehandQuotesViewModel_EventOpenAttachementForm;
            _freehandQuotesViewModel.EventOpenCRMUserProcessingForm += _freehandQuotesViewModel_EventOpenCRMUserProcessingForm;
            // Spell checking is attached to the notes box only after InitializeComponent has
            // created txtNotes.
            CommonFunctions.SetupSpellChecker(txtNotes);
            Loaded += DocumentPicker_Loaded;
        }

        /// <summary>
        /// Handles Loaded for this window and moves the initial focus to the search button.
        /// </summary>
        void DocumentPicker_Loaded(object sender, RoutedEventArgs e)
        {
            // Wait until the form is loaded, and then focus
            // to the first control.
            Dispatcher theDispatcher = Application.Current.MainWindow.Dispatcher;
            // The call is posted twice, the outer post at Send priority and the inner one at the
            // default priority, so SetFocusIntoNodeEditor runs in a later dispatcher pass than the
            // Loaded event itself. The main window's dispatcher is used, not this window's own.
            theDispatcher.BeginInvoke(
                new Action(
                    () => theDispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor), null)), DispatcherPriority.Send, null
                          );
        }
        private void SetFocusIntoNodeEditor()
        {
            btnSearch.Focus();
        }

        /// <summary>
        /// Shows the e-mail attachment dialog. On OK, each selected attachment is written to disk
        /// and its file name is recorded in Paths when that list exists. Returns true on OK even
        /// when nothing was selected, and false on cancel.
        /// </summary>
        bool _freehandQuotesViewModel_EventOpenAttachementForm()
        {
            EmailDocumentAttachments emailDocumentAttachments = new EmailDocumentAttachments(_freehandQuotesViewModel.emailDocumentAttachmentsViewModel);
            if (emailDocumentAttachments.ShowDialog() == true)
            {
                if (_freehandQuotesViewModel.emailDocumentAttachmentsViewModel.Attachments != null && _freehandQuotesViewModel.emailDocumentAttachmentsViewModel.Attachments.Count > 0)
                {
                    // The ListViewItem position (item.Index) is used as the index into
                    // SearchedFiles, so the attachment list and SearchedFiles must hold the same
                    // files in the same order.
                    foreach (System.Windows.Forms.ListViewItem item in _freehandQuotesViewModel.emailDocumentAttachmentsViewModel.Attachments)
                    {
                        if (item.Selected)
                        {
                            // WriteAllBytes creates the file at FileName or overwrites one already
                            // there, using the stored bytes of that searched file.
                            System.IO.File.WriteAllBytes(_freehandQuotesViewModel.SearchedFiles[item.Index].FileName, _freehandQuotesViewModel.SearchedFiles[item.Index].File);
                            if (_freehandQuotesViewModel.Paths != null)
                            {
                                _freehandQuotesViewModel.Paths.Add(_freehandQuotesViewModel.SearchedFiles[item.Index].FileName);
                            }
                        }
                    }
                }
                return true;
            }
            else
                return false;
        }

        /// <summary>
        /// Shows the report prepared by the view model in the report viewer. Any exception while
        /// building or showing the viewer is swallowed and reported to the view model only as
        /// false.
        /// </summary>
        bool _freehandQuotesViewModel_EventOpenActiveReportViewer()
        {
            try
            {
                ActiveReportViewer activeReportViewer = new ActiveReportViewer(_freehandQuotesViewModel.report, false, _freehandQuotesViewModel.activeReportViewerViewModel,_freehandQuotesViewModel);
                activeReportViewer.ShowDialog();
                return true;
            }
            catch
            {
                return false;
            }
        }
        #endregion Constructors

        #region Private Methods

        /// <summary>
        /// Re-reads the grid's data so that rows the view model has just marked hidden disappear
        /// from view.
        /// </summary>
        private void FreehandQuotesViewModel_EventHideSalesGridRow()
        {
            FreehandGrid.RefreshData();
        }

        /// <summary>
        /// Opens the customer picker with a fresh pick view model. On OK, the chosen name goes into
        /// CustNameTemp, which the sales conversion in FreehandQuotesViewModel_EventOpenSalesForm
        /// later copies into the new sales document.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenCustomerPickerForm()
        {
            CustomerPickViewModel salesOrderCustomerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);   //#3717
            var custFormPicker = new CustomerPicker(salesOrderCustomerPickViewModel);
            if (custFormPicker.ShowDialog() == true)
            {
                _freehandQuotesViewModel.CustNameTemp = salesOrderCustomerPickViewModel.CustName;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Like most picker handlers here, this returns true only when ShowDialog returns true. A
        /// false or null dialog result (closed without a result) gives false.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenInventoryUpsellsForm(InvUpsellItemsViewModel inventoryUpsellViewModel)
        {
            var invUpsellItems = new InvUpsellItems(inventoryUpsellViewModel);
            if (invUpsellItems.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Loads the picker's data first. For a sales freehand quote no window is shown and success
        /// depends only on whether NewPart already holds text: an empty NewPart returns false.
        /// Otherwise the picker is shown modally and its OK result is returned.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenInventoryPickerForm(InventoryPickerViewModel inventoryPickerViewmodel)
        {
            inventoryPickerViewmodel.InitializeData(true);
            var inventoryPickerForm = new InventoryPicker(inventoryPickerViewmodel);
            if (inventoryPickerViewmodel.IsSalesFreehandQuotes)
            {
                if (inventoryPickerViewmodel.NewPart.Length == 0)
                {
                    return false;
                }
            }
            else
            {
                FreehandGrid.CurrentColumn = null; //Need to reset Current Column because it throws validation error if cost is not entered and user press escape(cancel) from picker. 
                if (inventoryPickerForm.ShowDialog() != true)
                    return false;                
            }
            return true;
        }

        /// <summary>
        /// Finds a form type by the name "clWPFOptions" through CommonFunction.GetPalladiumWinForm,
        /// creates an instance and calls OpenConvertAPFromFreehandQuotes on it by reflection,
        /// passing transfer type, a list snapshot of the lines, document number and customer name.
        /// If either the type or the method is not found, nothing happens and no error is shown.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenPurchaseForm()
        {
            Type type = CommonFunction.GetPalladiumWinForm("clWPFOptions");
            if (type != null)
            {
                object objOptions = Activator.CreateInstance(type);
                System.Reflection.MethodInfo method = type.GetMethod("OpenConvertAPFromFreehandQuotes");
                if (method != null)
                    method.Invoke(objOptions, new object[]{
                        _freehandQuotesViewModel.TransferType,
	                    _freehandQuotesViewModel.FreehandEntites.ToList(),
	                    _freehandQuotesViewModel.DocNumber,
	                    _freehandQuotesViewModel.CustName
	                });
            }
        }

        /// <summary>
        /// The picker's width comes from its view model. Start and end dates are copied back to the
        /// quote view model whatever the dialog result, so a range chosen and then cancelled is
        /// still kept for the next pick.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            var salesDocPicker = new SalesDocPicker(salesDocPickerViewModel) { Width = salesDocPickerViewModel.WindowWidth };
            var returnValue = salesDocPicker.ShowDialog();
            _freehandQuotesViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _freehandQuotesViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;
            if (returnValue == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Opens the file browser for the given transaction type and key, labelled with the quote's
        /// customer. After it closes, the view model's FileCount is refreshed from the browser's
        /// attachment count, whether files were added or not.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenFileBrowserForm(FileBrowserTransactionTypes transType, string guid)
        {
            FileBrowserViewModel fileBrowserViewModel = new FileBrowserViewModel(transType, guid, "");
            fileBrowserViewModel.CustomerName = _freehandQuotesViewModel.CustName;
            var filebrowser = new FileBrowser(fileBrowserViewModel);
            filebrowser.ShowDialog();
            filebrowser.Close();
            _freehandQuotesViewModel.FileCount = fileBrowserViewModel.AttachmentCount;
        }

        /// <summary>
        /// Converts the current freehand quote into a sales quote ("SQ"), sales order ("SO") or
        /// sales invoice ("SI") according to TransferType, after a Yes/No confirmation. Any other
        /// TransferType does nothing. Exceptions from building or showing the sales window are
        /// shown in ErrorDialog.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenSalesForm()
        {
            try
            {
                switch (_freehandQuotesViewModel.TransferType)
                {
                    case "SQ":
                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransferQuotationToSalesQuotes, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                        {
                            return;
                        }
                        else
                        {
                            // Each branch follows the same order: build the sales view model, load
                            // its form, set IsLoadingOrConverting while the customer from
                            // CustNameTemp is applied and the quote is loaded into it, then clear
                            // the flag. Between setting and clearing it, the sales view model
                            // knows it is converting this quote rather than editing.
                            Palladium.ViewModels.AccountsReceivable.SalesViewModel sales = new Palladium.ViewModels.AccountsReceivable.SalesViewModel(ARSalesType.SalesQuotes, false,false,false,"",false);
                            sales.LoadTheForm();
                            sales.IsLoadingOrConverting = true;
                            sales.IsSalesFreeHandQuotes = true;
                            sales.SalesFQDocNumber = this._freehandQuotesViewModel.DocNumber;
                            sales.CustName = _freehandQuotesViewModel.CustNameTemp;
                            sales.SetCustomer(false,false,false);//fix for #502
                            sales.LoadDocument(_freehandQuotesViewModel.DocNumber);
                            sales.IsLoadingOrConverting = false;
                            var freehandToSalesQuotes = new Sales(sales);
                            // This window is closed before the new sales quote is shown. Close
                            // runs OnClosing, so CloseForm's discard check and
                            // DocumentSearchAndDelete apply at this point.
                            Close();
                            freehandToSalesQuotes.ShowDialog();
                        }
                        break;
                    case "SO":
                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransferQuotationToSalesOrder, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                        {
                            return;
                        }
                        else
                        {
                            // Unlike the quote and invoice branches, the order is shown while this
                            // window stays open. Afterwards, an empty CustName on the sales view
                            // model closes only the order window; any name leaves this window to
                            // be closed.
                            bool formClose = false;
                            Palladium.ViewModels.AccountsReceivable.SalesViewModel sales = new Palladium.ViewModels.AccountsReceivable.SalesViewModel(ARSalesType.SalesOrder, false,false,false,"",false);
                            sales.LoadTheForm();
                            sales.IsLoadingOrConverting = true;
                            sales.IsSalesFreeHandQuotes = true;
                            sales.SalesFQDocNumber = this._freehandQuotesViewModel.DocNumber;
                            sales.CustName = _freehandQuotesViewModel.CustNameTemp;
                            sales.SetCustomer(false,false,false);//fix for #502
                            sales.LoadDocument(_freehandQuotesViewModel.DocNumber);
                            var freehandToSalesOrder = new Sales(sales);
                            freehandToSalesOrder.ShowDialog();
                            if (string.IsNullOrEmpty(sales.CustName))
                                freehandToSalesOrder.Close();
                            else
                                formClose = true;

                            // For the order branch the flag is cleared only after the order dialog
                            // has returned, so it stays set for the whole time the order is being
                            // edited.
                            sales.IsLoadingOrConverting = false;
                            if (formClose)
                                Close();
                        }
                        break;
                    case "SI":
                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransferQuotationToSalesInvoice, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                        {
                            return;
                        }
                        else
                        {
                            Palladium.ViewModels.AccountsReceivable.SalesViewModel sales = new Palladium.ViewModels.AccountsReceivable.SalesViewModel(ARSalesType.SalesInvoice, false,false,false,"",false);
                            sales.LoadTheForm();
                            sales.IsLoadingOrConverting = true;
                            sales.IsSalesFreeHandQuotes = true;
                            sales.SalesFQDocNumber = this._freehandQuotesViewModel.DocNumber;
                            sales.CustName = _freehandQuotesViewModel.CustNameTemp;
                            sales.SetCustomer(false, false, false);//fix for #502
                            // The invoice branch loads the quote with LoadInv, where the quote and
                            // order branches call LoadDocument.
                            sales.LoadInv(_freehandQuotesViewModel.DocNumber);
                            sales.IsLoadingOrConverting = false;
                            var freehandToSalesInvoice = new Sales(sales);
                            Close();
                            freehandToSalesInvoice.ShowDialog();
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens price check with empty values, so nothing from the current quote is passed in.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenPriceCheck()
        {
            var priceCheck = new PriceCheck(new PriceCheckViewModel("", "", "", false));
            priceCheck.ShowDialog();
        }

        /// <summary>
        /// Constructing FormsSetup can already leave it marked closed; in that case no dialog is
        /// shown.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenFormsSetupForm()
        {
            var formsSetup = new ControlPanel.FormsSetup();

            if (!formsSetup.IsWindowClosed) // #4022 [Visual Hint]
                formsSetup.ShowDialog();            
        }

        /// <summary>
        /// Closing goes through OnClosing, so a view-model request to close can still be refused by
        /// CloseForm.
        /// </summary>
        private void FreehandQuotesViewModel_EventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// DialogResult != false treats a null result (window closed without setting one) as
        /// success. Only an explicit false returns false.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel salesOrderReasonCodeViewModel)
        {
            var salesOrderReasonCode = new SalesOrderReasonCodePicker(salesOrderReasonCodeViewModel,false);
            salesOrderReasonCode.ShowDialog();
            return salesOrderReasonCode.DialogResult != false;
        }

        /// <summary>
        /// Shows the optional document lines dialog over the given grid data and returns true only
        /// on OK. The isMandatory flag is not passed to the dialog.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenOptDocLines(OptDocLinesViewModel optDOcLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity, bool isMandatory)
        {
            var optDocLines = new OptDocLines(optDOcLinesViewModel, optDocLinesGridDataFillEntity);
            if (optDocLines.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Builds a fresh upsell view model that shares the quote view model's InventoryUpsellList,
        /// and returns true only on OK.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenInventoryUpsellForm()
        {
            var inventoryUpsellViewModel = new InventoryUpsellViewModel()
            {
                InventoryUpsellList = _freehandQuotesViewModel.InventoryUpsellList
            };
            var inventoryUpsell = new InventoryUpsell(inventoryUpsellViewModel);
            return (inventoryUpsell.ShowDialog() == true);
        }

        /// <summary>
        /// Images for the part are loaded into the view model before the window is created, so the
        /// window opens already filled.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenImagesForm(string partNumber)
        {
            var inventoryImagesViewModel = new InventoryImagesViewModel();
            inventoryImagesViewModel.InventoryImagesLoad(partNumber);
            var inventoryImages = new InventoryImages(inventoryImagesViewModel);
            inventoryImages.ShowDialog();
        }

        /// <summary>
        /// Moves grid focus to the given row handle and to the column whose FieldName matches. If
        /// no column matches, FirstOrDefault gives null and no column ends up focused.
        /// </summary>
        private void FreehandQuotesViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            FreehandData.FocusedRowHandle = row;
            FreehandData.FocusedColumn = FreehandGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault(); 
        }

        /// <summary>
        /// Open Project Allocation form for displaying, inserting, editing or deleting allocations.
        /// </summary>
        /// <param name="allocationtype">Allocation type</param>
        private void FreehandQuotesViewModel_EventOpenProjectAllocationForm(ProjectAllocationType allocationtype)
        {
            // Allocations are keyed by the quote's current DocNumber together with the requested
            // allocation type.
            var prjAllocationsForm = new Palladium.Common.ProjectsAllocations(new ProjectsAllocationsViewModel(_freehandQuotesViewModel.DocNumber, allocationtype));
            prjAllocationsForm.ShowDialog();
        }

        /// <summary>
        /// Shows who entered the document and when; entryDate may be null.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenUserEnteredForm(string user, DateTime? entryDate)
        {
            var userEnteredForm = new UserEntered(user, entryDate);
            userEnteredForm.ShowDialog();
        }

        /// <summary>
        /// Returns true only when the authorization dialog closes with OK.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            var authorizationForm = new Authorization(authorizationViewModel);
            return (authorizationForm.ShowDialog() == true);
        }

        /// <summary>
        /// Returns true only when the container dialog closes with OK.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenInvItemContainers(List<InvItemContainersEntity> containerList)
        {
            var invItemContainer = new InventoryItemContainer(containerList);
            if (invItemContainer.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Copies the focused row handle, the focused column's visible index and its field name
        /// into the view model. When no column is focused, reading FocusedColumn throws and the
        /// exception is swallowed; the row index is already updated by then, but the column index
        /// and field name keep their earlier values.
        /// </summary>
        private void FreehandQuotesViewModel_EventGetIndexOfCell()
        {
            try
            {
                _freehandQuotesViewModel.SelectedRowIndex = FreehandData.FocusedRowHandle;
                _freehandQuotesViewModel.SelectedColumnIndex = FreehandData.FocusedColumn.VisibleIndex;
                _freehandQuotesViewModel.FieldName = FreehandData.FocusedColumn.FieldName;
            }
            catch { }            
        }

        /// <summary>
        /// On OK, the chosen location is written to the line at position row in FreehandEntites and
        /// also becomes the view model's default location for later lines. The row value is used as
        /// a collection position, so it must line up with the entity order.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType)
        {
            var invLocationPickerViewModel = new InvLocationPickerViewModel(partNumber, isShowWarehousesOnly, itemServJourType);
            var invLocationPicker = new InvLocationPicker(invLocationPickerViewModel);
            if (invLocationPicker.ShowDialog() == true)
            {
                _freehandQuotesViewModel.FreehandEntites.ElementAt(row).Location = invLocationPickerViewModel.SelectedLocationEntity.Location;
                _freehandQuotesViewModel.DefaultInvLocation = invLocationPickerViewModel.SelectedLocationEntity.Location;
                FreehandGrid.CurrentColumn = null; //Need to reset Current Column because it throws validation error if location is blank and user press escape(cancel) from picker. 
                return true;
            }
            return false;
        }

        /// <summary>
        /// Edits the extended description of the line at position row in a separate view model. The
        /// text is written back only on OK, while the current column is reset in both cases.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenExtendedDescription(int row)
        {
            var extendedDescriptionViewModel = new ExtendedDescriptionViewModel();

            extendedDescriptionViewModel.Description = _freehandQuotesViewModel.FreehandEntites.ElementAt(row).PartExtendedDesc;
            var invUpsellItems = new ExtendedDescription(extendedDescriptionViewModel);

            if (invUpsellItems.ShowDialog() == true)
            {
                _freehandQuotesViewModel.FreehandEntites.ElementAt(row).PartExtendedDesc = extendedDescriptionViewModel.Description;
            }
            FreehandGrid.CurrentColumn = null; //Need to reset Current Column because it throws validation error if cost is not entered and user press escape(cancel) from picker. 
        }

        /// <summary>
        /// When PriceEntities is null, no picker is shown and false is returned. On OK, the
        /// selected price's Selling value becomes the line's Price.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenSalesPrice(int row, SalesPricePickerViewModel salesPricePickerViewModel)
        {
            var salesPricePicker = new SalesPricePicker(salesPricePickerViewModel);

            if (salesPricePickerViewModel.PriceEntities != null)
            {
                if (salesPricePicker.ShowDialog() == true)
                {
                    _freehandQuotesViewModel.FreehandEntites.ElementAt(row).Price = salesPricePickerViewModel.SelectedPrice.Selling;
                    FreehandGrid.CurrentColumn = null; //Need to reset Current Column because it throws validation error if cost is not entered and user press escape(cancel) from picker. 
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Copies each tax code's Code and Description into the picker's list. On OK, the line
        /// takes the chosen code. If the line's TaxObj is a tax line, it is given the new code and
        /// the line's Tax is recomputed from ReturnTotalTax unless the line reports itself not
        /// valid. Returns true on OK even when TaxObj is null.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenTaxCodePicker(int row, clTaxCodes taxCodes)
        {
            var taxCodePickerViewModel = new TaxCodePickerViewModel();
            taxCodePickerViewModel.TaxCodeItemEntities = new System.Collections.ObjectModel.ObservableCollection<TaxCodeEntity>();

            foreach (clTaxCode taxCode in taxCodes)
            {
                var taxCodeItemEntity = new TaxCodeEntity()
                {
                    TaxCode = taxCode.Code,
                    Description = taxCode.Description
                };

                taxCodePickerViewModel.TaxCodeItemEntities.Add(taxCodeItemEntity);
            }

            var taxCodePicker = new TaxCodePicker(taxCodePickerViewModel);
            if (taxCodePicker.ShowDialog() == true)
            {
                _freehandQuotesViewModel.FreehandEntites.ElementAt(row).TaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;

                // TaxObj is cast directly to clTaxLine; a null TaxObj passes the cast and skips
                // the tax update.
                var freehandTaxLine = (clTaxLine)_freehandQuotesViewModel.FreehandEntites.ElementAt(row).TaxObj;

                if (freehandTaxLine != null)
                {
                    freehandTaxLine.InputTaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;
                    if (!freehandTaxLine.LineNotValid)
                    {
                        _freehandQuotesViewModel.FreehandEntites.ElementAt(row).Tax = freehandTaxLine.ReturnTotalTax();
                    }
                    FreehandGrid.CurrentColumn = null; //Need to reset Current Column because it throws validation error if cost is not entered and user press escape(cancel) from picker. 
                }
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns true only when a tax line is chosen with OK.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel)
        {
            var taxLinePicker = new TaxLinePicker(taxLinePickerViewModel);
            if (taxLinePicker.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns true only when the vendor picker closes with OK.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenVendorPickerForm(VendorPickViewModel vendorPickViewModel)
        {
            var vendorPickerForm = new VendorPicker(vendorPickViewModel);
            if (vendorPickerForm.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns true only when the inventory vendor picker closes with OK.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenInventoryVendorPickerForm(InvVendorPickerViewModel invVendorPickerViewModel)
        {
            var invVendorPickerForm = new InvVendorPicker(invVendorPickerViewModel);
            if (invVendorPickerForm.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Shows the ship-to text on a map. When a customer name is set, every occurrence of it is
        /// removed from ShipDescription first, so only the address part is looked up. Example:
        /// "Acme 1 Main St" with customer "Acme" becomes " 1 Main St". The map window opens with
        /// Show, so it is not modal.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenGoogleMapForm()
        {
            var googleMap = new GoogleMaps();
            if (!string.IsNullOrEmpty(_freehandQuotesViewModel.CustomerName))
            {
                googleMap.SetLocation(_freehandQuotesViewModel.ShipDescription.Replace(_freehandQuotesViewModel.CustomerName, ""));
            }
            else
            {
                googleMap.SetLocation(_freehandQuotesViewModel.ShipDescription);
            }
            googleMap.Show();
        }

        /// <summary>
        /// Decides, in order, whether a grid cell may open its editor. With multi-currency enabled
        /// and no currency chosen, no cell can be edited. On a line without a part number, only the
        /// part number cell can be edited. The first rule that matches cancels the editor and
        /// returns.
        /// </summary>
        private void FreehandData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            if (string.IsNullOrEmpty(_freehandQuotesViewModel.SelectedCurrencyCode) && SystemVariables.PL_MulticurrencyEnabled)
            {
                e.Cancel = true;
                return;
            }

            // A null or empty part number is caught by the first test and a blank one such as "
            // " by the second; either way only the PartNumber column stays editable.
            if (string.IsNullOrEmpty(_freehandQuotesViewModel.SelectedFreehandItem.PartNumber) || string.IsNullOrWhiteSpace(_freehandQuotesViewModel.SelectedFreehandItem.PartNumber))
            {
                if (e.Column.FieldName != FreehandFieldName.PartNumber.GetDescriptionAttribute())
                {
                    e.Cancel = true;
                    return;
                }
            }
            //#3179 Start
            if (e.Column.FieldName == FreehandFieldName.TaxCodeButton.GetDescriptionAttribute() && _freehandQuotesViewModel.TaxCodes.TaxNotSetup)
            {
                e.Cancel = true;
                return;
            }
            // The Tax cell is blocked when tax is not set up or the line has no tax code.
            // Otherwise it falls through to the ReadOnly rule further down, so its editor opens
            // but is read-only.
            if (e.Column.FieldName == FreehandFieldName.Tax.GetDescriptionAttribute())
            {
                if (_freehandQuotesViewModel.TaxCodes.TaxNotSetup || string.IsNullOrEmpty(_freehandQuotesViewModel.SelectedFreehandItem.TaxCode))
                {
                    e.Cancel = true;
                    return;
                }
            }
            //#3179 End
            if (e.Column.FieldName == FreehandFieldName.SalesPerson.GetDescriptionAttribute())
            {
                if (!_freehandQuotesViewModel.IsARSalesPersonChangeApproval || !_freehandQuotesViewModel.CurrentUserIsAdmin)
                {
                    if (_freehandQuotesViewModel.IsAdjusting && Convert.ToString(_freehandQuotesViewModel.SelectedFreehandItem.LineNo).Length > 0)
                    {
                        e.Cancel = true;
                        return;
                    }
                }
            }

            // Setting ReadOnly changes the column itself, not just this cell, so Tax, NumberField
            // and TaxCidCode stay read-only for every row once an editor has been requested on
            // them.
            if (e.Column.FieldName == FreehandFieldName.Tax.GetDescriptionAttribute())
            {
                e.Column.ReadOnly = true;
                return;
            }

            if (e.Column.FieldName == FreehandFieldName.NumberField.GetDescriptionAttribute())
            {
                e.Column.ReadOnly = true;
                return;
            }
            if(e.Column.FieldName == FreehandFieldName.TaxCidCode.GetDescriptionAttribute()) //#3102
            {
                e.Column.ReadOnly = true;
                return;
            }
        }

        /// <summary>
        /// Returns true only when the delivery cost dialog closes with OK.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenDeliveryCostForm(Palladium.ViewModels.AccountsReceivable.DeliveryCostsViewModel deliveryCostsViewModel)
        {
            var deliveryCosts = new DeliveryCosts(deliveryCostsViewModel);
            if (deliveryCosts.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Shows the item weights for review; the dialog result is not used.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList)
        {
            var itemWeight = new ItemWeight(itemWeightList);
            itemWeight.ShowDialog();
        }

        private void txtCustName_Validate(object sender, DevExpress.Xpf.Editors.ValidationEventArgs e)
        {
        }

        /// <summary>
        /// Each time the grid gets focus, the vendor message is made visible.
        /// </summary>
        private void FreehandData_GotFocus(object sender, RoutedEventArgs e)
        {
            _freehandQuotesViewModel.IsVendorMessageVisible = true;
        }

        /// <summary>
        /// The view model's picker dates are read from the copy-SO view model before the dialog
        /// opens, not after it. Returns true only on OK.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenPurchasesCopySO(PurchasesCopySOViewModel purchaseViewModel)
        {
            var freehandPickerForm = new PurchasesCopySO(purchaseViewModel);
            _freehandQuotesViewModel.PickerStartDate = purchaseViewModel.StartDate;
            _freehandQuotesViewModel.PickerEndDate = purchaseViewModel.EndDate;
            if (freehandPickerForm.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Hands row validation to the view model; nothing is set on the grid's event args here.
        /// </summary>
        private void FreehandData_ValidateRow(object sender, GridRowValidationEventArgs e)
        {
            _freehandQuotesViewModel.RowValidation();
        }

        /// <summary>
        /// Returns the application to its home screen from this window.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void btnHomeClick_ItemClick1(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        /// <summary>
        /// The code builder is opened on the view model after the window is created and before it
        /// is shown.
        /// </summary>
        private void FreehandQuotesViewModel_EventOpenInvJournalCodes(InvJournalCodesViewModel invJournalCodesViewModel)
        {
            var invJournalCodes = new InvJournalCodes(invJournalCodesViewModel);
            invJournalCodesViewModel.OpenCodeBuilder();
            invJournalCodes.ShowDialog();
        }

        /// <summary>
        /// Only an explicit OK counts; a null result from the mandatory fields dialog returns
        /// false.
        /// </summary>
        private bool FreehandQuotesViewModel_EventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            var mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();
            return mandatoryFields.DialogResult == true;
        }

        /// <summary>
        /// For decimal columns, cells on lines with no part number show as empty, so placeholder
        /// rows show no zeros. On Qty, the grid's text is re-parsed and shown with group separators
        /// and up to four decimals. Example: 1234.5000 shows as "1,234.5" and 2.0000 as "2".
        /// </summary>
        private void FreehandGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal")
            {
                if(e.Row != null)
                {
                    var freehandQuotesEntity = (FreehandQuotesEntity)e.Row;
                    if(freehandQuotesEntity != null)
                    {
                        if (string.IsNullOrEmpty(freehandQuotesEntity.PartNumber))
                        {
                            e.DisplayText = string.Empty;
                            return;
                        }
                        else
                        {
                            if (e.Column.FieldName == "Qty")
                            {
                                // Parsing and formatting both use the current culture, so the
                                // separators follow the user's regional settings.
                                decimal value = Decimal.Parse(e.DisplayText);
                                e.DisplayText = value.ToString("#,##0.####");
                            }
                        }
                    }
                }
            }
        }        

        /// <summary>
        /// Moves the grid to its last row and always reports success.
        /// </summary>
        bool FreehandQuotesViewModel_EventGridLastrowFocus()
        {
            FreehandGrid.View.MoveLastRow();
            return true;
        }

        /// <summary>
        /// When CloseForm refuses, Cancel stays true and the handlers stay attached; the base
        /// method is still called so other closing logic sees the cancelled event.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            e.Cancel = !CloseForm();
            if (e.Cancel)
            {
                base.OnClosing(e);
                return;
            }
            _freehandQuotesViewModel.EventOpenSalesDocPickerForm -= FreehandQuotesViewModel_EventOpenSalesDocPickerForm;
            _freehandQuotesViewModel.EventOpenFileBrowserForm -= FreehandQuotesViewModel_EventOpenFileBrowserForm;
            _freehandQuotesViewModel.EventOpenSalesForm -= FreehandQuotesViewModel_EventOpenSalesForm;
            _freehandQuotesViewModel.EventOpenPurchaseForm -= FreehandQuotesViewModel_EventOpenPurchaseForm;
            _freehandQuotesViewModel.EventOpenInventoryPickerForm -= FreehandQuotesViewModel_EventOpenInventoryPickerForm;
            _freehandQuotesViewModel.EventOpenCustomerPickerForm -= FreehandQuotesViewModel_EventOpenCustomerPickerForm;
            _freehandQuotesViewModel.EventOpenInventoryUpsellsForm -= FreehandQuotesViewModel_EventOpenInventoryUpsellsForm;
            _freehandQuotesViewModel.EventOpenPriceCheck -= FreehandQuotesViewModel_EventOpenPriceCheck;
            _freehandQuotesViewModel.EventOpenFormsSetupForm -= FreehandQuotesViewModel_EventOpenFormsSetupForm;
            _freehandQuotesViewModel.EventCloseForm -= FreehandQuotesViewModel_EventCloseForm;
            _freehandQuotesViewModel.EventOpenSalesOrderReasonCodeForm -= FreehandQuotesViewModel_EventOpenSalesOrderReasonCodeForm;
            _freehandQuotesViewModel.EventOpenOptDocLines -= FreehandQuotesViewModel_EventOpenOptDocLines;
            _freehandQuotesViewModel.EventOpenInventoryUpsellForm -= FreehandQuotesViewModel_EventOpenInventoryUpsellForm;
            _freehandQuotesViewModel.EventOpenImagesForm -= FreehandQuotesViewModel_EventOpenImagesForm;
            _freehandQuotesViewModel.EventFocussedGridCell -= FreehandQuotesViewModel_EventFocussedGridCell;
            _freehandQuotesViewModel.EventOpenProjectAllocationForm -= FreehandQuotesViewModel_EventOpenProjectAllocationForm;
            _freehandQuotesViewModel.EventOpenUserEnteredForm -= FreehandQuotesViewModel_EventOpenUserEnteredForm;
            _freehandQuotesViewModel.EventOpenAuthorization -= FreehandQuotesViewModel_EventOpenAuthorization;
            _freehandQuotesViewModel.EventOpenInvItemContainers -= FreehandQuotesViewModel_EventOpenInvItemContainers;
            _freehandQuotesViewModel.EventGetIndexOfCell -= FreehandQuotesViewModel_EventGetIndexOfCell;
            _freehandQuotesViewModel.EventOpenInventoryLocationPicker -= FreehandQuotesViewModel_EventOpenInventoryLocationPicker;
            _freehandQuotesViewModel.EventOpenExtendedDescription -= FreehandQuotesViewModel_EventOpenExtendedDescription;
            _freehandQuotesViewModel.EventOpenSalesPrice -= FreehandQuotesViewModel_EventOpenSalesPrice;
            _freehandQuotesViewModel.EventOpenTaxCodePicker -= FreehandQuotesViewModel_EventOpenTaxCodePicker;
            _freehandQuotesViewModel.EventOpenTaxLinePicker -= FreehandQuotesViewModel_EventOpenTaxLinePicker;
            _freehandQuotesViewModel.EventOpenVendorPickerForm -= FreehandQuotesViewModel_EventOpenVendorPickerForm;
            _freehandQuotesViewModel.EventOpenInventoryVendorPickerForm -= FreehandQuotesViewModel_EventOpenInventoryVendorPickerForm;
            _freehandQuotesViewModel.EventOpenGoogleMapForm -= FreehandQuotesViewModel_EventOpenGoogleMapForm;
            _freehandQuotesViewModel.EventOpenItemWeightForm -= FreehandQuotesViewModel_EventOpenItemWeightForm;
            _freehandQuotesViewModel.EventOpenDeliveryCostForm -= FreehandQuotesViewModel_EventOpenDeliveryCostForm;
            _freehandQuotesViewModel.EventOpenPurchasesCopySO -= FreehandQuotesViewModel_EventOpenPurchasesCopySO;
            _freehandQuotesViewModel.EventHideFreehandGridRow -= FreehandQuotesViewModel_EventHideSalesGridRow;
            _freehandQuotesViewModel.EventOpenInvJournalCodes -= FreehandQuotesViewModel_EventOpenInvJournalCodes;
            _freehandQuotesViewModel.EventOpenMandatoryFieldsForm -= FreehandQuotesViewModel_EventOpenMandatoryFieldsForm;
            _freehandQuotesViewModel.EventGridLastrowFocus -= FreehandQuotesViewModel_EventGridLastrowFocus;
            _freehandQuotesViewModel.EventOpenCRMUserProcessingForm -= _freehandQuotesViewModel_EventOpenCRMUserProcessingForm;
            // Handlers are detached only once closing has been confirmed, so a "No" answer
            // keeps the window open with its dialogs still wired to the view model.
            base.OnClosing(e);
        }

        /// <summary>
        /// An unposted quote that has at least one line with a part number asks for discard
        /// confirmation, with No as the default button. No keeps the window open; Yes returns true
        /// straight away without calling DocumentSearchAndDelete. Only a posted quote, a null line
        /// list or lines with no part numbers reach DocumentSearchAndDelete.
        /// </summary>
        private bool CloseForm()
        {
            if (!_freehandQuotesViewModel.IsPosted && _freehandQuotesViewModel.FreehandEntites != null)
            {
                foreach (var freehandEntity in _freehandQuotesViewModel.FreehandEntites)
                {
                    if (!string.IsNullOrEmpty(freehandEntity.PartNumber))
                    {
                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No)
                        {
                            return (false);
                        }
                        return (true);
                    }
                }
            }

            _freehandQuotesViewModel.DocumentSearchAndDelete();
            return true;
        }

        private void FreehandGrid_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // Keys are only handled here while a grid column has focus.
            if (FreehandData.FocusedColumn != null)
            {
                if (FreehandData.FocusedColumn.FieldName == FreehandFieldName.PartNumber.GetDescriptionAttribute())
                {
                    // When Enter or Tab is pressed on an empty part number cell, the key is
                    // swallowed and the inventory picker opens in its place. With no editor
                    // open, the cell's own value is checked.
                    if ((e.Key == Key.Return || e.Key == Key.Tab) && Convert.ToString(((GridControl)sender).CurrentColumn.View.ActiveEditor != null ? ((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue : ((GridControl)sender).CurrentCellValue).Length == 0)
                    {
                        e.Handled = true;
                        // The empty string starts the inventory pick with no search text for the
                        // focused row.
                        _freehandQuotesViewModel.PickInventoryItem(FreehandData.FocusedRowHandle, FreehandData.FocusedColumn.FieldName, "");
                    }
                }
                else if (FreehandData.FocusedColumn.FieldName == FreehandFieldName.Description.GetDescriptionAttribute())
                {
                    // A Tab press on the description cell runs the after-edit logic only when the
                    // current cell value converts to exactly 1. Values that cannot be converted
                    // are ignored.
                    long descriptionValue;
                    // Example: cell text "1" runs GridAfterEdit, while "1.0", "2" or text that is
                    // not a number leave the Tab key to the grid. The key is not marked handled
                    // here, so the grid still processes the Tab.
                    if ((e.Key == Key.Tab) && long.TryParse(Convert.ToString(((GridControl)sender).CurrentCellValue), out descriptionValue) && descriptionValue == 1)
                    {
                        _freehandQuotesViewModel.GridAfterEdit(FreehandFieldName.Description.GetDescriptionAttribute(),FreehandData.FocusedRowHandle,false);
                    }
                }
            }
        }

        /// <summary>
        /// Opens the CRM dashboard on open tasks with tab index 2 selected. With no CRM entries on
        /// this quote (CRMCount 0), it filters to the given customer, or "&lt;&lt;ALL&gt;&gt;" when
        /// the name is blank, and to every document. Otherwise it uses "-" for a blank customer and
        /// this quote's DocNumber. Errors are shown in ErrorDialog.
        /// </summary>
        private void _freehandQuotesViewModel_EventOpenCRMUserProcessingForm(string customerName)
        {
            try
            {
                CRMActivityViewModel crmActivityViewModel = new CRMActivityViewModel();
                crmActivityViewModel.SelectedTaskStatus = ActionStatusEnums.Open.ToString();
                crmActivityViewModel.SelectedTab = 2;
                if (_freehandQuotesViewModel.CRMCount == 0)
                {
                    crmActivityViewModel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? "<<ALL>>" : customerName;
                }
                else
                {
                    crmActivityViewModel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? "-" : customerName;
                }
                crmActivityViewModel.SelectedDocumentNumberDash = _freehandQuotesViewModel.CRMCount == 0 ? "<<ALL>>" : _freehandQuotesViewModel.DocNumber;

                var crmDashboard = new CRMDashboard(crmActivityViewModel);
                crmDashboard.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        } 
        #endregion Private Methods
    }
}
