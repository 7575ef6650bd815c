/*
 * Hosts a dialog for editing item description label fields: the constructor builds an
 * ItemDescriptionBuilderViewModel from the given entities, binds it, hooks its three events, then
 * asks it to load fields. When the view model raises its add-controls event, the grid is rebuilt
 * with one InventoryUserField per entity, laid out in two columns. Each field's value-changed
 * event writes the typed value back into the matching entity and regenerates the description. On
 * closing, the handlers are detached and, unless the result is true, the entities are reset from
 * the view model's temporary copy.
 */
using GalaSoft.MvvmLight.Messaging;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.ViewModels.Inventory;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for ItemDescriptionBuilderEdit.xaml
    /// </summary>
    public partial class ItemDescriptionBuilderEdit : Palladium.Views.ViewBase
    {
        /// <summary>
        /// Created in the constructor and read by every handler; it owns the entity list that the
        /// grid's controls edit.
        /// </summary>
        public ItemDescriptionBuilderViewModel _itemDescriptionBuilderViewModel;
        public ItemDescriptionBuilderEdit(List<InvItemDescriptionEntity> invItemDescriptionEntities)
        {
            InitializeComponent();
            _itemDescriptionBuilderViewModel = new ItemDescriptionBuilderViewModel(invItemDescriptionEntities);
            DataContext = _itemDescriptionBuilderViewModel;
            // Handlers are attached before LoadItemFields is called, so any event that call raises
            // already reaches this window; OnClosing detaches the same three.
            _itemDescriptionBuilderViewModel.EventCloseAddForm += _itemDescriptionBuilderViewModel_EventCloseAddForm;
            _itemDescriptionBuilderViewModel.EventAddItemTypeUserControl += _itemDescriptionBuilderViewModel_EventAddItemTypeUserControl;
            _itemDescriptionBuilderViewModel.EventEnabledFieldTypesUserControl += _itemDescriptionBuilderViewModel_EventEnabledFieldTypesUserControl;
            _itemDescriptionBuilderViewModel.LoadItemFields(true);
        }

        private void _itemDescriptionBuilderViewModel_EventEnabledFieldTypesUserControl(bool isAdjust)
        {
            try
            {
                if (UserItemTypeFieldsGrid.Children.Count > 0)
                {
                    foreach (var c in UserItemTypeFieldsGrid.Children)
                    {
                        var child = new InventoryUserField();
                        // Matches on the short type name only, so a child passes this test when
                        // its class is named InventoryUserField; a failing cast lands in the catch
                        // below.
                        if (c.GetType().Name == child.GetType().Name)
                        {
                            child = (InventoryUserField)c;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// As an async void handler it returns to its caller at the first await, so the grid fills
        /// in while each field's value list loads; any exception, including one from those awaits,
        /// is caught here and shown.
        /// </summary>
        private async void _itemDescriptionBuilderViewModel_EventAddItemTypeUserControl(bool isEditMode)
        {
            try
            {
                if (UserItemTypeFieldsGrid.ColumnDefinitions != null && UserItemTypeFieldsGrid.ColumnDefinitions.Count() > 0)
                {
                    // Old columns are removed so the three added below do not stack onto the
                    // previous layout.
                    UserItemTypeFieldsGrid.ColumnDefinitions.RemoveRange(0, UserItemTypeFieldsGrid.ColumnDefinitions.Count());
                }

                UserItemTypeFieldsGrid.Children.Clear();
                var rowCount = 0;
                var columnCount = 0;

                if (_itemDescriptionBuilderViewModel.ItemDescriptionEntities != null && _itemDescriptionBuilderViewModel.ItemDescriptionEntities.Count > 0)
                {
                    // Two equal star columns with a fixed 20-pixel gutter between them; fields go
                    // only into columns 0 and 2.
                    ColumnDefinition gridCol1 = new ColumnDefinition();
                    gridCol1.Width = new GridLength(1, GridUnitType.Star);
                    UserItemTypeFieldsGrid.ColumnDefinitions.Add(gridCol1);
                    ColumnDefinition gridCol2 = new ColumnDefinition();
                    gridCol2.Width = new GridLength(20);
                    UserItemTypeFieldsGrid.ColumnDefinitions.Add(gridCol2);
                    ColumnDefinition gridCol3 = new ColumnDefinition();
                    gridCol3.Width = new GridLength(1, GridUnitType.Star);
                    UserItemTypeFieldsGrid.ColumnDefinitions.Add(gridCol3);

                    // Rows needed for two columns, rounded up: 5 entities give Ceiling(2.5) = 3
                    // rows, 4 give 2; converting to double keeps the division from truncating.
                    int totalRow = Convert.ToInt32(Math.Ceiling(Convert.ToDouble(_itemDescriptionBuilderViewModel.ItemDescriptionEntities.Count) / 2));

                    for (int i = 0; i < totalRow; i++)
                    {
                        RowDefinition gridRow = new RowDefinition();
                        gridRow.Height = new GridLength(1, GridUnitType.Auto);
                        UserItemTypeFieldsGrid.RowDefinitions.Add(gridRow);
                    }

                    foreach (var item in _itemDescriptionBuilderViewModel.ItemDescriptionEntities)
                    {
                        // Strips every character that is not an ASCII letter or digit, e.g. "Size
                        // (cm)" becomes "Sizecm".
                        string result = System.Text.RegularExpressions.Regex.Replace(item.Description, "[^0-9a-zA-Z]+", "");
                        // Since result has no spaces left, Name takes the underscore-prefixed form
                        // ("_Sizecm"), which also keeps a description starting with a digit valid
                        // as an element name. Value lists are fetched one description at a time,
                        // in entity order, and each new control replaces the previous one in
                        // ItemTypeFieldControl.
                        _itemDescriptionBuilderViewModel.ItemTypeFieldControl = new InventoryUserField()
                        {
                            DescriptionDispaly = item.Description + ":",
                            Description = item.Description,
                            DescriptionOrder = item.DescriptionOrder,
                            LabelValue = item.LabelValue,
                            IsNew = item.IsNew,
                            IsInSearch = item.IsInSearch,
                            Name = Convert.ToString(result).Contains(" ") ? Convert.ToString(result).Replace(" ", string.Empty) : Convert.ToString("_" + result).Trim(),
                            FieldDataList = await _itemDescriptionBuilderViewModel.GetDiscriptionValueList(item.Description)
                        };

                        // Fills column-major: rows 0 to totalRow-1 of column 0, then the same rows
                        // of column 2. With 5 entities and 3 rows, items 0–2 go to column 0 and
                        // items 3–4 to column 2 rows 0–1.
                        Grid.SetColumn(_itemDescriptionBuilderViewModel.ItemTypeFieldControl, columnCount);
                        Grid.SetRow(_itemDescriptionBuilderViewModel.ItemTypeFieldControl, rowCount);
                        if ((totalRow - 1) == rowCount)
                        {
                            columnCount = columnCount + 2;
                            rowCount = 0;
                        }
                        else
                        {
                            rowCount = rowCount + 1;
                        }
                        // Edits reported here keep the matching entity and the generated
                        // description in step with the control.
                        _itemDescriptionBuilderViewModel.ItemTypeFieldControl.TextEdtValueChanged += TextEdtValueChangedEvent;

                        if (isEditMode)
                        {
                            _itemDescriptionBuilderViewModel.ItemTypeFieldControl.LabelValue = item.LabelValue;
                        }
                        UserItemTypeFieldsGrid.Children.Add(_itemDescriptionBuilderViewModel.ItemTypeFieldControl);
                    }
                }
                else
                {
                    // A null or empty entity list shows a placeholder instead of fields.
                    AddUserItemLabelInfo();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void TextEdtValueChangedEvent(object Sender, EventArgs e)
        {
            try
            {
                var tenderControl = new InventoryUserField();
                // The control is taken from the sender's DataContext, not the sender itself, so
                // the raising element's DataContext must be the InventoryUserField or the cast
                // throws into the catch below.
                tenderControl = (InventoryUserField)((FrameworkElement)Sender).DataContext;
                int rowindex = -1;
                // Index of the first entity whose Description equals the control's; with duplicate
                // descriptions only the first is updated, and with no match First throws and the
                // error dialog is shown before anything changes.
                rowindex = (from x in _itemDescriptionBuilderViewModel.ItemDescriptionEntities.Select((x, i) => new { Description = x.Description, i })
                            where x.Description == tenderControl.Description
                            select x).First().i;

                _itemDescriptionBuilderViewModel.ItemDescriptionEntities[rowindex].LabelValue = tenderControl.LabelValue;
                // True when there is no value list or no entry equals LabelValue exactly
                // (case-sensitive); blank or whitespace values never prompt.
                if (tenderControl.FieldDataList == null || (tenderControl.FieldDataList != null && (tenderControl.FieldDataList.Where(x => x == tenderControl.LabelValue).Count() <= 0)))
                {
                    if (!string.IsNullOrWhiteSpace(tenderControl.LabelValue))
                    {
                        if (MessageBox.Show("This Option does not exist. Would you like to add it Now?", Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                        {
                            // Answering Yes flags both the control and its entity IsInSearch; No
                            // keeps the typed value without the flag.
                            tenderControl.IsInSearch = true;
                            _itemDescriptionBuilderViewModel.ItemDescriptionEntities[rowindex].IsInSearch = true;
                        }
                    }
                }
                // Runs after every edit, whether or not the prompt was shown.
                _itemDescriptionBuilderViewModel.GenerateDescription();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Builds a 100-pixel white StackPanel holding a centered bold label and adds it to the
        /// grid, which was cleared just before.
        /// </summary>
        private void AddUserItemLabelInfo()
        {
            Label lbl = new Label();
            lbl.Content = "No Label Fields";
            lbl.HorizontalAlignment = HorizontalAlignment.Center;
            lbl.Margin = new Thickness(0, 40, 0, 0);
            lbl.FontFamily = new System.Windows.Media.FontFamily("Segoe UI");
            lbl.FontSize = 11;
            lbl.FontWeight = FontWeights.Bold;

            StackPanel grdpnl = new StackPanel();
            grdpnl.Height = 100;
            grdpnl.Background = System.Windows.Media.Brushes.White;
            grdpnl.Orientation = System.Windows.Controls.Orientation.Vertical;
            grdpnl.Children.Add(lbl);

            UserItemTypeFieldsGrid.Children.Add(grdpnl);
        }

        private void _itemDescriptionBuilderViewModel_EventCloseAddForm(bool result)
        {
            // Stored before closing so OnClosing can check whether the result is true.
            DialogResult = result;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching stops the view model, which may outlive this window, from calling into it.
            _itemDescriptionBuilderViewModel.EventCloseAddForm -= _itemDescriptionBuilderViewModel_EventCloseAddForm;
            _itemDescriptionBuilderViewModel.EventAddItemTypeUserControl -= _itemDescriptionBuilderViewModel_EventAddItemTypeUserControl;
            _itemDescriptionBuilderViewModel.EventEnabledFieldTypesUserControl -= _itemDescriptionBuilderViewModel_EventEnabledFieldTypesUserControl;
            // Any result other than true, including null from a close the view model did not
            // drive, discards edits by rebuilding the entity collection from
            // TempItemDescriptionEntities.
            if (DialogResult != true)
            {
                _itemDescriptionBuilderViewModel.ItemDescriptionEntities = new System.Collections.ObjectModel.ObservableCollection<InvItemDescriptionEntity>(_itemDescriptionBuilderViewModel.TempItemDescriptionEntities);
            }
            base.OnClosing(e);
        }
    }
}
