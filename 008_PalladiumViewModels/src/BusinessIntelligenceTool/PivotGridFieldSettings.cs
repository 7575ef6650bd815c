/*
 * Adds WPF attached properties that change how DevExpress pivot grids and their fields behave when
 * a user moves fields or opens a field's context menu. When FixAreas is set to true on a grid, a
 * FieldAreaChanging handler is subscribed that stops bound fields on non-OLAP grids from moving
 * into or out of the data area. When AllowPopupMenuCustomization is set to true, a
 * PopupMenuShowing handler is subscribed that adds items to the menu: a group-interval submenu,
 * moves to other areas, a remove item and a field-settings item. Each added item stores its target
 * field and an action key or reflected property in an object[] Tag, and its click handler reads
 * that Tag back to act on the field. The field-settings item raises the static
 * EventFieldSettingChange so code outside this class can handle it.
 */
namespace Palladium.ViewModels.BusinessIntelligenceTool
{ 
    public class PivotGridFieldSettings
    {
        #region Custom Events

        /// <summary>
        /// Handlers receive the field whose settings item was clicked and may return another field.
        /// </summary>
        public delegate DevExpress.Xpf.PivotGrid.PivotGridField dlgtFieldSettingChange(DevExpress.Xpf.PivotGrid.PivotGridField pivotGridFieldSetting);
        /// <summary>
        /// The event is static, so the settings item of every customized grid raises this one
        /// event, and each subscriber stays referenced until it unsubscribes.
        /// </summary>
        public static event dlgtFieldSettingChange EventFieldSettingChange;

        #endregion

        #region FixAreas
        /// <summary>
        /// While this property is true on a grid, that grid's area changes are routed through
        /// OnPivotFieldAreaChanging.
        /// </summary>
        public static readonly System.Windows.DependencyProperty FixAreasProperty =
    System.Windows.DependencyProperty.RegisterAttached("FixAreas", typeof(bool), typeof(PivotGridFieldSettings),
        new System.Windows.PropertyMetadata(new System.Windows.PropertyChangedCallback(OnFixAreasPropertyChanged)));

        /// <summary>
        /// Only a PivotGridControl is accepted; any other element, and null, throws
        /// ArgumentNullException with the parameter name "element".
        /// </summary>
        public static bool GetFixAreas(System.Windows.DependencyObject element)
        {
            if (!(element is DevExpress.Xpf.PivotGrid.PivotGridControl))
            {
                throw new System.ArgumentNullException("element");
            }
            return (bool)((DevExpress.Xpf.PivotGrid.PivotGridControl)element).GetValue(FixAreasProperty);
        }
        /// <summary>
        /// Applies the same grid-only check as the getter. Storing a new value runs
        /// OnFixAreasPropertyChanged.
        /// </summary>
        public static void SetFixAreas(System.Windows.DependencyObject element, bool value)
        {
            if (!(element is DevExpress.Xpf.PivotGrid.PivotGridControl))
            {
                throw new System.ArgumentNullException("element");
            }
            element.SetValue(FixAreasProperty, value);
        }
        private static void OnFixAreasPropertyChanged(System.Windows.DependencyObject d,
    System.Windows.DependencyPropertyChangedEventArgs e)
        {
            // Non-grid targets are ignored. The handler is detached from the grid whose property
            // changed, and attached again only when the new value is true.
            DevExpress.Xpf.PivotGrid.PivotGridControl pivotGrid = d as DevExpress.Xpf.PivotGrid.PivotGridControl;
            if (pivotGrid == null)
                return;
            // Removing the handler before adding it keeps a grid at one subscription when the
            // value is set to true again. Removing a handler that was never added does nothing.
            pivotGrid.FieldAreaChanging -= new DevExpress.Xpf.PivotGrid.PivotFieldAreaChangingEventHandler(OnPivotFieldAreaChanging);
            if ((bool)e.NewValue)
                pivotGrid.FieldAreaChanging += new DevExpress.Xpf.PivotGrid.PivotFieldAreaChangingEventHandler(OnPivotFieldAreaChanging);
        }

        /// <summary>
        /// Rejects a move by setting Allow to false. For example, a bound field in DataArea dragged
        /// to RowArea is refused, and a bound field in RowArea dragged to DataArea is refused.
        /// RowArea to ColumnArea is allowed. Unbound fields, fields whose Parent is not a
        /// PivotGridControl, and grids with an OLAP connection string are not restricted.
        /// </summary>
        private static void OnPivotFieldAreaChanging(object sender, DevExpress.Xpf.PivotGrid.PivotFieldAreaChangingEventArgs e)
        {
            DevExpress.Xpf.PivotGrid.PivotGridField field = e.Field;
            if (field == null)
                return;

            if (field.Parent is DevExpress.Xpf.PivotGrid.PivotGridControl)
            {
                // Only grids with no OLAP connection string are restricted.
                if (((DevExpress.Xpf.PivotGrid.PivotGridControl)field.Parent).OlapConnectionString == null)
                {
                    // Fields with any other unbound type can move freely.
                    if (field.UnboundType == DevExpress.Xpf.PivotGrid.FieldUnboundColumnType.Bound)
                    {
                        // A field already in the data area may move only within it.
                        if (field.Area == DevExpress.Xpf.PivotGrid.FieldArea.DataArea)
                        {
                            if (e.NewArea != DevExpress.Xpf.PivotGrid.FieldArea.DataArea)
                                e.Allow = false;
                        }
                        else
                        {
                            // A field outside the data area may go to any area except the data
                            // area.
                            if (e.NewArea == DevExpress.Xpf.PivotGrid.FieldArea.DataArea)
                                e.Allow = false;
                        }
                    }
                }
            }
        }

        #endregion

        #region AllowFieldSummaryTypeChanging
        /// <summary>
        /// Registered with no metadata or change callback, so setting it only stores a flag that
        /// defaults to false.
        /// </summary>
        public static readonly System.Windows.DependencyProperty AllowFieldSummaryTypeChangingProperty =
           System.Windows.DependencyProperty.RegisterAttached("AllowFieldSummaryTypeChanging", typeof(bool), typeof(PivotGridFieldSettings));
        public static void SetAllowFieldSummaryTypeChanging(System.Windows.DependencyObject element, bool value)
        {
            element.SetValue(AllowFieldSummaryTypeChangingProperty, value);
        }
        public static bool GetAllowFieldSummaryTypeChanging(System.Windows.DependencyObject element)
        {
            return (bool)element.GetValue(AllowFieldSummaryTypeChangingProperty);
        }
        #endregion

        #region AllowFieldSummaryDisplayTypeChanging
        /// <summary>
        /// A plain stored flag like the one above, defaulting to false, with no callback.
        /// </summary>
        public static readonly System.Windows.DependencyProperty AllowFieldSummaryDisplayTypeChangingProperty =
          System.Windows.DependencyProperty.RegisterAttached("AllowFieldSummaryDisplayTypeChanging", typeof(bool), typeof(PivotGridFieldSettings));
        public static void SetAllowFieldSummaryDisplayTypeChanging(System.Windows.DependencyObject element, bool value)
        {
            element.SetValue(AllowFieldSummaryDisplayTypeChangingProperty, value);
        }
        public static bool GetAllowFieldSummaryDisplayTypeChanging(System.Windows.DependencyObject element)
        {
            return (bool)element.GetValue(AllowFieldSummaryDisplayTypeChangingProperty);
        }
        #endregion

        #region AllowFieldGroupTypeChanging
        /// <summary>
        /// pivotGrid_PopupMenuShowing reads this flag from a PivotGridField, not from the grid, so
        /// it must be set on each field. The setter accepts any DependencyObject.
        /// </summary>
        public static readonly System.Windows.DependencyProperty AllowFieldGroupTypeChangingProperty =
          System.Windows.DependencyProperty.RegisterAttached("AllowFieldGroupTypeChanging", typeof(bool), typeof(PivotGridFieldSettings));
        public static void SetAllowFieldGroupTypeChanging(System.Windows.DependencyObject element, bool value)
        {
            element.SetValue(AllowFieldGroupTypeChangingProperty, value);
        }
        public static bool GetAllowFieldGroupTypeChanging(System.Windows.DependencyObject element)
        {
            return (bool)element.GetValue(AllowFieldGroupTypeChangingProperty);
        }
        #endregion

        #region AllowPopupMenuCustomization
        /// <summary>
        /// Defaults to false. The callback subscribes or unsubscribes the grid's menu handler.
        /// </summary>
        public static readonly System.Windows.DependencyProperty AllowPopupMenuCustomizationProperty =
            System.Windows.DependencyProperty.RegisterAttached("AllowPopupMenuCustomization", typeof(bool), typeof(PivotGridFieldSettings),
                new System.Windows.FrameworkPropertyMetadata(false, OnAllowPopupMenuCustomization));

        public static void SetAllowPopupMenuCustomization(System.Windows.DependencyObject element, bool value)
        {
            element.SetValue(AllowPopupMenuCustomizationProperty, value);
        }

        public static bool GetAllowPopupMenuCustomization(System.Windows.DependencyObject element)
        {
            return (bool)element.GetValue(AllowPopupMenuCustomizationProperty);
        }

        private static void OnAllowPopupMenuCustomization(System.Windows.DependencyObject d, System.Windows.DependencyPropertyChangedEventArgs e)
        {
            try
            {
                DevExpress.Xpf.PivotGrid.PivotGridControl pivotGrid = d as DevExpress.Xpf.PivotGrid.PivotGridControl;
                if (pivotGrid == null)
                    return;

                // A false-to-true change subscribes the handler and a true-to-false change
                // unsubscribes it. Any other change leaves the subscription as it is.
                if ((((bool)e.NewValue) == true) && ((bool)e.OldValue == false))
                {
                    pivotGrid.PopupMenuShowing += new DevExpress.Xpf.PivotGrid.PopupMenuShowingEventHandler(pivotGrid_PopupMenuShowing);
                }
                else if ((((bool)e.NewValue) == false) && ((bool)e.OldValue == true))
                {
                    pivotGrid.PopupMenuShowing -= new DevExpress.Xpf.PivotGrid.PopupMenuShowingEventHandler(pivotGrid_PopupMenuShowing);
                }
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// Chooses the target field: the field under the pointer when the menu has field info,
        /// otherwise the data field of the selected cell. If neither gives a field, no items are
        /// added. Items are added in this order: group submenu, move items, remove item, settings
        /// item.
        /// </summary>
        private static void pivotGrid_PopupMenuShowing(object sender, DevExpress.Xpf.PivotGrid.PopupMenuShowingEventArgs e)
        {
            try
            {
                DevExpress.Xpf.PivotGrid.PivotGridControl pivotGrid = (DevExpress.Xpf.PivotGrid.PivotGridControl)sender;

                DevExpress.Xpf.PivotGrid.PivotGridField currentField;

                if (e.GetFieldInfo() != null)
                {
                    currentField = e.GetFieldInfo().Field;
                }
                else
                {
                    currentField = pivotGrid.SelectedCellInfo.DataField;
                }
                if (currentField == null)
                    return;
   
                        
                
               // A field that never had this attached value reads the registered default of false,
               // so it gets no group submenu.
               if( System.Convert.ToBoolean(currentField.GetValue(AllowFieldGroupTypeChangingProperty)) == true)
               {
                   // The key "GroupInterval" is the PivotGridField property that CreateBarSubItem
                   // reflects on to list enum values.
                   e.Customizations.Add(CreateBarSubItem("Group Interval", "GroupInterval", currentField));
               }

                // A hidden field gets only the settings item, with no move or remove items.
                if(currentField.Visible == true)
                {
                    // Each listed area offers moves to the other three and never to the current
                    // one. An area not listed here adds no move items, but the remove item is
                    // still added.
                    switch (currentField.Area)
                    {
                        case DevExpress.Xpf.PivotGrid.FieldArea.ColumnArea:
                            e.Customizations.Add(CreateBarItemMoveField("Move '"+currentField.DisplayText+"' to Filter", "MovetoFilter", currentField));
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Row Fields", "MovetoRowFields", currentField));
                            e.Customizations.Add(CreateBarItemMoveField("Move to Values", "MovetoValues", currentField));
                            break;
                        case DevExpress.Xpf.PivotGrid.FieldArea.DataArea:
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Filter", "MovetoFilter", currentField));
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Row Fields", "MovetoRowFields", currentField));
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Column Field", "MovetoColumnFields", currentField));
                            break;
                        case DevExpress.Xpf.PivotGrid.FieldArea.FilterArea:
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Row Fields", "MovetoRowFields", currentField));
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Column Field", "MovetoColumnFields", currentField));
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Values", "MovetoValues", currentField));
                            break;
                        case DevExpress.Xpf.PivotGrid.FieldArea.RowArea:
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Filter", "MovetoFilter", currentField));
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Column Field", "MovetoColumnFields", currentField));
                            e.Customizations.Add(CreateBarItemMoveField("Move '" + currentField.DisplayText + "' to Values", "MovetoValues", currentField));
                            break;
                    }

                    // Added for every visible field, whatever its area.
                    e.Customizations.Add(CreateRemovebarItem("Remove '" + currentField.DisplayText + "' Field", "RemoveField", currentField));
                }

                // Added for every resolved field, visible or hidden.
                e.Customizations.Add(CreateBarItem("'" + currentField.DisplayText + "' Field Settings..", "FieldSettings", currentField));
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }


        /// <summary>
        /// Builds the remove item with Tag {field, key, label}. CheckItem_ItemClick1 reads the
        /// field back from slot 0.
        /// </summary>
        public static DevExpress.Xpf.Bars.BarCheckItem CreateRemovebarItem(string displayText, string propertyName, DevExpress.Xpf.PivotGrid.PivotGridField field)
        {
            try
            {
                DevExpress.Xpf.Bars.BarCheckItem barCheckItem = new DevExpress.Xpf.Bars.BarCheckItem();

                barCheckItem.Name = "bci" + propertyName;

                barCheckItem.Content = displayText;
                barCheckItem.Tag = new object[] { field, propertyName, displayText };

                // Clicking the item hides the field by setting Visible to false rather than
                // removing the field object.
                barCheckItem.ItemClick += new DevExpress.Xpf.Bars.ItemClickEventHandler(CheckItem_ItemClick1);

                return barCheckItem;
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }

        private static void CheckItem_ItemClick1(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            try
            {
                // The Tag must be the three-element array built by CreateRemovebarItem, or the
                // casts throw.
                object[] tags = (object[])(sender as DevExpress.Xpf.Bars.BarItem).Tag;
                DevExpress.Xpf.PivotGrid.PivotGridField field = (DevExpress.Xpf.PivotGrid.PivotGridField)tags[0];
                string propertyName = (string)tags[1];
                string value = (string)tags[2];

                field.Visible = false;
            }
            catch (System.Exception exp)
            {
                throw exp;
            }

        }

        /// <summary>
        /// Builds a move item with the same Tag layout {field, key, label}. MoveField_ItemClick
        /// switches on the key in slot 1.
        /// </summary>
        public static DevExpress.Xpf.Bars.BarCheckItem CreateBarItemMoveField(string displayText, string propertyName, DevExpress.Xpf.PivotGrid.PivotGridField field)
        {
            try
            {
                DevExpress.Xpf.Bars.BarCheckItem barCheckItem = new DevExpress.Xpf.Bars.BarCheckItem();

                barCheckItem.Name = "bci" + propertyName;

                barCheckItem.Content = displayText;
                barCheckItem.Tag = new object[] { field, propertyName, displayText };

                barCheckItem.ItemClick += new DevExpress.Xpf.Bars.ItemClickEventHandler(MoveField_ItemClick);

                return barCheckItem;
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }

        private static void MoveField_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {

            try
            {
                object[] tags = (object[])(sender as DevExpress.Xpf.Bars.BarItem).Tag;
                DevExpress.Xpf.PivotGrid.PivotGridField field = (DevExpress.Xpf.PivotGrid.PivotGridField)tags[0];
                string propertyName = (string)tags[1];
                string value = (string)tags[2];

                // Maps the key to an area; for example, "MovetoValues" sets DataArea. An
                // unrecognised key leaves the field's area unchanged.
                switch (propertyName)
                {
                    case "MovetoFilter":
                        field.Area = DevExpress.Xpf.PivotGrid.FieldArea.FilterArea;
                        break;

                    case "MovetoValues":
                        field.Area = DevExpress.Xpf.PivotGrid.FieldArea.DataArea;
                        break;

                    case "MovetoColumnFields":
                        field.Area = DevExpress.Xpf.PivotGrid.FieldArea.ColumnArea;
                        break;

                    case "MovetoRowFields":
                        field.Area = DevExpress.Xpf.PivotGrid.FieldArea.RowArea;
                        break;

                    default:
                        break;
                }
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// Unlike the other builders, slot 2 of the Tag holds the fixed text "Field Settings"
        /// rather than the menu label.
        /// </summary>
        public static DevExpress.Xpf.Bars.BarCheckItem CreateBarItem(string displayText, string propertyName, DevExpress.Xpf.PivotGrid.PivotGridField field)
        {
            try
            {
                DevExpress.Xpf.Bars.BarCheckItem barCheckItem = new DevExpress.Xpf.Bars.BarCheckItem();

                barCheckItem.Name = "bci" + propertyName;

                barCheckItem.Content = displayText;
                barCheckItem.Tag = new object[] { field, propertyName, "Field Settings" };

                barCheckItem.ItemClick += new DevExpress.Xpf.Bars.ItemClickEventHandler(CheckItem_ItemClick);
                // The icon is loaded from a component resource in the Palladium.Assets assembly,
                // so that assembly must be available at run time.
                barCheckItem.Glyph = new System.Windows.Media.Imaging.BitmapImage((new System.Uri("/Palladium.Assets;component/Home/Settings.png", System.UriKind.RelativeOrAbsolute)));

                return barCheckItem;
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// With no subscribers, clicking does nothing. With several subscribers, invoking the
        /// multicast delegate returns the result of the last one called.
        /// </summary>
        private static void CheckItem_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            try
            {
                object[] tags = (object[])(sender as DevExpress.Xpf.Bars.BarItem).Tag;
                DevExpress.Xpf.PivotGrid.PivotGridField field = (DevExpress.Xpf.PivotGrid.PivotGridField)tags[0];
                string propertyName = (string)tags[1];
                string value = (string)tags[2];

                if (EventFieldSettingChange != null)
                {
                    DevExpress.Xpf.PivotGrid.PivotGridField newField = EventFieldSettingChange(field);

                    if (newField != null)
                        field = newField;
                }
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }
       

     

        /// <summary>
        /// Finds the PivotGridField property named by propertyName through reflection and adds one
        /// check item for each value of that property's enum type. The item matching the field's
        /// current value is shown as checked. propertyName must name a public enum-typed property,
        /// except "ExpressionEditor", which returns an empty submenu. Each item's Tag is {field,
        /// PropertyInfo, enum value}.
        /// </summary>
        private static DevExpress.Xpf.Bars.BarSubItem CreateBarSubItem(string displayText, string propertyName, DevExpress.Xpf.PivotGrid.PivotGridField field)
        {
            try
            {
                DevExpress.Xpf.Bars.BarSubItem barSubItem = new DevExpress.Xpf.Bars.BarSubItem();

                barSubItem.Name = "bsi" + propertyName;


                barSubItem.Content = displayText;
                System.Reflection.PropertyInfo property = typeof(DevExpress.Xpf.PivotGrid.PivotGridField).GetProperty(propertyName);

                if (propertyName != "ExpressionEditor")
                {
                    foreach (object itemEnum in System.Enum.GetValues(property.PropertyType))
                    {
                        // Keeps every value except one case: when the label is "Group Interval",
                        // the value named "Numeric" is left out.
                        if ((displayText != "Group Interval") || (itemEnum.ToString() != "Numeric" && displayText == "Group Interval"))
                        {
                            DevExpress.Xpf.Bars.BarCheckItem barCheckItem = new DevExpress.Xpf.Bars.BarCheckItem();
                            barCheckItem.Name = "bci" + propertyName + itemEnum;
                            barCheckItem.Content = itemEnum.ToString();
                            // object.Equals compares the boxed current value with the boxed enum
                            // value, so exactly the matching item is checked.
                            barCheckItem.IsChecked = object.Equals(property.GetValue(field), itemEnum);
                            barCheckItem.Tag = new object[] { field, property, itemEnum };
                            barCheckItem.ItemClick += new DevExpress.Xpf.Bars.ItemClickEventHandler(itemClickEventHandler);
                            barSubItem.ItemLinks.Add(barCheckItem);
                        }
                    }
                }

                return barSubItem;
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// Writes the chosen enum value to the field through the PropertyInfo stored in the Tag. A
        /// value named "Numeric" is never written.
        /// </summary>
        private static void itemClickEventHandler(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            try
            {
                object[] tags = (object[])(sender as DevExpress.Xpf.Bars.BarItem).Tag;
                DevExpress.Xpf.PivotGrid.PivotGridField field = (DevExpress.Xpf.PivotGrid.PivotGridField)tags[0];
                System.Reflection.PropertyInfo property = (System.Reflection.PropertyInfo)tags[1];
                object value = tags[2];

                if (value.ToString() != "Numeric")
                {
                    property.SetValue(field, value);
                }

                // After a SummaryType change, the cell format is recomputed from the field's new
                // summary type.
                if (property.Name == "SummaryType")
                {
                    field.CellFormat = GetFormat(field.SummaryType, field);
                }
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// Maps a summary type to a .NET standard numeric format string. Sum, Min, Max, Average and
        /// Custom give "n2", a number with group separators and two decimals. StdDev, StdDevp, Var
        /// and Varp give "p", a percentage. Count and any other type give an empty string.
        /// </summary>
        public static string GetFormat(DevExpress.Xpf.PivotGrid.FieldSummaryType fieldSummaryType, DevExpress.Xpf.PivotGrid.PivotGridField field)
        {
            try
            {
                switch (fieldSummaryType)
                {
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.Sum:
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.Min:
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.Max:
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.Average:
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.Custom:
                        return "n2";
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.Count:
                        return "";
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.StdDev:
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.StdDevp:
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.Var:
                    case DevExpress.Xpf.PivotGrid.FieldSummaryType.Varp:
                        return "p";
                    default:
                        return string.Empty;
                }
            }
            catch (System.Exception exp)
            {
                throw exp;
            }
        }

        #endregion
    }
}
