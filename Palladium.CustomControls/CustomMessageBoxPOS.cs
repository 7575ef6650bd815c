using System.Windows.Forms;

namespace Palladium.CustomControls
{
    /// <summary>
    /// The message box of the POS screens: the POS runs full screen and on top, so its questions and
    /// warnings are shown as a top-most message box (the default desktop only) that answers as the
    /// Windows Forms message box does.
    /// </summary>
    public static class CustomMessageBoxPOS
    {
        public static DialogResult Show(string text)
        {
            return Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.None);
        }

        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            return MessageBox.Show(text, caption, buttons, icon, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly);
        }
    }
}
