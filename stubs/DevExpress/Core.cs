// Stand-in for DevExpress WPF (compile only): the XAML namespaces and the core loading decorator.
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/core", "DevExpress.Xpf.Core")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/editors", "DevExpress.Xpf.Editors")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/editors", "DevExpress.Xpf.Editors.Flyout")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/bars", "DevExpress.Xpf.Bars")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/grid", "DevExpress.Xpf.Grid")]

namespace DevExpress.Xpf.Core
{
    /// <summary>
    /// Wraps a window's content and, while the window works (sending a mail), shows that it is busy:
    /// the content is disabled and the cursor waits, so no second click starts the work again.
    /// </summary>
    public class LoadingDecorator : Decorator
    {
        #region Properties
        private bool blnIsSplashScreenShown;

        /// <summary>True while the work runs; the code sets it around the call and clears it after.</summary>
        public bool IsSplashScreenShown
        {
            get { return blnIsSplashScreenShown; }
            set
            {
                blnIsSplashScreenShown = value;
                IsEnabled = !value;
                Cursor = value ? Cursors.Wait : null;
            }
        }
        #endregion
    }
}

namespace DevExpress.Xpf.Core.HitTesting
{
    /// <summary>Holds the namespace that ForgotPassword.xaml.cs imports; nothing in it is called.</summary>
    internal static class NamespaceMarker { }
}

namespace DevExpress.Xpf.Core.Native
{
    /// <summary>Holds the namespace that ForgotPassword.xaml.cs imports; nothing in it is called.</summary>
    internal static class NamespaceMarker { }
}
