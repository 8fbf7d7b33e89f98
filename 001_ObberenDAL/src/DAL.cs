/*
 * Wraps a set of SQL Server stored procedures, one public method per procedure, and turns what
 * each returns into a bool, string, list or nothing. Every method gets its connection from
 * General.OpenConnection, which hands out a single static connection shared by all callers. Each
 * method runs its procedure inside using blocks, so the shared connection is disposed, and
 * therefore closed, when the call ends; the next call then gets a newly opened one. Some catch
 * blocks also call General.CloseConnection before rethrowing, which drops the shared reference so
 * the next OpenConnection starts from scratch.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using Obberen.DAL;
using Obberen.DAL.Models.Tables;

namespace Obberen.DAL
{
    /// <summary>
    /// An instance only remembers a connection string, while the connection itself is static state
    /// in General. If one call's connection is still open, a call from another instance gets that
    /// same open connection, even when its string differs.
    /// </summary>
    public class DAL
    {
        /// <summary>
        /// Passed unchanged to General.OpenConnection on every call; an empty value makes that
        /// method use the connection string written into it instead.
        /// </summary>
        private string _connectionString;

        public DAL(string ConnectionString)
        {
            _connectionString = ConnectionString;
        }

        /// <summary>
        /// Returns true only when the scalar converts to exactly 1, so a scalar of 0 or 2 gives
        /// false. The password is passed through unchanged, so it must already be in the encoded
        /// form the procedure compares against.
        /// </summary>
        public bool AuthenticateCurrentPassword(string username, string encodedCurrentPassword)
        {
            try
            {
                int count = 0;
                // The returned connection is the process-wide static one, and disposing it at the
                // end of this block closes it for anyone else holding it.
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("AuthenticateCurrentPassword", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("userName", username));
                        cmd.Parameters.Add(new SqlParameter("password", encodedCurrentPassword));
                        // ExecuteScalar yields the first column of the first row. No row at all
                        // gives null, which Convert.ToInt32 turns into 0, while a NULL value makes
                        // Convert.ToInt32 throw.
                        count = Convert.ToInt32(cmd.ExecuteScalar());
                    }
                }
                if (count == 1)
                    return true;
                else
                    return false;
            }
            catch (Exception e)
            {
                // The using block has already disposed the connection by the time this runs, so
                // this mainly clears the shared static reference and forces OpenConnection to
                // build a new connection next time.
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Uses the same count rule as AuthenticateCurrentPassword and returns true only for a
        /// scalar of exactly 1. A failure here rethrows without calling General.CloseConnection.
        /// </summary>
        public bool AuthenticateMail(string username, string RegisteredEmail)
        {
            try
            {
                int count = 0;
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("AuthenticateMail", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("userName", username));
                        cmd.Parameters.Add(new SqlParameter("email", RegisteredEmail));
                        count = Convert.ToInt32(cmd.ExecuteScalar());
                    }
                }
                if (count == 1)
                    return true;
                else
                    return false;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Returns the scalar as text. Convert.ToString gives an empty string both when no row
        /// comes back and when the value is NULL, so an empty result stands for either case.
        /// </summary>
        public string AuthenticateToken(string username, string token)
        {
            try
            {
                string result = "";
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("AuthenticateToken", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("userName", username));
                        cmd.Parameters.Add(new SqlParameter("token", token));
                        result = Convert.ToString(cmd.ExecuteScalar());
                    }
                }
                return result;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// The affected-row count from ExecuteNonQuery is discarded, so a user name that matches
        /// nothing still returns normally unless the procedure itself raises an error.
        /// </summary>
        public void SaveToken(string username, string token)
        {
            try
            {
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SaveToken", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("userName", username));
                        cmd.Parameters.Add(new SqlParameter("token", token));
                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Follows the same conversion as AuthenticateToken: no row or a NULL value both come back
        /// as an empty string.
        /// </summary>
        public string GetFullUsername(string username)
        {
            try
            {
                string result = "";
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("GetFullUsername", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("userName", username));
                        result = Convert.ToString(cmd.ExecuteScalar());
                    }
                }
                return result;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Stores the encoded password exactly as given, and, like SaveToken, ignores how many rows
        /// changed.
        /// </summary>
        public void SaveNewPassword(string username, string encodedNewPassword)
        {
            try
            {
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SaveNewPassword", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("userName", username));
                        cmd.Parameters.Add(new SqlParameter("password", encodedNewPassword));
                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// An id that matches no row goes unreported, because the row count is ignored.
        /// </summary>
        public void DeletePasswordPolicy(int Id)
        {
            try
            {
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("DeletePasswordPolicy", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("id", Id));
                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Sends both the name and the id, and returns true only when the scalar is greater than 1.
        /// For example, scalars of 0 and 1 both give false, and 2 gives true.
        /// </summary>
        public bool CheckPolicyNameAvailable(string PolicyName, int id)
        {
            try
            {
                int count = 0;
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("CheckPolicyNameAvailable", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("policyName", PolicyName));
                        cmd.Parameters.Add(new SqlParameter("id", id));
                        count = Convert.ToInt32(cmd.ExecuteScalar());
                    }
                }
                if (count > 1)
                    return true;
                else
                    return false;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// One procedure serves both cases: IsEdit decides what goes into the id parameter, and
        /// every other property is sent either way. DateAdded and DateUpdated are never sent.
        /// </summary>
        public void AddUpdatePasswordPolicy(PasswordPolicyEntity passwordPolicyEntity, bool IsEdit)
        {
            try
            {
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("AddUpdatePasswordPolicy", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        
                        // When not editing, DBNull goes in place of the entity's Id, so whatever
                        // the entity holds there, such as a default 0, never reaches the
                        // procedure.
                        if (IsEdit)
                            cmd.Parameters.Add(new SqlParameter("id", passwordPolicyEntity.Id));
                        else
                            cmd.Parameters.Add(new SqlParameter("id", DBNull.Value));

                        cmd.Parameters.Add(new SqlParameter("policyName", passwordPolicyEntity.PolicyName));
                        cmd.Parameters.Add(new SqlParameter("minLength", passwordPolicyEntity.MinLength));
                        cmd.Parameters.Add(new SqlParameter("maxLength", passwordPolicyEntity.MaxLength));
                        cmd.Parameters.Add(new SqlParameter("noOfUppercaseLetter", passwordPolicyEntity.NoOfUppercaseLetters));
                        cmd.Parameters.Add(new SqlParameter("noOfDigits", passwordPolicyEntity.NoOfDigits));
                        cmd.Parameters.Add(new SqlParameter("noOfSpecialLetters", passwordPolicyEntity.NoOfSpecialLetters));
                        cmd.Parameters.Add(new SqlParameter("passwordAgeInterval", passwordPolicyEntity.PasswordAgeInterval));
                        cmd.Parameters.Add(new SqlParameter("sessionTimeOutInterval", passwordPolicyEntity.SessionTimeOutInterval));
                        cmd.Parameters.Add(new SqlParameter("isInactive", passwordPolicyEntity.IsInactive));
                        cmd.Parameters.Add(new SqlParameter("isApplied", passwordPolicyEntity.IsApplied));
                        cmd.Parameters.Add(new SqlParameter("modifiedBy", passwordPolicyEntity.ModifiedBy));
                        cmd.Parameters.Add(new SqlParameter("isSendEmailOnLogin", passwordPolicyEntity.IsSendEmailOnLogin));

                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Builds one entity per row, in the order the rows arrive. A procedure that returns no
        /// rows gives an empty list, not null.
        /// </summary>
        public List<PasswordPolicyEntity> GetPasswordPolicyEntities()
        {
            try
            {
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("GetPasswordPolicies", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The reader is not in a using block. It is closed explicitly before the
                        // list is returned, after which the connection's using block disposes the
                        // connection.
                        SqlDataReader reader = cmd.ExecuteReader();
                        List<PasswordPolicyEntity> passwordPolicyEntities = new List<PasswordPolicyEntity>();

                        while (reader.Read())
                        {
                            PasswordPolicyEntity passwordPolicyEntity = new PasswordPolicyEntity();
                            // A NULL integer comes back from SafeGetInt32 as null, and
                            // Convert.ToInt32 of a null object gives 0. For example, a NULL
                            // MinLength becomes 0 instead of raising an error.
                            passwordPolicyEntity.Id = Convert.ToInt32(reader.SafeGetInt32(reader.GetOrdinal("Id")));
                            // A NULL string becomes an empty string through SafeGetString, so NULL
                            // and a stored empty name look the same here.
                            passwordPolicyEntity.PolicyName = reader.SafeGetString(reader.GetOrdinal("PolicyName"));
                            passwordPolicyEntity.MinLength = Convert.ToInt32(reader.SafeGetInt32(reader.GetOrdinal("MinLength")));
                            passwordPolicyEntity.MaxLength = Convert.ToInt32(reader.SafeGetInt32(reader.GetOrdinal("MaxLength")));
                            passwordPolicyEntity.NoOfUppercaseLetters = Convert.ToInt32(reader.SafeGetInt32(reader.GetOrdinal("NoOfUppercaseLetters")));
                            passwordPolicyEntity.NoOfDigits = Convert.ToInt32(reader.SafeGetInt32(reader.GetOrdinal("NoOfDigits")));
                            passwordPolicyEntity.NoOfSpecialLetters = Convert.ToInt32(reader.SafeGetInt32(reader.GetOrdinal("NoOfSpecialLetters")));
                            passwordPolicyEntity.PasswordAgeInterval = Convert.ToInt32(reader.SafeGetInt32(reader.GetOrdinal("PasswordAgeInterval")));
                            passwordPolicyEntity.SessionTimeOutInterval = Convert.ToInt32(reader.SafeGetInt32(reader.GetOrdinal("SessionTimeOutInterval")));
                            // The boolean and date columns use the plain getters, which throw on
                            // NULL, so a NULL in any of them aborts the whole read and reaches the
                            // catch below.
                            passwordPolicyEntity.IsInactive = reader.GetBoolean(reader.GetOrdinal("IsInactive"));
                            passwordPolicyEntity.IsApplied = reader.GetBoolean(reader.GetOrdinal("IsApplied"));
                            passwordPolicyEntity.DateAdded = reader.GetDateTime(reader.GetOrdinal("DateAdded"));
                            passwordPolicyEntity.DateUpdated = reader.GetDateTime(reader.GetOrdinal("DateUpdated"));
                            passwordPolicyEntity.ModifiedBy = reader.SafeGetString(reader.GetOrdinal("ModifiedBy"));
                            passwordPolicyEntity.IsSendEmailOnLogin = reader.GetBoolean(reader.GetOrdinal("IsSendEmailOnLogin"));

                            passwordPolicyEntities.Add(passwordPolicyEntity);
                        }
                        reader.Close();
                        reader = null;
                        return passwordPolicyEntities;
                    }
                }
            }
            catch (Exception e)
            {
                // Performs the same reset of the shared static connection as in
                // AuthenticateCurrentPassword before rethrowing.
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Sends only the id. On failure, the shared connection reference is reset before the
        /// exception is rethrown.
        /// </summary>
        public void ApplyPasswordPolicy(int id)
        {
            try
            {
                using (SqlConnection con = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("ApplyPasswordPolicy", con))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.Add(new SqlParameter("id", id));
                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }
    }
}
