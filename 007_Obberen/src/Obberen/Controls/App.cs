/*
 * Declares a WPF Application subclass whose STA entry point, Main, is empty.
 */
using System;
using System.Windows;

namespace Obberen.Controls
{
    public class App : Application
    {
        [STAThread()]
        static void Main()
        {
        }
    }
}
