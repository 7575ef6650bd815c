/*
 * The add/edit window for a serviceable item type and its grid of optional fields, bound to a
 * ServiceableItemsTypesViewModel. The view model raises one event to close the window and another
 * to edit a field's item list. That item list is stored as one string with CRLF separators. The
 * handler splits it into ItemListEntity rows in BkpItemListEntity, hands them to
 * AddItemListPicker, and on confirmation joins the result back into the selected field. The
 * remaining handlers steer grid focus and opening of editors, and they block editing of the item
 * list unless the field's type is List.
 */
namespace Palladium.Views.Workshop
{
    using Common.Helpers;
    using Entities.Workshop;
    using Palladium.ViewModels;
    using Palladium.ViewModels.Workshop;
    using System;
    using System.ComponentModel;
    using System.Linq;
    using System.Windows;
    using System.Windows.Controls;

    /// <summary>
    /// Interaction logic for ServiceableItemType.xaml
    /// </summary>
    public partial class ServiceableItemType : Palladium.Views.ViewBase
    {
        /// <summary>
        /// Serves as both the DataContext and the source of the two events that are detached in
        /// OnClosing.
        /// </summary>
        ServiceableItemsTypesViewModel _serviceableItemsTypesViewModel;

        public ServiceableItemType(ServiceableItemsTypesViewModel serviceableItemsTypesViewModel, bool isEdit)
        {
            InitializeComponent();
            _serviceableItemsTypesViewModel = serviceableItemsTypesViewModel;
            this.DataContext = _serviceableItemsTypesViewModel;
            _serviceableItemsTypesViewModel.eventCloseAddForm += ServiceableItemsTypesViewModel_eventCloseAddForm;
            _serviceableItemsTypesViewModel.EventOpenAddItemListPicker += ServiceableItemsTypesViewModel_EventOpenAddItemListPicker;
        }
        private void ServiceableItemsTypesViewModel_eventCloseAddForm()
        {
            Close();
        }
        /// <summary>
        /// Every cell edit triggers BlankRowForFieldTypeDetails(false), the same call made after an
        /// item list is accepted.
        /// </summary>
        private void InventoryTableView_CellValueChanged(object sender, DevExpress.Xpf.Grid.CellValueChangedEventArgs e)
        {
            _serviceableItemsTypesViewModel.BlankRowForFieldTypeDetails(false);
        }

        /// <summary>
        /// For example, itemList "A\r\nB" becomes two entries, A and B. A null or empty itemList
        /// leaves the backup list empty.
        /// </summary>
        private void ServiceableItemsTypesViewModel_EventOpenAddItemListPicker(string itemList)
        {
            // The list is cleared first so entries from an earlier opening do not carry over.
            _serviceableItemsTypesViewModel.BkpItemListEntity.Clear();
            if (!string.IsNullOrEmpty(itemList))
            {
                if (!string.IsNullOrEmpty(itemList))
                {
                    // StringSplitOptions.None keeps empty pieces, so "A\r\n\r\nB" yields three
                    // entries with an empty middle one.
                    var itemlist = itemList.Split(new[] { "\r\n" }, StringSplitOptions.None);
                    foreach (var item in itemlist)
                    {
                        _serviceableItemsTypesViewModel.BkpItemListEntity.Add(new ItemListEntity()
                        {
                            ItemName = item
                        });

                    }
                }
            }
            // The picker receives both the raw string and the parsed entries.
            AddItemListPickerViewModel addItemListPickerViewModel = new AddItemListPickerViewModel(itemList, _serviceableItemsTypesViewModel.BkpItemListEntity);
            AddItemListPicker addItemListPicker = new AddItemListPicker(addItemListPickerViewModel);
            if (addItemListPicker.ShowDialog() == true)
            {
                string listedItems = string.Empty;
                // If the picker returns no entries, listedItems stays empty and the field's
                // ItemList is cleared.
                if (addItemListPickerViewModel.ItemListEntities != null && addItemListPickerViewModel.ItemListEntities.Count > 0)
                {
                    // The picker's collection becomes the new backup, so it is what the next
                    // opening starts from.
                    _serviceableItemsTypesViewModel.BkpItemListEntity = addItemListPickerViewModel.ItemListEntities;
                    foreach (var item in addItemListPickerViewModel.ItemListEntities)
                    {
                        listedItems = listedItems + item.ItemName + "\r\n";
                    } 
                    // Removes the final two-character "\r\n". For example, A and B build
                    // "A\r\nB\r\n", which becomes "A\r\nB".
                    listedItems = listedItems.Substring(0, listedItems.Length - 2);
                }
                // Trim also strips whitespace at either end of the joined text, including a
                // leading or trailing empty item's separator.
                _serviceableItemsTypesViewModel.SelectedServiceableItemTypeOptField.ItemList = listedItems.Trim();
                // Builds a new collection from the picker's entities to supply the field's combo
                // list.
                _serviceableItemsTypesViewModel.SelectedServiceableItemTypeOptField.ItemListForComboEntities = new System.Collections.ObjectModel.ObservableCollection<ItemListEntity>(addItemListPickerViewModel.ItemListEntities);
                _serviceableItemsTypesViewModel.BlankRowForFieldTypeDetails(false);
                // Focuses the row handle one past the field count. For example, 3 fields gives
                // handle 4.
                InventoryTableView.FocusedRowHandle = (_serviceableItemsTypesViewModel.ServiceableItemTypesOptFieldsEntities.Count() + 1);

                // FirstOrDefault yields null if no grid column has the field name FieldType.
                InventoryTableView.FocusedColumn = InventoryGrid.Columns.Where(c => c.FieldName == "FieldType").FirstOrDefault();
                                                      
            }
        }

        /// <summary>
        /// Detaches both view model handlers subscribed in the constructor.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _serviceableItemsTypesViewModel.eventCloseAddForm -= ServiceableItemsTypesViewModel_eventCloseAddForm;
            _serviceableItemsTypesViewModel.EventOpenAddItemListPicker -= ServiceableItemsTypesViewModel_EventOpenAddItemListPicker;
        }

        /// <summary>
        /// Index 4 is the fifth visible column, so this depends on the column order set in the
        /// XAML.
        /// </summary>
        private void ButtonEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            InventoryTableView.FocusedColumn = InventoryTableView.VisibleColumns[4];
            InventoryTableView.ShowEditor();
        }

        /// <summary>
        /// Maps the focused column by field name to a fixed visible index (FieldType to 0,
        /// Description to 1, IsMandatory to 2, DisplayOrder to 3), then opens its editor. Any other
        /// column is left alone.
        /// </summary>
        private void InventoryGrid_SelectionChanged(object sender, DevExpress.Xpf.Grid.GridSelectionChangedEventArgs e)
        {
            if(InventoryTableView.FocusedColumn.FieldName == "FieldType")
            {
                InventoryTableView.FocusedColumn = InventoryTableView.VisibleColumns[0];
                InventoryTableView.ShowEditor();

            }
            else
            if(InventoryTableView.FocusedColumn.FieldName == "Description")
            {
                InventoryTableView.FocusedColumn = InventoryTableView.VisibleColumns[1];
                InventoryTableView.ShowEditor();

            }else
            if(InventoryTableView.FocusedColumn.FieldName == "IsMandatory")
            {
                InventoryTableView.FocusedColumn = InventoryTableView.VisibleColumns[2];
                InventoryTableView.ShowEditor();
            }else
            if (InventoryTableView.FocusedColumn.FieldName == "DisplayOrder")
            {
                InventoryTableView.FocusedColumn = InventoryTableView.VisibleColumns[3];
                InventoryTableView.ShowEditor();
            }

        }

        /// <summary>
        /// Cancelling here stops the ItemListField editor from opening unless the selected field's
        /// type is OptField.List.
        /// </summary>
        private void InventoryTableView_ShowingEditor(object sender, DevExpress.Xpf.Grid.ShowingEditorEventArgs e)
        {
            if(e.Column.FieldName == "ItemListField")
            {
                if (_serviceableItemsTypesViewModel.SelectedServiceableItemTypeOptField.FieldType != Common.Enums.Workshop.OptField.List)
                {
                    e.Cancel = true;
                }
            }
        }
    }
}
