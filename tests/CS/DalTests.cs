using System;
using System.Data.SqlClient;
using System.IO;
using System.Text.RegularExpressions;
using NUnit.Framework;

namespace Obberen.Tests
{
    /// <summary>
    /// 001's DAL as a caller uses it: on a company database made from the schema script, through the
    /// SQL Server stand-in (started by .ci/run), every call runs one of the schema's procedures.
    /// </summary>
    [TestFixture]
    public class DalTests
    {
        internal const string strServer = "Data Source=127.0.0.1;User ID=sa;Password=<sa-password>;Pooling=false;";
        private const string strDatabase = "paldbDalTests";
        private string strConnection = strServer + "Initial Catalog=" + strDatabase;

        /// <summary>A new company database from the schema script, its batches split on GO lines.</summary>
        [OneTimeSetUp]
        public void CreateDatabase()
        {
            string strSchema = File.ReadAllText(Path.Combine(TestContext.CurrentContext.TestDirectory,
                "..", "..", "..", "..", "..", "005_MyResources", "src", "Schema.sql"));
            using (var cn = new SqlConnection(strServer + "Initial Catalog=master"))
            {
                cn.Open();
                new SqlCommand("IF EXISTS (SELECT name FROM sys.databases WHERE name = '" + strDatabase + "') DROP DATABASE [" + strDatabase + "]", cn).ExecuteNonQuery();
                new SqlCommand("CREATE DATABASE [" + strDatabase + "]", cn).ExecuteNonQuery();
                cn.ChangeDatabase(strDatabase);
                foreach (string strBatch in Regex.Split(strSchema, @"^\s*GO\s*$", RegexOptions.Multiline))
                    if (strBatch.Trim().Length > 0) new SqlCommand(strBatch, cn).ExecuteNonQuery();
                var cmd = new SqlCommand("INSERT INTO tblUsers (strUserName, strName, strEmail, strPassword, blnIsAdmin) VALUES (@SQUser, 'Test User', 'test@localhost', @SQPassword, 1)", cn);
                cmd.Parameters.AddWithValue("@SQUser", "tester");
                cmd.Parameters.AddWithValue("@SQPassword", "EncodedPwd==");
                cmd.ExecuteNonQuery();
            }
        }

        [Test]
        public void CurrentPasswordIsCheckedThroughItsProcedure()
        {
            var oDal = new DAL.DAL(strConnection);
            Assert.IsTrue(oDal.AuthenticateCurrentPassword("tester", "EncodedPwd=="));
            Assert.IsFalse(oDal.AuthenticateCurrentPassword("tester", "WrongPwd=="));
            Assert.IsFalse(oDal.AuthenticateCurrentPassword("nobody", "EncodedPwd=="));
        }
    }
}
