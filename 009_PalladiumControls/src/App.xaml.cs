/*
 * Defines a WPF application class whose entry point returns at once without starting anything.
 */
using System;
using System.Windows;

namespace Palladium.Controls
{
    public class App : Application
    {

        [STAThread]
        private static void Main()
        {
        }
    }
}
