/*
 * Provides the helpers the data layer leans on: NULL-tolerant column readers for SqlDataReader,
 * one static SqlConnection, and a reflection-based property copier. OpenConnection lazily creates
 * or replaces the static connection, and CloseConnection disposes and clears it. A caller that
 * disposes the returned connection leaves it Closed, which OpenConnection notices and answers with
 * a new connection.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;

namespace Obberen.DAL
{
    public static class General
    {
        private static SqlConnection _connection;

        #region DataReader Extension Functions
        /// <summary>
        /// Maps NULL to an empty string, so a caller cannot tell a NULL from a stored empty value.
        /// </summary>
        public static string SafeGetString(this SqlDataReader reader, int colIndex)
        {
            if (!reader.IsDBNull(colIndex))
                return reader.GetString(colIndex);
            return string.Empty;
        }

        public static int? SafeGetInt32(this SqlDataReader reader, int colIndex)
        {
            if (!reader.IsDBNull(colIndex))
                return reader.GetInt32(colIndex);
            return null;
        }

        public static long? SafeGetInt64(this SqlDataReader reader, int colIndex)
        {
            if (!reader.IsDBNull(colIndex))
                return reader.GetInt64(colIndex);
            return null;
        }
        #endregion

        #region Connection Functions
        /// <summary>
        /// Reuses the static connection only while its State is Open. An empty argument instead
        /// builds and opens a new connection from the built-in string on every call, replacing the
        /// previous reference.
        /// </summary>
        public static SqlConnection OpenConnection(string ConnectionString)
        {
            try
            {
                // On the first call this creates an unconnected placeholder whose State is Closed,
                // so the branch below replaces it at once.
                if (_connection == null)
                    _connection = new SqlConnection();
                if (ConnectionString == string.Empty)
                {
                    _connection = new SqlConnection("Server=.\\SQL2012;Database=paldbLorsaVel2010;Trusted_Connection=True;");
                    _connection.Open();
                }
                else if (_connection.State != ConnectionState.Open)
                {
                    _connection = new SqlConnection();
                    _connection.ConnectionString = ConnectionString;
                    _connection.Open();
                }
                return _connection;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Closes and disposes only a connection that isn't already Closed. The finally block
        /// clears the reference in every case, even when Close throws.
        /// </summary>
        public static void CloseConnection()
        {
            try
            {
                if (_connection != null)
                {
                    if (_connection.State != ConnectionState.Closed)
                    {
                        _connection.Close();
                        _connection.Dispose();
                    }
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            finally
            {
                _connection = null;
            }
        }

        /// <summary>
        /// Copies each readable public property value onto the target by name and returns the
        /// target. The setter is looked up on the source object's type, so the target must be an
        /// instance of that type or a subclass; otherwise SetValue throws.
        /// </summary>
        public static object CopyBasePropertiesToDerivedClass(object baseClass, object derivedClass)
        {
            try
            {
                PropertyInfo[] basePropertyInfos = baseClass.GetType().GetProperties();
                foreach (PropertyInfo basePropertyInfo in basePropertyInfos)
                {
                    PropertyInfo derivedPropertyInfo = baseClass.GetType().GetProperty(basePropertyInfo.Name);
                    if (derivedPropertyInfo.CanWrite && basePropertyInfo.CanRead)
                        derivedPropertyInfo.SetValue(derivedClass, basePropertyInfo.GetValue(baseClass, null), null);
                }
                return derivedClass;
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        #endregion
    }
}
