/*
 * Builds one horizontal row whose label, sign and three editors are bound to the control's own
 * properties. All three editors share FieldTypeText, so whichever one the form makes visible reads
 * and writes the same value. Set stores a value and raises PropertyChanged to drive those
 * bindings. The FieldTypeText setter also raises TextEdtValueChanged, but only on a real change.
 * Subclasses append their own elements to Panel after the base constructor has laid out the shared
 * ones.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;

namespace Palladium.CustomControls
{
    /// <summary>
    /// One user-defined field on a form: its label, a mandatory sign, and one editor (text box,
    /// option list or date) that the form chooses with IsVisibleTextBox/IsVisibleCombo/IsVisibleDateEdit.
    /// The control is its own DataContext, so a handler reaches it through ((FrameworkElement)sender).DataContext;
    /// TextEdtValueChanged is raised when the value (FieldTypeText) changes.
    /// </summary>
    public abstract class FieldControlBase : UserControl, INotifyPropertyChanged
    {
        private string _fieldTypeLabel, _fieldTypeText, _mandatorySign;
        /// <summary>
        /// The visibility flags start false, so no editor shows until the form picks one;
        /// _isEnabledOptFields starts true so the row is editable until the form turns it off.
        /// </summary>
        private bool _isVisibleTextBox, _isVisibleCombo, _isVisibleDateEdit, _isVisibleMandatorySign, _isEnabledOptFields = true;

        public event PropertyChangedEventHandler PropertyChanged;
        public event EventHandler TextEdtValueChanged;

        protected FieldControlBase()
        {
            // Being its own DataContext makes every binding path below resolve against this
            // control's properties, and child elements inherit it.
            DataContext = this;
            ComboBoxItemList = new ObservableCollection<string>();
            Panel = new StackPanel { Orientation = Orientation.Horizontal };
            Panel.Children.Add(Bound(new TextBlock { Width = 140 }, TextBlock.TextProperty, nameof(FieldTypeLabel)));
            Panel.Children.Add(Bound(new TextBlock { Width = 12 }, TextBlock.TextProperty, nameof(MandatorySign)));
            // The editors write back on LostFocus (see Bound), so FieldTypeText and
            // TextEdtValueChanged follow only when the user leaves the editor.
            var text = Bound(new TextBox { Width = 180 }, TextBox.TextProperty, nameof(FieldTypeText));
            Panel.Children.Add(Visible(text, nameof(IsVisibleTextBox)));
            // Editable, so free text is accepted and ComboBoxItemList, filled by the form, only
            // offers choices.
            var combo = Bound(new ComboBox { Width = 180, IsEditable = true }, ComboBox.TextProperty, nameof(FieldTypeText));
            combo.ItemsSource = ComboBoxItemList;
            Panel.Children.Add(Visible(combo, nameof(IsVisibleCombo)));
            // The DatePicker is bound through its Text, so the date goes in and out of
            // FieldTypeText as a string.
            Panel.Children.Add(Visible(Bound(new DatePicker { Width = 180 }, DatePicker.TextProperty, nameof(FieldTypeText)), nameof(IsVisibleDateEdit)));
            // Disabling Panel also disables whatever a subclass adds to it, such as the Edit and
            // Delete buttons.
            Panel.SetBinding(IsEnabledProperty, new Binding(nameof(IsEnabledOptFields)));
            Content = Panel;
        }

        protected StackPanel Panel { get; }

        public ObservableCollection<string> ComboBoxItemList { get; }

        public string FieldTypeLabel { get => _fieldTypeLabel; set => Set(ref _fieldTypeLabel, value); }

        public string FieldTypeText
        {
            get => _fieldTypeText;
            set
            {
                // The early return keeps a repeated value from raising PropertyChanged and
                // TextEdtValueChanged, which happens when a binding writes back unchanged text on
                // lost focus.
                if (_fieldTypeText == value) return;
                Set(ref _fieldTypeText, value);
                TextEdtValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public string MandatorySign { get => _mandatorySign; set => Set(ref _mandatorySign, value); }
        public bool IsVisibleTextBox { get => _isVisibleTextBox; set => Set(ref _isVisibleTextBox, value); }
        public bool IsVisibleCombo { get => _isVisibleCombo; set => Set(ref _isVisibleCombo, value); }
        public bool IsVisibleDateEdit { get => _isVisibleDateEdit; set => Set(ref _isVisibleDateEdit, value); }
        public bool IsVisibleMandatorySign { get => _isVisibleMandatorySign; set => Set(ref _isVisibleMandatorySign, value); }
        public bool IsEnabledOptFields { get => _isEnabledOptFields; set => Set(ref _isEnabledOptFields, value); }

        protected T Bound<T>(T element, DependencyProperty property, string path) where T : FrameworkElement
        {
            element.SetBinding(property, new Binding(path) { Mode = BindingMode.TwoWay, UpdateSourceTrigger = UpdateSourceTrigger.LostFocus });
            return element;
        }

        private static T Visible<T>(T element, string path) where T : FrameworkElement
        {
            element.SetBinding(VisibilityProperty, new Binding(path) { Converter = new BooleanToVisibilityConverter() });
            return element;
        }

        /// <summary>
        /// Unlike FieldTypeText, this raises PropertyChanged even when the value is unchanged;
        /// CallerMemberName supplies the calling property's name.
        /// </summary>
        protected void Set<T>(ref T field, T value, [CallerMemberName] string name = null)
        {
            field = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }
    }

    /// <summary>A user-defined field of a CRM activity; Edit and Delete buttons raise EditButtonClick/DeleteButtonClick.</summary>
    public class CRMFieldsControl : FieldControlBase
    {
        public event EventHandler EditButtonClick;
        public event EventHandler DeleteButtonClick;

        /// <summary>
        /// The base constructor has already filled Panel, so these buttons land after the editors.
        /// </summary>
        public CRMFieldsControl()
        {
            var edit = new Button { Content = "Edit", Margin = new Thickness(4, 0, 0, 0) };
            // The button is passed on as sender; its inherited DataContext is this control, which
            // is how a handler finds the field.
            edit.Click += (s, e) => EditButtonClick?.Invoke(s, EventArgs.Empty);
            var delete = new Button { Content = "Delete", Margin = new Thickness(4, 0, 0, 0) };
            delete.Click += (s, e) => DeleteButtonClick?.Invoke(s, EventArgs.Empty);
            Panel.Children.Add(edit);
            Panel.Children.Add(delete);
        }

        public string ControlGUID { get; set; }
        public int FieldId { get; set; }
        public bool IsCustomField { get; set; }
    }

    /// <summary>An optional field of a serviceable item type.</summary>
    public class ServiceableItemTypeFieldsControl : FieldControlBase
    {
        public string FieldId { get; set; }
    }
}
