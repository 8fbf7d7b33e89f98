/*
 * Changes a user's password after checking the current one against the database. A new-password
 * edit scores it against the policy and updates the strength bar. New-password and confirm edits
 * recompare the two, and every edit recomputes whether OK is enabled. On OK, the current
 * password's hash is authenticated through the DAL and the new hash is saved. IsPasswordChanged
 * and a true DialogResult signal success to the caller.
 */
using Obberen.DAL;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Text;
using System.Security.Cryptography;
using System.Windows.Forms;
using Obberen.DAL.Models.Tables;
using System.Windows.Media;

namespace Obberen.Controls.Login
{
    /// <summary>
    /// Interaction logic for ResetPassword.xaml
    /// </summary>
    public partial class ResetPassword : Window
    {
        #region Private Attributes
        /// <summary>
        /// May be null; then no policy text is shown, and every new password scores zero and stays
        /// invalid.
        /// </summary>
        PasswordPolicyEntity passwordPolicy;
        string username = "";
        private bool IsInfoPopupOpen = false;
        private string PL_CurrentConnectionString = "";
        public bool IsSpaceError;
        public bool IsPasswordChanged = false;
        public bool IsPasswordMatchError = false;
        private bool IsPasswordMatch;
        /// <summary>
        /// Percentage of the four policy checks passed, so it takes only the values 0, 25, 50, 75
        /// or 100.
        /// </summary>
        decimal PasswordStrength = 0.0m;
        /// <summary>
        /// Number of checks in ValidateNewPassword: length range, uppercase, digits and special
        /// characters.
        /// </summary>
        decimal TotalPasswordValidations = 4.0m;
        private bool IsNewPasswordValid;
        #endregion

        #region Constructor
        public ResetPassword(string _username, PasswordPolicyEntity _passwordPolicy, string _connectionString)
        {
            this.username = _username;
            this.passwordPolicy = _passwordPolicy;
            this.PL_CurrentConnectionString = _connectionString;
            // InitializeComponent must run before IsValidSave and the policy text are set, because
            // both write to controls created from the XAML.
            InitializeComponent();
            IsValidSave = false;
            GetPasswordPolicyForValidation();
        }
        #endregion

        #region Public Properties

        public string NewPasswordText
        {
            get
            {
                return this.NewPassword.Text;
            }
        }

        public string CurrentPasswordText
        {
            get
            {
                return this.CurrentPassword.Text;
            }
        }

        public string ConfirmPasswordText
        {
            get
            {
                return this.ConfirmPassword.Text;
            }
        }

        /// <summary>
        /// Backed by the OK button itself, so enabling the button and marking the form savable are
        /// one and the same.
        /// </summary>
        private bool IsValidSave
        {

            get
            {
                return this.btnOK.IsEnabled;
            }

            set
            {
                this.btnOK.IsEnabled = value;
            }
        }

        public string PolicyText {
            get { return this.PasswordPolicyText.Text; }
            set { this.PasswordPolicyText.Text = value; }
        }

        #endregion

        #region Private Methods

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        private void btnOK_Click(object sender, RoutedEventArgs e)
        {
           
            DAL.DAL dal = new DAL.DAL(this.PL_CurrentConnectionString);
            // Stored passwords are compared as hashes, so the typed text goes through the same
            // Encode used for the new password.
            string currentPassword = Encode(CurrentPassword.Text);
            bool isAuthenticated = dal.AuthenticateCurrentPassword(username, currentPassword);


            // The same-password rule compares plain texts, so it is case-sensitive and runs before
            // anything is saved.
            if (CurrentPassword.Text == NewPassword.Text)
            {
                ErrorMessage.Text = "You cannot change password to current password.";
                return;
            }

            string newPassword = Encode(NewPassword.Text);
            if (isAuthenticated)
            {
                dal.SaveNewPassword(username, newPassword);
            }
            else
            {
                ErrorMessage.Text = "Incorrect Password.";
                return;
            }

            System.Windows.Forms.MessageBox.Show("Password Changed Successfully.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
            // Reached only after SaveNewPassword ran for an authenticated user.
            this.IsPasswordChanged =  true;
            this.DialogResult = true;
            Close();
        }

        /// <summary>
        /// Hashes the UTF-16 little-endian bytes with SHA-384 and returns Base64, 64 characters for
        /// the 48-byte hash; null or empty input returns an empty string. It must match
        /// SessionTimeoutLogin.Encode and the stored hashes, or authentication fails.
        /// </summary>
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
        public void ComparePasswords()
        {
            // Resetting the flag first lets a corrected mismatch clear its message; a blank
            // confirm box counts as not matching but raises no error.
            IsPasswordMatchError = false;

            if (string.IsNullOrWhiteSpace(ConfirmPasswordText))
            {
                IsPasswordMatch = false;
                return;
            }

            if (string.Compare(NewPasswordText, ConfirmPasswordText) != 0)
            {
                IsPasswordMatchError = true;
                IsPasswordMatch = false;
                return;
            }

            IsPasswordMatch = true;
        }

        public void ValidateNewPassword()
        {
            decimal PasswordValidations = 0.0m;
            IsSpaceError = false;

            // A blank password or a null policy skips every check, giving 0 of 4 and strength 0.
            if (!string.IsNullOrWhiteSpace(NewPasswordText) && passwordPolicy != null)
            {
                // Both bounds are inclusive: with MinLength 8 and MaxLength 20, lengths 8 through
                // 20 pass.
                if (NewPasswordText.Length >= passwordPolicy.MinLength && NewPasswordText.Length <= passwordPolicy.MaxLength)
                    PasswordValidations++;

                int totalDigits = 0;
                int totalUppercaseLetters = 0;
                int totalSpecialCharacters = 0;

                // Counting stops at the first whitespace character, so only characters before it
                // feed the remaining checks.
                foreach (char c in NewPasswordText)
                {
                    if (char.IsWhiteSpace(c))
                    {
                        IsSpaceError = true;
                        IsNewPasswordValid = false;
                        break;
                    }

                    if (char.IsUpper(c))
                        totalUppercaseLetters++;

                    if (char.IsNumber(c))
                        totalDigits++;

                    // Anything that is neither a letter nor a digit counts as special, including
                    // punctuation and symbols.
                    if (!char.IsLetterOrDigit(c))
                        totalSpecialCharacters++;
                }

                if (totalUppercaseLetters >= passwordPolicy.NoOfUppercaseLetters)
                    PasswordValidations++;

                if (totalDigits >= passwordPolicy.NoOfDigits)
                    PasswordValidations++;

                if (totalSpecialCharacters >= passwordPolicy.NoOfSpecialLetters)
                    PasswordValidations++;
            }

            // Example: with a policy of 8–20 characters and at least one uppercase letter, digit
            // and special character, "Abcdefg1" passes length, uppercase and digit but not
            // special. That gives 3/4 = 75, shown as strong, yet IsNewPasswordValid is false
            // because all four checks are required.
            PasswordStrength = (PasswordValidations / TotalPasswordValidations) * 100;
            IsNewPasswordValid = PasswordValidations == TotalPasswordValidations;

            //Show Strength
            SetPasswordStrengthForegroundAndText(PasswordStrength);
        }

        private void CheckIsValidSave()
        {
            try
            {
                // Needs a non-blank current password, a new password passing all four checks, and
                // a matching confirmation.
                if (!string.IsNullOrWhiteSpace(CurrentPasswordText) && IsNewPasswordValid && IsPasswordMatch)
                {
                    ErrorMessage.Text = "";
                    IsValidSave = true;
                }
                else
                {
                    ShowErrorMessage();
                    IsValidSave = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// The space message is assigned last, so it wins when both errors apply; a new password
        /// that only misses a policy count shows no message.
        /// </summary>
        private void ShowErrorMessage()
        {
            ErrorMessage.Text = "";

            if (IsPasswordMatchError)
            {
                ErrorMessage.Text = "The Confirm password does not match.";
            }

            if (IsSpaceError)
            {
                ErrorMessage.Text = "No space is allowed in password.";
            }
        }

        public void SetPasswordStrengthForegroundAndText(decimal strength)
        {
            try
            {
                string text = "";
                SolidColorBrush solidColorBrush;
                // Values from ValidateNewPassword map as 0 or 25 to weak in red, 50 to fair in
                // orange, and 75 or 100 to strong in dark green; anything outside 0 to 100 gets
                // black with no text.
                if (strength >= 0.00m && strength <= 39.99m)
                {
                    text = "Your password is weak.";
                    solidColorBrush = new SolidColorBrush(Color.FromRgb(255, 0, 0));
                }
                else if (strength >= 40.00m && strength <= 74.99m)
                {
                    text = "Your password is fair.";
                    solidColorBrush = new SolidColorBrush(Color.FromRgb(255, 165, 0));
                }
                else if (strength >= 75.00m && strength <= 100.00m)
                {
                    text = "Your password is strong.";
                    solidColorBrush = new SolidColorBrush(Color.FromRgb(0, 100, 0));
                }
                else
                {
                    solidColorBrush = new SolidColorBrush(Color.FromRgb(0, 0, 0));
                }

                pgbPasswordStrength.Foreground = solidColorBrush;
                tbPasswordStrength.Foreground = solidColorBrush;
                tbPasswordStrength.Text = text;
                pgbPasswordStrength.Value = Convert.ToDouble(strength);
            }
            catch
            {
                tbPasswordStrength.Text = "";
                pgbPasswordStrength.Foreground = new SolidColorBrush(Color.FromRgb(0, 0, 0));
                pgbPasswordStrength.Value = 0;
            }
        }

        #endregion

        #region Private Events

        private void ConfirmPassword_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            ComparePasswords();
            CheckIsValidSave();
        }

        private void NewPassword_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            ValidateNewPassword();
            ComparePasswords();
            CheckIsValidSave();
        }

        private void CurrentPassword_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            CheckIsValidSave();
        }

        private void btnInformation_Click(object sender, RoutedEventArgs e)
        {
            this.flyoutControl.IsOpen = true;
        }

        /// <summary>
        /// Appends one line per rule to whatever text the XAML gives the policy block, and sets the
        /// new-password box's MaxLength to the policy maximum.
        /// </summary>
        private void GetPasswordPolicyForValidation()
        {
            try
            {
                if (passwordPolicy != null)
                {
                    PolicyText = PolicyText + "- No space allowed." + Environment.NewLine;
                    PolicyText = PolicyText + String.Format("- {0}-{1} characters.", passwordPolicy.MinLength, passwordPolicy.MaxLength) + Environment.NewLine;
                    PolicyText = PolicyText + String.Format("- At least {0} uppercase character(s).", passwordPolicy.NoOfUppercaseLetters) + Environment.NewLine;
                    PolicyText = PolicyText + String.Format("- At least {0} special character(s).", passwordPolicy.NoOfSpecialLetters) + Environment.NewLine;
                    PolicyText = PolicyText + String.Format("- At least {0} digit(s).", passwordPolicy.NoOfDigits) + Environment.NewLine;

                    NewPassword.MaxLength = passwordPolicy.MaxLength;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }

}
