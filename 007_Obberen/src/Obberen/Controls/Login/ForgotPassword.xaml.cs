/*
 * Drives a two-step password reset dialog for one user. Step one checks the typed email against
 * the user's registered address through the DAL, generates an eight-digit random token, stores its
 * SHA-384 hash and emails the plain token; on success the window shrinks and step1grid is swapped
 * for step2grid. Step two re-checks on every edit: the new password is scored against the
 * PasswordPolicyEntity and compared with the confirmation. btnOK is enabled only when a token is
 * typed, the password passes every policy check and both entries match. OK then checks the token
 * with the DAL again before storing the hashed new password.
 */
using Obberen.DAL.Models.Tables;
using System;
using System.Text;
using System.Windows;
using System.Windows.Media;
using System.Security.Cryptography;
using DX = DevExpress.Xpf;
using DevExpress.Xpf.Core;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using DevExpress.Xpf.Core.HitTesting;
using DevExpress.Xpf.Core.Native;
using DevExpress.Xpf.Editors.Flyout.Native;
using DevExpress.Xpf.Editors;
using Obberen.DAL;

namespace Obberen.Controls.Login
{
    /// <summary>
    /// Interaction logic for ForgotPassword.xaml
    /// </summary>
    public partial class ForgotPassword : Window
    {
        /// <summary>
        /// Policy supplied by the caller. When it is null no rules are listed, no length limit is
        /// set and ValidateNewPassword never scores above zero, so OK stays disabled.
        /// </summary>
        private PasswordPolicyEntity passwordPolicy = null;
        /// <summary>
        /// Account key passed to every DAL call for token, email and password lookups.
        /// </summary>
        private string username = "";
        private bool IsInfoPopupOpen = false;
        /// <summary>
        /// Each DAL operation builds a new DAL.DAL from this connection string.
        /// </summary>
        private string PL_CurrentConnectionString = "";


        public string RegisteredEmailText
        {
            get
            {
                return RegisteredEmail.Text;
            }
        }


        public string NewPasswordText
        {
            get
            {
                return NewPassword.Text;
            }
        }


        public string TokenText
        {
            get
            {
                return Token.Text;
            }
        }


        public string ConfirmPasswordText
        {
            get
            {
                return ConfirmPassword.Text;
            }
        }

        /// <summary>
        /// Set by ValidateNewPassword when a whitespace character is found, and read by
        /// ShowErrorMessage.
        /// </summary>
        public bool IsSpaceError = false;
        /// <summary>
        /// Set only when the confirmation is non-blank and differs from the new password.
        /// </summary>
        public bool IsPasswordMatchError = false;
        private bool IsNewPasswordValid = false;
        private bool IsPasswordMatch = false;
        /// <summary>
        /// Proxy for btnOK.IsEnabled, so assigning it enables or disables the OK button directly.
        /// </summary>
        private bool IsValidSave
        {
            get
            {
                return btnOK.IsEnabled;
            }
            set
            {
                btnOK.IsEnabled = value;
            }
        }

        /// <summary>
        /// Backed by the PasswordPolicyText control; GetPasswordPolicyForValidation appends to
        /// whatever text the control already holds.
        /// </summary>
        public string PolicyText
        {
            get
            {
                return PasswordPolicyText.Text;
            }
            set
            {
                PasswordPolicyText.Text = value;
            }
        }

        public ForgotPassword(string _username, PasswordPolicyEntity _passwordPolicy, string _connectionString)
        {
            this.username = _username;
            this.passwordPolicy = _passwordPolicy;
            this.PL_CurrentConnectionString = _connectionString;
            this.InitializeComponent();
            // The policy text is built after InitializeComponent because it writes to
            // PasswordPolicyText and NewPassword, which exist only once the XAML is loaded.
            this.GetPasswordPolicyForValidation();

        }

        /// <summary>
        /// Step one handler. It does nothing when the email box is blank. Otherwise it checks the
        /// address, shows the splash while the token is generated, saved and mailed, and moves to
        /// step two if the mail went out.
        /// </summary>
        private void btnSendToken_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                ErrorMessageStep1.Content = "";

                if (!string.IsNullOrWhiteSpace(this.RegisteredEmailText))
                {
                    // AuthenticateMail also returns false on any DAL exception, so a lookup
                    // failure shows the same mismatch message.
                    if (!AuthenticateMail())
                    {
                        loadDecore.IsSplashScreenShown = false;
                        ErrorMessageStep1.Content = "This email address Does not Match with the Users Registered email address.";
                        return;
                    }

                    // The token is saved before mailing, so a failed send still leaves the new
                    // token saved for this user.
                    loadDecore.IsSplashScreenShown = true;
                    int generatedToken = this.GenerateTokenAndSave();
                    bool mailStatus = this.EmailToken(generatedToken);

                    loadDecore.IsSplashScreenShown = false;
                    if (mailStatus)
                    {
                        step1grid.Visibility = Visibility.Collapsed;
                        // Step two is shorter, so the window height is reduced while the grids
                        // swap.
                        this.Height = 230;
                        step2grid.Visibility = Visibility.Visible;

                    }
                    else
                    {
                        ErrorMessageStep1.Content = "Cannot send Mail, try again.";
                    }
                }


            }
            catch (Exception ex)
            {
                // The splash is hidden before rethrowing so it does not stay over the window.
                loadDecore.IsSplashScreenShown = false;
                throw ex;
            }



        }

        /// <summary>
        /// Hashes the typed token with Encode, lets the DAL compare it, and reads the outcome from
        /// the returned status string. An expired token offers a resend through SendToken, and
        /// declining closes the whole window. Both of those paths and any unrecognised status
        /// return false, so the caller never saves a password in those cases.
        /// </summary>
        private bool AuthenticateToken()
        {
            try
            {
                bool result = false;
                DAL.DAL DAL = new DAL.DAL(PL_CurrentConnectionString);
                string encodedToken = this.Encode(this.TokenText);
                string tokenStatus = DAL.AuthenticateToken(username, encodedToken);

                if (tokenStatus == "tokentimeover")
                {
                    result = false;

                    if (System.Windows.Forms.MessageBox.Show("This Token has expired. Would you like another to be emailed?" + Environment.NewLine + Environment.NewLine
                                            + "Do you want to re-send token on registered email?", System.Windows.Forms.Application.ProductName,
                                            System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
                                            == System.Windows.Forms.DialogResult.Yes)
                    {
                        this.SendToken();
                    }
                    else
                    {
                        this.Close();
                    }
                }
                else if (tokenStatus == "validtoken")
                {
                    result = true;
                }
                else
                {
                    result = false;
                    System.Windows.Forms.MessageBox.Show("Entered token is incorrect.", System.Windows.Forms.Application.ProductName,
                                         System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);

                }
                return result ;
            }
            catch (Exception ex)
            {
                // Any exception is shown to the user and treated as a failed check.
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName,
                                         System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                return false;
            }

        }

        /// <summary>
        /// Same flow as btnSendToken_Click, used for the resend after an expired token. Unlike the
        /// click handler, it shows exceptions in a message box instead of rethrowing them.
        /// </summary>
        private void SendToken()
        {
            try
            {
                ErrorMessageStep1.Content = "";

                if (!string.IsNullOrWhiteSpace(RegisteredEmail.Text))
                {
                    if (!AuthenticateMail())
                    {
                        loadDecore.IsSplashScreenShown = false;
                        ErrorMessageStep1.Content = "Entered email is either incorrect or not matching with registred email.";
                        return;
                    }

                    loadDecore.IsSplashScreenShown = true;
                    int generatedToken = this.GenerateTokenAndSave();
                    bool mailStatus = this.EmailToken(generatedToken);

                    loadDecore.IsSplashScreenShown = false;
                    if (mailStatus)
                    {
                        step1grid.Visibility = Visibility.Collapsed;
                        this.Height = 230;
                        step2grid.Visibility = Visibility.Visible;

                    }
                    else
                    {
                        ErrorMessageStep1.Content = "Cannot send Mail, try again.";
                    }
                }

            }

            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName,
                                                               System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }

        }

        /// <summary>
        /// Addresses the mail with the user's full name when the DAL returns one and falls back to
        /// the username for a blank result. It reports success only when SendPlainMail returns 1,
        /// and any exception counts as not sent.
        /// </summary>
        private bool EmailToken(int generatedToken)
        {
            try
            {

                string fullUsername = new DAL.DAL(PL_CurrentConnectionString).GetFullUsername(username);
                if (string.IsNullOrWhiteSpace(fullUsername)) fullUsername = username;

                Obberen.Controls.Common.Email email = new Obberen.Controls.Common.Email();
                string mailBody = email.GetForgotPasswordMail(fullUsername, Convert.ToString(generatedToken));
                int result = email.SendPlainMail(this.RegisteredEmail.Text, mailBody, "Obberen Accounting - Forgot Password");

                if (result == 1)
                    return true;
                else
                    return false;
               
            }
            catch (Exception)
            {
                return false;   // Email Not Sent;

            }

        }

        /// <summary>
        /// Turns the text into UTF-16 bytes, hashes them with SHA-384 and returns the Base64 form,
        /// so tokens and passwords reach the DAL only as hashes. The stored and compared values
        /// must use this same encoding to match. Null or empty input gives an empty string.
        /// </summary>
        public string Encode(string password)
        {

            if (!string.IsNullOrEmpty(password))
            {
                Byte[] encodedBytes;
                UnicodeEncoding bytes = new UnicodeEncoding();
                encodedBytes = bytes.GetBytes(password);
                SHA384Managed sha384 = new SHA384Managed();
                return Convert.ToBase64String(sha384.ComputeHash(encodedBytes));
            }
            else
            {
                return string.Empty;
            }

        }

        /// <summary>
        /// Returns the DAL's verdict on whether the typed address belongs to this username; a blank
        /// address or any exception yields false.
        /// </summary>
        private bool AuthenticateMail()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(this.RegisteredEmailText))
                {
                    return new DAL.DAL(PL_CurrentConnectionString).AuthenticateMail(this.username, this.RegisteredEmail.Text);
                }
                else
                    return false;
               
            }
            catch (Exception)
            {
                return false;
            }

        }

        /// <summary>
        /// Draws an eight-digit token from a cryptographic random source, stores its hash for the
        /// user and returns the plain value for emailing.
        /// </summary>
        private int GenerateTokenAndSave()
        {
            try
            {
                byte[] randomBytes = new byte[4];
                using (RNGCryptoServiceProvider random = new RNGCryptoServiceProvider())
                {
                    random.GetBytes(randomBytes);
                }
                // The random uint modulo 89999999 lies in 0..89999998, so the token falls in
                // 10000000..99999998. For example, a random value of 90000000 leaves 1 and gives
                // 10000001.
                int generatedToken = 10000000 + (int)(BitConverter.ToUInt32(randomBytes, 0) % 89999999u);

                DAL.DAL DAL = new DAL.DAL(PL_CurrentConnectionString);
                string encodedToken = this.Encode(Convert.ToString(generatedToken));
                DAL.SaveToken(username, encodedToken);

                return generatedToken;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        private void btnCancelStep1_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void btnCancelStep2_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void btnInformation_Click(object sender, RoutedEventArgs e)
        {
            flyoutControl.IsOpen = true;
        }

        /// <summary>
        /// Appends one line per rule to the policy text: the minimum and maximum length and the
        /// required counts of uppercase, special and digit characters. It also caps the NewPassword
        /// editor at the policy's maximum length. With a null policy nothing changes.
        /// </summary>
        private void GetPasswordPolicyForValidation()
        {
            try
            {
                if (passwordPolicy != null)
                {
                    this.PolicyText += "- No space allowed." + Environment.NewLine;
                    this.PolicyText += "- " + passwordPolicy.MinLength + "-" + passwordPolicy.MaxLength + " characters." + Environment.NewLine;
                    this.PolicyText += "- At least " + passwordPolicy.NoOfUppercaseLetters + " uppercase character(s)." + Environment.NewLine;
                    this.PolicyText += "- At least " + passwordPolicy.NoOfSpecialLetters + " special character(s)."  + Environment.NewLine;
                    this.PolicyText += "- At least " + passwordPolicy.NoOfDigits + " digit(s)."  + Environment.NewLine;

                    NewPassword.MaxLength = passwordPolicy.MaxLength;
                }
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Scores the new password with four checks worth one point each: length within
        /// MinLength..MaxLength, and enough uppercase letters, digits and special characters.
        /// Strength is the points divided by four, times one hundred, so three passing checks give
        /// 75. The password is valid only with all four points and no whitespace; a blank password
        /// or a null policy scores 0.
        /// </summary>
        public void ValidateNewPassword()
        {

            decimal FinalStrength = new decimal(0.0); 

            this.IsSpaceError = false;
            if (!string.IsNullOrWhiteSpace(this.NewPasswordText))
            {
                if (passwordPolicy != null)
                {
                    if (this.NewPasswordText.Length >= passwordPolicy.MinLength &&
                        this.NewPasswordText.Length <= passwordPolicy.MaxLength)
                        FinalStrength = FinalStrength + 1;  


                    int noOfDigits = 0;
                    int noOfUpperCaseLetters = 0;
                    int noOfSpecialCharacters = 0;
                    foreach (char c in this.NewPasswordText)
                    {
                        // Whitespace flags the error and stops the loop, so characters after the
                        // first space are not counted for the later checks.
                        if (Char.IsWhiteSpace(c))
                        {
                            this.IsSpaceError = true;
                            this.IsNewPasswordValid = false;
                            break;
                        }

                        if (Char.IsUpper(c))
                            noOfUpperCaseLetters = noOfUpperCaseLetters + 1;

                        // Char.IsNumber accepts any Unicode numeric character, not only 0-9.
                        if (Char.IsNumber(c))
                            noOfDigits = noOfDigits + 1;

                        // Anything that is neither a letter nor a digit counts as special,
                        // including punctuation and symbols.
                        if (!Char.IsLetterOrDigit(c))
                            noOfSpecialCharacters = noOfSpecialCharacters + 1;


                    }

                    // A required count of zero always earns its point.
                    if (noOfUpperCaseLetters >= passwordPolicy.NoOfUppercaseLetters)
                        FinalStrength = FinalStrength + 1;  

                    if (noOfDigits >= passwordPolicy.NoOfDigits)
                        FinalStrength = FinalStrength + 1;

                    if (noOfSpecialCharacters >= passwordPolicy.NoOfSpecialLetters)
                        FinalStrength = FinalStrength + 1;  


                }
            }

            this.PasswordStrength = (FinalStrength / TotalPasswordValidations) * 100;   
            this.IsNewPasswordValid = (FinalStrength == TotalPasswordValidations) && !this.IsSpaceError;

            this.SetPasswordStrengthForegroundAndText(this.PasswordStrength);
        }

        decimal PasswordStrength = new decimal(0.0);
        /// <summary>
        /// Must equal the number of checks in ValidateNewPassword that add to FinalStrength, which
        /// is four.
        /// </summary>
        decimal TotalPasswordValidations = new decimal(4.0);
        /// <summary>
        /// Maps a 0-100 strength to a label and a colour shared by the progress bar and the text:
        /// below 40 is red and weak, 40 to below 75 is orange and fair, and 75 to 100 is dark green
        /// and strong. With four checks the possible values are 0, 25, 50, 75 and 100, so 25 is
        /// weak and 50 is fair. Values outside the bands get black with no text.
        /// </summary>
        public void SetPasswordStrengthForegroundAndText(decimal strength)
        {
            try
            {
                string text = "";
                SolidColorBrush backForgroundColor;


                if (strength >= 0 && strength <= 39.99M)
                {
                    text = "Your password is weak.";
                    backForgroundColor = new SolidColorBrush(Color.FromRgb(255, 0, 0));
                }
                else if (strength >= 40.00M && strength <= 74.99M)
                {
                    text = "Your password is fair.";
                    backForgroundColor = new SolidColorBrush(Color.FromRgb(255, 165, 0));
                }
                else if (strength >= 75.00M && strength <= 100.00M)
                {
                    text = "Your password is strong.";
                    backForgroundColor = new SolidColorBrush(Color.FromRgb(0, 100, 0));
                }
                else
                {
                    backForgroundColor = new SolidColorBrush(Color.FromRgb(0, 0, 0));
                }

                //set forground to progressbar
                this.pgbPasswordStrength.Foreground = backForgroundColor;
                //set forground to textbox 
                this.tbPasswordStrength.Foreground = backForgroundColor;
                //set Text to textbox 
                this.tbPasswordStrength.Text = text;
                this.pgbPasswordStrength.Value = Convert.ToDouble(strength);

            }
            catch
            {
                // On any failure the indicator is reset to an empty, black, zero state.
                this.tbPasswordStrength.Text = "";
                this.pgbPasswordStrength.Foreground = new SolidColorBrush(Color.FromRgb(0, 0, 0));
                this.pgbPasswordStrength.Value = 0.0;
            }
        }



        /// <summary>
        /// A new password changes both its score and whether the confirmation still matches, so
        /// both are recomputed before the OK state.
        /// </summary>
        private void NewPassword_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            this.ValidateNewPassword();

            this.ComparePasswords();
            this.CheckIsValidSave();

        }

        private void ConfirmPassword_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            this.ComparePasswords();
            this.CheckIsValidSave();

        }
        /// <summary>
        /// Only whether the token box is filled matters for enabling OK; the token's value is
        /// checked by the DAL on OK.
        /// </summary>
        private void Token_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            this.CheckIsValidSave();

        }

        /// <summary>
        /// A blank confirmation clears the match without raising an error, so no mismatch message
        /// appears before the user types it. The comparison is the case-sensitive, culture-based
        /// comparison of string.Compare.
        /// </summary>
        public void ComparePasswords()
        {
            this.IsPasswordMatchError = false;

            if (string.IsNullOrWhiteSpace(this.ConfirmPassword.Text))
            {
                this.IsPasswordMatch = false;
                return;
            }

            if (string.Compare(this.NewPassword.Text, this.ConfirmPassword.Text) != 0)
            {
                this.IsPasswordMatchError = true;
                this.IsPasswordMatch = false;
                return;
            }

            this.IsPasswordMatch = true;
        }


        /// <summary>
        /// Enables OK only when the token box is non-blank, the new password passed every check and
        /// both entries match. Otherwise error text is shown and OK is disabled. Exceptions are
        /// reported in a message box.
        /// </summary>
        private void CheckIsValidSave()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(this.Token.Text) && this.IsNewPasswordValid && this.IsPasswordMatch)
                {
                    ErrorMessageStep2.Text = "";
                    this.IsValidSave = true;
                }
                else
                {
                    this.ShowErrorMessage();
                    this.IsValidSave = false;
                }
            }
            catch (Exception ex)
            {

                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName,
                          System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// The space message is written last, so it wins when both errors are present. When neither
        /// flag is set, ErrorMessageStep2 keeps its previous text.
        /// </summary>
        private void ShowErrorMessage()
        {
            ErrorMessageStep1.Content = "";
            if (IsPasswordMatchError)
            {
                ErrorMessageStep2.Text = "The Confirm password does not match.";
            }
            if (IsSpaceError)
            {
                ErrorMessageStep2.Text = "No space is allowed in password.";
            }
        }

        /// <summary>
        /// The token is checked with the DAL again on OK, because only the stored hash shows
        /// whether it is correct or expired. On failure the dialog stays open unless
        /// AuthenticateToken closed it. On success only the hash of the new password is saved, and
        /// the dialog closes with DialogResult true.
        /// </summary>
        private void btnOK_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                if (this.AuthenticateToken())
                {
                    DAL.DAL DAL = new DAL.DAL(PL_CurrentConnectionString);
                    string encodedPassword = this.Encode(this.NewPasswordText);
                    DAL.SaveNewPassword(username, encodedPassword);
                }
                else
                    return;


                System.Windows.Forms.MessageBox.Show("Password Changed Successfully.", System.Windows.Forms.Application.ProductName,
                                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);

                this.DialogResult = true;
                this.Close();
            }
            catch (Exception ex)
            {

                System.Windows.Forms.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName,
                          System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }
    }


}
