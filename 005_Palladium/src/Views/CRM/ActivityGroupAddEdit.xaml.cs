/*
 * Dialog for adding or editing an activity group and its user fields, working on the caller's
 * shared group view model. The constructor resets the view model's per-dialog state, picks the OK
 * command and subscribes four view model events. Those events open further dialogs: an activity
 * editor, the CRM activity list and an item list picker, whose result is written back to the
 * selected user field. Grid handlers keep editing on the user field grid moving, and OnClosing
 * clears the form and detaches every handler added here.
 */
using Palladium.Common.Constants;
using Palladium.CustomControls;
using Palladium.Entities.Workshop;
using Palladium.ViewModels;
using Palladium.ViewModels.CRM;
using Palladium.Views.Workshop;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for ActivityGroupAddEdit.xaml
    /// </summary>
    public partial class ActivityGroupAddEdit : ViewBase
    {
        ActivityGroupViewModel _activityGroupViewModel = null;
        public ActivityGroupAddEdit(ActivityGroupViewModel activityGroupViewModel, bool isEdit)
        {
            InitializeComponent();
            _activityGroupViewModel = activityGroupViewModel;
            this.DataContext = _activityGroupViewModel;
            // The shared view model carries state from earlier dialogs, so the edit flag, old name
            // and inserted flag are reset on each open.
            _activityGroupViewModel.IsEditGroup = isEdit;
            _activityGroupViewModel.OldGroupName = "";
            _activityGroupViewModel.IsInserted = false;

            // The activity table is shown in both modes, and only the OK command depends on
            // isEdit.
            if (isEdit)
            {
                btnOk.Command = _activityGroupViewModel.UpdateActivityGroupCommand;
                tblDataActivity.Visibility = Visibility.Visible;
            }
            else
            {
                btnOk.Command = _activityGroupViewModel.SaveActivityGroupCommand;
                tblDataActivity.Visibility = Visibility.Visible;
            }

            _activityGroupViewModel.eventCloseAddForm += _activityGroupViewModel_eventCloseAddForm;
            _activityGroupViewModel.eventOpenAddActivityForm += _activityGroupViewModel_eventOpenAddActivityForm;
            _activityGroupViewModel.eventOpenAddFormAct += _activityGroupViewModel_eventOpenAddFormAct;
            _activityGroupViewModel.EventOpenAddItemListPicker += _activityGroupViewModel_EventOpenAddItemListPicker;
            this.Loaded += new System.Windows.RoutedEventHandler(this.WindowLoaded);
        }
        /// <summary>
        /// The field's item list travels as one string with items separated by CRLF, and it is
        /// turned into entities for the picker and joined back on OK.
        /// </summary>
        private void _activityGroupViewModel_EventOpenAddItemListPicker(string itemList)
        {
            try
            {
                _activityGroupViewModel.BkpItemListEntity.Clear();
                ItemListEntity itemListEntity;
                // A null or empty list leaves the backup collection empty, so the picker starts
                // with no items.
                if (!string.IsNullOrEmpty(itemList) && !string.IsNullOrEmpty(itemList))
                {
                    // StringSplitOptions.None keeps empty pieces, so "A\r\n" gives two items, "A"
                    // and "".
                    var itemArray = itemList.Split(new string[] { "\r\n" }, StringSplitOptions.None);
                    foreach (var item in itemArray)
                    {
                        itemListEntity = new ItemListEntity();
                        itemListEntity.ItemName = item;
                        _activityGroupViewModel.BkpItemListEntity.Add(itemListEntity);
                    }
                }
                var addItemListPickerViewModel = new AddItemListPickerViewModel(itemList, _activityGroupViewModel.BkpItemListEntity);
                var addItemListPicker = new AddItemListPicker(addItemListPickerViewModel);
                // Results are written back only when the picker returns true; on cancel the field
                // keeps its old list, although the backup collection has already been rebuilt
                // above.
                if (addItemListPicker.ShowDialog() == true)
                {
                    var newitemList = string.Empty;
                    // When the picker returns no items, newitemList stays empty and the field's
                    // list is set to "".
                    if (addItemListPickerViewModel.ItemListEntities != null && addItemListPickerViewModel.ItemListEntities.Count > 0)
                    {
                        _activityGroupViewModel.BkpItemListEntity = addItemListPickerViewModel.ItemListEntities;
                        foreach (ItemListEntity itemNameML in addItemListPickerViewModel.ItemListEntities)
                        {
                            newitemList = newitemList + itemNameML.ItemName + "\r\n";
                        }
                        // Every item adds a trailing CRLF, so two characters are cut: items X and
                        // Y build "X\r\nY\r\n" and end up as "X\r\nY". The list holds at least one
                        // item here, so the cut always has two characters to remove.
                        newitemList = newitemList.Substring(0, newitemList.Length - 2);
                    }
                    _activityGroupViewModel.SelectedCRMItemTypeOptField.ItemList = newitemList.Trim();
                    _activityGroupViewModel.SelectedCRMItemTypeOptField.ItemListForComboEntities = new System.Collections.ObjectModel.ObservableCollection<ItemListEntity>(addItemListPickerViewModel.ItemListEntities);
                    _activityGroupViewModel.BlankRowForFieldTypeDetails(false);
                    // Focus moves to row handle count plus one, and to the FieldType column, or to
                    // no column when none has that field name.
                    UserFieldsTableView.FocusedRowHandle = _activityGroupViewModel.CRMItemTypesOptFieldsEntities.Count + 1;
                    UserFieldsTableView.FocusedColumn = userFieldGrid.Columns.Where(c => c.FieldName == "FieldType").FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void _activityGroupViewModel_eventOpenAddFormAct(ActivityViewModel activityViewModel, bool isEdit)
        {
            try
            {
                // The activity dialog is opened modally with no Owner set, and any exception is
                // shown through ErrorDialog instead of escaping the handler.
                ActivityAddEdit activityAddEdit = new ActivityAddEdit(activityViewModel, isEdit);
                activityAddEdit.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void _activityGroupViewModel_eventOpenAddActivityForm()
        {
            try
            {
                // The activity list gets a new CRM activity view model of its own, not the shared
                // group view model.
                CRMActivityList cRMActivityList = new CRMActivityList(new CRMActivityViewModel());
                cRMActivityList.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void _activityGroupViewModel_eventCloseAddForm()
        {
            this.Close();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // The form is cleared before the handlers are detached, while this window is still
            // subscribed.
            _activityGroupViewModel.ClearForm(false);
            _activityGroupViewModel.eventCloseAddForm -= _activityGroupViewModel_eventCloseAddForm;
            _activityGroupViewModel.eventOpenAddActivityForm -= _activityGroupViewModel_eventOpenAddActivityForm;
            _activityGroupViewModel.eventOpenAddFormAct -= _activityGroupViewModel_eventOpenAddFormAct;
            _activityGroupViewModel.EventOpenAddItemListPicker -= _activityGroupViewModel_EventOpenAddItemListPicker;
            // IsClosed is set to false on every close, whatever its value was before.
            _activityGroupViewModel.IsClosed = false;
            base.OnClosing(e);
        }
        /// <summary>
        /// Each known field name maps to a fixed visible column index: FieldType 0, Description 1,
        /// IsMandatory 2, DisplayOrder 3. Focus therefore lands correctly only while the grid shows
        /// those columns in that order. Any other focused column is left alone, and no editor is
        /// opened for it.
        /// </summary>
        private void userFieldGrid_SelectionChanged(object sender, DevExpress.Xpf.Grid.GridSelectionChangedEventArgs e)
        {
            var column = UserFieldsTableView.FocusedColumn.FieldName;
            switch (column)
            {
                case "FieldType":
                    {
                        UserFieldsTableView.FocusedColumn = UserFieldsTableView.VisibleColumns[0];
                        (UserFieldsTableView as DevExpress.Xpf.Grid.TableView).ShowEditor();
                        break;
                    }
                case "Description":
                    {
                        UserFieldsTableView.FocusedColumn = UserFieldsTableView.VisibleColumns[1];
                        (UserFieldsTableView as DevExpress.Xpf.Grid.TableView).ShowEditor();
                        break;
                    }
                case "IsMandatory":
                    {
                        UserFieldsTableView.FocusedColumn = UserFieldsTableView.VisibleColumns[2];
                        (UserFieldsTableView as DevExpress.Xpf.Grid.TableView).ShowEditor();
                        break;
                    }
                case "DisplayOrder":
                    {
                        UserFieldsTableView.FocusedColumn = UserFieldsTableView.VisibleColumns[3];
                        (UserFieldsTableView as DevExpress.Xpf.Grid.TableView).ShowEditor();
                        break;
                    }
            }
        }
        /// <summary>
        /// Every committed cell edit calls BlankRowForFieldTypeDetails(false), the same call the
        /// picker makes after updating a list.
        /// </summary>
        private void UserFieldsTableView_CellValueChanged(object sender, DevExpress.Xpf.Grid.CellValueChangedEventArgs e)
        {
            _activityGroupViewModel.BlankRowForFieldTypeDetails(false);
        }
        private void UserFieldsTableView_ShowingEditor(object sender, DevExpress.Xpf.Grid.ShowingEditorEventArgs e)
        {
            // The ItemListField editor opens only for rows whose field type is ComboBox, and
            // editing that cell on any other field type is cancelled.
            if (e.Column.FieldName == "ItemListField" && _activityGroupViewModel.SelectedCRMItemTypeOptField.FieldType != (int)CommonConstants.FieldType.ComboBox)
            {
                e.Cancel = true;
                return;
            }
        }
        private void Button_Click(object sender, RoutedEventArgs e)
        {
            // Deletion is handed entirely to the view model.
            _activityGroupViewModel.DeleteUserClick();
        }
    }
}
