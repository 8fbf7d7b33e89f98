/*
 * Asks a fixed user to re-enter their password, with OK enabled only while the box is not blank. A
 * correct password, checked as an Encode hash through the DAL, closes the window with DialogResult
 * true. Cancelling asks for confirmation and closes it with false, and any other attempt to close
 * is cancelled. Setting DialogResult requires the window to be shown with ShowDialog; otherwise
 * the error is caught and shown in a message box.
 */
using Obberen.DAL;
using System;
using System.Windows;
using System.Security.Cryptography;
using System.Text;
using System.Windows.Forms;
using System.ComponentModel;

namespace Obberen.Controls.Login
{
    /// <summary>
    /// Interaction logic for SessionTimeoutLogin.xaml
    /// </summary>
    public partial class SessionTimeoutLogin : Window
    {
        #region Private Attributes
        private string PL_UserName = "";
        private string PL_ConnectionString = "";
        #endregion

        #region Constructor
        public SessionTimeoutLogin(string _userName, string _connectionString)
        {
            this.PL_UserName = _userName;
            this.PL_ConnectionString = _connectionString;

            InitializeComponent();
            lblUser.Content = PL_UserName;
        }
        #endregion

        #region Private Methods
        private void btnOk_Click(object sender, RoutedEventArgs e)
        {
            Login();
        }

        private void DoValidation()
        {
            try
            {
                // Recomputed on every edit, so whitespace-only input keeps the button disabled.
                btnOk.IsEnabled = !string.IsNullOrWhiteSpace(txtPassword.Text);

            }
            catch (Exception exc)
            {
                System.Windows.Forms.MessageBox.Show(exc.Message, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void Login()
        {
            try
            {
                var userName = PL_UserName;
                DAL.DAL dal = new DAL.DAL(PL_ConnectionString);
                // Uses the same hashing as ResetPassword.Encode, so both windows compare against
                // the same stored hash.
                var password = Encode(txtPassword.Text);

                bool isAuthenticated = dal.AuthenticateCurrentPassword(userName, password);

                // A wrong password keeps the window open with an error so the user can try again.
                if (isAuthenticated)
                {
                    lblErrorMessage.Content = "";
                    this.DialogResult = true;
                    Close();
                }
                else
                {
                    lblErrorMessage.Content = "Incorrect password";
                }
            }
            catch (Exception exc)
            {
                System.Windows.Forms.MessageBox.Show(exc.Message, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        public string Encode(string password)
        {
            if (!String.IsNullOrEmpty(password))
            {
                byte[] bytes = new UnicodeEncoding().GetBytes(password);
                SHA384Managed sHA384Managed = new SHA384Managed();
                return Convert.ToBase64String(sHA384Managed.ComputeHash(bytes));
            }
            return string.Empty;
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            CloseApplication();
        }

        private void CloseApplication()
        {
            try
            {
                var message = "All unsaved changes will be lost. You will logged off from the current session." + Environment.NewLine + Environment.NewLine + "Do you want to log off?";

                // Only a Yes answer closes the window, with DialogResult false as the log-off
                // result; No leaves the dialog open.
                System.Windows.Forms.DialogResult dgrResult = System.Windows.Forms.MessageBox.Show(message, System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (dgrResult == System.Windows.Forms.DialogResult.Yes)
                {
                    this.DialogResult = false;
                    Close();
                }
            }
            catch (Exception exc)
            {
                System.Windows.Forms.MessageBox.Show(exc.Message, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        #endregion

        #region Private Events

        private void Window_Closing(object sender, CancelEventArgs e)
        {
            // A null DialogResult means neither a correct password nor a confirmed log-off set a
            // result, so closing from the title bar or by keyboard is blocked.
            if (this.DialogResult == null)
            {
                e.Cancel = true;
            }
        }

        private void txtPassword_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            DoValidation();
        }

        #endregion
    }
}
