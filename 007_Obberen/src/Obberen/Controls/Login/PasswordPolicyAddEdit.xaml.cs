/*
 * A modal dialog creates or edits a single password policy. Window_Loaded fills the editors either
 * from selectedpolicy, which the owner sets before ShowDialog in edit mode, or from fixed
 * defaults, with Isloading suppressing validation while fields are assigned. Each change to the
 * name or numeric editors runs DoValidation, which enables Ok only for a non-blank name without
 * spaces and a minimum length no greater than the maximum. Save asks the data layer about the
 * name, builds a new entity from the editors, and passes it with the edit flag to
 * AddUpdatePasswordPolicy. Errors are shown in a message box and leave the dialog open.
 */
#pragma warning disable 1591

namespace Obberen.Controls.Login {
    using DevExpress.Xpf.Editors;
    using Obberen.DAL.Models.Tables;
    using System;
    using System.Windows;
    using System.Windows.Controls;

    /// <summary>
    /// Interaction logic for PasswordPolicyAddEdit.xaml
    /// </summary>
    public partial class PasswordPolicyAddEdit : Window {
        private string PL_ConnectionString = "";
        private string UserName = "";
        /// <summary>
        /// Public so the owner can assign it before ShowDialog; it starts as a new entity, so it is
        /// non-null when left unset, and it is read only in edit mode.
        /// </summary>
        public PasswordPolicyEntity selectedpolicy = new PasswordPolicyEntity();
        /// <summary>
        /// Fixed at construction; it decides whether fields come from selectedpolicy or from
        /// defaults, and it is passed to AddUpdatePasswordPolicy.
        /// </summary>
        private bool IsEdit;
        /// <summary>
        /// Set from selectedpolicy in Window_Loaded; it stays 0 when adding, and the name check
        /// receives it in both modes.
        /// </summary>
        private int Id;
        public PasswordPolicyAddEdit(string _connectionString, bool _isEdit, string _userName) {
            this.PL_ConnectionString = _connectionString;
            this.UserName = _userName;
            this.IsEdit = _isEdit;
            InitializeComponent();
        }

        private void Ok_Click(object sender, RoutedEventArgs e) {
            Save();
        }

        private void Cancel_Click(object sender, RoutedEventArgs e) {
            this.Close();
        }

        private void Save() {
            try {
                DAL.DAL dAL = new DAL.DAL(this.PL_ConnectionString);

                // A true result is treated as a name clash, so the save stops with a warning and
                // the dialog stays open.
                if (dAL.CheckPolicyNameAvailable(this.txtPolicyName.Text, this.Id)) {
                    System.Windows.Forms.MessageBox.Show("Same Policy number already exists in the database.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return;
                }

                // A fresh entity is built instead of changing selectedpolicy, so the owner's grid
                // row object is left untouched until the owner reloads.
                PasswordPolicyEntity passwordPolicyEntity = new PasswordPolicyEntity();
                passwordPolicyEntity.PolicyName = this.txtPolicyName.Text;
                // The cast to int truncates any fraction in a spin editor's value; for example,
                // 5.7 becomes 5.
                passwordPolicyEntity.MinLength = (int)this.speMinLength.Value;
                passwordPolicyEntity.MaxLength = (int)this.speMaxLength.Value;
                passwordPolicyEntity.NoOfUppercaseLetters = (int)this.speNoOfUppercaseLetters.Value;
                passwordPolicyEntity.NoOfDigits = (int)this.speNoOfDigits.Value;
                passwordPolicyEntity.NoOfSpecialLetters = (int)this.speNoOfSpecialLetters.Value;
                passwordPolicyEntity.PasswordAgeInterval = (int)this.spePasswordAgeInterval.Value;
                passwordPolicyEntity.SessionTimeOutInterval = (int)this.speSessionTimeOutInterval.Value;
                // Convert.ToBoolean of a null IsChecked yields false, so an indeterminate box
                // saves as unchecked.
                passwordPolicyEntity.IsInactive = Convert.ToBoolean(this.chkInactive.IsChecked);
                passwordPolicyEntity.IsApplied = Convert.ToBoolean(this.chkApply.IsChecked);
                passwordPolicyEntity.ModifiedBy = UserName;
                passwordPolicyEntity.IsSendEmailOnLogin = Convert.ToBoolean(this.chkIsSendMailChecked.IsChecked);

                // Id is copied only when editing; a new policy keeps the entity's default Id.
                if (IsEdit) {
                    passwordPolicyEntity.Id = this.Id;
                }

                dAL.AddUpdatePasswordPolicy(passwordPolicyEntity, this.IsEdit);

                // The dialog closes only after a successful save; an exception jumps past this
                // line and keeps the dialog open with its values.
                this.Close();

            } catch (Exception ex) {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Runs only when adding. It caps speMinLength.MaxValue at 20, the same value as the
        /// default maximum length.
        /// </summary>
        private void LoadDefaultPasswordPolicy() {
            int defaultmaxlengthvalues = 20;
            this.txtPolicyName.Text = "";
            this.speMinLength.Value = 5;
            this.speMaxLength.Value = defaultmaxlengthvalues;
            this.speNoOfUppercaseLetters.Value = 1;
            this.speNoOfDigits.Value = 1;
            this.speNoOfSpecialLetters.Value = 1;
            this.spePasswordAgeInterval.Value = 3;
            this.speSessionTimeOutInterval.Value = 60;
            this.chkIsSendMailChecked.IsChecked = true;
            this.speMinLength.MaxValue = defaultmaxlengthvalues;
            this.chkApply.IsChecked = false;
            this.chkInactive.IsChecked = false;
            // Left enabled because a new policy starts with its Apply box unchecked.
            this.chkInactive.IsEnabled = true;
        }

        /// <summary>
        /// Set by Window_Loaded so that each field assignment's EditValueChanged event does not
        /// validate a half-filled form or raise the space warning.
        /// </summary>
        bool Isloading = false;

        /// <summary>
        /// Each failed check disables Ok and returns early. For example, a minimum of 8 and a
        /// maximum of 6 disables Ok; raising the maximum to 8 enables it, because the test is
        /// strictly greater-than.
        /// </summary>
        private void DoValidation() {
            if (Isloading) {
                return;
            }
            try {
                if (string.IsNullOrWhiteSpace(this.txtPolicyName.Text)) {
                    this.Ok.IsEnabled = false;
                    return;
                }
                // The warning reappears on every edit while a space remains, because each change
                // runs validation again.
                if (txtPolicyName.Text.Contains(" ")) {
                    System.Windows.Forms.MessageBox.Show("No space is allowed in Policy Number.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    this.Ok.IsEnabled = false;
                    return;
                }

                if (Convert.ToInt32(this.speMinLength.Value) > Convert.ToInt32(this.speMaxLength.Value)) {
                    this.Ok.IsEnabled = false;
                    return;
                }
                this.Ok.IsEnabled = true;


            } catch (Exception ex) {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        private void txtPolicyName_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e) {
            DoValidation();
        }

        private void speMinLength_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e) {
            DoValidation();
        }

        private void speMaxLength_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e) {
            DoValidation();
        }

        /// <summary>
        /// The counts and intervals below trigger validation, but their values do not affect the
        /// outcome.
        /// </summary>
        private void speNoOfUppercaseLetters_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e) {
            DoValidation();
        }

        private void speNoOfDigits_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e) {
            DoValidation();
        }

        private void speNoOfSpecialLetters_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e) {
            DoValidation();
        }

        private void spePasswordAgeInterval_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e) {
            DoValidation();
        }

        private void speSessionTimeOutInterval_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e) {
            DoValidation();
        }

        /// <summary>
        /// In edit mode with a null selectedpolicy, the fields keep their XAML values and Id stays
        /// 0.
        /// </summary>
        private void Window_Loaded(object sender, RoutedEventArgs e) {
            this.Isloading = true;
            try {
                if (IsEdit) {
                    if (this.selectedpolicy != null) {
                        this.Id = this.selectedpolicy.Id;
                        this.txtPolicyName.Text = this.selectedpolicy.PolicyName;
                        this.speMinLength.Value = this.selectedpolicy.MinLength;
                        this.speMaxLength.Value = this.selectedpolicy.MaxLength;
                        this.speNoOfUppercaseLetters.Value = this.selectedpolicy.NoOfUppercaseLetters;
                        this.speNoOfDigits.Value = this.selectedpolicy.NoOfDigits;
                        this.speNoOfSpecialLetters.Value = this.selectedpolicy.NoOfSpecialLetters;
                        this.spePasswordAgeInterval.Value = this.selectedpolicy.PasswordAgeInterval;
                        this.speSessionTimeOutInterval.Value = this.selectedpolicy.SessionTimeOutInterval;
                        this.chkInactive.IsChecked = this.selectedpolicy.IsInactive;
                        this.chkApply.IsChecked = this.selectedpolicy.IsApplied;
                        this.chkIsSendMailChecked.IsChecked = this.selectedpolicy.IsSendEmailOnLogin;
                        // An applied policy cannot be marked inactive here, which mirrors the
                        // owner's refusal to apply an inactive policy.
                        if (this.chkApply.IsChecked == true) {
                            this.chkInactive.IsEnabled = false;
                        } else {
                            this.chkInactive.IsEnabled = true;
                        }
                    }
                } else {
                    LoadDefaultPasswordPolicy();
                }
            } catch (Exception ex) {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            } finally {
                this.Isloading = false;
                DoValidation();
            }
        }
    }
}
#pragma warning restore 1591
