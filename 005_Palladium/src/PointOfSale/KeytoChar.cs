namespace Palladium.PointOfSale
{
    using System.Runtime.InteropServices;
    using System.Text;
    using System.Windows.Input;

    /// <summary>
    /// Turns a key press into the character it types on the current keyboard layout, with the
    /// Shift and Caps Lock state of the moment, so that the codes a barcode scanner "types" can be
    /// collected key by key. A key that types nothing gives '\0'.
    /// </summary>
    public static class KeytoChar
    {
        [DllImport("user32.dll")]
        private static extern bool GetKeyboardState(byte[] lpKeyState);

        [DllImport("user32.dll")]
        private static extern uint MapVirtualKey(uint uCode, uint uMapType);

        [DllImport("user32.dll")]
        private static extern int ToUnicode(uint wVirtKey, uint wScanCode, byte[] lpKeyState,
            [Out, MarshalAs(UnmanagedType.LPWStr)] StringBuilder pwszBuff, int cchBuff, uint wFlags);

        public static char GetCharFromKey(Key key)
        {
            int virtualKey = KeyInterop.VirtualKeyFromKey(key);
            byte[] keyboardState = new byte[256];
            GetKeyboardState(keyboardState);
            uint scanCode = MapVirtualKey((uint)virtualKey, 0);
            StringBuilder buffer = new StringBuilder(2);
            int result = ToUnicode((uint)virtualKey, scanCode, keyboardState, buffer, buffer.Capacity, 0);
            return result > 0 ? buffer[0] : '\0';
        }
    }
}
