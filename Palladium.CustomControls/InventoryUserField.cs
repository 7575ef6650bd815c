/*
 * Shows a caption and an editable combo box, both bound to this control's own properties, and
 * turns each committed change of the typed value into a TextEdtValueChanged notification. The
 * caption and the list of values are read from DescriptionDispaly and FieldDataList, and they
 * refresh on screen when OnChanged raises PropertyChanged. The typed text is written back into
 * LabelValue only when the box loses focus. Description, DescriptionOrder, IsNew and IsInSearch
 * are plain data for the hosting form and take no part in the display.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Controls;
using System.Windows.Data;

namespace Palladium.CustomControls
{
    /// <summary>
    /// One part of an item description in the description builder: its caption (DescriptionDispaly) and
    /// an editable list of the values used before (FieldDataList); the typed value is LabelValue, and
    /// TextEdtValueChanged is raised when it changes. The control is its own DataContext.
    /// </summary>
    public class InventoryUserField : UserControl, INotifyPropertyChanged
    {
        private string _labelValue, _descriptionDispaly;
        private ObservableCollection<string> _fieldDataList;

        public event PropertyChangedEventHandler PropertyChanged;
        public event EventHandler TextEdtValueChanged;

        public InventoryUserField()
        {
            // The bindings below give only a path and no source, so they resolve against this
            // control; a caller that replaces DataContext would point every one of them at another
            // object.
            DataContext = this;
            var panel = new StackPanel { Orientation = Orientation.Horizontal };
            var caption = new TextBlock { Width = 140 };
            caption.SetBinding(TextBlock.TextProperty, new Binding(nameof(DescriptionDispaly)));
            var value = new ComboBox { Width = 180, IsEditable = true };
            value.SetBinding(ItemsControl.ItemsSourceProperty, new Binding(nameof(FieldDataList)));
            // LostFocus commits the text once per edit, when the box loses focus, rather than on
            // each keystroke, so TextEdtValueChanged fires at most once per edit.
            value.SetBinding(ComboBox.TextProperty, new Binding(nameof(LabelValue)) { Mode = BindingMode.TwoWay, UpdateSourceTrigger = UpdateSourceTrigger.LostFocus });
            panel.Children.Add(caption);
            panel.Children.Add(value);
            Content = panel;
        }

        /// <summary>
        /// These four are plain auto-properties without notification, so bindings to them do not
        /// see later changes.
        /// </summary>
        public string Description { get; set; }
        public int DescriptionOrder { get; set; }
        public bool IsNew { get; set; }
        public bool IsInSearch { get; set; }

        public string DescriptionDispaly { get => _descriptionDispaly; set { _descriptionDispaly = value; OnChanged(); } }

        public ObservableCollection<string> FieldDataList { get => _fieldDataList; set { _fieldDataList = value; OnChanged(); } }

        public string LabelValue
        {
            get => _labelValue;
            set
            {
                // Equal text returns early, so writing back an unchanged value raises neither
                // PropertyChanged nor TextEdtValueChanged.
                if (_labelValue == value) return;
                _labelValue = value;
                OnChanged();
                // Raised after PropertyChanged and after the field is stored, so a handler reading
                // LabelValue already sees the new text.
                TextEdtValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        private void OnChanged([CallerMemberName] string name = null) => PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
    }
}
