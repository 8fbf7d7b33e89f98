using System.Windows;
using Obberen.DAL;
using DevExpress.Xpf.Core;

namespace PagingDemo {
    /// <summary>
    /// Interaction logic for App.xaml
    /// </summary>
    public partial class App : Application
    {
    }
}
