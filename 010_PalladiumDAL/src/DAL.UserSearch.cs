/*
 * Looks up users through the prUsers_Search procedure, sending the search text only when it has
 * visible characters, and returns each row's user name and name as a User in a list.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;

namespace Palladium.DAL
{
    public partial class DAL
    {
        public List<User> Users_Search(string strSearchText = "")
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prUsers_Search", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;
                        // Whitespace-only text counts as no search, so the procedure is called
                        // without the parameter.
                        if (!(string.IsNullOrWhiteSpace(strSearchText)))
                        {
                            command.Parameters.AddWithValue("@SQstrSearchText", strSearchText);
                        }
                        SqlDataReader sqlReader = command.ExecuteReader();

                        List<User> users = new List<User>();

                        // Only the user name and name columns are read; with no rows the returned
                        // list is empty.
                        while (sqlReader.Read())
                        {
                            User user = new User();
                            user.strUserName = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strUserName"));
                            user.strName = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strName"));
                            users.Add(user);
                        }
                        sqlReader.Close();
                        sqlReader = null;

                        return users;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
