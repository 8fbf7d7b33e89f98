// Stand-in for DevExpress WPF (compile only): the bar manager, tool bar and bar items of the password policy window.
using System;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace DevExpress.Xpf.Bars
{
    #region Events
    /// <summary>Names the item that was clicked; the window's handlers read nothing else.</summary>
    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(object objItem) { Item = objItem; }
        public object Item { get; private set; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);
    #endregion

    #region BarManager
    /// <summary>
    /// Lays the window out: its Bars are docked at the top and its content (the grid) fills the rest,
    /// the way the window's XAML nests them.
    /// </summary>
    public class BarManager : DockPanel
    {
        public BarManager()
        {
            Bars.CollectionChanged += (sender, e) =>
            {
                if (e.Action != NotifyCollectionChangedAction.Add) return;
                int intAt = e.NewStartingIndex;
                foreach (Bar barNew in e.NewItems)
                {
                    SetDock(barNew, Dock.Top);
                    Children.Insert(intAt++, barNew);
                }
            };
        }

        public ObservableCollection<Bar> Bars { get; } = new ObservableCollection<Bar>();
    }
    #endregion

    #region Bar and items
    /// <summary>A tool bar holding the window's buttons; Caption is its header.</summary>
    public class Bar : ToolBar
    {
        public string Caption
        {
            get { return Convert.ToString(Header); }
            set { Header = value; }
        }
        public bool IsMainMenu { get; set; }
        public bool UseWholeRow { get; set; }
    }

    /// <summary>A tool bar button that reports its click as ItemClick.</summary>
    public class BarButtonItem : Button
    {
        public event ItemClickEventHandler ItemClick;

        protected override void OnClick()
        {
            base.OnClick();
            ItemClick?.Invoke(this, new ItemClickEventArgs(this));
        }
    }

    /// <summary>A tool bar toggle: IsChecked has already changed when ItemClick is raised, as the window reads it there.</summary>
    public class BarCheckItem : ToggleButton
    {
        public event ItemClickEventHandler ItemClick;

        protected override void OnClick()
        {
            base.OnClick();
            ItemClick?.Invoke(this, new ItemClickEventArgs(this));
        }
    }
    #endregion
}
