using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using NUnit.Framework;
using Obberen.DAL.Models.Tables;

namespace Obberen.Tests
{
    /// <summary>
    /// 001's DAL as a caller uses it: on a company database made from the schema script, through the
    /// SQL Server stand-in (started by .ci/run), every call runs one of the schema's procedures. 007's WPF
    /// windows don't run under Mono: each test makes the calls of one window, in its order, with its values.
    /// </summary>
    [TestFixture]
    public class DalTests
    {
        internal static readonly string strServer = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSTUB_PORT") ?? "1433") + ";User ID=sa;Password=<sa-password>;Pooling=false;";
        private const string strDatabase = "paldbDalTests";
        private string strConnection = strServer + "Initial Catalog=" + strDatabase;

        [OneTimeSetUp]
        public void CreateDatabase()
        {
            CreateCompany(strDatabase);
            Exec(strConnection, "INSERT INTO tblUsers (strUserName, strName, strEmail, strPassword, blnIsAdmin) VALUES ('tester', 'Test User', 'test@localhost', 'EncodedPwd==', 1)");
        }

        #region Helpers
        /// <summary>A new company database from the schema script, its batches split on GO lines.</summary>
        internal static void CreateCompany(string strName)
        {
            string strSchema = File.ReadAllText(Path.Combine(TestContext.CurrentContext.TestDirectory,
                "..", "..", "..", "..", "..", "005_MyResources", "src", "Schema.sql"));
            using (var cn = new SqlConnection(strServer + "Initial Catalog=master"))
            {
                cn.Open();
                new SqlCommand("IF EXISTS (SELECT name FROM sys.databases WHERE name = '" + strName + "') DROP DATABASE [" + strName + "]", cn).ExecuteNonQuery();
                new SqlCommand("CREATE DATABASE [" + strName + "]", cn).ExecuteNonQuery();
                cn.ChangeDatabase(strName);
                foreach (string strBatch in Regex.Split(strSchema, @"^\s*GO\s*$", RegexOptions.Multiline))
                    if (strBatch.Trim().Length > 0) new SqlCommand(strBatch, cn).ExecuteNonQuery();
            }
        }

        /// <summary>Runs SQL on the company and returns its first value, to set rows up and read back what a call left.</summary>
        internal static object Exec(string strConn, string strSql)
        {
            using (var cn = new SqlConnection(strConn))
            {
                cn.Open();
                return new SqlCommand(strSql, cn).ExecuteScalar();
            }
        }

        /// <summary>The windows' encoding of a password or token: SHA-384 of its UTF-16 bytes, in Base64.</summary>
        private static string Encode(string strText) => Convert.ToBase64String(new SHA384Managed().ComputeHash(Encoding.Unicode.GetBytes(strText)));

        private void AddUser(string strUser, string strPassword, int intMustChange = 0) =>
            Exec(strConnection, "INSERT INTO tblUsers (strUserName, strName, strEmail, strPassword, blnMustChange) VALUES ('" + strUser + "', 'Name of " + strUser + "', '" + strUser + "@localhost', '" + Encode(strPassword) + "', " + intMustChange + ")");

        /// <summary>A policy as PasswordPolicyAddEdit builds it from its controls (the defaults of a new one).</summary>
        private static PasswordPolicyEntity NewPolicy(string strName) => new PasswordPolicyEntity { PolicyName = strName, MinLength = 5, MaxLength = 20,
            NoOfUppercaseLetters = 1, NoOfDigits = 1, NoOfSpecialLetters = 1, PasswordAgeInterval = 3, SessionTimeOutInterval = 60, ModifiedBy = "tester", IsSendEmailOnLogin = true };
        #endregion

        /// <summary>SessionTimeoutLogin: only the user's own password lets him go on.</summary>
        [Test]
        public void CurrentPasswordIsCheckedThroughItsProcedure()
        {
            var oDal = new DAL.DAL(strConnection);
            Assert.IsTrue(oDal.AuthenticateCurrentPassword("tester", "EncodedPwd=="));
            Assert.IsFalse(oDal.AuthenticateCurrentPassword("tester", "WrongPwd=="));
            Assert.IsFalse(oDal.AuthenticateCurrentPassword("nobody", "EncodedPwd=="));
        }

        /// <summary>ResetPassword: the current password is checked, then the new one saved; a user made to change it is let in afterwards.</summary>
        [Test]
        public void ResetPasswordSavesTheNewPasswordAndEndsMustChange()
        {
            AddUser("reset", "Old1!", 1);
            var oDal = new DAL.DAL(strConnection);
            Assert.IsTrue(oDal.AuthenticateCurrentPassword("reset", Encode("Old1!")));
            oDal.SaveNewPassword("reset", Encode("New2@"));
            Assert.IsFalse(oDal.AuthenticateCurrentPassword("reset", Encode("Old1!")));
            Assert.IsTrue(oDal.AuthenticateCurrentPassword("reset", Encode("New2@")));
            Assert.AreEqual(false, Exec(strConnection, "SELECT blnMustChange FROM tblUsers WHERE strUserName = 'reset'"));
            Assert.AreEqual(1, Exec(strConnection, "SELECT COUNT(*) FROM tblUsers WHERE strUserName = 'reset' AND dteLastPasswordChanged IS NOT NULL"));
        }

        /// <summary>ForgotPassword: mail checked, token saved and mailed to the full name, token checked, new password saved.</summary>
        [Test]
        public void ForgotPasswordSavesATokenThenTheNewPassword()
        {
            AddUser("forgot", "Old1!");
            var oDal = new DAL.DAL(strConnection);
            Assert.IsTrue(oDal.AuthenticateMail("forgot", "forgot@localhost"));
            oDal.SaveToken("forgot", Encode("12345678"));
            Assert.AreEqual(1, Exec(strConnection, "SELECT COUNT(*) FROM tblUsers WHERE strUserName = 'forgot' AND strToken = '" + Encode("12345678") + "' AND dteTokenGenerationTime IS NOT NULL"));
            Assert.AreEqual("Name of forgot", oDal.GetFullUsername("forgot"));
            Assert.AreEqual("validtoken", oDal.AuthenticateToken("forgot", Encode("12345678")));
            oDal.SaveNewPassword("forgot", Encode("New2@"));
            Assert.AreEqual(1, Exec(strConnection, "SELECT COUNT(*) FROM tblUsers WHERE strUserName = 'forgot' AND strPassword = '" + Encode("New2@") + "' AND strToken IS NULL"));
            Assert.AreEqual("", oDal.AuthenticateToken("forgot", Encode("12345678")), "a used token is spent");
        }

        /// <summary>The answers the forgot-password window branches on: another e-mail, a wrong token, a token a day old, a resent one.</summary>
        [Test]
        public void TokenIsRefusedWhenWrongOrExpiredAndReplacedWhenResent()
        {
            AddUser("token", "Old1!");
            var oDal = new DAL.DAL(strConnection);
            Assert.IsFalse(oDal.AuthenticateMail("token", "other@localhost"));
            Assert.AreEqual("", oDal.GetFullUsername("nobody"));
            oDal.SaveToken("token", Encode("11111111"));
            Assert.AreEqual("", oDal.AuthenticateToken("token", Encode("22222222")));
            Exec(strConnection, "UPDATE tblUsers SET dteTokenGenerationTime = DATEADD(hour, -25, GETDATE()) WHERE strUserName = 'token'");
            Assert.AreEqual("tokentimeover", oDal.AuthenticateToken("token", Encode("11111111")));
            oDal.SaveToken("token", Encode("33333333"));
            Assert.AreEqual("", oDal.AuthenticateToken("token", Encode("11111111")));
            Assert.AreEqual("validtoken", oDal.AuthenticateToken("token", Encode("33333333")));
        }

        /// <summary>PasswordPolicyAddEdit: the name check, then a new policy added or an edited one updated in place.</summary>
        [Test]
        public void PolicyNameIsCheckedThenThePolicyAddedOrUpdated()
        {
            var oDal = new DAL.DAL(strConnection);
            Assert.IsFalse(oDal.CheckPolicyNameAvailable("Strict", 0));
            oDal.AddUpdatePasswordPolicy(NewPolicy("Strict"), false);
            oDal.AddUpdatePasswordPolicy(NewPolicy("Loose"), false);
            PasswordPolicyEntity oStrict = oDal.GetPasswordPolicyEntities().Single(p => p.PolicyName == "Strict");
            int intLoose = oDal.GetPasswordPolicyEntities().Single(p => p.PolicyName == "Loose").Id;
            Assert.AreEqual(new object[] { 5, 20, 1, 1, 1, 3, 60, false, false, "tester", true }, new object[] { oStrict.MinLength, oStrict.MaxLength, oStrict.NoOfUppercaseLetters,
                oStrict.NoOfDigits, oStrict.NoOfSpecialLetters, oStrict.PasswordAgeInterval, oStrict.SessionTimeOutInterval, oStrict.IsInactive, oStrict.IsApplied, oStrict.ModifiedBy, oStrict.IsSendEmailOnLogin });
            Assert.IsTrue(oDal.CheckPolicyNameAvailable("Strict", 0), "a new policy may not take a used name");
            Assert.IsTrue(oDal.CheckPolicyNameAvailable("Strict", intLoose), "nor may another policy be renamed to it");
            Assert.IsFalse(oDal.CheckPolicyNameAvailable("Strict", oStrict.Id), "a policy keeps its own name");
            oStrict.MinLength = 8;
            oStrict.IsInactive = true;
            oDal.AddUpdatePasswordPolicy(oStrict, true);
            PasswordPolicyEntity oEdited = oDal.GetPasswordPolicyEntities().Single(p => p.PolicyName == "Strict");
            Assert.AreEqual(new object[] { oStrict.Id, 8, true, oStrict.DateAdded }, new object[] { oEdited.Id, oEdited.MinLength, oEdited.IsInactive, oEdited.DateAdded });
        }

        /// <summary>PasswordPolicy: the list, Apply and Delete; one policy is applied at a time, also when one is saved with Apply ticked.</summary>
        [Test]
        public void PolicyListAppliesOnePolicyAndDeletesAnother()
        {
            var oDal = new DAL.DAL(strConnection);
            oDal.AddUpdatePasswordPolicy(NewPolicy("ApplyA"), false);
            oDal.AddUpdatePasswordPolicy(NewPolicy("ApplyB"), false);
            int intA = oDal.GetPasswordPolicyEntities().Single(p => p.PolicyName == "ApplyA").Id;
            int intB = oDal.GetPasswordPolicyEntities().Single(p => p.PolicyName == "ApplyB").Id;
            oDal.ApplyPasswordPolicy(intA);
            oDal.ApplyPasswordPolicy(intB);
            Assert.AreEqual(intB, Exec(strConnection, "SELECT MAX(Id) FROM tblPasswordPolicy WHERE IsApplied = 1 HAVING COUNT(*) = 1"));
            Assert.IsTrue(oDal.GetPasswordPolicyEntities().Single(p => p.Id == intB).IsApplied);
            PasswordPolicyEntity oSavedApplied = NewPolicy("ApplyC");
            oSavedApplied.IsApplied = true;
            oDal.AddUpdatePasswordPolicy(oSavedApplied, false);
            Assert.AreEqual(oDal.GetPasswordPolicyEntities().Single(p => p.PolicyName == "ApplyC").Id,
                Exec(strConnection, "SELECT MAX(Id) FROM tblPasswordPolicy WHERE IsApplied = 1 HAVING COUNT(*) = 1"), "saved with Apply ticked");
            oDal.DeletePasswordPolicy(intA);
            Assert.AreEqual(2, Exec(strConnection, "SELECT COUNT(*) FROM tblPasswordPolicy WHERE PolicyName LIKE 'Apply%'"));
        }

        /// <summary>An error is rethrown, and the shared connection dropped so that the next call opens afresh.</summary>
        [Test]
        public void ErrorIsRethrownAndTheNextCallStillAnswers()
        {
            Assert.Throws<SqlException>(() => new DAL.DAL(strServer + "Initial Catalog=paldbMissing").GetPasswordPolicyEntities());
            Assert.IsTrue(new DAL.DAL(strConnection).AuthenticateCurrentPassword("tester", "EncodedPwd=="));
        }
    }
}
