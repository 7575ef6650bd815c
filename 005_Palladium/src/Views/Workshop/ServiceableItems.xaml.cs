/*
 * Code-behind for a serviceable-item window that shows dialogs, pickers and a dynamically built
 * grid of type-specific fields on behalf of its view model. The constructor creates the view
 * model, makes it the DataContext and subscribes a handler to each view model event, so the view
 * model decides when a dialog is needed and the view shows it. Picker handlers return true only
 * when the dialog is confirmed, after writing the selection back into view model properties. The
 * field grid is rebuilt from ServiceableItemTypeFieldEntities, and the save handler copies typed
 * values back into those entities before calling SaveServiceableItem. Images move between the view
 * model and serviceableItemImgNavigator in both directions.
 */
#region Namespaces
using Palladium.CustomControls;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.ViewModels.Common;
using Palladium.ViewModels.Workshop;
using Palladium.Views.ControlPanel;
using Palladium.Views.ReportViewer;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Printing;
using DevExpress.XtraPrinting;
using Palladium.Common.Helpers;
#endregion

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for ServiceableItems.xaml
    /// </summary>
    public partial class ServiceableItems : ViewBase
    {
        #region VariableDeclarations
        /// <summary>
        /// The single view model for this window, created in the constructor and read or written by
        /// every handler below.
        /// </summary>
        private ServiceableItemsViewModel _serviceableItemsViewModel;
        #endregion

        #region Constructor

        public ServiceableItems()
        {
            InitializeComponent();
            _serviceableItemsViewModel = new ServiceableItemsViewModel();
            DataContext = _serviceableItemsViewModel;
            _serviceableItemsViewModel.EventAddServiceableItemTypeUserControl += ServiceableItemsViewModel_EventAddServiceableItemTypeUserControl;
            _serviceableItemsViewModel.EventOpenCustomerPickerForm += ServiceableItemsViewModel_EventOpenCustomerPickerForm;
            _serviceableItemsViewModel.EventOpenServiceableItemTypePicker += ServiceableItemsViewModel_EventOpenServiceableItemTypePicker;
            _serviceableItemsViewModel.EventClearFieldTypesUserControl += ServiceableItemsViewModel_EventClearFieldTypesUserControl;
            _serviceableItemsViewModel.EventOpenFileBrowserForm += ServiceableItemsViewModel_EventOpenFileBrowserForm;
            _serviceableItemsViewModel.EventOpenWorkshopDocPicker += ServiceableItemsViewModel_EventOpenWorkshopDocPicker;
            _serviceableItemsViewModel.EventEnabledFieldTypesUserControl += ServiceableItemsViewModel_EventEnabledFieldTypesUserControl;
            _serviceableItemsViewModel.EventOpenAccountPickerForm += SalesViewModel_EventOpenAccountPickerForm;
            _serviceableItemsViewModel.EventAssetNumberPickerForm += AssetNumberPickerViewModel_EventAssetNumberPickerForm;
            // This subscription goes the other way from the rest: the image navigator raises it,
            // and the handler pushes the navigator's images into the view model.
            serviceableItemImgNavigator.eventDisplayLogo += DisplayServiceableItemImages;
            _serviceableItemsViewModel.EventLoadImageList += ServiceableItemsViewModel_EventLoadImageList;
            _serviceableItemsViewModel.EventClearImageList += ServiceableItemsViewModel_EventClearImageList;
            _serviceableItemsViewModel.EventOpenUserEnteredForm += ServiceableItemsViewModel_EventOpenUserEnteredForm;
            _serviceableItemsViewModel.EventOpenActiveReportView += ServiceableItemsViewModel_EventOpenActiveReportView;
            _serviceableItemsViewModel.EventDlgtOpenDocumentForm += _serviceableItemsViewModel_EventDlgtOpenDocumentForm;
            _serviceableItemsViewModel.EventOpenOwnerPickerForm += _serviceableItemsViewModel_EventOpenOwnerPickerForm;
            // Called last, after every handler is attached, so any of these events raised while
            // the form resets reaches the view.
            _serviceableItemsViewModel.ClearForm();
        }

        /// <summary>
        /// Shows the owner picker modally. On confirmation the chosen owner's name goes into
        /// OwnerName and the method returns true. ShowDialog returns a nullable bool, so a
        /// cancelled or closed dialog returns false and leaves OwnerName unchanged.
        /// </summary>
        private bool _serviceableItemsViewModel_EventOpenOwnerPickerForm()
        {
            OwnerPickerViewModel ownerPickerViewModel = new OwnerPickerViewModel();
            OwnerPicker ownerPicker = new OwnerPicker(ownerPickerViewModel);
            if (ownerPicker.ShowDialog() == true)
            {
                _serviceableItemsViewModel.OwnerName = ownerPickerViewModel.SelectedOwner.OwnerName;
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Same pattern as the owner picker: the picked CustName is stored as
        /// SelectedCustomerNumber only when the dialog returns true.
        /// </summary>
        private bool ServiceableItemsViewModel_EventOpenCustomerPickerForm()
        {
            var customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            var customerPicker = new CustomerPicker(customerPickViewModel);

            if (customerPicker.ShowDialog() == true)
            {
                _serviceableItemsViewModel.SelectedCustomerNumber = customerPickViewModel.CustName;
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// On confirmation both the type code, converted to a string, and the type id are written,
        /// so the view model gets the displayed code and the key together.
        /// </summary>
        private bool ServiceableItemsViewModel_EventOpenServiceableItemTypePicker()
        {
            var serviceableItemTypePickerViewModel = new ServiceableItemTypePickerViewModel();
            var serviceableItemTypePicker = new ServiceableItemTypePicker(serviceableItemTypePickerViewModel);

            if (serviceableItemTypePicker.ShowDialog() == true)
            {
                _serviceableItemsViewModel.ServiceableItemType = Convert.ToString(serviceableItemTypePickerViewModel.SelectedServiceableItemType.ServiceableItemTypeCode);
                _serviceableItemsViewModel.ServiceableItemTypeId = serviceableItemTypePickerViewModel.SelectedServiceableItemType.ServiceableItemTypeId;
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Rebuilds ServiceableItemTypeFieldsGrid from the view model's field entities, three
        /// fields per row. isEditMode loads each entity's stored Value into its control. The method
        /// also rebuilds MandatoryfieldsNameList, and it leaves ItemTypeFieldControl pointing at
        /// the last control it created. Exceptions are shown in an error dialog and not rethrown.
        /// </summary>
        private void ServiceableItemsViewModel_EventAddServiceableItemTypeUserControl(bool isEditMode)
        {
            try
            {
                if (ServiceableItemTypeFieldsGrid.ColumnDefinitions != null && ServiceableItemTypeFieldsGrid.ColumnDefinitions.Count() > 0)
                {
                    ServiceableItemTypeFieldsGrid.ColumnDefinitions.RemoveRange(0, ServiceableItemTypeFieldsGrid.ColumnDefinitions.Count());
                }

                // Old controls and old mandatory names are removed first so that fields from a
                // previously selected type do not remain.
                ServiceableItemTypeFieldsGrid.Children.Clear();

                if (_serviceableItemsViewModel.MandatoryfieldsNameList != null && _serviceableItemsViewModel.MandatoryfieldsNameList.Count() > 0)
                {
                    _serviceableItemsViewModel.MandatoryfieldsNameList.Clear();
                }

                // rowCount and colCount give the grid cell for the next field control. colCount
                // only takes the values 0, 2 and 4.
                int rowCount = 0, colCount = 0;

                if (_serviceableItemsViewModel.ServiceableItemTypeFieldEntities != null && _serviceableItemsViewModel.ServiceableItemTypeFieldEntities.Count > 0)
                {

                    // Five columns are built: star, 20px, star, 20px, star. Fields go in columns
                    // 0, 2 and 4, and the fixed 20px columns space them apart.
                    ColumnDefinition column1 = new ColumnDefinition();
                    column1.Width = new GridLength(1, GridUnitType.Star);
                    ServiceableItemTypeFieldsGrid.ColumnDefinitions.Add(column1);

                    ColumnDefinition column2 = new ColumnDefinition();
                    column2.Width = new GridLength(20);
                    ServiceableItemTypeFieldsGrid.ColumnDefinitions.Add(column2);

                    ColumnDefinition column3 = new ColumnDefinition();
                    column3.Width = new GridLength(1, GridUnitType.Star);
                    ServiceableItemTypeFieldsGrid.ColumnDefinitions.Add(column3);

                    ColumnDefinition column4 = new ColumnDefinition();
                    column4.Width = new GridLength(20);
                    ServiceableItemTypeFieldsGrid.ColumnDefinitions.Add(column4);

                    ColumnDefinition column5 = new ColumnDefinition();
                    column5.Width = new GridLength(1, GridUnitType.Star);
                    ServiceableItemTypeFieldsGrid.ColumnDefinitions.Add(column5);

                    // One auto-height row per three fields, rounded up. For example, 7 fields
                    // gives Ceiling(7 / 3.0) = 3 rows.
                    for (int currentRow = 0; currentRow < Convert.ToInt32(Math.Ceiling(Convert.ToDouble(_serviceableItemsViewModel.ServiceableItemTypeFieldEntities.Count) / 3)); currentRow++)
                    {
                        RowDefinition ro = new RowDefinition();
                        ro.Height = new GridLength(1, GridUnitType.Auto);
                        ServiceableItemTypeFieldsGrid.RowDefinitions.Add(ro);
                    }

                    foreach (ServiceableItemTypeOptFieldsEntity fieldEntity in _serviceableItemsViewModel.ServiceableItemTypeFieldEntities)
                    {
                        // A new control is created for every entity and stored in the view model's
                        // ItemTypeFieldControl, replacing the previous one.
                        _serviceableItemsViewModel.ItemTypeFieldControl = new ServiceableItemTypeFieldsControl();
                        // All three editors start hidden. The FieldType switch below then makes
                        // one of them visible.
                        _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleDateEdit = false;
                        _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleTextBox = false;
                        _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleCombo = false;
                        _serviceableItemsViewModel.ItemTypeFieldControl.FieldId = fieldEntity.FieldId.ToString();
                        // The trailing ":" added here is stripped again by
                        // TextEdtValueChangedEvent when it builds the missing-value message.
                        _serviceableItemsViewModel.ItemTypeFieldControl.FieldTypeLabel = fieldEntity.Description + ":";

                        // The control name is built from the description. If it contains a space,
                        // spaces are removed and "_" is prefixed when its first non-blank
                        // character is a digit. Otherwise the result is "_" plus the trimmed
                        // description. For example, "Serial No" becomes "SerialNo", "2nd Owner"
                        // becomes "_2ndOwner" and "Colour" becomes "_Colour".
                        // ServiceableItemRecord_ItemClick rebuilds this name to match controls to
                        // entities, so the two expressions must stay in step.
                        _serviceableItemsViewModel.ItemTypeFieldControl.Name = Convert.ToString(fieldEntity.Description).Contains(" ") ? Convert.ToString(char.IsNumber(fieldEntity.Description.Trim()[0]) ? "_" + fieldEntity.Description : fieldEntity.Description).Replace(" ", string.Empty) : Convert.ToString("_" + fieldEntity.Description).Trim();

                        // A mandatory field with no value gets a visible "*" and its space-free
                        // description is added to MandatoryfieldsNameList. Every other field keeps
                        // the sign visible but sets it to blank spaces.
                        if (string.IsNullOrEmpty(fieldEntity.Value) && fieldEntity.IsMandatory == true)
                        {
                            _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleMandatorySign = true;
                            _serviceableItemsViewModel.ItemTypeFieldControl.MandatorySign = "*";
                            _serviceableItemsViewModel.MandatoryfieldsNameList.Add(fieldEntity.Description.Replace(" ", string.Empty));
                        }
                        else
                        {
                            _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleMandatorySign = true;
                            _serviceableItemsViewModel.ItemTypeFieldControl.MandatorySign = "  ";
                        }

                        Grid.SetColumn(_serviceableItemsViewModel.ItemTypeFieldControl, colCount);
                        Grid.SetRow(_serviceableItemsViewModel.ItemTypeFieldControl, rowCount);

                        // FieldType 1 shows a text box, 2 a date editor and 3 a combo box. Any
                        // other value shows a text box and repeats the name calculation.
                        switch (fieldEntity.FieldType)
                        {
                            case 1:
                                _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleTextBox = true;
                                if (isEditMode)
                                {
                                    _serviceableItemsViewModel.ItemTypeFieldControl.FieldTypeText = fieldEntity.Value;
                                }
                                break;

                            case 2:
                                _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleDateEdit = true;
                                break;

                            case 3:
                                if (fieldEntity.ItemList != null)
                                {
                                    // Combo options are the entity's ItemList split on CRLF. Empty
                                    // entries are kept, so "Red\r\nBlue" gives two options and
                                    // "Red\r\n" gives "Red" plus an empty option.
                                    var optionFieldList = fieldEntity.ItemList.Split(new[] { "\r\n" }, StringSplitOptions.None);
                                    for (int i = 0; i < optionFieldList.Length; i++)
                                    {
                                        var serviceableItemList = optionFieldList[i];
                                        _serviceableItemsViewModel.ItemTypeFieldControl.ComboBoxItemList.Add(serviceableItemList);
                                    }
                                }
                                _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleCombo = true;
                                break;

                            default:
                                _serviceableItemsViewModel.ItemTypeFieldControl.IsVisibleTextBox = true;
                                _serviceableItemsViewModel.ItemTypeFieldControl.Name = Convert.ToString(fieldEntity.Description).Contains(" ") ? Convert.ToString(char.IsNumber(fieldEntity.Description.Trim()[0]) ? "_" + fieldEntity.Description : fieldEntity.Description).Replace(" ", string.Empty) : Convert.ToString("_" + fieldEntity.Description).Trim();
                                break;
                        }

                        // colCount moves 0 → 2 → 4, then returns to 0 while rowCount increases.
                        // For example, the fourth field lands in row 1, column 0.
                        switch (colCount)
                        {
                            case 0:
                            case 2:
                                colCount += 2;
                                break;

                            case 4:
                                colCount = 0;
                                rowCount++;
                                break;
                        }

                        // Hooked so the mandatory sign and the missing-value message update as the
                        // user edits the value.
                        _serviceableItemsViewModel.ItemTypeFieldControl.TextEdtValueChanged += TextEdtValueChangedEvent;

                        // In edit mode every field type, not only text fields, gets its stored
                        // Value as FieldTypeText.
                        if (isEditMode)
                        {
                            _serviceableItemsViewModel.ItemTypeFieldControl.FieldTypeText = fieldEntity.Value;
                        }

                        ServiceableItemTypeFieldsGrid.Children.Add(_serviceableItemsViewModel.ItemTypeFieldControl);
                    }
                }
                else
                {
                    // A type with no fields (null or empty list) shows the no-fields message
                    // instead of a grid of controls.
                    AddServiceableItemLabelInfo();
                }


            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Adds a white, 100px-high panel holding a centred, bold Segoe UI label with the shared
        /// no-fields message. It adds to the grid without clearing it, so callers remove the old
        /// children first.
        /// </summary>
        private void AddServiceableItemLabelInfo()
        {
            Label lblMessage = new Label();

            lblMessage.Content = Palladium.Common.Shared.SystemVariables.NoFieldsMessageForSIT;
            lblMessage.HorizontalAlignment = HorizontalAlignment.Center;
            lblMessage.Margin = new Thickness(0, 40, 0, 0);
            lblMessage.FontFamily = new System.Windows.Media.FontFamily("Segoe UI");
            lblMessage.FontSize = 11;
            lblMessage.FontWeight = System.Windows.FontWeights.Bold;

            StackPanel noFieldsPanel = new StackPanel();
            noFieldsPanel.Height = 100;
            noFieldsPanel.Background = System.Windows.Media.Brushes.White;
            noFieldsPanel.Orientation = Orientation.Vertical;
            noFieldsPanel.Children.Add(lblMessage);

            ServiceableItemTypeFieldsGrid.Children.Add(noFieldsPanel);

        }

        /// <summary>
        /// Runs when a field control's value changes. The sender's DataContext is cast to the field
        /// control, so this relies on the editor's DataContext being that control. A non-empty
        /// value sets the sign to a blank, and an empty one sets it to "*".
        /// </summary>
        private void TextEdtValueChangedEvent(object Sender, EventArgs e)
        {
            try
            {
                var serviceableItemTypeFieldsControl = new ServiceableItemTypeFieldsControl();
                serviceableItemTypeFieldsControl = (ServiceableItemTypeFieldsControl)((FrameworkElement)Sender).DataContext;

                if (!string.IsNullOrEmpty(serviceableItemTypeFieldsControl.FieldTypeText))
                {
                    serviceableItemTypeFieldsControl.MandatorySign = " ";
                }
                else
                {
                    serviceableItemTypeFieldsControl.MandatorySign = "*";
                }

                // The label has its last character (the ":" from
                // AddServiceableItemTypeUserControl) removed. For example, an empty field labelled
                // "Serial No:" gives "Please add a value to the 'Serial No' Field."; a non-empty
                // value sets the message to "".
                _serviceableItemsViewModel.MandatoryFieldMessageDisplay = !string.IsNullOrEmpty(serviceableItemTypeFieldsControl.FieldTypeText) ? "" : "Please add a value to the '" + serviceableItemTypeFieldsControl.FieldTypeLabel.Remove(serviceableItemTypeFieldsControl.FieldTypeLabel.Length - 1, 1) + "' Field.";

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Empties the field grid's children and columns, then shows the no-fields message. Errors
        /// go to the error dialog.
        /// </summary>
        private void ServiceableItemsViewModel_EventClearFieldTypesUserControl()
        {
            try
            {
                if (ServiceableItemTypeFieldsGrid.Children.Count > 0)
                {
                    ServiceableItemTypeFieldsGrid.Children.Clear();
                }
                if (ServiceableItemTypeFieldsGrid.ColumnDefinitions.Count() > 0)
                {
                    ServiceableItemTypeFieldsGrid.ColumnDefinitions.RemoveRange(0, ServiceableItemTypeFieldsGrid.ColumnDefinitions.Count());
                }

                AddServiceableItemLabelInfo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region events
        /// <summary>
        /// Save command. Before saving, each field control's text is written back into its matching
        /// entity so SaveServiceableItem sees what the user typed.
        /// </summary>
        private void ServiceableItemRecord_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            try
            {
                if (ServiceableItemTypeFieldsGrid.Children.Count > 0)
                {
                    foreach (var c in ServiceableItemTypeFieldsGrid.Children)
                    {
                        // Children are matched by type name, so the no-fields StackPanel and any
                        // other element are skipped.
                        if (c.GetType().Name == "ServiceableItemTypeFieldsControl")
                        {
                            var item2Control = new ServiceableItemTypeFieldsControl();
                            item2Control = (ServiceableItemTypeFieldsControl)c;

                            // An entity matches a control when the name rebuilt from its
                            // description (the same rule as when the control was created) equals
                            // the control's Name and the two FieldIds are equal.
                            var serviceableItemType = _serviceableItemsViewModel.ServiceableItemTypeFieldEntities.Where(x =>
                               (x.Description.Contains(" ") ? char.IsNumber(x.Description.Trim()[0]) ?
                                  "_" + x.Description.Replace(" ", string.Empty) : x.Description.Replace(" ", string.Empty) :
                                    "_" + x.Description.Replace(" ", string.Empty)) == item2Control.Name.ToString()
                                        && x.FieldId.ToString() == item2Control.FieldId.ToString()
                            ).FirstOrDefault();

                            serviceableItemType.Value = item2Control.FieldTypeText;
                        }


                    }
                }

                // Called even when the grid holds no field controls, for example for a type with
                // no fields.
                _serviceableItemsViewModel.SaveServiceableItem();

            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Opens the attachment browser for the given transaction type and guid. After the dialog
        /// closes, whatever its result, FileCount is refreshed from the browser's AttachmentCount.
        /// </summary>
        private void ServiceableItemsViewModel_EventOpenFileBrowserForm(Common.Enums.FileBrowserTransactionTypes transType, string guid)
        {
            try
            {
                var fileBrowserViewModel = new FileBrowserViewModel(transType, guid, "");
                var fileBrowser = new FileBrowser(fileBrowserViewModel);
                fileBrowser.ShowDialog();

                _serviceableItemsViewModel.FileCount = fileBrowserViewModel.AttachmentCount;

            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Searches serviceable items in the given date range. A confirmed pick becomes
        /// SelectedServiceableItem and returns true. Unlike the other handlers, this one shows the
        /// error and then rethrows, so the exception reaches the code that raised the event.
        /// </summary>
        private bool ServiceableItemsViewModel_EventOpenWorkshopDocPicker(DateTime pickStartDate, DateTime pickEndDate)
        {
            try
            {
                var salesDocPickerViewModel =
                       new WorkshopDocPickerViewModel(WSTransactionType.ServicableItemSearch, pickStartDate, pickEndDate, false, false, false, "");

                var salesDocPicker = new WorkshopDocPicker(salesDocPickerViewModel);

                if (salesDocPicker.ShowDialog() == true)
                {
                    _serviceableItemsViewModel.SelectedServiceableItem = salesDocPickerViewModel.SelectedServiceableItemsEntity;
                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
                throw;
            }
        }

        /// <summary>
        /// Enables or disables the image panel and every field control in the grid together. A new
        /// control instance is created only to compare type names, and only children of that type
        /// are changed.
        /// </summary>
        private void ServiceableItemsViewModel_EventEnabledFieldTypesUserControl(bool isEnabled)
        {
            try
            {
                serviceableItemImgNavigator.IsEnabledIamgeControlPanel = isEnabled;

                if (ServiceableItemTypeFieldsGrid.Children.Count > 0)
                {
                    foreach (var c in ServiceableItemTypeFieldsGrid.Children)
                    {
                        var item2Control = new ServiceableItemTypeFieldsControl();

                        if (c.GetType().Name == item2Control.GetType().Name)
                        {
                            item2Control = (ServiceableItemTypeFieldsControl)c;
                            item2Control.IsEnabledOptFields = isEnabled;
                        }
                    }
                }

            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// The caller builds the picker's view model. The picked account string and description are
        /// copied only when the dialog result is true.
        /// </summary>
        private void SalesViewModel_EventOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel)
        {
            try
            {
                var accountPickerView = new AccountPicker(accountPickerViewModel);
                accountPickerView.ShowDialog();

                if (accountPickerView.DialogResult == true)
                {
                    _serviceableItemsViewModel.AssetServiceCostAccount = accountPickerViewModel.PickedAcctDeptString;
                    _serviceableItemsViewModel.AssetServiceCostAccountDescription = accountPickerViewModel.PickedAccountDesc;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// The asset code and description are written only when the dialog is confirmed and an
        /// asset item is actually selected.
        /// </summary>
        private void AssetNumberPickerViewModel_EventAssetNumberPickerForm(AssetNumberPickerViewModel assetNumberPickerViewModel)
        {
            try
            {
                var assetNumberPickerView = new AssetNumberPicker(assetNumberPickerViewModel);
                var dialogResult = assetNumberPickerView.ShowDialog();
                if (dialogResult == true)
                {
                    if (assetNumberPickerViewModel.SelectedAssetItem != null)
                    {
                        _serviceableItemsViewModel.AssetNumber = assetNumberPickerViewModel.SelectedAssetItem.AssetCode;
                        _serviceableItemsViewModel.AssetNumberDescription = assetNumberPickerViewModel.SelectedAssetItem.AssetDesc;
                    }
                }
            }
            catch (Exception excp)
            {
                ErrorDialog.ShowDialog(excp, false);
            }
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        /// <summary>
        /// Callback from the image navigator. The view model's ImageDataEntities is replaced by the
        /// navigator's list only when that list has items. When it is empty, the view model keeps
        /// its previous list.
        /// </summary>
        private void DisplayServiceableItemImages()
        {
            try
            {
                if (serviceableItemImgNavigator.MultipleImageValue.Count > 0)
                {
                    _serviceableItemsViewModel.ImageDataEntities = serviceableItemImgNavigator.MultipleImageValue;
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Copies the view model's image list into the navigator, then calls SetImages so the
        /// navigator shows the new list.
        /// </summary>
        private void ServiceableItemsViewModel_EventLoadImageList()
        {
            serviceableItemImgNavigator.MultipleImageValue = _serviceableItemsViewModel.ImageDataEntities;
            serviceableItemImgNavigator.SetImages();
        }

        /// <summary>
        /// Empties both image lists, skipping any that is null, then refreshes and resets the
        /// navigator. After the assignments in DisplayServiceableItemImages or EventLoadImageList
        /// the two may be the same list.
        /// </summary>
        private void ServiceableItemsViewModel_EventClearImageList()
        {
            if (serviceableItemImgNavigator.MultipleImageValue != null)
            {
                serviceableItemImgNavigator.MultipleImageValue.Clear();
            }

            if (_serviceableItemsViewModel.ImageDataEntities != null)
            {
                _serviceableItemsViewModel.ImageDataEntities.Clear();
            }

            serviceableItemImgNavigator.SetImages();
            serviceableItemImgNavigator.ClearControl();
        }

        private void ServiceableItemsViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            var userEntered = new UserEntered(user, entryDate);
            userEntered.ShowDialog();

        }

        /// <summary>
        /// The visibility flag is set before the viewer is built. The viewer receives the view
        /// model's report and the view model itself.
        /// </summary>
        private void ServiceableItemsViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

            var activeReportViewer = new ActiveReportViewer(_serviceableItemsViewModel.report, false, activeReportViewerViewModel, _serviceableItemsViewModel);
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// Shows the quotation window modally for the view model passed in with the event. Nothing
        /// is read back here after it closes.
        /// </summary>
        private void _serviceableItemsViewModel_EventDlgtOpenDocumentForm(CreateQuotationViewModel quoteViewModel)
        {
            var quotation = new CreateQuotation(quoteViewModel);
            quotation.ShowDialog();
        }
        #endregion
    }
}
