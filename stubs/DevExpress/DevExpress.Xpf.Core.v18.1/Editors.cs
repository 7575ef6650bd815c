// Stand-in for DevExpress.Xpf.Editors (DevExpress.Xpf.Core.v18.1; WPF, compile only): the editors
// the views declare in XAML and use in code, their event data and enums. Values are stored; an
// edit value change raises EditValueChanged as the views expect.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;
using System.Windows.Media;
using DevExpress.Xpf.Editors.Settings;

namespace DevExpress.Xpf.Editors
{
    public enum MaskType { None, Simple, Regular, RegEx, Numeric, DateTime, DateTimeAdvancingCaret, TimeSpan }
    public enum EditMode { Standalone, InplaceActive, InplaceInactive }
    public enum SnapToDateMode { None, Day, Month, Year }
    public enum PopupFooterButtons { None, OkCancel, Close, Ok }
    public enum PopupCloseMode { Normal, Cancel }
    public enum InvalidValueBehavior { None, WaitForValidValue, AllowLeaveEditor }
    public enum AutoCompleteType { None, Strong }

    public class EditValueChangedEventArgs : RoutedEventArgs
    {
        public EditValueChangedEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; }
        public object NewValue { get; }
    }
    public delegate void EditValueChangedEventHandler(object sender, EditValueChangedEventArgs e);

    public class EditValueChangingEventArgs : EditValueChangedEventArgs
    {
        public EditValueChangingEventArgs(object oldValue, object newValue) : base(oldValue, newValue) { }
        public bool IsCancel { get; set; }
        public bool Cancel { get => IsCancel; set => IsCancel = value; }
    }
    public delegate void EditValueChangingEventHandler(object sender, EditValueChangingEventArgs e);

    public class ValidationEventArgs : RoutedEventArgs
    {
        public ValidationEventArgs(object value, CultureInfo culture) { Value = value; Culture = culture; }
        public object Value { get; }
        public CultureInfo Culture { get; }
        public bool IsValid { get; set; } = true;
        public object ErrorContent { get; set; }
        public DevExpress.XtraEditors.DXErrorProvider.ErrorType ErrorType { get; set; }
        public void SetError(object errorContent) { IsValid = false; ErrorContent = errorContent; }
    }
    public delegate void ValidationEventHandler(object sender, ValidationEventArgs e);

    public class SpinEventArgs : RoutedEventArgs
    {
        public bool IsSpinUp { get; set; }
    }
    public delegate void SpinEventHandler(object sender, SpinEventArgs e);

    /// <summary>Common editor: EditValue with change events, display format, read-only state.</summary>
    public class BaseEdit : Control
    {
        object editValue;

        /// <summary>
        /// EditValue is a plain property backed by a field here, not a dependency property as in
        /// the library, so it cannot be a binding target or set by a style. EditValueChanging comes
        /// first, and IsCancel keeps the old value. EditValueChanged follows the store.
        /// </summary>
        public object EditValue
        {
            get => editValue;
            set
            {
                if (Equals(editValue, value)) return;
                var old = editValue;
                var changing = new EditValueChangingEventArgs(old, value);
                EditValueChanging?.Invoke(this, changing);
                if (changing.IsCancel) return;
                editValue = value;
                OnEditValueChanged(old, value);
                EditValueChanged?.Invoke(this, new EditValueChangedEventArgs(old, value));
            }
        }

        protected virtual void OnEditValueChanged(object oldValue, object newValue) { }

        public bool IsReadOnly { get; set; }
        public bool ShowBorder { get; set; } = true;
        public string DisplayFormatString { get; set; }
        public string NullText { get; set; }
        public object NullValue { get; set; }
        public EditMode EditMode { get; set; }
        public bool ValidateOnTextInput { get; set; }
        public bool HasValidationError { get; set; }
        public object ValidationError { get; set; }
        public static readonly DependencyProperty BorderTemplateProperty =
            DependencyProperty.Register(nameof(BorderTemplate), typeof(ControlTemplate), typeof(BaseEdit));
        public ControlTemplate BorderTemplate { get => (ControlTemplate)GetValue(BorderTemplateProperty); set => SetValue(BorderTemplateProperty, value); }
        public InvalidValueBehavior InvalidValueBehavior { get; set; }
        public BaseEditStyleSettings StyleSettings { get; set; }
        /// <summary>
        /// DisplayFormatString and NullText are ignored here: the text is the value converted with
        /// the current culture, or empty for null, while the library formats the value with
        /// DisplayFormatString.
        /// </summary>
        public string DisplayText => editValue == null ? string.Empty : Convert.ToString(editValue, CultureInfo.CurrentCulture);


        /// <summary>
        /// Empty body here, while the library selects the whole text of the editor.
        /// </summary>
        public void SelectAll() { }
        public void Clear() => EditValue = null;

        public event EditValueChangedEventHandler EditValueChanged;
        public event EditValueChangingEventHandler EditValueChanging;
        /// <summary>
        /// Validate is never raised in this stub, while the library raises it when the value is
        /// validated.
        /// </summary>
        public event ValidationEventHandler Validate;
    }

    public class TextEditBase : BaseEdit
    {
        public string Text { get => Convert.ToString(EditValue); set => EditValue = value; }
        public int MaxLength { get; set; }
        public bool AcceptsReturn { get; set; }
        public TextWrapping TextWrapping { get; set; }
        public CharacterCasing CharacterCasing { get; set; }
        public int SelectionStart { get; set; }
        public int SelectionLength { get; set; }
        public int CaretIndex { get; set; }
        public string SelectedText { get; set; }

        /// <summary>Selects a range of the shown text.</summary>
        public void Select(int start, int length)
        {
            SelectionStart = Math.Max(0, Math.Min(start, Text.Length));
            SelectionLength = Math.Max(0, Math.Min(length, Text.Length - SelectionStart));
            SelectedText = Text.Substring(SelectionStart, SelectionLength);
        }
    }

    public class TextEdit : TextEditBase
    {
        /// <summary>
        /// Mask and MaskType are only stored here, so no mask shapes input or display, unlike the
        /// library.
        /// </summary>
        public string Mask { get; set; }
        public MaskType MaskType { get; set; }
        public bool MaskUseAsDisplayFormat { get; set; }
        public bool MaskSaveLiteral { get; set; } = true;
        public bool MaskShowPlaceHolders { get; set; } = true;
        public CultureInfo MaskCulture { get; set; }
        public CultureInfo MaskCultureInfo { get => MaskCulture; set => MaskCulture = value; }
        public bool ShowNullText { get; set; }
    }

    public class ButtonInfo : ContentControl
    {
        public ButtonKind ButtonKind { get; set; }
        public GlyphKind GlyphKind { get; set; }
        public bool IsDefaultButton { get; set; }
        public ClickMode ClickMode { get; set; }
        public System.Windows.Input.ICommand Command { get; set; }
        public object CommandParameter { get; set; }
        /// <summary>
        /// Click is never raised here, while the library raises it when the button is clicked.
        /// </summary>
        public event RoutedEventHandler Click;
    }

    public enum ButtonKind { Simple, Repeat, Toggle }
    public enum GlyphKind { None, User, Cancel, Apply, DropDown, Regular, Search, Edit, Plus, Minus, Refresh, Redo, Undo, Down, Up, Left, Right, Last, First, NextPage, PrevPage }

    public class ButtonInfoCollection : ObservableCollection<ButtonInfoBase> { }
    public class ButtonInfoBase : ContentControl { }

    [ContentProperty("Buttons")]
    public class ButtonEdit : TextEdit
    {
        public ObservableCollection<ButtonInfo> Buttons { get; } = new ObservableCollection<ButtonInfo>();
        public bool AllowDefaultButton { get; set; } = true;
        public bool IsTextEditable { get; set; } = true;
        public bool ShowText { get; set; } = true;
        public ClickMode ClickMode { get; set; }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        /// <summary>
        /// DefaultButtonClick is never raised in this stub, while the library raises it when the
        /// default button is clicked.
        /// </summary>
        public event RoutedEventHandler DefaultButtonClick;
    }

    public class PopupBaseEdit : ButtonEdit
    {
        /// <summary>
        /// IsPopupOpen only stores the flag here and PopupOpened is never raised, while in the
        /// library setting it opens or closes the popup.
        /// </summary>
        public bool IsPopupOpen { get; set; }
        public double PopupWidth { get; set; }
        public double PopupHeight { get; set; }
        public double PopupMaxHeight { get; set; }
        public DataTemplate PopupContentTemplate { get; set; }
        public void ClosePopup() => IsPopupOpen = false;
        public void ClosePopup(PopupCloseMode closeMode) => IsPopupOpen = false;

        /// <summary>Called when an item of the popup is clicked; closes the popup.</summary>
        protected virtual void ClosePopupOnClick() => ClosePopup();
        public event RoutedEventHandler PopupOpened;
    }

    public class ComboBoxEditItem : ContentControl { }

    public class ComboBoxEdit : LookUpEditBase { }

    /// <summary>The list editors' Items: Add gives the new item's index, as 001's setups read it.</summary>
    public class ListItemCollection : ObservableCollection<object>
    {
        public new int Add(object item) { base.Add(item); return Count - 1; }
    }

    /// <summary>The list editors' items, selection and members.</summary>
    public class LookUpEditBase : PopupBaseEdit
    {
        int selectedIndex = -1;

        public ListItemCollection Items { get; } = new ListItemCollection();
        public object ItemsSource { get; set; }
        public ItemsPanelTemplate ItemsPanel { get; set; }
        public DataTemplate ItemTemplate { get; set; }
        public bool AllowMultipleSelection { get; set; }
        public bool ClosePopupOnSelection { get; set; } = true;
        public bool ClosePopUpOnSelection { get => ClosePopupOnSelection; set => ClosePopupOnSelection = value; }
        public bool AllowMouseWheel { get; set; } = true;
        public bool AutoComplete { get; set; }
        public bool ImmediatePopup { get; set; }
        public bool IncrementalFiltering { get; set; }
        public bool ValidateOnMarkupConversionErrors { get; set; }
        public AutoCompleteType MaskAutoComplete { get; set; }
        public string AutoSearchText { get; set; }
        public ObservableCollection<object> SelectedItems { get; } = new ObservableCollection<object>();

        IList Source => ItemsSource is IEnumerable e && !(ItemsSource is string) ? (ItemsSource as IList ?? new List<object>(Cast(e))) : (IList)Items;
        static IEnumerable<object> Cast(IEnumerable e) { foreach (var o in e) yield return o; }

        /// <summary>
        /// Setting SelectedIndex sets EditValue from the item through ValueMember, but setting
        /// EditValue never moves SelectedIndex here, while the library selects the item that
        /// matches the new EditValue.
        /// </summary>
        public int SelectedIndex
        {
            get => selectedIndex;
            set
            {
                if (selectedIndex == value) return;
                selectedIndex = value;
                var list = Source;
                EditValue = value >= 0 && value < list.Count ? ValueOf(list[value]) : null;
                SelectedIndexChanged?.Invoke(this, new RoutedEventArgs());
            }
        }

        public object SelectedItem
        {
            get { var list = Source; return selectedIndex >= 0 && selectedIndex < list.Count ? list[selectedIndex] : null; }
            set => SelectedIndex = value == null ? -1 : Source.IndexOf(value);
        }

        object ValueOf(object item)
        {
            if (item == null || string.IsNullOrEmpty(ValueMember)) return item;
            return item.GetType().GetProperty(ValueMember)?.GetValue(item, null);
        }

        public void SelectAllItems() { SelectedItems.Clear(); foreach (var i in Source) SelectedItems.Add(i); }

        public event RoutedEventHandler SelectedIndexChanged;
    }

    public class ListBoxEditItem : ListBoxItem { }

    [ContentProperty("Items")]
    public class ListBoxEdit : BaseEdit
    {
        int selectedIndex = -1;
        public ObservableCollection<object> Items { get; } = new ObservableCollection<object>();
        public object ItemsSource { get; set; }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        public SelectionMode SelectionMode { get; set; }
        public DataTemplate ItemTemplate { get; set; }
        public ObservableCollection<object> SelectedItems { get; } = new ObservableCollection<object>();
        public object SelectedItem { get; set; }
        /// <summary>
        /// SelectedIndex, SelectedItem and EditValue are kept apart here, so changing the index
        /// touches neither of the others, unlike the library, where they follow one another.
        /// </summary>
        public int SelectedIndex
        {
            get => selectedIndex;
            set { if (selectedIndex != value) { selectedIndex = value; SelectedIndexChanged?.Invoke(this, new RoutedEventArgs()); } }
        }
        public event RoutedEventHandler SelectedIndexChanged;
    }

    public class CheckEdit : BaseEdit
    {
        public bool? IsChecked
        {
            get => EditValue as bool?;
            set => EditValue = value;
        }
        protected override void OnEditValueChanged(object oldValue, object newValue)
        {
            if (newValue is bool b) (b ? Checked : Unchecked)?.Invoke(this, new RoutedEventArgs());
        }
        public object Content { get; set; }
        public bool IsThreeState { get; set; }
        public event RoutedEventHandler Checked;
        public event RoutedEventHandler Unchecked;
    }

    public class DateEdit : PopupBaseEdit
    {
        public DateTime DateTime
        {
            get => EditValue is DateTime d ? d : DateTime.MinValue;
            set => EditValue = value;
        }
        /// <summary>
        /// MinValue and MaxValue are only stored, and nothing here checks EditValue against them,
        /// unlike the library, which validates the date against them.
        /// </summary>
        public DateTime? MinValue { get; set; }
        public DateTime? MaxValue { get; set; }
        public bool AllowNullInput { get; set; } = true;
        public bool ShowClearButton { get; set; }
        public bool ShowOutOfRangeErrors { get; set; }
        public bool SnapToDateByMask { get; set; }
        public SnapToDateMode SnapToDateMode { get; set; }
        public event RoutedEventHandler InitDate;
    }

    public class SpinEdit : TextEdit
    {
        public decimal Value
        {
            get => EditValue == null ? 0m : Convert.ToDecimal(EditValue, CultureInfo.CurrentCulture);
            set => EditValue = value;
        }
        /// <summary>
        /// MinValue, MaxValue and Increment are only stored here, and SpinUp and SpinDown are never
        /// raised, while the library spins by Increment and keeps the value within the range.
        /// </summary>
        public decimal? MinValue { get; set; }
        public decimal? MaxValue { get; set; }
        public decimal Increment { get; set; } = 1m;
        public bool IsFloatValue { get; set; } = true;
        public bool AllowDefaultButton { get; set; } = true;
        public bool AllowMouseWheel { get; set; } = true;
        public bool IsTextEditable { get; set; } = true;
        public bool ShowEditorButtons { get; set; } = true;
        public bool ClipValue { get; set; }
        public decimal Minimum { get => MinValue ?? 0m; set => MinValue = value; }
        public decimal Maximum { get => MaxValue ?? 0m; set => MaxValue = value; }
        public event SpinEventHandler SpinUp;
        public event SpinEventHandler SpinDown;
    }

    public class PasswordBoxEdit : TextEdit
    {
        public string Password { get => Text; set => Text = value; }
    }

    public class PopupColorEdit : PopupBaseEdit
    {
        public Color Color { get => EditValue is Color c ? c : Colors.Transparent; set => EditValue = value; }
    }

    public class PaletteColorEdit : BaseEdit
    {
        public Color Color { get => EditValue is Color c ? c : Colors.Transparent; set => EditValue = value; }
        public object ColorPalettes { get; set; }
        public bool IsCustomColor { get; set; }
    }

    public class FontEdit : ComboBoxEdit { }

    [ContentProperty("StyleSettings")]
    public class ProgressBarEdit : BaseEdit
    {
        public double Minimum { get; set; }
        public double Maximum { get; set; } = 100;
        public double Value { get; set; }
    }

    public class RangeControl : Control
    {
        public object Client { get; set; }
        public object SelectionRangeStart { get; set; }
        public object SelectionRangeEnd { get; set; }
    }

    public class CalendarClient : Control { }

    public enum EditorStringId { MaskIncomplete, OutOfRange, CalendarTodayButton, CalendarClearButton }

    /// <summary>The editors' texts; a subclass fills the table with AddString, and Active is the one in use.</summary>
    public class EditorLocalizer
    {
        readonly System.Collections.Generic.Dictionary<EditorStringId, string> strings = new System.Collections.Generic.Dictionary<EditorStringId, string>();
        static EditorLocalizer active;

        public EditorLocalizer() { PopulateStringTable(); }
        /// <summary>
        /// The base table is empty here, so unless a subclass is set as Active,
        /// GetString(EditorStringId.OutOfRange) gives "OutOfRange", while the library's default
        /// localizer gives its built-in text.
        /// </summary>
        public static EditorLocalizer Active { get => active ?? (active = new EditorLocalizer()); set => active = value; }
        protected virtual void PopulateStringTable() { }
        protected void AddString(EditorStringId id, string text) => strings[id] = text;
        public static string GetString(EditorStringId id) => Active.strings.TryGetValue(id, out var s) ? s : id.ToString();
    }

    public class DateEditCalendarBase : Control
    {
        /// <summary>The date a calendar day button stands for (its DataContext).</summary>
        public static DateTime GetDateTime(DependencyObject button) => (button as FrameworkElement)?.DataContext is DateTime d ? d : DateTime.MinValue;
    }
    public class DateNavigator : Control { }

    public class BaseEditStyleSettings : DependencyObject { }
    public class ComboBoxStyleSettings : BaseEditStyleSettings { }
    public class CheckedComboBoxStyleSettings : ComboBoxStyleSettings { }
    public class RadioComboBoxStyleSettings : ComboBoxStyleSettings { }
    public class CheckedListBoxEditStyleSettings : BaseEditStyleSettings { }

    public class RadioListBoxEditStyleSettings : BaseEditStyleSettings { }
    public class ProgressBarMarqueeStyleSettings : BaseEditStyleSettings { }
}

namespace DevExpress.Xpf.Editors.Settings
{
    using DevExpress.Xpf.Editors;

    public enum EditSettingsHorizontalAlignment { Default, Left, Center, Right, Stretch }

    public class BaseEditSettings : DependencyObject
    {
        public string DisplayFormat { get; set; }
        public EditSettingsHorizontalAlignment HorizontalContentAlignment { get; set; }
        public BaseEditStyleSettings StyleSettings { get; set; }
        public string NullText { get; set; }
        public bool AllowDefaultButtons { get; set; } = true;
        public bool IsTextEditable { get; set; } = true;
        public event System.Windows.Input.TextCompositionEventHandler PreviewTextInput;
    }

    public class TextEditSettings : BaseEditSettings
    {
        public string Mask { get; set; }
        public MaskType MaskType { get; set; }
        public bool MaskUseAsDisplayFormat { get; set; }
        public string DisplayFormatString { get => DisplayFormat; set => DisplayFormat = value; }
        public CharacterCasing CharacterCasing { get; set; }
        public int MaxLength { get; set; }
        public TextWrapping TextWrapping { get; set; }
        public bool MaskIgnoreBlank { get; set; } = true;
        public bool SelectAllOnMouseUp { get; set; }
    }

    [ContentProperty("Buttons")]
    public class ButtonEditSettings : TextEditSettings
    {
        public ObservableCollection<ButtonInfoBase> Buttons { get; set; } = new ObservableCollection<ButtonInfoBase>();
        public bool AllowDefaultButton { get; set; } = true;
        public event RoutedEventHandler DefaultButtonClick;
    }

    public class PopupBaseEditSettings : ButtonEditSettings { }

    public class LookUpEditSettingsBase : PopupBaseEditSettings
    {
        public object ItemsSource { get; set; }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        public ObservableCollection<object> Items { get; } = new ObservableCollection<object>();
    }

    public class ComboBoxEditSettings : LookUpEditSettingsBase { }
    public class DateEditSettings : PopupBaseEditSettings { }
    public class CalcEditSettings : PopupBaseEditSettings { }

    public class SpinEditSettings : TextEditSettings
    {
        public decimal? MinValue { get; set; }
        public decimal? MaxValue { get; set; }
        public decimal Increment { get; set; } = 1m;
        public bool IsFloatValue { get; set; } = true;
    }

    public class CheckEditSettings : BaseEditSettings
    {
        public bool IsThreeState { get; set; }
    }

    public class MemoEditSettings : PopupBaseEditSettings { }
}

namespace DevExpress.Xpf.Editors.Settings.Extension
{
    using DevExpress.Xpf.Editors.Settings;

    /// <summary>{dxe:DateEditSettings}: a new DateEditSettings.</summary>
    public class DateEditSettingsExtension : MarkupExtension
    {
        public string DisplayFormat { get; set; }
        public override object ProvideValue(IServiceProvider serviceProvider) => new DateEditSettings { DisplayFormat = DisplayFormat };
    }

    /// <summary>{dxe:CalcEditSettings}: a new CalcEditSettings.</summary>
    public class CalcEditSettingsExtension : MarkupExtension
    {
        public string DisplayFormat { get; set; }
        public override object ProvideValue(IServiceProvider serviceProvider) => new CalcEditSettings { DisplayFormat = DisplayFormat };
    }
}

namespace DevExpress.Xpf.Editors.Settings.Extension.BaseEdit { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Editors.Popups.Calendar
{
    public class DateEditCalendar : System.Windows.Controls.Control
    {
        public DateTime DateTime { get; set; }
        public DevExpress.Xpf.Editors.DateEdit OwnerDateEdit { get; set; }
    }
}

namespace DevExpress.Xpf.Editors.Popups
{
    public enum SelectionEventMode { MouseDown, MouseUp }

    public class LookUpEditStyleSettings : DevExpress.Xpf.Editors.BaseEditStyleSettings
    {
        protected virtual bool GetClosePopupOnMouseUp(DevExpress.Xpf.Editors.LookUpEditBase editor) => true;
        protected virtual SelectionEventMode GetSelectionEventMode(DevExpress.Xpf.Editors.Internal.ISelectorEdit edit) => SelectionEventMode.MouseDown;
        /// <summary>
        /// Nothing here calls the two getters above, so overriding them changes nothing, and
        /// ApplyToEdit does nothing, unlike the library, where it applies the settings to the
        /// editor.
        /// </summary>
        public virtual void ApplyToEdit(DevExpress.Xpf.Editors.BaseEdit editor) { }
    }
}
namespace DevExpress.Xpf.Editors.Themes { internal static class NamespaceAnchor { } }
namespace DevExpress.XtraEditors.ButtonsModule { internal static class NamespaceAnchor { } }

namespace DevExpress.Xpf.Editors.Internal
{
    public interface ISelectorEdit { }
}
