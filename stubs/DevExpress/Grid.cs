// Stand-in for DevExpress WPF (compile only): the grid, its columns and its table view in the password policy window.
using System;
using System.Collections;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Media;

namespace DevExpress.Xpf.Grid
{
    #region Enums
    /// <summary>None: only the columns the XAML declares are shown.</summary>
    public enum AutoGenerateColumnsMode { None, AddNew }

    /// <summary>Row: whole rows are selected.</summary>
    public enum MultiSelectMode { None, Row }
    #endregion

    #region Events
    /// <summary>Carries the double-clicked row's item.</summary>
    public class RowDoubleClickEventArgs : EventArgs
    {
        public RowDoubleClickEventArgs(object objRow) { Row = objRow; }
        public object Row { get; private set; }
    }

    public delegate void RowDoubleClickEventHandler(object sender, RowDoubleClickEventArgs e);
    #endregion

    #region Columns and view
    /// <summary>A column showing one property (FieldName) of each row's item under Header.</summary>
    public class GridColumn
    {
        public string FieldName { get; set; }
        public object Header { get; set; }
    }

    /// <summary>How the grid behaves: editing on or off, and the row double-click the window opens its editor on.</summary>
    public class TableView
    {
        public bool AllowEditing { get; set; } = true;
        public bool ShowGroupPanel { get; set; }

        public event RowDoubleClickEventHandler RowDoubleClick;

        internal void RaiseRowDoubleClick(GridControl grdOwner, object objRow)
        {
            RowDoubleClick?.Invoke(grdOwner, new RowDoubleClickEventArgs(objRow));
        }
    }
    #endregion

    #region GridControl
    /// <summary>
    /// Shows ItemsSource in a WPF DataGrid with the declared columns; SelectedItem is the selected
    /// row's item, which the window edits, deletes or applies.
    /// </summary>
    public class GridControl : ContentControl
    {
        private readonly DataGrid dgRows = new DataGrid { AutoGenerateColumns = false, SelectionUnit = DataGridSelectionUnit.FullRow };

        public GridControl()
        {
            Content = dgRows;
            Columns.CollectionChanged += (sender, e) =>
            {
                if (e.Action != NotifyCollectionChangedAction.Add) return;
                foreach (GridColumn colNew in e.NewItems)
                    dgRows.Columns.Add(new DataGridTextColumn { Header = colNew.Header, Binding = new Binding(colNew.FieldName) });
            };
            dgRows.BeginningEdit += (sender, e) => e.Cancel = View != null && !View.AllowEditing;
            dgRows.MouseDoubleClick += (sender, e) =>
            {
                DataGridRow rowHit = FindRow(e.OriginalSource as System.Windows.DependencyObject);
                if (rowHit != null && View != null) View.RaiseRowDoubleClick(this, rowHit.Item);
            };
        }

        #region Properties
        public ObservableCollection<GridColumn> Columns { get; } = new ObservableCollection<GridColumn>();
        public TableView View { get; set; }

        public AutoGenerateColumnsMode AutoGenerateColumns
        {
            get { return dgRows.AutoGenerateColumns ? AutoGenerateColumnsMode.AddNew : AutoGenerateColumnsMode.None; }
            set { dgRows.AutoGenerateColumns = value != AutoGenerateColumnsMode.None; }
        }

        public MultiSelectMode SelectionMode
        {
            get { return dgRows.SelectionMode == DataGridSelectionMode.Extended ? MultiSelectMode.Row : MultiSelectMode.None; }
            set { dgRows.SelectionMode = value == MultiSelectMode.Row ? DataGridSelectionMode.Extended : DataGridSelectionMode.Single; }
        }

        public IEnumerable ItemsSource
        {
            get { return dgRows.ItemsSource; }
            set { dgRows.ItemsSource = value; }
        }

        public object SelectedItem
        {
            get { return dgRows.SelectedItem; }
            set { dgRows.SelectedItem = value; }
        }
        #endregion

        /// <summary>Walks up from the clicked element to its row, so a click on a header is not taken for a row.</summary>
        private static DataGridRow FindRow(System.Windows.DependencyObject objHit)
        {
            while (objHit != null && !(objHit is DataGridRow))
                objHit = objHit is Visual ? VisualTreeHelper.GetParent(objHit) : null;
            return objHit as DataGridRow;
        }
    }
    #endregion
}
