/*
 * Builds one horizontal payment row whose elements are all bound to the control's own properties,
 * each of which raises PropertyChanged through Set. The amount box is bound one way only. Its text
 * is parsed on LostFocus and written to MethodAmount only when it parses in the current culture
 * and differs from the stored amount, and only then is MethodAmountChanged raised, so setting
 * MethodAmount from code never raises that event. Focus entering the amount, key presses anywhere
 * in the row (seen in the preview phase) and the CashGuard click are forwarded as events for the
 * hosting form to act on. Auto-properties such as MethodName, Currency and the integration flags
 * only carry data and send no notification.
 */
using System;
using System.ComponentModel;
using System.Globalization;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;

namespace Palladium.CustomControls
{
    /// <summary>
    /// One payment method row of the split-payment forms: its name and shortcut key, the amount paid with
    /// it (in the method's currency), a reference, the "manual transaction" tick and the CashGuard button.
    /// MethodAmountChanged is raised when the user changes the amount, MethodGotFocus when the amount gets
    /// the focus, MethodShortcutKeyPressed for a key pressed in the row, EventCashGuardSettings for the
    /// CashGuard button. The touch-screen form builds it with isTouchscreen true (larger row).
    /// </summary>
    public class TenderType : UserControl, INotifyPropertyChanged
    {
        private readonly TextBox _amount;
        private decimal _methodAmount;
        private decimal _exchangeValue = 1;
        private string _methodDisplayName, _methodShortcutKey, _reference, _mtChkTitle;
        private bool _isTextEditEnabled = true, _valueEnabled = true, _isCGBtnEnable, _isMTSelected, _isMTchkEnable;

        public event PropertyChangedEventHandler PropertyChanged;
        public event EventHandler MethodAmountChanged;
        public event EventHandler MethodGotFocus;
        public event KeyEventHandler MethodShortcutKeyPressed;
        public event EventHandler EventCashGuardSettings;

        public TenderType(bool isTouchscreen)
        {
            // The bindings set below name only a path, so they resolve against this control.
            DataContext = this;
            // A touchscreen row uses font size 20 and a 260-wide name column; otherwise 12 and
            // 180.
            double size = isTouchscreen ? 20 : 12;
            var row = new StackPanel { Orientation = Orientation.Horizontal };
            row.Children.Add(Bind(new TextBlock { Width = isTouchscreen ? 260 : 180, FontSize = size }, TextBlock.TextProperty, nameof(MethodDisplayName)));
            row.Children.Add(Bind(new TextBlock { Width = 40, FontSize = size }, TextBlock.TextProperty, nameof(MethodShortcutKey)));
            _amount = new TextBox { Width = 120, FontSize = size, TextAlignment = TextAlignment.Right };
            // OneWay with N2 formatting, e.g. 1234.5 shows as 1,234.50 in an English culture;
            // typed text reaches MethodAmount only through the LostFocus handler below.
            _amount.SetBinding(TextBox.TextProperty, new Binding(nameof(MethodAmount)) { Mode = BindingMode.OneWay, StringFormat = "N2" });
            _amount.SetBinding(IsEnabledProperty, new Binding(nameof(IsTextEditEnabled)));
            // NotConverter inverts ValueEnabled, so false makes the box read-only while it stays
            // focusable; IsTextEditEnabled false disables the box entirely.
            _amount.SetBinding(TextBox.IsReadOnlyProperty, new Binding(nameof(ValueEnabled)) { Converter = new NotConverter() });
            _amount.GotFocus += (s, e) => MethodGotFocus?.Invoke(this, EventArgs.Empty);
            _amount.LostFocus += (s, e) =>
            {
                // Text that fails to parse, such as an empty box or letters, is ignored and stays
                // on screen until MethodAmount is next set. NumberStyles.Number accepts group
                // separators, so the formatted 1,234.50 parses back to 1234.50, and an unchanged
                // value raises nothing.
                if (decimal.TryParse(_amount.Text, NumberStyles.Number, CultureInfo.CurrentCulture, out var typed) && typed != _methodAmount)
                {
                    MethodAmount = typed;
                    // Raised after the new amount is stored, so handlers read the updated
                    // MethodAmount.
                    MethodAmountChanged?.Invoke(this, EventArgs.Empty);
                }
            };
            row.Children.Add(_amount);
            row.Children.Add(Bind(new TextBox { Width = 140, FontSize = size, Margin = new Thickness(4, 0, 0, 0) }, TextBox.TextProperty, nameof(Reference), BindingMode.TwoWay));
            var manual = Bind(new CheckBox { Margin = new Thickness(4, 0, 0, 0), VerticalAlignment = VerticalAlignment.Center }, ContentProperty, nameof(MtChkTitle));
            manual.SetBinding(System.Windows.Controls.Primitives.ToggleButton.IsCheckedProperty, new Binding(nameof(IsMTSelected)) { Mode = BindingMode.TwoWay });
            manual.SetBinding(IsEnabledProperty, new Binding(nameof(IsMTchkEnable)));
            row.Children.Add(manual);
            var cashGuard = new Button { Content = "CashGuard", FontSize = size, Margin = new Thickness(4, 0, 0, 0) };
            cashGuard.SetBinding(IsEnabledProperty, new Binding(nameof(IsCGBtnEnable)));
            // The button is collapsed unless IsCashGuardIntegration is true; IsCGBtnEnable only
            // enables or disables it while it is shown.
            cashGuard.SetBinding(VisibilityProperty, new Binding(nameof(IsCashGuardIntegration)) { Converter = new BooleanToVisibilityConverter() });
            cashGuard.Click += (s, e) => EventCashGuardSettings?.Invoke(this, EventArgs.Empty);
            row.Children.Add(cashGuard);
            // PreviewKeyDown tunnels from the row down to its children, so keys pressed in any box
            // or button reach MethodShortcutKeyPressed first; a handler that sets e.Handled keeps
            // the key from the focused element.
            PreviewKeyDown += (s, e) => MethodShortcutKeyPressed?.Invoke(this, e);
            Content = row;
        }

        public string MethodName { get; set; }
        public string MethodAccount { get; set; }
        public int MethodDisplayOrder { get; set; }
        public string Currency { get; set; }
        public bool IsForeign { get; set; }
        public bool IsCash { get; set; }
        public bool OnAccount { get; set; }
        public bool IsEFTIntegration { get; set; }
        public bool IsFEFTIntegration { get; set; }
        public bool IsMGAIntegration { get; set; }

        private bool _isCashGuardIntegration;
        public bool IsCashGuardIntegration { get => _isCashGuardIntegration; set => Set(ref _isCashGuardIntegration, value); }

        public decimal MethodAmount { get => _methodAmount; set => Set(ref _methodAmount, value); }

        /// <summary>The amount in the method's own currency (the row shows foreign amounts in their currency).</summary>
        public decimal MethodAmountF => _methodAmount;

        public decimal ExchangeValue { get => _exchangeValue; set => Set(ref _exchangeValue, value); }
        public string MethodDisplayName { get => _methodDisplayName; set => Set(ref _methodDisplayName, value); }
        public string MethodShortcutKey { get => _methodShortcutKey; set => Set(ref _methodShortcutKey, value); }
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        public string MtChkTitle { get => _mtChkTitle; set => Set(ref _mtChkTitle, value); }
        public bool IsTextEditEnabled { get => _isTextEditEnabled; set => Set(ref _isTextEditEnabled, value); }
        public bool ValueEnabled { get => _valueEnabled; set => Set(ref _valueEnabled, value); }
        public bool IsCGBtnEnable { get => _isCGBtnEnable; set => Set(ref _isCGBtnEnable, value); }
        public bool IsMTSelected { get => _isMTSelected; set => Set(ref _isMTSelected, value); }
        public bool IsMTchkEnable { get => _isMTchkEnable; set => Set(ref _isMTchkEnable, value); }

        /// <summary>Puts the cursor in the amount, all of it selected.</summary>
        public void SetFocus()
        {
            // When the box is enabled, Focus raises GotFocus, so MethodGotFocus fires here too;
            // SelectAll makes the next typed digits replace the whole amount.
            _amount.Focus();
            _amount.SelectAll();
        }

        /// <summary>
        /// Binds and returns the same element, so an element can be created, bound and added in one
        /// Children.Add call; the mode defaults to OneWay.
        /// </summary>
        private static T Bind<T>(T element, DependencyProperty property, string path, BindingMode mode = BindingMode.OneWay) where T : FrameworkElement
        {
            element.SetBinding(property, new Binding(path) { Mode = mode });
            return element;
        }

        /// <summary>
        /// Assigns and notifies even when the value is unchanged, so every set refreshes the bound
        /// elements, including an amount box holding unparsed text.
        /// </summary>
        private void Set<T>(ref T field, T value, [CallerMemberName] string name = null)
        {
            field = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }

        private sealed class NotConverter : IValueConverter
        {
            /// <summary>
            /// Anything other than a boolean true, null included, converts to true; ConvertBack
            /// applies the same negation.
            /// </summary>
            public object Convert(object value, Type targetType, object parameter, CultureInfo culture) => !(value is bool b && b);
            public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture) => !(value is bool b && b);
        }
    }
}
