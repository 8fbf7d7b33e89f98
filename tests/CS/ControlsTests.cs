using System;
using System.IO;
using System.Linq;
using System.Xml;
using NUnit.Framework;
using Obberen.Controls.Common;
using Obberen.DAL;

namespace Obberen.Tests
{
    /// <summary>
    /// 007's plain classes as 002 calls them: the POPI encryption of an older company's data, on a company
    /// database through the SQL Server stand-in, and of a settings file's elements; the no-reply mail, through the
    /// mail sink of stubs/services.
    /// </summary>
    [TestFixture]
    public class ControlsTests
    {
        private const string strDatabase = "paldbControlsTests";
        private string strConnection = DalTests.strServer + "Initial Catalog=" + strDatabase;

        [OneTimeSetUp]
        public void CreateDatabase() => DalTests.CreateCompany(strDatabase);

        private void EncryptOldData() => new EncryptExistingData().EncyptOldData(strConnection + ";MultipleActiveResultSets=True");

        /// <summary>
        /// As frmMain starts it: a company made before POPI (no tblPOPIDetails) gets its mail login and
        /// SMS server ids encrypted and the table that records it; a second start finds the table and leaves the data.
        /// </summary>
        [Test]
        public void OldCompanyDataIsEncryptedOnce()
        {
            DalTests.Exec(strConnection, "DROP TABLE tblPOPIDetails; INSERT INTO tblCoOpts (strSMTPUser, strSMTPPwd) VALUES ('mailer', ''); " +
                "INSERT INTO tblSMSMessages (strServerID) VALUES ('srv-1'); INSERT INTO tblSMSMessages (strServerID) VALUES ('srv-2')");
            EncryptOldData();
            string strKey = EncryptionHelper.PL_EncryptKeyOwnership;
            Assert.AreEqual(EncryptionHelper.EncryptString("mailer", strKey), DalTests.Exec(strConnection, "SELECT strSMTPUser FROM tblCoOpts"));
            Assert.AreEqual("", DalTests.Exec(strConnection, "SELECT strSMTPPwd FROM tblCoOpts"));
            Assert.AreEqual(EncryptionHelper.EncryptString("srv-2", strKey), DalTests.Exec(strConnection, "SELECT strServerID FROM tblSMSMessages WHERE lngId = 2"));
            Assert.AreEqual(",strSMTPUser,strSMTPPwd", DalTests.Exec(strConnection, "SELECT FieldsCSV FROM tblPOPIDetails WHERE TableName = 'tblCoOpts' AND IsEncrypted = 1"));
            EncryptOldData();
            Assert.AreEqual(EncryptionHelper.EncryptString("srv-2", strKey), DalTests.Exec(strConnection, "SELECT strServerID FROM tblSMSMessages WHERE lngId = 2"));
        }

        /// <summary>Each element of the tag in a settings file is encrypted in place, the others kept.</summary>
        [Test]
        public void XmlElementsOfTheTagAreEncrypted()
        {
            string strPath = Path.GetTempFileName();
            File.WriteAllText(strPath, "<Settings><Password>secret</Password><Server>srv</Server></Settings>");
            new EncryptExistingData().EncryptXmlAttribute(strPath, "Password");
            var xDoc = new XmlDocument();
            xDoc.Load(strPath);
            File.Delete(strPath);
            Assert.AreEqual(EncryptionHelper.EncryptString("secret", EncryptionHelper.PL_EncryptKeyOwnership), xDoc.SelectSingleNode("//Password").InnerText);
            Assert.AreEqual("srv", xDoc.SelectSingleNode("//Server").InnerText);
        }

        /// <summary>
        /// As ForgotPassword mails its token: through STARTTLS and a login to the no-reply server of the
        /// config, the mail lands in the mail sink (its folder: OBBEREN_MAILSINK_DIR, else the user's).
        /// </summary>
        [Test]
        public void PlainMailIsSentThroughTheNoReplyServer()
        {
            string strDir = Environment.GetEnvironmentVariable("OBBEREN_MAILSINK_DIR") ??
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".config", "Obberen", "MailSink");
            string strSubject = "Obberen Accounting - Forgot Password " + Guid.NewGuid();
            Assert.AreEqual(1, new Email().SendPlainMail("forgot@localhost", "<p>Your token is 12345678</p>", strSubject));
            string strMail = Directory.GetFiles(strDir, "*.eml").Select(File.ReadAllText).Single(s => s.Contains(strSubject));
            StringAssert.Contains("X-Envelope-To: <forgot@localhost>", strMail);
            Assert.AreEqual("<p>Your token is 12345678</p>", System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(strMail.Substring(strMail.IndexOf("\r\n\r\n")))));
        }
    }
}
