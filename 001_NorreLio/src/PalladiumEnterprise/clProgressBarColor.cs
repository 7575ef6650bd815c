/*
 * Recolors a WinForms progress bar by sending a Win32 state message to its native handle through
 * user32 SendMessage.
 */
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace NorreLio.PalladiumEnterprise
{
    public class clProgressBarColor
    {
        public enum ProgressBarColor
        {
            None = 0,
            Green = 1,
            Red = 2,
            Yellow = 3
        }
        [DllImport("user32.dll", EntryPoint = "SendMessage", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern int SendMessage(System.IntPtr hWnd, int msg, int wParam, int lParam);

        public static void ChangeProgBarColor(ProgressBar ProgressBar_Name, clProgressBarColor.ProgressBarColor ProgressBar_Color)
        {
            // 0x0410 is PBM_SETSTATE, and the enum value is passed as wParam. So 1, 2 and 3 select
            // the normal (green), error (red) and paused (yellow) states.
            SendMessage(ProgressBar_Name.Handle, 0x0410, (int)ProgressBar_Color, 0);
        }
    }
}
