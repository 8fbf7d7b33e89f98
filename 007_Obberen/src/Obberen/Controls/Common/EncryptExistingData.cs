/*
 * Encrypts plain-text values in a fixed list of database columns in one pass, and encrypts element
 * text in an XML file in place. EncyptOldData fills the column list and stops if the tracking
 * table tblPOPIDetails already exists. Otherwise it creates that table and adds one row per table.
 * It then reads each listed column, writes the values back encrypted and records the column in its
 * table's row. All of this runs in one TransactionScope, so the tracking table persists only when
 * every column was encrypted, which lets a failed run be retried.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Transactions;
using System.Xml;
using System.IO;
using System.Collections.Generic;
using System.Linq;

namespace Obberen.Controls.Common
{
    #region POPI Related Code
    public class EncryptExistingData
    {

        /// <summary>
        /// Filled by FillPOPITables and never cleared, so each call to EncyptOldData on the same
        /// instance adds the three entries again; they are added even when the method then returns
        /// early.
        /// </summary>
        private List<POPIActTable> _popiTables = new List<POPIActTable>();

        public EncryptExistingData()
        {

        }

        /// <summary>
        /// Returns without changes when the tracking table exists; otherwise any database or
        /// encryption error rolls everything back and is rethrown.
        /// </summary>
        public void EncyptOldData(string sqlConnectionString)
        {
            try
            {
                #region Adding Transaction Scope
                // The connection outlives the scope: Mono's SqlClient fails the scope's end for a connection closed inside it.
                using (SqlConnection con = new SqlConnection(sqlConnectionString))
                using (TransactionScope ts = new TransactionScope(TransactionScopeOption.Required,
                    new TransactionOptions() { IsolationLevel = System.Transactions.IsolationLevel.ReadUncommitted }))
                {
                    #endregion
                    try
                    {
                        FillPOPITables();

                        {
                            // Opening inside the scope enlists the connection in the ambient
                            // transaction, so the DDL, inserts and updates below commit or roll
                            // back together.
                            con.Open();

                            #region Checking whether the table already exists
                            bool tableNameExist = Convert.ToBoolean(new SqlCommand("SELECT CASE WHEN OBJECT_ID('tblPOPIDetails', 'U') IS NOT NULL THEN 1 ELSE 0 END", con).ExecuteScalar());

                            // The presence of tblPOPIDetails marks a finished run; returning here
                            // leaves the scope uncompleted, which undoes nothing because nothing
                            // was written yet.
                            if (tableNameExist)
                            {
                                return;
                            }
                            #endregion

                            // New rows default IsEncrypted to 0 and EncryptedOn to the current
                            // time, though the insert below passes null for EncryptedOn
                            // explicitly.
                            new SqlCommand(@"If(NOT EXISTS(Select * from sys.tables where name='tblPOPIDetails'))
                            BEGIN
                            CREATE TABLE [dbo].[tblPOPIDetails](
	                            [ID] [int] IDENTITY(1,1) NOT NULL,
	                            [TableName] [nvarchar](200) NOT NULL,
	                            [FieldsCSV] [nvarchar](MAX) NOT NULL,
	                            [IsEncrypted] [bit] NOT NULL Default (0),
	                            [EncryptedOn] [datetime] NULL Default (GETDATE()),
	                            [FieldsCSVCount] [Int] NOT NULL Default(0)
                             CONSTRAINT [PK_tblPOPIDetails] PRIMARY KEY CLUSTERED 
                            (
	                            [ID] ASC
                            )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                            ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] END", con).ExecuteNonQuery();


                            #region Enteries for table name
                            // Grouping gives one tracking row per table: tblCoOpts gets a single
                            // row for its two columns, and tblSMSMessages gets one.
                            var TablesNames = _popiTables.GroupBy(x => x.TableName);

                            foreach (var tableName in TablesNames)
                            {

                                using (SqlCommand cmd = new SqlCommand(@"INSERT INTO [dbo].[tblPOPIDetails] 
                                ([TableName],[FieldsCSV],[IsEncrypted],[EncryptedOn],[FieldsCSVCount])
                                VALUES
                                (@tableName,'',0,null,0)", con))
                                {
                                    cmd.CommandType = CommandType.Text;
                                    cmd.Parameters.AddWithValue("@tableName", tableName.Key);
                                    cmd.ExecuteNonQuery();
                                }
                            }
                            #endregion

                            // Table, field and key names are formatted into the SQL text because
                            // identifiers cannot be parameters; they come from the list built in
                            // FillPOPITables, while row values go through parameters.
                            foreach (var table in _popiTables)
                            {
                                string keyOwner = Obberen.DAL.EncryptionHelper.PL_EncryptKeyOwnership;
                                // No entry in FillPOPITables sets IsCustomeKey, so all of them use
                                // the shared key owner.
                                if (table.IsCustomeKey)
                                {
                                    keyOwner = table.CustomeKey;
                                }
                                string selectStatement = string.Empty;
                                // Without a key column the select adds an empty string as a second
                                // column so dr[1] can still be read; LEN > 0 skips NULL, empty and
                                // all-space values.
                                if (string.IsNullOrEmpty(table.PrimaryField))
                                {
                                    selectStatement = string.Format(@"select [{0}],'' from {1} where LEN([{0}]) > 0", table.FieldName,
                                    table.TableName);
                                }
                                else
                                {
                                    selectStatement = string.Format(@"select {0},{1} from {2} where LEN([{0}]) > 0", table.FieldName, table.PrimaryField,
                                         table.TableName);
                                }

                                using (SqlCommand command = new SqlCommand(selectStatement, con))
                                {
                                    using (SqlDataReader dr = command.ExecuteReader())
                                    {
                                        // Each update runs on the same connection while this
                                        // reader is still open, so the connection string must
                                        // allow multiple active result sets.
                                        while (dr.Read())
                                        {
                                            string fieldValue = dr[0].ToString();
                                            object pkValue = dr[1];

                                            if (string.IsNullOrEmpty(table.PrimaryField))
                                            {
                                                // With no WHERE clause this writes the encrypted
                                                // value into the column of every row in the table.
                                                using (SqlCommand cmd = new SqlCommand(string.Format(@"UPDATE {0} SET [{1}]=@value",
                                                       table.TableName,
                                                       table.FieldName), con))
                                                {
                                                    cmd.CommandType = CommandType.Text;
                                                    cmd.Parameters.AddWithValue("@value", Obberen.DAL.EncryptionHelper.EncryptString(fieldValue, keyOwner));
                                                    cmd.ExecuteNonQuery();
                                                }
                                            }
                                            else
                                            {
                                                // Rows are matched on the key value read from the
                                                // same result row, so each row receives the
                                                // encryption of its own value.
                                                using (SqlCommand cmd = new SqlCommand(string.Format(@"UPDATE {0} SET [{1}]=@value WHERE {2}=@param",
                                                     table.TableName,
                                                     table.FieldName,
                                                     table.PrimaryField), con))
                                                {
                                                    cmd.CommandType = CommandType.Text;
                                                    cmd.Parameters.AddWithValue("@value", Obberen.DAL.EncryptionHelper.EncryptString(fieldValue, keyOwner));
                                                    cmd.Parameters.AddWithValue("@param", pkValue);
                                                    cmd.ExecuteNonQuery();
                                                }
                                            }
                                        }
                                        dr.Close();
                                    }
                                }

                                // Appends the field to the table's tracking row; FieldsCSV starts
                                // empty, so after both tblCoOpts entries it reads
                                // ",strSMTPUser,strSMTPPwd". FieldsCSVCount stays 0.
                                using (SqlCommand cmd = new SqlCommand(string.Format(@"UPDATE {0} SET [FieldsCSV]= [FieldsCSV] +','+ @fieldName, [IsEncrypted]=1 , [EncryptedOn]=GETDATE()
                                WHERE [TableName]=@tableName",
                                    "tblPOPIDetails"), con))
                                {
                                    cmd.CommandType = CommandType.Text;
                                    cmd.Parameters.AddWithValue("@fieldName", table.FieldName);
                                    cmd.Parameters.AddWithValue("@tableName", table.TableName);
                                    cmd.ExecuteNonQuery();
                                }
                            }
                        }

                        // The only commit point; any exception before it leaves the scope
                        // uncompleted, and disposing it rolls back the table creation and every
                        // encrypted value.
                        ts.Complete();


                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// An entry without PrimaryField is encrypted with a table-wide update.
        /// </summary>
        public void FillPOPITables()
        {
            try
            {
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strSMTPUser" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strSMTPPwd" });
                _popiTables.Add(new POPIActTable() { TableName = "tblSMSMessages", FieldName = "strServerID", PrimaryField = "lngId" });
            }
            catch (Exception)
            {
                throw;
            }



        }




        /// <summary>
        /// Replaces the inner text of every element with the given tag name, at any depth, with its
        /// encrypted form under the shared key owner, then saves over the same file. A missing file
        /// is skipped silently, and a second run encrypts the text again.
        /// </summary>
        public void EncryptXmlAttribute(string path, string ElementTagName)
        {
            try
            {
                if (File.Exists(path))
                {
                    XmlDocument xDocument = new XmlDocument();
                    // A null resolver stops Load from fetching external entities or DTDs
                    // referenced by the file.
                    xDocument.XmlResolver = null;
                    xDocument.Load(path);

                    XmlNodeList xNodeLit = xDocument.GetElementsByTagName(ElementTagName);
                    foreach (XmlNode xNode in xNodeLit)
                    {
                        xNode.InnerText = Obberen.DAL.EncryptionHelper.EncryptString(xNode.InnerText, Obberen.DAL.EncryptionHelper.PL_EncryptKeyOwnership);
                    }
                    xDocument.Save(path);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


    }
    #endregion

    #region POPI Clases
    /// <summary>
    /// One column to encrypt: its table and name, an optional key column for per-row updates, and a
    /// custom key owner used only when IsCustomeKey is true.
    /// </summary>
    public class POPIActTable
    {
        public string TableName
        {
            get;
            set;
        }

        public string FieldName
        {
            get;
            set;
        }

        public string PrimaryField
        {
            get;
            set;
        }

        public bool IsCustomeKey
        {
            get;
            set;
        }

        public string CustomeKey
        {
            get;
            set;
        }
    }
    #endregion
}
