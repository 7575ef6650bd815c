using System;
using System.Runtime.InteropServices;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Sends text straight to a printer as a raw print job (a receipt printer's control codes, such
    /// as the kick that opens the cash drawer), through the Windows print spooler.
    /// </summary>
    public static class RawPrinterHelper
    {
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        private class DOCINFO
        {
            public string pDocName;
            public string pOutputFile;
            public string pDataType;
        }

        [DllImport("winspool.drv", EntryPoint = "OpenPrinterW", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern bool OpenPrinter(string printerName, out IntPtr printer, IntPtr defaults);

        [DllImport("winspool.drv", SetLastError = true)]
        private static extern bool ClosePrinter(IntPtr printer);

        [DllImport("winspool.drv", EntryPoint = "StartDocPrinterW", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern bool StartDocPrinter(IntPtr printer, int level, [In] DOCINFO docInfo);

        [DllImport("winspool.drv", SetLastError = true)]
        private static extern bool EndDocPrinter(IntPtr printer);

        [DllImport("winspool.drv", SetLastError = true)]
        private static extern bool StartPagePrinter(IntPtr printer);

        [DllImport("winspool.drv", SetLastError = true)]
        private static extern bool EndPagePrinter(IntPtr printer);

        [DllImport("winspool.drv", SetLastError = true)]
        private static extern bool WritePrinter(IntPtr printer, IntPtr bytes, int count, out int written);

        /// <summary>Sends the bytes to the printer; false when the job could not be written.</summary>
        public static bool SendBytesToPrinter(string printerName, IntPtr bytes, int count)
        {
            bool success = false;
            if (OpenPrinter(printerName, out IntPtr printer, IntPtr.Zero))
            {
                if (StartDocPrinter(printer, 1, new DOCINFO { pDocName = "Palladium Raw Document", pDataType = "RAW" }))
                {
                    if (StartPagePrinter(printer))
                    {
                        success = WritePrinter(printer, bytes, count, out int written) && written == count;
                        EndPagePrinter(printer);
                    }
                    EndDocPrinter(printer);
                }
                ClosePrinter(printer);
            }
            return success;
        }

        /// <summary>Sends the text (one byte per character, as the printer's codes are) to the printer.</summary>
        public static bool SendStringToPrinter(string printerName, string text)
        {
            IntPtr bytes = Marshal.StringToCoTaskMemAnsi(text);
            try
            {
                return SendBytesToPrinter(printerName, bytes, text.Length);
            }
            finally
            {
                Marshal.FreeCoTaskMem(bytes);
            }
        }
    }
}
