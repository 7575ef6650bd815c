/*
 * Provides null-tolerant SqlDataReader column readers, one shared static SQL connection handled by
 * OpenConnection and CloseConnection, and a reflection-based property copier. Closing resets the
 * shared field, so the next open builds a new connection.
 */
using System;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public static class General
    {
        /// <summary>
        /// Shared by every caller in the process; it is null until opened and becomes null again
        /// after CloseConnection.
        /// </summary>
        private static SqlConnection _connection;

        /// <summary>
        /// Returns an empty string instead of throwing when the column holds DB null.
        /// </summary>
        public static string SafeGetString(this SqlDataReader reader, int colIndex)
        {
            if (!reader.IsDBNull(colIndex))
                return reader.GetString(colIndex);

            return string.Empty;
        }

        /// <summary>
        /// The nullable result lets callers tell a DB null apart from zero.
        /// </summary>
        public static int? SafeGetInt32(this SqlDataReader reader, int colIndex)
        {
            if (!reader.IsDBNull(colIndex))
                return reader.GetInt32(colIndex);

            return null;
        }

        public static Int64? SafeGetInt64(this SqlDataReader reader, int colIndex)
        {
            if (!reader.IsDBNull(colIndex))
                return reader.GetInt64(colIndex);

            return null;
        }

        public static SqlConnection OpenConnection(string ConnectionString)
        {
            try
            {
                if (_connection == null)
                    _connection = new SqlConnection();

                // An empty string replaces the shared connection on every call with a new one to a
                // fixed default, even if a connection is already open.
                if (ConnectionString == string.Empty) //default for testing only
                {
                    _connection = new SqlConnection("Server=.\\SQL2012;Database=paldbLorsaVel2010;Trusted_Connection=True;");
                    _connection.Open();
                }
                else
                {
                    // An open connection is returned as is, even if it was opened with a different
                    // connection string.
                    if (_connection.State != System.Data.ConnectionState.Open)
                    {   
                            _connection = new SqlConnection();
                        _connection.ConnectionString = ConnectionString;

                        _connection.Open();
                    }
                }
                return _connection;
            }
            catch (Exception exc) {throw exc;}
        }

        public static void CloseConnection()
        {
            try
            {
                if (_connection != null && _connection.State != System.Data.ConnectionState.Closed)
                {
                    _connection.Close();
                    _connection.Dispose();
                }
            }
            catch (Exception exc)
            {
                throw exc;
            }
            finally
            {
                // This runs even when closing throws, so after a failed close the next
                // OpenConnection still starts fresh.
                _connection = null;
            }
        }

        /// <summary>
        /// Copy properties/values from base to derrived class
        /// </summary>
        public static object CopyBasePropertiesToDerivedClass(object baseClass, object derivedClass)
        {
            try
            {
                // Readable source properties are copied wherever the matching property is
                // writable, and the same target instance is returned.
                foreach (System.Reflection.PropertyInfo pi in baseClass.GetType().GetProperties())
                {
                    System.Reflection.PropertyInfo derivedPropertyInfo = baseClass.GetType().GetProperty(pi.Name);

                    if (derivedPropertyInfo.CanWrite && pi.CanRead)
                        derivedPropertyInfo.SetValue(derivedClass,pi.GetValue(baseClass,null),null);
                }

                return derivedClass;
            }
            catch (Exception exc) { throw exc; }
        }
    }
}
