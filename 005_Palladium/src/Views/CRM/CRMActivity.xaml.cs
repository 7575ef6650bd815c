/*
 * Code-behind for the CRM activity window, which binds to a CRMActivityViewModel passed in by the
 * caller and acts as its dialog host. The constructor subscribes to the view model's events; each
 * handler opens a picker, lookup or editor window, copies the chosen values back into view model
 * properties, and often returns a bool telling the view model whether the user confirmed. The
 * optional user fields are built in code as CRMFieldsControl instances in UserItemTypeFieldsGrid
 * from UserItemTypeFieldEntities, and their edit, delete and value-change events write back into
 * that same list before LoadServiceableItemFields(true) is called again. OnClosing removes every
 * view model subscription made in the constructor.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.CRM;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Workshop;
using Palladium.Views.AccountsReceivable;
using Palladium.Views.Workshop;
using static Palladium.ViewModels.CRM.CRMActivityViewModel;
using static Palladium.ViewModels.HelperClasses.CommonFunction;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Input;
using System.Windows.Media;
using System.Reflection;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMActivity.xaml
    /// </summary>
    public partial class CRMActivity : ViewBase
    {
        #region Declaration Section
        /// <summary>
        /// Shared by every handler below; it is also the DataContext, so bindings in the XAML and
        /// the code-behind read and write the same instance.
        /// </summary>
        private CRMActivityViewModel _cRMActivityViewModel;
        /// <summary>
        /// Whether the window was opened on an existing activity; it picks the OK command and the
        /// update flag given to actions opened from this window.
        /// </summary>
        private bool _isActivtiyEdit;
        #endregion

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="CRMActivity"/> class.
        /// </summary>
        /// <param name="cRMActivityViewModel">The c RM activity view model.</param>
        /// <param name="isEdit">if set to <c>true</c> [is edit].</param>
        public CRMActivity(CRMActivityViewModel cRMActivityViewModel, bool isEdit = false)
        {
            // The XAML must be loaded first, because btnOk and UserItemTypeFieldsGrid used below
            // exist only after InitializeComponent.
            InitializeComponent();
            _cRMActivityViewModel = cRMActivityViewModel;
            DataContext = _cRMActivityViewModel;
            _isActivtiyEdit = isEdit;
            // An existing activity is saved through the update command and a new one through the
            // save command; both commands belong to the view model.
            if (isEdit)
            {
                btnOk.Command = _cRMActivityViewModel.UpdateCRMActivityCommand;
            }
            else
            {         
                btnOk.Command = _cRMActivityViewModel.SaveCRMActivityCommand;    
            }
            ReSizeForm(850,810);

            // The view model raises these events when it needs a window; a handler only runs while
            // it is subscribed here, and OnClosing removes the same set.
            _cRMActivityViewModel.EventAddOpenUserControlForm += _cRMActivityViewModel_EventAddOpenUserControlForm;
            _cRMActivityViewModel.EventEnabledFieldTypesUserControl += CRMActivityViewModel_EventEnabledFieldTypesUserControl;
            _cRMActivityViewModel.EventAddServiceableItemTypeUserControl += CRMActivityViewModel_EventAddServiceableItemTypeUserControl;
            _cRMActivityViewModel.eventOpenActivityAddForm += _cRMActivityViewModel_eventOpenActivityAddForm;
            _cRMActivityViewModel.eventOpenActivityGroupAddForm += _cRMActivityViewModel_eventOpenActivityGroupAddForm;
            _cRMActivityViewModel.eventOpenCustomerPickerForm += _cRMActivityViewModel_eventOpenCustomerPickerForm;
            _cRMActivityViewModel.eventOpenVendorPickerForm += _cRMActivityViewModel_eventOpenVendorPickerForm;
            _cRMActivityViewModel.eventOpenInventoryItemPickerFrom += _cRMActivityViewModel_eventOpenInventoryItemPickerFrom;
            _cRMActivityViewModel.eventOpenProjectPickerFrom += _cRMActivityViewModel_eventOpenProjectPickerFrom;
            _cRMActivityViewModel.eventOpenAddForm += _cRMActivityViewModel_eventOpenAddForm;
            _cRMActivityViewModel.eventCloseAddFormCRMActivity += _cRMActivityViewModel_eventCloseAddFormCRMActivity;
            _cRMActivityViewModel.EventOpenTransactionNoPickerForm += _cRMActivityViewModel_EventOpenTransactionNoPickerForm;
            _cRMActivityViewModel.EventOpenAccountBalance += _cRMActivityViewModel_EventOpenAccountBalance;
            _cRMActivityViewModel.EventOpenOrders += _cRMActivityViewModel_EventOpenOrders;
            _cRMActivityViewModel.EventOpenQuotes += _cRMActivityViewModel_EventOpenQuotes;
            _cRMActivityViewModel.EventOpenAvailableCredit += _cRMActivityViewModel_EventOpenAvailableCredit;
            _cRMActivityViewModel.EventOpenAttchmentDailog += _cRMActivityViewModel_EventOpenAttchmentDailog;
            _cRMActivityViewModel.EventOpenEnquiriesDailog += _cRMActivityViewModel_EventOpenEnquiriesDailog;
            _cRMActivityViewModel.EventOpenGoogleMapForm += _cRMActivityViewModel_EventOpenGoogleMapForm;
            Loaded += WindowLoaded;
            // All subscriptions above are in place before this call, so any field-building event
            // it raises is handled by this window.
            this._cRMActivityViewModel.LoadServiceableItemFields(true);
        }
        /// <summary>
        /// Shows the customer address on a map; the window is opened with Show, not ShowDialog, so
        /// it does not block this form and nothing is read back from it.
        /// </summary>
        private void _cRMActivityViewModel_EventOpenGoogleMapForm()
        {
            GoogleMaps googleMap = new GoogleMaps();
            googleMap.SetLocation(_cRMActivityViewModel.CustAddress);
            googleMap.Show();
        }
        /// <summary>
        /// Adds a new custom user field. Only when the dialog is confirmed is the field stamped
        /// with a fresh GUID, the current user and time, and marked as custom; the GUID is what
        /// later edit, delete and value-change handlers use to find a field that has no saved
        /// FieldId yet.
        /// </summary>
        private void _cRMActivityViewModel_EventAddOpenUserControlForm()
        {
            var cRMAddUserDefineFieldViewModel = new CRMAddUserDefineFieldViewModel();
            var cRMAddUserDefineField = new CRMAddUserDefineField(cRMAddUserDefineFieldViewModel);
            if (cRMAddUserDefineField.ShowDialog() == true)
            {
                cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ControlGUID = Guid.NewGuid().ToString();
                cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.CreatedBy = _cRMActivityViewModel.UserName;
                cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.CreatedDate = DateTime.Now;
                cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.isCustomField = true;
                // Combo fields keep their choices as one string joined with CR LF, for example
                // items Red and Blue become "Red\r\nBlue"; the grid builder splits on the same
                // separator. Other types get an empty list so no stale choices remain.
                if (cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.FieldType == 3)
                {
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemList = 
                        string.Join("\r\n", cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntities.Select(X => X.ItemName).ToArray());
                }
                else
                {
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemList = string.Empty;
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntities = new System.Collections.ObjectModel.ObservableCollection<ItemListEntity>();
                }
                // The field is only added to the in-memory list here; reloading the fields redraws
                // the grid with it included.
                _cRMActivityViewModel.UserItemTypeFieldEntities.Add(cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields);
                this._cRMActivityViewModel.LoadServiceableItemFields(true);
            }
        }

        /// <summary>
        /// Turns the optional fields on or off as a group; only children whose runtime type name
        /// matches CRMFieldsControl are changed, so the "No Optional Fields" placeholder panel is
        /// skipped.
        /// </summary>
        private void CRMActivityViewModel_EventEnabledFieldTypesUserControl(bool isEnabled)
        {
            try
            {
                if (UserItemTypeFieldsGrid.Children.Count > 0)
                {
                    foreach(var child in UserItemTypeFieldsGrid.Children)
                    {
                        // A throwaway instance is built for each child just to get the type name
                        // to compare with.
                        CRMFieldsControl tenderControl = new CRMFieldsControl();
                        if (child.GetType().Name == tenderControl.GetType().Name)
                        {
                            tenderControl = (CRMFieldsControl)child;
                            tenderControl.IsEnabledOptFields = isEnabled;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens an external enquiries form by reflection: the type looked up for "clWPFOptions" is
        /// instantiated with its parameterless constructor and its OpenBrowserARForm method is
        /// called with the customer number and name. If the type or the method is not found,
        /// nothing happens; any exception, including one thrown inside the invoked method, ends in
        /// the error dialog.
        /// </summary>
        private void _cRMActivityViewModel_EventOpenEnquiriesDailog(BrowserARViewModel browserARViewModel)
        {
            try
            {
                var assemblyName = "clWPFOptions";
                var assemblyType = GetPalladiumWinForm(assemblyName);

                if (assemblyType != null)
                {
                    var formObject = Activator.CreateInstance(assemblyType);
                    MethodInfo infoMethod = assemblyType.GetMethod("OpenBrowserARForm");
                    if (infoMethod != null)
                    {
                       infoMethod.Invoke(formObject, new object[] { browserARViewModel.CustomerNumber, browserARViewModel.CustomerName });
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The dialog works on a new collection filled from the activity's file list, so cancelling
        /// leaves the activity's list unchanged; only on OK does the dialog's list replace it.
        /// </summary>
        private void _cRMActivityViewModel_EventOpenAttchmentDailog()
        {
            try
            {
                var documentsAttachmentsViewModel = new DocumentsAttachmentsViewModel();
                documentsAttachmentsViewModel.FileList = new System.Collections.ObjectModel.ObservableCollection<string>(_cRMActivityViewModel.FileList);
                var documentsAttachments = new DocumentsAttachments(documentsAttachmentsViewModel);
                if (documentsAttachments.ShowDialog() == true)
                {
                    _cRMActivityViewModel.FileList = documentsAttachmentsViewModel.FileList;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Shows the credit information for the supplied view model as a modal dialog; nothing is
        /// read back afterwards.
        /// </summary>
        private void _cRMActivityViewModel_EventOpenAvailableCredit(CreditInfoViewModel creditInfoViewMode)
        {
            var creditInfo = new CreditInfo(creditInfoViewMode);
            creditInfo.ShowDialog();
        }

        /// <summary>
        /// A blank customer name returns before any data is loaded or any window is shown. The view
        /// model is created before that check but only used after it.
        /// </summary>
        private void _cRMActivityViewModel_EventOpenQuotes(string customerName)
        {
            var salesDocInfoViewModel = new SalesDocInfoViewModel();
            if (string.IsNullOrEmpty(customerName))
            {
                return;
            }
            salesDocInfoViewModel.LoadQuotes(customerName);
            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName,salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Same pattern as the quotes handler, but loads the customer's open orders into the shared
        /// sales document window.
        /// </summary>
        private void _cRMActivityViewModel_EventOpenOrders(string customerName)
        {
            var salesDocInfoViewModel = new SalesDocInfoViewModel();
            if (string.IsNullOrEmpty(customerName))
            {
                return;
            }
            salesDocInfoViewModel.LoadOpenOrders(customerName);
            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName,salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Loads outstanding and overdue invoices with the second argument false, then reuses the
        /// same sales document window.
        /// </summary>
        private void _cRMActivityViewModel_EventOpenAccountBalance(string customerName)
        {
            var SalesDocInfoViewModel = new SalesDocInfoViewModel();
            if (string.IsNullOrEmpty(customerName))
            {
                return;
            }
            SalesDocInfoViewModel.LoadOutstandingOverdueInvoices(customerName, false);
            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName,SalesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Lets the user pick a transaction number for the selected sales type. Sales-side types
        /// use the sales document picker and workshop types use the workshop picker; the picked
        /// number is written to TransactionNumber and true is returned only when the picker is
        /// confirmed. A missing view model for the chosen branch, a cancelled picker, an enum value
        /// not listed here, or an exception all return false.
        /// </summary>
        private bool _cRMActivityViewModel_EventOpenTransactionNoPickerForm(SalesDocPickerViewModel salesDocPickerViewModel,
            WorkshopDocPickerViewModel workshopDocPickerViewModel, ARSalesTypeCRM aRSalesTypeCRM)
        {
            try
            {
                switch (aRSalesTypeCRM)
                {
                    case ARSalesTypeCRM.QUOTES:
                    case ARSalesTypeCRM.ORDERS:
                    case ARSalesTypeCRM.INVOICES:
                    case ARSalesTypeCRM.CREDIT_NOTES:
                    case ARSalesTypeCRM.AGED_BALANCE:
                    case ARSalesTypeCRM.AVAILABLE_CREDIT:
                    case ARSalesTypeCRM.OUTSTANDING_OVERDUE_INVOICE:
                    case ARSalesTypeCRM.POSINVOICE:
                        if (salesDocPickerViewModel == null)
                        {
                            return false;
                        }
                        SalesDocPicker salesDoc = new SalesDocPicker(salesDocPickerViewModel);
                        // The picker width comes from the view model so each document type can ask
                        // for its own width.
                        salesDoc.Width = salesDocPickerViewModel.WindowWidth;

                        if (salesDoc.ShowDialog() == true)
                        {
                            _cRMActivityViewModel.TransactionNumber = salesDocPickerViewModel.PickedDocNumber;
                            return true;
                        }
                        break;
                    case ARSalesTypeCRM.WRKSHP_QUOTES:
                    case ARSalesTypeCRM.WRKSHP_ORDERS:
                    case ARSalesTypeCRM.WRKSHP_INVOICES:
                        if (workshopDocPickerViewModel == null)
                        {
                            return false;
                        }

                        var workshopDocPicker = new WorkshopDocPicker(workshopDocPickerViewModel);
                        // The customer record is loaded after the picker window is built but
                        // before it is shown, so the dialog opens with that data already present.
                        workshopDocPickerViewModel.GetCustomerRecord();
                        if (workshopDocPicker.ShowDialog() == true)
                        {
                            // Workshop documents are identified by ProcessDocID of the selected
                            // entity, not by a picked number string.
                            _cRMActivityViewModel.TransactionNumber = workshopDocPickerViewModel.SelectedProcessDocEntity.ProcessDocID;
                           
                            return true;
                        }
                        break;
                }

                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Reloads the activity data through the view model and then closes this window; closing
        /// runs OnClosing, which unsubscribes all the view model events.
        /// </summary>
        private void _cRMActivityViewModel_eventCloseAddFormCRMActivity()
        {
            _cRMActivityViewModel.LoadSQLDataAsync();
            this.Close();
        }

        /// <summary>
        /// Opens the action editor for an existing action (isEdit true) or a new one, and tags the
        /// entity with CRMActionUpdateFlag from the window mode and the action's state. New actions
        /// are added to the activity's action list afterwards only if they have a description and
        /// an assignee.
        /// </summary>
        private void _cRMActivityViewModel_eventOpenAddForm(bool isEdit)
        {
           CRMActionViewModel cRMActionViewModel;
            if (isEdit)
            {
                if (_cRMActivityViewModel.SelectedCRMActivityActionEntity != null)
                {
                    // Inside this branch isEdit is always true, so the nested test gives 4 when
                    // the activity is being edited and 2 when it is new.
                    _cRMActivityViewModel.SelectedCRMActivityActionEntity.CRMActionUpdateFlag = _isActivtiyEdit ? isEdit ? 
                            4 
                            : 3 
                            : isEdit ? 2 
                            : 1;
                    // An action without a positive ID is treated like a new one: with the activity
                    // in edit mode the flag 4 becomes 3, otherwise 2 becomes 1.
                    if (_cRMActivityViewModel.SelectedCRMActivityActionEntity.ActivityActionID <= 0)
                    {
                        _cRMActivityViewModel.SelectedCRMActivityActionEntity.CRMActionUpdateFlag = _isActivtiyEdit ? 3
                            : 1;
                    }               
                }
                // If nothing is selected, the null selection is passed on to the action view model
                // unchanged.
                cRMActionViewModel = new CRMActionViewModel(_cRMActivityViewModel.SelectedCRMActivityActionEntity, isEdit, 
                    ActionUpdateMode.Edit);
            }
            else if(!isEdit && _isActivtiyEdit)
            {
                // A new action on an existing activity starts with flag 3.
                cRMActionViewModel = new CRMActionViewModel(new CRMActivityActionEntity {CRMActionUpdateFlag =
                    3}, isEdit, 
                    ActionUpdateMode.Edit);
            }
            else if(!isEdit && !_isActivtiyEdit)
            {
                // A new action on a new activity starts with flag 1.
                cRMActionViewModel = new  CRMActionViewModel(new CRMActivityActionEntity {CRMActionUpdateFlag =
                    1}, isEdit,
                    ActionUpdateMode.Edit);
                // When the activity was opened from the calendar, the action is prefilled with the
                // chosen slot's start, end and date.
                if(_cRMActivityViewModel.IsFromCalendar)
                {
                    cRMActionViewModel.IsCalendar = _cRMActivityViewModel.IsFromCalendar;
                    cRMActionViewModel.StartTime = _cRMActivityViewModel.IntervalStart;
                    cRMActionViewModel.EndTime = _cRMActivityViewModel.IntervalEnd;
                    cRMActionViewModel.DueDate = _cRMActivityViewModel.IntervalDate;
                }
            }
            else
            {
                cRMActionViewModel = new CRMActionViewModel(new CRMActivityActionEntity
                {
                    CRMActionUpdateFlag = 1
                }, isEdit, ActionUpdateMode.Edit);
            }
            // Owner is set so the modal editor stays over this window.
            var actionWindow = new CRMActions(cRMActionViewModel,isEdit) { Owner = this };
            actionWindow.ShowDialog();
            var editedEntity = cRMActionViewModel.SelectedCRMActivityActionEntity;
            // Checked after the modal editor closes, whether it was confirmed or not; blank
            // description or assignee means nothing is added, and edits never add, so an existing
            // action is not listed twice.
            if (editedEntity != null && !string.IsNullOrWhiteSpace(editedEntity.ActionDescription) && !string.IsNullOrWhiteSpace(editedEntity.AssignTo) && !isEdit)
            {
                _cRMActivityViewModel.CRMActivityActionEntities.Add(editedEntity);
            }

        }

        /// <summary>
        /// On OK the project number is stored and the display name is built as number-(trimmed
        /// name), for example "P12" and " Fitout " give "P12-(Fitout)". The method returns false
        /// whatever the outcome; the picked values reach the view model only through the properties
        /// set here.
        /// </summary>
        private bool _cRMActivityViewModel_eventOpenProjectPickerFrom()
        {
            try
            {
                var projPickerViewModel = new ProjectsPickerViewModel();
                var projPicker = new ProjectsPicker(projPickerViewModel);
                if (projPicker.ShowDialog() == true)
                {
                    _cRMActivityViewModel.ProjectNumber = projPickerViewModel.ProjectNumberPicked;
                    _cRMActivityViewModel.ProjectName = projPickerViewModel.ProjectNumberPicked + "-(" + projPickerViewModel.ProjectNamePicked.Trim() + ")";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return false;
        }

        /// <summary>
        /// Opens the inventory picker in single selection mode with prices dated to the activity's
        /// creation date. The first picked item is shown as part number-(trimmed description); true
        /// is returned on OK even when the picked list is empty, and false on cancel.
        /// </summary>
        private bool _cRMActivityViewModel_eventOpenInventoryItemPickerFrom()
        {
            var inventoryPickViewModel = new InventoryPickerViewModel(InventoryTypeFind.ALL, string.Empty, string.Empty, false, "REGULAR", string.Empty, false, false, string.Empty, false, false);
            // The date has to be set before InitializeData, which is called next and may use it.
            inventoryPickViewModel.CurrentPricelistDate = _cRMActivityViewModel.CreatedDate;
            inventoryPickViewModel.SelectionMode = SelectionType.SINGLE.GetDescriptionAttribute(true);
            inventoryPickViewModel.InitializeData(true);
            if (new InventoryPicker(inventoryPickViewModel).ShowDialog() == true)
            {
                if (inventoryPickViewModel.PickedInventoryList.Count > 0)
                {
                    _cRMActivityViewModel.InventoryItemName = inventoryPickViewModel.PickedInventoryList.First().PartNumber + "-(" + inventoryPickViewModel.PickedInventoryList.First().Description.Trim() + ")";
                }

                return true;
            }
            return false;
        }

        /// <summary>
        /// The view model comes from the caller, so the caller reads the chosen vendor from it;
        /// this handler only reports whether the picker was confirmed.
        /// </summary>
        private bool _cRMActivityViewModel_eventOpenVendorPickerForm(VendorPickViewModel vendorPickViewModel)
        {
            try
            {
                var vendPicker = new VendorPicker(vendorPickViewModel);
                if (vendPicker.ShowDialog() == true)
                {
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
        /// On OK CustomerNo gets the picked customer code and CustomerName gets code-(trimmed
        /// description), for example "C100" and " Main Store " give "C100-(Main Store)". Cancel or
        /// an exception returns false and leaves both properties unchanged.
        /// </summary>
        private bool _cRMActivityViewModel_eventOpenCustomerPickerForm()
        {
            try
            {
                var custPickerViewModel = new CustomerPickViewModel(true, string.Empty, false, string.Empty, string.Empty, false, false, false, false);
                var custPicker = new CustomerPicker(custPickerViewModel);
                if (custPicker.ShowDialog() == true)
                {
                    _cRMActivityViewModel.CustomerName = custPickerViewModel.CustName + "-(" + custPickerViewModel.CustDesc.Trim() + ")";
                    _cRMActivityViewModel.CustomerNo = custPickerViewModel.CustName;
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
        /// The activity group window gets this same view model, so its changes are seen directly
        /// here with nothing to copy back.
        /// </summary>
        private void _cRMActivityViewModel_eventOpenActivityGroupAddForm()
        {
            try
            {
                var ActivityGroup = new ActivityGroup(_cRMActivityViewModel);
                ActivityGroup.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The activity list window also shares this view model instead of returning a result.
        /// </summary>
        private void _cRMActivityViewModel_eventOpenActivityAddForm()
        {
            try
            {
                CRMActivityList cRMActivityList = new CRMActivityList(_cRMActivityViewModel);
                cRMActivityList.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion

        #region Events Implementaion

        /// <summary>
        /// The view model is passed in and may outlive this window, so each handler added in the
        /// constructor is removed before closing; otherwise the view model would keep this window
        /// alive and could still open dialogs from it.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _cRMActivityViewModel.EventAddOpenUserControlForm -= _cRMActivityViewModel_EventAddOpenUserControlForm;
            _cRMActivityViewModel.EventEnabledFieldTypesUserControl -= CRMActivityViewModel_EventEnabledFieldTypesUserControl;
            _cRMActivityViewModel.EventAddServiceableItemTypeUserControl -= CRMActivityViewModel_EventAddServiceableItemTypeUserControl;
            _cRMActivityViewModel.eventOpenActivityAddForm -= _cRMActivityViewModel_eventOpenActivityAddForm;
            _cRMActivityViewModel.eventOpenActivityGroupAddForm -= _cRMActivityViewModel_eventOpenActivityGroupAddForm;
            _cRMActivityViewModel.eventOpenCustomerPickerForm -= _cRMActivityViewModel_eventOpenCustomerPickerForm;
            _cRMActivityViewModel.eventOpenVendorPickerForm -= _cRMActivityViewModel_eventOpenVendorPickerForm;
            _cRMActivityViewModel.eventOpenInventoryItemPickerFrom -= _cRMActivityViewModel_eventOpenInventoryItemPickerFrom;
            _cRMActivityViewModel.eventOpenProjectPickerFrom -= _cRMActivityViewModel_eventOpenProjectPickerFrom;
            _cRMActivityViewModel.eventOpenAddForm -= _cRMActivityViewModel_eventOpenAddForm;
            _cRMActivityViewModel.EventOpenTransactionNoPickerForm -= _cRMActivityViewModel_EventOpenTransactionNoPickerForm;
            _cRMActivityViewModel.EventOpenAccountBalance -= _cRMActivityViewModel_EventOpenAccountBalance;
            _cRMActivityViewModel.EventOpenOrders -= _cRMActivityViewModel_EventOpenOrders;
            _cRMActivityViewModel.EventOpenQuotes -= _cRMActivityViewModel_EventOpenQuotes;
            _cRMActivityViewModel.EventOpenAvailableCredit -= _cRMActivityViewModel_EventOpenAvailableCredit;
            _cRMActivityViewModel.EventOpenAttchmentDailog -= _cRMActivityViewModel_EventOpenAttchmentDailog;
            _cRMActivityViewModel.EventOpenEnquiriesDailog -= _cRMActivityViewModel_EventOpenEnquiriesDailog;
            _cRMActivityViewModel.eventCloseAddFormCRMActivity -= _cRMActivityViewModel_eventCloseAddFormCRMActivity;
            _cRMActivityViewModel.EventOpenGoogleMapForm -= _cRMActivityViewModel_EventOpenGoogleMapForm;
            base.OnClosing(e);
        }

        /// <summary>
        /// Double-clicking the grid body opens the editor for a new action; a double-click on a
        /// column header is ignored.
        /// </summary>
        private void TableView_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            var column = GetColumn(e.OriginalSource as DependencyObject);
            if (column == null)
            {
                _cRMActivityViewModel_eventOpenAddForm(false);
            }
        }

        /// <summary>
        /// Walks up the visual tree from the clicked element until it meets a column header and
        /// returns that header's DataContext as a GridColumn. It returns null when no header is
        /// above the element, and also when the header's DataContext is not a GridColumn.
        /// </summary>
        private GridColumn GetColumn(DependencyObject element)
        {
            for (var current = element; current != null; current = VisualTreeHelper.GetParent(current))
            {
                var header = current as GridColumnHeader;
                if (header != null)
                    return header.DataContext as GridColumn;
            }
            return null;
        }

        /// <summary>
        /// Rebuilds the optional field grid from UserItemTypeFieldEntities: the existing columns
        /// and children are cleared, the mandatory field list is emptied, and then fields are laid
        /// out two per row in columns 0 and 2 with a 20 pixel gap column between them. With no
        /// fields, a placeholder label is shown instead.
        /// </summary>
        private void CRMActivityViewModel_EventAddServiceableItemTypeUserControl(bool isEditMode)
        {
            try
            {
                if (UserItemTypeFieldsGrid.ColumnDefinitions != null && UserItemTypeFieldsGrid.ColumnDefinitions.Count() > 0)
                {
                    UserItemTypeFieldsGrid.ColumnDefinitions.RemoveRange(0, UserItemTypeFieldsGrid.ColumnDefinitions.Count());

                }
                UserItemTypeFieldsGrid.Children.Clear();
                // The mandatory list is rebuilt below from the fields that are still empty, so old
                // entries are removed first.
                if (_cRMActivityViewModel.MandatoryfieldsNameList != null && _cRMActivityViewModel.MandatoryfieldsNameList.Count() > 0)
                {
                    _cRMActivityViewModel.MandatoryfieldsNameList.Clear();
                }

                int row = 0, column = 0;
                if (_cRMActivityViewModel.UserItemTypeFieldEntities != null && _cRMActivityViewModel.UserItemTypeFieldEntities.Count > 0)
                {
                    ColumnDefinition c0 = new ColumnDefinition();
                    c0.Width = new GridLength(1, GridUnitType.Star); UserItemTypeFieldsGrid.ColumnDefinitions.Add(c0);
                    ColumnDefinition c1 = new ColumnDefinition();
                    c1.Width = new GridLength(20); UserItemTypeFieldsGrid.ColumnDefinitions.Add(c1);
                    ColumnDefinition c2 = new ColumnDefinition();
                    c2.Width = new GridLength(1, GridUnitType.Star); UserItemTypeFieldsGrid.ColumnDefinitions.Add(c2);

                    // One auto-height row per pair of fields, rounded up: 5 fields give ceil(5 /
                    // 2) = 3 rows.
                    for (var r = 0; r < Convert.ToInt32(Math.Ceiling(Convert.ToDouble(_cRMActivityViewModel.UserItemTypeFieldEntities.Count) / 2)); r++)
                    {
                        RowDefinition r0 = new RowDefinition();
                        r0.Height = new GridLength(1, GridUnitType.Auto); UserItemTypeFieldsGrid.RowDefinitions.Add(r0);

                    }


                    foreach (var dynamControl in _cRMActivityViewModel.UserItemTypeFieldEntities)
                    {
                        // The newest control is also kept in the view model's ItemTypeFieldControl
                        // property; after the loop it refers to the last field built.
                        _cRMActivityViewModel.ItemTypeFieldControl = new CRMFieldsControl
                        {
                            IsVisibleDateEdit = false,
                            IsVisibleTextBox = false,
                            IsVisibleCombo = false,
                            FieldTypeLabel = dynamControl.Description + ":",
                            ControlGUID = dynamControl.ControlGUID,
                            FieldId = dynamControl.FieldId,
                            IsCustomField = dynamControl.isCustomField,
                            Name = Convert.ToString(dynamControl.Description).Contains(" ") ? Convert.ToString(dynamControl.Description).Replace(" ", string.Empty) :
                                                           Convert.ToString("_" + dynamControl.Description).Trim()
                        };
                        // A mandatory field still without a value gets a visible asterisk, and its
                        // description without spaces is added to the mandatory list; any other
                        // field shows two spaces in place of the mark.
                        if (string.IsNullOrEmpty(dynamControl.Value) && dynamControl.IsMandatory)
                        {
                            _cRMActivityViewModel.ItemTypeFieldControl.IsVisibleMandatorySign = true;
                            _cRMActivityViewModel.ItemTypeFieldControl.MandatorySign = Convert.ToString("*");
                            _cRMActivityViewModel.MandatoryfieldsNameList.Add(dynamControl.Description.Replace(" ", string.Empty));
                        }
                        else
                        {
                            _cRMActivityViewModel.ItemTypeFieldControl.IsVisibleMandatorySign = false;
                            _cRMActivityViewModel.ItemTypeFieldControl.MandatorySign = Convert.ToString("  ");
                        }

                        Grid.SetColumn(_cRMActivityViewModel.ItemTypeFieldControl, column);
                        Grid.SetRow(_cRMActivityViewModel.ItemTypeFieldControl, row);
                        // Field type 1 shows a text box, 2 a date editor, 3 a combo box, and any
                        // other value a text box whose name is the description with the spaces
                        // removed.
                        switch (dynamControl.FieldType)
                        {
                            case 1:
                                _cRMActivityViewModel.ItemTypeFieldControl.IsVisibleTextBox = true;
                                if (isEditMode)
                                {
                                    _cRMActivityViewModel.ItemTypeFieldControl.FieldTypeText = dynamControl.Value;
                                }
                                break;
                            case 2:
                                _cRMActivityViewModel.ItemTypeFieldControl.IsVisibleDateEdit = true;
                                break;
                            case 3:
                                if (dynamControl.ItemList != null && !string.IsNullOrEmpty(dynamControl.ItemList))
                                {
                                    // Combo choices are split on the same CR LF separator used
                                    // when the field was saved; empty entries are kept because
                                    // StringSplitOptions.None is used.
                                    string[] arrItemList = dynamControl.ItemList.Split(new[] { "\r\n" }, StringSplitOptions.None);
                                    for (var i = 0; i < arrItemList.Length; i++)
                                    {
                                        var s = arrItemList[i];
                                        _cRMActivityViewModel.ItemTypeFieldControl.ComboBoxItemList.Add(s);
                                    }
                                }
                                _cRMActivityViewModel.ItemTypeFieldControl.IsVisibleCombo = true;
                                break;
                            default:
                                _cRMActivityViewModel.ItemTypeFieldControl.IsVisibleTextBox = true;
                                _cRMActivityViewModel.ItemTypeFieldControl.Name = dynamControl.Description.Replace(" ", string.Empty);
                                break;

                        }
                        // Moves to the next slot: after column 0 comes column 2 on the same row,
                        // and after column 2 comes column 0 on the next row. Fields 1, 2 and 3 go
                        // to (row 0, col 0), (row 0, col 2) and (row 1, col 0).
                        switch (column)
                        {
                            case 0:
                                column = column + 2;
                                break;
                            case 2:
                                column = 0;
                                row = row + 1;
                                break;
                        }
                        // Each control reports value changes, edit and delete clicks back to the
                        // handlers below, which find the matching entity by GUID or FieldId.
                        _cRMActivityViewModel.ItemTypeFieldControl.TextEdtValueChanged += TextEdtValueChangedEvent;
                        _cRMActivityViewModel.ItemTypeFieldControl.EditButtonClick += ItemTypeFieldControl_EditButtonClick;
                        _cRMActivityViewModel.ItemTypeFieldControl.DeleteButtonClick += ItemTypeFieldControl_DeleteButtonClick;
                        // In edit mode the saved value is put into the control, so text, date and
                        // combo fields all start with their stored value.
                        if (isEditMode)
                        {
                            _cRMActivityViewModel.ItemTypeFieldControl.FieldTypeText = dynamControl.Value;
                        }
                        UserItemTypeFieldsGrid.Children.Add(_cRMActivityViewModel.ItemTypeFieldControl);
                    }
                }
                else
                {
                    AddUserItemLabelInfo();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// A field with no GUID is a saved field: it is found by FieldId, removed from the list and
        /// also deleted through the view model. A field with a GUID was added in this window, so it
        /// is only removed from the in-memory list. The grid is rebuilt afterwards.
        /// </summary>
        private void ItemTypeFieldControl_DeleteButtonClick(object sender, EventArgs e)
        {
            try
            {
                CRMFieldsControl tenderControl = new CRMFieldsControl();
                // The sender's DataContext must be the field control; any other value makes the
                // cast throw, and the error dialog is shown.
                tenderControl = (CRMFieldsControl)((FrameworkElement)sender).DataContext;
                if (string.IsNullOrWhiteSpace(tenderControl.ControlGUID))
                {
                    _cRMActivityViewModel.UserItemTypeFieldEntities.Remove(_cRMActivityViewModel.UserItemTypeFieldEntities.Where(x => x.FieldId == tenderControl.FieldId).FirstOrDefault());
                   _cRMActivityViewModel.DeleteCRMActivitiesUserFields(tenderControl.FieldId);
                }
                else
                {
                    _cRMActivityViewModel.UserItemTypeFieldEntities.Remove(_cRMActivityViewModel.UserItemTypeFieldEntities.Where(x => x.ControlGUID == tenderControl.ControlGUID).FirstOrDefault());
                }

                this._cRMActivityViewModel.LoadServiceableItemFields(true);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens the field editor on the list entity that matches the clicked control, by FieldId
        /// when the control has no GUID and by GUID otherwise. First throws when nothing matches,
        /// which ends in the error dialog.
        /// </summary>
        private void ItemTypeFieldControl_EditButtonClick(object sender, EventArgs e)
        {
            try
            {
                CRMFieldsControl tenderControl = new CRMFieldsControl();

                tenderControl = (CRMFieldsControl)((FrameworkElement)sender).DataContext;

                var cRMAddUserDefineFieldViewModel = new CRMAddUserDefineFieldViewModel();
                if (string.IsNullOrWhiteSpace(tenderControl.ControlGUID))
                {
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields = _cRMActivityViewModel.UserItemTypeFieldEntities.Where(x => x.FieldId == tenderControl.FieldId).First();
                }
                else
                {
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields = _cRMActivityViewModel.UserItemTypeFieldEntities.Where(x => x.ControlGUID == tenderControl.ControlGUID).First();
                }
                // Preselects the matching field type in the editor's list; FirstOrDefault leaves
                // it null when the type is not in that list.
                cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.SelectedFieldTypeEntity = cRMAddUserDefineFieldViewModel.FieldTypeList.Where(x => x.ID == cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.FieldType).FirstOrDefault();
                // For combo fields the stored CR LF string is turned back into editable entries,
                // and a copy of those entries is kept next to them; other types start with an
                // empty list.
                if (cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.FieldType == 3)
                {
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntities = new System.Collections.ObjectModel.ObservableCollection<ItemListEntity>();
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.IsEnabledItemList = true;
                    if (!string.IsNullOrEmpty(cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemList))
                    {
                        foreach (string s1 in cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemList.Split(new[] { "\r\n" }, StringSplitOptions.None))
                        {
                            cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntities.Add(new ItemListEntity { ItemName = s1 });
                        }
                        cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntitiesCopy = new System.Collections.ObjectModel.ObservableCollection<ItemListEntity>(cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntities);
                    }
                }
                else
                {
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemList = string.Empty;
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntities = new System.Collections.ObjectModel.ObservableCollection<ItemListEntity>();
                }

                var crmAddUserDefinedFieldTemp = new CRMAddUserDefineField(cRMAddUserDefineFieldViewModel);
                if (crmAddUserDefinedFieldTemp.ShowDialog() == true)
                {
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.UpdatedBy = _cRMActivityViewModel.UserName;
                    cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.UpdatedDate = DateTime.Now;
                    if (cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.FieldType == 3)
                    {
                        cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemList =
                            string.Join("\r\n", cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntities.Select(X => X.ItemName).ToArray());
                    }
                    else
                    {
                        cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemList = string.Empty;
                        cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields.ItemListForComboEntities = new System.Collections.ObjectModel.ObservableCollection<ItemListEntity>();
                    }
                    // The edited entity is written back to the same position it was found at,
                    // located again by FieldId or GUID, and the grid is then rebuilt with the new
                    // settings.
                    var index = -1;
                    if (string.IsNullOrWhiteSpace(tenderControl.ControlGUID))
                    {
                        index = _cRMActivityViewModel.UserItemTypeFieldEntities.Select((x, i) => new { FieldId = x.FieldId, i }).Where(x => x.FieldId == tenderControl.FieldId).Select(x => x.i).First();
                    }
                    else
                    {
                        index = _cRMActivityViewModel.UserItemTypeFieldEntities.Select((x, i) => new { ControlGUID = x.ControlGUID, i }).Where(x => x.ControlGUID == tenderControl.ControlGUID).Select(x => x.i).First();
                    }
                    _cRMActivityViewModel.UserItemTypeFieldEntities[index] = cRMAddUserDefineFieldViewModel.CRMItemTypeOptFields;
                    this._cRMActivityViewModel.LoadServiceableItemFields(true);     
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Keeps the entity list in step with what the user types. For a mandatory field the mark
        /// switches between "*" when empty and a space when filled; then the value is copied into
        /// the entity whose id or GUID matches and whose description plus ":" equals the control's
        /// label.
        /// </summary>
        private void TextEdtValueChangedEvent(object Sender, EventArgs e)
        {
            try
            {
                CRMFieldsControl tenderControl = new CRMFieldsControl();
                tenderControl = (CRMFieldsControl)((FrameworkElement)Sender).DataContext;
                if (tenderControl.IsVisibleMandatorySign)
                {
                    tenderControl.MandatorySign = string.IsNullOrEmpty(tenderControl.FieldTypeText)? "*" : " ";
                }
                if (string.IsNullOrWhiteSpace(tenderControl.ControlGUID))
                {
                    // The label test matches the FieldTypeLabel built as description plus ":" in
                    // the grid builder; First throws when no entity matches, and the error dialog
                    // is shown.
                    _cRMActivityViewModel.UserItemTypeFieldEntities.Where(x => x.FieldId == tenderControl.FieldId && x.Description + ":" == tenderControl.FieldTypeLabel).First().Value = tenderControl.FieldTypeText;
                }
                else
                {
                    _cRMActivityViewModel.UserItemTypeFieldEntities.Where(x => x.ControlGUID == tenderControl.ControlGUID && x.Description + ":" == tenderControl.FieldTypeLabel).First().Value = tenderControl.FieldTypeText;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }


        }

        /// <summary>
        /// Placeholder shown in the field grid when the activity has no optional fields; the enable
        /// handler skips it because it is not a CRMFieldsControl.
        /// </summary>
        private void AddUserItemLabelInfo()
        {
            Label UserFieldsLabel = new Label
            {
                Content = "No Optional Fields",
                HorizontalAlignment = System.Windows.HorizontalAlignment.Center,
                Margin = new Thickness(0, 40, 0, 0),
                FontFamily = new System.Windows.Media.FontFamily("Segoe UI"),
                FontSize = 11,
                FontWeight = FontWeights.Bold
            };
            StackPanel stackPanel = new StackPanel
            {
                Height = 100,
                Background = System.Windows.Media.Brushes.White,
                Orientation = System.Windows.Controls.Orientation.Vertical
            };
            stackPanel.Children.Add(UserFieldsLabel);
            UserItemTypeFieldsGrid.Children.Add(stackPanel);
        }
        /// <summary>
        /// For prospects only, the typed address is looked up through the view model when the box
        /// loses focus, and the returned pair fills Latitude and Longitude; customers that are not
        /// prospects keep their current coordinates.
        /// </summary>
        private void TxtCustAddress_LostFocus(object sender, RoutedEventArgs e)
        {
            if (_cRMActivityViewModel.CustomerProspect == (int)Prospect.PROSPECT)
            {
                var latLangTuple = _cRMActivityViewModel.GetProspectLatLng(txtCustAddress.Text);
                _cRMActivityViewModel.Latitude = latLangTuple.Item1;
                _cRMActivityViewModel.Longitude = latLangTuple.Item2;
            }
        }
        #endregion
    }
}
