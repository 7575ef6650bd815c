/*
 * Holds static helpers shared by the controls. It gives null-tolerant column reads for
 * SqlDataReader and one shared SqlConnection kept in a static field. Its other methods count a
 * document's stored files through a stored procedure and show that count on a toolbar button or
 * menu item. Every counting path goes through GetDocumentCount, which gets the shared connection
 * from OpenConnection and disposes it afterwards, so the next OpenConnection finds it closed and
 * opens a new one.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Controls;
using System.Windows.Forms;

namespace Palladium.Controls
{
    public static class General
    {
        /// <summary>
        /// The connection handed out by OpenConnection; it is replaced whenever it is found not
        /// open, and CloseConnection sets it to null.
        /// </summary>
        static SqlConnection _connection;

        #region DataReader Extensions
        /// <summary>
        /// A DBNull column comes back as string.Empty, so callers cannot tell an empty string from
        /// a null column.
        /// </summary>
        public static String SafeGetString(this SqlDataReader reader, int colIndex)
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

        #region SQL Datal access
        /// <summary>
        /// An empty or null ConnectionString always replaces the field with a new connection on a
        /// built-in string and opens it, so the check below is skipped. Otherwise an open
        /// connection is returned as is, even if it was opened with another string, and a closed
        /// one is replaced by a new connection on ConnectionString.
        /// </summary>
        public static SqlConnection OpenConnection(string ConnectionString)
        {
            try
            {
                if (_connection == null)
                    _connection = new SqlConnection();

                if (string.IsNullOrEmpty(ConnectionString))
                {
                    _connection = new SqlConnection("Server=.\\SQL2012;Database=paldbLorsaVel2010;Trusted_Connection=True;");
                    _connection.Open();
                }

                if (_connection.State != System.Data.ConnectionState.Open)
                {
                    _connection = new System.Data.SqlClient.SqlConnection();
                    _connection.ConnectionString = ConnectionString;
                    _connection.Open();
                }
                return _connection;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The finally clears the field even when Close throws, so the next OpenConnection builds a
        /// new connection.
        /// </summary>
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
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                _connection = null;
            }

        }

        /// <summary>
        /// Runs prGetDocumentCount filtered by document number and type. The default empty strType
        /// is sent as an empty string parameter, not left out.
        /// </summary>
        public static Int32 GetDocumentCount(string DocumentNumber, string ConnectionString, string strType = "")
        {
            try
            {

                // Disposing here closes the shared connection, but the static field still refers
                // to it; its Closed state makes the next OpenConnection create a fresh one.
                using (SqlConnection con1 = OpenConnection(ConnectionString))
                { 
                    using (SqlCommand com = new SqlCommand("prGetDocumentCount", con1))
                    { 
                        com.CommandType = System.Data.CommandType.StoredProcedure;
                        com.Parameters.AddWithValue("strDocumentNumber", DocumentNumber);
                        com.Parameters.AddWithValue("strType", strType);


                        // The unboxing cast succeeds only for an Int32 in the first column of the
                        // first row; no row gives null and DBNull fails the cast, and both
                        // failures reach the catch below.
                        return (int)com.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {            

                CloseConnection();
                throw ex;
            }

        }

        /// <summary>
        /// A count of 0 gives the plain image and "Attach Files", and a count of 3 gives the hot
        /// image and "Attach Files (3)". Any exception, including a failed query, is swallowed
        /// before the button is touched, leaving it unchanged.
        /// </summary>
        public static void SetExistingFiles(string DocumentNumber, string ConnectionString, ToolStripButton Button, System.Drawing.Image Paperclip, System.Drawing.Image PaperclipHot)
        {
            try
            {
                int intCount = GetDocumentCount(DocumentNumber, ConnectionString);

                if (intCount == 0)
                {
                    Button.Image = Paperclip;
                    Button.Text = "Attach Files";
                }
                else
                {
                    Button.Image = PaperclipHot;
                    Button.Text = string.Format("Attach Files ({0})", intCount);
                }
            }
            catch   { }
        } 
        
        public static void SetExistingFilesGalderexImport(string DocumentNumber, string ConnectionString, ToolStripButton Button, System.Drawing.Image Paperclip, System.Drawing.Image PaperclipHot)
        {
            try
            {
                int intCount = GetDocumentCount(DocumentNumber, ConnectionString);

                if (intCount == 0)
                {
                    Button.Image = Paperclip;
                    Button.Text = "Galderex Import";
                }
                else
                {
                    Button.Image = PaperclipHot;
                    Button.Text = string.Format("Galderex Import ({0})", intCount);
                }
            }
            catch { }
        }

        /// <summary>
        /// Both images must be System.Drawing.Bitmap, because the cast throws otherwise and the
        /// empty catch then leaves the item as it was. The label goes into InputGestureText, not
        /// Header.
        /// </summary>
        public static void SetExistingFiles1(string DocumentNumber, string ConnectionString, System.Windows.Controls.MenuItem Buttons, System.Drawing.Image Paperclip, System.Drawing.Image PaperclipHot)
        {
            try
            {
                int intCount = GetDocumentCount(DocumentNumber, ConnectionString);

                if (intCount == 0)
                {
                    Buttons.Icon = new System.Windows.Controls.Image { Source = ((System.Drawing.Bitmap)Paperclip).ToBitmapImage() };
                    Buttons.InputGestureText = "Attach Files";
                }
                else
                {
                    Buttons.Icon = new System.Windows.Controls.Image { Source = ((System.Drawing.Bitmap)PaperclipHot).ToBitmapImage() };
                    Buttons.InputGestureText = string.Format("Attach Files ({0})", intCount);
                }
            }
            catch { }
        }
        #endregion

        #region Helper methods
        /// <summary>
        /// Sets only DataContext and the member paths; ItemsSource is not set here, so items appear
        /// only through a binding to that context.
        /// </summary>
        public static void FillCombo<T>(T Data, System.Windows.Controls.ComboBox Combo, string DisplayMember, string ValueMember)
        {
            Combo.DataContext = Data;
            Combo.DisplayMemberPath = DisplayMember;
            Combo.SelectedValuePath = ValueMember;
        }

        #endregion

        #region PODS
        /// <summary>
        /// Counts only files of type POD, labelling the button "PODs" or, for 2 files, "PODs (2)".
        /// </summary>
        public static void SetExistingPODFiles(string DocumentNumber, string ConnectionString, ToolStripButton Button, System.Drawing.Image Paperclip, System.Drawing.Image PaperclipHot)
        {
            try
            {
                string Type = "POD";// which is file of type POD
                int intCount = GetDocumentCount(DocumentNumber, ConnectionString, Type);

                if (intCount == 0)
                {
                    Button.Image = Paperclip;
                    Button.Text = "PODs";
                }
                else
                {
                    Button.Image = PaperclipHot;
                    Button.Text = string.Format("PODs ({0})", intCount);
                }
            }
            catch { }
        }
        #endregion

    }
}
