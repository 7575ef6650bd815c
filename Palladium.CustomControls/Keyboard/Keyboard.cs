using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace Palladium.CustomControls.Keyboard
{
    /// <summary>
    /// The on-screen keyboard of the touch-screen (POS) forms. Its keys do not take the focus: a key
    /// types into the text box that has the keyboard focus (Backspace deletes, Enter moves to the next
    /// field, Shift switches case). The forms show and hide it with Visibility and size it with Height.
    /// </summary>
    public class Keyboard : UserControl
    {
        private static readonly string[] Rows = { "1234567890-", "qwertyuiop", "asdfghjkl@.", "zxcvbnm,/" };
        private bool _shift;

        public Keyboard()
        {
            var grid = new UniformGrid { Columns = 1 };
            foreach (var row in Rows)
            {
                var keys = new UniformGrid { Rows = 1 };
                foreach (var c in row)
                    keys.Children.Add(Key(c.ToString(), () => Type(_shift ? char.ToUpper(c).ToString() : c.ToString())));
                grid.Children.Add(keys);
            }
            var last = new UniformGrid { Rows = 1 };
            last.Children.Add(Key("Shift", () => _shift = !_shift));
            last.Children.Add(Key("Space", () => Type(" ")));
            last.Children.Add(Key("Back", Backspace));
            last.Children.Add(Key("Enter", () => (System.Windows.Input.Keyboard.FocusedElement as UIElement)?.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next))));
            grid.Children.Add(last);
            Content = grid;
        }

        private static Button Key(string text, System.Action press)
        {
            var key = new Button { Content = text, Focusable = false, Margin = new Thickness(1) };
            key.Click += (s, e) => press();
            return key;
        }

        private static void Type(string text)
        {
            if (System.Windows.Input.Keyboard.FocusedElement is TextBox box && !box.IsReadOnly)
            {
                int start = box.SelectionStart;
                box.Text = box.Text.Remove(start, box.SelectionLength).Insert(start, text);
                box.SelectionStart = start + text.Length;
            }
        }

        private static void Backspace()
        {
            if (System.Windows.Input.Keyboard.FocusedElement is TextBox box && !box.IsReadOnly)
            {
                int start = box.SelectionStart;
                if (box.SelectionLength > 0)
                    box.Text = box.Text.Remove(start, box.SelectionLength);
                else if (start > 0)
                {
                    box.Text = box.Text.Remove(start - 1, 1);
                    start--;
                }
                box.SelectionStart = start;
            }
        }
    }
}
