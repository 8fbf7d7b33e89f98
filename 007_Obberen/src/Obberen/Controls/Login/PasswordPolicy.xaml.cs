/*
 * A WPF window lists password policies in a DevExpress grid and lets the user create, edit, delete
 * and apply them, reloading from the data layer after each change. The constructor stores the
 * connection string and user name, then loads every policy into AllPasswordPolicyEntities.
 * HideShowInactive filters that list into PasswordPolicyEntities according to the btnInactive
 * toggle and binds the result to the grid. New and Edit open PasswordPolicyAddEdit modally and
 * reload once it closes, while Delete and Apply check the grid's selected row before calling the
 * data layer and reloading. Most handlers catch exceptions and show them in a message box.
 */
#pragma warning disable 1591

namespace Obberen.Controls.Login {
    using DevExpress.Xpf.Bars;
    using DevExpress.Xpf.Grid;
    using Obberen.DAL.Models.Tables;
    using System;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows;
    using System.Windows.Controls;

    /// <summary>
    /// Interaction logic for PasswordPolicy.xaml
    /// </summary>
    public partial class PasswordPolicy : Window {

        /// <summary>
        /// Passed to every DAL.DAL instance this window creates and to the add/edit dialog.
        /// </summary>
        private string PL_ConnectionString = "";
        /// <summary>
        /// Forwarded to the add/edit dialog, which writes it into ModifiedBy on save.
        /// </summary>
        private string UserName = "";

        /// <summary>
        /// The list bound to the grid: the same instance as the full list when inactive policies
        /// are shown, otherwise a filtered copy.
        /// </summary>
        private ObservableCollection<PasswordPolicyEntity> _passwordPolicyEntities;
        /// <summary>
        /// Full list from the last load; replaced wholesale on each reload rather than edited in
        /// place.
        /// </summary>
        private ObservableCollection<PasswordPolicyEntity> _allPasswordPolicyEntities;
        /// <summary>
        /// Refreshed from the grid's selected item at the start of each action, so it can lag
        /// behind the grid between actions.
        /// </summary>
        private PasswordPolicyEntity _selectedPasswordPolicyEntity;

        public PasswordPolicy(string _connectionString, string _userName) {
            this.PL_ConnectionString = _connectionString;
            this.UserName = _userName;
            // InitializeComponent must run first because the load reads btnInactive and writes
            // grdPolicy.ItemsSource.
            InitializeComponent();
            GetPasswordPolicyEntities();
        }
        /// <summary>
        /// These properties raise no change notification, so the grid is refreshed by assigning
        /// ItemsSource directly in HideShowInactive.
        /// </summary>
        public ObservableCollection<PasswordPolicyEntity> PasswordPolicyEntities {
            get { return _passwordPolicyEntities; }
            set { _passwordPolicyEntities = value; }
        }
        public ObservableCollection<PasswordPolicyEntity> AllPasswordPolicyEntities {
            get { return _allPasswordPolicyEntities; }
            set { _allPasswordPolicyEntities = value; }
        }

        public PasswordPolicyEntity SelectedPasswordPolicyEntity {
            get { return _selectedPasswordPolicyEntity; }
            set { _selectedPasswordPolicyEntity = value; }
        }

        /// <summary>
        /// A double-click on a row behaves exactly like the Edit button.
        /// </summary>
        private void TableView_RowDoubleClick(object sender, RowDoubleClickEventArgs e) {
            EditPasswordPolicy();
        }

        private void btnNew_ItemClick(object sender, ItemClickEventArgs e) {
            OpenPasswordPolicy(false);
        }

        private void btnEdit_ItemClick(object sender, ItemClickEventArgs e) {
            EditPasswordPolicy();
        }

        /// <summary>
        /// The selected item is null when no row is selected, so the user gets a warning and no
        /// dialog opens.
        /// </summary>
        private void EditPasswordPolicy() {
            this.SelectedPasswordPolicyEntity = this.grdPolicy.SelectedItem as PasswordPolicyEntity;
            if (this.SelectedPasswordPolicyEntity == null) {
                ShowNoPolicySelected();
                return;
            }

            OpenPasswordPolicy(true);
        }

        /// <summary>
        /// With IsEdit true the dialog receives the selected entity and fills its fields from it;
        /// with false it keeps its own new entity and loads defaults. ShowDialog blocks until the
        /// dialog closes, so the reload runs after both a save and a cancel.
        /// </summary>
        private void OpenPasswordPolicy(bool IsEdit) {
            PasswordPolicyAddEdit passwordPolicyAddEdit = new PasswordPolicyAddEdit(this.PL_ConnectionString, IsEdit, this.UserName);
            if (IsEdit) {
                // Reads the selection again; when reached from EditPasswordPolicy it has already
                // been checked for null.
                this.SelectedPasswordPolicyEntity = this.grdPolicy.SelectedItem as PasswordPolicyEntity;
                passwordPolicyAddEdit.selectedpolicy = this.SelectedPasswordPolicyEntity;
            }
            passwordPolicyAddEdit.ShowDialog();
            GetPasswordPolicyEntities();
        }

        private void btnDelete_ItemClick(object sender, ItemClickEventArgs e) {
            try {
                // Created before the selection check, but only used on the delete path.
                DAL.DAL dAL = new DAL.DAL(this.PL_ConnectionString);

                this.SelectedPasswordPolicyEntity = this.grdPolicy.SelectedItem as PasswordPolicyEntity;
                if (this.SelectedPasswordPolicyEntity == null) {
                    ShowNoPolicySelected();
                    return;
                }

                // The applied policy is refused with a warning and never reaches the data layer.
                if (this.SelectedPasswordPolicyEntity.IsApplied) {
                    System.Windows.Forms.MessageBox.Show("Cannot delete applied password policy.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return;
                }

                // Deletes by Id, then reloads so the row disappears from the grid.
                dAL.DeletePasswordPolicy(this.SelectedPasswordPolicyEntity.Id);

                GetPasswordPolicyEntities();

            } catch (Exception ex) {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// On failure the previous lists and grid contents stay as they were, because the
        /// collection is only replaced after the data layer returns.
        /// </summary>
        private void GetPasswordPolicyEntities() {
            try {
                DAL.DAL dAL = new DAL.DAL(this.PL_ConnectionString);
                this.AllPasswordPolicyEntities = new ObservableCollection<PasswordPolicyEntity>(dAL.GetPasswordPolicyEntities());
                HideShowInactive();

            } catch (Exception ex) {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        private void HideShowInactive() {
            try {
                // IsChecked is a nullable bool, so null counts as unchecked. For example, with
                // three policies of which one has IsInactive set, the grid shows two when
                // unchecked and all three when checked.
                if (this.btnInactive.IsChecked == true) {
                    this.PasswordPolicyEntities = this.AllPasswordPolicyEntities;
                } else {
                    // Builds a separate collection, so the filtered view never shares an instance
                    // with the full list.
                    this.PasswordPolicyEntities = new ObservableCollection<PasswordPolicyEntity>(this.AllPasswordPolicyEntities.Where(s => s.IsInactive == false));
                }

                // Reassigned on every call because the properties do not notify the grid of
                // changes.
                this.grdPolicy.ItemsSource = this.PasswordPolicyEntities;

            } catch (Exception ex) {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        private void btnApplyPolicy_ItemClick(object sender, ItemClickEventArgs e) {
            try {
                this.SelectedPasswordPolicyEntity = this.grdPolicy.SelectedItem as PasswordPolicyEntity;
                if (this.SelectedPasswordPolicyEntity == null) {
                    ShowNoPolicySelected();
                    return;
                }

                // The checks run in order (already applied, then inactive), so only an active
                // policy that is not yet applied reaches ApplyPasswordPolicy.
                if (this.SelectedPasswordPolicyEntity.IsApplied) {
                    System.Windows.Forms.MessageBox.Show("Password policy already applied.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return;
                }

                if (this.SelectedPasswordPolicyEntity.IsInactive) {
                    System.Windows.Forms.MessageBox.Show("Cannot apply inactive password policy.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return;
                }

                // The reload afterwards picks up the IsApplied flags as the data layer now stores
                // them.
                new DAL.DAL(this.PL_ConnectionString).ApplyPasswordPolicy(this.SelectedPasswordPolicyEntity.Id);

                GetPasswordPolicyEntities();


            } catch (Exception ex) {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Toggling only refilters the list in memory and does not query the database.
        /// </summary>
        private void btnInactive_ItemClick(object sender, ItemClickEventArgs e) {
            HideShowInactive();
        }
        /// <summary>
        /// Minimizes the window rather than closing it.
        /// </summary>
        private void BringHome_ItemClick(object sender, ItemClickEventArgs e) {
            try {
                this.WindowState = WindowState.Minimized;
            } catch (Exception ex) {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Shared warning for Edit, Delete and Apply when no row is selected.
        /// </summary>
        private void ShowNoPolicySelected() {
            System.Windows.Forms.MessageBox.Show("Password policy not selected", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
        }
    }
}
#pragma warning restore 1591
