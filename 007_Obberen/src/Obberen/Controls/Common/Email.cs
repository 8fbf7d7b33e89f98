/*
 * Sends HTML mail through an authenticated SMTP server, and builds two HTML notification bodies
 * from template files in an Email folder next to the executable. The host, sender account,
 * password and port come from the application's appSettings. A body built by either template
 * method can be passed to SendPlainMail, which reports success as 1 and failure as 0 instead of
 * throwing.
 */
using System;
using System.Net;
using System.Net.Mail;
using System.Text;
using System.Configuration;
using System.Windows.Forms;
using System.IO;

namespace Obberen.Controls.Common
{
    public class Email
    {
        #region Constructure
        public Email()
        {
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// Returns 1 when client.Send completes and 0 when any step throws, including an SMTP
        /// failure or a missing host or sender key, since ToString on a null appSettings entry
        /// throws.
        /// </summary>
        public int SendPlainMail(string strMailId, string strMessageBody, string strSubject)
        {
            int result = 0;
            try
            {
                string strToMailID = strMailId;
                string smtpClient = ConfigurationManager.AppSettings["SMTPNOREPLYHost"].ToString();

                MailMessage mailmsg = new MailMessage();
                mailmsg.From = new MailAddress(ConfigurationManager.AppSettings["FROMNOREPLYEMAIL"].ToString());
                mailmsg.To.Add(strToMailID);

                mailmsg.BodyEncoding = System.Text.Encoding.UTF8;
                mailmsg.IsBodyHtml = true;
                mailmsg.Subject = strSubject;
                mailmsg.Body = strMessageBody;
                mailmsg.IsBodyHtml = true;
                mailmsg.Priority = System.Net.Mail.MailPriority.High;

                SmtpClient client = new SmtpClient(smtpClient)
                {
                    EnableSsl = true
                };
                // The sender address doubles as the SMTP login name, and both values are trimmed,
                // unlike the From address above.
                NetworkCredential SMTPUserInfo = new NetworkCredential(
                            ConfigurationManager.AppSettings["FROMNOREPLYEMAIL"].Trim(),
                             ConfigurationManager.AppSettings["FROMNOREPLYPWD"].Trim());
                client.UseDefaultCredentials = false;
                client.Credentials = SMTPUserInfo;
                client.Port = Convert.ToInt32(ConfigurationManager.AppSettings["Port"]);
                client.TargetName = "STARTTLS/smtp.office365.com";
                client.DeliveryMethod = SmtpDeliveryMethod.Network;
                client.Send(mailmsg);

                // This option is set after the message was sent, so it has no effect on that send;
                // because Send returned, the check below gives 1.
                mailmsg.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess;

                if (mailmsg.DeliveryNotificationOptions == DeliveryNotificationOptions.OnSuccess)
                    result = 1;
                else
                    result = 0;
            }
            catch (Exception )
            {
                result = 0;
            }
            return result;
        }

        /// <summary>
        /// To GetForgotPassword Email
        /// </summary>
        public string GetForgotPasswordMail(string username, string genetratedToken)
        {
            // Loads the whole template, then swaps in the name and token. The name placeholder is
            // matched as the pair with exactly one space between. A missing template file throws
            // out of this method, since nothing here catches it.
            string htmlFile = string.Empty;
            using (StreamReader sr = new StreamReader(Path.GetDirectoryName(Application.ExecutablePath) + @"\Email\Forgot_Password_Notification.html"))
            {
                htmlFile = sr.ReadToEnd();
            }
            htmlFile = htmlFile.Replace("##FIRSTNAME## ##LASTNAME##", username);
            htmlFile = htmlFile.Replace("##TOKEN##", genetratedToken);
            return htmlFile;
        }

        public string GetLoginMail(string username, string genetratedToken)
        {
            string htmlFile = string.Empty;
            using (StreamReader sr = new StreamReader(Path.GetDirectoryName(Application.ExecutablePath) + @"\Email\Login_Notification.html"))
            {
                htmlFile = sr.ReadToEnd();
            }
            // Same name substitution as the forgot-password body.
            htmlFile = htmlFile.Replace("##FIRSTNAME## ##LASTNAME##", username);
            return htmlFile;
        }
        #endregion
    }
}
